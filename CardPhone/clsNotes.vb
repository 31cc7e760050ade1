' Edits the rich-text note of one contact in a modal form and stores it in the Notes table through
' the connector. A caller sets Connection, calls Init to build the form and take its controls,
' then sets ContactID, which loads the stored note or marks it as new, and then calls Show. Save
' inserts or updates according to that mark and closes the form only on success. The toolbar
' changes the style, alignment or font of the current selection. The Delete overloads remove the
' notes of one contact or of a list of IDs.
Option Strict On
Option Explicit On 

Imports DBConnector

Public Class clsNotes
    ''' <summary>
    ''' The form whose controls Init copies into the WithEvents fields below, so that their events
    ''' are handled in this class.
    ''' </summary>
    Private WithEvents objNotes As frmNotes
    Private objConn As clsDbConnector
    Private m_lngContactID As Long
    ''' <summary>
    ''' Set by the ContactID setter: True when no row exists for the contact, which makes Save
    ''' insert rather than update.
    ''' </summary>
    Private blnIsNewNote As Boolean
    Private WithEvents tlbNotes As ToolBar
    Private WithEvents btnCancel As Button
    Private WithEvents dlgFont As FontDialog
    Private WithEvents btnSave As Button
    Private WithEvents txtNotes As RichTextBox
    Public WriteOnly Property Connection() As clsDbConnector
        Set(ByVal Value As clsDbConnector)
            objConn = Value
        End Set
    End Property
    ''' <summary>
    ''' Must run before ContactID is set or Show is called, because both use the form and the text
    ''' box taken here. Calling it again builds a new form and moves the event handlers to its
    ''' controls.
    ''' </summary>
    Public Sub Init()
        objNotes = New frmNotes
        With objNotes
            txtNotes = .txtNotes
            btnCancel = .btnCancel
            btnSave = .btnSave
            tlbNotes = .tlbNotes
            dlgFont = .FontDialog1
        End With
    End Sub
    Public Sub Show()
        objNotes.ShowDialog()
    End Sub
    Public Property ContactID() As Long
        Get
            Return (m_lngContactID)
        End Get
        Set(ByVal Value As Long)
            Dim rdData As OleDb.OleDbDataReader
            ' Loading happens in the setter, so setting the same ID again reloads the stored note
            ' and drops unsaved edits in the box.
            m_lngContactID = Value
            ' Mono drops the formatting of rich text given to a box that has no window yet (as
            ' after each ShowDialog), so the window is made first.
            Dim hndNotes As IntPtr = txtNotes.Handle
            ' Needs Connection to have been set first. The ID is a Long, so the concatenated
            ' condition holds only digits and an optional minus sign.
            rdData = objConn.ExecuteQueryStatement("select Notes from Notes where ContactID = " & m_lngContactID, False)
            ' Only the first matching row is read. A row whose value can't be read as a string or
            ' loaded as RTF leaves an empty box but still counts as existing, so Save updates it.
            If rdData.Read Then
                blnIsNewNote = False
                Try
                    txtNotes.Rtf = rdData.GetString(0)
                Catch ex As Exception
                    txtNotes.Rtf = ""
                End Try
            Else
                blnIsNewNote = True
                txtNotes.Rtf = ""
            End If
            rdData.Close()
        End Set
    End Property
    Public Sub Delete(ByVal ContactID As Long)
        Try
            objConn.ExecuteStatement("delete from Notes where ContactID = " & ContactID, False)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Each ID goes through CLng and back, so a non-numeric entry raises an error before any
    ''' statement runs, and the IN list holds only numbers. For example, {" 7", "12"} gives "in
    ''' (7,12)". Errors from either step go to the caller.
    ''' </summary>
    Public Sub Delete(ByVal ContactID() As String)
        Dim arIDs() As String
        Dim intCount As Integer
        Try
            ReDim arIDs(ContactID.Length - 1)
            For intCount = 0 To ContactID.Length - 1
                arIDs(intCount) = CStr(CLng(ContactID(intCount)))
            Next
            objConn.ExecuteStatement("delete from Notes where ContactID in (" & String.Join(",", arIDs) & ")", False)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strSQL As System.Text.StringBuilder
        Try
            If blnIsNewNote Then
                ' The RTF text loses its final character, and each single quote is doubled so it
                ' fits inside the quoted SQL literal. For example, don't is stored through the
                ' literal as don''t.
                objConn.ExecuteStatement("Insert Into Notes(ContactID,Notes) values(" & m_lngContactID & ",'" & txtNotes.Rtf.Substring(0, txtNotes.Rtf.Length - 1).Replace("'", "''") & "')", False)
            Else
                ' Same text preparation as the insert, built in a StringBuilder that starts with
                ' room for 1000 characters and grows as needed.
                strSQL = New System.Text.StringBuilder("Update Notes set Notes='", 1000)
                strSQL.Append(txtNotes.Rtf.Substring(0, txtNotes.Rtf.Length - 1).Replace("'", "''"))
                strSQL.Append("' where ContactID =" & m_lngContactID)
                objConn.ExecuteStatement(strSQL, False)
            End If
            ' The form is closed only after the statement succeeds. On an error it stays open with
            ' the edits kept.
            objNotes.DialogResult = DialogResult.OK
        Catch ex As Exception
            CalvoRa.ExceptionHandler.ShowError("Error while saving notes", "CardPhone")
        End Try
    End Sub
    ''' <summary>
    ''' Buttons are told apart by ImageIndex. Buttons 0 to 2 toggle bold, italic and underline, 3 to
    ''' 5 set left, center or right alignment, and 6 opens the font dialog.
    ''' </summary>
    Private Sub tlbNotes_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbNotes.ButtonClick
        Const blnTrue As Boolean = True
        Const intBold As Integer = 1
        Const intItalic As Integer = 2
        Const intUnderline As Integer = 4
        ' The style is rebuilt from the selection using the FontStyle bit values (Bold 1, Italic
        ' 2, Underline 4), and a toggle subtracts or adds one bit. For example, bold italic gives
        ' 3, and pressing bold then yields 2, plain italic.
        Dim intFontStyle As Integer = 0
        Dim objFont As Font
        Try
            ' SelectionFont is Nothing when the selection mixes fonts. The resulting error is
            ' caught by the empty Catch, and nothing changes.
            If txtNotes.SelectionFont.Bold = blnTrue Then intFontStyle = intFontStyle + intBold
            If txtNotes.SelectionFont.Italic = blnTrue Then intFontStyle = intFontStyle + intItalic
            If txtNotes.SelectionFont.Underline = blnTrue Then intFontStyle = intFontStyle + intUnderline

            Select Case e.Button.ImageIndex
                Case 0
                    If txtNotes.SelectionFont.Bold = blnTrue Then
                        objFont = New Font(txtNotes.SelectionFont, CType((intFontStyle - intBold), System.Drawing.FontStyle))
                    Else
                        objFont = New Font(txtNotes.SelectionFont, CType((intFontStyle + intBold), System.Drawing.FontStyle))
                    End If
                Case 1
                    If txtNotes.SelectionFont.Italic = blnTrue Then
                        objFont = New Font(txtNotes.SelectionFont, CType((intFontStyle - intItalic), System.Drawing.FontStyle))
                    Else
                        objFont = New Font(txtNotes.SelectionFont, CType((intFontStyle + intItalic), System.Drawing.FontStyle))
                    End If
                Case 2
                    If txtNotes.SelectionFont.Underline = blnTrue Then
                        objFont = New Font(txtNotes.SelectionFont, CType((intFontStyle - intUnderline), System.Drawing.FontStyle))
                    Else
                        objFont = New Font(txtNotes.SelectionFont, CType((intFontStyle + intUnderline), System.Drawing.FontStyle))
                    End If
                Case 3
                    txtNotes.SelectionAlignment = HorizontalAlignment.Left
                Case 4
                    txtNotes.SelectionAlignment = HorizontalAlignment.Center
                Case 5
                    txtNotes.SelectionAlignment = HorizontalAlignment.Right
                Case 6
                    With dlgFont
                        .Font = txtNotes.SelectionFont
                        If .ShowDialog() = DialogResult.OK Then
                            txtNotes.SelectionFont = .Font
                            txtNotes.SelectionColor = .Color
                        End If
                    End With
            End Select
            ' Only the three style cases create a font. The alignment and dialog cases leave
            ' objFont as Nothing.
            If Not objFont Is Nothing Then txtNotes.SelectionFont = objFont
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        objNotes.DialogResult = DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Lets the font dialog's Apply button restyle the selection while the dialog is still open, as
    ''' OK does in the toolbar handler.
    ''' </summary>
    Private Sub dlgFont_Apply(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgFont.Apply
        txtNotes.SelectionFont = dlgFont.Font
        txtNotes.SelectionColor = dlgFont.Color
    End Sub
    ''' <summary>
    ''' Keeps the text box filling Panel2 below the toolbar. For example, a 400-pixel panel with a
    ''' 28-pixel toolbar gives a 372-pixel box.
    ''' </summary>
    Private Sub objNotes_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles objNotes.Resize
        txtNotes.Height = objNotes.Panel2.Height - objNotes.tlbNotes.Height
        txtNotes.Width = objNotes.Panel2.Width
    End Sub
End Class
