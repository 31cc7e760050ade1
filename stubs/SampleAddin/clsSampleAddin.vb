' A stand-in for an outside add-in so the add-in menu runs here: CardPhone's OMAddin.clsAddin
' creates it from addin\SampleAddin.ini and calls these members late-bound. On its menu item it
' shows the current contact's field values.
Public Class clsSampleAddin
    Private m_objConnection As Object
    Private m_objCards As Object

    ''' <summary>
    ''' The program's database connection; held for add-ins that read the database.
    ''' </summary>
    Public Property CurrentConnection() As Object
        Get
            Return m_objConnection
        End Get
        Set(ByVal Value As Object)
            m_objConnection = Value
        End Set
    End Property

    ''' <summary>
    ''' The program's cards; held like the connection.
    ''' </summary>
    Public Property Cards() As Object
        Get
            Return m_objCards
        End Get
        Set(ByVal Value As Object)
            m_objCards = Value
        End Set
    End Property

    ''' <summary>
    ''' Called once after loading; this add-in has nothing to prepare.
    ''' </summary>
    Public Sub OnInit()
    End Sub

    ''' <summary>
    ''' Properties holds the current contact's field texts (keyed by field name), Fields the IDs
    ''' of the fields in the view. Shows the texts that are not blank, one a line.
    ''' </summary>
    Public Sub OnRun(ByVal Properties As EvmeDor.clsContainer, ByVal Fields As EvmeDor.clsContainer)
        Dim sbText As New System.Text.StringBuilder
        Dim i As Integer

        For i = 0 To Properties.Count - 1
            If CStr(Properties.Item(i)).Trim <> "" Then sbText.AppendLine(CStr(Properties.Item(i)))
        Next
        MsgBox(sbText.ToString, MsgBoxStyle.Information, "Contact Fields (" & Fields.Count & " in view)")
    End Sub

End Class
