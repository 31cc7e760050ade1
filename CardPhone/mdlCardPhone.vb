' Holds project-wide shared state: table-name and file-name constants, one public DataSet with
' OleDb adapters for contacts, views and fields, and a single database connector object, all
' reachable from any code in the project.
Option Strict Off
Option Explicit On 

Imports DBConnector.clsDbConnector
Imports System.Data.OleDb
Imports DBConnector
Imports EvmeDor.General
Imports EvviTo.clsFieldsOrginaizor
Imports UtilityLibrary.Utilities
Imports VelvoZa.clsSecure
Imports CalvoRa.Messaging
Imports GBLINI.INI
Imports SelvaNix.GBLConfig
Imports LorveTia.Registry
Imports OMControls.clsAccountingControls

Module mdlCardPhone
	'Table names
	Public Const CONTACTS_TABLE As String = "Contacts"
	Public Const FIELDS_TABLE As String = "Fields"

	Public dsContacts As DataSet
	Public daContacts As OleDbDataAdapter
	Public daViews As OleDbDataAdapter
	Public daFields As OleDbDataAdapter

	'Application name
	Public Const APPLICATION_NAME As String = "CardPhone"
    
    Public Const FIELDS_TO_SKIP As Integer = 3

	'App name
	Public Const CARD_PHONE_APP As String = "CardPhone"
	''' <summary>
	''' The leading backslash lets this be appended directly to a folder path with no separator
	''' added.
	''' </summary>
	Public Const SETTING_FILE As String = "\settings.ini"

	Public objConn As DBConnector.clsDbConnector

End Module
