''' <summary>
''' Form holding the field list, the caption editor and the Save and Cancel buttons.
''' </summary>
Public Class frmCustomFields

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
