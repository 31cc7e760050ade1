Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports DBConnector
Imports Xunit

''' <summary>
''' clsDbConnector and clsDataFields on a database made from the shipped schema. Each test gets its
''' own copy of the built CardPhone.cpds and a Config.dbcon (the shipped one) pointing at it.
''' </summary>
Public Class DbConnectorTests
    Implements IDisposable

    Private ReadOnly strProgramDir As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own folder and its own copy
    ''' of the database.
    ''' </summary>
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), "CardPhoneData" & Guid.NewGuid().ToString("N"))
    Private ReadOnly objConn As clsDbConnector

    ''' <summary>
    ''' The order matters: the database is copied first, then a copy of the config is pointed at it,
    ''' and only then is the connector built from the folder that holds that config.
    ''' </summary>
    Public Sub New()
        Dim xmlDoc As New Xml.XmlDocument
        Directory.CreateDirectory(strDir)
        File.Copy(Path.Combine(strProgramDir, "CardPhone.cpds"), Path.Combine(strDir, "CardPhone.cpds"))
        xmlDoc.Load(Path.Combine(strProgramDir, "Config.dbcon"))
        ' Only the first connection's DataSource node is rewritten, with the full path of the
        ' copy.
        xmlDoc.SelectSingleNode("Connections/connection/DataSource").InnerText = Path.Combine(strDir, "CardPhone.cpds")
        xmlDoc.Save(Path.Combine(strDir, "Config.dbcon"))
        objConn = New clsDbConnector(strDir)
        objConn.Connect()
    End Sub

    ''' <summary>
    ''' The connection is closed before the folder is deleted, because the database file is inside
    ''' that folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        objConn.CloseConnection()
        Directory.Delete(strDir, True)
    End Sub

    <Fact>
    Public Sub ShippedConfigOpensTheShippedDatabaseBesideTheProgram()
        ' The shipped Config.dbcon names CardPhone.cpds without a folder: the program's folder.
        Using objFields As New clsDataFields(strProgramDir)
            Dim intCount As Integer = 0
            Assert.True(objFields.IsConnected)
            ' Reset comes after Fill and before the loop, so the first MoveNext lands on the first
            ' field.
            objFields.Fill()
            objFields.Reset()
            Do While objFields.MoveNext()
                Assert.Equal(CStr(clsDataFields.FieldTypes.ftString), objFields.Type())
                intCount += 1
            Loop
            Assert.Equal(20, intCount)
            ' Text maps a field name to its control name, and Name maps a control name back to the
            ' field name.
            Assert.Equal("txtEMail", objFields.Text("EMail"))
            Assert.Equal("CustomField4", objFields.Name("txtCustomField4"))
        End Using

        ' Fields whose text is their own name are stored under two keys, and are enumerated too.
        objConn.ExecuteStatement("Insert Into Fields(FieldName,FieldCaption,FieldText,FieldType) values('Notes1','Notes 1','Notes1',2),('Notes2','Notes 2','Notes2',2),('Notes3','Notes 3','Notes3',2)")
        ' This reads the per-test copy, which holds the three inserted rows; the shipped database
        ' is left untouched.
        Using objFields As New clsDataFields(strDir)
            Dim intCount As Integer = 0
            objFields.Fill()
            objFields.Reset()
            Do While objFields.MoveNext()
                intCount += 1
            Loop
            ' 20 + 3: each field stored under two keys is still counted once.
            Assert.Equal(23, intCount)
        End Using
    End Sub

    <Fact>
    Public Sub GetDataSetSelectsTheFieldsOfTheFilteredRows()
        ' The second argument filters rows and the third lists the columns, so one row with two
        ' columns comes back.
        Dim dt As DataTable = objConn.GetDataSet("Views", "CardID = 1 AND ViewOwner='ALL'", "ViewName, ViewFields").Tables(0)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(2, dt.Columns.Count)
        Assert.Equal("1,2,5,9", dt.Rows(0)("ViewFields"))
    End Sub

    <Fact>
    Public Sub ExecuteStatementWritesWhatExecuteQueryStatementReads()
        Dim rdData As OleDbDataReader
        ' The doubled quote in the SQL literal is stored as a single quote.
        objConn.ExecuteStatement("Insert Into Notes(ContactID,Notes) values(3,'it''s new')", False)
        ' ExecuteStatement also takes a StringBuilder.
        objConn.ExecuteStatement(New StringBuilder("Update Notes set Notes='it''s changed' where ContactID =3"), False)
        rdData = objConn.ExecuteQueryStatement("select Notes from Notes where ContactID = 3", False)
        Assert.True(rdData.Read())
        Assert.Equal("it's changed", rdData.GetString(0))
        ' A second Read fails, so the copy holds exactly one note for ContactID 3.
        Assert.False(rdData.Read())
        rdData.Close()
    End Sub

    <Fact>
    Public Sub UpdateDataSetInsertsEditsAndDeletesContacts()
        ' The asserts below show card 1 starts with no contacts, so Rows(0) is always the row this
        ' test added.
        Const SELECT_CONTACTS As String = "select ID,Owner,CardID,FirstName,EMail from Contacts where CardID = 1"
        Dim ds As DataSet = LoadContacts(SELECT_CONTACTS)
        Dim dr As DataRow = ds.Tables("Contacts").NewRow()
        dr("Owner") = "ALL"
        dr("CardID") = 1
        dr("FirstName") = "Ann"
        ds.Tables("Contacts").Rows.Add(dr)
        ' LastDataAdapter belongs to the most recent query. That is why every update is preceded
        ' by a fresh LoadContacts: the one inside the Assert would otherwise leave the wrong
        ' adapter.
        objConn.UpdateDataSet(ds, objConn.LastDataAdapter, "Contacts")

        ds = LoadContacts(SELECT_CONTACTS)
        Assert.Equal("Ann", ds.Tables("Contacts").Rows(0)("FirstName"))
        ds.Tables("Contacts").Rows(0)("EMail") = "ann@example.org"
        objConn.UpdateDataSet(ds, objConn.LastDataAdapter, "Contacts")
        Assert.Equal("ann@example.org", LoadContacts(SELECT_CONTACTS).Tables("Contacts").Rows(0)("EMail"))

        ds = LoadContacts(SELECT_CONTACTS)
        ' Delete only marks the row; UpdateDataSet sends the delete.
        ds.Tables("Contacts").Rows(0).Delete()
        objConn.UpdateDataSet(ds, objConn.LastDataAdapter, "Contacts")
        Assert.Equal(0, LoadContacts(SELECT_CONTACTS).Tables("Contacts").Rows.Count)
    End Sub

    <Fact>
    Public Sub UpdateDataSetAddsACardThroughTheDistinctSelect()
        ' As clsCards does: the adapter of GetDataSet("Cards"), then the new ID read back.
        Dim ds As DataSet = objConn.GetDataSet("Cards", "", "*")
        Dim dr As DataRow
        Dim rdData As OleDbDataReader
        ' UpdateDataSet finds the table by name, so it is renamed to "Cards".
        ds.Tables(0).TableName = "Cards"
        dr = ds.Tables("Cards").NewRow()
        dr("CardCaption") = "Suppliers"
        dr("Owner") = "ann"
        dr("AutoSync") = True
        ds.Tables("Cards").Rows.Add(dr)
        objConn.UpdateDataSet(ds, objConn.LastDataAdapter, "Cards", "", "", "", Nothing, Nothing)

        rdData = objConn.ExecuteQueryStatement("Select max(id) from Cards", False)
        Assert.True(rdData.Read())
        ' The maximum ID after the insert is 2, so the new card took ID 2 and no card had a higher
        ' ID.
        Assert.Equal(2L, CLng(rdData.GetValue(0)))
        rdData.Close()
        Assert.True(CBool(objConn.GetData("select AutoSync from Cards where ID = 2").Tables(0).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub TransactionKeepsCommittedAndDropsRolledBackStatements()
        ' A statement run while Transaction is set joins it, as the commit and rollback below
        ' show.
        objConn.Transaction = objConn.Connection.BeginTransaction()
        objConn.ExecuteStatement("Insert Into Notes(ContactID,Notes) values(7,'kept')", False)
        objConn.Transaction.Commit()

        objConn.Transaction = objConn.Connection.BeginTransaction()
        objConn.ExecuteStatement("delete from Notes where ContactID = 7", False)
        ' Inside the open transaction, GetData on the same connection already sees the delete.
        Assert.Equal(0, objConn.GetData("select Notes from Notes where ContactID = 7").Tables(0).Rows.Count)
        objConn.Transaction.Rollback()
        objConn.Transaction = Nothing

        ' The committed insert survives, because the delete was rolled back.
        Assert.Equal("kept", objConn.GetData("select Notes from Notes where ContactID = 7").Tables(0).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub BadStatementReachesTheCallersOleDbCatch()
        ' Errors are not caught inside the connector: each call passes an OleDbException on to the
        ' caller.
        Assert.Throws(Of OleDbException)(Sub() objConn.ExecuteStatement("Insert Into NoSuchTable(ID) values(1)", False))
        Assert.Throws(Of OleDbException)(Function() objConn.GetData("select NoSuchColumn from Cards"))
        Assert.Throws(Of OleDbException)(Function() objConn.ExecuteQueryStatement("select from Cards", False))
    End Sub

    Private Function LoadContacts(ByVal SQL As String) As DataSet
        Dim ds As DataSet = objConn.GetData(SQL)
        ' Named so UpdateDataSet can find the table as "Contacts".
        ds.Tables(0).TableName = "Contacts"
        Return ds
    End Function
End Class
