' Keeps the user's grid colours, splitter position, e-mail sender and SMTP server, map provider
' and reminder sound, backed by an INI file and edited through a settings form. LoadSetting has to
' run first: it builds the form, takes over its controls so their events are handled here, and
' fills the fields from the file. ShowDialog copies the colours and map choice onto the form, and
' the colour and map buttons update the fields while it is open. Save writes the colour, e-mail,
' map and sound entries back and raises OnAfterSave. IsAccesible tells whether the last load or
' save finished without an exception.
Imports BriveVo
Imports GBLINI
Imports System.IO
Public Class clsSettings
    ''' <summary>
    ''' These numbers are what the Maps/MapType entry holds: SaveSettings writes 1 for Yahoo Maps or
    ''' 2 for MapQuest, and LoadSetting converts the number straight back.
    ''' </summary>
    Public Enum MapType
        mtYahooMaps = 1
        mtMapQuest = 2
    End Enum
    Public Delegate Sub OnAfterSaveEventHandler()
    Public Event OnAfterSave As OnAfterSaveEventHandler
    ''' <summary>
    ''' LoadSetting points these WithEvents fields at the current form's controls, so the Handles
    ''' methods below react only to the form built by the latest load.
    ''' </summary>
    Private WithEvents ctlEMail As ctlField
    Private WithEvents ctlSMTP As ctlField
    Private WithEvents rbnMapQuest As RadioButton
    Private WithEvents rbnYahooMaps As RadioButton
    'Setting Variables
    Private m_intGridRowColor As Integer
    Private m_intGridAlternateRowColor As Integer
    Private m_intGridHeaderColor As Integer
    Private m_fntGridFont As Font
    Private m_intScreenSplit As Integer
    ''' <summary>
    ''' Created by LoadSetting; SaveSettings and the ScreenSplit setter write through it, so
    ''' LoadSetting must have run before either is used.
    ''' </summary>
    Private objIni As GBLINI.INIActivator
    'Variable Pointing to the Form
    Private objSettings As frmSettings
    Private ctlReminderSound As ctlField
    Private dlgColor As System.Windows.Forms.ColorDialog
    'Standard Properties 
    Private blnIsAccesible As Boolean
    Private strFileName As String
    ''' <summary>
    ''' Stays MapQuest until LoadSetting reads the Maps entry.
    ''' </summary>
    Private m_enmMapType As MapType = MapType.mtMapQuest
    Private WithEvents btnSave As System.Windows.Forms.Button
    Private WithEvents txtHeaderColor As System.Windows.Forms.TextBox
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents txtAlternateRowColor As System.Windows.Forms.TextBox
    Private WithEvents txtRowColor As System.Windows.Forms.TextBox
    Private WithEvents btnGridHeaderColor As System.Windows.Forms.Button
    Private WithEvents btnGridAlternateColor As System.Windows.Forms.Button
    Private WithEvents btnGrdiRowColor As System.Windows.Forms.Button

    Public ReadOnly Property CurrentMapType() As MapType
        Get
            Return m_enmMapType
        End Get
    End Property
    'Function to dispaly the Settings Setting Dialog
    Public Sub ShowDialog()
        txtRowColor.BackColor = System.Drawing.Color.FromArgb(m_intGridRowColor)
        txtAlternateRowColor.BackColor = System.Drawing.Color.FromArgb(m_intGridAlternateRowColor)
        txtHeaderColor.BackColor = System.Drawing.Color.FromArgb(m_intGridHeaderColor)
        ' Any value but mtMapQuest, an unknown number included, checks the Yahoo Maps button. When
        ' that changes a button's state, CheckedChanged runs MapChoosed, which sets m_enmMapType
        ' again from the buttons.
        If m_enmMapType = MapType.mtMapQuest Then
            rbnMapQuest.Checked = True
        Else
            rbnYahooMaps.Checked = True
        End If
        ' Save hides the form, so the same instance is shown again next time. Anything else
        ' reloads the saved settings (and a new form), so cancelled changes are not kept.
        If objSettings.ShowDialog() <> Windows.Forms.DialogResult.OK Then LoadSetting(strFileName)
    End Sub
    'Function to Load the User Settings from the Application's .INI File
    Public Sub LoadSetting(ByVal FileName As String)
        Dim sndPath As String
        ' Kept so ShowDialog can reload from the same file when the dialog closes without saving.
        strFileName = FileName
        Try
            ' A fresh form on every load; the assignments below move all event handling to its
            ' controls, so edits made on an earlier form are dropped.
            objSettings = New frmSettings()
            With objSettings
                btnGrdiRowColor = .btnGrdiRowColor
                btnGridAlternateColor = .btnGridAlternateColor
                btnGridHeaderColor = .btnGridHeaderColor
                btnCancel = .btnCancel
                btnSave = .btnSave
                dlgColor = Me.objSettings.ColorDialog1
                dlgColor.AllowFullOpen = True
                dlgColor.FullOpen = True
                txtRowColor = .txtGridRowColor
                txtAlternateRowColor = .txtAlternateColor
                txtHeaderColor = .txtHeaderColor
                ctlEMail = .ctlEmail
                ctlSMTP = .ctlSMTP
                rbnYahooMaps = .rbnYahooMaps
                rbnMapQuest = .rbnMapQuest
                ctlReminderSound = .ctlReminderSound
            End With

            ' Default sound path, kept only when the file has no non-empty Calendar/ReminderSound
            ' entry.
            ctlReminderSound.Text = Environment.CurrentDirectory + "\Calendar\reminder.wav"

            objIni = New INIActivator()
            With objIni
                .Init(FileName)
                ' CInt throws on an empty or non-numeric entry. The Catch then sets IsAccesible to
                ' False; fields read before the failure keep their new values and the rest keep
                ' their old ones.
                m_intGridRowColor = CInt(.GetSectionString("Grid", "GridRowColor"))
                m_intGridAlternateRowColor = CInt(.GetSectionString("Grid", "GridAlternateRowColor"))
                m_intGridHeaderColor = CInt(.GetSectionString("Grid", "GridHeaderColor"))
                m_intScreenSplit = CInt(.GetSectionString("Splitter", "ScreenSplit"))
                ctlEMail.Text = .GetSectionString("EMail", "DefaultMail")
                ctlSMTP.Text = .GetSectionString("EMail", "SMTPServer")

                ' The Integer is assigned to the enum without a range check, so any number in the
                ' file is accepted here.
                m_enmMapType = CInt(.GetSectionString("Maps", "MapType"))

                sndPath = .GetSectionString("Calendar", "ReminderSound")
                If sndPath <> "" Then ctlReminderSound.Text = sndPath

            End With
            blnIsAccesible = True
        Catch ex As Exception
            blnIsAccesible = False
        End Try
    End Sub
    'Function to Save the User Settings in the Application's .INI File
    Public Sub SaveSettings()
        Try
            ' Colours are written as signed ARGB integers, for example 0 for transparent black. A
            ' failed write jumps to the Catch and skips OnAfterSave.
            objIni.WriteSectionString("Grid", "GridRowColor", CStr(m_intGridRowColor))
            objIni.WriteSectionString("Grid", "GridAlternateRowColor", CStr(m_intGridAlternateRowColor))
            objIni.WriteSectionString("Grid", "GridHeaderColor", CStr(m_intGridHeaderColor))

            objIni.WriteSectionString("Email", "SMTPServer", ctlSMTP.Text)
            objIni.WriteSectionString("Email", "DefaultMail", ctlEMail.Text)

            ' Writes the number, so MapQuest is stored as 2.
            objIni.WriteSectionString("Maps", "MapType", CStr(CInt(m_enmMapType)))
            objIni.WriteSectionString("Calendar", "ReminderSound", ctlReminderSound.Text)
            ' Reached only when every write succeeded, so OnAfterSave follows a complete save.
            blnIsAccesible = True

            'Raise the After Save Event
            RaiseEvent OnAfterSave()
        Catch objException As Exception
            blnIsAccesible = False
        End Try
    End Sub
    Public ReadOnly Property IsAccesible() As Boolean
        Get
            Return blnIsAccesible
        End Get
    End Property
    Public ReadOnly Property ReminderSoundFile() As String
        Get
            ' Reads the form field directly, so it also returns text typed into an open dialog
            ' before it is saved.
            Return ctlReminderSound.Text
        End Get
    End Property
    Public Property FromAddress() As String
        Get
            Return ctlEMail.Text
        End Get
        Set(ByVal Value As String)
            ctlEMail.Text = Value
        End Set
    End Property
    Public Property SMTPServer() As String
        Get
            Return ctlSMTP.Text
        End Get
        Set(ByVal Value As String)
            ctlSMTP.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' The colour setters change only the field. The value reaches the file on the next
    ''' SaveSettings, and a cancelled dialog reloads the file over it.
    ''' </summary>
    Public Property GridRowColor() As Integer
        Get
            Return m_intGridRowColor
        End Get
        Set(ByVal Value As Integer)
            m_intGridRowColor = Value
        End Set
    End Property
    Public Property GridAlternateRowColor() As Integer
        Get
            Return m_intGridAlternateRowColor
        End Get
        Set(ByVal Value As Integer)
            m_intGridAlternateRowColor = Value
        End Set
    End Property
    Public Property GridHeaderColor() As Integer
        Get
            Return m_intGridHeaderColor
        End Get
        Set(ByVal Value As Integer)
            m_intGridHeaderColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Neither loaded nor saved here, so it stays Nothing until a caller sets it.
    ''' </summary>
    Public Property GridFont() As Font
        Get
            Return m_fntGridFont
        End Get
        Set(ByVal Value As Font)
            m_fntGridFont = Value
        End Set
    End Property
    Public Property ScreenSplit() As Integer
        Get
            Return m_intScreenSplit
        End Get
        Set(ByVal Value As Integer)
            m_intScreenSplit = Value
            ' Unlike the other settings, the splitter position is written to the file as soon as
            ' it is set.
            objIni.WriteSectionString("Splitter", "ScreenSplit", CStr(m_intScreenSplit))
        End Set
    End Property

    ''' <summary>
    ''' The shared colour dialog opens on the current colour; closing it without OK leaves the field
    ''' and text box unchanged.
    ''' </summary>
    Private Sub btnGrdiRowColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrdiRowColor.Click
        With Me.dlgColor
            .Color = System.Drawing.Color.FromArgb(m_intGridRowColor)
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' ToArgb gives the colour as an Integer. For example, opaque red is stored as
                ' -65536.
                m_intGridRowColor = .Color.ToArgb
                txtRowColor.BackColor = System.Drawing.Color.FromArgb(m_intGridRowColor)
            End If
        End With
    End Sub

    Private Sub btnGridAlternateColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridAlternateColor.Click
        With Me.dlgColor
            .Color = System.Drawing.Color.FromArgb(m_intGridAlternateRowColor)
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                m_intGridAlternateRowColor = .Color.ToArgb
                txtAlternateRowColor.BackColor = System.Drawing.Color.FromArgb(m_intGridAlternateRowColor)
            End If
        End With
    End Sub

    Private Sub btnGridHeaderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridHeaderColor.Click
        With Me.dlgColor
            .Color = System.Drawing.Color.FromArgb(m_intGridHeaderColor)
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                m_intGridHeaderColor = .Color.ToArgb
                txtHeaderColor.BackColor = System.Drawing.Color.FromArgb(m_intGridHeaderColor)
            End If
        End With
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveSettings()
        ' Setting DialogResult closes the modal form with OK, so ShowDialog skips the reload.
        Me.objSettings.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Any result other than OK makes ShowDialog reload the file, discarding colour, map and
        ' text edits.
        Me.objSettings.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Handles both buttons, so it runs for the one being cleared as well as the one being checked.
    ''' Reading rbnMapQuest each time gives the same result either way.
    ''' </summary>
    Private Sub MapChoosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnMapQuest.CheckedChanged, rbnYahooMaps.CheckedChanged
        If rbnMapQuest.Checked = True Then
            m_enmMapType = MapType.mtMapQuest
        Else
            m_enmMapType = MapType.mtYahooMaps
        End If
    End Sub
End Class
