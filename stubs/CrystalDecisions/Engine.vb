' A stand-in for the CrystalDecisions.CrystalReports.Engine classes (report documents, their
' definition and database logon) that the program's reports use, so they run here. There is no
' report file: a report is the standard five sections, one database table and the formula fields
' its caller names; its records are read from the SQLite database file it is logged on to.

Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite
Imports CrystalDecisions.Shared

Namespace CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        ' {Table.Field}, and {Table.Field} = value.
        Private Shared ReadOnly rxField As New Regex("^\{(\w+)\.(\w+)\}$")
        Private Shared ReadOnly rxSelection As New Regex("^\{(\w+)\.(\w+)\}\s*=\s*(.+)$")

        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property DataDefinition As DataDefinition
        Public ReadOnly Property ReportDefinition As ReportDefinition
        Public ReadOnly Property Database As Database

        Public Sub New()
            Load()
        End Sub

        ''' <summary>
        ''' Starts the report afresh from its layout: no selection, blank formulas, not logged on.
        ''' </summary>
        Public Sub Load()
            _DataDefinition = New DataDefinition
            _ReportDefinition = New ReportDefinition
            _Database = New Database
        End Sub

        ''' <summary>
        ''' Runs the report: the records of its table that the selection formula picks, one column
        ''' per formula field that reads a field, captioned by the text formulas in the same order.
        ''' </summary>
        Friend Function GetRecords() As DataTable
            Dim dtReport As New DataTable
            Dim colFields As New List(Of String)
            Dim colHeaders As New List(Of String)
            Dim strTable As String = Nothing
            Dim strWhere As String = ""
            Dim objValue As Object = Nothing
            Dim objMatch As Match
            Dim strText As String
            Dim I As Integer

            For Each objFormula As FormulaFieldDefinition In DataDefinition.FormulaFields
                strText = Trim(objFormula.Text)
                objMatch = rxField.Match(strText)
                If objMatch.Success Then
                    strTable = UseTable(strTable, objMatch.Groups(1).Value)
                    colFields.Add(objMatch.Groups(2).Value)
                    dtReport.Columns.Add(objFormula.Name, GetType(Object))
                ElseIf strText <> "" Then
                    colHeaders.Add(CStr(ParseValue(strText, objFormula.Name)))
                End If
            Next
            For I = 0 To dtReport.Columns.Count - 1
                dtReport.Columns(I).Caption = If(I < colHeaders.Count, colHeaders(I), "")
            Next

            strText = Trim(DataDefinition.RecordSelectionFormula)
            If strText <> "" Then
                objMatch = rxSelection.Match(strText)
                If Not objMatch.Success Then
                    Throw New NotSupportedException("Selection formula " & strText & ": only {Table.Field} = value is read here.")
                End If
                strTable = UseTable(strTable, objMatch.Groups(1).Value)
                strWhere = " WHERE [" & objMatch.Groups(2).Value & "] = @Value"
                objValue = ParseValue(Trim(objMatch.Groups(3).Value), "selection formula")
            End If
            If strTable Is Nothing Then Throw New InvalidOperationException("The report reads no database field.")
            If Database.Tables(0).LogOnInfo Is Nothing Then Throw New InvalidOperationException("The report is not logged on to a database.")

            Dim strFile As String = Database.Tables(0).LogOnInfo.ConnectionInfo.ServerName.Replace("\"c, Path.DirectorySeparatorChar)
            Using objConn As New SqliteConnection("Data Source=" & strFile & ";FailIfMissing=True;Read Only=True")
                Using objCmd As New SqliteCommand("SELECT * FROM [" & strTable & "]" & strWhere, objConn)
                    If strWhere <> "" Then objCmd.Parameters.AddWithValue("@Value", objValue)
                    objConn.Open()
                    Using objReader As SqliteDataReader = objCmd.ExecuteReader()
                        Dim aintOrdinals() As Integer = colFields.Select(Function(strField) objReader.GetOrdinal(strField)).ToArray()
                        While objReader.Read()
                            dtReport.Rows.Add(aintOrdinals.Select(Function(intOrdinal) objReader.GetValue(intOrdinal)).ToArray())
                        End While
                    End Using
                End Using
            End Using
            Return dtReport
        End Function

        ' The report has one table: every field reference must name it.
        Private Shared Function UseTable(ByVal strTable As String, ByVal strName As String) As String
            If strTable IsNot Nothing AndAlso Not String.Equals(strTable, strName, StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("The report reads one table, not both " & strTable & " and " & strName & ".")
            End If
            Return strName
        End Function

        ' A formula constant: "text" or 'text' (a doubled quote stands for one), or a number.
        Private Shared Function ParseValue(ByVal strText As String, ByVal strWhere As String) As Object
            Dim lngValue As Long
            Dim dblValue As Double
            If strText.Length >= 2 AndAlso (strText(0) = """"c OrElse strText(0) = "'"c) AndAlso strText(strText.Length - 1) = strText(0) Then
                Return strText.Substring(1, strText.Length - 2).Replace(strText(0) & strText(0), strText(0))
            ElseIf Long.TryParse(strText, NumberStyles.Integer, CultureInfo.InvariantCulture, lngValue) Then
                Return lngValue
            ElseIf Double.TryParse(strText, NumberStyles.Float, CultureInfo.InvariantCulture, dblValue) Then
                Return dblValue
            End If
            Throw New NotSupportedException("Formula " & strText & " in " & strWhere & ": only text, numbers and {Table.Field} are read here.")
        End Function
    End Class

    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
    End Class

    Public Class PrintOptions
        Public Property PaperOrientation As PaperOrientation
        Public Property PaperSize As PaperSize
        Public Property PaperSource As PaperSource
        Public Property PrinterDuplex As PrinterDuplex
    End Class

    Public Class DataDefinition
        Public Property RecordSelectionFormula As String = ""
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
    End Class

    Public Class FormulaFieldDefinition
        Public ReadOnly Property Name As String
        Public Property Text As String = ""

        Friend Sub New(ByVal Name As String)
            _Name = Name
        End Sub
    End Class

    ''' <summary>
    ''' The report's formula fields; with no report file, a field joins the layout when first named.
    ''' </summary>
    Public Class FormulaFieldDefinitions
        Implements IEnumerable(Of FormulaFieldDefinition)

        Private ReadOnly colFields As New List(Of FormulaFieldDefinition)

        Default Public ReadOnly Property Item(ByVal Name As String) As FormulaFieldDefinition
            Get
                Dim objField As FormulaFieldDefinition = colFields.Find(Function(objF) String.Equals(objF.Name, Name, StringComparison.OrdinalIgnoreCase))
                If objField Is Nothing Then
                    objField = New FormulaFieldDefinition(Name)
                    colFields.Add(objField)
                End If
                Return objField
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of FormulaFieldDefinition) Implements IEnumerable(Of FormulaFieldDefinition).GetEnumerator
            Return colFields.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return colFields.GetEnumerator()
        End Function
    End Class

    Public Class Section
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal Name As String)
            _Name = Name
        End Sub
    End Class

    ''' <summary>
    ''' Report header, page header, details, report footer and page footer, as Section1 to Section5.
    ''' </summary>
    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)

        Friend Sub New()
            For I As Integer = 1 To 5
                Sections.Add(New Section("Section" & I))
            Next
        End Sub
    End Class

    Public Class Table
        Public ReadOnly Property LogOnInfo As TableLogOnInfo

        Public Sub ApplyLogOnInfo(ByVal LogOnInfo As TableLogOnInfo)
            _LogOnInfo = LogOnInfo
        End Sub
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New List(Of Table) From {New Table}
    End Class

End Namespace
