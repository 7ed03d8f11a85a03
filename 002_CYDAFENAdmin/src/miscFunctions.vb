Imports System.IO

Public Class miscFunctions

#Region "Upload control"
    ''' <summary>
    ''' Gives yyyyMMdd_HHmmss_, which is always 16 characters, from one reading of the 24-hour
    ''' clock.
    ''' </summary>
    Public Function GetFilenameTimestamp() As String
        Return Format$(Now, "yyyyMMdd_HHmmss") & "_"

    End Function

    ''' <summary>
    ''' Removes the listed characters and then prefixes the timestamp, so "My File (1).jpg" becomes
    ''' the prefix plus "MyFile1.jpg". Dots, hyphens and underscores are kept, so the extension
    ''' survives. Even an empty name still gets the prefix.
    ''' </summary>
    Public Function CleanFilename(ByVal strFileName As String) As String

        Dim strReturnValue As String

        strReturnValue = strFileName
        'Cleans the strings in the filename if the customer has entered any make believe characters or stuff
        strReturnValue = Replace$(strReturnValue, "{", "")
        strReturnValue = Replace$(strReturnValue, "}", "")
        strReturnValue = Replace$(strReturnValue, " ", "")
        strReturnValue = Replace$(strReturnValue, "!", "")
        strReturnValue = Replace$(strReturnValue, "$", "")
        strReturnValue = Replace$(strReturnValue, "&", "")
        strReturnValue = Replace$(strReturnValue, "%", "")
        strReturnValue = Replace$(strReturnValue, "#", "")
        strReturnValue = Replace$(strReturnValue, "(", "")
        strReturnValue = Replace$(strReturnValue, ")", "")
        strReturnValue = Replace$(strReturnValue, "+", "")
        strReturnValue = Replace$(strReturnValue, "*", "")
        strReturnValue = Replace$(strReturnValue, ",", "")
        strReturnValue = Replace$(strReturnValue, ";", "")
        strReturnValue = Replace$(strReturnValue, "?", "")
        strReturnValue = Replace$(strReturnValue, "@", "")
        strReturnValue = Replace$(strReturnValue, "—", "")
        strReturnValue = Replace$(strReturnValue, "–", "")
        strReturnValue = Replace(strReturnValue, "~", "")

        Return Me.GetFilenameTimestamp() & strReturnValue

    End Function

    ''' <summary>
    ''' On success, returns the cleaned, timestamped name. If the file is rejected, returns text
    ''' starting "LorvatiaError:::". If HasFile is false, returns the posted name untouched. intType
    ''' 1 means images and 2 means documents. Any other value saves nothing and returns the cleaned
    ''' name with no error marker.
    ''' </summary>
    Public Function UploadFile(ByRef objFileUpload As System.Web.UI.WebControls.FileUpload, ByVal intType As Integer) As String

        Dim strFileExtension As String
        Dim strSaveLocation As String

        Dim sngFileSize As Double
        Dim lngSlashPointer As Integer

        Dim returnFilename As String

        returnFilename = objFileUpload.PostedFile.FileName
        strSaveLocation = System.Configuration.ConfigurationManager.AppSettings("UploadFilePath")

        If objFileUpload.HasFile Then

            ' Some browsers send the full client path. For "C:\x\a.jpg" the last backslash is at
            ' position 5, so Right keeps 10 - 5 = 5 characters: "a.jpg".
            lngSlashPointer = InStrRev(returnFilename, "\")

            If lngSlashPointer > 0 Then

                returnFilename = Right$(returnFilename, Len(returnFilename) - lngSlashPointer)

            End If

            returnFilename = Path.GetFileName(returnFilename)

            returnFilename = CleanFilename(returnFilename)
            ' The extension is read after cleaning and lowercased, so ".JPG" matches ".jpg".
            strFileExtension = Path.GetExtension(returnFilename).ToLower 'can only be read in lower case anyway
            ' This is the size in KB, so the limit below is under 1024 KB. The message divides by
            ' 1000, so a 2048 KB file reports 2.05Mb.
            sngFileSize = objFileUpload.PostedFile.ContentLength / 1024

            'Save to your file server as long as the file is not equal to an empty string

            'Checks that the file extension is correct for the type of file the user has selected
            Select Case intType

                Case TheGlobals.UploadFileTypes.Image
                    'Saves the files to the server
                    Select Case strFileExtension
                        Case ".jpg", ".gif", ".png"

                            If sngFileSize < 1024 Then
                                ' The path is joined with no separator, so UploadFilePath must end
                                ' with one.
                                objFileUpload.PostedFile.SaveAs(strSaveLocation & "images\" & returnFilename)
                            Else
                                ' Callers tell failure apart by the "LorvatiaError:::" prefix. The
                                ' message contains <br />, so it is meant to be shown as HTML.
                                returnFilename = "LorvatiaError:::Image is too large maximum size is 1Mb and that image is " & Math.Round(sngFileSize / 1000, 2) & "Mb"
                            End If

                        Case Else
                            returnFilename = "LorvatiaError:::Can not upload that file type <br /> You can only upload jpg, gif or png files"

                    End Select

                Case TheGlobals.UploadFileTypes.PDF
                    'Saves the files to the server
                    Select Case strFileExtension
                        Case ".docx", ".doc", ".pdf"
                            ' No size limit applies to documents.
                            objFileUpload.PostedFile.SaveAs(strSaveLocation & "pdf/" & returnFilename)

                        Case Else
                            returnFilename = "LorvatiaError:::Can not upload that file type <br /> You can only upload .doc, .docx, .pdf files"

                    End Select

            End Select


        End If

        Return returnFilename


    End Function
#End Region

#Region "Clean up all the links"
    ''' <summary>
    ''' Does the same removals as CleanFilename plus apostrophes and colons, but adds no timestamp.
    ''' "Tom's Page: New!" becomes "TomsPageNew".
    ''' </summary>
    Public Function CleanURL(ByVal strFileName As String) As String

        Dim strReturnValue As String

        strReturnValue = strFileName
        'Cleans the strings in the filename if the customer has entered any make believe characters or stuff
        strReturnValue = Replace$(strReturnValue, "{", "")
        strReturnValue = Replace$(strReturnValue, "}", "")
        strReturnValue = Replace$(strReturnValue, " ", "")
        strReturnValue = Replace$(strReturnValue, "!", "")
        strReturnValue = Replace$(strReturnValue, "$", "")
        strReturnValue = Replace$(strReturnValue, "&", "")
        strReturnValue = Replace$(strReturnValue, "%", "")
        strReturnValue = Replace$(strReturnValue, "#", "")
        strReturnValue = Replace$(strReturnValue, "(", "")
        strReturnValue = Replace$(strReturnValue, ")", "")
        strReturnValue = Replace$(strReturnValue, "+", "")
        strReturnValue = Replace$(strReturnValue, "*", "")
        strReturnValue = Replace$(strReturnValue, ",", "")
        strReturnValue = Replace$(strReturnValue, ";", "")
        strReturnValue = Replace$(strReturnValue, "?", "")
        strReturnValue = Replace$(strReturnValue, "@", "")
        strReturnValue = Replace$(strReturnValue, "—", "")
        strReturnValue = Replace$(strReturnValue, "–", "")
        strReturnValue = Replace(strReturnValue, "~", "")
        strReturnValue = Replace(strReturnValue, "'", "")
        strReturnValue = Replace(strReturnValue, "’", "")
        strReturnValue = Replace(strReturnValue, ":", "")

        Return strReturnValue

    End Function
#End Region

#Region "IO operation for all pages"

    'XML files
    Public Sub BuildCaseStudyXMLFile()

        'Retrieve the items to put into the xml file
        Dim db As New DAL.dbMainCaseStudy
        ' Takes only active, non-deleted case studies, oldest first.
        Dim caseStudies As List(Of Entities.entMainCaseStudy) = db.GetAll(" AND ( Active = 1 AND Deleted = 0 ) ", " ORDER BY CaseStudyDate ASC ", 0)
        ' The article page reads its category from cst: each case study's first top-level category,
        ' or Small Business (2) when step 3 has not filed it under one yet. They are looked up
        ' before the file is opened, so that it is held open only while it is written.
        Dim categoryIDs As New Dictionary(Of String, Integer)
        For Each item As Entities.entMainCaseStudy In caseStudies
            Dim categories As List(Of Entities.entmainCategory) = New DAL.dbMainCategory().GetRelatedCaseStudies(CInt(item.CaseStudyID), 0)
            categoryIDs(item.CaseStudyID) = If(categories.Count > 0, categories(0).CategoryID, 2)
        Next
        ' The file at RSSFeedPathCase is created or overwritten on every call. A missing key
        ' throws at ToString.
        Dim writer As New System.Xml.XmlTextWriter(System.Configuration.ConfigurationManager.AppSettings("RSSFeedPathCase").ToString(), System.Text.Encoding.UTF8)


        With writer
            .Formatting = Xml.Formatting.Indented

            .WriteStartDocument()
            .WriteStartElement("rss")
            .WriteAttributeString("version", "2.0")
            .WriteStartElement("channel")
            .WriteElementString("title", "CYDAFEN  case study feed")
            .WriteElementString("link", System.Configuration.ConfigurationManager.AppSettings("SiteURL").ToString())
            .WriteElementString("description", "CYDAFEN case study feed")
            .WriteElementString("language", "EN")

            Dim caseStudy As Entities.entMainCaseStudy
            For Each caseStudy In caseStudies
                .WriteStartElement("item")
                .WriteElementString("title", caseStudy.CaseStudyHeadline.ToString())
                ' SiteURL is joined directly, so it must end with "/".
                .WriteElementString("link", System.Configuration.ConfigurationManager.AppSettings("SiteURL").ToString() & "CaseStudyArticle.aspx?cst=" & categoryIDs(caseStudy.CaseStudyID) & "&id=" & caseStudy.CaseStudyID.ToString())
                .WriteElementString("guid", caseStudy.CaseStudyID.ToString())
                ' The stored date (the created date if none) is formatted as is and "GMT" is appended.
                .WriteElementString("pubDate", Format$(CDate(If(caseStudy.CaseStudyDate, caseStudy.CreatedDate)), "ddd, dd MMM yyyy HH:mm:ss") & " GMT")
                .WriteElementString("description", caseStudy.CaseStudySummary.ToString())
                .WriteEndElement()

            Next

            ' The first closes channel, the second closes rss.
            .WriteEndElement()
            .WriteEndElement()

            .WriteEndDocument()
            .Flush()
            .Close()

        End With


    End Sub

#End Region

End Class
