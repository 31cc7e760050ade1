Imports CrystalDecisions.CrystalReports.Engine
Public Class frmContactsReport
    Inherits frmMasterReport

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Fields1 holds up to four column headers and Fields2 the matching Contacts field names; a
    ''' fifth entry in either fails.
    ''' </summary>
    Sub Init(ByVal CardID As Long, ByVal Fields1() As String, ByVal Fields2() As String)

        Dim FH(3) As FormulaFieldDefinition, FT(3) As FormulaFieldDefinition
        Dim I As Integer


        rptContacts.Load()
        ' Limits the rows to this one card's contacts.
        rptContacts.DataDefinition.RecordSelectionFormula = "{Contacts.CardID} = " & CardID

        With rptContacts.DataDefinition.FormulaFields
            FH(0) = .Item("FieldHeader1")
            FH(1) = .Item("FieldHeader2")
            FH(2) = .Item("FieldHeader3")
            FH(3) = .Item("FieldHeader4")

            FT(0) = .Item("FieldText1")
            FT(1) = .Item("FieldText2")
            FT(2) = .Item("FieldText3")
            FT(3) = .Item("FieldText4")
        End With

        For I = 0 To Fields1.Length - 1
            ' Quotes make the formula return the header as text.
            FH(I).Text = Chr(34) & Fields1(I) & Chr(34)
        Next

        For I = 0 To Fields2.Length - 1
            ' For example, "Phone" becomes {Contacts.Phone}.
            FT(I).Text = "{Contacts." & Fields2(I) & "}"
        Next

        LoadReport(rptContacts)
    End Sub

End Class
