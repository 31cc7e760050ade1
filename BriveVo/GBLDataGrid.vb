Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
''' <summary>
''' Extends the Windows Forms DataGrid; the base type is declared in the designer file.
''' </summary>
Public Class GBLDataGrid

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private m_intLastSelectedRow As Integer = -1

#Region " Properties "

    ' Settings the form designer keeps for the grid; the DataGrid members do the grid's work.
    Public Property SelectedItemsList As ArrayList
    Public Property PrintColumns As ArrayList
    Public Property GridTitle As String
    Public Property ShowToolBar As Boolean
    Public Property ShowFindPanel As Boolean
    Public Property ShowPrintButton As Boolean
    Public Property ShowColumnsVisible As Boolean
    Public Property AllowContactToContactLinks As Boolean
    Public Property AllowContextMenu As Boolean
    Public Property AllowExpand As Boolean
    Public Property AllowFieldChoice As Boolean
    Public Property AllowLoadTemplate As Boolean
    Public Property AllowShowNotes As Boolean
    Public Property CheckBoxes As Boolean

    Public Property AllowSort() As Boolean
        Get
            Return AllowSorting
        End Get
        Set(ByVal Value As Boolean)
            AllowSorting = Value
        End Set
    End Property

    Public Property SelectedIndex() As Integer
        Get
            Return m_intLastSelectedRow
        End Get
        Set(ByVal Value As Integer)
            m_intLastSelectedRow = Value
        End Set
    End Property

    ''' <summary>
    ''' -1 while the grid shows no rows, as on Windows; Mono's DataGrid answers 0 then.
    ''' </summary>
    Public Shadows Property CurrentRowIndex() As Integer
        Get
            If ListManager Is Nothing OrElse ListManager.Count = 0 Then Return -1
            Return MyBase.CurrentRowIndex
        End Get
        Set(ByVal Value As Integer)
            MyBase.CurrentRowIndex = Value
        End Set
    End Property

#End Region

End Class
