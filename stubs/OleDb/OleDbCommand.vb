' A stand-in for System.Data.OleDb.OleDbCommand so the program runs here: the statement runs on
' SQLite through the stand-in connection, and a failure is thrown as an OleDbException.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private m_objConnection As OleDbConnection
        Private m_objTransaction As OleDbTransaction
        Private ReadOnly m_colParameters As OleDbParameterCollection
        Friend ReadOnly Inner As New SqliteCommand

        Public Sub New()
            m_colParameters = New OleDbParameterCollection(Inner.Parameters)
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.New()
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Overrides Property CommandText() As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal Value As String)
                Inner.CommandText = Value
            End Set
        End Property

        Public Overrides Property CommandTimeout() As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(ByVal Value As Integer)
                Inner.CommandTimeout = Value
            End Set
        End Property

        Public Overrides Property CommandType() As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal Value As CommandType)
                Inner.CommandType = Value
            End Set
        End Property

        Public Shadows Property Connection() As OleDbConnection
            Get
                Return m_objConnection
            End Get
            Set(ByVal Value As OleDbConnection)
                m_objConnection = Value
                Inner.Connection = If(Value Is Nothing, Nothing, Value.Inner)
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return m_objConnection
            End Get
            Set(ByVal Value As DbConnection)
                Connection = CType(Value, OleDbConnection)
            End Set
        End Property

        Public Shadows Property Transaction() As OleDbTransaction
            Get
                Return m_objTransaction
            End Get
            Set(ByVal Value As OleDbTransaction)
                m_objTransaction = Value
                Inner.Transaction = If(Value Is Nothing, Nothing, Value.Inner)
            End Set
        End Property

        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return m_objTransaction
            End Get
            Set(ByVal Value As DbTransaction)
                Transaction = CType(Value, OleDbTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return m_colParameters
            End Get
        End Property

        ''' <summary>
        ''' Base-class code reaches the SQLite parameter collection here, which holds
        ''' SqliteParameter objects. The real class returns the same OleDbParameterCollection as
        ''' Parameters.
        ''' </summary>
        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Public Overrides Property DesignTimeVisible() As Boolean
            Get
                Return Inner.DesignTimeVisible
            End Get
            Set(ByVal Value As Boolean)
                Inner.DesignTimeVisible = Value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource() As UpdateRowSource
            Get
                Return Inner.UpdatedRowSource
            End Get
            Set(ByVal Value As UpdateRowSource)
                Inner.UpdatedRowSource = Value
            End Set
        End Property

        Public Overrides Sub Cancel()
            Inner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
            Inner.Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return Inner.CreateParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Try
                BindByPosition()
                Return Inner.ExecuteNonQuery()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Try
                BindByPosition()
                Return Inner.ExecuteScalar()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ExecuteDbDataReader(CommandBehavior.Default))
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Try
                BindByPosition()
                Return Inner.ExecuteReader(behavior)
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        ''' <summary>
        ''' OleDb binds parameters in their order (the text marks them with ?). A name is kept only
        ''' where it is a SQLite name (@x, :x, $x) that the text uses; the others bind in order.
        ''' </summary>
        Private Sub BindByPosition()
            Dim strName As String
            For Each objParameter As SqliteParameter In Inner.Parameters
                strName = objParameter.ParameterName & ""
                ' For example, a parameter named @p0 in a text with only ? marks matches nothing,
                ' so its name is cleared and it binds by position. The real OleDb provider ignores
                ' the names of text-command parameters in every case, whereas here a matching @, :
                ' or $ name still binds by name.
                If strName = "" OrElse "@:$".IndexOf(strName(0)) < 0 OrElse Inner.CommandText.IndexOf(strName, StringComparison.OrdinalIgnoreCase) < 0 Then
                    objParameter.ParameterName = Nothing
                End If
            Next
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
