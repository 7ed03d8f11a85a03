Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.Data.Common
Imports System.Data.SqlClient

Imports CYDAFEN.Entities

''' <summary>
''' Reads and updates a table of main values through stored procedures, using the Enterprise Library
''' data block. Every method builds its own Database from the shared connection-string name, creates
''' a stored-procedure command, adds named parameters and runs it. GetValue returns only the text of
''' one row, and GetItem maps that same procedure's row to an entMainValue. GetAll maps every row of
''' a filtered, ordered query. SaveItem writes new text for one ID and reports the outcome as a
''' status code instead of throwing.
''' </summary>
Public Class dbMainValue
    'sql db connection infos ...
    Shared strMainConnString As String = "MainConnString"

    Public Function GetValue(ByVal intValueID As Integer) As String
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim strValue As String = ""

        Try
            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminValueGet")
                db.AddInParameter(cmd, "MainValueID", DbType.Int64, intValueID)
                Dim dr As IDataReader = db.ExecuteReader(cmd)
                ' Only the first row is used, and Convert.ToString turns a database null into an
                ' empty string.
                dr.Read()
                strValue = Convert.ToString(dr.Item("MainValueText"))
                dr.Close()
            End Using

            Return strValue

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetItem(ByVal intValueID As Integer) As entMainValue
        Dim item As New entMainValue
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminValueGet")
                db.AddInParameter(cmd, "MainValueID", DbType.Int64, intValueID)
                Dim dr As IDataReader = db.ExecuteReader(cmd)
                dr.Read()
                item.ValueID = Convert.ToInt32(dr.Item("MainValueID"))
                item.ValueDesc = Convert.ToString(dr.Item("MainValueDesc"))
                item.Valuetext = Convert.ToString(dr.Item("MainValueText"))
                dr.Close()
            End Using

            Return item

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetAll(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As List(Of entMainValue)
        Dim lst As New List(Of entMainValue)
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using cmd As DbCommand = db.GetStoredProcCommand("MainAdminValueGetAll")
                db.AddInParameter(cmd, "WHEREclause", DbType.String, strWHEREclause)
                db.AddInParameter(cmd, "ORDERBYclause", DbType.String, strORDERBYclause)
                Dim dr As IDataReader = db.ExecuteReader(cmd)

                ' Each row read becomes one entity, in reader order, so three rows give a list of
                ' three, and no rows return an empty list.
                While (dr.Read())
                    lst.Add(New entMainValue() With {.ValueID = Convert.ToInt32(dr.Item("MainValueID")), _
                        .ValueDesc = Convert.ToString(dr.Item("MainValueDesc")), _
                        .Valuetext = Convert.ToString(dr.Item("MainValueText"))})
                End While

                dr.Close()
            End Using
        Catch ex As Exception
            Throw ex
        End Try

        Return lst

    End Function

    Public Function SaveItem(ByVal intValueID As Integer, ByVal strValueText As String, ByVal intUserID As Integer) As Integer
        Dim db As Database
        db = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim strProcName As String = ""

        Try
            strProcName = "MainAdminValueUPDATE"
            Using cmd As DbCommand = db.GetStoredProcCommand(strProcName)
                db.AddInParameter(cmd, "MainValueID", DbType.Int32, intValueID)
                db.AddInParameter(cmd, "MainValueText", DbType.String, strValueText)
                db.AddInParameter(cmd, "UserID", DbType.Int32, intUserID)

                ' The affected row count is not used, so an ID that matches no row still returns
                ' 0.
                db.ExecuteNonQuery(cmd)
            End Using
            Return 0
        Catch ex As Exception
            ' Any exception ends here as status 1 and is not passed to the caller.
            Return 1
        End Try
    End Function

End Class
