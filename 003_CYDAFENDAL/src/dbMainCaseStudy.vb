' Reads and writes case-study records through stored procedures using the Enterprise Library data
' block, and maps each result row into an entMainCaseStudy. Each method creates its own Database
' from the connection name held in the shared field, builds a stored-procedure command and adds
' parameters. It then either reads rows or runs the command without reading results. All the
' readers map rows the same way: a null CaseStudyDate becomes Nothing, other dates are rendered in
' short date form, and every entity gets isCaseStudy set to True. Saving is split across three
' methods: SaveItemPage1 creates or updates the record and returns the ID that SaveItemPage2 and
' SaveItemPage3 then take.
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.Data.Common
Imports CYDAFEN.Entities

Public Class dbMainCaseStudy
    ''' <summary>
    ''' Name of the connection entry that DatabaseFactory resolves from configuration. Every method
    ''' opens its Database with it, so changing it redirects all case-study reads and writes.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"

    ''' <summary>
    ''' Returns each row the procedure yields, in reader order, as a new list; an empty result gives
    ''' an empty list, not Nothing. The WHERE and ORDER BY texts go to the stored procedure as plain
    ''' string parameters, so the caller must supply fragments in the form that procedure expects.
    ''' </summary>
    Public Function GetAll(strWHEREclause As String, strORDERBYclause As String, Optional ByVal intLimit As Integer = 0) As System.Collections.Generic.List(Of entMainCaseStudy)
        Dim retval As New System.Collections.Generic.List(Of entMainCaseStudy)

        'returns all data from our MainCaseStudys table
        Dim db As Database
        ' A fresh Database is created on each call, and nothing is cached between calls.
        db = DatabaseFactory.CreateDatabase(strMainConnString)
        Try

            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudyGetAll")
                db.AddInParameter(DbCmd, "WHEREclause", DbType.String, strWHEREclause)
                db.AddInParameter(DbCmd, "ORDERBYclause", DbType.String, strORDERBYclause)
                'add limit
                If intLimit > 0 Then
                    ' A positive limit is sent as a ready-made clause fragment with a leading
                    ' space, not as a number. For example, intLimit 5 gives " LIMIT 5".
                    db.AddInParameter(DbCmd, "LIMIT", DbType.String, " LIMIT " & intLimit)
                Else
                    ' A zero or negative limit sends an empty string, so the LIMIT parameter is
                    ' always present and the procedure gets no row cap.
                    db.AddInParameter(DbCmd, "LIMIT", DbType.String, "")
                End If

                Dim dr As IDataReader

                ' The reader is forward-only, so each row is mapped into an entity as it is read.
                dr = db.ExecuteReader(DbCmd)
                While dr.Read()

                    Dim strDate As String

                    ' Convert.ToString turns a DBNull date into an empty string. That is how a
                    ' missing CaseStudyDate is detected and left as Nothing, instead of failing
                    ' the date formatting below.
                    If Convert.ToString((dr("CaseStudyDate"))) = "" Then
                        strDate = Nothing
                    Else
                        ' FormatDateTime takes a Date, so the string is converted implicitly and
                        ' then rendered in the short date form of the current culture.
                        strDate = FormatDateTime(Convert.ToString(dr("CaseStudyDate")), DateFormat.ShortDate)
                    End If

                    ' Active and Deleted are stored as their string forms. CreatedDate is
                    ' formatted without the empty check used for CaseStudyDate, so each row must
                    ' carry a CreatedDate for the conversion to succeed.
                    retval.Add(New entMainCaseStudy With { _
                               .CaseStudyID = Convert.ToInt32(dr("CaseStudyID")), _
                               .CaseStudyHeadline = Convert.ToString(dr("CaseStudyHeadline")), _
                               .CaseStudySummary = Convert.ToString(dr("CaseStudySummary")), _
                               .CaseStudyText = Convert.ToString(dr("CaseStudyText")), _
                               .CaseStudyDate = strDate, _
                               .ThumbImage = Convert.ToString(dr("CaseStudyThumbImage")), _
                               .MainImage = Convert.ToString(dr("CaseStudyMainImage")), _
                               .Testimonial = Convert.ToString(dr("Testimonial")), _
                               .TestimonialSignature = Convert.ToString(dr("TestimonialSignature")), _
                               .Active = Convert.ToString((dr("Active"))), _
                               .Deleted = Convert.ToString((dr("Deleted"))), _
                               .isCaseStudy = True, _
                               .CreatedDate = FormatDateTime(Convert.ToString(dr("CreatedDate")), DateFormat.ShortDate)})

                End While

                ' Closes the reader before End Using disposes the command.
                dr.Close()

            End Using
        Catch ex As Exception
            ' Any failure, such as a column name the reader does not return, reaches the caller as
            ' the same exception object.
            Throw ex
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Uses the same row mapping as GetAll, filtered by the page ID the procedure takes. A new
    ''' entity is built for each row, so list items never share state.
    ''' </summary>
    Public Function GetCaseStudiesByCaseStudyPage(ByVal caseStudyPagesID As Integer) As System.Collections.Generic.List(Of entMainCaseStudy)
        Dim list As New System.Collections.Generic.List(Of entMainCaseStudy)

        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try

            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainGetCaseStudy_CaseStudyPages")
                db.AddInParameter(DbCmd, "CaseStudyPagesID", DbType.Int32, caseStudyPagesID)


                Dim dr As IDataReader

                dr = db.ExecuteReader(DbCmd)
                While dr.Read()

                    Dim caseStudy As entMainCaseStudy = New entMainCaseStudy
                    With caseStudy

                        Dim strDate As String
                        ' A DBNull date reads as an empty string and is kept as Nothing rather
                        ' than formatted.
                        If Convert.ToString((dr("CaseStudyDate"))) = "" Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("CaseStudyDate")), DateFormat.ShortDate)
                        End If

                        .CaseStudyID = Convert.ToInt32(dr("CaseStudyID"))
                        .CaseStudyHeadline = Convert.ToString(dr("CaseStudyHeadline"))
                        .CaseStudySummary = Convert.ToString(dr("CaseStudySummary"))
                        .CaseStudyText = Convert.ToString(dr("CaseStudyText"))
                        .CaseStudyDate = strDate
                        .ThumbImage = Convert.ToString(dr("CaseStudyThumbImage"))
                        .MainImage = Convert.ToString(dr("CaseStudyMainImage"))

                        .Testimonial = Convert.ToString((dr("Testimonial")))
                        .TestimonialSignature = Convert.ToString((dr("TestimonialSignature")))
                        .Active = Convert.ToString((dr("Active")))
                        .Deleted = Convert.ToString((dr("Deleted")))
                        .isCaseStudy = True
                        ' CreatedDate has no empty check here either, so a null value in that
                        ' column fails the conversion.
                        .CreatedDate = FormatDateTime(Convert.ToString(dr("CreatedDate")), DateFormat.ShortDate)
                    End With

                    list.Add(caseStudy)

                End While

                dr.Close()

            End Using

        Catch ex As Exception
            ' Exceptions are passed on to the caller, so an empty list only ever means no matching
            ' rows.
            Throw ex
        End Try

        Return list
    End Function

    ''' <summary>
    ''' Returns a single entity, and every row read is written into the same retval object. If the
    ''' procedure returns several rows, the last one wins. If it returns none, the caller gets a new
    ''' entMainCaseStudy holding only its default values rather than Nothing.
    ''' </summary>
    Public Function GetItem(ByVal intCaseStudyID As Integer) As entMainCaseStudy
        Dim retval As New entMainCaseStudy
        'returns one 
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)
        Try

            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudyGet")
                db.AddInParameter(DbCmd, "CaseStudyID", DbType.Int32, intCaseStudyID)

                Dim dr As IDataReader

                dr = db.ExecuteReader(DbCmd)
                While dr.Read()
                    With retval

                        Dim strDate As String
                        If Convert.ToString((dr("CaseStudyDate"))) = "" Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("CaseStudyDate")), DateFormat.ShortDate)
                        End If

                        .CaseStudyID = Convert.ToInt32(dr("CaseStudyID"))
                        .CaseStudyHeadline = Convert.ToString(dr("CaseStudyHeadline"))
                        .CaseStudySummary = Convert.ToString(dr("CaseStudySummary"))
                        .CaseStudyText = Convert.ToString(dr("CaseStudyText"))
                        .CaseStudyDate = strDate
                        .ThumbImage = Convert.ToString(dr("CaseStudyThumbImage"))
                        .MainImage = Convert.ToString(dr("CaseStudyMainImage"))

                        .Testimonial = Convert.ToString((dr("Testimonial")))
                        .TestimonialSignature = Convert.ToString((dr("TestimonialSignature")))
                        .Active = Convert.ToString((dr("Active")))
                        .Deleted = Convert.ToString((dr("Deleted")))
                        .CreatedDate = FormatDateTime(Convert.ToString(dr("CreatedDate")), DateFormat.ShortDate)
                        ' Only this reader fills CaseStudyType, so entities from the other methods
                        ' leave it at its default.
                        .CaseStudyType = Convert.ToString((dr("CaseStudyType")))
                        .isCaseStudy = True
                    End With
                End While

                dr.Close()
            End Using

            ' Returned inside the Try, after the Using block has disposed the command.
            Return retval
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reports the outcome as a Boolean instead of throwing: any exception from the command is
    ''' caught and gives False. Creating the Database happens before the Try, so a failure there
    ''' still throws.
    ''' </summary>
    Public Function DeleteItem(ByVal intCaseStudyID As Integer, ByVal intUserID As Integer) As Boolean
        'Delete 
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudyDelete")
                db.AddInParameter(DbCmd, "CaseStudyID", DbType.Int32, intCaseStudyID)
                db.AddInParameter(DbCmd, "UserID", DbType.Int32, intUserID)

                ' The procedure's result is not read; reaching the next line without an exception
                ' is what counts as success.
                db.ExecuteNonQuery(DbCmd)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' An ID of zero means a new record: the INSERT procedure runs and its NewID output is
    ''' returned. Any other ID runs the UPDATE procedure on that record and returns the same ID. No
    ''' Try surrounds this method, so database errors reach the caller, unlike the other save
    ''' methods, which return 0.
    ''' </summary>
    Public Function SaveItemPage1(ByVal intCaseStudyID As Integer, ByVal strHeadline As String, ByVal strCaseStudySummary As String, ByVal strDate As String, ByVal intActive As Integer, ByVal intUserID As Integer, ByVal caseStudyType As Integer) As Integer
        'Inserts or updates new 
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim strSQL As String = ""

        ' Zero is the marker for a new record, and the same test below also picks the parameter
        ' set and the return value.
        If intCaseStudyID = 0 Then
            strSQL = "MainAdminCaseStudyINSERT1"
        Else
            strSQL = "MainAdminCaseStudyUPDATE1"
        End If

        Using DbCmd As DbCommand = db.GetStoredProcCommand(strSQL)
            ' The insert procedure takes no CaseStudyID, so the parameter is added only for
            ' updates; each parameter set has to match its procedure's signature.
            If (Not (intCaseStudyID = 0)) Then
                db.AddInParameter(DbCmd, "CaseStudyID", DbType.Int32, intCaseStudyID)
            End If
            db.AddInParameter(DbCmd, "CaseStudyHeadline", DbType.String, strHeadline)
            db.AddInParameter(DbCmd, "CaseStudySummary", DbType.String, strCaseStudySummary)
            ' An empty date string is sent as DBNull. Any other text goes in a DateTime parameter,
            ' and parsing it is left to the provider, so an unparsable string fails when the
            ' command runs.
            If strDate = "" Then
                db.AddInParameter(DbCmd, "CaseStudyDate", DbType.DateTime, DBNull.Value)
            Else
                db.AddInParameter(DbCmd, "CaseStudyDate", DbType.DateTime, strDate)
            End If

            db.AddInParameter(DbCmd, "Active", DbType.Int16, intActive)
            db.AddInParameter(DbCmd, "UserID", DbType.Int32, intUserID)

            db.AddInParameter(DbCmd, "CaseStudyType", DbType.Int32, caseStudyType)
            ' Both image parameters are always sent as empty strings from this method; image
            ' values are supplied through SaveItemPage3.
            db.AddInParameter(DbCmd, "Thumbimage", DbType.String, "")
            db.AddInParameter(DbCmd, "mainimage", DbType.String, "")

            If intCaseStudyID = 0 Then
                ' The output parameter is declared only for inserts, where the procedure reports
                ' the new row's ID; 255 is the size given for it.
                db.AddOutParameter(DbCmd, "NewID", DbType.Int32, 255)
            End If


            db.ExecuteNonQuery(DbCmd)

            If intCaseStudyID = 0 Then
                ' GetParameterValue returns an Object, which is converted to a String and then
                ' implicitly back to Integer on return. For example, an output of 42 comes back as
                ' the integer 42.
                Dim strNewID As String = db.GetParameterValue(DbCmd, "NewID")
                Return strNewID
            Else
                Return intCaseStudyID
            End If
        End Using

    End Function


    ''' <summary>
    ''' Removes the case study's category links through the DELETE procedure. Returns 1 on success
    ''' and 0 when the command throws, so callers must test the number rather than catch an
    ''' exception.
    ''' </summary>
    Public Function SaveItemPage1Categories(ByVal intCaseStudyID As Integer, ByVal intUserID As Integer) As Integer
        'Deletes the case study's categories
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudyUPDATE1CategoriesDELETE")
                db.AddInParameter(DbCmd, "CaseStudyID", DbType.Int32, intCaseStudyID)
                db.ExecuteNonQuery(DbCmd)
            End Using

            Return 1
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Updates the long text and the testimonial of an existing record, so the ID passed must
    ''' already exist, such as the one returned by SaveItemPage1. Returns 1 on success and 0 on any
    ''' exception from the command.
    ''' </summary>
    Public Function SaveItemPage2(ByVal intCaseStudyID As Integer, ByVal strCaseStudyText As String, ByVal testimonial As String, ByVal testimonialSignature As String, ByVal intUserID As Integer) As Integer
        'Updates text and testimonial
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudyUPDATE2")

                db.AddInParameter(DbCmd, "CaseStudyID", DbType.Int32, intCaseStudyID)
                db.AddInParameter(DbCmd, "CaseStudyText", DbType.String, strCaseStudyText)
                db.AddInParameter(DbCmd, "Testimonial", DbType.String, testimonial)
                db.AddInParameter(DbCmd, "TestimonialSignature", DbType.String, testimonialSignature)
                db.AddInParameter(DbCmd, "UserID", DbType.Int32, intUserID)
                db.ExecuteNonQuery(DbCmd)
            End Using

            Return 1
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Stores the main and thumbnail image values on an existing record. Uses the same 1-or-0
    ''' result convention as SaveItemPage2.
    ''' </summary>
    Public Function SaveItemPage3(ByVal intCaseStudyID As Integer, ByVal strMainImage As String, ByVal strThumbnail As String, ByVal intUserID As Integer) As Integer
        'Updates images
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainAdminCaseStudyUPDATE3")

                db.AddInParameter(DbCmd, "CaseStudyID", DbType.Int32, intCaseStudyID)
                db.AddInParameter(DbCmd, "MainImage", DbType.String, strMainImage)
                db.AddInParameter(DbCmd, "ThumbImage", DbType.String, strThumbnail)
                db.AddInParameter(DbCmd, "UserID", DbType.Int32, intUserID)
                db.ExecuteNonQuery(DbCmd)
            End Using

            Return 1
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Maps one case study of the given type into a single reused entity: the last row read wins,
    ''' and no row yields a default entity. MainImage and CreatedDate are not read, so they stay at
    ''' their defaults.
    ''' </summary>
    Public Function GetItemSideBar(ByVal caseStudyType As Integer) As entMainCaseStudy
        Dim retval As New entMainCaseStudy
        'returns one 
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)
        Try

            ' The procedure is expected to return columns with the same names the mapping below
            ' reads; a missing one throws when the reader is indexed.
            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainCaseStudyGetByType")
                db.AddInParameter(DbCmd, "CaseStudyType", DbType.Int32, caseStudyType)

                Dim dr As IDataReader

                dr = db.ExecuteReader(DbCmd)
                While dr.Read()
                    With retval

                        Dim strDate As String
                        If Convert.ToString((dr("CaseStudyDate"))) = "" Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("CaseStudyDate")), DateFormat.ShortDate)
                        End If

                        .CaseStudyID = Convert.ToInt32(dr("CaseStudyID"))
                        .CaseStudyHeadline = Convert.ToString(dr("CaseStudyHeadline"))
                        .CaseStudySummary = Convert.ToString(dr("CaseStudySummary"))
                        .CaseStudyText = Convert.ToString(dr("CaseStudyText"))
                        .CaseStudyDate = strDate
                        .ThumbImage = Convert.ToString(dr("CaseStudyThumbImage"))
                        .Active = Convert.ToString((dr("Active")))
                        .Deleted = Convert.ToString((dr("Deleted")))
                        .Testimonial = Convert.ToString(dr("Testimonial"))
                        .TestimonialSignature = Convert.ToString(dr("TestimonialSignature"))
                        .isCaseStudy = True
                    End With
                End While

                dr.Close()
            End Using

            Return retval
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the same sidebar mapping as GetItemSideBar, narrowed by product. The type goes in a
    ''' parameter named Type rather than CaseStudyType, to match this procedure.
    ''' </summary>
    Public Function GetItemSideBar_Product(ByVal caseStudyType As Integer, ByVal productID As Integer) As entMainCaseStudy
        Dim retval As New entMainCaseStudy
        'returns one 
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)
        Try

            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainCaseStudyGetByProductAndType")
                db.AddInParameter(DbCmd, "Type", DbType.Int32, caseStudyType)
                db.AddInParameter(DbCmd, "productID", DbType.Int32, productID)

                Dim dr As IDataReader

                dr = db.ExecuteReader(DbCmd)
                While dr.Read()
                    With retval

                        Dim strDate As String
                        If Convert.ToString((dr("CaseStudyDate"))) = "" Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("CaseStudyDate")), DateFormat.ShortDate)
                        End If

                        .CaseStudyID = Convert.ToInt32(dr("CaseStudyID"))
                        .CaseStudyHeadline = Convert.ToString(dr("CaseStudyHeadline"))
                        .CaseStudySummary = Convert.ToString(dr("CaseStudySummary"))
                        .CaseStudyText = Convert.ToString(dr("CaseStudyText"))
                        .CaseStudyDate = strDate
                        .ThumbImage = Convert.ToString(dr("CaseStudyThumbImage"))

                        .Testimonial = Convert.ToString(dr("Testimonial"))
                        .TestimonialSignature = Convert.ToString(dr("TestimonialSignature"))
                        .Active = Convert.ToString((dr("Active")))
                        .Deleted = Convert.ToString((dr("Deleted")))
                        .isCaseStudy = True
                    End With
                End While

                dr.Close()
            End Using

            ' Exceptions from the reader or the mapping are rethrown below, so callers either get
            ' an entity or an exception.
            Return retval
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Takes no parameters; which row comes back is left to the procedure. Fills the same fields as
    ''' GetItemSideBar, so MainImage and CreatedDate stay at their defaults.
    ''' </summary>
    Public Function GetItemSideBar_Random() As entMainCaseStudy
        Dim retval As New entMainCaseStudy
        'returns one 
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)
        Try

            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainCaseStudyGetRandomForSidebar")

                Dim dr As IDataReader

                dr = db.ExecuteReader(DbCmd)
                While dr.Read()
                    With retval

                        Dim strDate As String
                        If Convert.ToString((dr("CaseStudyDate"))) = "" Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("CaseStudyDate")), DateFormat.ShortDate)
                        End If

                        .CaseStudyID = Convert.ToInt32(dr("CaseStudyID"))
                        .CaseStudyHeadline = Convert.ToString(dr("CaseStudyHeadline"))
                        .CaseStudySummary = Convert.ToString(dr("CaseStudySummary"))
                        .CaseStudyText = Convert.ToString(dr("CaseStudyText"))
                        .CaseStudyDate = strDate
                        .ThumbImage = Convert.ToString(dr("CaseStudyThumbImage"))
                        .Testimonial = Convert.ToString(dr("Testimonial"))
                        .TestimonialSignature = Convert.ToString(dr("TestimonialSignature"))
                        .Active = Convert.ToString((dr("Active")))
                        .Deleted = Convert.ToString((dr("Deleted")))
                        .isCaseStudy = True
                    End With
                End While

                dr.Close()
            End Using

            ' With no rows returned, this is a new entMainCaseStudy holding only default values.
            Return retval
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns each case study of one type as a separate entity. Unlike the sidebar readers, it
    ''' fills MainImage and CreatedDate but leaves Testimonial and TestimonialSignature unread.
    ''' </summary>
    Public Function GetItemsByType(ByVal caseStudyType As Integer) As System.Collections.Generic.List(Of entMainCaseStudy)
        Dim list As New System.Collections.Generic.List(Of entMainCaseStudy)
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)
        Try

            Using DbCmd As DbCommand = db.GetStoredProcCommand("MainCaseStudyGetByTypeList")
                db.AddInParameter(DbCmd, "CaseStudyType", DbType.Int32, caseStudyType)

                Dim dr As IDataReader

                dr = db.ExecuteReader(DbCmd)
                While dr.Read()

                    Dim caseStudy As entMainCaseStudy = New entMainCaseStudy
                    With caseStudy

                        Dim strDate As String
                        If Convert.ToString((dr("CaseStudyDate"))) = "" Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("CaseStudyDate")), DateFormat.ShortDate)
                        End If

                        .CaseStudyID = Convert.ToInt32(dr("CaseStudyID"))
                        .CaseStudyHeadline = Convert.ToString(dr("CaseStudyHeadline"))
                        .CaseStudySummary = Convert.ToString(dr("CaseStudySummary"))
                        .CaseStudyText = Convert.ToString(dr("CaseStudyText"))
                        .CaseStudyDate = strDate
                        .ThumbImage = Convert.ToString(dr("CaseStudyThumbImage"))
                        .MainImage = Convert.ToString(dr("CaseStudyMainImage"))
                        .Active = Convert.ToString((dr("Active")))
                        .Deleted = Convert.ToString((dr("Deleted")))
                        .isCaseStudy = True
                        ' As in the other list readers, a null CreatedDate fails here because it
                        ' is not checked for empty first.
                        .CreatedDate = FormatDateTime(Convert.ToString(dr("CreatedDate")), DateFormat.ShortDate)
                    End With

                    list.Add(caseStudy)

                End While

                dr.Close()
            End Using

            ' Returned inside the Try; an empty list means the procedure returned no rows for that
            ' type.
            Return list
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
