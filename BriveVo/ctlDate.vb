Option Strict Off
Option Explicit On 
Public Class ctlDate

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private m_strHour As String = "00:00:00 AM"

#Region " Properties "

    ''' <summary>
    ''' Write-only. It only changes the suffix that Text appends.
    ''' </summary>
    Overloads WriteOnly Property Hour() As String
        Set(ByVal Value As String)
            m_strHour = Value
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            ' The getter appends the stored hour, so the text read back is longer than the text
            ' set.
            Return ctlDatePicker.Text & " " & m_strHour
        End Get
        Set(ByVal Value As String)
            ctlDatePicker.Text = Value
        End Set
    End Property

#End Region

End Class
