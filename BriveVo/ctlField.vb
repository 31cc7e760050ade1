' A labelled text box that acts as one entry field: Caption drives the label, Text the box, and
' Field is a name passed with each text event. Each text change raises TextChange at once. Any key
' press sets a flag that Validating reports as HasChanged in LostFocus and then clears, so the
' flag covers key presses since the last validation. Setting Width resizes the text box to fill
' the space beside the label.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms

Public Class ctlField

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event LostFocus(ByVal Text As String, ByVal Field As String, ByVal HasChanged As Boolean)
    Public Event TextChange(ByVal Text As String, ByVal Field As String)
    Public Event CaptionChange(ByVal Text As String)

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

    ''' <summary>
    ''' Defaults to "Like" until set.
    ''' </summary>
    Dim m_strSign As String = "Like"
    Public Property Sign() As String
        Get
            Sign = m_strSign
        End Get
        Set(ByVal Value As String)
            m_strSign = Value
        End Set
    End Property

    Dim m_foreColor As System.Drawing.Color
    Overloads Property ForeColor() As System.Drawing.Color
        Get
            ForeColor = m_foreColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_foreColor = Value
            ' One colour is applied to both the text box and the label.
            txtField.ForeColor = m_foreColor
            lblField.ForeColor = m_foreColor
        End Set
    End Property

    Property MaxLength() As Integer
        Get
            Return txtField.MaxLength
        End Get
        Set(ByVal Value As Integer)
            txtField.MaxLength = Value
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Return txtField.Text
        End Get
        Set(ByVal Value As String)
            txtField.Text = Value
        End Set
    End Property

    Property Caption() As String
        Get
            Caption = lblField.Text
        End Get
        Set(ByVal Value As String)
            lblField.Text = Value
            ' Raised after the label already shows the new text.
            RaiseEvent captionChange(Value)
        End Set
    End Property

    Overloads Property Width() As Long
        Get
            Width = Me.Size.Width
        End Get
        Set(ByVal Value As Long)

            ' Widths not above label width plus 10 are ignored. With a 60-wide label and Value
            ' 200, the text box gets 130 and the control 190.
            If Value > lblField.Width + 10 Then
                txtField.Width = CType(Value - lblField.Width - 10, Integer)

                Me.Size = New System.Drawing.Size(txtField.Width + lblField.Width, Me.Size.Height)
            End If

        End Set
    End Property

#End Region

    Private Sub txtField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtField.TextChanged
        RaiseEvent TextChange(txtField.Text, m_strField)

    End Sub

    Private m_blnTextHasChanged As Boolean
    Private Sub txtField_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtField.Validating
        Try
            RaiseEvent LostFocus(txtField.Text, m_strField, m_blnTextHasChanged)
            ' Cleared only after LostFocus handlers return, so they still see the flag for this
            ' edit.
            m_blnTextHasChanged = False
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub txtField_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtField.KeyDown
        ' Set for any key, including ones that do not edit the text; text changed without the
        ' keyboard leaves it False.
        m_blnTextHasChanged = True
    End Sub

End Class
