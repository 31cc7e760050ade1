Imports Xunit

Public Class ContactsTests
    <Fact>
    Public Sub J3_SelectedCardsContactsFillTheGridWithTheViewsColumns()
        Using b As New Behind
            Dim dt As DataTable = b.Form.grdContacts.DataSource
            Assert.Equal(4, dt.Columns.Count)
            Console.WriteLine(String.Join(",", dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
            Console.WriteLine(b.Form.grdContacts.CaptionText)
        End Using
    End Sub
End Class
