' Reads and writes product records through named stored procedures, using the Enterprise Library
' Data block and the connection entry named in strMainConnString. Each method builds its own
' Database and command, adds input parameters, and then either maps reader rows onto
' entMainProduct objects or runs a non-query. Read methods pass exceptions on to the caller, while
' write methods catch them and report failure only as False or 0. Saving a product is split into
' stages: SaveItemPage1 creates or updates the core fields and then calls SaveItemPage2 for the
' descriptions, while SaveItemPage3 and SaveItemCategories store images and category links in
' separate calls.
Imports Microsoft.VisualBasic
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.Data
Imports System.Data.Common

Imports CYDAFEN.Entities

Public Class dbMainProduct

    ''' <summary>
    ''' Holds the name of a connection entry in configuration, not a connection string itself. Every
    ''' method passes it to DatabaseFactory.CreateDatabase before entering its Try block, so a
    ''' missing or bad entry throws to the caller even from the methods that otherwise report
    ''' failure as False or 0.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"


#Region " Product List " '==========================================================================


    ''' <summary>
    ''' Returns one entMainProduct per row of the list procedure, in the order the reader yields
    ''' them. An empty result gives an empty list, never Nothing. The WHERE and ORDER BY texts go to
    ''' the procedure unchanged as string parameters, so whatever the caller puts in them reaches
    ''' the database as given.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String, Optional ByVal intLimit As Integer = 0) As List(Of entMainProduct)

        Dim entMainProductList As New List(Of entMainProduct)()
        Dim entMainProduct As entMainProduct
        Dim sdr As IDataReader
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        
        Try 
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminProductGetAll")
                objDB.AddInParameter(cmd, "WHEREclause", DbType.String, strWHEREclause)
                objDB.AddInParameter(cmd, "ORDERBYclause", DbType.String, strORDERBYclause)

                ' Rows are read forward only. Closing the reader after the loop also releases the
                ' connection that the Enterprise Library opened for this command.
                sdr = objDB.ExecuteReader(cmd)
                While sdr.Read()

                    entMainProduct = New entMainProduct
                    With entMainProduct
                        ' Convert.ToInt32 and Convert.ToDecimal throw on a DBNull column, so
                        ' ProductID and ProductPrice must be non-null in every row.
                        ' Convert.ToString, used for the text fields, turns DBNull into an empty
                        ' string instead.
                        .ProductID = Convert.ToInt32(sdr("ProductID"))
                        .ProductName = Convert.ToString(sdr("ProductName"))

                        .ProductDesc1 = Convert.ToString(sdr("ProductDesc1"))
                        .ProductDesc2 = Convert.ToString(sdr("ProductDesc2"))
                        .ProductDesc3 = Convert.ToString(sdr("ProductDesc3"))

                        .MainImage = Convert.ToString(sdr("MainImage"))
                        .MediumImage = Convert.ToString(sdr("MediumImage"))
                        .ThumbImage = Convert.ToString(sdr("ThumbImage"))


                        .ProductPrice = Convert.ToDecimal(sdr("ProductPrice"))
                        .ProductPriceText = Convert.ToString(sdr("ProductPriceText"))
                        ' ShowPrice is read as an integer flag. Like ProductID, it throws if the
                        ' column is null.
                        .ShowProductPriceOnWebsite = Convert.ToInt32(sdr("ShowPrice"))

                        ' Active and Deleted pass through text before CInt, so each column value
                        ' must have a text form that CInt can parse. A DBNull becomes an empty
                        ' string, and CInt then throws.
                        .Active = CInt(Convert.ToString(sdr("Active")))
                        .Deleted = CInt(Convert.ToString(sdr("Deleted")))
                        ' The date is turned into text, parsed back to a Date by CType under the
                        ' current culture, and stored as a short date string whose layout depends
                        ' on that culture. A null date becomes an empty string, which cannot be
                        ' parsed and throws.
                        .CreatedDate = FormatDateTime(CType(Convert.ToString(sdr("CreatedDate")), Date), DateFormat.ShortDate)

                    End With
                    entMainProductList.Add(entMainProduct)

                End While
                sdr.Close()
            End Using

        Catch ex As Exception
            ' Rethrows, so a failed query or a mapping error reaches the caller instead of a
            ' partly filled list.
            Throw ex
        End Try
        Return entMainProductList
    End Function

    ''' <summary>
    ''' Uses the same row mapping as GetAll, but the procedure selects by a single category ID, and
    ''' the caller cannot pass filter or order text.
    ''' </summary>
    Public Function GetAllByCategoryID(ByVal categoryID As Integer) As List(Of entMainProduct)

        Dim entMainProductList As New List(Of entMainProduct)()
        Dim entMainProduct As entMainProduct
        Dim sdr As IDataReader
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try 
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminProductGetByCategory")
                objDB.AddInParameter(cmd, "CategoryID", DbType.String, categoryID)

                sdr = objDB.ExecuteReader(cmd)
                While sdr.Read()

                    entMainProduct = New entMainProduct
                    With entMainProduct
                        .ProductID = Convert.ToInt32(sdr("ProductID"))
                        .ProductName = Convert.ToString(sdr("ProductName"))

                        .ProductDesc1 = Convert.ToString(sdr("ProductDesc1"))
                        .ProductDesc2 = Convert.ToString(sdr("ProductDesc2"))
                        .ProductDesc3 = Convert.ToString(sdr("ProductDesc3"))

                        .MainImage = Convert.ToString(sdr("MainImage"))
                        .MediumImage = Convert.ToString(sdr("MediumImage"))
                        .ThumbImage = Convert.ToString(sdr("ThumbImage"))


                        .ProductPrice = Convert.ToDecimal(sdr("ProductPrice"))
                        .ProductPriceText = Convert.ToString(sdr("ProductPriceText"))
                        .ShowProductPriceOnWebsite = Convert.ToInt32(sdr("ShowPrice"))

                        .Active = CInt(Convert.ToString(sdr("Active")))
                        .Deleted = CInt(Convert.ToString(sdr("Deleted")))
                        .CreatedDate = FormatDateTime(CType(Convert.ToString(sdr("CreatedDate")), Date), DateFormat.ShortDate)

                    End With
                    entMainProductList.Add(entMainProduct)

                End While
                sdr.Close()
            End Using

        Catch ex As Exception
            Throw ex
        End Try
        Return entMainProductList
    End Function
