Imports CrystalDecisions.CrystalReports.Engine
Public Class frmContactsReport
    Inherits frmMasterReport

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Headers holds up to four column headers and FieldNames the matching Contacts field names; a
    ''' fifth entry in either fails.
    ''' </summary>
    Sub Init(ByVal CardID As Long, ByVal Headers() As String, ByVal FieldNames() As String)

        Dim ffdHeader(3) As FormulaFieldDefinition, ffdText(3) As FormulaFieldDefinition
        Dim I As Integer


        rptContacts.Load()
        ' Limits the rows to this one card's contacts.
        rptContacts.DataDefinition.RecordSelectionFormula = "{Contacts.CardID} = " & CardID

        With rptContacts.DataDefinition.FormulaFields
            ffdHeader(0) = .Item("FieldHeader1")
            ffdHeader(1) = .Item("FieldHeader2")
            ffdHeader(2) = .Item("FieldHeader3")
            ffdHeader(3) = .Item("FieldHeader4")

            ffdText(0) = .Item("FieldText1")
            ffdText(1) = .Item("FieldText2")
            ffdText(2) = .Item("FieldText3")
            ffdText(3) = .Item("FieldText4")
        End With

        For I = 0 To Headers.Length - 1
            ' Quotes make the formula return the header as text.
            ffdHeader(I).Text = Chr(34) & Headers(I) & Chr(34)
        Next

        For I = 0 To FieldNames.Length - 1
            ' For example, "Phone" becomes {Contacts.Phone}.
            ffdText(I).Text = "{Contacts." & FieldNames(I) & "}"
        Next

        LoadReport(rptContacts)
    End Sub

End Class
