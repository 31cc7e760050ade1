<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmContacts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuTools_Restore As System.Windows.Forms.MenuItem
    Friend WithEvents CMnu_Find As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents CMnu_Notes As System.Windows.Forms.MenuItem
    Friend WithEvents CMnu_OpenUrl As System.Windows.Forms.MenuItem
    Friend WithEvents CMnu_OpenMail As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents sptContacts As System.Windows.Forms.Splitter
    Friend WithEvents mnuTools_Backup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContactMapAddress As System.Windows.Forms.MenuItem
    Friend WithEvents pnlAlpha As System.Windows.Forms.Panel
    Friend WithEvents tbrAlpha As System.Windows.Forms.TrackBar
    Friend WithEvents pnlRecords As System.Windows.Forms.Panel
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents CMnu_DeleteContact As System.Windows.Forms.MenuItem
    Friend WithEvents CMnu_EditContact As System.Windows.Forms.MenuItem
    Friend WithEvents CMnu_AddContact As System.Windows.Forms.MenuItem
    Friend WithEvents CMnuContact As System.Windows.Forms.ContextMenu
    Friend WithEvents tmrCardSync As System.Windows.Forms.Timer
    Friend WithEvents btnURL As System.Windows.Forms.Button
    Friend WithEvents btnNotes As System.Windows.Forms.Button
    Friend WithEvents mnuHelp_Open As System.Windows.Forms.MenuItem
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents mnuContact_Notes As System.Windows.Forms.MenuItem
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents mnuToolsReports_Contacts As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuAppointments As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContact_URL As System.Windows.Forms.MenuItem
    Friend WithEvents CalendarViewer2 As ElleNor.CalendarViewer
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_Panel As System.Windows.Forms.MenuItem
    Friend WithEvents imlCards As System.Windows.Forms.ImageList
    Friend WithEvents mnuFile_PrintCalendar As System.Windows.Forms.MenuItem
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuToolsImport_DateSource As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsImport_File As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_Find As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents CtlDataEntry1 As BriveVo.ctlDataEntry
    Friend WithEvents grdContacts As BriveVo.GBLDataGrid
    Friend WithEvents btnShowContacts As System.Windows.Forms.Button
    Friend WithEvents btnShowCalendar As System.Windows.Forms.Button
    Friend WithEvents pnlBar As System.Windows.Forms.Panel
    Friend WithEvents btnPrintContact As System.Windows.Forms.Button
    Friend WithEvents pnlContacts As System.Windows.Forms.Panel
    Friend WithEvents pnlCalendar As System.Windows.Forms.Panel
    Friend WithEvents mnuFile_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents pnlToolBar As System.Windows.Forms.Panel
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCards_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Print_Contacts As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Print_CSI As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Print_CFI As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuToolsExport_Contacts As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsExport_CFI As System.Windows.Forms.MenuItem
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents mnuToolsExport As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents mnuFile_Print As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCards_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCards_Add As System.Windows.Forms.MenuItem
    Friend WithEvents AxInet1 As AxInetCtlsObjects.AxInet
    Friend WithEvents mnuCards As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAppointments_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents mnuAppointments_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents mnuAppointments_Add As System.Windows.Forms.MenuItem
    Friend WithEvents pnlFields As System.Windows.Forms.Panel
    Friend WithEvents mnuHelp_About As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTools_Fields As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContact_Email As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_Shared As System.Windows.Forms.MenuItem
    Friend WithEvents ctlCards As System.Windows.Forms.TabControl
    Friend WithEvents mnuView_Private As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_All As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ctlHlp As System.Windows.Forms.HelpProvider
    Friend WithEvents ctlFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuFile_Sync As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContact_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContact_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContact_Add As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContact As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContacts As System.Windows.Forms.MainMenu
    Friend WithEvents pnlGrid As System.Windows.Forms.Panel
    Friend WithEvents mnuTools_Settings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Open_1 As System.Windows.Forms.MenuItem

