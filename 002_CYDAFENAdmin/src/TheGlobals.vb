''' <summary>
''' Holds a user ID string for each instance and three numbered enums. miscFunctions.UploadFile
''' compares its intType against UploadFileTypes: Image (1) accepts jpg, gif or png, and PDF (2)
''' accepts doc, docx or pdf.
''' </summary>
Public Class TheGlobals

    Private strUserID As String

    Public Enum Messages
        Emailreceived = 1
        Enquiryreceived = 2
        Invaliduserpage = 3
        Cantbeboughtonline = 4

    End Enum

    Public Enum UploadFileTypes
        Image = 1
        PDF = 2
        Document = 3
    End Enum

    Public Enum Values
        Delivery = 1
        VAT = 2
        SideEnquiryProductLinkText = 3
    End Enum

    Public Property UID() As String
        Get
            Return strUserID
        End Get
        Set(ByVal Value As String)
            strUserID = Value
        End Set
    End Property


End Class
