' Lists the local groups of the scanned computer, each as a list view group holding its members,
' through the WinNT provider of DirectoryServices. GetUsersAndGroups clears the list and walks the
' computer's group objects. It passes each group's name and its new list view group to
' GetUsersFromGroup, which adds one row per member. The list is then sized and exported.
Imports System.Globalization
Imports System.DirectoryServices

Public NotInheritable Class UsersAndGroupsInfo

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Fills the Lisview with a list of Groups and users in each group
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub GetUsersAndGroups()

        NewMainForm.lv_UsersGroups.Update()
        NewMainForm.lv_UsersGroups.Items.Clear()
        NewMainForm.lv_UsersGroups.Groups.Clear()

        Using dirEntry As New DirectoryEntry("WinNT://" & NewMainForm.ComputerBeingScanned)

            ' The filter limits the computer's children to group objects, leaving out users and
            ' other object types.
            dirEntry.Children.SchemaFilter.Add("Group")
            For Each group As DirectoryEntry In dirEntry.Children

                Dim LVG As ListViewGroup = ListViewHandler.CreateGroup(group.Name, NewMainForm.lv_UsersGroups)
                GetUsersFromGroup(group.Name, LVG)
                group.Dispose()

            Next

        End Using

        AutoSizeColumns(NewMainForm.lv_UsersGroups)
        ExportUsersAndGroupsLV("UsersAndGroups")

    End Sub
    ''' <summary>
    ''' Fills the Listview with a list of users in the group param
    ''' </summary>
    ''' <param name="group">the group to search</param>
    ''' <param name="lvg">the listview 'header'</param>
    ''' <remarks></remarks>
    Private Shared Sub GetUsersFromGroup(ByVal group As String, ByVal lvg As ListViewGroup)

        Dim imageKey As String = String.Empty
        Dim Name As String

        Using grp As New DirectoryEntry("WinNT://" & NewMainForm.ComputerBeingScanned & "/" & group & ",group")

            For Each member As Object In grp.Invoke("members")

                Using user As New DirectoryEntry(member)

                    Using parent As DirectoryEntry = user.Parent
                        If parent.Name.ToUpper(CultureInfo.CurrentCulture).Equals(NewMainForm.ComputerBeingScanned) Then
                            Name = user.Name
                        Else
                            Name = parent.Name.ToUpper(CultureInfo.CurrentCulture) & "\" & user.Name
                        End If
                    End Using

                    ' Nested groups get the group icon, and every other class is shown as a user.
                    Select Case user.SchemaClassName.ToUpper(CultureInfo.CurrentCulture)
                        Case "USER"
                            imageKey = "ico_user"

                        Case "GROUP"
                            imageKey = "ico_group"

                        Case Else
                            imageKey = "ico_user"

                    End Select

                    AddListViewItem(NewMainForm.lv_UsersGroups, imageKey, lvg, Name)

                End Using

            Next

            ' An empty group gets a single placeholder row instead of being left with none.
            If lvg.Items.Count = 0 Then

                AddListViewItem(NewMainForm.lv_UsersGroups, "ico_info", lvg, "This group has no members")

            End If

        End Using

    End Sub


End Class
