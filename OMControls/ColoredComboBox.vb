''' <summary>
''' A drop-down list of appointment types, each drawn with its colour. Text selects a type by name
''' and SelectedColor gives the colour of the selected one.
''' </summary>
Public Class ColoredComboBox
    Inherits System.Windows.Forms.ComboBox

    Private Shared ReadOnly arrTypes() As String = {"None", "Important", "Business", "Personal", "Vacation", "Birthday"}
    Private Shared ReadOnly arrColors() As Color = {Color.White, Color.Salmon, Color.LightSteelBlue, Color.PaleGreen, Color.Khaki, Color.Plum}

    Public Sub New()
        MyBase.New()
        DropDownStyle = ComboBoxStyle.DropDownList
        DrawMode = DrawMode.OwnerDrawFixed
        Items.AddRange(arrTypes)
        SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The colour of the selected type; White when none is selected.
    ''' </summary>
    Public ReadOnly Property SelectedColor() As Color
        Get
            If SelectedIndex < 0 Then Return Color.White
            Return arrColors(SelectedIndex)
        End Get
    End Property

    ''' <summary>
    ''' The selected type's name. Setting a name not in the list selects "None".
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            SelectedIndex = Math.Max(0, FindStringExact(Value))
        End Set
    End Property

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 Then
            Dim rctColor As New Rectangle(e.Bounds.X + 2, e.Bounds.Y + 2, 16, e.Bounds.Height - 4)
            Using br As New SolidBrush(arrColors(e.Index))
                e.Graphics.FillRectangle(br, rctColor)
            End Using
            e.Graphics.DrawRectangle(Pens.Black, rctColor)
            Using br As New SolidBrush(e.ForeColor)
                e.Graphics.DrawString(Items(e.Index).ToString, e.Font, br, e.Bounds.X + 22, e.Bounds.Y + 1)
            End Using
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub
End Class
