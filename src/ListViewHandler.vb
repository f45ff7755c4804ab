' Builds and fills the main form's list views, sorts them by column, and saves them to and reloads
' them from one XML file per scanned computer. Column headers are added only while a list view has
' no columns, so they survive repeated fills; ClearAllListViews empties most views, columns
' included, so the next fill adds them again. Export copies list rows into tables of the form's
' shared DataSet and then writes that whole DataSet to comp_<computer>.xml in the configured
' folder. The reload routines read such tables back into items, keeping each row's image key.
' Column clicks go to SortListView, which picks a ListViewItemComparer whose type depends on the
' view and the column.
Imports System.Globalization

Public NotInheritable Class ListViewHandler

    ''' <summary>
    ''' The private constructor keeps the class from being instantiated, so its members are used
    ''' only as Shared calls.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "Add Listview Column Headers"

    ''' <summary>
    ''' Each array's order sets the column index that SortListView relies on, e.g. index 2 of the
    ''' processes view is the process ID. Views that already have columns keep them, because
    ''' AddColumnHeaders adds headers only to an empty column set.
    ''' </summary>
    Public Shared Sub AddListViewColumns()
        ' This sub creates the column headers
        ' It's easier to add them in code.
        ' This is ok for NON-Tooltipped listviews.

        Dim llist_Summary() As String = {"Property", "Value"}
        Dim llist_Services() As String = {"Service Name", "Display Name", "State", "Start Mode", "Account", "File Name", "Description"}
        Dim llist_Processes() As String = {"Process Name", "Process File Path", "Process ID", "Used Memory (KB)", "Used Swap (KB)"}
        Dim llist_Updates() As String = {"Update Description", "Hotfix ID", "Install Date"}
        Dim llist_Env() As String = {"Variable Name", "Value", "UserName", "Scope"}
        Dim llist_Software() As String = {"Program Name", "Version", "Publisher", "Installation Path", "Uninstall String", "Quiet Uninstall String"}
        Dim llist_Users() As String = {"Group Membership"}
        Dim llist_Codecs() As String = {"Codec Name", "Version", "Description", "Type", "Install Date"}
        Dim llist_Disks() As String = {"Name", "Type", "Volume Name", "Size", "FreeSpace", "File System", "Status", "Serial Number"}
        Dim llist_Startup() As String = {"Name", "Command", "Location", "User"}
        Dim llist_GPO() As String = {"Name", "Type", "Access Denied", "ID", "Path"}


        AddColumnHeaders(llist_Summary, NewMainForm.lv_Summary)
        AddColumnHeaders(llist_Services, NewMainForm.lv_Services)
        AddColumnHeaders(llist_Processes, NewMainForm.lv_Processes)
        AddColumnHeaders(llist_Updates, NewMainForm.lv_Updates)
        AddColumnHeaders(llist_Env, NewMainForm.lv_Env)
        AddColumnHeaders(llist_Software, NewMainForm.lv_Software)
        AddColumnHeaders(llist_Users, NewMainForm.lv_UsersGroups)
        AddColumnHeaders(llist_Codecs, NewMainForm.lv_Codecs)
        AddColumnHeaders(llist_Disks, NewMainForm.lv_Disks)
        AddColumnHeaders(llist_Startup, NewMainForm.lv_Startup)
        AddColumnHeaders(llist_GPO, NewMainForm.lv_GPO)

    End Sub

    ''' <summary>
    ''' Each click flips the direction; a view that starts with Sorting set to None becomes
    ''' Ascending on its first click. A new comparer is built on every click, and the comparer reads
    ''' the view's Sorting to choose ascending or descending, so the flip has to come before the
    ''' sorter is set.
    ''' </summary>
    Public Shared Sub SortListView(ByVal lv As ListView, ByVal col As ColumnClickEventArgs)
        With lv
            If .Sorting = SortOrder.Ascending Then
                .Sorting = SortOrder.Descending
            Else
                .Sorting = SortOrder.Ascending
            End If

            ' Views not named below, such as lv_GPO, fall to Case Else and sort every column as
            ' text.
            Select Case .Name.ToLower(CultureInfo.CurrentCulture)
                Case "lv_summary", "lv_services", "lv_env", "lv_usersgroups", "lv_startup", "lv_software"
                    .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.String)
                Case "lv_processes"
                    Select Case col.Column
                        ' Columns 2, 3 and 4 are the process ID and the two memory figures, so
                        ' they sort by value: 9 comes before 10, whereas as text "10" comes before
                        ' "9".
                        Case 2, 3, 4
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.Integer)
                        Case Else
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.String)
                    End Select
                Case "lv_updates"
                    Select Case col.Column
                        Case 2
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.[Date])
                        Case Else
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.String)
                    End Select
                Case "lv_codecs"
                    Select Case col.Column
                        ' The version column sorts as a whole number; a value like "1.2" fails
                        ' Integer.TryParse, and the comparer then falls back to a text compare.
                        Case 1
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.Integer)
                        Case 4
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.DateTime)
                        Case Else
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.String)
                    End Select
                Case "lv_disks"
                    Select Case col.Column
                        ' Size and free space sort as numbers only when both cells hold plain
                        ' integers.
                        Case 3, 4
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.Integer)
                        Case Else
                            .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.String)
                    End Select
                Case Else
                    .ListViewItemSorter = New ListViewItemComparer(col.Column, ListViewColumnDataType.String)
            End Select
        End With
    End Sub

