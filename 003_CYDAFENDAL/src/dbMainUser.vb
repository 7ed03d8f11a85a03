Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Microsoft.Practices.EnterpriseLibrary
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports CYDAFEN.Entities


Public Class dbMainUser

    ''' <summary>
    ''' Holds the name of the configured connection entry, not the connection string itself. Every
    ''' method passes it to DatabaseFactory.CreateDatabase, which looks the name up in
    ''' configuration, so renaming the entry means changing it here.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString" 'To match with the data connection string web.config

    ''' <summary>
    ''' Returns one entMainLoginDetails per row of MainAdminLoginGetAll, in the order the reader
    ''' yields them. Both strings go to the procedure unchanged, so the procedure decides how they
    ''' filter and sort. An empty result gives an empty list, not Nothing.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As List(Of entMainLoginDetails)
        Dim colLoginDetails As New List(Of entMainLoginDetails)
        Dim selectDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim selectCMD As DbCommand
        Dim dr As IDataReader

        Try
            selectCMD = selectDB.GetStoredProcCommand("MainAdminLoginGetAll")
            With selectDB
                .AddInParameter(selectCMD, "WHEREclause", DbType.String, strWHEREclause)
                .AddInParameter(selectCMD, "ORDERBYclause", DbType.String, strORDERBYclause)
            End With
            dr = selectDB.ExecuteReader(selectCMD)
            ' LoginID goes through Convert.ToInt32, so a NULL in that column throws. The string
            ' conversions turn a NULL into an empty string. Active, LoginType, CreatedDate and
            ' LastLogin are kept as text whatever their column types are.
            Do While dr.Read()
                ' TextDisplay is filled only here; GetItem and LoginCheck never read that column.
                colLoginDetails.Add(New entMainLoginDetails() With _
                                    {.LoginID = Convert.ToInt32(dr("LoginID")), _
                                     .LoginName = Convert.ToString(dr("LoginName")), _
                                     .Firstname = Convert.ToString(dr("LoginFirstname")), _
                                     .Surname = Convert.ToString(dr("LoginSurname")), _
                                     .Active = Convert.ToString(dr("Active")), _
                                     .LoginType = Convert.ToString(dr("LoginType")), _
                                     .CreatedDate = Convert.ToString(dr("CreatedDate")), _
                                     .LastLogin = Convert.ToString(dr("LoginLastLogin")), _
                                     .TextDisplay = Convert.ToString(dr("TextDisplay"))})
            Loop
            dr.Close()
        Catch ex As Exception
            ' Errors reach the caller as exceptions rather than as a return code, unlike
            ' DeleteItem, SaveItem and SaveItemPassword.
            Throw ex
        Finally
            ' Runs whether the read succeeded or threw, so the command is disposed in both cases.
            If Not (selectCMD Is Nothing) Then selectCMD.Dispose()
        End Try

        Return colLoginDetails
    End Function

    ''' <summary>
    ''' Loads one login by ID into a single entity. If no row matches, the entity comes back as
    ''' newly constructed with nothing copied. If several rows come back, each overwrites the
    ''' previous one, so the last row wins.
    ''' </summary>
    Public Function GetItem(ByVal intLoginID As Integer) As entMainLoginDetails
        Dim entLoginDetails As New entMainLoginDetails
        Dim selectDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim selectCMD As DbCommand
        Dim dr As IDataReader

        Try
            selectCMD = selectDB.GetStoredProcCommand("MainAdminLoginGet")
            With selectDB
                .AddInParameter(selectCMD, "LoginID", DbType.Int32, intLoginID)
            End With
            dr = selectDB.ExecuteReader(selectCMD)
            Do While dr.Read()
                With entLoginDetails
                    .LoginID = Convert.ToInt32(dr("LoginID"))
                    .LoginName = Convert.ToString(dr("LoginName"))
                    .Firstname = Convert.ToString(dr("LoginFirstname"))
                    .Surname = Convert.ToString(dr("LoginSurname"))
                    .Active = Convert.ToString(dr("Active"))
                    .LoginType = Convert.ToString(dr("LoginType"))
                    .CreatedDate = Convert.ToString(dr("CreatedDate"))
                    .LastLogin = Convert.ToString(dr("LoginLastLogin"))
                End With
            Loop
            dr.Close()
            ' Returning inside the Try still runs the Finally below before control leaves the
            ' method.
            Return entLoginDetails
        Catch ex As Exception
            Throw ex
        Finally
            If Not (selectCMD Is Nothing) Then selectCMD.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Reports success as True and any exception as False, so callers get no error detail. The
    ''' UserID is passed to the procedure alongside the target LoginID, and the procedure decides
    ''' what to do with it.
    ''' </summary>
    Public Function DeleteItem(ByVal intLoginID As Integer, ByVal intUserID As Integer) As Boolean
        Dim dbUserLogin As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmdDelete As DbCommand = dbUserLogin.GetStoredProcCommand("MainAdminLoginDelete")
                dbUserLogin.AddInParameter(cmdDelete, "LoginID", DbType.Int32, intLoginID)
                dbUserLogin.AddInParameter(cmdDelete, "UserID", DbType.Int32, intUserID)
                dbUserLogin.ExecuteNonQuery(cmdDelete)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a status code instead of throwing: 0 saved, 1 any exception during the save, 2 the
    ''' name already exists. A LoginID of 0 means a new login: the name is checked for duplicates
    ''' first, then the insert procedure runs. Any other ID goes to the update procedure with no
    ''' duplicate check. For example, SaveItem(0, "admin", ...) returns 2 without running any save
    ''' when "admin" already exists.
    ''' </summary>
    Public Function SaveItem(ByVal intLoginID As Integer, ByVal strLoginName As String, ByVal strLoginFirstname As String, ByVal strLoginSurname As String, ByVal intLoginType As Integer, ByVal intActive As Integer, ByVal intUserID As Integer) As Integer
        Dim dbLogin As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcName As String = ""
        Dim boolCheckExist As Boolean

        Try
            If (intLoginID = 0) Then
                boolCheckExist = SaveDoesLoginExist(strLoginName)
                If (boolCheckExist = True) Then
                    'error 002 Login already exists
                    Return 2
                Else
                    strStoredProcName = "MainAdminLoginINSERT"
                End If
            Else
                strStoredProcName = "MainAdminLoginUPDATE"
            End If
            'Call the insert/update sp
            Using cmdSave As DbCommand = dbLogin.GetStoredProcCommand(strStoredProcName)
                ' Only the update procedure receives LoginID, so its parameter list is one entry
                ' longer than the insert's.
                If Not (intLoginID = 0) Then dbLogin.AddInParameter(cmdSave, "LoginID", DbType.Int32, intLoginID)
                dbLogin.AddInParameter(cmdSave, "LoginName", DbType.String, strLoginName)
                dbLogin.AddInParameter(cmdSave, "LoginFirstname", DbType.String, strLoginFirstname)
                dbLogin.AddInParameter(cmdSave, "LoginSurname", DbType.String, strLoginSurname)
                ' LoginType and Active arrive as Integer but are typed Int16 here, so their values
                ' must fit between -32768 and 32767.
                dbLogin.AddInParameter(cmdSave, "LoginType", DbType.Int16, intLoginType)
                dbLogin.AddInParameter(cmdSave, "Active", DbType.Int16, intActive)
                dbLogin.AddInParameter(cmdSave, "UserID", DbType.Int32, intUserID)
                dbLogin.ExecuteNonQuery(cmdSave)
            End Using
            'error 000 all ok
            Return 0
        Catch ex As Exception
            'error 001 dal fail
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Sends the password string exactly as given, with no change made here. Returns 0 on success
    ''' and 1 on any exception, matching the first two codes of SaveItem.
    ''' </summary>
    Public Function SaveItemPassword(ByVal intLoginID As Integer, ByVal strLoginPWD As String) As Integer
        Dim dbLogin As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcName As String = ""

        Try
            strStoredProcName = "MainAdminLoginUPDATEPassword"
            Using cmdSave As DbCommand = dbLogin.GetStoredProcCommand(strStoredProcName)
                dbLogin.AddInParameter(cmdSave, "LoginID", DbType.Int32, intLoginID)
                dbLogin.AddInParameter(cmdSave, "LoginPWD", DbType.String, strLoginPWD)
                dbLogin.ExecuteNonQuery(cmdSave)
            End Using
            Return 0
        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Gives True when LoginExists returns at least one row for the name. Only whether the first
    ''' Read succeeds is checked; the row's content is ignored.
    ''' </summary>
    Private Function SaveDoesLoginExist(ByVal strLoginName As String) As Boolean
        Dim selectDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim selectCMD As DbCommand
        Dim dr As IDataReader

        Try
            selectCMD = selectDB.GetStoredProcCommand("LoginExists")
            With selectDB
                .AddInParameter(selectCMD, "LoginName", DbType.String, strLoginName)
            End With
            dr = selectDB.ExecuteReader(selectCMD)
            ' The Finally block still runs after this Return, closing the reader before the result
            ' reaches the caller.
            Return dr.Read()
        Catch ex As Exception
            'if there is an error on the sp for some reason then it will just resort to caution and set a value as TRUE which would tell the SaveItem function that the exists does exists
            Return True
        Finally
            ' Both checks cover a failure that happens before the reader or the command was
            ' assigned.
            If Not (dr Is Nothing) Then dr.Close()
            If Not (selectCMD Is Nothing) Then selectCMD.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Looks up a login by name and password through the LoginCheck procedure and copies the ID,
    ''' name, type, first name and surname. A failed match does not throw; it returns an entity with
    ''' none of these fields copied from the database. Callers must therefore tell success from
    ''' failure by the returned values. Active, the dates and TextDisplay are never filled here.
    ''' </summary>
    Public Function LoginCheck(ByVal strLoginName As String, ByVal strLoginPWD As String) As entMainLoginDetails
        Dim entLoginDetails As New entMainLoginDetails
        Dim selectDB As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim selectCMD As DbCommand
        Dim dr As IDataReader

        Try
            selectCMD = selectDB.GetStoredProcCommand("LoginCheck")
            With selectDB
                .AddInParameter(selectCMD, "LoginName", DbType.String, strLoginName)
                .AddInParameter(selectCMD, "LoginPWD", DbType.String, strLoginPWD)
            End With
            dr = selectDB.ExecuteReader(selectCMD)
            Do While dr.Read()
                With entLoginDetails
                    .LoginID = Convert.ToInt32(dr("LoginID"))
                    .LoginName = Convert.ToString(dr("LoginName"))
                    .LoginType = Convert.ToString(dr("LoginType"))
                    .Firstname = Convert.ToString(dr("LoginFirstname"))
                    .Surname = Convert.ToString(dr("LoginSurname"))
                End With
            Loop
            dr.Close()
        Catch ex As Exception
            Throw ex
        Finally
            If Not (selectCMD Is Nothing) Then selectCMD.Dispose()
        End Try

        Return entLoginDetails
    End Function

End Class
