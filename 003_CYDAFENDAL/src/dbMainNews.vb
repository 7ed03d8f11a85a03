Imports Microsoft.VisualBasic
Imports System

Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Data

Imports CYDAFEN.Entities

Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Microsoft.Practices.EnterpriseLibrary.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data.Sql

Public Class dbMainNews

    ''' <summary>
    ''' Same connection entry name as the message class. Each method creates its own Database from
    ''' it.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"


#Region "Select"

    ''' <summary>
    ''' Loads news rows through MainAdminNewsGetAll and turns each row into an entMainNews whose
    ''' dates are short-date strings. Exceptions are rethrown, and an empty result gives an empty
    ''' list.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, _
                           ByVal strORDERBYclause As String, _
                           Optional ByVal intLimit As Integer = 0) As List(Of entMainNews)

        Dim listItem As New List(Of entMainNews)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try

            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminNewsGetAll")
                db.AddInParameter(cmd, "WHEREclause", DbType.String, strWHEREclause)
                db.AddInParameter(cmd, "ORDERBYclause", DbType.String, strORDERBYclause)

                '--- if a limit value passed, add it
                If (intLimit > 0) Then
                    ' The leading space lets the procedure append the fragment directly to its
                    ' text. For example, intLimit 5 sends " LIMIT 5".
                    db.AddInParameter(cmd, "LIMIT", DbType.String, " LIMIT " & intLimit)
                Else
                    ' A zero or negative limit sends an empty string, so the LIMIT parameter is
                    ' present on every call and the procedure always receives the same parameter
                    ' set.
                    db.AddInParameter(cmd, "LIMIT", DbType.String, "")
                End If


                Dim dr As IDataReader = db.ExecuteReader(cmd)
                While dr.Read()
                    Dim strDate As String


                    ' A NULL NewsDate becomes "" after Convert.ToString. It is mapped to Nothing
                    ' instead of being passed to FormatDateTime.
                    If (Convert.ToString(dr("NewsDate")) = "") Then
                        strDate = Nothing
                    Else
                        ' FormatDateTime takes a Date, so the string is implicitly converted and
                        ' then rendered in the current culture's short date form, which drops the
                        ' time part.
                        strDate = FormatDateTime(Convert.ToString(dr("NewsDate")), DateFormat.ShortDate)
                    End If

                    Dim entMainNews As New entMainNews
                    With entMainNews
                        .NewsID = Convert.ToInt32(dr("NewsID"))
                        .NewsHeadline = Convert.ToString(dr("NewsHeadline"))
                        .NewsSummary = Convert.ToString(dr("NewsSummary"))
                        .NewsText = Convert.ToString(dr("NewsText"))
                        .NewsDate = strDate
                        .ThumbImage = Convert.ToString(dr("NewsThumbImage"))
                        .MainImage = Convert.ToString(dr("NewsMainImage"))
                        ' Active and Deleted are stored as the string forms of their column
                        ' values, not as numbers or booleans.
                        .Active = Convert.ToString(dr("Active"))
                        .Deleted = Convert.ToString(dr("Deleted"))
                        ' CreatedDate is also reduced to a short-date string. This is the one date
                        ' field the sidebar and type methods below do not fill.
                        .CreatedDate = FormatDateTime(Convert.ToString(dr("CreatedDate")), DateFormat.ShortDate)

                    End With

                    listItem.Add(entMainNews)
                End While
                dr.Close()

            End Using

        Catch ex As Exception
            Throw (ex)
        End Try

        Return listItem
    End Function

    'select row by NewsID
    Public Function GetItem(ByVal intNewsID As Integer) As entMainNews

        ' One entity is reused for every row read. If the procedure returns several rows, each
        ' overwrites the fields and the last row's values win. With no rows, the caller gets an
        ' entity with default values.
        Dim entMainNews As New entMainNews
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim strDate As String

        Try

            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminNewsGet")
                db.AddInParameter(cmd, "NewsID", DbType.Int32, intNewsID)

                Dim dr As IDataReader = db.ExecuteReader(cmd)

                While dr.Read()


                    With entMainNews

                        If (Convert.ToString(dr("NewsDate")) = "") Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("NewsDate")), DateFormat.ShortDate)
                        End If

                        .NewsID = Convert.ToInt32(dr("NewsID"))
                        .NewsHeadline = Convert.ToString(dr("NewsHeadline"))
                        .NewsSummary = Convert.ToString(dr("NewsSummary"))
                        .NewsText = Convert.ToString(dr("NewsText"))
                        .NewsDate = strDate

                        .ThumbImage = Convert.ToString(dr("NewsThumbImage"))
                        .MainImage = Convert.ToString(dr("NewsMainImage"))
                        .Active = Convert.ToString(dr("Active"))
                        .Deleted = Convert.ToString(dr("Deleted"))
                        .CreatedDate = FormatDateTime(Convert.ToString(dr("CreatedDate")), DateFormat.ShortDate)

                    End With


                End While

                dr.Close()

            End Using

            Return entMainNews

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function
#End Region

#Region "Save/Update"

    ''' <summary>
    ''' Returns True once the procedure completes and False on any exception, which is swallowed.
    ''' Whether a row was actually removed is not checked.
    ''' </summary>
    Public Function DeleteItem(ByVal intNewsID As Integer, ByVal intUserID As Integer) As Boolean

        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminNewsDelete")
                db.AddInParameter(cmd, "NewsID", DbType.Int32, intNewsID)
                db.AddInParameter(cmd, "UserID", DbType.Int32, intUserID)
                db.ExecuteNonQuery(cmd)
            End Using

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An intNewsID of 0 selects the insert procedure, and any other value selects update. The
    ''' function returns the ID of the saved row.
    ''' </summary>
    Public Function SaveItem(ByVal intNewsID As Integer, _
                              ByVal strHeadline As String, _
                              ByVal strNewsSummary As String, _
                              ByVal strNewstext As String, _
                              ByVal strDate As String, _
                              ByVal strThumbnail As String, _
                              ByVal strMainImage As String, _
                              ByVal intActive As Integer, _
                              ByVal intUserID As Integer) As Integer
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strSQL As String = ""

        Try
            '--- if NewsID then we are updating an existing one,otherwise we insert
            If (intNewsID = 0) Then
                strSQL = "MainAdminNewsINSERT"
            Else
                strSQL = "MainAdminNewsUPDATE"
            End If

            ' If any step inside the Try throws, the empty Catch lets execution leave the function
            ' without a Return, so the caller receives the Integer default of 0.
            Using comm As DbCommand = db.GetStoredProcCommand(strSQL)

                If (intNewsID <> 0) Then
                    ' Only the update procedure takes NewsID to identify its row. The insert
                    ' learns the new ID through the NewID output parameter instead.
                    db.AddInParameter(comm, "NewsID", DbType.Int32, intNewsID)
                End If

                db.AddInParameter(comm, "NewsHeadline", DbType.String, strHeadline)
                db.AddInParameter(comm, "NewsSummary", DbType.String, strNewsSummary)
                db.AddInParameter(comm, "NewsText", DbType.String, strNewstext)

                '--- if strDate = "" add today's date by default
                If (strDate = "") Then
                    ' Today is the current local date with the time at midnight.
                    db.AddInParameter(comm, "NewsDate", DbType.DateTime, Today)
                Else
                    ' A non-empty string is sent as a DateTime-typed parameter and converted by
                    ' the data layer. A string that will not convert raises an exception, which
                    ' ends in the empty Catch.
                    db.AddInParameter(comm, "NewsDate", DbType.DateTime, strDate)
                End If

                db.AddInParameter(comm, "ThumbImage", DbType.String, strThumbnail)
                db.AddInParameter(comm, "MainImage", DbType.String, strMainImage)

                db.AddInParameter(comm, "Active", DbType.Int16, intActive)
                db.AddInParameter(comm, "UserID", DbType.Int32, intUserID)


                If (intNewsID = 0) Then
                    ' The NewID output parameter, sized 255, exists only on inserts. It must be
                    ' added before execution so its value can be read back afterwards.
                    db.AddOutParameter(comm, "NewID", DbType.Int32, 255)
                End If

                '--- gives us back the number of rows affected
                db.ExecuteNonQuery(comm)


                If (intNewsID = 0) Then
                    ' GetParameterValue returns an Object that is implicitly converted to String
                    ' and then passed to CInt. For example, an output of 17 becomes "17" and then
                    ' 17.
                    Dim strNewID As String = db.GetParameterValue(comm, "NewID")
                    Return CInt(strNewID)
                Else
                    '--- return the ID
                    Return intNewsID
                End If

            End Using

        Catch ex As Exception

        End Try

    End Function

#End Region

#Region "SideBar"

    ''' <summary>
    ''' Fetches the entry for a news type through MainNewsArticleGetByType. The same entity is
    ''' reused for every row, so the last row returned wins. CreatedDate is never read and keeps its
    ''' default.
    ''' </summary>
    Public Function GetItemSideBar(ByVal newsType As Integer) As entMainNews

        Dim entMainNews As New entMainNews
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim strDate As String

        Try

            Using cmd As DbCommand = db.GetStoredProcCommand("MainNewsArticleGetByType")
                db.AddInParameter(cmd, "Type", DbType.Int32, newsType)

                Dim dr As IDataReader = db.ExecuteReader(cmd)

                While dr.Read()


                    With entMainNews

                        If (Convert.ToString(dr("NewsDate")) = "") Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("NewsDate")), DateFormat.ShortDate)
                        End If

                        .NewsID = Convert.ToInt32(dr("NewsID"))
                        .NewsHeadline = Convert.ToString(dr("NewsHeadline"))
                        .NewsSummary = Convert.ToString(dr("NewsSummary"))
                        .NewsText = Convert.ToString(dr("NewsText"))
                        .NewsDate = strDate

                        .ThumbImage = Convert.ToString(dr("NewsThumbImage"))
                        .MainImage = Convert.ToString(dr("NewsMainImage"))
                        .Active = Convert.ToString(dr("Active"))
                        .Deleted = Convert.ToString(dr("Deleted"))

                    End With


                End While

                dr.Close()

            End Using

            Return entMainNews

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    ''' <summary>
    ''' Works like GetItemSideBar but also narrows the lookup by product ID through
    ''' MainNewsArticleGetByProductAndType. The same last-row-wins reuse applies.
    ''' </summary>
    Public Function GetItemSideBar_Product(ByVal newsType As Integer, ByVal productID As Integer) As entMainNews

        Dim entMainNews As New entMainNews
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim strDate As String

        Try

            Using cmd As DbCommand = db.GetStoredProcCommand("MainNewsArticleGetByProductAndType")
                db.AddInParameter(cmd, "Type", DbType.Int32, newsType)
                db.AddInParameter(cmd, "productID", DbType.Int32, productID)

                Dim dr As IDataReader = db.ExecuteReader(cmd)

                While dr.Read()


                    With entMainNews

                        If (Convert.ToString(dr("NewsDate")) = "") Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("NewsDate")), DateFormat.ShortDate)
                        End If

                        .NewsID = Convert.ToInt32(dr("NewsID"))
                        .NewsHeadline = Convert.ToString(dr("NewsHeadline"))
                        .NewsSummary = Convert.ToString(dr("NewsSummary"))
                        .NewsText = Convert.ToString(dr("NewsText"))
                        .NewsDate = strDate

                        .ThumbImage = Convert.ToString(dr("NewsThumbImage"))
                        .MainImage = Convert.ToString(dr("NewsMainImage"))
                        .Active = Convert.ToString(dr("Active"))
                        .Deleted = Convert.ToString(dr("Deleted"))

                    End With


                End While

                dr.Close()

            End Using

            Return entMainNews

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

