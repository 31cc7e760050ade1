Option Explicit On 

Imports EvmeDor
Imports System
Imports System.Data.SqlClient


Imports CardPhone.frmCards
Imports CardPhone.frmCardsPreview
Imports CardPhone.frmCardFind
Imports CardPhone.frmSettings
Imports CardPhone.frmRestoreProgress

Imports CardPhone.clsSyncCard
Imports CardPhone.clsMail

Imports GBLINI.clsINIDB
Imports SelvaNix.clsFind
Imports EvviTo.frmFieldChooser
Imports EvviTo.clsCustomFields
Imports LorveTia.clsRegistry
Imports BriveVo.ctlDataEntry
Imports SelvaNix.clsStringHlp


Partial Public Class clsControler
   ''' <summary>
   ''' Declaring a field WithEvents lets methods of this class attach to its events with Handles
   ''' clauses. Friend makes the field reachable from any code in the same assembly, while the
   ''' Private WithEvents fields can be reached only from inside this class.
   ''' </summary>
   Friend WithEvents mnuHelp_Open As System.Windows.Forms.MenuItem
   ''' <summary>
   ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is set,
   ''' so handlers that touch controls must marshal back to the UI thread first.
   ''' </summary>
   Private WithEvents tmrCalendar As System.Timers.Timer

   '------------------------------------------------------------------
   Private objFieldsViewContainer As EvmeDor.clsContainer
   ''' <summary>
   ''' These two fields share one container type but are separate references, so each method must
   ''' use the right one. Both hold Nothing until assigned, and reading a member through either
   ''' before then throws NullReferenceException.
   ''' </summary>
   Private objFieldsAvailContainer As EvmeDor.clsContainer
   Private objNotes As clsNotes
   ''' <summary>
   ''' A Long field starts at 0 and a Boolean field at False, so until code assigns them,
   ''' lngSelectedViewID reads 0 and blnInitContact reads False.
   ''' </summary>
   Private lngSelectedViewID As Long
   Private blnInitContact As Boolean
   ''' <summary>
   ''' Grid row indexes start at 0, so -1 means no current row has been recorded yet; check for it
   ''' before using this field as an index.
   ''' </summary>
   Private intCurrentGridRow As Integer = -1
   ''' <summary>
   ''' A String field with no initializer starts as Nothing, so calling an instance member such as
   ''' Length on it before assignment throws NullReferenceException.
   ''' </summary>
   Private strCurrentGridColumn As String
   ''' <summary>
   ''' The explicit False matches the default of a Boolean field, so this initializer does not
   ''' change behavior.
   ''' </summary>
   Private blnRegistered As Boolean = False
   ''' <summary>
   ''' A Const is replaced by its value wherever it is used, and this value is the class name
   ''' written as text, so renaming the class leaves it unchanged.
   ''' </summary>
   Private Const CLASS_NAME As String = "clsControler"
   ''' <summary>
   ''' The contacts panel is the starting panel, so code that runs before any panel switch sees
   ''' cpContacts.
   ''' </summary>
   Private enmCurrentPanel As CurrentPanel = CurrentPanel.cpContacts

   ''' <summary>
   ''' Like strCurrentGridColumn, this path field holds Nothing until code assigns it.
   ''' </summary>
   Private strCurrentDir As String
   '------------------------------------------------------------------

   Private dtContacts As DataTable

   ''' <summary>
   ''' The declaration does not create the dialog or any control. Each WithEvents field holds
   ''' Nothing until an instance is assigned, and Handles-bound methods start receiving that
   ''' object's events only after the assignment.
   ''' </summary>
   Private WithEvents PrintPreviewDialog1 As PrintPreviewDialog
   Private WithEvents pnlCalendar As System.Windows.Forms.Panel
   Private WithEvents pnlContacts As System.Windows.Forms.Panel
   Private WithEvents pnlBar As System.Windows.Forms.Panel
   ''' <summary>
   ''' Assigning a new object to a WithEvents field moves its Handles bindings to that object and
   ''' drops them from the old one, so replacing the settings object keeps its events wired.
   ''' </summary>
   Private WithEvents objSettings As clsSettings
   ''' <summary>
   ''' Button Click events are raised on the UI thread, so handlers bound to these fields can touch
   ''' the panels directly.
   ''' </summary>
   Private WithEvents btnShowCalendar As System.Windows.Forms.Button
   Private WithEvents btnShowContacts As System.Windows.Forms.Button
   ''' <summary>
   ''' ctlCalendar and CalendarViewer2 share the ElleNor.CalendarViewer type but are separate
   ''' fields, so a Handles clause naming one does not receive events from the other's instance.
   ''' </summary>
   Private WithEvents ctlCalendar As ElleNor.CalendarViewer
   Private WithEvents mnuAddAppointments As MenuItem
   Private WithEvents mnuEditAppointments As MenuItem
   Private WithEvents mnuDeleteAppointments As MenuItem
   Private WithEvents mnuFile_PrintCalendar As MenuItem

   ''' <summary>
   ''' A HelpProvider shows help only for controls registered with it, through its Set methods, when
   ''' the user presses F1 on such a control.
   ''' </summary>
   Friend WithEvents ctlHlp As System.Windows.Forms.HelpProvider
   Friend WithEvents mnuContact_Email As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
   Friend WithEvents mnuContactMapAddress As System.Windows.Forms.MenuItem

   ''' <summary>
   ''' A Windows Forms timer, unlike tmrCalendar, ticks on the UI thread through the message loop,
   ''' so its handler may touch controls directly but blocks the UI while it runs.
   ''' </summary>
   Friend WithEvents tmrCardSync As System.Windows.Forms.Timer
   ''' <summary>
   ''' Declaring a MenuItem creates no visible menu. An item appears, and can raise Click, only
   ''' after it is added to a parent's MenuItems collection.
   ''' </summary>
   Friend WithEvents mnuToolsExport_Contacts As MenuItem
   Friend WithEvents mnuToolsExport_CFI As MenuItem
   Friend WithEvents mnuToolsExport As MenuItem

   Friend WithEvents mnuFile_Print_CFI As MenuItem
   ''' <summary>
   ''' PrintDocument raises PrintPage once per page and keeps calling the handler while it sets
   ''' e.HasMorePages to True. Any page-position state a handler keeps therefore carries into the
   ''' next Print call unless it is reset.
   ''' </summary>
   Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
   Friend WithEvents mnuFile_Print_Contacts As MenuItem

   Friend WithEvents mnuCards_Edit As System.Windows.Forms.MenuItem
   Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
   Friend WithEvents pnlToolBar As System.Windows.Forms.Panel
   Friend WithEvents btnPrintContact As System.Windows.Forms.Button
   Friend WithEvents mnuFile_Print As System.Windows.Forms.MenuItem
   Friend WithEvents grdContacts As BriveVo.GBLDataGrid
   Friend WithEvents mnuCards_Delete As System.Windows.Forms.MenuItem
   Friend WithEvents btnFind As System.Windows.Forms.Button
   Friend WithEvents mnuView_Find As System.Windows.Forms.MenuItem
   Friend WithEvents mnuCards_Add As System.Windows.Forms.MenuItem
   Friend WithEvents mnuToolsImport_File As System.Windows.Forms.MenuItem
   Friend WithEvents mnuToolsImport_DateSource As System.Windows.Forms.MenuItem
   Friend WithEvents mnuCards As System.Windows.Forms.MenuItem
   ''' <summary>
   ''' OpenFileDialog1 and ctlFileDialog are separate dialog instances, so each keeps its own
   ''' FileName, Filter and InitialDirectory between uses.
   ''' </summary>
   Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
   Friend WithEvents btnEmail As System.Windows.Forms.Button
   Friend WithEvents imlCards As System.Windows.Forms.ImageList
   Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
   Friend WithEvents mnuContact_URL As System.Windows.Forms.MenuItem
   Friend WithEvents pnlFields As System.Windows.Forms.Panel
   Friend WithEvents mnuToolsReports_Contacts As System.Windows.Forms.MenuItem
   Friend WithEvents mnuContact_Notes As System.Windows.Forms.MenuItem
   Friend WithEvents mnuHelp_About As System.Windows.Forms.MenuItem
   Friend WithEvents btnExit As System.Windows.Forms.Button
   Friend WithEvents btnNotes As System.Windows.Forms.Button
   Friend WithEvents btnURL As System.Windows.Forms.Button
   Friend WithEvents mnuTools_Fields As System.Windows.Forms.MenuItem
   ''' <summary>
   ''' A ContextMenu opens only for controls whose ContextMenu property points to it, and the CMnu_
   ''' items raise Click only once they are in its MenuItems collection.
   ''' </summary>
   Friend WithEvents CMnuContact As System.Windows.Forms.ContextMenu
   Friend WithEvents CMnu_AddContact As System.Windows.Forms.MenuItem
   Friend WithEvents CMnu_EditContact As System.Windows.Forms.MenuItem
   Friend WithEvents CMnu_DeleteContact As System.Windows.Forms.MenuItem
   Friend WithEvents btnFirst As System.Windows.Forms.Button
   Friend WithEvents btnPrev As System.Windows.Forms.Button
   Friend WithEvents btnLast As System.Windows.Forms.Button
   Friend WithEvents btnNext As System.Windows.Forms.Button
   Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
   Friend WithEvents mnuView_Shared As System.Windows.Forms.MenuItem
   Friend WithEvents mnuView_Private As System.Windows.Forms.MenuItem
   Friend WithEvents pnlRecords As System.Windows.Forms.Panel
   Friend WithEvents mnuView_All As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
   ''' <summary>
   ''' A TrackBar keeps Value between Minimum and Maximum, and assigning a value outside that range
   ''' in code throws ArgumentOutOfRangeException.
   ''' </summary>
   Friend WithEvents tbrAlpha As System.Windows.Forms.TrackBar
   Friend WithEvents ctlFileDialog As System.Windows.Forms.OpenFileDialog
   Friend WithEvents mnuFile_Sync As System.Windows.Forms.MenuItem
   Friend WithEvents mnuContact_Delete As System.Windows.Forms.MenuItem
   Friend WithEvents mnuContact_Edit As System.Windows.Forms.MenuItem
   Friend WithEvents mnuContact_Add As System.Windows.Forms.MenuItem
   Friend WithEvents pnlAlpha As System.Windows.Forms.Panel
   Friend WithEvents mnuContact As System.Windows.Forms.MenuItem
   Friend WithEvents pnlGrid As System.Windows.Forms.Panel
   Friend WithEvents mnuTools_Settings As System.Windows.Forms.MenuItem
   Friend WithEvents mnuTools_Backup As System.Windows.Forms.MenuItem
   Private WithEvents btnEdit As System.Windows.Forms.Button
   Private WithEvents btnAdd As System.Windows.Forms.Button
   Friend WithEvents mnuAppointments As System.Windows.Forms.MenuItem
   Friend WithEvents CalendarViewer2 As ElleNor.CalendarViewer
   Friend WithEvents mnuView_Panel As System.Windows.Forms.MenuItem
   ''' <summary>
   ''' A Splitter resizes the docked control that precedes it in docking order, so the order in
   ''' which the panels are docked decides which one it drags.
   ''' </summary>
   Friend WithEvents sptContacts As System.Windows.Forms.Splitter
   Friend WithEvents CMnu_OpenMail As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
   Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
   ''' <summary>
   ''' Setting SelectedIndex or SelectedTab in code raises SelectedIndexChanged, so a programmatic
   ''' tab change runs the same handlers as a user click.
   ''' </summary>
   Friend WithEvents ctlCards As System.Windows.Forms.TabControl
   Friend WithEvents CMnu_OpenUrl As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
   Friend WithEvents CMnu_Notes As System.Windows.Forms.MenuItem
   Friend WithEvents CtlDataEntry1 As BriveVo.ctlDataEntry
   Friend WithEvents mnuFile_Exit As System.Windows.Forms.MenuItem
   Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
   Friend WithEvents CMnu_Find As System.Windows.Forms.MenuItem
   ''' <summary>
   ''' With OverwritePrompt left at its default of True, SaveFileDialog asks the user before
   ''' returning the name of a file that already exists.
   ''' </summary>
   Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
   Friend WithEvents mnuTools_Restore As System.Windows.Forms.MenuItem
   ''' <summary>
   ''' mnuFile_Print_CSI, mnuFile_Print_CFI and mnuFile_Print_Contacts are distinct items. Each
   ''' needs its own handler, or a single Handles clause that lists all of them.
   ''' </summary>
   Friend WithEvents mnuFile_Print_CSI As System.Windows.Forms.MenuItem
End Class