#End Region

#Region "Add Listview Items"
    ''' <summary>
    ''' Takes exactly one sub-item; a call with a name and one value binds here rather than to the
    ''' ParamArray overload below.
    ''' </summary>
    Public Shared Sub AddListViewItem(ByVal lv As ListView, ByVal lvi_name As String, ByVal Subitem As String)

        Dim lvi As New ListViewItem(lvi_name)

        With lvi
            ' With UseItemStyleForSubItems off, each sub-item keeps its own font and colours
            ' instead of copying the item's.
            .UseItemStyleForSubItems = False
            .IndentCount = 1
            .SubItems.Add(Subitem)
        End With
        Non_Form_Routines.WriteLog("Adding " & lvi_name & " to " & lv.Name)
        lv.Items.Add(lvi)

    End Sub
    ''' <summary>
    ''' Adds one sub-item per extra argument, in order, so the argument order must match the view's
    ''' column order; with no extra arguments the item has only its name.
    ''' </summary>
    Public Shared Sub AddListViewItem(ByVal lv As ListView, ByVal lvi_name As String, ByVal ParamArray Subitems() As String)

        Dim lvi As New ListViewItem(lvi_name)
        With lvi
            .UseItemStyleForSubItems = False
            .IndentCount = 1
            For i As Integer = Subitems.GetLowerBound(0) To Subitems.GetUpperBound(0)
                .SubItems.Add(Subitems(i))
            Next
        End With

        Non_Form_Routines.WriteLog("Adding " & lvi_name & " to " & lv.Name)
        lv.Items.Add(lvi)

    End Sub

    ''' <summary>
    ''' Adds a bare item with an icon chosen by image-list index and no sub-items.
    ''' </summary>
    Public Shared Sub AddListViewItem(ByVal lv As ListView, ByVal lvi_icon As Integer, ByVal lvi_name As String)

        Dim lvi As New ListViewItem(lvi_name, lvi_icon)

        With lvi
            .UseItemStyleForSubItems = False
            .IndentCount = 1
        End With

        Non_Form_Routines.WriteLog("Adding " & lvi_name & " to " & lv.Name)
        lv.Items.Add(lvi)

    End Sub
    ''' <summary>
    ''' Puts the item into the list view first and then into the group; a group only shows an item
    ''' that also belongs to the view's Items.
    ''' </summary>
    Public Shared Sub AddListViewItem(ByVal lv As ListView, ByVal lvi_icon As String, ByVal lvg As ListViewGroup, ByVal lvi_name As String, ByVal ParamArray Subitems() As String)

        Dim lvi As New ListViewItem(lvi_name, lvi_icon)

        With lvi
            .UseItemStyleForSubItems = False
            .IndentCount = 1
            For i As Integer = Subitems.GetLowerBound(0) To Subitems.GetUpperBound(0)
                .SubItems.Add(Subitems(i))
            Next
        End With

        lv.Items.Add(lvi)
        Non_Form_Routines.WriteLog("Adding " & lvi_name & " to " & lv.Name)

        lvg.Items.Add(lvi)
        Non_Form_Routines.WriteLog("Adding " & lvi_name & " to lvGroup " & lvg.Name)
    End Sub

    ''' <summary>
    ''' Unlike the overloads above, leaves IndentCount at its default; the icon is looked up by
    ''' image key.
    ''' </summary>
    Public Shared Sub AddListViewItem(ByVal lv As ListView, ByVal lvi_icon As String, ByVal lvi_name As String, ByVal ParamArray Subitems() As String)

        Dim lvi As New ListViewItem(lvi_name, lvi_icon)

        With lvi
            .UseItemStyleForSubItems = False
            For i As Integer = Subitems.GetLowerBound(0) To Subitems.GetUpperBound(0)
                .SubItems.Add(Subitems(i))
            Next
        End With

        Non_Form_Routines.WriteLog("Adding " & lvi_name & " to " & lv.Name)
        lv.Items.Add(lvi)

    End Sub
    ''' <summary>
    ''' The same as the previous overload, but the icon is chosen by image-list index instead of by
    ''' key.
    ''' </summary>
    Public Shared Sub AddListViewItem(ByVal lv As ListView, ByVal lvi_icon As Integer, ByVal lvi_name As String, ByVal ParamArray Subitems() As String)

        Dim lvi As New ListViewItem(lvi_name, lvi_icon)

        With lvi
            .UseItemStyleForSubItems = False
            For i As Integer = Subitems.GetLowerBound(0) To Subitems.GetUpperBound(0)
                .SubItems.Add(Subitems(i))
            Next
        End With

        Non_Form_Routines.WriteLog("Adding " & lvi_name & " to " & lv.Name)
        lv.Items.Add(lvi)

    End Sub
    ''' <summary>
    ''' Since UseItemStyleForSubItems is False, setting ForeColor on the item colours only the first
    ''' cell, not the sub-items.
    ''' </summary>
    Public Shared Sub AddListViewItem(ByVal lv As ListView, ByVal lvi_icon As String, ByVal TextColor As Color, ByVal lvi_name As String, ByVal ParamArray Subitems() As String)

        Dim lvi As New ListViewItem(lvi_name, lvi_icon)

        With lvi
            .UseItemStyleForSubItems = False
            For i As Integer = Subitems.GetLowerBound(0) To Subitems.GetUpperBound(0)
                .SubItems.Add(Subitems(i))
            Next

            .ForeColor = TextColor
        End With

        Non_Form_Routines.WriteLog("Adding " & lvi_name & " to " & lv.Name)
        lv.Items.Add(lvi)

    End Sub
#End Region

#Region "Other Routines: Column Headers"

    ''' <summary>
    ''' Does nothing if the view already has columns, so calling it again never duplicates headers.
    ''' Headers get only their Text set, not a Name.
    ''' </summary>
    Public Shared Sub AddColumnHeaders(ByVal headers() As String, ByVal lv As ListView)

        If lv.Columns.Count = 0 Then
            ' Let's add the column headers
            For i As Integer = headers.GetLowerBound(0) To headers.GetUpperBound(0)
                Dim c As New ColumnHeader
                c.Text = headers(i)
                lv.Columns.Add(c)
            Next

            For Each hdr As ColumnHeader In lv.Columns
                ' A width of -2 makes WinForms size each column to fit its header text.
                hdr.Width = -2
            Next
        End If
    End Sub
#End Region

#Region "Other Routines: Create ListViewGroup"

    ''' <summary>
    ''' Returns the group already in the view if one with the key "lvg_"+groupname exists, otherwise
    ''' adds the new group; calling it twice with one name still gives a single group.
    ''' </summary>
    Public Shared Function CreateGroup(ByVal groupname As String, ByVal lv As ListView) As ListViewGroup
        Dim lvg As New ListViewGroup(groupname, HorizontalAlignment.Left)
        With lvg
            .Name = "lvg_" & groupname
            .Header = groupname
        End With

        ' Looking up a missing key returns Nothing, which is the test for whether the group
        ' already exists.
        If lv.Groups.Item(lvg.Name) Is Nothing Then
            lv.Groups.Add(lvg)
        Else
            lvg = lv.Groups.Item(lvg.Name)
        End If
        Return lvg
    End Function
#End Region

#Region "AutoSize All Columns"
    ''' <summary>
    ''' Resizes to the header text rather than to the cell contents, the same sizing
    ''' AddColumnHeaders gives with width -2.
    ''' </summary>
    Public Shared Sub AutoSizeColumns(ByVal lv As ListView)
        For i As Integer = 0 To lv.Columns.Count - 1
            lv.Columns.Item(i).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        Next
    End Sub
#End Region

#Region "Export / Reload Listview from XMLFiles"
    ''' <summary>
    ''' Fills lv from the table named tblname; if the DataSet has no such table nothing is added.
    ''' Existing items are not cleared, so the caller must clear the view first to avoid duplicates.
    ''' </summary>
    Public Shared Sub ReloadListviewFromXML(ByVal lv As ListView, ByVal tblname As String, ByVal Recreategroup As Boolean, ByVal ds As DataSet)
        Dim lvg As ListViewGroup = Nothing

        Dim dt As DataTable = ds.Tables(tblname)
        Dim lvi As ListViewItem

        If Not dt Is Nothing Then
            'OK, The tablename exists in the xml file
            If Recreategroup Then lvg = CreateGroup(dt.TableName, lv)
            For r As Integer = 0 To dt.Rows.Count - 1
                Dim row As DataRow = dt.Rows(r)
                'Check if we're populating the process list - it does not have a saved icon
                If tblname = "Processes" Then
                    ' The processes table is read without an icon column, so every row gets the
                    ' fixed key ico_cog; every other table must have an "icon" column, or the
                    ' lookup below throws.
                    lvi = New ListViewItem(row(0).ToString, "ico_cog")
                Else
                    lvi = New ListViewItem(row(0).ToString, row.Item("icon").ToString)
                End If

                With lvi
                    .UseItemStyleForSubItems = False
                    ' An empty cell (DBNull) is read back as an empty sub-item.
                    Try
                        ' Copies every column after the first as a sub-item, the "icon" column
                        ' included. If a cell read fails, the catch keeps the sub-items added so
                        ' far and the item is still added.
                        For col As Integer = 1 To dt.Columns.Count - 1
                            .SubItems.Add(row.Item(col).ToString)
                        Next
                    Catch ex As Exception
                        'do nothing.
                    End Try

                End With
                ' When grouping, the single group is named after the table, e.g. table "Services"
                ' gives group key lvg_Services.
                If Recreategroup = True Then
                    lvi.IndentCount = 1
                    lv.Items.Add(lvi)
                    lvg.Items.Add(lvi)
                Else
                    lv.Items.Add(lvi)
                End If
            Next r
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the users view from the UsersAndGroups table, clearing both its items and its
    ''' groups first. The table must exist; a missing table leaves dt Nothing and the loop throws.
    ''' </summary>
    Public Shared Sub ReloadUsersAndGroupsListviewFromXML(ByVal ds As DataSet)

        Dim dt As DataTable = ds.Tables("UsersAndGroups")
        NewMainForm.lv_UsersGroups.Items.Clear()
        NewMainForm.lv_UsersGroups.Groups.Clear()
        Dim lvi As ListViewItem
        Dim lvg As ListViewGroup
        Dim groupname As String
        For Each row As DataRow In dt.Rows
            groupname = CType(row.Item("group"), String)
            ' Groups are keyed by the plain group name. One group is made for each distinct value,
            ' and rows sharing a value go into that group.
            lvg = NewMainForm.lv_UsersGroups.Groups.Item(groupname)
            If lvg Is Nothing Then
                ' Key and header are both the group name, which is what ExportUsersAndGroupsLV
                ' writes back from item.Group.Header.
                lvg = NewMainForm.lv_UsersGroups.Groups.Add(groupname, groupname)
            End If
            lvi = New ListViewItem(row.Item("user").ToString, row.Item("icon").ToString)
            lvi.IndentCount = 1

            NewMainForm.lv_UsersGroups.Items.Add(lvi)
            lvg.Items.Add(lvi)

        Next
    End Sub
#End Region

#Region "Export Listview"
    ''' <summary>
    ''' With hasGroups True, each group becomes its own table named after its header and tblname is
    ''' not used; otherwise the whole view goes into one table named tblname. In both cases the
    ''' whole shared DataSet is written out, so tables from earlier exports are saved again too.
    ''' </summary>
    Public Shared Sub ExportLV2XML(ByVal lv As ListView, ByVal hasGroups As Boolean, Optional ByVal tblname As String = "")
        Dim di As New System.IO.DirectoryInfo(My.Settings.XMLFileFolder)
        If Not di.Exists Then
            di.Create()
        End If
        Dim dt As DataTable = Nothing
        Dim dr As DataRow

        If hasGroups = True Then
            For Each lvg As ListViewGroup In lv.Groups
                ExportLVGroup(lv, lvg)
            Next
        Else
            ' Removing a table of the same name first lets a repeated export replace the old rows
            ' instead of adding a second table.
            If NewMainForm.ds_AllData.Tables.Item(tblname) IsNot Nothing Then
                NewMainForm.ds_AllData.Tables.Remove(tblname)
            End If
            dt = NewMainForm.ds_AllData.Tables.Add(tblname)

            With dt.Columns
                For Each col As ColumnHeader In lv.Columns
                    .Add(col.Name)
                Next
                ' The icon column comes after one column per header, so a view with N headers
                ' gives N+1 columns.
                .Add("icon")
            End With

            For Each item As ListViewItem In lv.Items
                dr = dt.NewRow
                With dr
                    For i As Integer = 0 To item.SubItems.Count - 1
                        ' Sub-item i goes into column i, the item text being sub-item 0, so cells
                        ' follow the header order.
                        .Item(i) = item.SubItems(i).Text
                    Next

                    ' Storing the image key lets the reload routines restore each row's icon.
                    .Item("icon") = item.ImageKey
                End With
                dt.Rows.Add(dr)
            Next
        End If

        ' Example: with ComputerBeingScanned "PC01" the file is <XMLFileFolder>\comp_PC01.xml, the
        ' name GetXMLFiles later lists as machine "PC01".
        NewMainForm.ds_AllData.WriteXml(My.Settings.XMLFileFolder & "\comp_" & NewMainForm.ComputerBeingScanned & ".xml")
    End Sub
    ''' <summary>
    ''' Every item in the users view must belong to a group, since its group header is read for the
    ''' "group" column.
    ''' </summary>
    Public Shared Sub ExportUsersAndGroupsLV(ByVal tblname As String)
        Dim dt As DataTable = Nothing
        If NewMainForm.ds_AllData.Tables.Item(tblname) IsNot Nothing Then
            NewMainForm.ds_AllData.Tables.Remove(tblname)
        End If

        dt = NewMainForm.ds_AllData.Tables.Add(tblname)

        With dt.Columns
            .Add("user")
            .Add("icon")
            .Add("group")
        End With

        Dim dr As DataRow
        For Each item As ListViewItem In NewMainForm.lv_UsersGroups.Items
            dr = dt.NewRow
            With dr
                .Item("user") = item.Text
                .Item("group") = item.Group.Header
                .Item("icon") = item.ImageKey
            End With
            dt.Rows.Add(dr)
        Next
        ' Writes the whole DataSet to the same per-computer file as ExportLV2XML.
        NewMainForm.ds_AllData.WriteXml(My.Settings.XMLFileFolder & "\comp_" & NewMainForm.ComputerBeingScanned & ".xml")
    End Sub
    ''' <summary>
    ''' Writes no file itself; ExportLV2XML writes the DataSet once after all groups are exported.
    ''' </summary>
    Private Shared Sub ExportLVGroup(ByVal lv As ListView, ByVal lvg As ListViewGroup)
        ' As in ExportLV2XML, an earlier table of the same name is replaced.
        If NewMainForm.ds_AllData.Tables.Item(lvg.Header) IsNot Nothing Then
            NewMainForm.ds_AllData.Tables.Remove(lvg.Header)
        End If
        Dim dt As DataTable = NewMainForm.ds_AllData.Tables.Add(lvg.Header)
        Dim dr As DataRow

        With dt.Columns
            For Each col As ColumnHeader In lv.Columns
                .Add(col.Name)
            Next
            .Add("icon")
        End With

        ' Only the item text, the first sub-item and the image key are stored, in columns 0, 1 and
        ' 2. Column 2 is the icon column when the view has two headers, for example Property and
        ' Value: the columns are then header 0, header 1 and icon.
        For Each item As ListViewItem In lvg.Items
            dr = dt.NewRow

            With dr

                ' Each cell has its own Try, so an item with no second sub-item is still stored
                ' with a blank value.
                Try
                    .Item(1) = item.SubItems(1).Text
                Catch ex As Exception

                End Try
                Try
                    .Item(0) = item.Text
                Catch ex As Exception

                End Try
                Try
                    .Item(2) = item.ImageKey
                Catch ex As Exception

                End Try

            End With
            dt.Rows.Add(dr)
        Next
    End Sub

#End Region

#Region "Get the XML files that already exist"
    ''' <summary>
    ''' Fills lv_XML with one row per saved computer file. If the folder has to be created, or holds
    ''' no files, the list is left as it was and only resized.
    ''' </summary>
    Public Shared Sub GetXMLFiles()

        Dim di As New System.IO.DirectoryInfo(My.Settings.XMLFileFolder)

        With di
            If Not .Exists Then
                .Create()
            Else
                If .GetFiles.Length > 0 Then
                    NewMainForm.lv_XML.Items.Clear()
                    If NewMainForm.lv_XML.Columns.Count = 0 Then
                        Dim ColHeaders() As String = {"Machine", "Last Update", "Path"}
                        Call AddColumnHeaders(ColHeaders, NewMainForm.lv_XML)
                    End If
                    For Each xmlfile As System.IO.FileInfo In .GetFiles
                        ' The extension test is case-sensitive, so only names ending in lower-case
                        ' ".xml" and starting with "comp" are listed.
                        If xmlfile.Extension = ".xml" AndAlso xmlfile.Name.StartsWith("comp") Then
                            ' Substring(5) drops the five-character "comp_" prefix, e.g.
                            ' comp_PC01.xml gives the machine name PC01.
                            Dim lvi As New ListViewItem(System.IO.Path.GetFileNameWithoutExtension(xmlfile.FullName).Substring(5), "ico_xml")
                            With lvi
                                .UseItemStyleForSubItems = False
                                ' The full path is kept in Tag so a later handler can open the
                                ' file without reading the path cell.
                                .Tag = xmlfile.FullName
                                .SubItems.Add(xmlfile.LastWriteTime.ToString)
                                .SubItems.Add(xmlfile.FullName)
                            End With
                            NewMainForm.lv_XML.Items.Add(lvi)
                        End If
                    Next
                End If
            End If
        End With
        AutoSizeColumns(NewMainForm.lv_XML)
    End Sub
#End Region

#Region "Get Favourite computers"
    ''' <summary>
    ''' Lists each favourite computer, stored as a value name under the current user's Favourites
    ''' key, as one item. If the key is missing or has no values, it is created so later opens find
    ''' it.
    ''' </summary>
    Public Shared Sub GetFavourites()
        ' Add the favoutite computers - For the "Favourites" menu
        ' Get from Registry

        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        Dim regUser As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
        Dim ex As Exception
        Dim ColHeaders() As String
        Dim lvi_name As String

        ' Any error while opening the key leaves regKey Nothing, which is then treated the same as
        ' an empty key.
        Try
            regKey = regUser.OpenSubKey("Software\\ManagePC\\Favourites")
        Catch ex
            'ignore
        End Try

        ' Cleared before the checks below, so when there are no favourites the list is left empty.
        NewMainForm.lv_Favourites.Items.Clear()

        If Not regKey Is Nothing AndAlso regKey.GetValueNames.Length > 0 Then

            If NewMainForm.lv_Favourites.Columns.Count = 0 Then
                ColHeaders = {"Machine"}
                AddColumnHeaders(ColHeaders, NewMainForm.lv_Favourites)
            End If

            For Each lvi_name In regKey.GetValueNames
                ' Four arguments bind to the image-key ParamArray overload, giving each computer
                ' one empty sub-item.
                AddListViewItem(NewMainForm.lv_Favourites, "ico_computer", lvi_name, String.Empty)
            Next
            regKey.Close()
            Return

        Else
            If regKey IsNot Nothing Then regKey.Close()
            ' CreateSubKey returns a key that must be closed; it is closed at once because only
            ' its existence is needed here.
            regUser.CreateSubKey("Software\\ManagePC\\Favourites").Close()
        End If

    End Sub
