Imports CYDAFEN.DAL
Imports CYDAFEN.Entities
Imports System.Web
Imports System.Web.UI.WebControls
''' <summary>
''' User control used to display two list boxes,one left one and right one and move items between the two.
''' This is very simillar to the other selector box except that when selecting a sub category
''' the main category above it is automatically selected
''' </summary>
Partial Public Class SelectorBoxCategory
    Inherits System.Web.UI.UserControl
    ''' <summary>
    ''' Defines variables 
    ''' </summary>
    Private objChoices As ListItemCollection
    Private objSelected As ListItemCollection
    Private strTheSelectedValues As String

    ''' <summary>
    ''' Unlike SelectorBox, no sizing is applied here. Items are appended on every Load when the
    ''' properties were set beforehand.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'If necessary load the left list
        If Not objChoices Is Nothing Then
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
    End Sub

    Public Sub btnAdd_Click() Handles btnAdd.Click
        'copy any selected left to right
        Dim intLastParentID As Integer
        ' Holds the parent ID of the main category added most recently in this click. Sub
        ' categories of the same parent that come one after another add it only once.
        intLastParentID = 0
        'use "for" instead of "for each" since we are removing items
        'so list is changing
        For i As Integer = lstChoices.Items.Count - 1 To 0 Step -1
            Dim chkItem As ListItem = lstChoices.Items(i)
            Dim item As ListItem = lstChoices.Items.FindByValue(chkItem.Value)

            If item.Selected Then
                ' An item whose value is already on the right is neither copied nor removed from
                ' the left.
                Dim chkSelected As ListItem = lstSelected.Items.FindByValue(chkItem.Value)
                If chkSelected Is Nothing Then
                    Dim objItemToAdd As New ListItem
                    objItemToAdd.Value = item.Value
                    ' A new ListItem is built with Chr(187) removed from its text, instead of
                    ' moving the original.
                    objItemToAdd.Text = Replace(item.Text, Chr(187), "")
                    objItemToAdd.Attributes.CssStyle.Add("padding-left", "10px")

                    'Check if the main category is selected
                    'if it is then make the object bold and italics
                    'if one of the sub categories is selected then remove the class
                    'set the value to the main category value so it forces the main category to be selected
                    'when saving as well as the sub selected
                    Dim strParentID As String
                    Dim objItemUnder As New ListItem
                    Dim arrCatPieces As Array
                    ' Every value must be "CategoryID,ParentCategoryID". Without a comma,
                    ' arrCatPieces(1) throws IndexOutOfRangeException, and a non-numeric parent
                    ' throws FormatException.
                    arrCatPieces = Split(chkItem.Value, ",")

                    ' A parent ID above 0 marks a sub category.
                    strParentID = Convert.ToInt32(arrCatPieces(1))
                    If strParentID > 0 Then
                        If Not intLastParentID = strParentID Then
                            Dim objDataMain As New dbMainCategory
                            Dim objEntMain As entmainCategory
                            ' The main category is added before the sub category, so it sits above
                            ' it on the right.
                            objEntMain = objDataMain.GetItem(CInt(strParentID))
                            objItemUnder.Value = objEntMain.CategoryID & "," & objEntMain.ParentCategoryID
                            objItemUnder.Text = Replace(objEntMain.CategoryName, Chr(187), "")
                            objItemUnder.Attributes.CssStyle.Add("font-style", "italic")
                            objItemUnder.Attributes.CssStyle.Add("font-weight", "bold")
                            ' A main category already on the right from an earlier click is not added again.
                            If lstSelected.Items.FindByValue(objItemUnder.Value) Is Nothing Then lstSelected.Items.Add(objItemUnder)
                            intLastParentID = CInt(strParentID)
                        End If
                    Else
                        If Convert.ToInt32(arrCatPieces(1)) = 0 Then
                            ' A main category (parent 0) loses the indent and is shown bold italic
                            ' instead.
                            objItemToAdd.Attributes.CssStyle.Clear()
                            objItemToAdd.Attributes.CssStyle.Add("font-style", "italic")
                            objItemToAdd.Attributes.CssStyle.Add("font-weight", "bold")
                            lstChoices.Items.Remove(item)
                        End If
                    End If
                    lstSelected.Items.Add(objItemToAdd)
                    ' Sub categories leave the left list here; main categories were removed above.
                    If Not strParentID = 0 Then
                        lstChoices.Items.Remove(item)
                    End If
                End If
            End If
            Dim ia As Integer
            ia = 0
            Dim arrTmp As Array
            ' ListItem attributes are not kept in view state, so every left item is restyled on
            ' each click, selected or not. Parent 0 gets bold italic, all others a 10px indent.
            arrTmp = Split(item.Value, ",")

            ia = Convert.ToInt32(arrTmp(1))
            If ia = 0 Then
                item.Attributes.CssStyle.Add("font-style", "italic")
                item.Attributes.CssStyle.Add("font-weight", "bold")
            Else
                item.Attributes.CssStyle.Add("padding-left", "10px")
            End If
        Next
        lstChoices.ClearSelection()
    End Sub
    Public Sub btnDel_Click() Handles btnDel.Click


        'copy any selected from right to left
        'use "for" instead of "for each" since we are removing items
        'so list is changing
        For i As Integer = lstSelected.Items.Count - 1 To 0 Step -1
            Dim chkItem As ListItem = lstSelected.Items(i)
            Dim item As ListItem = lstSelected.Items.FindByValue(chkItem.Value)

            Dim ia As Integer
            ia = 0
            Dim arrTmp As Array

            arrTmp = Split(item.Value, ",")
            ' Throws on a value without a comma, as in btnAdd_Click.
            ia = Convert.ToInt32(arrTmp(1))


            If item.Selected Then
                ' A selected main category returns to the left unless it is still there (it stays
                ' on the left when a sub category added it). Removing a sub category leaves its main
                ' category selected.
                If Not ia = 0 OrElse lstChoices.Items.FindByValue(item.Value) Is Nothing Then
                    lstChoices.Items.Add(item)
                End If
                lstSelected.Items.Remove(item)
            End If
            ' Right-list styles are set again because attributes are lost between postbacks.
            If ia = 0 Then
                item.Attributes.CssStyle.Add("font-style", "italic")
                item.Attributes.CssStyle.Add("font-weight", "bold")
            Else
                item.Attributes.CssStyle.Add("padding-left", "10px")
            End If
        Next
        For Each item In lstChoices.Items
            item.Selected = False
        Next
        lstSelected.ClearSelection()
        Dim ib As Integer
        ' The whole left list is restyled, both items just moved in and those already there.
        For i As Integer = lstChoices.Items.Count - 1 To 0 Step -1
            Dim chkItem As ListItem = lstChoices.Items(i)
            Dim item As ListItem = lstChoices.Items.FindByValue(chkItem.Value)

            ib = 0
            Dim arrTmp As Array

            arrTmp = Split(item.Value, ",")
            ib = Convert.ToInt32(arrTmp(1))
            If ib = 0 Then
                item.Attributes.CssStyle.Add("font-style", "italic")
                item.Attributes.CssStyle.Add("font-weight", "bold")
            Else
                item.Attributes.CssStyle.Add("padding-left", "10px")
            End If
        Next
    End Sub
    Public Property TheChoices() As ListItemCollection
        Get
            Return objChoices
        End Get
        Set(ByVal Value As ListItemCollection)
            objChoices = Value
        End Set
    End Property
    Public Property TheSelected() As ListItemCollection
        Get
            Dim objReturn As New ListItemCollection
            For Each item As ListItem In lstSelected.Items
                objReturn.Add(item)
            Next
            Return objReturn
        End Get
        Set(ByVal Value As ListItemCollection)
            objSelected = Value
        End Set
    End Property
    Public Property TheSelectedValuesCSV() As String
        Get
            Dim strReturn As String
            strReturn = ""
            For Each strValue In TheSelected
                ' Joined with Chr(167) because each value holds a comma. For example, "4,0" and
                ' "9,4" become "4,0" & Chr(167) & "9,4".
                strReturn += strValue.Value & Chr(167)
            Next
            If Right(strReturn, 1) = Chr(167) Then strReturn = Left(strReturn, Len(strReturn) - 1)
            Return strReturn
        End Get
        Set(ByVal Value As String)
            strTheSelectedValues = Value
        End Set
    End Property
End Class
