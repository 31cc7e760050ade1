Option Strict Off
Option Explicit On 
Imports ComponentGo.Calendars

Partial Public Class frmFieldsPrintPreview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Window with page settings, print preview and selected values tabs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
