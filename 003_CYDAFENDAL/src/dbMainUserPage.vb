Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Microsoft.Practices.EnterpriseLibrary
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports CYDAFEN.Entities

Public Class dbMainUserPage

    ''' <summary>
    ''' Uses the same configuration entry name as dbMainUser, so both classes resolve to the same
    ''' connection.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString" 'To match with the data connection string web.config

    ''' <summary>
    ''' Loads one page by ID, sending the Integer as an Int64 parameter, a widening with no loss. If
    ''' no row matches, a fresh entUserPage is returned with nothing copied. If several rows come
    ''' back, the last one read wins.
    ''' </summary>
    Public Function GetItem(ByVal intPageUserID As Integer) As entUserPage
        Dim entPageUser As New entUserPage
        Dim selectDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim selectCMD As DbCommand
        Dim dr As IDataReader

        Try
            selectCMD = selectDB.GetStoredProcCommand("MainAdminPageUserGet")
            With selectDB
                .AddInParameter(selectCMD, "PageUserID", DbType.Int64, intPageUserID)
            End With
            dr = selectDB.ExecuteReader(selectCMD)
            Do While dr.Read()
                With entPageUser
                    ' PageID is filled from the PageUserID column. Both PageID and CategoryID use
                    ' Convert.ToInt32, so a NULL in either column throws, while NULL text columns
                    ' become empty strings.
                    .PageID = Convert.ToInt32(dr("PageUserID"))
                    .PageName = Convert.ToString(dr("PageUserName"))
                    .PageContent = Convert.ToString(dr("PageUserContent"))
                    .PageTitle = Convert.ToString(dr("PageUserTitle"))
                    .PageMetaName = Convert.ToString(dr("PageUserMetaName"))
                    .PageMetaContent = Convert.ToString(dr("PageUserMetaContent"))
                    .MetaTitle = Convert.ToString(dr("PageUserMetaTitle"))
                    .MainImage = Convert.ToString(dr("PageMainImage"))
                    .CategoryID = Convert.ToInt32(dr("CategoryID"))
                    .BulletList = Convert.ToString(dr("PageMainBullet"))
                    ' Active is kept as text here, although SaveItem sends it as an Int16.
                    .Active = Convert.ToString(dr("Active"))
                End With
            Loop
            dr.Close()
            Return entPageUser
        Catch ex As Exception
            Throw ex
        Finally
            If Not (selectCMD Is Nothing) Then selectCMD.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Uses the same mapping as GetItem but reads from MainPageUserWithStyleGet and adds
    ''' DropDownValue. Code that needs DropDownValue must call this method, because GetItem and
    ''' GetAll never set it.
    ''' </summary>
    Public Function GetWithCategoryStyle(ByVal intPageUserID As Integer) As entUserPage
        Dim entPageUser As New entUserPage
        Dim selectDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim selectCMD As DbCommand
        Dim dr As IDataReader

        Try
            selectCMD = selectDB.GetStoredProcCommand("MainPageUserWithStyleGet")
            With selectDB
                .AddInParameter(selectCMD, "PageUserID", DbType.Int64, intPageUserID)
            End With
            dr = selectDB.ExecuteReader(selectCMD)
            Do While dr.Read()
                With entPageUser
                    .PageID = Convert.ToInt32(dr("PageUserID"))
                    .PageName = Convert.ToString(dr("PageUserName"))
                    .PageContent = Convert.ToString(dr("PageUserContent"))
                    .PageTitle = Convert.ToString(dr("PageUserTitle"))
                    .PageMetaName = Convert.ToString(dr("PageUserMetaName"))
                    .PageMetaContent = Convert.ToString(dr("PageUserMetaContent"))
                    .MetaTitle = Convert.ToString(dr("PageUserMetaTitle"))
                    .MainImage = Convert.ToString(dr("PageMainImage"))
                    .CategoryID = Convert.ToInt32(dr("CategoryID"))
                    .BulletList = Convert.ToString(dr("PageMainBullet"))
                    .Active = Convert.ToString(dr("Active"))
                    '3rd jan 2012
                    .DropDownValue = Convert.ToString(dr("DropDownValue"))
                End With
            Loop
            dr.Close()
            Return entPageUser
        Catch ex As Exception
            Throw ex
        Finally
            If Not (selectCMD Is Nothing) Then selectCMD.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns one entUserPage per row in reader order, or an empty list when nothing matches.
    ''' Filtering and ordering are whatever MainAdminPageUserGetAll does with the two strings passed
    ''' straight through.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As List(Of entUserPage)
        Dim colPageList As New List(Of entUserPage)
        Dim selectDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim selectCMD As DbCommand
        Dim dr As IDataReader

        Try
            selectCMD = selectDB.GetStoredProcCommand("MainAdminPageUserGetAll")
            With selectDB
                .AddInParameter(selectCMD, "WHEREclause", DbType.String, strWHEREclause)
                .AddInParameter(selectCMD, "ORDERBYclause", DbType.String, strORDERBYclause)
            End With
            dr = selectDB.ExecuteReader(selectCMD)
            Do While dr.Read()
                colPageList.Add(New entUserPage() With _
                                {.PageID = Convert.ToInt32(dr("PageUserID")), _
                                 .PageName = Convert.ToString(dr("PageUserName")), _
                                 .PageContent = Convert.ToString(dr("PageUserContent")), _
                                 .PageTitle = Convert.ToString(dr("PageUserTitle")), _
                                 .PageMetaName = Convert.ToString(dr("PageUserMetaName")), _
                                 .PageMetaContent = Convert.ToString(dr("PageUserMetaContent")), _
                                 .MetaTitle = Convert.ToString(dr("PageUserMetaTitle")), _
                                 .MainImage = Convert.ToString(dr("PageMainImage")), _
                                 .CategoryID = Convert.ToInt32(dr("CategoryID")), _
                                 .BulletList = Convert.ToString(dr("PageMainBullet")), _
                                 .Active = Convert.ToString(dr("Active"))})
            Loop
            dr.Close()
        Catch ex As Exception
            ' Exceptions reach the caller here, while the save and delete methods turn them into
            ' return codes.
            Throw ex
        Finally
            If Not (selectCMD Is Nothing) Then selectCMD.Dispose()
        End Try

        Return colPageList
    End Function

    ''' <summary>
    ''' Returns True once the procedure runs without an exception and False on any exception. No
    ''' affected-row count is checked, so an ID that matches nothing still gives True unless the
    ''' procedure itself raises an error.
    ''' </summary>
    Public Function DeleteItem(ByVal intID As Integer, ByVal intUserID As Integer) As Boolean
        Dim dbUserPage As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmdDelete As DbCommand = dbUserPage.GetStoredProcCommand("MainAdminPageUserDELETE")
                dbUserPage.AddInParameter(cmdDelete, "PageUserID", DbType.Int32, intID)
                dbUserPage.AddInParameter(cmdDelete, "UserID", DbType.Int32, intUserID)
                dbUserPage.ExecuteNonQuery(cmdDelete)
            End Using
            Return True  'no error
        Catch ex As Exception
            Return False  'error
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 on success and 1 on any exception. A PageUserID of 0 selects the insert procedure
    ''' and any other value selects the update. Unlike dbMainUser.SaveItem there is no existence
    ''' check, so there is no code 2. No page-name argument is taken, so the PageUserName column
    ''' read by the getters is not set from here.
    ''' </summary>
    Public Function SaveItem(ByVal intPageUserID As Integer, ByVal strPageUserTitle As String, ByVal strPageUserContent As String, ByVal strPageUserMetaName As String, ByVal strPageUserMetaContent As String, ByVal strPageMainMetaTitle As String, ByVal strMainImage As String, ByVal intActive As Integer, ByVal intUserID As Integer, ByVal categoryID As Integer, ByVal strBulletList As String) As Integer
        Dim dbUserPage As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcName As String = ""

        Try
            If (intPageUserID = 0) Then
                strStoredProcName = "MainAdminPageUserINSERT"
            Else
                strStoredProcName = "MainAdminPageUserUPDATE"
            End If

            Using cmdSave As DbCommand = dbUserPage.GetStoredProcCommand(strStoredProcName)
                ' Only the update procedure receives PageUserID, so the insert's parameter list is
                ' one entry shorter.
                If Not (intPageUserID = 0) Then dbUserPage.AddInParameter(cmdSave, "PageUserID", DbType.Int32, intPageUserID)
                dbUserPage.AddInParameter(cmdSave, "PageUserTitle", DbType.String, strPageUserTitle)
                dbUserPage.AddInParameter(cmdSave, "PageUserContent", DbType.String, strPageUserContent)
                dbUserPage.AddInParameter(cmdSave, "PageUserMetaName", DbType.String, strPageUserMetaName)
                dbUserPage.AddInParameter(cmdSave, "PageUserMetaContent", DbType.String, strPageUserMetaContent)
                dbUserPage.AddInParameter(cmdSave, "PageMainImage", DbType.String, strMainImage)
                dbUserPage.AddInParameter(cmdSave, "PageMainBullet", DbType.String, strBulletList)
                dbUserPage.AddInParameter(cmdSave, "CategoryID", DbType.Int32, categoryID)
                ' Active is sent as Int16, so the Integer value must fit between -32768 and 32767.
                dbUserPage.AddInParameter(cmdSave, "Active", DbType.Int16, intActive)
                dbUserPage.AddInParameter(cmdSave, "UserID", DbType.Int32, intUserID)
                dbUserPage.AddInParameter(cmdSave, "PageUserMetaTitle", DbType.String, strPageMainMetaTitle)
                dbUserPage.ExecuteNonQuery(cmdSave)
            End Using
            Return 0  'no error
        Catch ex As Exception
            Return 1  'error
        End Try
    End Function

    ''' <summary>
    ''' Returns a lighter list for one category: only PageID, PageTitle and CategoryID are filled,
    ''' and every other property keeps its default. The rows and their order come from
    ''' projPagesITServices, and an empty result gives an empty list.
    ''' </summary>
    Public Function GetAllITServices(ByVal categoryID As Integer) As List(Of entUserPage)
        Dim colPageList As New List(Of entUserPage)
        Dim selectDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim selectCMD As DbCommand
        Dim dr As IDataReader

        Try
            selectCMD = selectDB.GetStoredProcCommand("projPagesITServices")
            With selectDB
                .AddInParameter(selectCMD, "CategoryID", DbType.Int32, categoryID)
            End With
            dr = selectDB.ExecuteReader(selectCMD)
            Do While dr.Read()
                colPageList.Add(New entUserPage() With _
                                {.PageID = Convert.ToInt32(dr("PageUserID")), _
                                 .PageTitle = Convert.ToString(dr("PageUserTitle")), _
                                 .CategoryID = Convert.ToInt32(dr("CategoryID"))})
            Loop
            dr.Close()
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on success and on failure alike, so the command is disposed either way.
            If Not (selectCMD Is Nothing) Then selectCMD.Dispose()
        End Try

        Return colPageList
    End Function

End Class
