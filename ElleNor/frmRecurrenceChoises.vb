''' <summary>
''' The occurrence-or-series question. RecurrenceChoises drives its controls.
''' </summary>
Public Class frmRecurrenceChoises
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

End Class
