' A stand-in for the CrystalDecisions.Shared types (logon, parameters, print and export options)
' that the program's reports use, so they run here.

Namespace [Shared]

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum PaperSize
        DefaultPaperSize = 0
        PaperA4 = 9
    End Enum

    Public Enum PaperSource
        Upper = 1
    End Enum

    Public Enum PrinterDuplex
        [Default] = 0
    End Enum

    Public Enum ExportFormatType
        NoFormat = 0
        PortableDocFormat = 5
        ''' <summary>
        ''' WordForWindows and Excel follow 5 here and so take 6 and 7; in Crystal Reports they are
        ''' 3 and 4.
        ''' </summary>
        WordForWindows
        Excel
    End Enum

    Public Class PdfRtfWordFormatOptions
    End Class

    Public Class ExportOptions
        Public Property ExportFormatType As ExportFormatType
        Public Property FormatOptions As Object
    End Class

    Public Class ExportRequestContext
        Public Property ExportInfo As ExportOptions
    End Class

    Public Class ParameterValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterValue)
        Implements ICloneable

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim objCopy As New ParameterValues
            objCopy.AddRange(Me)
            Return objCopy
        End Function
    End Class

    Public Class ParameterField
        Public Property CurrentValues As New ParameterValues
    End Class

    Public Class ParameterFields
        Inherits List(Of ParameterField)
    End Class

    ''' <summary>
    ''' Where a report reads its data: ServerName is the database file.
    ''' </summary>
    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

End Namespace
