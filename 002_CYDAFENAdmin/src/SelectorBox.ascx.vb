Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Web
Imports System.Web.UI.WebControls
''' <summary>
''' User control used to display two list boxes,one left one and right one and move items between the two.
''' The items that are moved to the right are the items that are selected.The one(s) that have been removed stay on the left and are not selected.
''' This control can be used to highlight several items or even a single item and if 
''' only as a list box with one column(instead of a two column). the down side is the 
''' fact that there's no way to display columns.
''' </summary>
Partial Class SelectorBox
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Defines variables 
    ''' </summary>
    Private objChoices As ListItemCollection
    Private objSelected As ListItemCollection
    Private strTheSelectedValues As String
    Private intHeight As Integer = 400
    Private intWidth As Integer = 200
    ''' <summary>
    ''' Loading the page 
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'If necessary load the left list
        If Not objChoices Is Nothing Then
            ' Runs on every Load, so TheChoices must be set before this control's Load event to
            ' show anything. Items are appended to the list, never replacing what is already
            ' there.
            For Each item In objChoices
                lstChoices.Items.Add(item)
            Next
        End If

        'if necessary load the right list
        If Not objSelected Is Nothing Then
            For Each item In objSelected
                lstSelected.Items.Add(item)
            Next
        End If

        'set size of list boxes
        lstChoices.Height = CInt(HeightOfBox)
        lstSelected.Height = CInt(HeightOfBox)
        lstChoices.Width = CInt(WidthOfBox)
        lstSelected.Width = CInt(WidthOfBox)
    End Sub
    ''' <summary>
    ''' This is what happens when you click on the ">" symbol used to select one of the 
    ''' items from the left hand list
    ''' </summary>
    Public Sub btnAdd_Click() Handles btnAdd.Click
        'copy any selected left to right
        'use "for" instead of "for each" since we are removing items
        'so list is changing
        For i As Integer = lstChoices.Items.Count - 1 To 0 Step -1
            ' Moved items are appended in reverse order. Selecting A and then B further down the
            ' left list puts B before A on the right.
            Dim chkItem As ListItem = lstChoices.Items(i)
            ' FindByValue returns the first item with this value. With duplicate values, only that
            ' first item is checked and moved.
            Dim item As ListItem = lstChoices.Items.FindByValue(chkItem.Value)

            If item.Selected Then
                ' The same ListItem object moves across, keeping its Text and Value.
                lstSelected.Items.Add(item)
                lstChoices.Items.Remove(item)
            End If
        Next

        ' Nothing stays highlighted after the move, so clicking again at once moves nothing.
        For Each item In lstSelected.Items
            item.Selected = False
        Next
        lstChoices.ClearSelection()
    End Sub
    ''' <summary>
    ''' Clicking the delete button. the item ">>"
    ''' </summary>
    Public Sub btnDel_Click() Handles btnDel.Click

        'copy any selected from right to left
        'use "for" instead of "for each" since we are removing items
        'so list is changing
        For i As Integer = lstSelected.Items.Count - 1 To 0 Step -1
            ' The same reverse-order and first-match-by-value rules as in btnAdd_Click apply here.
            Dim chkItem As ListItem = lstSelected.Items(i)
            Dim item As ListItem = lstSelected.Items.FindByValue(chkItem.Value)

            If item.Selected Then
                lstChoices.Items.Add(item)
                lstSelected.Items.Remove(item)
            End If
        Next

        For Each item In lstChoices.Items
            item.Selected = False
        Next
        lstSelected.ClearSelection()
    End Sub
    ''' <summary>
    ''' Property 
    ''' </summary>
    Public Property TheChoices() As ListItemCollection
        Get
            Return objChoices
        End Get
        Set(ByVal Value As ListItemCollection)
            objChoices = Value
        End Set
    End Property
    ''' <summary>
    ''' gets the items of the right list, stores them in selected and returns them.
    ''' </summary>
    Public Property TheSelected() As ListItemCollection
        Get
            ' Built from the live right list on each read, not from the value given to the setter.
            Dim objReturn As New ListItemCollection
            For Each item As ListItem In lstSelected.Items
                objReturn.Add(item)
            Next
            Return objReturn
        End Get
        Set(ByVal Value As ListItemCollection)
            ' Only read in Page_Load, so a value set after Load does not show in this request.
            objSelected = Value
        End Set
    End Property
    Public Property TheSelectedValuesCSV() As String
        Get
            Dim strReturn As String
            strReturn = ""
            For Each strValue In TheSelected
                ' Values are joined with Chr(167) rather than a comma, so a value may itself
                ' contain commas. An empty right list gives "".
                strReturn += strValue.Value & Chr(167)
            Next
            If Right(strReturn, 1) = Chr(167) Then strReturn = Left(strReturn, Len(strReturn) - 1)
            Return strReturn
        End Get
        Set(ByVal Value As String)
            strTheSelectedValues = Value
        End Set
    End Property
    ''' <summary>
    ''' sets the height of a box(both left and right that are used in this control).
    ''' </summary>
    Public Property HeightOfBox() As String
        Get
            Return intHeight
        End Get
        Set(ByVal value As String)
            ' A value that CInt cannot parse throws InvalidCastException.
            intHeight = CInt(value)
        End Set
    End Property
    ''' <summary>
    ''' sets the width of a box(both left and right that are used in this control).
    ''' </summary>
    Public Property WidthOfBox() As String
        Get
            Return intWidth
        End Get
        Set(ByVal value As String)
            intWidth = CInt(value)
        End Set
    End Property
End Class
