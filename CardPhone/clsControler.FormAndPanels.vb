' Wires the controller to the main contacts form and switches the window between a contacts view
' and a calendar view. Init must run first: it starts a one-minute timer, copies the form's
' panels, menus, buttons and dialogs into the controller's fields, hides the calendar panel,
' records the working directory and then calls the parameterless Init. The two show handlers set
' enmCurrentPanel, swap which panel docks to fill, retitle shared menu items and tool tips, and
' toggle panel visibility. The calendar is read from disk only the first time it is shown. Handler
' errors are logged and reported rather than propagated.
#Region " Imports "

Imports EvmeDor.clsGeneral
Imports BriveVo
Imports ComponentGo.Calendars
Imports CalvoRa.ExceptionHandler

#End Region

#Region "Class clsControler"

Partial Public Class clsControler

#Region " Private Vars "
    ''' <summary>
    ''' Declared WithEvents so Handles clauses in this class can bind to the form's main menu. It
    ''' stays Nothing until Init assigns it.
    ''' </summary>
    Private WithEvents mnuContacts As System.Windows.Forms.MainMenu
#End Region

#Region " Methods "

#Region " Public Methods "
    ''' <summary>
    ''' Must be called before any handler below can fire, because the Handles clauses bind only once
    ''' the form's controls are assigned to this class's fields.
    ''' </summary>
    Public Sub Init(ByVal ContactsForm As frmContacts)

        'get a local copy of the main form
        Me.frmContacts = ContactsForm
        'define timer control for calendar and cards
        Me.tmrCalendar = New System.Timers.Timer
        'enable the timer and set the interval to 1 min. 60000
        With tmrCalendar
            .Enabled = True
            ' The interval is in milliseconds, so 60000 raises Elapsed once a minute.
            .Interval = 60000
            .Start()
        End With
        'get the controles needed from the form.
        With Me.frmContacts

            ' These assignments share the form's own control instances rather than creating new
            ' ones. Any field declared WithEvents gets its Handles methods attached at the moment
            ' it is assigned here. ctlCalendar and CalendarViewer2 both end up referring to the
            ' form's CalendarViewer2.
            Me.pnlContacts = .pnlContacts
            Me.pnlCalendar = .pnlCalendar
            Me.pnlBar = .pnlBar
            Me.ctlCalendar = .CalendarViewer2
            Me.mnuContacts = .mnuContacts
            Me.mnuAddAppointments = .mnuAppointments_Add
            Me.mnuEditAppointments = .mnuAppointments_Edit
            Me.mnuDeleteAppointments = .mnuAppointments_Delete
            Me.mnuFile_PrintCalendar = .mnuFile_PrintCalendar
            Me.mnuView_Panel = .mnuView_Panel
            Me.mnuView_Private = .mnuView_Private
            Me.mnuView_Shared = .mnuView_Shared
            Me.mnuView_All = .mnuView_All
            Me.mnuToolsExport_Contacts = .mnuToolsExport_Contacts
            Me.mnuContactMapAddress = .mnuContactMapAddress
            Me.mnuFile_Print_CSI = .mnuFile_Print_CSI
            Me.btnAdd = .btnAdd
            Me.btnEdit = .btnEdit
            Me.btnDelete = .btnDelete
            Me.btnShowCalendar = .btnShowCalendar
            Me.btnShowContacts = .btnShowContacts
            Me.btnNotes = .btnNotes
            Me.PrintPreviewDialog1 = .PrintPreviewDialog1
            Me.pnlGrid = .pnlGrid
            Me.ctlCards = .ctlCards
            Me.imlCards = .imlCards
            Me.pnlToolBar = .pnlToolBar
            Me.btnURL = .btnURL
            Me.btnEmail = .btnEmail
            Me.btnFind = .btnFind
            Me.btnPrintContact = .btnPrintContact
            Me.btnExit = .btnExit
            Me.pnlFields = .pnlFields
            Me.pnlAlpha = .pnlAlpha
            Me.CtlDataEntry1 = .CtlDataEntry1
            Me.tbrAlpha = .tbrAlpha
            Me.pnlRecords = .pnlRecords
            Me.btnLast = .btnLast
            Me.btnPrev = .btnPrev
            Me.btnFirst = .btnFirst
            Me.btnNext = .btnNext
            Me.mnuContacts = .mnuContacts
            Me.mnuFile = .mnuFile
            Me.mnuFile_Print = .mnuFile_Print
            Me.mnuFile_Print_CFI = .mnuFile_Print_CFI
            Me.mnuFile_Print_Contacts = .mnuFile_Print_Contacts
            Me.mnuFile_Sync = .mnuFile_Sync
            Me.mnuFile_Exit = .mnuFile_Exit
            Me.mnuCards = .mnuCards
            Me.mnuCards_Add = .mnuCards_Add
            Me.mnuCards_Edit = .mnuCards_Edit
            Me.mnuCards_Delete = .mnuCards_Delete
            Me.mnuContact = .mnuContact
            Me.mnuContact_Add = .mnuContact_Add
            Me.mnuContact_Edit = .mnuContact_Edit
            Me.mnuContact_Delete = .mnuContact_Delete
            Me.MenuItem4 = .MenuItem4
            Me.mnuContact_Email = .mnuContact_Email
            Me.mnuContact_URL = .mnuContact_URL
            Me.mnuContact_Notes = .mnuContact_Notes
            Me.MenuItem3 = .MenuItem3
            Me.MenuItem6 = .MenuItem6
            Me.mnuView_Find = .mnuView_Find
            Me.MenuItem5 = .MenuItem5
            Me.mnuTools_Fields = .mnuTools_Fields
            Me.mnuToolsExport = .mnuToolsExport
            Me.mnuToolsExport_CFI = .mnuToolsExport_CFI
            Me.MenuItem2 = .MenuItem2
            Me.mnuToolsImport_File = .mnuToolsImport_File
            Me.mnuToolsImport_DateSource = .mnuToolsImport_DateSource
            Me.mnuTools_Backup = .mnuTools_Backup
            Me.mnuTools_Restore = .mnuTools_Restore
            Me.mnuTools_Settings = .mnuTools_Settings
            Me.mnuToolsReports_Contacts = .mnuToolsReports_Contacts
            Me.MenuItem1 = .MenuItem1
            ' The field name and the form's member name differ here (mnuHelp_Open versus
            ' mnuHelp_Open_1).
            Me.mnuHelp_Open = .mnuHelp_Open_1
            Me.mnuHelp_About = .mnuHelp_About
            Me.ctlFileDialog = .ctlFileDialog
            Me.ctlHlp = .ctlHlp
            Me.grdContacts = .grdContacts
            Me.CMnuContact = .CMnuContact
            Me.CMnu_AddContact = .CMnu_AddContact
            Me.CMnu_EditContact = .CMnu_EditContact
            Me.CMnu_DeleteContact = .CMnu_DeleteContact
            Me.MenuItem7 = .MenuItem7
            Me.CMnu_OpenMail = .CMnu_OpenMail
            Me.CMnu_OpenUrl = .CMnu_OpenUrl
            Me.CMnu_Notes = .CMnu_Notes
            Me.MenuItem8 = .MenuItem8
            Me.CMnu_Find = .CMnu_Find
            Me.PrintDialog1 = .PrintDialog1
            Me.PrintDocument1 = .PrintDocument1
            Me.SaveFileDialog1 = .SaveFileDialog1
            Me.ToolTip1 = .ToolTip1
            Me.OpenFileDialog1 = .OpenFileDialog1
            Me.tmrCardSync = .tmrCardSync
            Me.sptContacts = .sptContacts
            Me.pnlContacts = .pnlContacts
            Me.pnlCalendar = .pnlCalendar
            Me.CalendarViewer2 = .CalendarViewer2
            Me.pnlBar = .pnlBar
            Me.mnuAppointments = .mnuAppointments
        End With

        'hide panel
        pnlCalendar.Visible = False

        ' Captured once, so the calendar folder built from it in btnShowCalendar_Click stays fixed
        ' even if the process's current directory changes later, for example after a file dialog.
        strCurrentDir = Environment.CurrentDirectory

        ' Runs only after every field above is set and the calendar panel is hidden, so the
        ' parameterless overload can rely on them.
        Init()

    End Sub

#End Region

#Region " Private Methods "


    ''' <summary>
    ''' Takes the page arguments that a PrintPage event supplies and has the calendar control draw
    ''' itself onto that page.
    ''' </summary>
    Private Sub PrintCalendar(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ctlCalendar.PaintPrint(e)
    End Sub

    ''' <summary>
    ''' The reverse of btnShowContacts_Click: every menu, caption and tool tip changed here is set
    ''' back there, so the two handlers must be kept in step.
    ''' </summary>
    Private Sub btnShowCalendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowCalendar.Click

        ' Passed to LogError together with CLASS_NAME so each logged error names the procedure it
        ' came from.
        Const PROCEDURE_NAME As String = "btnShowCalendar_Click"

        Try

            ' Set before anything else, so code that checks enmCurrentPanel sees the calendar as
            ' current from here on.
            enmCurrentPanel = CurrentPanel.cpCalendar

            'load calendar control if not already loaded
            If ctlCalendar.WasLoaded = False Then
                ' The sound file is applied only on the first load, so a later change to the
                ' setting is not picked up here. It is set first, for the reminders loading shows.
                ctlCalendar.ReminderSoundFile = objSettings.ReminderSoundFile
                'load calendar control
                ctlCalendar.LoadCalendar(strCurrentDir & "\calendar")
            End If

            ' Contacts moves to the bottom and the calendar fills the rest. Because the contacts
            ' panel is hidden at the end of this handler, it takes no layout space and the
            ' calendar fills the whole area.
            pnlContacts.Dock = System.Windows.Forms.DockStyle.Bottom
            pnlCalendar.Dock = System.Windows.Forms.DockStyle.Fill
            ' WinForms docks the control at the top of the z-order last, so bringing the calendar
            ' forward lets its Fill take only the space the Bottom-docked panel leaves.
            pnlCalendar.BringToFront()
            'set the main menu
            Me.mnuContact.Visible = False
            Me.mnuCards.Visible = False
            Me.mnuAppointments.Visible = True
            Me.mnuFile_PrintCalendar.Visible = True
            Me.mnuFile_Print.Visible = False
            Me.mnuTools_Fields.Visible = False
            Me.mnuToolsReports_Contacts.Visible = False
            Me.mnuTools_Settings.Visible = False
            ' There is no URL action for appointments, so the button stays disabled until the
            ' contacts view re-enables it.
            Me.btnURL.Enabled = False
            ' The same view, find, export and panel-toggle menu items are shared by both views,
            ' and only their captions change.
            Me.mnuView_All.Text = "All Appointments"
            Me.mnuView_Private.Text = "Private Appointments"
            Me.mnuView_Shared.Text = "Shared Appointments"
            Me.mnuView_Find.Text = "Find Appointment"
            Me.mnuToolsExport_Contacts.Text = "Appointments"
            Me.mnuToolsExport_CFI.Text = "Appointment Full Info"
            Me.mnuView_Panel.Text = "Contacts"

            'set the tool tips
            With ToolTip1

                ' The buttons are also shared between the two views, so only their tool tips are
                ' rewritten.
                .SetToolTip(Me.btnAdd, "Add New Appointment")
                .SetToolTip(Me.btnEdit, "Edit Appointment")
                .SetToolTip(Me.btnFind, "Find Appointment")
                .SetToolTip(Me.btnDelete, "Delete Appointment")
                .SetToolTip(Me.btnNotes, "Write Appointment Notes")
                .SetToolTip(Me.btnPrintContact, "Print Calendar Appointments")

            End With

            ' Visibility is switched last, after layout and menus are set, so the new view appears
            ' already configured.
            Me.pnlCalendar.Visible = True
            Me.pnlContacts.Visible = False

        Catch oEx As Exception

            ' The full exception goes to the log, while the user sees only its message.
            LogError(oEx, "CardPhone", CLASS_NAME, PROCEDURE_NAME)
            ShowError(oEx.Message, "CardPhone")

        End Try

    End Sub

    ''' <summary>
    ''' Hands off to the parameterless PrintCalendar.
    ''' </summary>
    Private Sub mnuPrintCalendar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_PrintCalendar.Click

        Const PROCEDURE_NAME As String = "mnuPrintCalendar_Click"

        Try
            PrintCalendar()

        Catch oEx As Exception

            LogError(oEx, "CardPhone", CLASS_NAME, PROCEDURE_NAME)
            ' Shows a fixed message instead of the exception text, unlike the show handlers. The
            ' details still go to the log.
            ShowError("Could not print", "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' Restores the contacts layout, menus, captions and tool tips that btnShowCalendar_Click
    ''' changed.
    ''' </summary>
    Private Sub btnShowContacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowContacts.Click

        Const PROCEDURE_NAME As String = "btnShowContacts_Click"

        Try
            enmCurrentPanel = CurrentPanel.cpContacts

            ' No BringToFront is needed: the calendar panel is hidden below, so the contacts panel
            ' fills the area alone whatever the z-order.
            pnlContacts.Dock = System.Windows.Forms.DockStyle.Fill
            pnlCalendar.Dock = System.Windows.Forms.DockStyle.Bottom

            Me.mnuContact.Visible = True
            Me.mnuCards.Visible = True
            Me.mnuAppointments.Visible = False
            Me.mnuFile_PrintCalendar.Visible = False
            Me.mnuFile_Print.Visible = True
            Me.mnuTools_Fields.Visible = True
            Me.mnuToolsReports_Contacts.Visible = True
            Me.mnuTools_Settings.Visible = True
            Me.mnuView_All.Text = "All Contacts"
            Me.mnuView_Private.Text = "Private Contacts"
            Me.mnuView_Shared.Text = "Shared Contacts"
            Me.mnuView_Find.Text = "Find Contact"
            Me.mnuToolsExport_Contacts.Text = "Contacts"
            Me.mnuToolsExport_CFI.Text = "Contact Full Info"
            Me.mnuView_Panel.Text = "Calendar"
            ' Re-enables the URL button disabled in the calendar view.
            Me.btnURL.Enabled = True

            'set the tool tips
            With ToolTip1

                .SetToolTip(Me.btnAdd, "Add New Contact")
                .SetToolTip(Me.btnEdit, "Edit Contact")
                .SetToolTip(Me.btnFind, "Find a Contact")
                .SetToolTip(Me.btnDelete, "Delete Contact")
                .SetToolTip(Me.btnNotes, "Open Contact's Notes")
                .SetToolTip(Me.btnPrintContact, "Print the current Contact Info.")

            End With

            Me.pnlCalendar.Visible = False
            Me.pnlContacts.Visible = True

        Catch oEx As Exception

            LogError(oEx, "CardPhone", CLASS_NAME, PROCEDURE_NAME)
            ShowError(oEx.Message, "CardPhone")

        End Try

    End Sub

#End Region

#End Region

End Class

#End Region
