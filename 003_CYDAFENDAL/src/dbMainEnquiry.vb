Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.Data.Common
Imports System.Data.SqlClient

Public Class dbMainEnquiry

    ''' <summary>
    ''' Connection-string name resolved by DatabaseFactory.CreateDatabase on each call in this
    ''' class.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"

    ''' <summary>
    ''' Fills one entity from MainAdminEnquiryGet. If no row comes back, the method still returns a
    ''' new, unfilled entity rather than Nothing; if several rows come back, the last one's values
    ''' win, because each pass overwrites the same object.
    ''' </summary>
    Public Function GetItem(ByVal intEnquiryID As Integer) As Entities.entMainEnquiry
        Dim dataItem As New Entities.entMainEnquiry
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminEnquiryGet")
                db.AddInParameter(dbCommand, "EnquiryID", DbType.Int32, intEnquiryID)
                Dim dr As IDataReader = db.ExecuteReader(dbCommand)
                Do While dr.Read()
                    With dataItem
                        .EnquiryID = Convert.ToInt32(dr("EnquiryID"))
                        .EnquiryName = Convert.ToString(dr("EnquiryName"))
                        .BusinessName = Convert.ToString(dr("BusinessName"))
                        .Ad1 = Convert.ToString(dr("Ad1"))
                        .Ad2 = Convert.ToString(dr("Ad2"))
                        .Ad3 = Convert.ToString(dr("Ad3"))
                        ' The Town and County columns are mapped onto Ad4 and Ad5.
                        .Ad4 = Convert.ToString(dr("Town"))
                        .Ad5 = Convert.ToString(dr("County"))
                        .Postcode = Convert.ToString(dr("Postcode"))
                        .BusinessDesc = Convert.ToString(dr("BusinessDesc"))
                        .EnquiryEmail = Convert.ToString(dr("EnquiryEmail"))
                        .EnquiryTelephone = Convert.ToString(dr("EnquiryTelephone"))
                        .EnquiryMobile = Convert.ToString(dr("EnquiryMobile"))
                        .EnquiryFaxNo = Convert.ToString(dr("EnquiryFax"))
                        .EnquiryMessage = Convert.ToString(dr("EnquiryMessage"))
                        ' CreatedDate is kept as text; if the column holds a date,
                        ' Convert.ToString formats it with the current culture.
                        .CreatedDate = Convert.ToString(dr("CreatedDate"))
                        .EnquiryStatus = Convert.ToString(dr("EnquiryStatus"))
                    End With
                Loop
                dr.Close()
            End Using
            Return dataItem
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows for an admin listing. The WHERE and ORDER BY text is passed unchanged as
    ''' string parameters, and what it does depends entirely on MainAdminEnquiryGetAll.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As List(Of Entities.entMainEnquiry)
        Dim listItems As New List(Of Entities.entMainEnquiry)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminEnquiryGetAll")
                db.AddInParameter(dbCommand, "WHEREclause", DbType.String, strWHEREclause)
                db.AddInParameter(dbCommand, "ORDERBYclause", DbType.String, strORDERBYclause)
                Dim dr As IDataReader = db.ExecuteReader(dbCommand)
                Do While dr.Read()
                    Dim dataItem As New Entities.entMainEnquiry
                    With dataItem
                        ' Only list columns are copied: Ad1 to Ad3, Ad5, Postcode and BusinessDesc
                        ' stay at the entity's defaults, so the full record needs GetItem.
                        .EnquiryID = Convert.ToInt32(dr("EnquiryID"))
                        .EnquiryName = Convert.ToString(dr("EnquiryName"))
                        .BusinessName = Convert.ToString(dr("BusinessName"))
                        .Ad4 = Convert.ToString(dr("Town"))
                        .EnquiryTelephone = Convert.ToString(dr("EnquiryTelephone"))
                        .EnquiryMobile = Convert.ToString(dr("EnquiryMobile"))
                        .EnquiryFaxNo = Convert.ToString(dr("EnquiryFax"))
                        .EnquiryEmail = Convert.ToString(dr("EnquiryEmail"))
                        .EnquiryMessage = Convert.ToString(dr("EnquiryMessage"))
                        .CreatedDate = Convert.ToString(dr("CreatedDate"))
                        .EnquiryStatus = Convert.ToString(dr("EnquiryStatus"))
                    End With

                    listItems.Add(dataItem)
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            Throw ex
        End Try
        Return listItems
    End Function

    ''' <summary>
    ''' Deletes through MainAdminEnquiryDelete and passes the acting user's id along. Any exception
    ''' is swallowed and reported as False, and True only means the command ran without error, not
    ''' that a matching row existed.
    ''' </summary>
    Public Function DeleteItem(ByVal intID As Integer, ByVal intUserID As Integer) As Boolean
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminEnquiryDelete")
                db.AddInParameter(dbCommand, "EnquiryID", DbType.Int32, intID)
                db.AddInParameter(dbCommand, "UserID", DbType.Int32, intUserID)
                db.ExecuteNonQuery(dbCommand)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inserts when intEnquiryID is 0 and updates otherwise. The two procedures get the same
    ''' parameters, except that only the update gets EnquiryID and only the insert gets the NewID
    ''' output.
    ''' </summary>
    Public Function SaveItem(ByVal intEnquiryID As Integer, _
                            ByVal strEnquiryName As String, _
                            ByVal strCompany As String, _
                            ByVal strTown As String, _
                            ByVal strCounty As String, _
                            ByVal strPostcode As String, _
                            ByVal strEnquiryEmail As String, _
                            ByVal strEnquiryTelephone As String, _
                            ByVal strEnquiryFax As String, _
                            ByVal strEnquiryMessage As String, _
                            ByVal strEnquiryNotes As String, _
                            ByVal strEnquiryStatus As String, _
                            ByVal intUserID As Integer, _
                            ByVal strEnquiryType As String) As Integer

        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strProcedureName As String = ""
        Try
            ' Only 0 selects the insert; any other value, including a negative one, goes to the
            ' update procedure.
            If intEnquiryID = 0 Then strProcedureName = "MainAdminEnquiryINSERT" Else strProcedureName = "MainAdminEnquiryUPDATE"

            Using dbCommand As DbCommand = db.GetStoredProcCommand(strProcedureName)
                If intEnquiryID <> 0 Then
                    db.AddInParameter(dbCommand, "EnquiryID", DbType.Int32, intEnquiryID)
                End If
                db.AddInParameter(dbCommand, "EnquiryName", DbType.String, strEnquiryName)
                db.AddInParameter(dbCommand, "EnquiryEmail", DbType.String, strEnquiryEmail)
                db.AddInParameter(dbCommand, "EnquiryTelephone", DbType.String, strEnquiryTelephone)
                db.AddInParameter(dbCommand, "EnquiryFax", DbType.String, strEnquiryFax)
                db.AddInParameter(dbCommand, "EnquiryMessage", DbType.String, strEnquiryMessage)
                ' EnquiryStatus alone is sent as AnsiString, a non-Unicode string parameter.
                db.AddInParameter(dbCommand, "EnquiryStatus", DbType.AnsiString, strEnquiryStatus)
                db.AddInParameter(dbCommand, "CompanyName", DbType.String, strCompany)
                db.AddInParameter(dbCommand, "Town", DbType.String, strTown)
                db.AddInParameter(dbCommand, "County", DbType.String, strCounty)
                db.AddInParameter(dbCommand, "Postcode", DbType.String, strPostcode)
                db.AddInParameter(dbCommand, "EnquiryNotes", DbType.String, strEnquiryNotes)
                db.AddInParameter(dbCommand, "EnquiryType", DbType.String, strEnquiryType)
                db.AddInParameter(dbCommand, "UserID", DbType.Int32, intUserID)

                If intEnquiryID = 0 Then
                    db.AddOutParameter(dbCommand, "NewID", DbType.Int32, 255)
                End If
                db.ExecuteNonQuery(dbCommand)

                ' Returns the id that was passed in, and NewID is not read here, so an update
                ' returns its own id and an insert returns 0.
                Return intEnquiryID
            End Using
        Catch ex As Exception
            ' A failure in either procedure returns 1.
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Builds an HTML fragment with one line per area-of-interest row, each formatted as parent
    ''' category &gt; sub category &gt; product and ended with "&lt;br &gt;".
    ''' </summary>
    Public Function GetEnquiryAreasOfInterest(ByVal enquiryID As Integer) As String
        Dim strResultString As String = ""
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainAdminGetAreasOfInterest_Enquiry")
                db.AddInParameter(dbCommand, "EnquiryID", DbType.String, enquiryID)

                Dim dr As IDataReader = db.ExecuteReader(dbCommand)
                Do While dr.Read()
                    Dim dataItem As New Entities.entMainEnquiry

                    With dataItem
                        Dim intParentID As Integer = Nothing
                        Dim intCategoryID As Integer = Nothing
                        Dim intProductID As Integer = Nothing

                        ' All three id columns must be non-null, because Convert.ToInt32 throws on
                        ' DBNull and the catch below rethrows.
                        intParentID = Convert.ToInt32(dr("parentID"))
                        intCategoryID = Convert.ToInt32(dr("categoryID"))
                        intProductID = Convert.ToInt32(dr("productID"))

                        ' Each row triggers one category lookup for the parent, plus one more each
                        ' for the sub category and the product when their ids are above zero, so a
                        ' row costs up to three further database calls.
                        Dim dbCategory As New dbMainCategory
                        Dim daCategory As Entities.entMainCategory
                        daCategory = dbCategory.GetItem(intParentID)
                        strResultString = strResultString + daCategory.CategoryName.ToString

                        ' Ids of 0 or less mean "not chosen" and are replaced by placeholder text.
                        ' For example, parentID 4, categoryID 0 and productID 0 give the name of
                        ' category 4, then " > No sub category selected > No product selected<br
                        ' >".
                        If intCategoryID > 0 Then
                            daCategory = dbCategory.GetItem(intCategoryID)
                            strResultString = strResultString + " > " + daCategory.CategoryName
                        Else
                            strResultString = strResultString + " > " + "No sub category selected"
                        End If

                        If intProductID > 0 Then
                            Dim dbProduct As New dbMainProduct
                            Dim dataProduct As Entities.entMainProduct
                            dataProduct = dbProduct.GetItem(intProductID)
                            strResultString = strResultString + " > " + dataProduct.ProductName
                        Else
                            strResultString = strResultString + " > " + "No product selected"
                        End If
                        strResultString = strResultString + "<br >"

                    End With

                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            Throw ex
        End Try
        ' With no rows, the result is "".
        Return strResultString
    End Function

End Class
