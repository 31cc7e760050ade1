Imports SelvaNix
Imports EvsaRex
Imports BriveVo

Public Class frmContact
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' Controls such as btnSave and CtlDataEntry1 stay Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub

#End Region

    Private Sub mnuHelp_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Open.Click

    End Sub
End Class
