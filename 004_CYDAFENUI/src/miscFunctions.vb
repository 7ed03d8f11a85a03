' Provides string helpers for dates, file names and URL text, plus an upload routine built on
' them. UploadFile forms a name from a caller-supplied id and the posted file's extension, then
' passes it to CleanFilename, which strips punctuation and prepends a GetFilenameTimestamp prefix.
' The file is saved under the UploadFilePath setting only when the upload type and extension
' match. The date helpers parse with CDate, so they follow the current culture's parsing.
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Configuration
Imports System.Web.UI.WebControls
Imports System.Drawing

Imports CYDAFEN.Entities
Imports CYDAFEN.DAL

Public Class miscFunctions

    'createdon date
    Public Function ConvertDateToDBFormat(ByVal strInputDate As String) As String
        ' CDate throws InvalidCastException on an empty or unparsable string.
        ConvertDateToDBFormat = Format(CDate(strInputDate), "yyyy-MM-dd")
    End Function

    'createdon date
    Public Function ConvertDateToDDMMYYFormat(ByVal strInputDate As String) As String
        ConvertDateToDDMMYYFormat = Format(CDate(strInputDate), "dd/MM/yyyy")
    End Function

    Public Function ConvertDateToLongDisplayFormat(ByVal strInputDate As String) As String
        ' Empty input returns empty instead of reaching CDate, which would throw.
        If strInputDate = "" Then
            ConvertDateToLongDisplayFormat = ""
        Else
            Dim dtInputDate As Date
            dtInputDate = CDate(strInputDate)

            Dim strDateFormatted As String = ""
            ' DayOfWeek.ToString gives the English enum name, such as "Monday ", ahead of the
            ' culture's long date text.
            strDateFormatted &= dtInputDate.DayOfWeek.ToString & " "
            strDateFormatted &= dtInputDate.ToLongDateString

            ConvertDateToLongDisplayFormat = strDateFormatted
        End If
    End Function

    Function GetFilenameTimestamp() As String
        ' This prefix is always 16 characters: eight date digits, an underscore, six time
        ' digits (24-hour clock, one reading of it) and an underscore.
        GetFilenameTimestamp = Format(Now, "yyyyMMdd_HHmmss") & "_"
    End Function

    ''' <summary>
    ''' Dots and plain hyphens are kept, so the extension survives; "my file (1).jpg" becomes the
    ''' timestamp prefix followed by "myfile1.jpg".
    ''' </summary>
    Function CleanFilename(ByVal strFileName As String) As String
        Dim strName As String = strFileName
        strName = Replace(strName, "{", "")
        strName = Replace(strName, "}", "")
        strName = Replace(strName, " ", "")
        strName = Replace(strName, "!", "")
        strName = Replace(strName, "$", "")
        strName = Replace(strName, "&", "")
        strName = Replace(strName, "%", "")
        strName = Replace(strName, "#", "")
        strName = Replace(strName, "(", "")
        strName = Replace(strName, ")", "")
        strName = Replace(strName, "+", "")
        strName = Replace(strName, "*", "")
        strName = Replace(strName, ",", "")
        strName = Replace(strName, ";", "")
        strName = Replace(strName, "?", "")
        strName = Replace(strName, "@", "")
        strName = Replace(strName, "—", "")
        strName = Replace(strName, "–", "")
        strName = Replace(strName, "~", "")

        CleanFilename = GetFilenameTimestamp() & strName
    End Function

    ''' <summary>
    ''' Spaces are removed before -, |, / and : become spaces, so only those separators yield
    ''' spaces; "Tea-Time: Menu" becomes "Tea Time Menu".
    ''' </summary>
    Function CleanUrlString(ByVal strFileName As String) As String
        Dim strName As String = strFileName
        strName = Replace(strName, "{", "")
        strName = Replace(strName, "}", "")
        strName = Replace(strName, " ", "")
        strName = Replace(strName, "!", "")
        strName = Replace(strName, "$", "")
        strName = Replace(strName, "&", "")
        strName = Replace(strName, "%", "")
        strName = Replace(strName, "#", "")
        strName = Replace(strName, "(", "")
        strName = Replace(strName, ")", "")
        strName = Replace(strName, "+", "")
        strName = Replace(strName, "*", "")
        strName = Replace(strName, ",", "")
        strName = Replace(strName, ";", "")
        strName = Replace(strName, "?", "")
        strName = Replace(strName, "@", "")
        strName = Replace(strName, "~", "")
        strName = Replace(strName, "'", "")
        strName = Replace(strName, ".", "")
        strName = Replace(strName, "-", " ")
        strName = Replace(strName, "|", " ")
        strName = Replace(strName, "/", " ")
        strName = Replace(strName, ":", " ")

        CleanUrlString = strName
    End Function

    ''' <summary>
    ''' Returns the saved file name, or a message starting "LorvatiaError:::" when nothing was
    ''' saved.
    ''' </summary>
    Public Function UploadFile(ByRef objFileUpload As FileUpload, ByVal intType As Integer, ByVal idFileName As String) As String

        Dim strFilename As String = objFileUpload.PostedFile.FileName
        Dim strFilePath As String = System.Configuration.ConfigurationManager.AppSettings("UploadFilePath")

        If objFileUpload.HasFile Then
            ' The client's name supplies only the extension; the stored name is idFileName plus
            ' that lowercased extension.
            strFilename = idFileName & IO.Path.GetExtension(strFilename).ToLower
            strFilename = CleanFilename(strFilename)
            Dim strExtension As String = IO.Path.GetExtension(strFilename).ToLower
            ' ContentLength is in bytes, so this is kilobytes. A 1,536,000-byte image gives 1500,
            ' which fails the under-1024 test, and the message shows 1500/1000 as "1.5Mb".
            Dim dblKilobytes As Double = objFileUpload.PostedFile.ContentLength / 1024

            ' Only the Image and PDF values have branches; any other intType saves nothing and
            ' returns the cleaned, timestamped name without the error prefix.
            Select Case intType
                Case TheGlobals.UploadFileTypes.Image
                    Select Case strExtension
                        Case ".jpg", ".gif", ".png"
                            If dblKilobytes < 1024 Then
                                objFileUpload.PostedFile.SaveAs(strFilePath & "images\" & strFilename)
                            Else
                                strFilename = "LorvatiaError:::Image is too large maximum size is 1Mb and that image is " & Math.Round((dblKilobytes / 1000), 2) & "Mb"
                            End If
                        Case Else
                            strFilename = "LorvatiaError:::Can not upload that file type <br /> You can only upload jpg, gif or png files"
                    End Select

                Case TheGlobals.UploadFileTypes.PDF
                    Select Case strExtension
                        ' Word files are accepted under the PDF type too.
                        Case ".pdf", ".doc", ".docx"
                            objFileUpload.PostedFile.SaveAs(strFilePath & "/cvsubmitted/" & strFilename)

                        Case Else
                            strFilename = "LorvatiaError:::Can not upload that file type <br /> You can only upload .pdf, .doc, .docx files"
                    End Select

            End Select

        End If

        UploadFile = strFilename

    End Function

End Class