#End Region

#Region "Advertisements"


    ''' <summary>
    ''' Unlike the sidebar methods, this keeps every row the procedure returns, in the procedure's
    ''' order, as separate entities. CreatedDate is not set on any of them.
    ''' </summary>
    Public Function GetItemsByType(ByVal newsType As Integer) As List(Of entMainNews)

        Dim entMainNews As entMainNews
        Dim listItem As New List(Of entMainNews)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim strDate As String

        Try

            Using cmd As DbCommand = db.GetStoredProcCommand("MainNewsGetByTypeList")
                db.AddInParameter(cmd, "newsType", DbType.Int32, newsType)

                Dim dr As IDataReader = db.ExecuteReader(cmd)

                While dr.Read()

                    ' A fresh object is needed for each row. Reusing one would add the same
                    ' reference repeatedly, and every list entry would then show the last row's
                    ' values.
                    entMainNews = New entMainNews

                    With entMainNews

                        If (Convert.ToString(dr("NewsDate")) = "") Then
                            strDate = Nothing
                        Else
                            strDate = FormatDateTime(Convert.ToString(dr("NewsDate")), DateFormat.ShortDate)
                        End If

                        .NewsID = Convert.ToInt32(dr("NewsID"))
                        .NewsHeadline = Convert.ToString(dr("NewsHeadline"))
                        .NewsSummary = Convert.ToString(dr("NewsSummary"))
                        .NewsText = Convert.ToString(dr("NewsText"))
                        .NewsDate = strDate

                        .ThumbImage = Convert.ToString(dr("NewsThumbImage"))
                        .MainImage = Convert.ToString(dr("NewsMainImage"))
                        .Active = Convert.ToString(dr("Active"))
                        .Deleted = Convert.ToString(dr("Deleted"))

                    End With

                    listItem.Add(entMainNews)

                End While

                dr.Close()

            End Using

            ' Returns an empty list when the type has no rows, never Nothing.
            Return listItem

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

#End Region

End Class
