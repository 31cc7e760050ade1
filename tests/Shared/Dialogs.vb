Imports System.Reflection

''' <summary>
''' Test helper: answers the modal windows (message boxes and dialogs) that the code under test
''' opens on this thread. The handler gets each window and its text (a message box's message, else
''' the window's caption) and returns the DialogResult that closes it, or None when it closed or
''' drove the window itself.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly handler As Func(Of Form, String, DialogResult)
    Private ReadOnly handled As New HashSet(Of Form)
    Private WithEvents tmrPoll As New Timer With {.Interval = 50}

    Public Sub New(ByVal answer As DialogResult)
        Me.New(Function(f, t) answer)
    End Sub

    Public Sub New(ByVal handler As Func(Of Form, String, DialogResult))
        Me.handler = handler
        tmrPoll.Start()
    End Sub

    Private Sub tmrPoll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPoll.Tick
        ' A window hidden to be shown again (a reused dialog) is answered again next time.
        handled.RemoveWhere(Function(x) Not x.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.Modal AndAlso f.Visible AndAlso handled.Add(f) Then
                Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Dim text As String = If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
                Texts.Add(text)
                ' Answered after this Tick returns: Mono's timer does not tick again inside its
                ' own Tick, and the answer may open further windows.
                Dim modal As Form = f
                f.BeginInvoke(New Action(Sub()
                                             Dim result As DialogResult
                                             Try
                                                 result = handler(modal, text)
                                             Catch ex As Exception
                                                 ' The window is closed, so the test goes on to fail.
                                                 Texts.Add(ex.Message)
                                                 result = DialogResult.Cancel
                                             End Try
                                             If result <> DialogResult.None Then modal.DialogResult = result
                                         End Sub))
            End If
        Next
    End Sub

    ''' <summary>Answers a file window as a user does (types the name, presses Save or Open), any other with OK.</summary>
    Public Shared Function FileAs(ByVal fileName As String) As Func(Of Form, String, DialogResult)
        Return Function(f, t)
                   If f.GetType().Name <> "DialogForm" Then Return DialogResult.OK
                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   f.Controls.OfType(Of Button)().First(Function(c) c.Text = "Save" OrElse c.Text = "Open").PerformClick()
                   Return DialogResult.None
               End Function
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrPoll.Dispose()
    End Sub
End Class
