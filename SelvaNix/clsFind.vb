Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' Wraps a frmFind dialog and raises OnClose with a search condition built from its entry fields.
''' The constructor takes the form's data-entry control and Run and Cancel buttons into WithEvents
''' fields, so this class handles their clicks. Show opens the form modally and disposes it once it
''' closes. Run joins the non-empty fields into an AND clause and reports it with their field names.
''' Cancel reports False with an empty string.
''' </summary>
Public Class clsFind
    Private WithEvents btnRun As Button
    Private WithEvents btnCancel As Button
    Private WithEvents objFind As frmFind
    Private WithEvents ctlDataEntry As BriveVo.ctlDataEntry
    Public Event OnClose(ByVal RunFind As Boolean, ByVal FindString As String, ByVal Fields() As String)

    Public ReadOnly Property Fields() As EvmeDor.clsContainer
        Get
            Return ctlDataEntry.Fields
        End Get
    End Property

    Public Sub Init()
        While ctlDataEntry.Fields.Count > 0
            ' Passes the last index as a string key, so each pass shrinks the count until the
            ' container is empty.
            ctlDataEntry.Fields.Remove(CStr(ctlDataEntry.Fields.Count - 1))
        End While
        ctlDataEntry.BackColor = Color.LemonChiffon
    End Sub

    Public Overloads Sub Show(ByVal owner As IWin32Window)
        objFind.ShowDialog(owner)
        objFind.Dispose()
    End Sub

    '// Return the find string and a list of fields as defined in the control
    Private Function GetFindString(ByRef Fields() As String) As String
        Dim Field As BriveVo.ctlField
        Dim strFind As New StringBuilder()
        Dim intCtr As Integer
        Dim i As Integer

        Try
            Dim objFields As EvmeDor.clsContainer
            objFields = ctlDataEntry.Fields
            For i = 0 To objFields.Count - 1
                Field = CType(objFields.Item(i), BriveVo.ctlField)
                If Field.Text <> "" Then
                    ' The array grows by one per non-empty field, so it stays Nothing when every
                    ' field is blank.
                    ReDim Preserve Fields(intCtr)
                    If Field.Sign = "Like" Then
                        ' Doubled quotes keep the text inside the literal, so O'Br gives Name Like
                        ' 'O''Br%' AND.
                        strFind.Append(Field.Field & " Like '" & Field.Text.Replace("'", "''") & "%' AND ")
                    Else
                        strFind.Append(Field.Field & Field.Sign & "'" & Field.Text.Replace("'", "''") & "' AND ")
                    End If
                    Fields(intCtr) = Field.Field
                    intCtr += 1
                End If
            Next
            objFields = Nothing
            Dim FindWhere As String
            FindWhere = strFind.ToString()
            ' Cuts the trailing "AND " (four characters), leaving a space, so "A='1' AND " becomes
            ' "A='1' ".
            If FindWhere <> "" Then FindWhere = FindWhere.Substring(0, FindWhere.Length - 4)
            GetFindString = FindWhere
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        objFind.Close()
        Dim Fields() As String
        ' Arguments evaluate left to right, so GetFindString fills Fields before Fields is passed.
        RaiseEvent OnClose(True, GetFindString(Fields), Fields)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        objFind.Close()
        RaiseEvent OnClose(False, "", Nothing)
    End Sub

    Public Sub New()
        objFind = New frmFind()
        ctlDataEntry = objFind.CtlDataEntry1
        btnRun = objFind.btnRun
        btnCancel = objFind.btnCancel
    End Sub

    Private Sub objFind_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles objFind.Activated
        ' Needs at least one field, so callers must add fields after Init and before Show.
        ctlDataEntry.Fields(0).Focus()
    End Sub
End Class
