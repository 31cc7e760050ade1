Public Class frmCalendar

    ''' <summary>
    ''' Controls are Nothing until InitializeComponent runs, so use them only afterwards.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()
    End Sub

End Class
