Imports CYDAFEN.Entities
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Microsoft.Practices.EnterpriseLibrary.Common
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient

Public Class dbMainPage
    ''' <summary>
    ''' Configuration key for the connection string, which DatabaseFactory.CreateDatabase resolves
    ''' afresh in each method.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"

    ''' <summary>
    ''' Looks a page up by name through MainGetPageMain and copies every column, image included,
    ''' into one entity. With several rows the last one wins, and with none the new entity comes
    ''' back as constructed.
    ''' </summary>
    Public Function GetPageDetails(ByVal strPageName As String) As entMainPage
        Dim mainPage As New entMainPage
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try
            Using dbCmd As DbCommand = db.GetStoredProcCommand("MainGetPageMain")
                db.AddInParameter(dbCmd, "PageMainName", DbType.String, strPageName)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCmd)
                Do While dataReader.Read
                    With mainPage
                        .PageID = Convert.ToInt32(dataReader("PageMainID"))
                        .PageName = Convert.ToString(dataReader("PageMainName"))
                        .PageContent = Convert.ToString(dataReader("PageMainContent"))
                        .PageTitle = Convert.ToString(dataReader("PageMainTitle"))
                        .PageMetaName = Convert.ToString(dataReader("PageMainMetaName"))
                        .PageMetaContent = Convert.ToString(dataReader("PageMainMetaContent"))
                        .MetaTitle = Convert.ToString(dataReader("PageMainMetaTitle"))
                        .MainImage = Convert.ToString(dataReader("PageMainImage"))
                        .MenuStrucGroup = Convert.ToString(dataReader("MenuStrucGroup"))
                        ' Active passes through its text form before CInt, so the column can come
                        ' back as a number or as numeric text. Text that CInt cannot read throws,
                        ' and the Catch rethrows it.
                        .Active = CInt(Convert.ToString(dataReader("Active")))
                    End With
                Loop
                dataReader.Close()
            End Using
            ' The return value alone does not show whether the page was found, because both
            ' outcomes return an entity that is not Nothing.
            Return mainPage
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Uses the same column-to-property mapping as GetPageDetails, but finds the page by ID through
    ''' MainAdminPageMainGet instead of by name. The last row read wins, and an empty result returns
    ''' the entity as constructed.
    ''' </summary>
    Public Function GetItem(ByVal intPageMainID As Integer) As entMainPage
        Dim mainPage As New entMainPage
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try
            Using dbCmd As DbCommand = db.GetStoredProcCommand("MainAdminPageMainGet")
                db.AddInParameter(dbCmd, "PageMainID", DbType.Int64, intPageMainID)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCmd)
                Do While dataReader.Read
                    With mainPage
                        .PageID = Convert.ToInt32(dataReader("PageMainID"))
                        .PageName = Convert.ToString(dataReader("PageMainName"))
                        .PageContent = Convert.ToString(dataReader("PageMainContent"))
                        .PageTitle = Convert.ToString(dataReader("PageMainTitle"))
                        .PageMetaName = Convert.ToString(dataReader("PageMainMetaName"))
                        .MetaTitle = Convert.ToString(dataReader("PageMainMetaTitle"))
                        .PageMetaContent = Convert.ToString(dataReader("PageMainMetaContent"))
                        .MainImage = Convert.ToString(dataReader("PageMainImage"))
                        .MenuStrucGroup = Convert.ToString(dataReader("MenuStrucGroup"))
                        .Active = CInt(Convert.ToString(dataReader("Active")))
                    End With
                Loop
                dataReader.Close()
            End Using
            Return mainPage
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds one entity per row of MainAdminPageMainGetAll and passes the WHERE and ORDER BY
    ''' strings to the procedure as ordinary parameters. An empty result gives an empty list.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As List(Of entMainPage)
        Dim pageList As New List(Of entMainPage)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try
            Using dbCmd As DbCommand = db.GetStoredProcCommand("MainAdminPageMainGetAll")
                db.AddInParameter(dbCmd, "WHEREclause", DbType.String, strWHEREclause)
                db.AddInParameter(dbCmd, "ORDERBYclause", DbType.String, strORDERBYclause)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCmd)
                Do While dataReader.Read
                    pageList.Add(New entMainPage With {.PageID = Convert.ToInt32(dataReader("PageMainID")),
                                                   .PageName = Convert.ToString(dataReader("PageMainName")),
                                                   .PageContent = Convert.ToString(dataReader("PageMainContent")),
                                                   .PageTitle = Convert.ToString(dataReader("PageMainTitle")),
                                                   .PageMetaName = Convert.ToString(dataReader("PageMainMetaName")),
                                                   .MetaTitle = Convert.ToString(dataReader("PageMainMetaTitle")),
                                                   .PageMetaContent = Convert.ToString(dataReader("PageMainMetaContent")),
                                                   .MenuStrucGroup = Convert.ToString(dataReader("MenuStrucGroup")),
                                                   .Active = CInt(Convert.ToString(dataReader("Active")))
                                                   })
                Loop
                dataReader.Close()
            End Using
            Return pageList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts when intPageMainID is 0 and updates otherwise. Only the update receives PageMainID,
    ''' and neither call sends PageMainName, MenuStrucGroup or Active, so the procedures handle
    ''' those columns.
    ''' </summary>
    Public Function SaveItem(ByVal intPageMainID As Integer, ByVal strPageMainTitle As String, ByVal strPageMainContent As String, ByVal strPageMainMetaName As String, ByVal strPageMainMetaContent As String,
                             ByVal strPageMainMetaTitle As String, ByVal strMainImage As String, ByVal intUserID As Integer) As Integer
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcName As String = ""
        Try
            ' Worked case: SaveItem(0, ...) runs MainAdminPageMainINSERT with seven parameters,
            ' while SaveItem(7, ...) runs MainAdminPageMainUPDATE with eight, PageMainID 7 added
            ' first.
            If intPageMainID = 0 Then
                strStoredProcName = "MainAdminPageMainINSERT"
            Else
                strStoredProcName = "MainAdminPageMainUPDATE"
            End If

            Using dbCmd As DbCommand = db.GetStoredProcCommand(strStoredProcName)
                If intPageMainID <> 0 Then
                    db.AddInParameter(dbCmd, "PageMainID", DbType.Int32, intPageMainID)
                End If
                ' These names must match the procedures' own parameter names, because parameters
                ' are bound by name rather than by position.
                db.AddInParameter(dbCmd, "PageMainTitle", DbType.String, strPageMainTitle)
                db.AddInParameter(dbCmd, "PageMainContent", DbType.String, strPageMainContent)
                db.AddInParameter(dbCmd, "PageMainMetaName", DbType.String, strPageMainMetaName)
                db.AddInParameter(dbCmd, "PageMainMetaContent", DbType.String, strPageMainMetaContent)
                db.AddInParameter(dbCmd, "PageMainMetaTitle", DbType.String, strPageMainMetaTitle)
                db.AddInParameter(dbCmd, "PageMainImage", DbType.String, strMainImage)
                db.AddInParameter(dbCmd, "UserID", DbType.Int32, intUserID)

                ' The rows-affected count is discarded, so reaching the Return below only means
                ' that the command ran without raising an exception.
                db.ExecuteNonQuery(dbCmd)
            End Using
            ' 0 and 1 are the same values that dbMainNLR.eSave uses for saved and error.
            Return 0
        Catch ex As Exception
            ' Every exception is swallowed here and shows up only as the result 1.
            Return 1
        End Try
    End Function

End Class
