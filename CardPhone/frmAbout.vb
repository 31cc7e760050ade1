Public Class frmAbout

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent creates the labels, so it must run first.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

End Class
