' Holds a per-instance user ID string and three enums whose integer values other code passes
' around. For example, Messages.Invaliduserpage goes to the message lookup, and UploadFileTypes is
' matched against the upload type number.
Imports Microsoft.VisualBasic

Public Class TheGlobals

    Private strUserID As String
    Public Property UID() As String
        Get
            Return strUserID
        End Get
        Set(ByVal value As String)
            strUserID = value
        End Set
    End Property

    Public Enum Values
        Delivery = 1
        VAT = 2
        SideEnquiryProductLinkText = 3
    End Enum

    Public Enum UploadFileTypes
        Image = 1
        PDF = 2
        Document = 3
    End Enum

    Public Enum Messages
        Emailreceived = 1
        Enquiryreceived = 2
        Invaliduserpage = 3
        Newslettersubscription = 4
    End Enum

End Class