#Region " Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmContacts))
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.AxInet1 = New AxInetCtlsObjects.AxInet()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuContacts = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuFile_Print = New System.Windows.Forms.MenuItem()
        Me.mnuFile_Print_Contacts = New System.Windows.Forms.MenuItem()
        Me.mnuFile_Print_CSI = New System.Windows.Forms.MenuItem()
        Me.mnuFile_Print_CFI = New System.Windows.Forms.MenuItem()
        Me.mnuFile_PrintCalendar = New System.Windows.Forms.MenuItem()
        Me.mnuFile_Sync = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuFile_Exit = New System.Windows.Forms.MenuItem()
        Me.mnuView_Panel = New System.Windows.Forms.MenuItem()
        Me.mnuView_All = New System.Windows.Forms.MenuItem()
        Me.mnuView_Private = New System.Windows.Forms.MenuItem()
        Me.mnuView_Shared = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuView_Find = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.mnuToolsImport_DateSource = New System.Windows.Forms.MenuItem()
        Me.mnuToolsImport_File = New System.Windows.Forms.MenuItem()
        Me.mnuToolsExport = New System.Windows.Forms.MenuItem()
        Me.mnuToolsExport_Contacts = New System.Windows.Forms.MenuItem()
        Me.mnuToolsExport_CFI = New System.Windows.Forms.MenuItem()
        Me.mnuToolsReports_Contacts = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuTools_Fields = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuTools_Backup = New System.Windows.Forms.MenuItem()
        Me.mnuTools_Restore = New System.Windows.Forms.MenuItem()
        Me.mnuTools_Settings = New System.Windows.Forms.MenuItem()
        Me.mnuAppointments = New System.Windows.Forms.MenuItem()
        Me.mnuAppointments_Add = New System.Windows.Forms.MenuItem()
        Me.mnuAppointments_Edit = New System.Windows.Forms.MenuItem()
        Me.mnuAppointments_Delete = New System.Windows.Forms.MenuItem()
        Me.mnuHelp_Open_1 = New System.Windows.Forms.MenuItem()
        Me.mnuContact = New System.Windows.Forms.MenuItem()
        Me.mnuContact_Add = New System.Windows.Forms.MenuItem()
        Me.mnuContact_Edit = New System.Windows.Forms.MenuItem()
        Me.mnuContact_Delete = New System.Windows.Forms.MenuItem()
        Me.mnuContact_Notes = New System.Windows.Forms.MenuItem()
        Me.mnuContact_URL = New System.Windows.Forms.MenuItem()
        Me.mnuContact_Email = New System.Windows.Forms.MenuItem()
        Me.mnuCards = New System.Windows.Forms.MenuItem()
        Me.mnuCards_Add = New System.Windows.Forms.MenuItem()
        Me.mnuCards_Edit = New System.Windows.Forms.MenuItem()
        Me.mnuCards_Delete = New System.Windows.Forms.MenuItem()
        Me.mnuContactMapAddress = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuHelp_About = New System.Windows.Forms.MenuItem()
        Me.ctlCards = New System.Windows.Forms.TabControl()
        Me.imlCards = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.mnuHelp_Open = New System.Windows.Forms.MenuItem()
        Me.CMnu_Notes = New System.Windows.Forms.MenuItem()
        Me.CMnu_OpenUrl = New System.Windows.Forms.MenuItem()
        Me.CMnu_OpenMail = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.CMnu_AddContact = New System.Windows.Forms.MenuItem()
        Me.CMnu_EditContact = New System.Windows.Forms.MenuItem()
        Me.CMnu_DeleteContact = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.CMnu_Find = New System.Windows.Forms.MenuItem()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.tmrCardSync = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.ctlHlp = New System.Windows.Forms.HelpProvider()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.CMnuContact = New System.Windows.Forms.ContextMenu()
        Me.grdContacts = New BriveVo.GBLDataGrid()
        Me.pnlCalendar = New System.Windows.Forms.Panel()
        Me.CalendarViewer2 = New ElleNor.CalendarViewer()
        Me.pnlContacts = New System.Windows.Forms.Panel()
        Me.pnlGrid = New System.Windows.Forms.Panel()
        Me.sptContacts = New System.Windows.Forms.Splitter()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.btnURL = New System.Windows.Forms.Button()
        Me.btnNotes = New System.Windows.Forms.Button()
        Me.btnPrintContact = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.pnlBar = New System.Windows.Forms.Panel()
        Me.pnlRecords = New System.Windows.Forms.Panel()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.tbrAlpha = New System.Windows.Forms.TrackBar()
        Me.pnlAlpha = New System.Windows.Forms.Panel()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnShowContacts = New System.Windows.Forms.Button()
        Me.btnShowCalendar = New System.Windows.Forms.Button()
        Me.pnlFields = New System.Windows.Forms.Panel()
        Me.CtlDataEntry1 = New BriveVo.ctlDataEntry()
        Me.pnlToolBar = New System.Windows.Forms.Panel()
        CType(Me.AxInet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCalendar.SuspendLayout()
        Me.pnlContacts.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        Me.pnlBar.SuspendLayout()
        Me.pnlRecords.SuspendLayout()
        CType(Me.tbrAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAlpha.SuspendLayout()
        Me.pnlFields.SuspendLayout()
        Me.pnlToolBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'AxInet1
        '
        Me.AxInet1.Location = New System.Drawing.Point(8, 272)
        Me.AxInet1.Name = "AxInet1"
        Me.AxInet1.OcxState = CType(resources.GetObject("AxInet1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet1.Size = New System.Drawing.Size(24, 24)
        Me.AxInet1.TabIndex = 32
        '
        'mnuContacts
        '
        Me.mnuContacts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView_Panel, Me.MenuItem6, Me.mnuTools_Fields, Me.MenuItem1, Me.mnuAppointments, Me.mnuHelp_Open_1, Me.mnuContact, Me.mnuCards, Me.MenuItem5, Me.mnuHelp_About})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile_Print, Me.mnuFile_PrintCalendar, Me.mnuFile_Sync, Me.MenuItem4, Me.mnuFile_Exit})
        Me.mnuFile.Text = "&File"
        '
        'mnuFile_Print
        '
        Me.mnuFile_Print.Index = 0
        Me.mnuFile_Print.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile_Print_Contacts, Me.mnuFile_Print_CSI, Me.mnuFile_Print_CFI})
        Me.mnuFile_Print.Text = "&Print"
        '
        'mnuFile_Print_Contacts
        '
        Me.mnuFile_Print_Contacts.Index = 0
        Me.mnuFile_Print_Contacts.Text = "&Contacts Print Runner"
        '
        'mnuFile_Print_CSI
        '
        Me.mnuFile_Print_CSI.Index = 1
        Me.mnuFile_Print_CSI.Text = "&Cards Supplier Print Runner"
        '
        'mnuFile_Print_CFI
        '
        Me.mnuFile_Print_CFI.Index = 2
        Me.mnuFile_Print_CFI.Text = "Cards Full Print Runner"
        '
        'mnuFile_PrintCalendar
        '
        Me.mnuFile_PrintCalendar.Index = 1
        Me.mnuFile_PrintCalendar.Text = "Print Calendar"
        Me.mnuFile_PrintCalendar.Visible = False
        '
        'mnuFile_Sync
        '
        Me.mnuFile_Sync.Index = 2
        Me.mnuFile_Sync.Text = "&Synchronise"
        Me.mnuFile_Sync.Visible = False
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'mnuFile_Exit
        '
        Me.mnuFile_Exit.Index = 4
        Me.mnuFile_Exit.Text = "E&xit"
        '
        'mnuView_Panel
        '
        Me.mnuView_Panel.Index = 1
        Me.mnuView_Panel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuView_All, Me.mnuView_Private, Me.mnuView_Shared, Me.MenuItem2, Me.mnuView_Find})
        Me.mnuView_Panel.Text = "&View"
        '
        'mnuView_All
        '
        Me.mnuView_All.Checked = True
        Me.mnuView_All.Index = 0
        Me.mnuView_All.RadioCheck = True
        Me.mnuView_All.Text = "&All"
        '
        'mnuView_Private
        '
        Me.mnuView_Private.Index = 1
        Me.mnuView_Private.RadioCheck = True
        Me.mnuView_Private.Text = "&Private"
        '
        'mnuView_Shared
        '
        Me.mnuView_Shared.Index = 2
        Me.mnuView_Shared.RadioCheck = True
        Me.mnuView_Shared.Text = "&Shared"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'mnuView_Find
        '
        Me.mnuView_Find.Index = 4
        Me.mnuView_Find.Text = "&Find"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolsImport_DateSource, Me.mnuToolsImport_File, Me.mnuToolsExport, Me.mnuToolsReports_Contacts})
        Me.MenuItem6.Text = "T&ools"
        '
        'mnuToolsImport_DateSource
        '
        Me.mnuToolsImport_DateSource.Index = 0
        Me.mnuToolsImport_DateSource.Text = "I&mport From Data Source"
        '
        'mnuToolsImport_File
        '
        Me.mnuToolsImport_File.Index = 1
        Me.mnuToolsImport_File.Text = "Import From File"
        '
        'mnuToolsExport
        '
        Me.mnuToolsExport.Index = 2
        Me.mnuToolsExport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolsExport_Contacts, Me.mnuToolsExport_CFI})
        Me.mnuToolsExport.Text = "E&xport"
        '
        'mnuToolsExport_Contacts
        '
        Me.mnuToolsExport_Contacts.Index = 0
        Me.mnuToolsExport_Contacts.Text = "Contacts"
        '
        'mnuToolsExport_CFI
        '
        Me.mnuToolsExport_CFI.Index = 1
        Me.mnuToolsExport_CFI.Text = "CFI"
        '
        'mnuToolsReports_Contacts
        '
        Me.mnuToolsReports_Contacts.Index = 3
        Me.mnuToolsReports_Contacts.Text = "&Reports"
        '
        'mnuTools_Fields
        '
        Me.mnuTools_Fields.Index = 3
        Me.mnuTools_Fields.Text = "Co&ntact Fields"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTools_Backup, Me.mnuTools_Restore, Me.mnuTools_Settings})
        Me.MenuItem1.Text = "Tools"
        '
        'mnuTools_Backup
        '
        Me.mnuTools_Backup.Index = 0
        Me.mnuTools_Backup.Text = "Backup"
        '
        'mnuTools_Restore
        '
        Me.mnuTools_Restore.Index = 1
        Me.mnuTools_Restore.Text = "Restore"
        '
        'mnuTools_Settings
        '
        Me.mnuTools_Settings.Index = 2
        Me.mnuTools_Settings.Text = "Settings"
        '
        'mnuAppointments
        '
        Me.mnuAppointments.Index = 5
        Me.mnuAppointments.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAppointments_Add, Me.mnuAppointments_Edit, Me.mnuAppointments_Delete})
        Me.mnuAppointments.Text = "A&ppointments"
        Me.mnuAppointments.Visible = False
        '
        'mnuAppointments_Add
        '
        Me.mnuAppointments_Add.Index = 0
        Me.mnuAppointments_Add.Text = "&Add"
        '
        'mnuAppointments_Edit
        '
        Me.mnuAppointments_Edit.Index = 1
        Me.mnuAppointments_Edit.Text = "&Edit"
        '
        'mnuAppointments_Delete
        '
        Me.mnuAppointments_Delete.Index = 2
        Me.mnuAppointments_Delete.Text = "&Delete"
        '
        'mnuHelp_Open_1
        '
        Me.mnuHelp_Open_1.Index = 6
        Me.mnuHelp_Open_1.Text = "Help"
        '
        'mnuContact
        '
        Me.mnuContact.Index = 7
        Me.mnuContact.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContact_Add, Me.mnuContact_Edit, Me.mnuContact_Delete, Me.mnuContact_Notes, Me.mnuContact_URL, Me.mnuContact_Email})
        Me.mnuContact.Text = "&Contact"
        '
        'mnuContact_Add
        '
        Me.mnuContact_Add.Index = 0
        Me.mnuContact_Add.Text = "&Add"
        '
        'mnuContact_Edit
        '
        Me.mnuContact_Edit.Index = 1
        Me.mnuContact_Edit.Text = "&Edit"
        '
        'mnuContact_Delete
        '
        Me.mnuContact_Delete.Index = 2
        Me.mnuContact_Delete.Text = "&Delete"
        '
        'mnuContact_Notes
        '
        Me.mnuContact_Notes.Index = 3
        Me.mnuContact_Notes.Text = "No&tes"
        '
        'mnuContact_URL
        '
        Me.mnuContact_URL.Index = 4
        Me.mnuContact_URL.Text = "&URL"
        '
        'mnuContact_Email
        '
        Me.mnuContact_Email.Index = 5
        Me.mnuContact_Email.Text = "&Email"
        '
        'mnuCards
        '
        Me.mnuCards.Index = 8
        Me.mnuCards.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCards_Add, Me.mnuCards_Edit, Me.mnuCards_Delete, Me.mnuContactMapAddress})
        Me.mnuCards.Text = "Ca&rds"
        '
        'mnuCards_Add
        '
        Me.mnuCards_Add.Index = 0
        Me.mnuCards_Add.Text = "&Add"
        '
        'mnuCards_Edit
        '
        Me.mnuCards_Edit.Index = 1
        Me.mnuCards_Edit.Text = "&Edit"
        '
        'mnuCards_Delete
        '
        Me.mnuCards_Delete.Index = 2
        Me.mnuCards_Delete.Text = "&Delete"
        '
        'mnuContactMapAddress
        '
        Me.mnuContactMapAddress.Index = 3
        Me.mnuContactMapAddress.Text = "&Visit Address"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 9
        Me.MenuItem5.Text = "-"
        '
        'mnuHelp_About
        '
        Me.mnuHelp_About.Index = 10
        Me.mnuHelp_About.Text = "Help Info."
        '
        'ctlCards
        '
        Me.ctlCards.ImageList = Me.imlCards
        Me.ctlCards.Name = "ctlCards"
        Me.ctlCards.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlCards.TabIndex = 16
        '
        'imlCards
        '
        Me.imlCards.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlCards.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlCards.ImageStream = CType(resources.GetObject("imlCards.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlCards.TransparentColor = System.Drawing.Color.Silver
        '
        'mnuHelp_Open
        '
        Me.mnuHelp_Open.Index = -1
        Me.mnuHelp_Open.Text = ""
        '
        'CMnu_Notes
        '
        Me.CMnu_Notes.Index = 2
        Me.CMnu_Notes.Text = "&Notes"
        '
        'CMnu_OpenUrl
        '
        Me.CMnu_OpenUrl.Index = 3
        Me.CMnu_OpenUrl.Text = "Open &Url"
        '
        'CMnu_OpenMail
        '
        Me.CMnu_OpenMail.Index = 4
        Me.CMnu_OpenMail.Text = "Open &Mail"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 5
        Me.MenuItem7.Text = "-"
        '
        'CMnu_AddContact
        '
        Me.CMnu_AddContact.Index = 0
        Me.CMnu_AddContact.Text = "&Add Contact"
        '
        'CMnu_EditContact
        '
        Me.CMnu_EditContact.Index = 1
        Me.CMnu_EditContact.Text = "&Edit Contact"
        '
        'CMnu_DeleteContact
        '
        Me.CMnu_DeleteContact.Index = 2
        Me.CMnu_DeleteContact.Text = "D&elete Contact"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'CMnu_Find
        '
        Me.CMnu_Find.Index = 4
        Me.CMnu_Find.Text = "&Find Toolbar"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Visible = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.InitialDirectory = "."
        '
        'tmrCardSync
        '
        Me.tmrCardSync.Interval = 60000
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Nothing
        Me.DataGridTableStyle2.MappingName = "Select"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Nothing
        Me.DataGridTableStyle1.MappingName = ""
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'ctlHlp
        '
        Me.ctlHlp.HelpNamespace = "file://d:\GO\designs\Contacts\html\frontend.html"
        '
        'CMnuContact
        '
        Me.CMnuContact.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CMnu_AddContact, Me.CMnu_EditContact, Me.CMnu_DeleteContact, Me.MenuItem8, Me.CMnu_Find, Me.MenuItem7, Me.CMnu_Notes, Me.CMnu_OpenUrl, Me.CMnu_OpenMail})
        '
        'grdContacts
        '
        Me.grdContacts.AllowContactToContactLinks = True
        Me.grdContacts.AllowContextMenu = True
        Me.grdContacts.AllowExpand = False
        Me.grdContacts.AllowFieldChoice = True
        Me.grdContacts.AllowLoadTemplate = True
        Me.grdContacts.AllowShowNotes = True
        Me.grdContacts.AllowSort = True
        Me.grdContacts.CheckBoxes = True
        Me.grdContacts.ContextMenu = Me.CMnuContact
        Me.grdContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdContacts.GridTitle = ""
        Me.grdContacts.Location = New System.Drawing.Point(0, 0)
        Me.grdContacts.Name = "grdContacts"
        Me.grdContacts.PrintColumns = Nothing
        Me.grdContacts.SelectedIndex = -1
        Me.grdContacts.SelectedItemsList = CType(resources.GetObject("grdContacts.SelectedItemsList"), System.Collections.ArrayList)
        Me.grdContacts.ShowColumnsVisible = True
        Me.grdContacts.ShowFindPanel = True
        Me.grdContacts.ShowPrintButton = True
        Me.grdContacts.ShowToolBar = True
        Me.grdContacts.Size = New System.Drawing.Size(592, 142)
        Me.grdContacts.TabIndex = 7
        Me.grdContacts.Visible = False
        '
        'pnlCalendar
        '
        Me.pnlCalendar.Controls.Add(Me.CalendarViewer2)
        Me.pnlCalendar.Location = New System.Drawing.Point(0, 144)
        Me.pnlCalendar.Name = "pnlCalendar"
        Me.pnlCalendar.Size = New System.Drawing.Size(592, 88)
        Me.pnlCalendar.TabIndex = 13
        Me.pnlCalendar.Visible = False
        '
        'CalendarViewer2
        '
        Me.CalendarViewer2.CalendarAuditTrail = Nothing
        Me.CalendarViewer2.CalendarControl = Nothing
        Me.CalendarViewer2.CalendarDisplay = Nothing
        Me.CalendarViewer2.CalendarFind = Nothing
        Me.CalendarViewer2.CalendarNavigator = Nothing
        Me.CalendarViewer2.CalendarReminders = Nothing
        Me.CalendarViewer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CalendarViewer2.Location = New System.Drawing.Point(0, 0)
        Me.CalendarViewer2.Name = "CalendarViewer2"
        Me.CalendarViewer2.Size = New System.Drawing.Size(592, 88)
        Me.CalendarViewer2.TabIndex = 0
        '
        'pnlContacts
        '
        Me.pnlContacts.Controls.Add(Me.pnlGrid)
        Me.pnlContacts.Controls.Add(Me.tbrAlpha)
        Me.pnlContacts.Controls.Add(Me.pnlAlpha)
        Me.pnlContacts.Controls.Add(Me.btnFind)
        Me.pnlContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContacts.DockPadding.Left = 65
        Me.pnlContacts.Location = New System.Drawing.Point(0, 23)
        Me.pnlContacts.Name = "pnlContacts"
        Me.pnlContacts.Size = New System.Drawing.Size(592, 383)
        Me.pnlContacts.TabIndex = 45
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.grdContacts)
        Me.pnlGrid.Controls.Add(Me.sptContacts)
        Me.pnlGrid.Controls.Add(Me.ctlCards)
        Me.pnlGrid.Controls.Add(Me.btnURL)
        Me.pnlGrid.Controls.Add(Me.btnNotes)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(65, 0)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(527, 383)
        Me.pnlGrid.TabIndex = 45
        '
        'sptContacts
        '
        Me.sptContacts.Dock = System.Windows.Forms.DockStyle.Top
        Me.sptContacts.Location = New System.Drawing.Point(0, 142)
        Me.sptContacts.Name = "sptContacts"
        Me.sptContacts.Size = New System.Drawing.Size(592, 2)
        Me.sptContacts.TabIndex = 13
        Me.sptContacts.TabStop = False
        Me.sptContacts.Visible = False
        '
        'btnEmail
        '
        Me.btnEmail.BackColor = System.Drawing.SystemColors.Control
        Me.btnEmail.Image = CType(resources.GetObject("btnEmail.Image"), System.Drawing.Image)
        Me.btnEmail.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(16, 16)
        Me.btnEmail.TabIndex = 43
        '
        'btnURL
        '
        Me.btnURL.BackColor = System.Drawing.SystemColors.Control
        Me.btnURL.Image = CType(resources.GetObject("btnURL.Image"), System.Drawing.Image)
        Me.btnURL.Location = New System.Drawing.Point(80, 64)
        Me.btnURL.Name = "btnURL"
        Me.btnURL.Size = New System.Drawing.Size(16, 16)
        Me.btnURL.TabIndex = 40
        Me.btnURL.TabStop = False
        Me.btnURL.Visible = False
        '
        'btnNotes
        '
        Me.btnNotes.BackColor = System.Drawing.SystemColors.Control
        Me.btnNotes.Image = CType(resources.GetObject("btnNotes.Image"), System.Drawing.Image)
        Me.btnNotes.Location = New System.Drawing.Point(88, 64)
        Me.btnNotes.Name = "btnNotes"
        Me.btnNotes.Size = New System.Drawing.Size(16, 16)
        Me.btnNotes.TabIndex = 41
        Me.btnNotes.TabStop = False
        Me.btnNotes.Visible = False
        '
        'btnPrintContact
        '
        Me.btnPrintContact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintContact.Image = CType(resources.GetObject("btnPrintContact.Image"), System.Drawing.Image)
        Me.btnPrintContact.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrintContact.Name = "btnPrintContact"
        Me.btnPrintContact.Size = New System.Drawing.Size(23, 23)
        Me.btnPrintContact.TabIndex = 59
        Me.btnPrintContact.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnPrintContact, "Print the contact")
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(23, 23)
        Me.btnExit.TabIndex = 56
        Me.btnExit.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnExit, "Exit Program")
        '
        'btnDelete
        '
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(23, 23)
        Me.btnDelete.TabIndex = 53
        Me.btnDelete.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete Contact")
        '
        'btnEdit
        '
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(23, 23)
        Me.btnEdit.TabIndex = 51
        Me.btnEdit.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnEdit, "Edit Contact")
        '
        'btnNext
        '
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNext.Location = New System.Drawing.Point(72, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(36, 17)
        Me.btnNext.TabIndex = 50
        Me.btnNext.TabStop = False
        Me.btnNext.Text = "Next"
        Me.ToolTip1.SetToolTip(Me.btnNext, "Next")
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 23)
        Me.btnAdd.TabIndex = 48
        Me.btnAdd.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Add Contact")
        '
        'btnFind
        '
        Me.btnFind.Image = CType(resources.GetObject("btnFind.Image"), System.Drawing.Image)
        Me.btnFind.Location = New System.Drawing.Point(32, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(23, 23)
        Me.btnFind.TabIndex = 70
        Me.btnFind.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnFind, "Find")
        Me.btnFind.Visible = False
        '
        'pnlBar
        '
        Me.pnlBar.Controls.Add(Me.pnlRecords)
        Me.pnlBar.Controls.Add(Me.btnExit)
        Me.pnlBar.Controls.Add(Me.btnPrintContact)
        Me.pnlBar.Controls.Add(Me.btnDelete)
        Me.pnlBar.Controls.Add(Me.btnEdit)
        Me.pnlBar.Controls.Add(Me.btnAdd)
        Me.pnlBar.Controls.Add(Me.btnShowContacts)
        Me.pnlBar.Controls.Add(Me.btnShowCalendar)
        Me.pnlBar.Controls.Add(Me.btnEmail)
        Me.pnlBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBar.DockPadding.All = 1
        Me.pnlBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlBar.Name = "pnlBar"
        Me.pnlBar.Size = New System.Drawing.Size(592, 23)
        Me.pnlBar.TabIndex = 46
        '
        'pnlRecords
        '
        Me.pnlRecords.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRecords.BackgroundImage = CType(resources.GetObject("pnlRecords.BackgroundImage"), System.Drawing.Image)
        Me.pnlRecords.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRecords.Controls.Add(Me.btnLast)
        Me.pnlRecords.Controls.Add(Me.btnNext)
        Me.pnlRecords.Controls.Add(Me.btnPrev)
        Me.pnlRecords.Controls.Add(Me.btnFirst)
        Me.pnlRecords.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRecords.DockPadding.Top = 2
        Me.pnlRecords.Location = New System.Drawing.Point(116, 1)
        Me.pnlRecords.Name = "pnlRecords"
        Me.pnlRecords.Size = New System.Drawing.Size(148, 21)
        Me.pnlRecords.TabIndex = 8
        '
        'btnLast
        '
        Me.btnLast.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLast.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnLast.Image = CType(resources.GetObject("btnLast.Image"), System.Drawing.Image)
        Me.btnLast.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnLast.Location = New System.Drawing.Point(108, 2)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(36, 17)
        Me.btnLast.TabIndex = 5
        '
        'tbrAlpha
        '
        Me.tbrAlpha.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbrAlpha.Location = New System.Drawing.Point(20, 0)
        Me.tbrAlpha.Maximum = 25
        Me.tbrAlpha.Name = "tbrAlpha"
        Me.tbrAlpha.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbrAlpha.Size = New System.Drawing.Size(45, 383)
        Me.tbrAlpha.TabIndex = 1
        '
        'pnlAlpha
        '
        Me.pnlAlpha.BackColor = System.Drawing.SystemColors.Window
        Me.pnlAlpha.BackgroundImage = CType(resources.GetObject("pnlAlpha.BackgroundImage"), System.Drawing.Image)
        Me.pnlAlpha.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlAlpha.Location = New System.Drawing.Point(0, 6)
        Me.pnlAlpha.Name = "pnlAlpha"
        Me.pnlAlpha.Size = New System.Drawing.Size(20, 371)
        Me.pnlAlpha.TabIndex = 41
        '
        'btnFirst
        '
        Me.btnFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFirst.Image = CType(resources.GetObject("btnFirst.Image"), System.Drawing.Image)
        Me.btnFirst.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFirst.Location = New System.Drawing.Point(0, 2)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(36, 17)
        Me.btnFirst.TabIndex = 4
        '
        'btnPrev
        '
        Me.btnPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrev.Location = New System.Drawing.Point(36, 2)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(36, 17)
        Me.btnPrev.TabIndex = 3
        '
        'btnShowContacts
        '
        Me.btnShowContacts.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowContacts.Image = CType(resources.GetObject("btnShowContacts.Image"), System.Drawing.Image)
        Me.btnShowContacts.Location = New System.Drawing.Point(504, 1)
        Me.btnShowContacts.Name = "btnShowContacts"
        Me.btnShowContacts.Size = New System.Drawing.Size(43, 21)
        Me.btnShowContacts.TabIndex = 42
        Me.btnShowContacts.TabStop = False
        '
        'btnShowCalendar
        '
        Me.btnShowCalendar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowCalendar.Image = CType(resources.GetObject("btnShowCalendar.Image"), System.Drawing.Image)
        Me.btnShowCalendar.Location = New System.Drawing.Point(547, 1)
        Me.btnShowCalendar.Name = "btnShowCalendar"
        Me.btnShowCalendar.Size = New System.Drawing.Size(44, 21)
        Me.btnShowCalendar.TabIndex = 2
        Me.btnShowCalendar.TabStop = False
        '
        'pnlFields
        '
        Me.pnlFields.Controls.Add(Me.CtlDataEntry1)
        Me.pnlFields.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFields.Location = New System.Drawing.Point(0, 406)
        Me.pnlFields.Name = "pnlFields"
        Me.pnlFields.Size = New System.Drawing.Size(592, 134)
        Me.pnlFields.TabIndex = 58
        '
        'CtlDataEntry1
        '
        Me.CtlDataEntry1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CtlDataEntry1.ContextMenu = Nothing
        Me.CtlDataEntry1.CtlDTP = CType(resources.GetObject("CtlDataEntry1.CtlDTP"), System.Windows.Forms.DateTimePicker)
        Me.CtlDataEntry1.CtlMainToolTip = Me.ToolTip1
        Me.CtlDataEntry1.CtlToolbar1 = Nothing
        Me.CtlDataEntry1.CtlToolbar2 = Nothing
        Me.CtlDataEntry1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlDataEntry1.GBLDontClearList = CType(resources.GetObject("CtlDataEntry1.GBLDontClearList"), System.Collections.ArrayList)
        Me.CtlDataEntry1.GBLWork = ""
        Me.CtlDataEntry1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDataEntry1.Name = "CtlDataEntry1"
        Me.CtlDataEntry1.ShowTips = False
        Me.CtlDataEntry1.Size = New System.Drawing.Size(592, 134)
        Me.CtlDataEntry1.TabIndex = 0
        '
        'pnlToolBar
        '
        Me.pnlToolBar.Controls.Add(Me.pnlContacts)
        Me.pnlToolBar.Controls.Add(Me.pnlFields)
        Me.pnlToolBar.Controls.Add(Me.pnlBar)
        Me.pnlToolBar.Controls.Add(Me.pnlCalendar)
        Me.pnlToolBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlToolBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlToolBar.Name = "pnlToolBar"
        Me.pnlToolBar.Size = New System.Drawing.Size(592, 540)
        Me.pnlToolBar.TabIndex = 46
        '
        'frmContacts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 540)
        Me.Controls.Add(Me.pnlToolBar)
        Me.Controls.Add(Me.AxInet1)
        Me.KeyPreview = True
        Me.Menu = Me.mnuContacts
        Me.Name = "frmContacts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Contacts"
        CType(Me.AxInet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCalendar.ResumeLayout(False)
        Me.pnlContacts.ResumeLayout(False)
        Me.pnlGrid.ResumeLayout(False)
        Me.pnlBar.ResumeLayout(False)
        Me.pnlRecords.ResumeLayout(False)
        CType(Me.tbrAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAlpha.ResumeLayout(False)
        Me.pnlFields.ResumeLayout(False)
        Me.pnlToolBar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
