Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.Data.Common
Imports System.Data.SqlClient


Public Class dbMainFunctions

    Private Shared strMainConnString As String = "MainConnString"

    ''' <summary>
    ''' Reads every entry of one drop-down type from MainGetDropDownReference, the same procedure
    ''' that dbMainDropDownFunctions.GetDropDownValues calls, but this method also copies
    ''' DropDownType, OrderBy and Active, all as text.
    ''' </summary>
    Public Function GetDropDownReference(ByVal intDDLType As Integer) As List(Of Entities.entMainDropDown)
        Dim listItems As New List(Of Entities.entMainDropDown)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainGetDropDownReference")
                db.AddInParameter(dbCommand, "@DropDownType", DbType.Int16, intDDLType)

                Dim dr As IDataReader = db.ExecuteReader(dbCommand)
                Do While dr.Read()
                    ' Convert.ToString turns a DBNull column into "", whereas a DBNull DropDownID
                    ' makes Convert.ToInt32 throw and the catch rethrows it.
                    listItems.Add( _
                        New Entities.entMainDropDown With { _
                            .DropDownID = Convert.ToInt32(dr("DropDownID")), _
                            .DropDownType = Convert.ToString(dr("DropDownType")), _
                            .DropDownValue = Convert.ToString(dr("DropDownValue")), _
                            .SecondaryValue = Convert.ToString(dr("SecondaryValue")), _
                            .TextDisplay = Convert.ToString(dr("TextDisplay")), _
                            .OrderBy = Convert.ToString(dr("OrderBy")), _
                            .Active = Convert.ToString(dr("Active")) _
                        } _
                    )
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            Throw ex
        End Try
        Return listItems
    End Function

    ''' <summary>
    ''' Reads the user-type entries from MainGetDropDownReferenceUserTypes, which takes no
    ''' parameters. SecondaryValue is not copied and keeps the entity's default.
    ''' </summary>
    Public Function GetDropDownReferenceUsertypes() As List(Of Entities.entMainDropDown)
        Dim listItems As New List(Of Entities.entMainDropDown)

        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Try
            Using dbCommand As DbCommand = db.GetStoredProcCommand("MainGetDropDownReferenceUserTypes")

                Dim dr As IDataReader = db.ExecuteReader(dbCommand)
                Do While dr.Read()
                    listItems.Add( _
                        New Entities.entMainDropDown With { _
                            .DropDownID = Convert.ToInt32(dr("DropDownID")), _
                            .DropDownType = Convert.ToString(dr("DropDownType")), _
                            .DropDownValue = Convert.ToString(dr("DropDownValue")), _
                            .TextDisplay = Convert.ToString(dr("TextDisplay")), _
                            .OrderBy = Convert.ToString(dr("OrderBy")), _
                            .Active = Convert.ToString(dr("Active")) _
                        } _
                    )
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            Throw ex
        End Try
        ' An empty result gives an empty list rather than Nothing, so callers can bind or iterate
        ' it without a null check.
        Return listItems
    End Function

End Class
