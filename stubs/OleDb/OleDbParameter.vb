' A stand-in for System.Data.OleDb.OleDbParameter and OleDbParameterCollection so the program
' runs here: each parameter is a SQLite parameter of the stand-in command, bound in order.
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbParameter
        Friend ReadOnly Inner As New SqliteParameter

        Public Sub New(ByVal name As String, ByVal value As Object)
            Inner.ParameterName = name
            Inner.Value = value
        End Sub

        Public Property Value() As Object
            Get
                Return Inner.Value
            End Get
            Set(ByVal Value As Object)
                Inner.Value = Value
            End Set
        End Property
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Private ReadOnly m_colInner As SqliteParameterCollection

        Friend Sub New(ByVal Inner As SqliteParameterCollection)
            m_colInner = Inner
        End Sub

        Public Function Add(ByVal value As OleDbParameter) As OleDbParameter
            m_colInner.Add(value.Inner)
            Return value
        End Function
    End Class

End Namespace
