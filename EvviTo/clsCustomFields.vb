' Edits the caption column of a set of data rows through a frmCustomFields form that this class
' owns. Init binds the form's list, field editor and buttons to WithEvents fields so their events
' are handled here, then lists each row's name-column value in view order. Choosing a list entry
' loads that row's caption into the editor, and each edit writes straight back into the row. Save
' raises OnClose(True). Cancel raises OnClose(False) and then reverts the table's pending changes.
' Init must run before Show, or the list is empty and no events are handled.
Imports EvmeDor

Public Class clsCustomFields
    Private WithEvents lstFields As ListBox
    Private WithEvents ctlField As BriveVo.ctlField
    Private WithEvents dvFields As DataView
    Private WithEvents btnCancel As Button
    Private WithEvents btnSave As Button
    Private m_strFieldName As String = "FieldName"
    Private m_strFieldCaption As String = "FieldCaption"
    Private m_blnInitialized As Boolean
    Private objContainer As clsContainer
    Private objCustomFields As New frmCustomFields
    Private m_blnIsOpen As Boolean
    Public Event OnClose(ByVal WasSaved As Boolean)

#Region " Readonly Properties "
    Public ReadOnly Property Initialized() As Boolean
        Get
            Return m_blnInitialized
        End Get
    End Property
    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return m_blnIsOpen
        End Get
    End Property
#End Region

#Region " Properties "
    ''' <summary>
    ''' Init reads this column name, so it must be set before Init. It is stored into a String field
    ''' and defaults to "FieldName".
    ''' </summary>
    Public Property FieldNameColumn() As Object
        Get
            Return Me.m_strFieldName
        End Get
        Set(ByVal Value As Object)
            Me.m_strFieldName = Value
        End Set
    End Property
    Public Property FieldCaptionColumn() As Object
        Get
            Return Me.m_strFieldCaption
        End Get
        Set(ByVal Value As Object)
            Me.m_strFieldCaption = Value
        End Set
    End Property
#End Region

#Region " Methods "
    Public Overloads Sub Show(Optional ByVal Owner As System.Windows.Forms.IWin32Window = Nothing, Optional ByVal Modal As Boolean = True)
        m_blnIsOpen = True
        If Modal Then
            ' ShowDialog blocks until a button sets DialogResult. IsOpen is already True while it
            ' waits.
            Me.objCustomFields.ShowDialog(Owner)
        Else
            Me.objCustomFields.Show()
        End If
    End Sub
    Public Sub Init(ByVal View As DataView)
        Dim Count As Integer
        Dim Name As String
        Try
            objContainer = New EvmeDor.clsContainer
            With objCustomFields
                Me.lstFields = .lstFields
                Me.ctlField = .CtlField
                Me.btnSave = .btnSave
                Me.btnCancel = .btnCancel
            End With
            ' The list index matches the view position, which the event handlers below rely on.
            For Count = 0 To View.Count - 1
                Name = View.Item(Count).Row.Item(Me.m_strFieldName)
                objContainer.Add(Count, Name)
                Me.lstFields.Items.Add(Name)
            Next
            Me.dvFields = View
            m_blnInitialized = True
            ' Setting the index raises SelectedIndexChanged, which reads dvFields, so dvFields
            ' must be assigned first.
            If View.Count > 0 Then
                Me.lstFields.SelectedIndex = 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " Control Events "
    Private Sub lstFields_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFields.SelectedIndexChanged
        If Me.lstFields.SelectedIndex > -1 Then
            Me.ctlField.Text = dvFields.Item(Me.lstFields.SelectedIndex).Row.Item(Me.m_strFieldCaption)
        End If
    End Sub
    Private Sub ctlField_TextChange(ByVal Text As String, ByVal Field As String) Handles ctlField.TextChange
        ' Edits stay pending in the DataTable until they are accepted or rejected.
        If Me.lstFields.SelectedIndex > -1 Then dvFields.Item(Me.lstFields.SelectedIndex).Row.Item(Me.m_strFieldCaption) = Text
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        m_blnIsOpen = False
        ' Setting DialogResult ends a modal ShowDialog call.
        Me.objCustomFields.DialogResult = DialogResult.OK
        RaiseEvent OnClose(True)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_blnIsOpen = False
        Me.objCustomFields.DialogResult = DialogResult.Cancel
        RaiseEvent OnClose(False)
        ' This runs after OnClose, so handlers still see the edited captions. It reverts every
        ' pending change in the table, not only the caption edits.
        Me.dvFields.Table.RejectChanges()
    End Sub
#End Region

End Class
