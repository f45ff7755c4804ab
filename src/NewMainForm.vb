' Holds the main form's controls and the state it keeps between operations. The constructor runs
' the base Form constructor and then InitializeComponent, which builds the controls held in the
' WithEvents fields. Dispose releases the designer's component container before the base form
' cleans up. The remaining fields are plain state: Boolean flags, cached strings, directory-search
' results and file paths. Every one of them starts at its type's default unless it has an
' initialiser.
Imports System.DirectoryServices
Imports System.Management
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports Microsoft.Win32.TaskScheduler
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.ServiceProcess
Imports System.ComponentModel
Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.Win32

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class NewMainForm
  Inherits System.Windows.Forms.Form

#Region "Declarations"

  ''' <summary>
  ''' WithEvents lets methods declared with Handles attach to these controls automatically. If a
  ''' field is assigned a different control, those handlers are moved from the old object to the new
  ''' one.
  ''' </summary>
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents mnu_MainMenu As System.Windows.Forms.MenuStrip
  Friend WithEvents Menu_File As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ManagementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents tls_Main As System.Windows.Forms.ToolStrip
  Friend WithEvents btn_RemoteDesktop As System.Windows.Forms.ToolStripButton
  Friend WithEvents btn_MMC As System.Windows.Forms.ToolStripButton
  Friend WithEvents btn_RegEdit As System.Windows.Forms.ToolStripButton
  Friend WithEvents btn_Help As System.Windows.Forms.ToolStripButton
  Friend WithEvents btn_RemoteAssist As System.Windows.Forms.ToolStripButton
  Friend WithEvents btn_VNC As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents lbl_Status As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Friend WithEvents tsmi_Help As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsmi_About As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmi_Quit As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsmi_WQB As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ReportingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cms_Management As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents Services_ContextMenu As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents Start_Service As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents StartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Set_Auto As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents AutomaticToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents DisabledToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents GoogleServiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Processes_ContextMenu As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents KillProcessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents GoogleProcessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Software_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents Uninstall As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SilentUninstall As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents btn_Requery As System.Windows.Forms.ToolStripButton
  Friend WithEvents ADPanel_ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents SearchEntireDomainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnui_MMC As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnui_RemoteDesktop As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnui_RemoteAssist As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnui_Regedit As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnui_VNC As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnui_Reboot As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ds_AllData As System.Data.DataSet
  Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cms_Reporting As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnui_HTMLReport As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents RTFReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ExcelReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents AddToFavouritesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents btn_CreateScheduledTask As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cms_Favourites As System.Windows.Forms.ContextMenuStrip
#End Region


  Friend WithEvents UtilsrctrlxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents TaskSchedulerClassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tp_GPO As System.Windows.Forms.TabPage
  Friend WithEvents lv_GPO As System.Windows.Forms.ListView
  ''' <summary>
  ''' This control's type comes from the program's own ManagePC namespace, not from Windows Forms,
  ''' so its behaviour is defined by that class.
  ''' </summary>
  Friend WithEvents IpTextBox1 As ManagePC.IPTextBox
  Friend WithEvents grpb_ScanSingleMachine As System.Windows.Forms.GroupBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  ''' <summary>
  ''' The type is unqualified here and resolves only because of the Imports System.Windows.Forms at
  ''' the top of the file.
  ''' </summary>
  Friend WithEvents RemoteConsoleWindowToolStripMenuItem As ToolStripMenuItem
  Friend WithEvents ManageCustomActionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmb_ScanSingleMachine As System.Windows.Forms.ComboBox
  Friend WithEvents ViewErrorLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


#Region " Constructor, Destructor, InitializeComponent"


  ''' <summary>
  ''' MyBase.New runs first so the Form base is ready before InitializeComponent creates controls
  ''' and adds them to it. Any code that touches a control must run after InitializeComponent, or it
  ''' will find that control's field still Nothing.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub


  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The Finally makes sure the base Form's Dispose still runs even if disposing the container
    ' throws.
    Try
      ' When disposing is False, the call comes from finalization, so managed objects are left
      ' alone and only the base call runs. components stays Nothing when no designer component
      ' needed the container, and the check skips it then.
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

#End Region


#Region "Private Declarations"


  Private ServicesInfoRetrieved As Boolean ' Marker to denote whether the services list has been fully populated                        
  ''' <summary>
  ''' Visual Basic starts Boolean fields at False, so on a new form every flag in this group reads
  ''' False until some code sets it.
  ''' </summary>
  Private bln_UpdatesInfo As Boolean
  Private bln_EnvInfo As Boolean
  Private bln_CodecInfo As Boolean

  ''' <summary>
  ''' An unassigned String field is Nothing, not an empty string. Code that reads it before
  ''' assignment must allow for that.
  ''' </summary>
  Private m_DHCPServer As String
  Private m_FormLoading As Boolean
  Private m_blnDiskInfo As Boolean
  Private m_blnStartupInfo As Boolean
  Private m_blnProcessesInfo As Boolean
  Private m_blnSoftInfo As Boolean
  Private m_UserGroupInfo As Boolean
  Private m_GPOInfo As Boolean

  ''' <summary>
  ''' This is evaluated once for each form instance. It joins the fixed prefix to
  ''' Application.ProductVersion, giving text in the form "ManagePC v" followed by the product
  ''' version string.
  ''' </summary>
  Private ReadOnly AppVersion As String = "ManagePC v" & Application.ProductVersion

   ''' <summary>
   ''' In Visual Basic, a single As clause after a comma list gives every name in that list the same
   ''' type, so both fields here are Strings.
   ''' </summary>
   Private computername, sid As String
   Private Loggedonuserid, LoggedonuserDomain As String
   Private rootDirectoryEntry As DirectoryEntry
   Private computerldappath As String
   Private src As DirectoryServices.SearchResultCollection
   ''' <summary>
   ''' The array is declared without bounds, so it is Nothing, not an empty array, until one is
   ''' assigned.
   ''' </summary>
   Private ADpropstoload() As String
   ''' <summary>
   ''' Instance initialisers run in the order they are written, right after MyBase.New and before
   ''' InitializeComponent. This value is therefore ready before CustomActionXMLFile reads it
   ''' further down.
   ''' </summary>
   Private AppDataPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

#End Region

#Region "Public Property declarations"

   ''' <summary>
   ''' The dictionary starts empty for each form and uses the default case-sensitive comparer, so
   ''' keys differing only in case are separate entries. Calling Add with a key that is already
   ''' present throws an ArgumentException.
   ''' </summary>
   Public LdapPathDictionary As New Dictionary(Of String, String)
   Public WW As WMIWrapper
   Public ADMachineObject As DirectoryServices.SearchResultCollection
   Public sresult As System.DirectoryServices.SearchResult
   ''' <summary>
   ''' GetFolderPath returns the folder without a trailing backslash, so the literal supplies one.
   ''' For example, "&lt;AppData&gt;" becomes "&lt;AppData&gt;\ManagePC\CustomActions.XML". If
   ''' AppDataPath were moved below this line, its initialiser would not yet have run and this path
   ''' would begin with just "\ManagePC".
   ''' </summary>
   Public CustomActionXMLFile As String = AppDataPath & "\ManagePC\CustomActions.XML"
   Public OSVersion As String
   Public RemoteSystemDrive As String

#End Region


End Class
