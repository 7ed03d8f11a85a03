Imports CYDAFEN.Entities
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Microsoft.Practices.EnterpriseLibrary.Common
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient

Public Class dbMainNLR
    ''' <summary>
    ''' Name of the connection-string entry that DatabaseFactory.CreateDatabase looks up in
    ''' configuration; every method builds its own Database object from it on each call.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"

    ''' <summary>
    ''' Returns one entity per row of MainAdminNLRGetAll, in the order the procedure yields them.
    ''' The two clause strings go to the procedure unchanged as ordinary parameters, and no rows
    ''' gives an empty list rather than Nothing.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As List(Of entMainNewsLetterRecipients)
        Dim NLRList As New List(Of entMainNewsLetterRecipients)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try
            Using dbCmd As DbCommand = db.GetStoredProcCommand("MainAdminNLRGetAll")
                db.AddInParameter(dbCmd, "WHEREclause", DbType.String, strWHEREclause)
                db.AddInParameter(dbCmd, "ORDERBYclause", DbType.String, strORDERBYclause)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCmd)
                Do While dataReader.Read
                    ' CreatedDate is read as text, parsed by CDate under the current culture and
                    ' reformatted as a short-date string. A database null becomes an empty string,
                    ' which CDate cannot parse, so that row throws and the Catch rethrows the
                    ' exception to the caller.
                    NLRList.Add(New entMainNewsLetterRecipients With {.NLRID = Convert.ToInt32(dataReader("NLRID")),
                                                    .RecipientName = Convert.ToString(dataReader("NLRName")),
                                                    .RecipientEmail = Convert.ToString(dataReader("NLREmail")),
                                                    .CreatedDate = FormatDateTime(CDate(Convert.ToString(dataReader("CreatedDate"))), DateFormat.ShortDate)
                                                   })
                Loop
                dataReader.Close()
            End Using
            Return NLRList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills a single entity from MainAdminNLRGet. If several rows come back, each one overwrites
    ''' the last, so the final row wins. If none come back, the newly constructed entity is returned
    ''' untouched.
    ''' </summary>
    Public Function GetItem(ByVal intNLRID As Integer) As entMainNewsLetterRecipients
        Dim recipient As New entMainNewsLetterRecipients
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try
            Using dbCmd As DbCommand = db.GetStoredProcCommand("MainAdminNLRGet")
                db.AddInParameter(dbCmd, "NLRID", DbType.Int32, intNLRID)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCmd)
                Do While dataReader.Read
                    With recipient
                        .NLRID = Convert.ToInt32(dataReader("NLRID"))
                        .RecipientName = Convert.ToString(dataReader("NLRName"))
                        .RecipientEmail = Convert.ToString(dataReader("NLREmail"))
                        .CreatedDate = FormatDateTime(CDate(Convert.ToString(dataReader("CreatedDate"))), DateFormat.ShortDate)
                    End With
                Loop
                dataReader.Close()
            End Using
            Return recipient
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when MainAdminNLRCheckEmailExists yields at least one row, whatever that row
    ''' holds. Only the first Read is tested, and the procedure decides how addresses are compared.
    ''' </summary>
    Public Function CheckEmailAddressExists(ByVal emailAddress As String) As Boolean
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim blnExists As Boolean = False
        Try
            Using dbCmd As DbCommand = db.GetStoredProcCommand("MainAdminNLRCheckEmailExists")
                db.AddInParameter(dbCmd, "EmailAddress", DbType.String, emailAddress)

                Dim dataReader As IDataReader = db.ExecuteReader(dbCmd)
                If dataReader.Read Then
                    blnExists = True
                End If
                dataReader.Close()
            End Using
            Return blnExists
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reports success as True and any exception as False, swallowing the error. The rows-affected
    ''' count from ExecuteNonQuery is ignored, so True does not prove that a row was removed.
    ''' </summary>
    Public Function DeleteItem(ByVal intNLRID As Integer, ByVal intUserID As Integer) As Boolean
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Try
            Using dbCmd As DbCommand = db.GetStoredProcCommand("MainAdminNLRDelete")
                db.AddInParameter(dbCmd, "NLRID", DbType.Int32, intNLRID)
                db.AddInParameter(dbCmd, "UserID", DbType.Int32, intUserID)

                db.ExecuteNonQuery(dbCmd)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Result codes for SaveItem, which returns them widened to Integer: 0 for saved and 1 for
    ''' error.
    ''' </summary>
    Public Enum eSave
        saved = 0
        [error] = 1
    End Enum

    Public Function SaveItem(ByVal intNLRID As Integer, ByVal strNLRName As String, ByVal strNLREmail As String, ByVal intUserID As Integer) As Integer
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strStoredProcName As String = ""
        Try
            ' An ID of 0 marks a new recipient. SaveItem(0, name, email, 5) calls
            ' MainAdminNLRINSERT with only NLRName, NLREmail and UserID, while SaveItem(12, ...)
            ' calls MainAdminNLRUPDATE and also passes NLRID 12.
            If intNLRID = 0 Then
                strStoredProcName = "MainAdminNLRINSERT"
            Else
                strStoredProcName = "MainAdminNLRUPDATE"
            End If

            Using dbCmd As DbCommand = db.GetStoredProcCommand(strStoredProcName)
                If intNLRID <> 0 Then
                    db.AddInParameter(dbCmd, "NLRID", DbType.Int32, intNLRID)
                End If
                db.AddInParameter(dbCmd, "NLRName", DbType.String, strNLRName)
                db.AddInParameter(dbCmd, "NLREmail", DbType.String, strNLREmail)
                db.AddInParameter(dbCmd, "UserID", DbType.Int32, intUserID)

                db.ExecuteNonQuery(dbCmd)
            End Using
            Return eSave.saved
        Catch ex As Exception
            ' Any failure, such as a missing procedure or a rejected parameter, is reported only
            ' through this code; the exception itself is dropped.
            Return eSave.error
        End Try
    End Function
End Class