#End Region


#Region " Product "

    ''' <summary>
    ''' Fills a single entMainProduct from the get procedure. If no row matches, the result is a
    ''' fresh entMainProduct with default values rather than Nothing. If several rows come back,
    ''' each one overwrites the same object and the last row wins.
    ''' </summary>
    Public Function GetItem(ByVal intProductID As Integer) As entMainProduct
        Dim entMainProduct As New entMainProduct
        Dim sdr As IDataReader
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        
        Try 
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminProductGet")
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)

                sdr = objDB.ExecuteReader(cmd)
                While sdr.Read()
                    With entMainProduct
                        .ProductID = Convert.ToInt32(sdr("ProductID"))
                        .ProductName = Convert.ToString(sdr("ProductName"))

                        .ProductDesc1 = Convert.ToString(sdr("ProductDesc1"))
                        .ProductDesc2 = Convert.ToString(sdr("ProductDesc2"))
                        .ProductDesc3 = Convert.ToString(sdr("ProductDesc3"))

                        .MainImage = Convert.ToString(sdr("MainImage"))
                        .MediumImage = Convert.ToString(sdr("MediumImage"))
                        .ThumbImage = Convert.ToString(sdr("ThumbImage"))


                        .ProductPrice = Convert.ToDecimal(sdr("ProductPrice"))
                        .ProductPriceText = Convert.ToString(sdr("ProductPriceText"))
                        .ShowProductPriceOnWebsite = Convert.ToInt32(sdr("ShowPrice"))

                        .Active = CInt(Convert.ToString(sdr("Active")))
                        .Deleted = CInt(Convert.ToString(sdr("Deleted")))
                        .CreatedDate = FormatDateTime(CType(Convert.ToString(sdr("CreatedDate")), Date), DateFormat.ShortDate)

                    End With

                End While
                sdr.Close()
            End Using
            ' The object is returned only after the reader has been closed and the command
            ' disposed.
            Return entMainProduct

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Runs the delete procedure with the product, category and user IDs. It returns True once the
    ''' call finishes without an exception, and False for any exception raised inside the Try.
    ''' </summary>
    Public Function DeleteItem(ByVal intProductID As Integer, ByVal intCategoryID As Integer, ByVal intUserID As Integer) As Boolean

        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminProductDelete")
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)
                objDB.AddInParameter(cmd, "CategoryID", DbType.Int32, intCategoryID)
                objDB.AddInParameter(cmd, "UserID", DbType.Int32, intUserID)
                ' The affected-row count is not examined, so an ID that matches nothing still
                ' produces True.
                objDB.ExecuteNonQuery(cmd)
            End Using
            '-------------------------------------------
            ' return True/False
            '------------------------------------------
            Return True

        Catch ex As Exception
            ' we'll just fail silently for now
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Creates a product when intProductID is 0 and updates it otherwise, then writes the
    ''' descriptions through SaveItemPage2. Returns the product's ID on success and 0 on any caught
    ''' exception, so 0 means failure as a result while it means "new" as an input.
    ''' </summary>
    Public Function SaveItemPage1(ByVal intProductID As Integer, ByVal strProductName As String, _
    ByVal productPrice As Decimal, ByVal strProductPriceText As String, ByVal showPrice As Integer, ByVal intActive As Integer, _
    ByVal intUserID As Integer, ByVal strProductSummary As String, ByVal strProductDetail As String) As Integer
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcName As String = ""
        Try
            ' For intProductID = 0, INSERT1 runs with no ProductID input and a NewID output. For
            ' intProductID = 12, UPDATE1 runs with ProductID 12 and no output parameter. Each
            ' parameter list must match what its procedure declares.
            If intProductID = 0 Then
                strStoredProcName = "MainAdminProductINSERT1"
            Else
                strStoredProcName = "MainAdminProductUPDATE1"
            End If
            Using cmd As DbCommand = objDB.GetStoredProcCommand(strStoredProcName)
                If intProductID <> 0 Then
                    objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)
                End If
                objDB.AddInParameter(cmd, "ProductName", DbType.String, strProductName)

                ' The summary and detail texts are not part of this first call. They are sent
                ' separately through SaveItemPage2 once this procedure has run.
                objDB.AddInParameter(cmd, "ProductPrice", DbType.Decimal, productPrice)

                objDB.AddInParameter(cmd, "ProductPriceText", DbType.String, strProductPriceText)
                objDB.AddInParameter(cmd, "ShowPrice", DbType.Int32, showPrice)

                ' intActive is an Integer but is sent as a 16-bit value, so it must lie within
                ' -32768 to 32767, as 0 and 1 do.
                objDB.AddInParameter(cmd, "Active", DbType.Int16, intActive)
                objDB.AddInParameter(cmd, "UserID", DbType.Int32, intUserID)
                If intProductID = 0 Then
                    ' The value 255 is the size argument of the output parameter. Its value can be
                    ' read only after ExecuteNonQuery has run.
                    objDB.AddOutParameter(cmd, "NewID", DbType.Int32, 255)
                End If
                objDB.ExecuteNonQuery(cmd)
                ' After the first procedure, the summary and detail are written through
                ' SaveItemPage2 as ProductDesc1 and ProductDesc2, and ProductDesc3 is kept as
                ' stored. The 0/1 result of that call is not checked, so a non-zero
                ' return only shows that the first procedure ran.
                If intProductID = 0 Then
                    Dim strNewID As String
                    ' The output value is converted to String and then to Integer. If the
                    ' procedure leaves NewID null, the conversion throws and the method returns 0,
                    ' even though the insert procedure has already run.
                    strNewID = CType(objDB.GetParameterValue(cmd, "NewID"), String)
                    ' A new product has no stored third description, so an empty string is passed
                    ' for it. For example, NewID 57 leads to SaveItemPage2(57, summary, detail,
                    ' "", user) and a return value of 57.
                    SaveItemPage2(CType(strNewID, Integer), strProductSummary, strProductDetail, "", intUserID)
                    Return CType(strNewID, Integer)
                Else
                    ' GetItem is called after UPDATE1 has run. If GetItem throws, the Catch
                    ' returns 0 even though the core fields are already updated.
                    SaveItemPage2(intProductID, strProductSummary, strProductDetail, GetItem(intProductID).ProductDesc3, intUserID)
                    Return intProductID
                End If
            End Using

        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Updates all three description fields in one procedure call. Returns 1 on success and 0 on
    ''' any caught exception. Because all three values are always sent, a caller that changes only
    ''' some of them must pass the stored value of the rest, as SaveItemPage1 does for ProductDesc3.
    ''' </summary>
    Public Function SaveItemPage2(ByVal intProductID As Integer, ByVal strProductDesc1 As String, ByVal strProductDesc2 As String, ByVal strProductDesc3 As String, _
                ByVal intUserID As Integer) As Integer
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcName As String = ""
        Try
            strStoredProcName = "MainAdminProductUPDATE2"
            Using cmd As DbCommand = objDB.GetStoredProcCommand(strStoredProcName)
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)
                objDB.AddInParameter(cmd, "ProductDesc1", DbType.String, strProductDesc1)
                objDB.AddInParameter(cmd, "ProductDesc2", DbType.String, strProductDesc2)
                objDB.AddInParameter(cmd, "ProductDesc3", DbType.String, strProductDesc3)
                objDB.AddInParameter(cmd, "UserID", DbType.Int32, intUserID)
                objDB.ExecuteNonQuery(cmd)
            End Using
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Stores the three image values of a product in one procedure call. Returns 1 or 0 in the same
    ''' way as SaveItemPage2, and the method itself does not check that the product exists.
    ''' </summary>
    Public Function SaveItemPage3(ByVal intProductID As Integer, ByVal strMainImage As String, ByVal strMediumImage As String, ByVal strThumbnail As String, _
                ByVal intUserID As Integer) As Integer
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcName As String = ""
        Try
            strStoredProcName = "MainAdminProductUPDATE3"
            Using cmd As DbCommand = objDB.GetStoredProcCommand(strStoredProcName)
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)
                objDB.AddInParameter(cmd, "MainImage", DbType.String, strMainImage)
                objDB.AddInParameter(cmd, "MediumImage", DbType.String, strMediumImage)
                objDB.AddInParameter(cmd, "ThumbImage", DbType.String, strThumbnail)
                objDB.AddInParameter(cmd, "UserID", DbType.Int32, intUserID)
                objDB.ExecuteNonQuery(cmd)
            End Using
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Replaces the product's category links with the comma-separated category IDs. Returns 1 on
    ''' success and 0 on any failure.
    ''' </summary>
    Public Function SaveItemCategories(ByVal intProductID As Integer, ByVal strCategoryIDs As String) As Integer
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminProduct_CategoryUPDATE")
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)
                ' The whole list goes as one string, such as "3,8,15". This method neither splits
                ' nor validates it, so an empty string is passed through as it is.
                objDB.AddInParameter(cmd, "CategoryIDs", DbType.String, strCategoryIDs)
                objDB.ExecuteNonQuery(cmd)
            End Using
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Reads a product for the public site through a different procedure, which also takes a
    ''' category ID. Price fields are not read here, so ProductPrice, ProductPriceText and
    ''' ShowProductPriceOnWebsite keep their defaults in the returned object. As in GetItem, no row
    ''' gives a default object and several rows leave the last one.
    ''' </summary>
    Public Function GetItemShowOnWebsite(ByVal intProductID As Integer, ByVal intCategoryID As Integer) As entMainProduct
        Dim entMainProduct As New entMainProduct
        Dim sdr As IDataReader
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        
        Try 
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainProductGet")
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)
                objDB.AddInParameter(cmd, "CategoryID", DbType.Int32, intCategoryID)

                sdr = objDB.ExecuteReader(cmd)
                While sdr.Read()
                    With entMainProduct
                        .ProductID = Convert.ToInt32(sdr("ProductID"))
                        .ProductName = Convert.ToString(sdr("ProductName"))

                        .ProductDesc1 = Convert.ToString(sdr("ProductDesc1"))
                        .ProductDesc2 = Convert.ToString(sdr("ProductDesc2"))
                        .ProductDesc3 = Convert.ToString(sdr("ProductDesc3"))

                        .MainImage = Convert.ToString(sdr("MainImage"))
                        .MediumImage = Convert.ToString(sdr("MediumImage"))
                        .ThumbImage = Convert.ToString(sdr("ThumbImage"))

                        .Active = CInt(Convert.ToString(sdr("Active")))
                        .Deleted = CInt(Convert.ToString(sdr("Deleted")))
                        .CreatedDate = FormatDateTime(CType(Convert.ToString(sdr("CreatedDate")), Date), DateFormat.ShortDate)
                        ' DropDownValue is read only by this method. The other readers leave it at
                        ' its default.
                        .DropDownValue = Convert.ToString(sdr("DropDownValue"))
                        ' Joins the parent ID and parent name with a comma. For example, ParentID
                        ' 4 and name Valves give "4,Valves", and a null ParentID gives ",Valves".
                        .CategoryTrail = Convert.ToString(sdr("ParentID")) & "," & Convert.ToString(sdr("ParentCategoryName"))
                    End With

                End While
                sdr.Close()
            End Using
            Return entMainProduct

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns each LocationID of the product as a string in an ArrayList, in reader order. A
    ''' product with no locations gives an empty list, while database errors are rethrown.
    ''' </summary>
    Public Function GetProductLocations(ByVal productID As Integer) As ArrayList

        Dim LocationIDList As New ArrayList()
        Dim sdr As IDataReader
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminGetProductLocationList")
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, productID)

                sdr = objDB.ExecuteReader(cmd)
                While sdr.Read()
                    LocationIDList.Add(Convert.ToString(sdr("LocationID")))
                End While
                sdr.Close()
            End Using
            Return LocationIDList

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Replaces the product's location links by deleting all of them and then inserting one row per
    ''' list entry. Each insert has its own Try, so a failing entry is skipped: with {"3","x","7"}
    ''' only 3 and 7 are stored, and the method still returns True. False comes only from a failed
    ''' delete. The steps do not share a transaction, so a failure after the delete leaves fewer
    ''' links than before.
    ''' </summary>
    Private Function UpdateProductLocations(ByVal intProductID As Integer, ByVal locationList As ArrayList) As Boolean
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainProduct_LocationsDELETE")
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)
                objDB.ExecuteNonQuery(cmd)
            End Using
            For Each obj As Object In locationList
                Try
                    Using cmd As DbCommand = objDB.GetStoredProcCommand("MainProduct_LocationsINSERT")
                        objDB.AddInParameter(cmd, "ProductID", DbType.Int32, intProductID)
                        ' Each entry is turned into text and then parsed. This accepts the strings
                        ' that GetProductLocations returns as well as boxed integers.
                        objDB.AddInParameter(cmd, "LocationID", DbType.Int32, Convert.ToInt32(obj.ToString()))
                        objDB.ExecuteNonQuery(cmd)
                    End Using
                Catch ex As Exception
                End Try
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region


