''' <summary>
''' Parses a date string with CDate and returns it as yyyy-MM-dd text.
''' </summary>
Public Class miscFunctionsFormatString

    'createdon date
    Public Function ConvertDateToDBFormat(ByVal strInputDate As String) As String
        ConvertDateToDBFormat = Format(CDate(strInputDate), "yyyy-MM-dd")
    End Function

End Class
