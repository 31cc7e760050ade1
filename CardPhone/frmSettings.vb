Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Controls stay Nothing until InitializeComponent runs; put setup code after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Puts the chosen sound file into the reminder sound field; Cancel leaves the field as it is.
    ''' </summary>
    Private Sub btnChooseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChooseFile.Click
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            ctlReminderSound.Text = OpenFileDialog1.FileName
        End If
    End Sub

End Class
