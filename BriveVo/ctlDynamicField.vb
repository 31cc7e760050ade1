' A user control holding a panel and a btnFields button, whose click is passed to the host as
' ButtonClicked; the paint and load handlers are empty.
Option Strict Off
Option Explicit On 
Public Class ctlDynamicField

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event ButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub pnlField_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlField.Paint

    End Sub

    Private Sub btnFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFields.Click
        ' Forwards the button's own sender and arguments, so sender is btnFields, not this
        ' control.
        RaiseEvent ButtonClicked(sender, e)
    End Sub

    Private Sub ctlDynamicField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub
End Class
