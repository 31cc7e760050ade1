Imports System.DirectoryServices
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports EvviTo
Imports comGO = ComponentGo.Calendars
Imports System.Drawing.Imaging

Imports CalleRa.clsMapi
Imports UtilityLibrary
Imports DBConnector.clsDB
Imports EvmeDor.clsGeneral
Imports EvmeDor
Imports GBLINI.clsINI
Imports VelvoZa.clsSecurity
Imports CalvoRa.clsMessaging
Imports SelvaNix.clsUtilities
Imports EvsaRex.clsRegistrationDetails
Imports OMControls
Imports BriveVo
Imports DBConnector

Public Class frmContacts

    Inherits System.Windows.Forms.Form

#Region " Vars "

    Private WithEvents objContact As clsContact
    Private WithEvents objCustomFields As clsCustomFields
    Private WithEvents objFieldsChooser As clsFieldChooser
    Private WithEvents objCards As clsCards
    Private WithEvents objFind As SelvaNix.clsFind
    Private WithEvents objSettings As clsSettings

    Private objFieldsViewContainer As EvmeDor.clsContainer
    Private objFieldsAvailContainer As EvmeDor.clsContainer
    Private objNotes As clsNotes
    Private lngSelectedViewID As Long
    Private blnInitContact As Boolean
    ''' <summary>
    ''' -1 means no grid row is current yet.
    ''' </summary>
    Private intCurrentGridRow As Integer = -1
    Private strCurrentGridColumn As String

    Private Const CLASS_NAME As String = "frmContacts"
    Dim blnRegistered As Boolean = False
    Dim objControler As clsControler

#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Set after InitializeComponent so it replaces the help namespace assigned there. The
        ' help file is looked up under the program's startup folder.
        ctlHlp.HelpNamespace = Application.StartupPath & "/Help/CardPhone.chm"
    End Sub

    ''' <summary>
    ''' The form's dialogs and its ActiveX control need a single-threaded COM apartment.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmContacts())
    End Sub

#Region " Form Layout "

    Private Sub frmContacts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The controller is created on Load rather than in New, so Init receives a form whose
        ' controls already exist.
        objControler = New clsControler

        objControler.Init(Me)
    End Sub

#End Region

End Class
