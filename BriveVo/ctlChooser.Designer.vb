Partial Class ctlChooser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblUnSelected As System.Windows.Forms.Label
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lstUnSelected As System.Windows.Forms.ListBox
    Friend WithEvents lstSelected As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnAddAll As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblUnSelected = New System.Windows.Forms.Label
        Me.lblSelected = New System.Windows.Forms.Label
        Me.lstUnSelected = New System.Windows.Forms.ListBox
        Me.lstSelected = New System.Windows.Forms.ListBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnAddAll = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnRemoveAll = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblUnSelected
        '
        Me.lblUnSelected.Location = New System.Drawing.Point(8, 8)
        Me.lblUnSelected.Name = "lblUnSelected"
        Me.lblUnSelected.Size = New System.Drawing.Size(192, 16)
        Me.lblUnSelected.TabIndex = 0
        Me.lblUnSelected.Text = "Available"
        '
        'lblSelected
        '
        Me.lblSelected.Location = New System.Drawing.Point(292, 8)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(192, 16)
        Me.lblSelected.TabIndex = 1
        Me.lblSelected.Text = "Selected"
        '
        'lstUnSelected
        '
        Me.lstUnSelected.Location = New System.Drawing.Point(8, 28)
        Me.lstUnSelected.Name = "lstUnSelected"
        Me.lstUnSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstUnSelected.Size = New System.Drawing.Size(192, 238)
        Me.lstUnSelected.TabIndex = 2
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(214, 64)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(64, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = ">"
        '
        'btnAddAll
        '
        Me.btnAddAll.Location = New System.Drawing.Point(214, 96)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(64, 24)
        Me.btnAddAll.TabIndex = 4
        Me.btnAddAll.Text = ">>"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(214, 152)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(64, 24)
        Me.btnRemove.TabIndex = 5
        Me.btnRemove.Text = "<"
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Location = New System.Drawing.Point(214, 184)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(64, 24)
        Me.btnRemoveAll.TabIndex = 6
        Me.btnRemoveAll.Text = "<<"
        '
        'lstSelected
        '
        Me.lstSelected.Location = New System.Drawing.Point(292, 28)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSelected.Size = New System.Drawing.Size(192, 238)
        Me.lstSelected.TabIndex = 7
        '
        'ctlChooser
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblUnSelected, Me.lblSelected, Me.lstUnSelected, Me.btnAdd, Me.btnAddAll, Me.btnRemove, Me.btnRemoveAll, Me.lstSelected})
        Me.Name = "ctlChooser"
        Me.Size = New System.Drawing.Size(492, 273)
        Me.ResumeLayout(False)

    End Sub

End Class
