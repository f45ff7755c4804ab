Imports System.ComponentModel
Imports System.DirectoryServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ServiceProcess
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Microsoft.Office.Interop

Partial Public Class NewMainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
