' A user control that stacks ctlField entries down the pnlFields panel, with a clsContainer
' holding the items. Adding an item to the container raises AfterAdd, which hooks the field's
' events and places it in the panel; the container's BeforeRemove drops the panel control at the
' index given by its key. Field text and lost-focus events are re-raised under this control's own
' events, and resizing the control widens the fields to match.
Option Explicit On 
Option Strict Off
Imports EvmeDor

Public Class ctlDataEntry

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event TextChange(ByVal Text As String, ByVal Field As String)
    Public Event FieldLostFocus(ByVal Text As String, ByVal Field As String, ByVal FieldHasChanged As Boolean)

#Region " Properties "

    ' Settings the form designer keeps for the panel.
    Public Property CtlDTP As System.Windows.Forms.DateTimePicker
    Public Property CtlMainToolTip As System.Windows.Forms.ToolTip
    Public Property CtlToolbar1 As System.Windows.Forms.ToolBar
    Public Property CtlToolbar2 As System.Windows.Forms.ToolBar
    Public Property GBLDontClearList As ArrayList
    Public Property GBLWork As String
    Public Property ShowTips As Boolean

    Public Property BackColor() As System.Drawing.Color
        Get
            Return pnlFields.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            pnlFields.BackColor = Value
        End Set
    End Property

    Public Property BackgroundImage() As System.Drawing.Image
        Get
            Return pnlFields.BackgroundImage
        End Get
        Set(ByVal Value As System.Drawing.Image)
            pnlFields.BackgroundImage = Value
        End Set
    End Property

    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return pnlFields.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            pnlFields.BorderStyle = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Removes only from the panel; objContainer keeps the item, so Count and Fields can then
    ''' disagree.
    ''' </summary>
    Public Sub RemoveField(ByVal Index As Integer)
        pnlFields.Controls.RemoveAt(Index)
    End Sub

    Private Sub AddField(ByVal Field As ctlField)

        Field.Visible = True

        AddHandler Field.TextChange, AddressOf Me.Field_TextChange
        AddHandler Field.LostFocus, AddressOf Me.Field_LostFocus

        pnlFields.Controls.Add(Field)
        ' The field just added is the panel's last control, so it is read back from there before
        ' it is positioned.
        Dim Fld As ctlField = CType(pnlFields.Controls(pnlFields.Controls.Count - 1), ctlField)

        ' Offsets the field by its own height for each earlier control, e.g. the third field with
        ' height 20 moves 40 below its designer Top.
        Fld.Top = Fld.Top + (pnlFields.Controls.Count - 1) * Fld.Height

    End Sub

    Private WithEvents objContainer As New clsContainer

    Public Function Fields() As clsContainer
        Return objContainer
    End Function

    Public Function Fields(ByVal Index As Integer) As ctlField
        Return CType(objContainer.Item(Index), ctlField)
    End Function

    Public Function Fields(ByVal Key As String) As ctlField
        Return CType(objContainer.Item(Key), ctlField)
    End Function

    ''' <summary>
    ''' Counts controls in the panel, not items in objContainer.
    ''' </summary>
    Overloads Property Count() As Integer
        Get
            Return pnlFields.Controls.Count
        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    Private Sub objContainer_BeforeRemove(ByVal key As String) Handles objContainer.BeforeRemove
        ' The key is converted to an integer and used as a panel index, so it must be a numeric
        ' string; a non-numeric key throws InvalidCastException.
        pnlFields.Controls.RemoveAt(CType(key, Integer))
    End Sub

    Private Sub objContainer_AfterAdd(ByVal key As String) Handles objContainer.AfterAdd
        ' Runs after the container stores the item, so the lookup by key finds the new field.
        AddField(CType(objContainer.Item(key), ctlField))
    End Sub

    Private Sub Field_TextChange(ByVal Text As String, ByVal Field As String)
        RaiseEvent TextChange(Text, Field)
    End Sub

    Private Sub Field_LostFocus(ByVal Text As String, ByVal Field As String, ByVal FieldHasChanged As Boolean)
        RaiseEvent FieldLostFocus(Text, Field, FieldHasChanged)
    End Sub

    Private Sub ctlDataEntry_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim i As Integer

        ' Loops over the container's items, and Option Strict Off lets the width call bind late.
        ' ctlField.Width ignores values not above its label width plus 10.
        For i = 0 To Fields.Count - 1
            Fields.Item(i).width = Me.Width - 10
        Next
    End Sub
End Class
