Imports System.Data.OleDb
Imports System.IO
Imports CrystalDecisions.Windows.Forms
Imports Xunit

''' <summary>
''' J12: the contacts report of a card, on a copy of the database made from the shipped schema.
''' </summary>
Public Class ContactsReportTests
    Implements IDisposable

    Private ReadOnly strProgramDir As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), "CardPhoneReport" & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(strDir, True)
    End Sub

    <Fact>
    Public Sub ContactsReportListsTheCardsContactsInTheChosenColumns()
        Dim xmlDoc As New Xml.XmlDocument
        Directory.CreateDirectory(strDir)
        File.Copy(Path.Combine(strProgramDir, "CardPhone.cpds"), Path.Combine(strDir, "CardPhone.cpds"))
        xmlDoc.Load(Path.Combine(strProgramDir, "Config.dbcon"))
        xmlDoc.SelectSingleNode("Connections/connection/DataSource").InnerText = Path.Combine(strDir, "CardPhone.cpds")
        xmlDoc.Save(Path.Combine(strDir, "Config.dbcon"))

        Dim objConn As New DBConnector.clsDbConnector(strDir)
        objConn.Connect()
        For Each astrContact As String() In {({"1", "Ann", "111"}), ({"2", "Bob", "222"}), ({"2", "Cy", Nothing})}
            Dim objCmd As New OleDbCommand("INSERT INTO Contacts (CardID, FirstName, MobilePhone) VALUES (?, ?, ?)", objConn.Connection)
            objCmd.Parameters.Add(New OleDbParameter("CardID", CLng(astrContact(0))))
            objCmd.Parameters.Add(New OleDbParameter("FirstName", astrContact(1)))
            objCmd.Parameters.Add(New OleDbParameter("MobilePhone", If(astrContact(2), CObj(DBNull.Value))))
            objCmd.ExecuteNonQuery()
        Next
        objConn.CloseConnection()

        Using frmReport As New CardPhone.frmContactsReport()
            frmReport.Connection = objConn
            frmReport.Init(2, {"First Name", "Mobile"}, {"FirstName", "MobilePhone"})

            Dim lvwReport As ListView = frmReport.Controls.OfType(Of CrystalReportViewer)().Single().Controls.OfType(Of ListView)().Single()
            Assert.Equal({"First Name", "Mobile"}, lvwReport.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
            Assert.Equal({"Bob|222", "Cy|"}, lvwReport.Items.Cast(Of ListViewItem)().Select(
                Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))))
        End Using
    End Sub
End Class
