''' <summary>
''' The appointment editor. AppointmentSchedular drives its controls.
''' </summary>
Public Class frmScheduleAppoitment
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

End Class
