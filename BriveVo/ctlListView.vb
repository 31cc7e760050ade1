Option Strict Off
Option Explicit On 
''' <summary>
''' The designer fills ListView1 with one sample item shown with imgList1.
''' </summary>
Public Class ctlListView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
