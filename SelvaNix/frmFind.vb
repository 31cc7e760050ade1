''' <summary>
''' Modal find dialog whose entry control and buttons clsFind drives.
''' </summary>
Public Class frmFind

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
