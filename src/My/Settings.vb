Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono saves a setting that still holds its default value, or that was never read, as an
        ''' empty one, so each setting is given its own value again before the save.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                Me(value.Name) = Me(value.Name)
            Next
        End Sub

        ''' <summary>
        ''' The WMI and proxy passwords are kept in the settings file encrypted for this user
        ''' (ProtectedData), and read back in plain text.
        ''' </summary>
        Private Shared Function Protect(ByVal value As String) As String
            If String.IsNullOrEmpty(value) Then Return value
            Return Convert.ToBase64String(Global.System.Security.Cryptography.ProtectedData.Protect(Global.System.Text.Encoding.UTF8.GetBytes(value), Nothing, Global.System.Security.Cryptography.DataProtectionScope.CurrentUser))
        End Function

        ''' <summary>A password saved before it was encrypted is read as it stands.</summary>
        Private Shared Function Unprotect(ByVal value As String) As String
            If String.IsNullOrEmpty(value) Then Return value
            Try
                Return Global.System.Text.Encoding.UTF8.GetString(Global.System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(value), Nothing, Global.System.Security.Cryptography.DataProtectionScope.CurrentUser))
            Catch ex As FormatException
                Return value
            Catch ex As Global.System.Security.Cryptography.CryptographicException
                Return value
            End Try
        End Function

    End Class

End Namespace
