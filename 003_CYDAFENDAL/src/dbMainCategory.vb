' Reads and writes product categories through named stored procedures, using an Enterprise Library
' Database object that each method creates for itself from the connection name in the shared
' field. Read methods copy reader columns into entmainCategory objects, either into a single
' object or into a list. Write methods report failure as a Boolean or an Integer status instead of
' throwing. SaveItem and DeleteItem each follow their main command with UpdateCountOfSubs for the
' given parent. The link methods add and remove category rows tied to news items and case studies,
' and GetListForEnquiryForm builds a three-level dropdown list from GetAll results plus product
' lookups.
Imports System
Imports System.Data
Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports CYDAFEN.Entities
Public Class dbMainCategory

    ''' <summary>
    ''' Holds a connection-string name, not a connection string. DatabaseFactory.CreateDatabase
    ''' resolves it from configuration, and every method passes it on each call.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"

    ''' <summary>
    ''' Returns the ParentCategoryID from the first row that MainAdminCategoryGet returns for the
    ''' ID. If no row comes back, result keeps its default of 0. A caller then cannot tell that case
    ''' from a top-level category, which GetListForEnquiryForm identifies by ParentCategoryID = 0.
    ''' </summary>
    Public Function GetTheParentsID(ByVal intCategoryID As Integer) As Integer

        Dim result As Integer
        ' Each method builds its own Database object, so no connection state is carried between
        ' calls.
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminCategoryGet")
                db.AddInParameter(dbCommand, "CategoryID", DbType.Int32, intCategoryID)

                ' The Using block disposes only the command. The reader is closed separately
                ' below, after the loop.
                Dim dataReader As IDataReader = db.ExecuteReader(dbCommand)
                While dataReader.Read

                    ' Leaving the loop after the first row means only that row is ever read.
                    result = Convert.ToInt32(dataReader("ParentCategoryID"))
                    Exit While

                End While
                dataReader.Close()
            End Using

        Catch ex As Exception
            ' Read failures go back to the caller here. The save and delete methods instead turn
            ' failures into return codes.
            Throw ex
        End Try

        'return the parent's id
        Return result

    End Function

    ''' <summary>
    ''' Fills one entmainCategory from MainAdminCategoryGet. Each loop pass writes into the same
    ''' object, so if several rows come back the last row wins. If no row comes back, the caller
    ''' gets a new, unfilled object rather than Nothing.
    ''' </summary>
    Public Function GetItem(ByVal intCategoryID As Integer) As entmainCategory

        Dim myObj As New entmainCategory
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminCategoryGet")
                db.AddInParameter(dbCommand, "CategoryID", DbType.Int32, intCategoryID)


                Dim dataReader As IDataReader = db.ExecuteReader(dbCommand)
                While dataReader.Read
                    With myObj
                        .CategoryID = Convert.ToInt32(dataReader("CategoryID"))
                        ' Convert.ToString turns DBNull into an empty string, so text fields never
                        ' come back as Nothing. The Convert.ToInt32 fields throw on DBNull
                        ' instead.
                        .CategoryName = Convert.ToString(dataReader("CategoryName"))
                        .ParentCategoryID = Convert.ToInt32(dataReader("ParentCategoryID"))
                        .CountOfSubs = Convert.ToInt32(dataReader("CountOfSubs"))
                        .CategorySummary = Convert.ToString(dataReader("CategorySummary"))
                        .BulletList = Convert.ToString(dataReader("BulletList"))
                        .ThumbImage = Convert.ToString(dataReader("ThumbImage"))
                        ' Active is kept as text on the entity whatever the column type, while
                        ' SaveItem sends it as an Int16. The exact text therefore depends on how
                        ' the column is stored.
                        .Active = Convert.ToString(dataReader("Active"))
                        .MetaDescription = Convert.ToString(dataReader("MetaDescription"))
                        .MetaTitleBar = Convert.ToString(dataReader("MetaTitleBar"))
                        .CategoryStyleID = Convert.ToInt32(dataReader("CategoryStyleID"))
                        .DropDownValue = Convert.ToString(dataReader("DropDownValue"))
                    End With
                End While
                dataReader.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try

        'return the object
        Return myObj

    End Function
    ''' <summary>
    ''' Maps columns exactly as GetItem does but uses MainAdminSubCategoryGet. It has the same
    ''' last-row-wins and unfilled-object-on-no-rows behaviour.
    ''' </summary>
    Public Function GetSubCategoryItem(ByVal intCategoryID As Integer) As entmainCategory

        Dim myObj As New entmainCategory
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminSubCategoryGet")
                db.AddInParameter(dbCommand, "CategoryID", DbType.Int32, intCategoryID)


                Dim dataReader As IDataReader = db.ExecuteReader(dbCommand)
                While dataReader.Read
                    With myObj
                        .CategoryID = Convert.ToInt32(dataReader("CategoryID"))
                        .CategoryName = Convert.ToString(dataReader("CategoryName"))
                        .ParentCategoryID = Convert.ToInt32(dataReader("ParentCategoryID"))
                        .CountOfSubs = Convert.ToInt32(dataReader("CountOfSubs"))
                        .CategorySummary = Convert.ToString(dataReader("CategorySummary"))
                        .BulletList = Convert.ToString(dataReader("BulletList"))
                        .ThumbImage = Convert.ToString(dataReader("ThumbImage"))
                        .Active = Convert.ToString(dataReader("Active"))
                        .MetaDescription = Convert.ToString(dataReader("MetaDescription"))
                        .MetaTitleBar = Convert.ToString(dataReader("MetaTitleBar"))
                        .CategoryStyleID = Convert.ToInt32(dataReader("CategoryStyleID"))
                        .DropDownValue = Convert.ToString(dataReader("DropDownValue"))
                    End With
                End While
                dataReader.Close()

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        'return the object
        Return myObj

    End Function
    ''' <summary>
    ''' Passes both clause strings as parameters to MainAdminCategoryGetAll and adds one new entity
    ''' per row, in reader order. GetListForEnquiryForm shows the shape callers use: a WHERE
    ''' fragment starting with " AND " and an ORDER BY fragment that includes its keywords. No rows
    ''' gives an empty list, not Nothing.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As List(Of entmainCategory)

        Dim results As New List(Of entmainCategory)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminCategoryGetAll")
                db.AddInParameter(dbCommand, "WHEREclause", DbType.String, strWHEREclause)
                db.AddInParameter(dbCommand, "ORDERBYclause", DbType.String, strORDERBYclause)


                Dim dataReader As IDataReader = db.ExecuteReader(dbCommand)
                While dataReader.Read
                    ' CategoryAdminTitle is filled from the CategoryPageTitle column.
                    ' DropDownValue is not set, unlike GetItem, so entities from this list keep
                    ' its default.
                    results.Add(New entmainCategory With _
                     {.CategoryID = Convert.ToInt32(dataReader("CategoryID")), _
                      .CategoryName = Convert.ToString(dataReader("CategoryName")), _
                      .CategoryAdminTitle = Convert.ToString(dataReader("CategoryPageTitle")), _
                      .ParentCategoryID = Convert.ToInt32(dataReader("ParentCategoryID")), _
                      .CountOfSubs = Convert.ToInt32(dataReader("CountOfSubs")), _
                      .CategorySummary = Convert.ToString(dataReader("CategorySummary")), _
                      .BulletList = Convert.ToString(dataReader("BulletList")), _
                      .ThumbImage = Convert.ToString(dataReader("ThumbImage")), _
                      .Active = Convert.ToString(dataReader("Active")), _
                      .MetaDescription = Convert.ToString(dataReader("MetaDescription")), _
                      .MetaTitleBar = Convert.ToString(dataReader("MetaTitleBar")), _
                      .CategoryStyleID = Convert.ToInt32(dataReader("CategoryStyleID")) _
                     })
                End While
                dataReader.Close()
            End Using

        Catch ex As Exception
            Throw ex

        End Try
        Return results
    End Function
    ''' <summary>
    ''' Deletes through MainAdminCategoryDelete, then runs UpdateCountOfSubs on the parent ID passed
    ''' in; the method does not look the parent up itself. It returns True only when both steps
    ''' succeed. False covers both a failed delete and a delete whose recount failed, so callers
    ''' cannot tell which happened. A caller with only the category ID can get the parent from
    ''' GetTheParentsID before calling.
    ''' </summary>
    Public Function DeleteItem(ByVal intID As Integer, ByVal intParentCategoryID As Integer, ByVal intUserID As Integer) As Boolean

        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DBCommand As DbCommand = db.GetStoredProcCommand("MainAdminCategoryDelete")
                db.AddInParameter(DBCommand, "CategoryID", DbType.Int32, intID)
                db.AddInParameter(DBCommand, "UserID", DbType.Int32, intUserID)
                db.ExecuteNonQuery(DBCommand)
            End Using
            Dim bRes As Boolean
            ' The recount runs only after the delete command returns without error. An exception
            ' from the delete jumps straight to the Catch and skips it.
            bRes = UpdateCountOfSubs(intParentCategoryID)
            If bRes Then
                Return True
            Else
                'delete was successful, but problems updating count of subs 
                Return False
            End If

        Catch ex As Exception
            ' The exception is dropped, and only False reaches the caller.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Inserts when intCategoryID is 0, otherwise updates that row, then recounts the parent passed
    ''' in. Return codes are 0 for saved and recounted, 2 for saved but recount failed, and 1 for an
    ''' exception during the save. For example, a new category under parent 5 runs INSERT, then
    ''' UpdateCountOfSubs(5), and returns 0 if both succeed. The new row's ID is not returned. If an
    ''' update moves a category, only intParentCategoryID is recounted here.
    ''' </summary>
    Public Function SaveItem(ByVal intCategoryID As Integer, _
                             ByVal strCategoryName As String, _
                             ByVal intParentCategoryID As Integer, _
                             ByVal strCategorySummary As String, _
                             ByVal strThumbImage As String, _
                             ByVal intActive As Integer, _
                             ByVal intUserID As Integer, _
                             ByVal strMetaTitleBar As String, _
                             ByVal strMetaDescription As String, _
                             ByVal intCategoryStyleID As Integer, _
                             ByVal strBulletList As String) As Integer

        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcedure As String = ""
        Try
            'this is ugly but for easy maintainabilty we will use two stored procediures
            'to do the insert or the update
            If intCategoryID = 0 Then
                strStoredProcedure = "MainAdminCategoryINSERT"
            Else
                strStoredProcedure = "MainAdminCategoryUPDATE"
            End If

            Using dbCommand As DbCommand = db.GetStoredProcCommand(strStoredProcedure)

                ' The INSERT call gets no CategoryID parameter, while UPDATE needs it to pick the
                ' row. The shared parameters that follow are sent to both procedures.
                If intCategoryID <> 0 Then
                    db.AddInParameter(dbCommand, "CategoryID", DbType.Int32, intCategoryID)
                End If
                db.AddInParameter(dbCommand, "CategoryName", DbType.String, strCategoryName)
                db.AddInParameter(dbCommand, "ParentCategoryID", DbType.Int32, intParentCategoryID)
                db.AddInParameter(dbCommand, "CategorySummary", DbType.String, strCategorySummary)
                db.AddInParameter(dbCommand, "BulletList", DbType.String, strBulletList)
                db.AddInParameter(dbCommand, "ThumbImage", DbType.String, strThumbImage)
                ' intActive is passed as an Integer but declared as DbType.Int16 for the
                ' procedure.
                db.AddInParameter(dbCommand, "Active", DbType.Int16, intActive)
                db.AddInParameter(dbCommand, "UserID", DbType.Int32, intUserID)
                db.AddInParameter(dbCommand, "MetaTitleBar", DbType.String, strMetaTitleBar)
                db.AddInParameter(dbCommand, "MetaDescription", DbType.String, strMetaDescription)
                db.AddInParameter(dbCommand, "CategoryStyleID", DbType.Int32, intCategoryStyleID)

                ' Any exception here skips the recount and goes straight to the Catch, which
                ' returns 1.
                db.ExecuteNonQuery(dbCommand)

            End Using

            'now run the count of subs update
            Dim bRes As Boolean
            ' For a top-level category, intParentCategoryID is 0, so the recount runs against
            ' parent 0.
            bRes = UpdateCountOfSubs(intParentCategoryID)
            If bRes Then
                'everything is fine
                Return 0
            Else
                'problem updating the count, but save is actually ok
                'so just let the create / update know that problem and carry on 
                Return 2
            End If

        Catch ex As Exception
            Return 1
        End Try

    End Function

    ''' <summary>
    ''' Private helper called by SaveItem and DeleteItem. It runs MainAdminCategoryUPDATECountOfSubs
    ''' for one parent and turns any exception into False. This lets the callers report a partial
    ''' success rather than fail the save or delete as a whole.
    ''' </summary>
    Private Function UpdateCountOfSubs(ByVal intParentCategoryID As Integer) As Boolean

        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminCategoryUPDATECountOfSubs")
                db.AddInParameter(dbCommand, "ParentCategoryID", DbType.Int32, intParentCategoryID)
                db.ExecuteNonQuery(dbCommand)
            End Using
            ' Reaching this line means only that the command ran without an exception. The number
            ' of rows it affected is not checked.
            Return True

        Catch ex As Exception
            'just carry on as normal
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Binds the given ID to the procedure's ParentCategoryID parameter, not to CategoryID as
    ''' GetItem does. The column mapping matches GetItem except that BulletList is not read and
    ''' keeps its default. If several rows come back, only the last one survives in the returned
    ''' object.
    ''' </summary>
    Public Function GetITServiceItem(ByVal intCategoryID As Integer) As entmainCategory
        Dim myObj As New entmainCategory
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("projGetITServiceDetail")
                db.AddInParameter(dbCommand, "ParentCategoryID", DbType.Int32, intCategoryID)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCommand)
                While dataReader.Read
                    With myObj
                        .CategoryID = Convert.ToInt32(dataReader("CategoryID"))
                        .CategoryName = Convert.ToString(dataReader("CategoryName"))
                        .ParentCategoryID = Convert.ToInt32(dataReader("ParentCategoryID"))
                        .CountOfSubs = Convert.ToInt32(dataReader("CountOfSubs"))
                        .CategorySummary = Convert.ToString(dataReader("CategorySummary"))
                        .ThumbImage = Convert.ToString(dataReader("ThumbImage"))
                        .Active = Convert.ToString(dataReader("Active"))
                        .MetaDescription = Convert.ToString(dataReader("MetaDescription"))
                        .MetaTitleBar = Convert.ToString(dataReader("MetaTitleBar"))
                        .CategoryStyleID = Convert.ToInt32(dataReader("CategoryStyleID"))
                        .DropDownValue = Convert.ToString(dataReader("DropDownValue"))
                    End With
                End While
                dataReader.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try

        'return the object
        Return myObj

    End Function
    ''' <summary>
    ''' Removes the category links of one news item.
    ''' </summary>
    Public Function DeleteAllRelatedNews(ByVal newsID As Integer) As Boolean


        ' Unlike DeleteItem, no child recount follows this delete.
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DBCommand As DbCommand = db.GetStoredProcCommand("MainAdminNews_CategoryDelete")
                db.AddInParameter(DBCommand, "NewsID", DbType.Int32, newsID)
                db.ExecuteNonQuery(DBCommand)
            End Using
            Return True

        Catch ex As Exception
            ' Any exception is dropped and reported only as False.
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Removes the category links of one case study through MainAdminCaseStudy_CategoryDelete. It
    ''' returns True when the command runs without an exception and False otherwise, and does no
    ''' recount.
    ''' </summary>
    Public Function DeleteAllRelatedCaseStudies(ByVal caseStudyID As Integer) As Boolean


        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DBCommand As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudy_CategoryDelete")
                db.AddInParameter(DBCommand, "CaseStudyID", DbType.Int32, caseStudyID)
                db.ExecuteNonQuery(DBCommand)
            End Using
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Runs the same procedure with the same CaseStudyID parameter as DeleteAllRelatedCaseStudies,
    ''' so the ID it receives is bound as a case study ID.
    ''' </summary>
    Public Function DeleteAllRelatedTestimonials(ByVal caseStudyID As Integer) As Boolean
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DBCommand As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudy_CategoryDelete")
                db.AddInParameter(DBCommand, "CaseStudyID", DbType.Int32, caseStudyID)
                db.ExecuteNonQuery(DBCommand)
            End Using
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Adds one link row per call, sending the category and its parent alongside the news ID.
    ''' Linking several categories takes one call each. A False from a later call does not undo rows
    ''' added by earlier calls.
    ''' </summary>
    Public Function InsertAllRelatedNews(ByVal newsID As Integer, ByVal categoryID As Integer, ByVal parentID As Integer) As Boolean
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DBCommand As DbCommand = db.GetStoredProcCommand("MainAdminNews_CategoryINSERT")
                db.AddInParameter(DBCommand, "NewsID", DbType.Int32, newsID)
                db.AddInParameter(DBCommand, "CategoryID", DbType.Int32, categoryID)
                db.AddInParameter(DBCommand, "ParentCategoryID", DbType.Int32, parentID)
                db.ExecuteNonQuery(DBCommand)
            End Using
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Adds one case study link row per call, sending the category and its parent. It returns False
    ''' on any exception, without undoing earlier calls.
    ''' </summary>
    Public Function InsertAllRelatedCaseStudies(ByVal caseStudyID As Integer, ByVal categoryID As Integer, ByVal parentID As Integer) As Boolean
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DBCommand As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudy_CategoryINSERT")
                db.AddInParameter(DBCommand, "CaseStudyID", DbType.Int32, caseStudyID)
                db.AddInParameter(DBCommand, "CategoryID", DbType.Int32, categoryID)
                db.AddInParameter(DBCommand, "ParentCategoryID", DbType.Int32, parentID)
                db.ExecuteNonQuery(DBCommand)
            End Using
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Runs the same procedure with the same three parameters as InsertAllRelatedCaseStudies.
    ''' </summary>
    Public Function InsertAllRelatedTestimonials(ByVal caseStudyID As Integer, ByVal categoryID As Integer, ByVal parentID As Integer) As Boolean
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DBCommand As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudy_CategoryINSERT")
                db.AddInParameter(DBCommand, "CaseStudyID", DbType.Int32, caseStudyID)
                db.AddInParameter(DBCommand, "CategoryID", DbType.Int32, categoryID)
                db.AddInParameter(DBCommand, "ParentCategoryID", DbType.Int32, parentID)
                db.ExecuteNonQuery(DBCommand)
            End Using
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Returns one entity per row of MainAdminNews_CategoryGetSelected for the news item and
    ''' parent, with only CategoryID filled. Unlike the insert and delete link methods, errors here
    ''' propagate to the caller.
    ''' </summary>
    Public Function GetRelatedNews(ByVal newsID As Integer, ByVal parentCategoryID As Integer) As List(Of entmainCategory)

        Dim results As New List(Of entmainCategory)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminNews_CategoryGetSelected")
                db.AddInParameter(dbCommand, "ParentCategoryID", DbType.Int32, parentCategoryID)
                db.AddInParameter(dbCommand, "NewsID", DbType.Int32, newsID)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCommand)
                Dim category As entmainCategory
                While dataReader.Read
                    ' A fresh entity is needed on every row. Reusing a single instance would add
                    ' the same reference repeatedly, and the list would show only the last ID.
                    category = New entmainCategory
                    With category
                        .CategoryID = Convert.ToInt32(dataReader("CategoryID"))
                    End With
                    results.Add(category)
                End While
                dataReader.Close()
            End Using

        Catch ex As Exception
            Throw ex

        End Try
        Return results
    End Function

    ''' <summary>
    ''' Works like GetRelatedNews for a case study, using MainAdminCaseStudy_CategoryGetSelected.
    ''' Only CategoryID is filled on each entity.
    ''' </summary>
    Public Function GetRelatedCaseStudies(ByVal caseStudyID As Integer, ByVal parentCategoryID As Integer) As List(Of entmainCategory)

        Dim results As New List(Of entmainCategory)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudy_CategoryGetSelected")
                db.AddInParameter(dbCommand, "ParentCategoryID", DbType.Int32, parentCategoryID)
                db.AddInParameter(dbCommand, "CaseStudyID", DbType.Int32, caseStudyID)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCommand)
                Dim category As entmainCategory
                While dataReader.Read
                    category = New entmainCategory
                    With category
                        .CategoryID = Convert.ToInt32(dataReader("CategoryID"))
                    End With
                    results.Add(category)
                End While
                dataReader.Close()
            End Using

        Catch ex As Exception
            Throw ex

        End Try
        Return results
    End Function

    ''' <summary>
    ''' Uses the same procedure and parameters as GetRelatedCaseStudies, so the same arguments yield
    ''' the same list of IDs.
    ''' </summary>
    Public Function GetRelatedTestimonials(ByVal caseStudyID As Integer, ByVal parentCategoryID As Integer) As List(Of entmainCategory)

        Dim results As New List(Of entmainCategory)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudy_CategoryGetSelected")
                db.AddInParameter(dbCommand, "ParentCategoryID", DbType.Int32, parentCategoryID)
                db.AddInParameter(dbCommand, "CaseStudyID", DbType.Int32, caseStudyID)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCommand)
                Dim category As entmainCategory
                While dataReader.Read
                    category = New entmainCategory
                    With category
                        .CategoryID = Convert.ToInt32(dataReader("CategoryID"))
                    End With
                    results.Add(category)
                End While
                dataReader.Close()
            End Using

        Catch ex As Exception
            Throw ex

        End Try
        Return results
    End Function

    ''' <summary>
    ''' Builds a flat, indented list. Each active top-level category (parent 0) comes first, then
    ''' its active subcategories by name, and under each subcategory its products from
    ''' dbMainProduct. DropDownValue packs "category|parent|product", with 0 for levels that do not
    ''' apply. For example, top-level 7 gives "7|0|0", subcategory 12 under 7 gives "12|7|0", and
    ''' product 40 in 12 gives "12|7|40". Only two category levels are walked.
    ''' </summary>
    Public Function GetListForEnquiryForm() As List(Of entMainDropDown)
        Dim theCats As List(Of entmainCategory)
        Dim result As New List(Of entMainDropDown)


        ' This call sits outside the Try, but the Catch only rethrows, so errors reach the caller
        ' either way.
        theCats = GetAll(" AND ParentCategoryID = 0 AND Active = 1 ", " Order By CategoryName ASC")
        Try
            For Each cat In theCats
                Dim ddl As New entMainDropDown
                With cat
                    ' The VB & operator turns the integers into text, so a top-level ID of 7
                    ' becomes "7|0|0".
                    ddl.DropDownValue = .CategoryID & "|" & 0 & "|" & 0
                    ddl.TextDisplay = .CategoryName
                    result.Add(ddl)
                    Dim Subcats As List(Of entmainCategory)
                    ' The parent ID is concatenated into the clause. For ID 7 this gives " AND
                    ' ParentCategoryID = 7 AND Active = 1  ".
                    Subcats = GetAll(" AND ParentCategoryID = " & .CategoryID & " AND Active = 1  ", " Order By CategoryName ASC")
                    For Each subcat As entmainCategory In Subcats
                        Dim ddlSub As New entMainDropDown
                        ddlSub.DropDownValue = subcat.CategoryID & "|" & subcat.ParentCategoryID & "|" & 0
                        ' The leading dashes give the visual nesting in the list text: " -- " for
                        ' subcategories and "  ---- " for products.
                        ddlSub.TextDisplay = " -- " & subcat.CategoryName
                        result.Add(ddlSub)
                        ' Products are fetched once per subcategory, so the number of database
                        ' calls grows with the number of subcategories. Top-level categories get
                        ' no product entries of their own.
                        Dim dbProduct As New dbMainProduct
                        Dim products As List(Of entMainProduct)
                        products = dbProduct.GetAllByCategoryID(subcat.CategoryID)
                        For Each product As entMainProduct In products
                            Dim ddlPro As New entMainDropDown
                            ' Product entries keep the subcategory and its parent in the first two
                            ' slots and put the product ID in the third. This distinguishes them
                            ' from the "category|parent|0" entries for categories.
                            ddlPro.DropDownValue = subcat.CategoryID & "|" & subcat.ParentCategoryID & "|" & product.ProductID
                            ddlPro.TextDisplay = "  ---- " & product.ProductName
                            result.Add(ddlPro)
                        Next
                    Next
                End With
            Next
            Return result

        Catch ex As Exception
            Throw ex

        End Try
    End Function

End Class
