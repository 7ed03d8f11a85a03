' Fills ASP.NET ListItemCollections for select boxes from stored procedures on the database named
' by the shared connection-string key. Each query method creates its own Database, adds parameters
' to a stored-procedure command, reads rows into ListItems, closes the reader and disposes the
' command in Finally. GetChoices builds the full option list, and GetSelected then moves matching
' entries out of that list into its result, so the choices must be built first. The category
' methods build parent-and-child lists: GetChoicesAssignCategories goes one level deep through
' dbMainCategory, while GetChoicesCategories recurses to any depth. Exceptions are rethrown to the
' caller.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports CYDAFEN.Entities
Imports System.Web.UI.WebControls

Public Class dbMainSelectorBox
    ''' <summary>
    ''' Holds the select box width, 200 until the Width property sets it.
    ''' </summary>
    Private intWidth As Integer = 200
    ''' <summary>
    ''' Shared key passed to DatabaseFactory.CreateDatabase by every query method, so all queries
    ''' use the same configured connection.
    ''' </summary>
    Private Shared strMainConnString As String = "MainConnString"

    ''' <summary>
    ''' Table and field names go to MainAdminGetChoices as string parameters. The procedure's result
    ''' shape sets which columns become value and text.
    ''' </summary>
    Public Function GetChoices(ByVal AllOptionsTableName As String, ByVal TableNameIDFieldName As String, ByVal FieldNameOfDisplayText As String, Optional ByVal strWHEREClause As String = "") As ListItemCollection
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim items As New ListItemCollection

        Dim objCommand As DbCommand
        Dim dataReader As IDataReader

        Try
            objCommand = db.GetStoredProcCommand("MainAdminGetChoices")

            With db
                .AddInParameter(objCommand, "AllOptionsTableName", DbType.String, AllOptionsTableName)
                .AddInParameter(objCommand, "TableNameIDFieldName", DbType.String, TableNameIDFieldName)
                .AddInParameter(objCommand, "FieldNameOfDisplayText", DbType.String, FieldNameOfDisplayText)
                ' When no WHERE clause is given, the empty default is still sent as the parameter.
                .AddInParameter(objCommand, "WHEREClause", DbType.String, strWHEREClause)


                dataReader = .ExecuteReader(objCommand)
            End With

            While dataReader.Read()
                Dim item As New ListItem()
                ' Column 0 becomes the value and column 1 the text, so the procedure must return
                ' the ID first and the display text second.
                item.Value = Convert.ToString(dataReader(0))
                item.Text = Convert.ToString(dataReader(1))
                items.Add(item)
            End While

            dataReader.Close()

            Return items

        Catch ex As Exception
            Throw ex
        Finally
            ' Runs after a return and after a rethrow, so the command is disposed either way.
            If Not objCommand Is Nothing Then objCommand.Dispose()
        End Try
    End Function

    ''''GetChoices for categories
    Public Function GetChoicesAssignCategories(ByVal strWHEREclause As String, ByVal strORDERBYclause As String) As ListItemCollection
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim items As New ListItemCollection

        Dim objCommand As DbCommand
        Dim dataReader As IDataReader

        Try
            objCommand = db.GetStoredProcCommand("MainAdminCategoryGetAll")

            With db
                .AddInParameter(objCommand, "WHEREclause", DbType.String, strWHEREclause)
                .AddInParameter(objCommand, "ORDERBYclause", DbType.String, strORDERBYclause)

                dataReader = .ExecuteReader(objCommand)
            End With

            While dataReader.Read()
                Dim item As New ListItem()
                ' The value joins column 0 and column 3 with a comma, for example ID 12 with 0 in
                ' column 3 gives "12,0". Sub items use the same ID,parent form.
                item.Value = Convert.ToString(dataReader(0) & "," & dataReader(3))
                item.Text = Convert.ToString(dataReader(1))
                ' Italic bold marks top-level rows so they stand apart from the indented sub items
                ' added after them.
                item.Attributes.CssStyle.Add("font-style", "italic")
                item.Attributes.CssStyle.Add("font-weight", "bold")
                items.Add(item)

                ''Now add subitems
                Dim objMainCategory As New dbMainCategory()
                Dim objsubItems As List(Of entmainCategory)

                ' Loads the direct children of the current top-level row while the outer reader is
                ' still open. The second filter drops CategoryIDs 4 and 5 and sorts by name. Only
                ' one level of children is added.
                objsubItems = objMainCategory.GetAll(" AND ParentCategoryID = " & Convert.ToInt32(dataReader(0)), " AND ( CategoryID <> 4 AND CategoryID <> 5)  ORDER BY CategoryName ASC")

                For Each objsubItem As entmainCategory In objsubItems
                    Dim subItem As New ListItem()
                    ' For example, child 15 under parent 12 gets the value "15,12" and a 10px left
                    ' indent.
                    subItem.Value = objsubItem.CategoryID & "," & objsubItem.ParentCategoryID
                    subItem.Text = objsubItem.CategoryName
                    subItem.Attributes.CssStyle.Add("padding-left", "10px")
                    items.Add(subItem)
                Next
            End While

            dataReader.Close()

            Return items

        Catch ex As Exception
            Throw ex
        Finally
            If Not objCommand Is Nothing Then objCommand.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Runs MainAdminGetSelected for intID and returns the rows that also exist in objChoices. Each
    ''' match is removed from objChoices, so afterwards objChoices holds only the unselected
    ''' options.
    ''' </summary>
    Public Function GetSelected(ByVal LinkTableName As String, ByVal LinkTableNameIDFieldName As String, ByVal IDFieldToCompareAgainstChoicesSelectBox As String, ByVal FieldToCompareToTheID As String, ByVal intID As Integer, ByRef objChoices As ListItemCollection, ByVal AllOptionsTableName As String, ByVal TableNameIDFieldName As String, ByVal FieldNameOfDisplayText As String) As ListItemCollection
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim items As New ListItemCollection

        Dim objCommand As DbCommand
        Dim dataReader As IDataReader

        Try
            objCommand = db.GetStoredProcCommand("MainAdminGetSelected")

            With db
                .AddInParameter(objCommand, "LinkTableName", DbType.String, LinkTableName)
                .AddInParameter(objCommand, "LinkTableNameIDFieldName", DbType.String, LinkTableNameIDFieldName)
                .AddInParameter(objCommand, "FieldToCompareToTheID", DbType.String, FieldToCompareToTheID)
                .AddInParameter(objCommand, "IDFieldToCompareAgainstChoicesSelectBox", DbType.String, IDFieldToCompareAgainstChoicesSelectBox)
                .AddInParameter(objCommand, "TheID", DbType.Int32, intID)
                .AddInParameter(objCommand, "AllOptionsTableName", DbType.String, AllOptionsTableName)
                .AddInParameter(objCommand, "TableNameIDFieldName", DbType.String, TableNameIDFieldName)
                .AddInParameter(objCommand, "FieldNameOfDisplayText", DbType.String, FieldNameOfDisplayText)
                dataReader = .ExecuteReader(objCommand)
            End With

            ''''WE MUST BE SURE THAT THE FIELD THAT COMES IN DB 0 or 1 MATCHES THE ONE IN THE 2 PARAM
            While dataReader.Read()
                ' Column 1 is trimmed before lookup, so stray spaces from the database still
                ' match. Rows with no match in objChoices are skipped.
                If objChoices.FindByValue(Convert.ToString(dataReader(1)).Trim) IsNot Nothing Then
                    Dim item As New ListItem()
                    item.Text = objChoices.FindByValue(Convert.ToString(dataReader(1)).Trim).Text
                    item.Value = objChoices.FindByValue(Convert.ToString(dataReader(1)).Trim).Value
                    items.Add(item)
                    ' ListItem equality compares text and value, so this copy removes the original
                    ' entry. A duplicate row later finds nothing and is skipped.
                    objChoices.Remove(item)
                End If
            End While

            dataReader.Close()

            Return items

        Catch ex As Exception
            Throw ex
        Finally
            If Not objCommand Is Nothing Then objCommand.Dispose()
        End Try
    End Function

    ''prepare list of Categories
    Public Function GetChoicesCategories() As ListItemCollection
        ' The whole category tree is flattened into one list in depth-first order.
        Dim objListItems As New ListItemCollection()

        Try
            ' Parent ID 0 with depth 0 starts at the top-level categories, which get no prefix
            ' marks.
            GetRows(0, 0, objListItems)

            Return objListItems
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Adds each child row of intParentCategoryID and then recurses into that child, so every
    ''' category is followed directly by its own descendants. Recursion stops at categories that
    ''' return no rows. Each level opens its own reader while its caller's reader is still open.
    ''' </summary>
    Private Sub GetRows(ByVal intParentCategoryID As Integer, ByVal intDepth As Integer, ByRef objListCollection As ListItemCollection)
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)

        Dim objCommand As DbCommand
        Dim dataReader As IDataReader

        Try
            objCommand = db.GetStoredProcCommand("MainAdminGetChoicesCategories")

            With db
                ' The integer parent ID is passed with DbType.String, so its conversion is left to
                ' the provider.
                .AddInParameter(objCommand, "ParentCategoryID", DbType.String, intParentCategoryID)

                dataReader = .ExecuteReader(objCommand)
            End With

            While dataReader.Read()
                Dim item As New ListItem()

                item.Value = Convert.ToString(dataReader("CategoryID"))
                item.Text = AddInset(intDepth) & Convert.ToString(dataReader(1))

                ' The item is added before the recursive call, so a parent always appears above
                ' its children.
                objListCollection.Add(item)

                ''Recursive call here
                GetRows(CInt(dataReader("CategoryID")), intDepth + 1, objListCollection)
            End While

            dataReader.Close()

        Catch ex As Exception
            Throw ex
        Finally
            If Not objCommand Is Nothing Then objCommand.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Builds the text prefix for a tree row: one Chr(187) character per depth level, then a space.
    ''' Depth 2 gives two such characters and a space. Depth 0 gives just the space.
    ''' </summary>
    Private Function AddInset(ByVal intDepth As Integer) As String
        Dim strOutput As String = ""

        For x As Integer = 1 To intDepth
            strOutput &= Chr(187)
        Next

        strOutput &= " "

        Return strOutput
    End Function

    ''' <summary>
    ''' Like GetSelected, but it matches on column 2 without trimming, and it leaves objChoices
    ''' unchanged. A selected ID returned twice is therefore added twice.
    ''' </summary>
    Public Function GetSelectedCategories(ByVal strTableName As String, ByVal strFieldname As String, ByVal strFieldnameLookingAt As String, ByVal intID As Integer, ByRef objChoices As ListItemCollection) As ListItemCollection
        Dim db As Database = DatabaseFactory.CreateDatabase(strMainConnString)
        Dim items As New ListItemCollection

        Dim objCommand As DbCommand
        Dim dataReader As IDataReader

        Try
            objCommand = db.GetStoredProcCommand("MainAdminGetSelectedCategories")

            With db
                .AddInParameter(objCommand, "TableName", DbType.String, strTableName)
                .AddInParameter(objCommand, "FieldName", DbType.String, strFieldname)
                .AddInParameter(objCommand, "FieldNameLookingAt", DbType.String, strFieldnameLookingAt)
                .AddInParameter(objCommand, "TheID", DbType.Int32, intID)

                dataReader = .ExecuteReader(objCommand)
            End With

            While dataReader.Read()
                ' Only rows whose column 2 value exists in objChoices are added. The copy takes
                ' its text and value from that choice, not from the row.
                If objChoices.FindByValue(Convert.ToString(dataReader(2))) IsNot Nothing Then
                    Dim item As New ListItem()
                    item.Text = objChoices.FindByValue(Convert.ToString(dataReader(2))).Text
                    item.Value = objChoices.FindByValue(Convert.ToString(dataReader(2))).Value
                    items.Add(item)
                End If
            End While

            dataReader.Close()

            Return items

        Catch ex As Exception
            Throw ex
        Finally
            If Not objCommand Is Nothing Then objCommand.Dispose()
        End Try
    End Function

    ''' <summary>Gets or sets the width for the option selectbox</summary>
    Public Property Width As Integer
        Get
            Return intWidth
        End Get
        Set(ByVal value As Integer)
            intWidth = value
        End Set
    End Property


End Class
