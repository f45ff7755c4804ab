' Loads custom action definitions from an XML file into a list view, lets the user add, change and
' delete them, and writes the list back to the same file when OK is pressed. Each row holds a name
' as its text plus three subitems: command line, arguments and target. The NoActionsDefined flag
' marks when the list shows only a placeholder row, and the load, add, delete and selection
' handlers keep it in step. OK reads the flag to decide between writing the file through a DataSet
' and deleting it. Cancel writes nothing, so edits persist only through OK.
Option Strict On
Imports System.IO
Imports System.Xml

Public Class ManageCustomActions
    Dim AppDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    ''' <summary>
    ''' Also means the list holds only the placeholder row; adding an action clears it.
    ''' </summary>
    Dim NoActionsDefined As Boolean 'True if no actions defined
    Dim Target As String

    Private Sub ManageCustomActions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.ManagePC

        lv_CAItems.Items.Clear()
        ' An existing file with no CustomAction nodes leaves the list empty and the flag False, so
        ' no placeholder row is added.
        If File.Exists(NewMainForm.CustomActionXMLFile) Then 'We have a config file
            Dim CustomActionXmlDoc As New XmlDocument()
            CustomActionXmlDoc.Load(NewMainForm.CustomActionXMLFile)
            ' Get a nodelist object with all of the "CustomAction" nodes.
            Dim nodelist As XmlNodeList = CustomActionXmlDoc.SelectNodes("/CustomActions/CustomAction")
            If nodelist.Count > 0 Then
                For Each onenode As XmlNode In nodelist
                    ' Children are read by position, not by element name: child 0 becomes the row
                    ' text and children 1 to 3 the subitems, matching the column order OK writes
                    ' them in.
                    ListViewHandler.AddListViewItem(lv_CAItems, _
                    onenode.ChildNodes.Item(0).InnerText, _
                    New String() {onenode.ChildNodes.Item(1).InnerText, onenode.ChildNodes.Item(2).InnerText, onenode.ChildNodes.Item(3).InnerText})
                Next
                btn_ChangeCA.Enabled = True
                btn_DeleteCA.Enabled = True
            End If
        Else 'No Customactions defined
            ListViewHandler.AddListViewItem(lv_CAItems, "No Custom Actions defined", String.Empty)
            NoActionsDefined = True
        End If
        ListViewHandler.AutoSizeColumns(lv_CAItems)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' While only the placeholder row is shown, the file is not written, so the placeholder
        ' never becomes a saved action; a file left from deleted actions is removed.
        If NoActionsDefined = False Then
            Dim dsCustomActions As New DataSet
            dsCustomActions.Locale = Globalization.CultureInfo.InvariantCulture
            dsCustomActions.DataSetName = "CustomActions"
            Dim dtCustomActions As DataTable = Nothing
            ' A new DataSet has no tables, so this test always passes and the table is created.
            If dsCustomActions.Tables("CustomAction") Is Nothing Then
                dtCustomActions = dsCustomActions.Tables.Add("CustomAction")
            End If
            With dtCustomActions.Columns
                ' Each column header's Name becomes an element name inside every CustomAction
                ' element, and the DataSet and table names give the /CustomActions/CustomAction
                ' path that Load selects.
                For Each col As ColumnHeader In lv_CAItems.Columns
                    .Add(col.Name)
                Next
            End With

            For Each item As ListViewItem In lv_CAItems.Items
                Dim newRow As DataRow = dtCustomActions.NewRow()
                With newRow
                    Dim ii As Integer
                    ' SubItems(0) is the item's own text, so index ii fills column ii; a row of
                    ' name, command line, arguments and target fills columns 0 to 3.
                    For ii = 0 To item.SubItems.Count - 1 '.Subitems
                        .Item(ii) = item.SubItems(ii).Text
                    Next
                End With
                dtCustomActions.Rows.Add(newRow)
            Next
            ' WriteXml overwrites the file with one CustomAction element per list row.
            dsCustomActions.WriteXml(NewMainForm.CustomActionXMLFile)
        ElseIf File.Exists(NewMainForm.CustomActionXMLFile) Then
            File.Delete(NewMainForm.CustomActionXMLFile)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btn_NewAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_NewAction.Click
        Dim newCustomAction As New New_Custom_Action
        newCustomAction.Text = "Define New Custom Action"
        If newCustomAction.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The first action added replaces the placeholder row rather than sitting beside it.
            If NoActionsDefined = True Then
                lv_CAItems.Items.Clear()
            End If
            NoActionsDefined = False
            ' The target is stored as the text "Local" or "Remote" in the fourth column, which
            ' Change compares case-insensitively.
            If newCustomAction.radio_Local.Checked = True Then
                Target = "Local"
            Else
                Target = "Remote"
            End If
            ListViewHandler.AddListViewItem(lv_CAItems, _
                newCustomAction.txt_CAName.Text, _
                New String() {newCustomAction.txt_CACommandLine.Text, newCustomAction.txt_Arguments.Text, Target})
            btn_ChangeCA.Enabled = True
            btn_DeleteCA.Enabled = True
            MessageBox.Show("Custom Action created succesfully", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ListViewHandler.AutoSizeColumns(lv_CAItems)
    End Sub

    Private Sub btn_DeleteCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DeleteCA.Click
        ' Only Yes deletes; No and Cancel both leave the list unchanged.
        If MessageBox.Show("Delete all selected Custom Action? ", "Delete", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each item As ListViewItem In lv_CAItems.SelectedItems
                lv_CAItems.Items.Remove(item)
            Next
            ' Emptying the list restores the placeholder and the flag, so OK then removes the file.
            If lv_CAItems.Items.Count = 0 Then 'last
                btn_ChangeCA.Enabled = False
                btn_DeleteCA.Enabled = False
                ListViewHandler.AddListViewItem(lv_CAItems, "No Custom Actions defined", String.Empty)
                NoActionsDefined = True
            End If
        End If
    End Sub

    Private Sub btn_ChangeCA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ChangeCA.Click
        ' Everything below reads SelectedItems(0), so nothing happens without a selection.
        If lv_CAItems.SelectedItems.Count = 0 Then Return
        Dim newCustomAction As New New_Custom_Action
        newCustomAction.Text = "Modify Custom Action"
        newCustomAction.txt_CAName.Text = lv_CAItems.SelectedItems(0).Text
        newCustomAction.txt_CACommandLine.Text = lv_CAItems.SelectedItems(0).SubItems(1).Text
        newCustomAction.txt_Arguments.Text = lv_CAItems.SelectedItems(0).SubItems(2).Text
        ' Any target text other than LOCAL, in any case, opens the dialog with Remote checked.
        If lv_CAItems.SelectedItems(0).SubItems(3).Text.ToUpper = "LOCAL" Then
            newCustomAction.radio_Local.Checked = True
            newCustomAction.radio_Remote.Checked = False
        Else
            newCustomAction.radio_Local.Checked = False
            newCustomAction.radio_Remote.Checked = True
        End If
        If newCustomAction.ShowDialog = Windows.Forms.DialogResult.OK Then
            If newCustomAction.radio_Local.Checked = True Then
                Target = "Local"
            Else
                Target = "Remote"
            End If
            ' The first selected row is edited in place; the file changes only when OK later
            ' writes the list.
            lv_CAItems.SelectedItems(0).Text = newCustomAction.txt_CAName.Text
            lv_CAItems.SelectedItems(0).SubItems(1).Text = newCustomAction.txt_CACommandLine.Text
            lv_CAItems.SelectedItems(0).SubItems(2).Text = newCustomAction.txt_Arguments.Text
            lv_CAItems.SelectedItems(0).SubItems(3).Text = Target
            MessageBox.Show("Custom Action modified succesfully", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ListViewHandler.AutoSizeColumns(lv_CAItems)
    End Sub

    Private Sub lv_CAItems_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lv_CAItems.ItemSelectionChanged
        ' Change edits only SelectedItems(0), so it is disabled while several rows are selected,
        ' and while only the placeholder row is shown.
        If lv_CAItems.SelectedItems.Count > 1 Then
            btn_ChangeCA.Enabled = False
        Else
            ' With zero or one row selected, Change is enabled only when real actions are listed.
            btn_ChangeCA.Enabled = Not NoActionsDefined
        End If
    End Sub
End Class
