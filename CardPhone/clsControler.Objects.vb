' Declares the controller's object fields, each marked WithEvents so that Handles clauses in this
' partial class receive their events; assigning a new object to a field moves that wiring to the
' new instance.
Imports System
Imports System.Data.SqlClient

Imports System.Drawing
Imports System.Runtime.Remoting

Imports EvmeDor.clsGeneral
Imports VelvoZa.clsSecure
Imports SelvaNix.clsUtilities
Imports EvviTo
Imports BriveVo.clsControls
Imports CalvoRa.clsMessaging
Imports GBLINI.clsINI
Imports LorveTia.clsRegistry
Imports EvsaRex
Imports DBConnector
Imports OMAddin


Partial Public Class clsControler

#Region " Windows Code "


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Until this field is assigned, it holds Nothing and no events from it reach the class.
    ''' </summary>
    Private WithEvents btnDelete As System.Windows.Forms.Button
    Private WithEvents objEMail As clsMail


#Region " Class Member Declarations "
    'private variabels
    Private WithEvents frmContacts As frmContacts

#End Region

    ''' <summary>
    ''' Setting this field to Nothing detaches its event handlers.
    ''' </summary>
    Private WithEvents objContact As clsContact

#End Region


#End Region


    Private WithEvents objCustomFields As EvviTo.clsCustomFields
    Private WithEvents objFieldsChooser As EvviTo.clsFieldChooser
    Private WithEvents objCards As clsCards
    Private WithEvents objFind As SelvaNix.clsFind
    Private WithEvents objAddin As OMAddin.clsAddin

End Class
