Imports EvsaRex.RegistrationDetails
Imports System.Resources
Imports System.ComponentModel


Partial Public Class frmRegistrationCode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lookup table that gives each code character a numeric weight. It is filled in the form's
    ''' Load handler, and btnEnter_Click depends on that having run first.
    ''' </summary>
    Private objChars As EvmeDor.clsContainer

    <STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmRegistrationCode)
    End Sub

    ''' <summary>
    ''' Raised only after all five registry values are written and the form is hidden, just before
    ''' the application exits.
    ''' </summary>
    Public Event onRegisterSoftware()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Dim charArray() As Char
        ' Progress marker that each registry step sets first, so the error box shows which step
        ' was running when an exception was thrown.
        Dim returnCode As Long = -1
        Dim i As Integer
        Dim characterGroupSum As Integer = 0
        Dim RegistrationCode As String

        Dim c As New LorveTia.ClsRegistry
        Dim sec As New VelvoZa.Secure
        Dim RC As New EvsaRex.RegistrationDetails


        Try
            ' The five text boxes are joined with no separators, so only the total length is
            ' checked, not how the characters are split among the boxes.
            RegistrationCode = txt1.Text & txt2.Text & txt3.Text & txt4.Text & txt5.Text

            If RegistrationCode.Length <> 25 Then
                MsgBox("Please verify that you have entered the registration code correctly", MsgBoxStyle.Exclamation, "Register")
                Exit Sub
            End If

            charArray = RegistrationCode.ToCharArray
            For i = 0 To charArray.Length - 1
                If Char.IsLetter(charArray(i)) Then
                    ' Letters are lowered before the lookup because the table holds only lowercase
                    ' letters. For example, "A" and "a" both add 11, "Z" adds 36 and the digit "7"
                    ' adds 7, and the order of the characters does not change the sum.
                    characterGroupSum += Int(objChars.Item(Char.ToLower(charArray(i))))
                Else
                    characterGroupSum += Int(objChars.Item(charArray(i)))
                End If
            Next

            returnCode = 0
            ' The weight sum alone decides validity, so any 25-character code with the same sum
            ' gets the same result.
            If RC.IsPermanentRegistration(characterGroupSum) Then
                returnCode = 1
                ' Values "1" to "5" are written under the current user's key, each encrypted with
                ' the same extra arguments. They hold the sum, the first two boxes' text, the last
                ' three boxes' text, today's date and a fixed string.
                c.WriteKey("SOFTWARE\JaldeNex\CardPhone", LorveTia.ClsRegistry.MainKey.CURRENT_USER, "1", sec.Encrypt(characterGroupSum.ToString, "PELLETEC", 1911))

                returnCode = 2
                c.WriteKey("SOFTWARE\JaldeNex\CardPhone", LorveTia.ClsRegistry.MainKey.CURRENT_USER, "2", sec.Encrypt(txt1.Text & txt2.Text, "PELLETEC", 1911))

                returnCode = 3
                c.WriteKey("SOFTWARE\JaldeNex\CardPhone", LorveTia.ClsRegistry.MainKey.CURRENT_USER, "3", sec.Encrypt(txt3.Text & txt4.Text & txt5.Text, "PELLETEC", 1911))

                returnCode = 4
                c.WriteKey("SOFTWARE\JaldeNex\CardPhone", LorveTia.ClsRegistry.MainKey.CURRENT_USER, "4", sec.Encrypt(Date.Today.ToString, "PELLETEC", 1911))

                returnCode = 5
                c.WriteKey("SOFTWARE\JaldeNex\CardPhone", LorveTia.ClsRegistry.MainKey.CURRENT_USER, "5", sec.Encrypt("57", "PELLETEC", 1911))

                returnCode = 6
                MsgBox("Thank you for registering the software", MsgBoxStyle.OkOnly, "Register")
                Me.Hide()
                ' Handlers of this event run synchronously, before Application.Exit closes the
                ' program.
                RaiseEvent onRegisterSoftware()
                Application.Exit()
            Else
                ' An invalid sum leaves the form open with the entered text unchanged, so the user
                ' can correct it.
                MsgBox("Please verify that you have entered the registration code correct.", MsgBoxStyle.OkOnly, "Register")
            End If
        Catch ex As Exception
            ' Shows the stack trace, the exception source and the progress marker rather than a
            ' friendly message.
            MsgBox(ex.StackTrace & "[ " & ex.Source & "- ERL: " & CStr(returnCode) & " ]")

        End Try
    End Sub

    Private Sub frmRegistrationCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A new table is built on each Load. Digits weigh their own value and the letters a to z
        ' weigh 11 to 36, so no character weighs 10.
        objChars = New EvmeDor.clsContainer
        With objChars
            .Add("0", "0")
            .Add("1", "1")
            .Add("2", "2")
            .Add("3", "3")
            .Add("4", "4")
            .Add("5", "5")
            .Add("6", "6")
            .Add("7", "7")
            .Add("8", "8")
            .Add("9", "9")

            .Add("11", "a")
            .Add("12", "b")
            .Add("13", "c")
            .Add("14", "d")
            .Add("15", "e")
            .Add("16", "f")
            .Add("17", "g")
            .Add("18", "h")
            .Add("19", "i")
            .Add("20", "j")
            .Add("21", "k")
            .Add("22", "l")
            .Add("23", "m")
            .Add("24", "n")
            .Add("25", "o")
            .Add("26", "p")
            .Add("27", "q")
            .Add("28", "r")
            .Add("29", "s")
            .Add("30", "t")
            .Add("31", "u")
            .Add("32", "v")
            .Add("33", "w")
            .Add("34", "x")
            .Add("35", "y")
            .Add("36", "z")
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Answering Yes exits without writing any registry values, and answering No returns to the
        ' form.
        If MsgBox("Are you sure you don't want to register the software?", MsgBoxStyle.YesNo, "Register") = MsgBoxResult.Yes Then
            Application.Exit()
        End If
    End Sub

End Class
