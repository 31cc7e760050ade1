Option Strict Off
Option Explicit On 
''' <summary>
''' A check box that names its field when it changes, in the manner of ctlField.
''' </summary>
Public Class ctlCheckbox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event CheckdChange(ByVal IsChecked As Boolean, ByVal Field As String)

#Region " Properties "

    Dim m_strField As String
    Public Property Field() As String
        Get
            Field = m_strField
        End Get
        Set(ByVal Value As String)
            m_strField = Value
        End Set
    End Property

    Property Caption() As String
        Get
            Caption = chkField.Text
        End Get
        Set(ByVal Value As String)
            chkField.Text = Value
        End Set
    End Property

    Property Checked() As Boolean
        Get
            Checked = chkField.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkField.Checked = Value
        End Set
    End Property

#End Region

    Private Sub chkField_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkField.CheckedChanged
        ' Also raised when Checked is set from code to a new value.
        RaiseEvent CheckdChange(chkField.Checked, m_strField)
    End Sub

End Class
