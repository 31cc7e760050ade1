Option Strict Off
Option Explicit On 
''' <summary>
''' Two lists, unselected on the left and selected on the right, with buttons that move the
''' highlighted items, or all of them, from one list to the other.
''' </summary>
Public Class ctlChooser

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub ClearAll()
        lstUnSelected.Items.Clear()
        lstSelected.Items.Clear()
    End Sub

    Public Sub AddToUnSelected(ByVal Item As Object)
        lstUnSelected.Items.Add(Item)
    End Sub

    Public Sub AddToSelected(ByVal Item As Object)
        lstSelected.Items.Add(Item)
    End Sub

    ''' <summary>
    ''' The selected items in list order, each keyed by its position ("0", "1", ...).
    ''' </summary>
    Public Function GetSelectedItems() As EvmeDor.clsContainer
        Dim objContainer As New EvmeDor.clsContainer
        Dim i As Integer

        For i = 0 To lstSelected.Items.Count - 1
            objContainer.Add(lstSelected.Items(i), CStr(i))
        Next
        Return objContainer
    End Function

    Private Sub MoveItems(ByVal FromList As ListBox, ByVal ToList As ListBox, ByVal All As Boolean)
        Dim arrItems As New ArrayList

        If All Then
            arrItems.AddRange(FromList.Items)
        Else
            arrItems.AddRange(FromList.SelectedItems)
        End If
        For Each objItem As Object In arrItems
            FromList.Items.Remove(objItem)
            ToList.Items.Add(objItem)
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        MoveItems(lstUnSelected, lstSelected, False)
    End Sub

    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        MoveItems(lstUnSelected, lstSelected, True)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        MoveItems(lstSelected, lstUnSelected, False)
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        MoveItems(lstSelected, lstUnSelected, True)
    End Sub

End Class
