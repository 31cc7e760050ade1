' Keeps each object both in a keyed hashtable and in an insertion-ordered list, so Item can look
' up by key or by position; Add and Remove update both and raise events around the change.
Option Strict On

Public Class clsContainer
    Private hshTable As New Hashtable
    Private arrList As New ArrayList

    Public Event BeforeAdd(ByVal key As String)
    Public Event AfterAdd(ByVal key As String)

    Public Event BeforeRemove(ByVal key As String)

    Public Sub Add(ByVal Item As Object, ByVal key As String)
        Try
            RaiseEvent BeforeAdd(key)

            ' A duplicate or Nothing key throws here, so the list is left untouched and AfterAdd
            ' is not raised.
            hshTable.Add(key, Item)
            arrList.Add(Item)

            RaiseEvent AfterAdd(key)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Remove(ByVal key As String)
        Try
            RaiseEvent BeforeRemove(key)

            ' A missing key gives Nothing, so the list's first Nothing item, if any, is removed
            ' instead.
            Dim obj As Object = hshTable(key)
            arrList.Remove(obj)
            hshTable.Remove(key)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub RemoveAll()
        Try
            arrList.Clear()
            hshTable.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function Item(ByVal index As Integer) As Object
        Try
            ' An out-of-range index returns Nothing instead of throwing.
            Return arrList(index)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function Item(ByVal Key As String) As Object
        Try
            Return hshTable(Key)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public ReadOnly Property Count() As Integer
        Get
            Return hshTable.Count
        End Get
    End Property
End Class
