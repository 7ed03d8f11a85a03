Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.Data.Common
Imports System.Data.SqlClient

Public Class dbMainDropDownFunctions

    ''' <summary>
    ''' Name of the connection-string entry that DatabaseFactory.CreateDatabase looks up; every
    ''' method in this class opens its Database from this name.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"

    ''' <summary>
    ''' Returns every row of the given drop-down type from MainGetDropDownReference, in the order
    ''' the procedure returns them. A type with no rows yields an empty list, not Nothing.
    ''' </summary>
    Public Function GetDropDownValues(ByVal intType As Integer) As List(Of Entities.entMainDropDown)
        Dim dataItem As Entities.entMainDropDown
        Dim listItems As New List(Of Entities.entMainDropDown)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Using dbCommand As DbCommand = db.GetStoredProcCommand("MainGetDropDownReference")
            db.AddInParameter(dbCommand, "DropDownType", DbType.Int32, intType)
            Try
                Dim dr As IDataReader = db.ExecuteReader(dbCommand)
                Do While dr.Read()
                    dataItem = New Entities.entMainDropDown
                    With dataItem
                        ' ToString on a DBNull column gives "", so missing text values become
                        ' empty strings, while a DBNull DropDownID would make Convert.ToInt32
                        ' throw.
                        .DropDownValue = dr("DropDownValue").ToString()
                        .TextDisplay = dr("TextDisplay").ToString()
                        .SecondaryValue = dr("SecondaryValue").ToString()
                        .DropDownID = Convert.ToInt32(dr("DropDownID"))
                    End With
                    listItems.Add(dataItem)
                Loop
                dr.Close()
            Catch ex As Exception
                Throw ex
            End Try
        End Using
        Return listItems
    End Function

    ''' <summary>
    ''' Looks up one entry by value and type through MainGetDropDownReferenceValue and returns
    ''' Nothing when no row matches. Only the first row is read, and DropDownID is left unset.
    ''' </summary>
    Public Function GetSingularValue(ByVal strValue As String, ByVal intType As Integer) As Entities.entMainDropDown
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim dataItem As Entities.entMainDropDown
        Using dbCommand As DbCommand = db.GetStoredProcCommand("MainGetDropDownReferenceValue")
            db.AddInParameter(dbCommand, "DropDownValue", DbType.String, strValue)
            db.AddInParameter(dbCommand, "DropDownType", DbType.Int32, intType)
            Try
                Dim dr As IDataReader = db.ExecuteReader(dbCommand)
                If dr.Read() Then
                    dataItem = New Entities.entMainDropDown
                    With dataItem
                        .DropDownValue = dr("DropDownValue").ToString()
                        .TextDisplay = dr("TextDisplay").ToString()
                        .SecondaryValue = dr("SecondaryValue").ToString()
                    End With
                Else
                    dataItem = Nothing
                End If
                dr.Close()
            Catch ex As Exception
                Throw ex
            End Try
        End Using
        Return dataItem
    End Function

    ''' <summary>
    ''' Returns the TextDisplay of the first row for the id, or "" when none matches, so a caller
    ''' cannot tell a missing id from an entry whose text is empty.
    ''' </summary>
    Public Function GetTextDisplayForDDL(ByVal intDropDownID As Integer) As String
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Using dbCommand As DbCommand = db.GetStoredProcCommand("MainGetDropDownReferenceText")
            db.AddInParameter(dbCommand, "DropDownID", DbType.String, intDropDownID)
            Try
                Using dr As IDataReader = db.ExecuteReader(dbCommand)
                    If dr.Read() Then
                        Return dr("TextDisplay").ToString()
                    Else
                        Return ""
                    End If
                End Using
            Catch ex As Exception
                Throw ex
            End Try
        End Using
    End Function

    Public Function GetSecondaryValue(ByVal strValue As String) As String
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Using dbCommand As DbCommand = db.GetStoredProcCommand("MainGetDropDownReferenceValue")
            db.AddInParameter(dbCommand, "DropDownValue", DbType.String, strValue)
            ' Type 6 is fixed here, so GetSecondaryValue(v) reads the same row as
            ' GetSingularValue(v, 6) and returns only its SecondaryValue.
            db.AddInParameter(dbCommand, "DropDownType", DbType.String, 6)
            Try
                Using dr As IDataReader = db.ExecuteReader(dbCommand)
                    If dr.Read() Then
                        Return dr("SecondaryValue").ToString()
                    Else
                        ' With no matching row, the integer 999999 is converted to the string
                        ' "999999", which callers receive instead of an empty value.
                        Return 999999
                    End If
                End Using
            Catch ex As Exception
                Throw ex
            End Try
        End Using
    End Function
End Class
