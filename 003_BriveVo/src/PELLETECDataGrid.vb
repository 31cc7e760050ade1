Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
''' <summary>
''' Extends the Windows Forms DataGrid; the base type is declared in the designer file.
''' </summary>
Public Class PELLETECDataGrid

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private m_intSelectedCount As Integer = 0
    Private arrSelectedItems() As Integer
    Private m_intLastSelectedRow As Integer = -1

End Class