#End Region

#Region "Clear all listviews"
    ''' <summary>
    ''' ListView.Clear removes columns as well as items, so AddColumnHeaders adds the headers again
    ''' on the next fill. The summary view has only its items cleared, so its columns stay.
    ''' </summary>
    Public Shared Sub ClearAllListViews()
        With NewMainForm
            .lv_Summary.Items.Clear()
            .lv_Codecs.Clear()
            .lv_Disks.Clear()
            .lv_Env.Clear()
            .lv_Processes.Clear()
            .lv_Services.Clear()
            .lv_Software.Clear()
            .lv_Updates.Clear()
            .lv_UsersGroups.Clear()
            .lv_Startup.Clear()
        End With
    End Sub
#End Region

End Class
''' <summary>
''' The comparer is handed only the items, so it reads the owning ListView through the first item to
''' find the current direction.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    ''' <summary>
    ''' Index into SubItems; 0 is the item's own text, and each compared item needs at least
    ''' columnIndex+1 cells or SubItems throws.
    ''' </summary>
    Private columnIndex As Integer
    ''' <summary>
    ''' Selects how cell text is parsed before comparing.
    ''' </summary>
    Private dataType As ListViewColumnDataType

    ''' <summary>
    ''' Both shorter constructors chain to the full one: column 0 and plain text comparison.
    ''' </summary>
    Public Sub New()
        Me.New(0)
    End Sub
    Public Sub New(ByVal columnIndex As Integer)

        Me.New(columnIndex, ListViewColumnDataType.String)
    End Sub

    Public Sub New(ByVal columnIndex As Integer, ByVal dataType As ListViewColumnDataType)
        Me.columnIndex = columnIndex
        Me.dataType = dataType
    End Sub

    ''' <summary>
    ''' Returns negative, zero or positive, with the arguments swapped when the view sorts
    ''' descending. In the numeric and date branches, if either cell fails to parse, the two are
    ''' compared as text.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim lv As ListView = Nothing
        Dim Item1Col As String = String.Empty
        Dim Item2Col As String = String.Empty

        Dim itmX As ListViewItem = TryCast(x, ListViewItem)
        If Not itmX Is Nothing Then
            lv = itmX.ListView
            Item1Col = itmX.SubItems(columnIndex).Text
            ' The second item's cell is read the same way, with the same column index.
            Item2Col = CType(y, ListViewItem).SubItems(columnIndex).Text
        End If


        Select Case dataType
            Case ListViewColumnDataType.String
                If lv.Sorting = SortOrder.Ascending Then
                    Return String.Compare(Item1Col, Item2Col)
                Else
                    Return String.Compare(Item2Col, Item1Col)
                End If
            Case ListViewColumnDataType.Integer
                Dim int1 As Integer, int2 As Integer
                If Integer.TryParse(Item1Col, int1) AndAlso Integer.TryParse(Item2Col, int2) Then
                    If lv.Sorting = SortOrder.Ascending Then
                        ' Example: 9 and 10 give -1, so 9 sorts before 10; descending swaps them
                        ' and gives 1.
                        Return int1 - int2
                    Else
                        Return int2 - int1
                    End If
                Else
                    Return String.Compare(Item1Col, Item2Col)
                End If
            ' DateTime and Date are handled the same way, both parsing with DateTime.TryParse
            ' under the current culture.
            Case ListViewColumnDataType.DateTime
                Dim date1 As DateTime, date2 As DateTime

                If DateTime.TryParse(Item1Col, date1) AndAlso DateTime.TryParse(Item2Col, date2) Then
                    If lv.Sorting = SortOrder.Ascending Then
                        Return Date.Compare(date1, date2)
                    Else
                        Return Date.Compare(date2, date1)
                    End If
                Else
                    Return String.Compare(Item1Col, Item2Col)
                End If
            Case ListViewColumnDataType.Date
                Dim date1 As DateTime, date2 As DateTime

                If DateTime.TryParse(Item1Col, date1) AndAlso DateTime.TryParse(Item2Col, date2) Then
                    If lv.Sorting = SortOrder.Ascending Then
                        Return Date.Compare(date1, date2)
                    Else
                        Return Date.Compare(date2, date1)
                    End If
                Else
                    Return String.Compare(Item1Col, Item2Col)
                End If
        End Select
    End Function
End Class
