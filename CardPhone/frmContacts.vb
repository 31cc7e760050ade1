' Serves as the application's entry form: Main runs a new frmContacts, the constructor builds the
' controls and sets the help file path, and the Load handler creates a clsControler and hands it
' this form through Init.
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

    Dim objControler As clsControler

#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' The help file is looked up under a Help folder beside the executable, whatever the
        ' working directory.
        ctlHlp.HelpNamespace = Application.StartupPath & "/Help/CardPhone.chm"
    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based features such as dialogs and
    ''' the clipboard.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmContacts())
    End Sub

#Region " Form Layout "

    Private Sub frmContacts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs in Load, after InitializeComponent, so Init gets a form whose controls already
        ' exist.
        objControler = New clsControler

        objControler.Init(Me)
    End Sub

#End Region

End Class
