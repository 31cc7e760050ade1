Partial Public Class frmRegistrationCode
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnEnter = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(136, 56)
        Me.txt2.MaxLength = 5
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(96, 20)
        Me.txt2.TabIndex = 1
        Me.txt2.Text = ""
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(32, 56)
        Me.txt1.MaxLength = 5
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(96, 20)
        Me.txt1.TabIndex = 0
        Me.txt1.Text = ""
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(448, 56)
        Me.txt5.MaxLength = 5
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(96, 20)
        Me.txt5.TabIndex = 4
        Me.txt5.Text = ""
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(344, 56)
        Me.txt4.MaxLength = 5
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(96, 20)
        Me.txt4.TabIndex = 3
        Me.txt4.Text = ""
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(240, 56)
        Me.txt3.MaxLength = 5
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(96, 20)
        Me.txt3.TabIndex = 2
        Me.txt3.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(496, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Please Enter here your registration code:"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(144, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(104, 40)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnEnter
        '
        Me.btnEnter.Location = New System.Drawing.Point(272, 120)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(104, 40)
        Me.btnEnter.TabIndex = 7
        Me.btnEnter.Text = "Enter"
        '
        'frmRegistrationCode
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 222)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnEnter, Me.btnCancel, Me.Label1, Me.txt3, Me.txt4, Me.txt5, Me.txt1, Me.txt2})
        Me.Name = "frmRegistrationCode"
        Me.Text = "Please Register"
        Me.ResumeLayout(False)

    End Sub

End Class
