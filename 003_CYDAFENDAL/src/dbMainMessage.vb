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

Public Class dbMainMessage

    ''' <summary>
    ''' Name of the connection entry given to DatabaseFactory.CreateDatabase. It is Shared, so every
    ''' method of every instance opens the same configured database, while each call still builds
    ''' its own Database object.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"

#Region "Select"

    ''' <summary>
    ''' Runs the same MainAdminMessageGet procedure as GetItem, but keeps only the MessageText
    ''' column of the first row. Any exception is rethrown to the caller.
    ''' </summary>
    Public Function GetMessage(ByVal intMessageID As Integer) As String

        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim strMessage As String = ""

        Try

            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminMessageGet")
                ' The Integer ID is sent as a 64-bit value. Widening from Int32 never loses
                ' digits, so an ID such as 42 reaches the procedure unchanged.
                db.AddInParameter(cmd, "MessageID", DbType.Int64, intMessageID)
                Dim dr As IDataReader = db.ExecuteReader(cmd)
                ' An unknown ID leaves the message empty.
                If dr.Read() Then
                    ' Convert.ToString turns a DBNull column into an empty string, so a row whose
                    ' text is NULL also yields "".
                    strMessage = Convert.ToString(dr("MessageText"))
                End If

                ' Closing the reader before the Using block ends releases it before the command is
                ' disposed.
                dr.Close()

            End Using

            Return strMessage

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function


    'select row by MessageID
    Public Function GetItem(ByVal intMessageID As Integer) As entMainMessage

        ' Created before the query runs, so a missing row still returns a non-null entity with
        ' default field values rather than Nothing.
        Dim entMainMessage As New entMainMessage
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try

            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminMessageGet")
                db.AddInParameter(cmd, "MessageID", DbType.Int64, intMessageID)
                Dim dr As IDataReader = db.ExecuteReader(cmd)
                ' An unknown ID leaves the entity empty.
                If dr.Read() Then
                    With entMainMessage
                        .MessageDesc = Convert.ToString(dr("MessageDesc"))
                        .MessageText = Convert.ToString(dr("MessageText"))
                        .MessageID = Convert.ToInt32(dr("MessageID"))

                    End With
                End If
                dr.Close()

            End Using

            Return entMainMessage

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    ''' <summary>
    ''' The two clauses go to MainAdminMessageGetAll as plain string parameters, and that procedure
    ''' decides how to apply them. Each row read becomes one entity, so an empty result gives an
    ''' empty list, never Nothing.
    ''' </summary>
    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As List(Of entMainMessage)

        Dim listItem As New List(Of entMainMessage)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try

            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminMessageGetAll")
                db.AddInParameter(cmd, "WHEREclause", DbType.String, strWHEREclause)
                db.AddInParameter(cmd, "ORDERBYclause", DbType.String, strORDERBYclause)
                Dim dr As IDataReader = db.ExecuteReader(cmd)
                While dr.Read()
                    listItem.Add(New entMainMessage _
                                With {.MessageID = Convert.ToInt32(dr("MessageID")), _
                                      .MessageDesc = Convert.ToString(dr("MessageDesc")), _
                                      .MessageText = Convert.ToString(dr("MessageText")) _
                                      })

                End While
                dr.Close()

            End Using

        Catch ex As Exception
            Throw (ex)
        End Try

        Return listItem
    End Function

    ''' <summary>
    ''' Updates the text of an existing message and reports the outcome as a code: 0 when
    ''' ExecuteNonQuery completes, and 1 when any exception is raised, which is swallowed rather
    ''' than rethrown.
    ''' </summary>
    Public Function SaveItem(ByVal intMessageID As Integer, _
                             ByVal strMessageText As String, _
                             ByVal intUserID As Integer) As Integer
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim strSQL As String = ""

        Try
            '--- NO INSERT for Messages. This call is for UPDATE only
            strSQL = "MainAdminMessageUPDATE"
            Using comm As DbCommand = db.GetStoredProcCommand(strSQL)

                db.AddInParameter(comm, "MessageID", DbType.Int32, intMessageID)
                db.AddInParameter(comm, "MessageText", DbType.String, strMessageText)
                db.AddInParameter(comm, "UserID", DbType.Int32, intUserID)


                '--- gives us back the number of rows affected
                db.ExecuteNonQuery(comm)

            End Using
            ' The affected-row count is discarded, so an ID that matches no row still returns 0.
            Return 0

        Catch ex As Exception
            Return 1
        End Try

    End Function


#End Region

End Class
