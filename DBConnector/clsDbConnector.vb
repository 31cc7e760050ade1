Option Explicit On

Imports CalvoRa
Imports VelvoZa
Imports System.Text
Imports System.Data.OleDb
Imports System.Xml

''' <summary>
''' Manages an Oledb Connection
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class clsDbConnector

    Protected WithEvents objConn As New OleDbConnection

    Private objDataAdp As OleDbDataAdapter
    Private m_blnIsConnected As Boolean
    Private m_objTrans As OleDbTransaction
    Private m_strDataSource As String
    Private m_strDataBase As String
    Private m_strUserName As String
    Private m_strPassword As String
    Private strInfo As String
    Private objStringBuilder As New StringBuilder


    Private Const CLASS_NAME As String = "clsDbConnector"

    ''' <summary>
    ''' Gets the exact path of the database
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DataSource() As String
        Get
            Return m_strDataSource
        End Get
    End Property


    Public ReadOnly Property DataBase() As String
        Get
            Return m_strDataBase
        End Get
    End Property


    Public ReadOnly Property UserName() As String
        Get
            Return m_strUserName
        End Get
    End Property


    Public ReadOnly Property Password() As String
        Get
            Return m_strPassword
        End Get
    End Property


    Public ReadOnly Property Connection() As System.Data.OleDb.OleDbConnection
        Get
            Return objConn
        End Get
    End Property


    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return m_blnIsConnected
        End Get
    End Property


    Property Transaction() As System.Data.OleDb.OleDbTransaction
        Get
            Return m_objTrans
        End Get
        Set(ByVal Value As System.Data.OleDb.OleDbTransaction)
            m_objTrans = Value
        End Set
    End Property

    ReadOnly Property LastDataAdapter() As System.Data.OleDb.OleDbDataAdapter
        Get
            Return objDataAdp
        End Get
    End Property


    ''' <summary>
    ''' Sets the path of the database file
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal dbconPath As String)
        MyBase.New()

        Const METHOD_NAME As String = "New"

        Dim objConnElem As XmlElement
        Dim xmlDoc As New XmlDocument

        Try
            If dbconPath.IndexOf("Config.dbcon") > -1 Then
                xmlDoc.Load(dbconPath)
            Else
                xmlDoc.Load(dbconPath & "/Config.dbcon")
            End If
        Catch ex As Exception
            Throw New Exception("Could not find the file " & dbconPath.Replace("\", "/") & "/Config.dbcon")
        End Try

        Try
            Dim objSecure As New Secure()
            objConnElem = CType(xmlDoc.DocumentElement.SelectSingleNode("./connection[@id='1']"), XmlElement)
            m_strDataBase = objConnElem.SelectSingleNode("DataBase").InnerText.Trim
            m_strDataSource = objConnElem.SelectSingleNode("DataSource").InnerText.Trim
            m_strUserName = objConnElem.SelectSingleNode("UserName").InnerText.Trim
            m_strPassword = objSecure.Decrypt(objConnElem.SelectSingleNode("PassWord").InnerText.Trim, "DECRYPT_KEY_PLACEHOLDER", 0)
            strInfo = objConnElem.SelectSingleNode("Info").InnerText.Trim

            With objStringBuilder
                .Append("data source=")
                .Append(m_strDataSource)
                If m_strDataBase <> "" Then
                    .Append(";initial catalog=")
                    .Append(m_strDataBase)
                End If
                .Append(";user id=")
                .Append(m_strUserName)
                If m_strPassword <> "" Then
                    .Append(";password=")
                    .Append(m_strPassword)
                End If
                If strInfo <> "" Then
                    .Append(";")
                    .Append(strInfo)
                End If

            End With

        Catch ex As Exception
            ExceptionHandler.LogError(ex, "", CLASS_NAME, METHOD_NAME)
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes Connection, Sets Connected = false
    ''' </summary>
    ''' <remarks>Be careful with this method, must connect again</remarks>
    Public Sub CloseConnection()
        Try
            objConn.Close()
        Catch ex As Exception
            Throw (ex)
        Finally
            m_blnIsConnected = False
        End Try
    End Sub

    ''' <summary>
    ''' Connects to the database established by the constructor
    ''' </summary>
    ''' <remarks>by default this is a *.dbcon file</remarks>
    Public Sub Connect()
        Try
            With objConn
                .ConnectionString = objStringBuilder.ToString()
                .Open()
            End With

            m_blnIsConnected = True
        Catch ex As Exception
            m_blnIsConnected = False
        End Try
    End Sub

    ''' <summary>
    ''' Gets a dataset that is filtered and a specific set of fields
    ''' </summary>
    ''' <param name="tableNames">Table names separated by commas</param>
    ''' <param name="Filter">Optional (defaults to none)</param>
    ''' <param name="Fields">Optional fields seperated by commas (defaults to all)</param>
    ''' <returns>System.Data.DataSet</returns>
    ''' <remarks></remarks>
    ''' <example></example>
    Public Function GetDataSet(ByVal tableNames As String, Optional ByVal Filter As String = "", Optional ByVal Fields As String = "*") As System.Data.DataSet
        Dim aryTables(0) As String
        aryTables(0) = tableNames
        Return GetDataSet(aryTables, Filter, Fields)
    End Function

    ''' <summary>
    ''' Gets a dataset that is filtered and a specific set of fields
    ''' </summary>
    ''' <param name="tableNames">Table names separated by commas</param>
    ''' <param name="Filter">Optional (defaults to none)</param>
    ''' <param name="Fields">Optional fields seperated by commas (defaults to all)</param>
    ''' <returns>System.Data.DataSet</returns>
    ''' <remarks></remarks>
    ''' <example></example>
    Public Function GetDataSet(ByVal tableNames As String(), Optional ByVal Filter As String = "", Optional ByVal Fields As String = "*") As System.Data.DataSet
        Dim intIndex As Integer
        Dim intUbound As Integer
        Dim strSQLString As String
        'Root of SQL Statement
        strSQLString = "Select Distinct " & Fields & " from "

        intUbound = UBound(tableNames)
        For intIndex = 0 To intUbound
            strSQLString = strSQLString & tableNames(intIndex)
            If intIndex <> intUbound Then strSQLString = strSQLString & " , "
        Next
        If Filter <> Nothing Then
            strSQLString = strSQLString & " Where " & Filter
        End If

        Return GetData(strSQLString)
    End Function

    ''' <summary>
    ''' Is strictly for SQL statement Selects
    ''' </summary>
    ''' <param name="SQLString">any SQL Select String</param>
    ''' <returns>a data set</returns>
    ''' <remarks></remarks>
    Public Function GetData(ByVal SQLString As String) As System.Data.DataSet
        Try
            Dim objds As New System.Data.DataSet("DBConnectorDS")
            If Not IsNothing(m_objTrans) Then
                objDataAdp = New System.Data.OleDb.OleDbDataAdapter(SQLString, m_objTrans.Connection)
                objDataAdp.SelectCommand.Transaction = m_objTrans
            Else
                objDataAdp = New System.Data.OleDb.OleDbDataAdapter(SQLString, objConn)
            End If
            objDataAdp.Fill(objds)
            Return objds
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Executes SQL Statements like update, insert and delete
    ''' </summary>
    ''' <param name="SqlToExcecute">SQL Statementr</param>
    ''' <param name="isStoredProcedure">By default false, if is sp then true</param>
    ''' <remarks></remarks>
    Public Sub ExecuteStatement(ByVal SqlToExcecute As StringBuilder, Optional ByVal isStoredProcedure As Boolean = False)

        Try

            Dim objCmd As New OleDb.OleDbCommand(SqlToExcecute.ToString, objConn)

            If Not IsNothing(m_objTrans) Then
                objCmd.Transaction = m_objTrans
            End If

            If isStoredProcedure Then
                objCmd.CommandType = CommandType.StoredProcedure
            End If

            objCmd.ExecuteNonQuery()
            objCmd = Nothing
        Catch ex As Exception

            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Executes SQL Statements like update, insert and delete
    ''' </summary>
    ''' <param name="SqlToExcecute">SQL Statementr</param>
    ''' <param name="isStoredProcedure">By default false, if is sp then true</param>
    ''' <remarks></remarks>
    Public Sub ExecuteStatement(ByVal SqlToExcecute As String, Optional ByVal isStoredProcedure As Boolean = False)

        Try

            Dim objCmd As New OleDb.OleDbCommand(SqlToExcecute, objConn)

            If Not IsNothing(m_objTrans) Then
                objCmd.Transaction = m_objTrans
            End If

            If isStoredProcedure Then
                objCmd.CommandType = CommandType.StoredProcedure
            End If

            objCmd.ExecuteNonQuery()
            objCmd = Nothing
        Catch ex As Exception

            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Executes Select SQLS and returns a OleDbDataReader
    ''' </summary>
    ''' <param name="SqlToExcecute">Valid SQL Statement as a String</param>
    ''' <param name="IsStoredProcedure">Boolean, if set to false (Default) the SqlToExcecute parameter is a normal SQL Statement. If set to true. the SqlToExecute is a Stored Procedure name. </param>
    ''' <returns>System.Data.OleDb.OleDbDataReader</returns>
    ''' <remarks></remarks>
    Public Function ExecuteQueryStatement(ByVal SqlToExcecute As String, Optional ByVal IsStoredProcedure As Boolean = False) As System.Data.OleDb.OleDbDataReader
        Try

            Dim objCmd As New OleDb.OleDbCommand(SqlToExcecute, objConn)

            If Not IsNothing(m_objTrans) Then
                objCmd.Transaction = m_objTrans
            End If

            If IsStoredProcedure Then
                objCmd.CommandType = CommandType.StoredProcedure
            End If

            Return objCmd.ExecuteReader

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Updates database with a filled dataset and something like a data adapter
    ''' </summary>
    ''' <param name="ds">filled DataSet</param>
    ''' <param name="da">adapter that corresponds to the data set</param>
    ''' <param name="TableName">a valid dataTableName or a numeric index</param>
    ''' <param name="UpdateCommand">a update command if needed</param>
    ''' <param name="SelectCommand">a select command if needed</param>
    ''' <param name="InsertCommand">a insert command if needed</param>
    ''' <param name="Parameter">if the select command is a stored proc with an input parameter add it here</param>
    ''' <remarks></remarks>
    Public Sub UpdateDataSet(ByRef ds As DataSet, ByVal da As OleDbDataAdapter, Optional ByVal TableName As Object = Nothing, Optional ByVal UpdateCommand As String = "", Optional ByVal SelectCommand As String = "", Optional ByVal InsertCommand As String = "", Optional ByVal DeleteCommand As OleDbCommand = Nothing, Optional ByVal Parameter As OleDbParameter = Nothing)
        Dim objCoBu As OleDbCommandBuilder

        Try

            objCoBu = New OleDbCommandBuilder(da)

            With da

                If Not Parameter Is Nothing Then .SelectCommand.Parameters.Add(Parameter)

                .AcceptChangesDuringFill = True

                .InsertCommand = objCoBu.GetInsertCommand

                If Not da.UpdateCommand Is Nothing Then .UpdateCommand = objCoBu.GetUpdateCommand

                If Not da.DeleteCommand Is Nothing Then .DeleteCommand = objCoBu.GetDeleteCommand

                If Not IsNothing(TableName) Then
                    .Update(ds, CStr(TableName))
                    ds.Tables.Item(TableName).AcceptChanges()
                Else
                    .Update(ds)
                    ds.AcceptChanges()
                End If

            End With

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

End Class
