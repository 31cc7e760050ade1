' Dialog that shows a message with an optional details panel. Callers set Title, Message and
' ErrorMessage before ShowDialog; the check box toggles the panel holding the error text and
' resizes the form, and OK closes it.
Option Strict On

Partial Public Class frmMessage

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public WriteOnly Property Message() As String
        Set(ByVal Value As String)
            lblMessage.Text = Value
        End Set
    End Property


    Public WriteOnly Property Title() As String
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Public WriteOnly Property ErrorMessage() As String
        Set(ByVal Value As String)
            txtError.Text = Value
        End Set
    End Property

    Private Sub chkShowError_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowError.CheckedChanged

        pnlError.Visible = chkShowError.Checked
        ' Height grows to 352 to make room for the details panel and returns to 216, the same
        ' height set on load, when hidden.
        If pnlError.Visible Then
            Me.Height = 352
        Else
            Me.Height = 216
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.Close()

    End Sub

    Private Sub frmMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Height = 216

    End Sub

End Class