#Region " Related Data " '=================================================================

    ''' <summary>
    ''' Removes the product links of one news item. Returns
    ''' True on success and False on any failure.
    ''' </summary>
    Public Function DeleteAllRelatedNews(ByVal newsID As Integer) As Boolean

        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminNews_ProductDelete")
                objDB.AddInParameter(cmd, "NewsID", DbType.Int32, newsID)
                objDB.ExecuteNonQuery(cmd)
            End Using

            Return True

        Catch ex As Exception
            ' we'll just fail silently for now
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes the product links of one case study. Returns True
    ''' on success and False on any failure.
    ''' </summary>
    Public Function DeleteAllRelatedCaseStudies(ByVal caseStudyID As Integer) As Boolean

        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminCaseStudy_ProductDelete")
                objDB.AddInParameter(cmd, "CaseStudyID", DbType.Int32, caseStudyID)
                objDB.ExecuteNonQuery(cmd)
            End Using

            Return True

        Catch ex As Exception
            ' we'll just fail silently for now
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the same case-study procedure with the same parameter as DeleteAllRelatedCaseStudies,
    ''' so calling either one with a given ID has the same effect on the stored links.
    ''' </summary>
    Public Function DeleteAllRelatedTestimonials(ByVal caseStudyID As Integer) As Boolean

        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminCaseStudy_ProductDelete")
                objDB.AddInParameter(cmd, "CaseStudyID", DbType.Int32, caseStudyID)
                objDB.ExecuteNonQuery(cmd)
            End Using

            Return True

        Catch ex As Exception
            ' we'll just fail silently for now
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds one link between a news item and a product within a category. The arguments arrive as
    ''' news, category, product while the parameters are added as news, product, category, so
    ''' callers must follow the signature's order. Returns False on any caught exception.
    ''' </summary>
    Public Function InsertAllRelatedNews(ByVal newsID As Integer, ByVal categoryID As Integer, ByVal productID As Integer) As Boolean

        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminNews_ProductINSERT")
                objDB.AddInParameter(cmd, "NewsID", DbType.Int32, newsID)
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, productID)
                objDB.AddInParameter(cmd, "CategoryID", DbType.Int32, categoryID)
                objDB.ExecuteNonQuery(cmd)
            End Using

            Return True

        Catch ex As Exception
            ' we'll just fail silently for now
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds one link between a case study and a product within a category, with the same argument
    ''' order and the same True/False reporting as InsertAllRelatedNews.
    ''' </summary>
    Public Function InsertAllRelatedCaseStudies(ByVal caseStudyID As Integer, ByVal categoryID As Integer, ByVal productID As Integer) As Boolean

        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminCaseStudy_ProductINSERT")
                objDB.AddInParameter(cmd, "CaseStudyID", DbType.Int32, caseStudyID)
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, productID)
                objDB.AddInParameter(cmd, "CategoryID", DbType.Int32, categoryID)
                objDB.ExecuteNonQuery(cmd)
            End Using

            Return True

        Catch ex As Exception
            ' we'll just fail silently for now
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the same procedure with the same three parameters as InsertAllRelatedCaseStudies, so
    ''' both methods store the same kind of link.
    ''' </summary>
    Public Function InsertAllRelatedTestimonials(ByVal caseStudyID As Integer, ByVal categoryID As Integer, ByVal productID As Integer) As Boolean

        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminCaseStudy_ProductINSERT")
                objDB.AddInParameter(cmd, "CaseStudyID", DbType.Int32, caseStudyID)
                objDB.AddInParameter(cmd, "ProductID", DbType.Int32, productID)
                objDB.AddInParameter(cmd, "CategoryID", DbType.Int32, categoryID)
                objDB.ExecuteNonQuery(cmd)
            End Using

            Return True

        Catch ex As Exception
            ' we'll just fail silently for now
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns the products already linked to a news item within one category. Each entMainProduct
    ''' has only ProductID set, and every other field keeps its default, so the list is useful for
    ''' matching IDs but not for display. Errors are rethrown.
    ''' </summary>
    Public Function GetRelatedNews(ByVal newsID As Integer, ByVal categoryID As Integer) As List(Of entMainProduct)

        Dim entMainProductList As New List(Of entMainProduct)()
        Dim entMainProduct As entMainProduct
        Dim sdr As IDataReader
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminNews_ProductGetSelected")
                objDB.AddInParameter(cmd, "NewsID", DbType.Int32, newsID)
                objDB.AddInParameter(cmd, "CategoryID", DbType.Int32, categoryID)

                sdr = objDB.ExecuteReader(cmd)
                While sdr.Read()

                    entMainProduct = New entMainProduct
                    With entMainProduct
                        .ProductID = Convert.ToInt32(sdr("ProductID"))
                    End With
                    entMainProductList.Add(entMainProduct)

                End While
                sdr.Close()
            End Using
            '-------------------------------------------
            ' return the object
            '------------------------------------------
            Return entMainProductList
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Returns the products linked to a case study within one category, with only ProductID filled,
    ''' in the same way as GetRelatedNews.
    ''' </summary>
    Public Function GetRelatedCaseStudy(ByVal caseStudyID As Integer, ByVal categoryID As Integer) As List(Of entMainProduct)

        Dim entMainProductList As New List(Of entMainProduct)()
        Dim entMainProduct As entMainProduct
        Dim sdr As IDataReader
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminCaseStudy_ProductGetSelected")
                objDB.AddInParameter(cmd, "CaseStudyID", DbType.Int32, caseStudyID)
                objDB.AddInParameter(cmd, "CategoryID", DbType.Int32, categoryID)

                sdr = objDB.ExecuteReader(cmd)
                While sdr.Read()

                    entMainProduct = New entMainProduct
                    With entMainProduct
                        .ProductID = Convert.ToInt32(sdr("ProductID"))
                    End With
                    entMainProductList.Add(entMainProduct)

                End While
                sdr.Close()
            End Using
            '-------------------------------------------
            ' return the object
            '------------------------------------------
            Return entMainProductList
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Runs the same procedure with the same parameters as GetRelatedCaseStudy, so for equal
    ''' arguments it returns the same product IDs.
    ''' </summary>
    Public Function GetRelatedTestimonials(ByVal caseStudyID As Integer, ByVal categoryID As Integer) As List(Of entMainProduct)

        Dim entMainProductList As New List(Of entMainProduct)()
        Dim entMainProduct As entMainProduct
        Dim sdr As IDataReader
        Dim objDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = objDB.GetStoredProcCommand("MainAdminCaseStudy_ProductGetSelected")
                objDB.AddInParameter(cmd, "CaseStudyID", DbType.Int32, caseStudyID)
                objDB.AddInParameter(cmd, "CategoryID", DbType.Int32, categoryID)

                sdr = objDB.ExecuteReader(cmd)
                While sdr.Read()

                    entMainProduct = New entMainProduct
                    With entMainProduct
                        .ProductID = Convert.ToInt32(sdr("ProductID"))
                    End With
                    entMainProductList.Add(entMainProduct)

                End While
                sdr.Close()
            End Using
            '-------------------------------------------
            ' return the object
            '------------------------------------------
            Return entMainProductList
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
