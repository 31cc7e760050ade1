Option Explicit On

''' <summary>
''' This class will fill a dataset and intialize a has table
''' used for sending to the winnae form as  a list of columns
''' that were both in the database and the screen
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class clsDataFields
    Inherits clsDbConnector
    Implements System.Collections.IEnumerator, IDisposable

    Protected strCurrentName As String
    Protected lngCurrentItem As Long
    Protected hshFields As New Hashtable
    Protected enmRows As IEnumerator
    Protected m_blnHasFilled As Boolean = False

    Public Enum FieldTypes
        ftNumeric = 1
        ftString = 2
        ftDate = 3
        ftBoolean = 4
    End Enum

    Public ReadOnly Property HasFilled() As Boolean
        Get
            Return m_blnHasFilled
        End Get
    End Property

    Public Sub Dispose() Implements System.IDisposable.Dispose
        hshFields = Nothing
        enmRows = Nothing
        CloseConnection()
    End Sub

    ''' <summary>
    ''' Fills a hash table of available field from the table "fields"
    ''' </summary>
    ''' <remarks>The Connection object must be valid before calling fill</remarks>
    Public Overridable Sub Fill()

        Dim aryTables(0) As String
        Dim dsFields As DataSet
        Dim enmRows As IEnumerator
        Dim objFields As clsFieldsAttrib
        Dim strFieldName As String
        Dim strFieldText As String
        Dim strFieldType As String

        aryTables(0) = "Fields"

        dsFields = Me.GetDataSet(aryTables, "", "*")
        enmRows = dsFields.Tables(0).Rows.GetEnumerator
        lngCurrentItem = -1

        While enmRows.MoveNext
            lngCurrentItem += 1
            strFieldName = enmRows.Current.Item("FieldName")
            strFieldText = enmRows.Current.Item("FieldText")
            strFieldType = enmRows.Current.Item("FieldType")
            objFields = New clsFieldsAttrib(strFieldName, enmRows.Current.Item("FieldText"))
            objFields.Index = lngCurrentItem
            objFields.Type = CType(CInt(strFieldType), FieldTypes)

            hshFields.Add(strFieldName, objFields)
            hshFields.Add(lngCurrentItem, objFields)

            If Not strFieldName.Equals(strFieldText) Then
                hshFields.Add(strFieldText, objFields)
            End If
        End While
        m_blnHasFilled = True
    End Sub

    ''' <summary>
    ''' Accepted a preexisting connection object
    ''' </summary>
    ''' <param name="Connection">System.data.Oledb.OledbConnection </param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Connection As System.Data.OleDb.OleDbConnection, ByVal dbconPath As String)
        MyBase.New(dbconPath)
        objConn = Connection
    End Sub

    Public Sub New(ByVal dbconPath As String)
        MyBase.New(dbconPath)
        Connect()
    End Sub

    ''' <summary>
    ''' Resets the global pointer to the begining of the collection
    ''' </summary>
    ''' <remarks>Reset must be called before accessing the collection</remarks>
    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        lngCurrentItem = -1
    End Sub

    ''' <summary>
    ''' Returns our fields according to their column index
    ''' </summary>
    ''' <remarks>This is an access only property Get</remarks>
    Public Overridable ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return hshFields.Item(lngCurrentItem)
        End Get
    End Property

    ''' <summary>
    ''' Returns a column textbox by its Name (Requires Fill)
    ''' </summary>
    ''' <remarks>This is an access only property Get</remarks>
    Public Overridable ReadOnly Property Item(ByVal Name As String) As Object
        Get
            Return hshFields.Item(Name)
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of columns
    ''' </summary>
    ''' <remarks>This is an access only property Get</remarks>
    Public Overridable ReadOnly Property Count()
        Get
            Return hshFields.Count

        End Get
    End Property

    ''' <summary>
    ''' Returns the Name of a field by its textbox name or its column name
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks>Zero based</remarks>
    Public Function Name() As String
        Return hshFields.Item(lngCurrentItem).Name
    End Function

    Public Function Name(ByVal Text As String) As String
        Try
            Return hshFields.Item(Text).Name
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a fields column name by its column name or textbox name
    ''' </summary>
    ''' <param name="Name">Either a field name or its textbox name</param>
    ''' <returns>String</returns>
    ''' <remarks />
    Public Function Text(ByVal Name As String) As String
        Dim objFieldAttrib As Object

        Try
            objFieldAttrib = hshFields.Item(Name)
            lngCurrentItem = objFieldAttrib.index
            Return objFieldAttrib.Text
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Type indicates a field type
    ''' and must be mapped to a string , long or date
    ''' when reading or writing from and to the screen
    ''' </summary>
    ''' <param name="Name">Name or Caption of Field to get Type for</param>
    ''' <returns>type as a string</returns>
    ''' <remarks></remarks>
    Public Function Type(ByVal Name As String) As String
        Dim objFieldAttrib As Object

        Try

            objFieldAttrib = hshFields.Item(Name)
            lngCurrentItem = objFieldAttrib.index
            Return objFieldAttrib.Type

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function Type() As String
        Return hshFields.Item(lngCurrentItem).Type

    End Function

    ''' <summary>
    ''' Returns the fields column name by its index
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks>Zero Based</remarks>
    Public Function Text() As String
        Return hshFields.Item(lngCurrentItem).Text
    End Function

    ''' <summary>
    ''' Returns the fields column name from a numeric index
    ''' </summary>
    ''' <value>Long</value>
    ''' <param Name="index">Zero Based</param>
    ''' <returns>String</returns>
    ''' <remarks>Zero based</remarks>
    Public Function Text(ByVal index As Long) As String
        Return hshFields.Item(index).Text
    End Function

    ''' <summary>
    ''' Moves to the next item in the hash table
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        Try
            '' each field is stored under its index, its key and (when it differs) its text value
            lngCurrentItem = lngCurrentItem + 1
            If hshFields.ContainsKey(lngCurrentItem) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function


    Public Class clsFieldsAttrib

        Private m_strText As String
        Private m_strName As String
        Private m_lngIndex As Long
        Private m_ftType As FieldTypes = FieldTypes.ftString

        Public ReadOnly Property Name() As String
            Get
                Return m_strName
            End Get
        End Property
        Public Property Index() As Long
            Get
                Return m_lngIndex
            End Get
            Set(ByVal Value As Long)
                m_lngIndex = Value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return m_strText
            End Get
            Set(ByVal Value As String)
                m_strText = Value
            End Set
        End Property

        Public Property Type() As FieldTypes
            Get
                Return m_ftType
            End Get
            Set(ByVal Value As FieldTypes)
                m_ftType = Value
            End Set
        End Property

        Public Sub New(ByVal Name As String, ByVal Text As String)
            m_strName = Name
            m_strText = Text
        End Sub
    End Class

End Class

''' <summary>
''' Common Extensions for translating Database values to standard CLR Types
''' </summary>
''' <remarks>This class would typically be exposed to Visual Basic users</remarks>
Public Class clsGeneral
    Public Function DBValueToStr(ByVal Value As Object) As String
        Try
            Return CStr(Value)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function DBValueToLong(ByVal Value As Object) As Long
        Try
            Return CLng(Value)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function DBValueToDate(ByVal Value As Object) As DateTime
        Try
            Return CDate(Value)
        Catch ex As Exception
            Return Date.Now
        End Try
    End Function

    Public Function DBValueToBool(ByVal Value As Object) As Boolean
        Try
            Return CBool(Value)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
