' Lets the user pick values from a list, see them as text, style that text, and preview or print
' it. Init builds the form, loads the chooser's unselected list from the given container, and ties
' one PrintDocument to the printer dialog, the page setup dialog and the preview control. Moving
' to the second tab turns the selected items into text, two items per line. The third tab shows
' the preview. PrintPage draws that text line by line and keeps intNextLine between calls, so a
' long text spreads over pages. ShowDialog disposes the form when it closes, so Init is needed
' before each showing.
Option Explicit On 

Imports BriveVo.ctlChooser

Public Class clsPrintCSI
    Private WithEvents frmConfig As frmFieldsPrintPreview
    Private WithEvents tbPrinting As TabControl
    Private WithEvents btnSettings As Button
    Private WithEvents btnPrint As Button
    Private dlgPrinter As PrintDialog
    Private dlgPageSetup As PageSetupDialog
    Private dlgFont As FontDialog
    Private WithEvents cmbZoomList As ComboBox
    Private WithEvents tlbNotes As ToolBar
    Private WithEvents txtData As TextBox
    Private WithEvents objPrintDocument As Printing.PrintDocument
    Private WithEvents tpPrintPreview As TabPage
    Private WithEvents ctlPrintPreview As PrintPreviewControl
    Private WithEvents ctlChooser As BriveVo.ctlChooser
    Private WithEvents tpSelectedValues As TabPage
    Private WithEvents tpPageSettings As TabPage
    ''' <summary>
    ''' Index of the first line still to print. It carries over between the PrintPage calls of one
    ''' job and goes back to 0 after the job's last page.
    ''' </summary>
    Private intNextLine As Integer

    Public Sub Init(ByVal Values As EvmeDor.clsContainer)
        Dim intCount As Integer

        frmConfig = New frmFieldsPrintPreview()
        With frmConfig
            ctlChooser = .CtlChooser1
            tpPageSettings = .tpPageSettings
            tpPrintPreview = .tpPrintPreview
            tpSelectedValues = .tpSelectedValues
            tbPrinting = .TabControl1
            txtData = .txtData
            btnSettings = .btnSettings
            ctlPrintPreview = .PrintPreviewControl1
            cmbZoomList = .cmbZoom
            tlbNotes = .tlbNotes
            dlgFont = .FontDialog1
            btnPrint = .btnPrint
        End With

        dlgPrinter = New PrintDialog
        dlgPageSetup = New PageSetupDialog
        objPrintDocument = New Printing.PrintDocument
        ' Page setup starts from the document's default settings, so both act on the same page
        ' settings.
        dlgPageSetup.PageSettings = objPrintDocument.DefaultPageSettings()

        ctlChooser.ClearAll()
        For intCount = 0 To Values.Count - 1
            ctlChooser.AddToUnSelected(Values.Item(intCount))
        Next
        objPrintDocument.DocumentName = "Print Contact Selected Info"
        dlgPrinter.Document = objPrintDocument
        dlgPageSetup.Document = objPrintDocument
        ' The same document is given to all three, so choices made in the dialogs show in the
        ' preview and apply when printing.
        ctlPrintPreview.Document = objPrintDocument
    End Sub
    Public Sub ShowDialog(ByVal Owner As IWin32Window)
        frmConfig.ShowDialog(Owner)
        frmConfig.Dispose()
    End Sub
    Private Sub tbPrinting_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPrinting.SelectedIndexChanged
        ' Tab 0 is the chooser, and coming back to it clears the text so the next visit to tab 1
        ' rebuilds it from the current selection. Tab 1 builds text only when the box is empty,
        ' which keeps edits made there. Any other tab shows the preview.
        If tbPrinting.SelectedIndex = 0 Then
            txtData.Text = ""
        ElseIf tbPrinting.SelectedIndex = 1 Then
            If txtData.Text = "" Then
                Dim ctSelectedValues As EvmeDor.clsContainer
                Dim intCount As Integer
                ctSelectedValues = ctlChooser.GetSelectedItems
                ' The loop variable is also advanced inside the body, so items are taken two at a
                ' time. For example, A, B, C, D gives "A B" and "C D", each ended by CrLf. The
                ' second item of a pair, and the line end, are added only when that item isn't
                ' Nothing.
                For intCount = 0 To ctSelectedValues.Count - 1
                    txtData.Text = CStr(txtData.Text & ctSelectedValues.Item(intCount))
                    intCount = intCount + 1
                    If ctSelectedValues.Item(intCount) Is Nothing = False Then
                        txtData.Text = CStr(txtData.Text & " " & ctSelectedValues.Item(intCount)) & vbCrLf
                    End If
                Next
            End If
        Else
            ' Assigning the document again makes the preview show the current text. Choosing list
            ' position 1 sets a zoom of 0.5 through the zoom list's handler.
            ctlPrintPreview.Document = Me.objPrintDocument
            cmbZoomList.SelectedIndex = 1
        End If
    End Sub
    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        If dlgPrinter.ShowDialog(frmConfig) = DialogResult.OK Then
            ' After OK, page setup is pointed at the document's default settings, which the
            ' printer dialog may have changed.
            dlgPageSetup.PageSettings = dlgPrinter.Document.DefaultPageSettings()
        End If
    End Sub
    Private Sub objPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles objPrintDocument.PrintPage
        Dim arLine, strData As String
        Dim arPrintingLine As String()
        Dim intLine As Integer
        Dim sngTop, sngLineHeight As Single

        Dim brPrint As New SolidBrush(txtData.ForeColor)
        strData = txtData.Text
        ' The text is split on CrLf, so text that ends with CrLf yields a last empty line that
        ' still takes up one line height.
        arPrintingLine = strData.Split(New String() {vbCrLf}, StringSplitOptions.None)
        With e
            ' Drawing starts 5 units inside the top and left margins, and each line moves down by
            ' the font height for this Graphics.
            sngTop = .MarginBounds.Top + 5
            sngLineHeight = txtData.Font.GetHeight(.Graphics)
            ' Each page resumes at intNextLine. For example, with margins from 100 to 1000 and a
            ' line height of 20, lines start at 105, 125 and so on. The line at 985 would end at
            ' 1005, so 44 lines fit on a page.
            For intLine = intNextLine To arPrintingLine.Length - 1
                arLine = arPrintingLine(intLine)
                ' A line that would pass the bottom margin starts the next page (unless it is the
                ' page's first line, which could fit on no page).
                If intLine > intNextLine AndAlso sngTop + sngLineHeight > .MarginBounds.Bottom Then
                    .HasMorePages = True
                    Exit For
                End If
                .Graphics.DrawString(arLine, txtData.Font, brPrint, .MarginBounds.Left + 5, sngTop)
                sngTop = sngTop + sngLineHeight
            Next
            ' The next page goes on at the first line not drawn; the next job starts at the top.
            intNextLine = If(.HasMorePages, intLine, 0)
        End With
        ' A new brush is made on each page from the text box's fore color, so a color picked in
        ' the font dialog also prints.
        brPrint.Dispose()
    End Sub
    Private Sub cmbZoomList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbZoomList.SelectedIndexChanged
        ' List positions map to fixed zoom factors, from 0.25 at position 0 up to 5 at position 7.
        ' Any other position leaves the zoom unchanged.
        Select Case cmbZoomList.SelectedIndex
            Case 0
                ctlPrintPreview.Zoom = 0.25
            Case 1
                ctlPrintPreview.Zoom = 0.5
            Case 2
                ctlPrintPreview.Zoom = 0.75
            Case 3
                ctlPrintPreview.Zoom = 1
            Case 4
                ctlPrintPreview.Zoom = 1.5
            Case 5
                ctlPrintPreview.Zoom = 2
            Case 6
                ctlPrintPreview.Zoom = 3
            Case 7
                ctlPrintPreview.Zoom = 5
        End Select
    End Sub
    ''' <summary>
    ''' Uses the same bit scheme as the notes toolbar, but on the whole text box Font. Buttons 0 to
    ''' 2 toggle bold, italic and underline, and 3 opens the font dialog, whose color also becomes
    ''' the text color.
    ''' </summary>
    Private Sub tlbNotes_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbNotes.ButtonClick
        Const blnTrue As Boolean = True
        Const intBold = 1
        Const intItalic = 2
        Const intUnderline = 4
        Dim intFontStyle As Integer = 0
        Dim objFont As Font
        Try
            ' For example, underlined text gives 4, and pressing italic then builds 6, underlined
            ' italic.
            If txtData.Font.Bold = blnTrue Then intFontStyle = intFontStyle + intBold
            If txtData.Font.Italic = blnTrue Then intFontStyle = intFontStyle + intItalic
            If txtData.Font.Underline = blnTrue Then intFontStyle = intFontStyle + intUnderline

            Select Case e.Button.ImageIndex
                Case 0
                    If txtData.Font.Bold = blnTrue Then
                        objFont = New Font(txtData.Font, CType((intFontStyle - intBold), System.Drawing.FontStyle))
                    Else
                        objFont = New Font(txtData.Font, CType((intFontStyle + intBold), System.Drawing.FontStyle))
                    End If
                Case 1
                    If txtData.Font.Italic = blnTrue Then
                        objFont = New Font(txtData.Font, CType((intFontStyle - intItalic), System.Drawing.FontStyle))
                    Else
                        objFont = New Font(txtData.Font, CType((intFontStyle + intItalic), System.Drawing.FontStyle))
                    End If
                Case 2
                    If txtData.Font.Underline = blnTrue Then
                        objFont = New Font(txtData.Font, CType((intFontStyle - intUnderline), System.Drawing.FontStyle))
                    Else
                        objFont = New Font(txtData.Font, CType((intFontStyle + intUnderline), System.Drawing.FontStyle))
                    End If
                Case 3
                    With dlgFont
                        .Font = txtData.Font
                        If .ShowDialog() = DialogResult.OK Then
                            txtData.Font = .Font
                            txtData.ForeColor = .Color
                        End If
                    End With
            End Select
            If Not objFont Is Nothing Then txtData.Font = objFont
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Typed values are percentages: 150 followed by Enter sets a zoom of 1.5. Text that isn't
    ''' numeric is ignored.
    ''' </summary>
    Private Sub cmbZoomList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbZoomList.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(cmbZoomList.Text) = True Then
                ctlPrintPreview.Zoom = CType(cmbZoomList.Text, Double) / 100
            End If
        End If
    End Sub
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The preview tab leaves its own controller on the document (Mono): the pages go to the printer.
        objPrintDocument.PrintController = New Printing.StandardPrintController
        ' Print raises PrintPage once per page until a page leaves HasMorePages False.
        objPrintDocument.Print()
    End Sub
End Class
