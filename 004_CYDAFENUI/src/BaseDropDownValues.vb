' Base user control whose protected helpers fill DropDownList controls from lists returned by
' dbMainDropDownFunctions.GetDropDownValues, each helper picking its list by a numeric key.
' Derived controls pass in the control or repeater item that holds the target list. Items are
' appended and never cleared, so each call adds another full set.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CYDAFEN.DAL
Imports CYDAFEN.Entities

Public Class BaseDropDownValues
    Inherits System.Web.UI.UserControl

    Protected Sub BindTitleDropDownValues(ByVal userControl As UserControl)

        Dim dbFunctions As New dbMainDropDownFunctions
        Dim returnedList As List(Of entMainDropDown)
        Dim lstTitle As DropDownList = userControl.FindControl("lstTitle")

        returnedList = dbFunctions.GetDropDownValues(1)

        ' The placeholder with an empty value goes first, so the list starts with no real value
        ' chosen.
        lstTitle.Items.Add(New ListItem("Please Select..", ""))

        For Each mItem As entMainDropDown In returnedList
            lstTitle.Items.Add(New ListItem(mItem.TextDisplay, mItem.DropDownValue))
        Next

    End Sub

    Protected Sub BindBillingCountryDropDownValues(ByVal userControl As UserControl, ByVal listControl As String)

        Dim dbFunctions As New dbMainDropDownFunctions
        Dim returnedList As List(Of entMainDropDown)
        Dim drpDownList As DropDownList = userControl.FindControl(listControl)

        returnedList = dbFunctions.GetDropDownValues(2)

        drpDownList.Items.Add(New ListItem("Please Select..", ""))
        For Each mItem As entMainDropDown In returnedList
            drpDownList.Items.Add(New ListItem(mItem.TextDisplay, mItem.DropDownValue))
        Next

    End Sub

    Protected Sub BindQuantityDropDownValues(ByVal e As RepeaterItemEventArgs, ByVal listControl As String, ByVal quantityOrder As Integer, ByVal inStock As Integer)

        Dim dbFunctions As New dbMainDropDownFunctions
        Dim returnedList As List(Of entMainDropDown)
        ' The list is found by a fixed ID inside the repeater item, and no placeholder is added
        ' here.
        Dim drpDownList As DropDownList = e.Item.FindControl("ddlCourseQuantity")

        returnedList = dbFunctions.GetDropDownValues(6)

        Dim i As Integer = 0

        For Each mItem As entMainDropDown In returnedList

            i = i + 1

            If mItem.DropDownValue = quantityOrder Then
                drpDownList.Items.Add(New ListItem(mItem.TextDisplay, mItem.DropDownValue))
                drpDownList.Items.FindByValue(quantityOrder).Selected = True
            Else
                drpDownList.Items.Add(New ListItem(mItem.TextDisplay, mItem.DropDownValue))
            End If

            ' Stops once inStock items have been added. With inStock 3, only the first three
            ' entries appear. A count of zero or less never matches, so every entry is added.
            If i = inStock Then
                Exit For
            End If
        Next

    End Sub

End Class
