Imports EvmeDor
Imports LorveTia
Imports VelvoZa

Public Class frmRegistrationCode

    Public Event onRegisterSoftware()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Maps each digit or lowercase letter to a numeric weight. It is filled by the Load handler
    ''' and is Nothing before that, so btnEnter_Click relies on Load having run first.
    ''' </summary>
    Private objChars As clsContainer
    ''' <summary>
    ''' Joins the five boxes and sums the weights of their characters into a checksum. When the
    ''' total equals the permanent value, it stores the encrypted total, the code in two parts,
    ''' today's date and a count value in the registry, then signals success.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click

        Dim arrChar() As Char
        Dim intTotal As Integer = 0
        Dim RegisterValue As String
        Dim Cha As Integer

        Dim objReg As New ClsRegistry
        Dim objSecure As New Secure
        Dim Register As New RegistrationDetails

        Try
            RegisterValue = txt1.Text & txt2.Text & txt3.Text & txt4.Text & txt5.Text

            ' Only the combined length is checked, so the characters may be split unevenly between
            ' the boxes.
            If RegisterValue.Length <> 25 Then
                MsgBox("Please verify that you have entered the registration code correctly", MsgBoxStyle.Exclamation, "Register")
                Exit Sub
            End If

            arrChar = RegisterValue.ToCharArray

            ' Letters are lowered before the lookup, so 'A' and 'a' weigh the same; with the
            ' weights from Load, "a1" adds 11 + 1 = 12. Any exception raised inside the Try,
            ' lookups included, ends in the Catch's generic message.
            For Cha = 0 To arrChar.Length - 1
                If Char.IsLetter(arrChar(Cha)) = True Then
                    intTotal += Int(objChars.Item(Char.ToLower(arrChar(Cha))))
                Else
                    intTotal += Int(objChars.Item(arrChar(Cha)))
                End If
            Next

            With Register
                ' The Integer total widens to the Long overload. Only an exact match with the
                ' permanent total registers; no temporary total is accepted here.
                If .IsPermanentRegistration(intTotal) = True Then
                    ' All five values go to the same subkey under HKEY_LOCAL_MACHINE with the same
                    ' password and number passed to Encrypt, so anything reading them must decrypt
                    ' with that same pair.
                    objReg.WriteKey("SOFTWARE\JaldeNex\CardPhone", ClsRegistry.MainKey.HKEY_LOCAL_MACHINE, RegistrationDetails.REGISTRATION_KEY, objSecure.Encrypt(intTotal.ToString, "PELLETEC", 1911))
                    ' The first two boxes and the last three are stored as separate values.
                    objReg.WriteKey("SOFTWARE\JaldeNex\CardPhone", ClsRegistry.MainKey.HKEY_LOCAL_MACHINE, RegistrationDetails.FIRST_PART_REGISTRATION, objSecure.Encrypt(txt1.Text & txt2.Text, "PELLETEC", 1911))
                    objReg.WriteKey("SOFTWARE\JaldeNex\CardPhone", ClsRegistry.MainKey.HKEY_LOCAL_MACHINE, RegistrationDetails.SECOND_PART_REGISTRATION, objSecure.Encrypt(txt3.Text & txt4.Text & txt5.Text, "PELLETEC", 1911))
                    objReg.WriteKey("SOFTWARE\JaldeNex\CardPhone", ClsRegistry.MainKey.HKEY_LOCAL_MACHINE, RegistrationDetails.DATE_KEY, objSecure.Encrypt(Date.Today.ToString, "PELLETEC", 1911))
                    objReg.WriteKey("SOFTWARE\JaldeNex\CardPhone", ClsRegistry.MainKey.HKEY_LOCAL_MACHINE, RegistrationDetails.TIMES_KEY, objSecure.Encrypt("57", "PELLETEC", 1911))

                    MsgBox("Thank you for registering the software", MsgBoxStyle.OkOnly, "Register")
                    ' Setting DialogResult closes the modal dialog opened by ShowDialog. The event
                    ' follows so that RegistrationDetails can raise OnRegisterComplete.
                    Me.DialogResult = Windows.Forms.DialogResult.OK

                    RaiseEvent onRegisterSoftware()
                Else
                    MsgBox("Please verify that you have entered the registration code correct.", MsgBoxStyle.OkOnly, "Register")
                End If
            End With
        Catch exErr As Exception
            ' The exception details are discarded and the form stays open for another attempt.
            MsgBox("Unexpected error has occur, please notify your vendor of this software.")
        End Try
    End Sub

    Private Sub frmRegistrationCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Digits weigh their own value and letters a through z weigh 11 through 36. Each Add
        ' passes the weight first and the character second.
        objChars = New clsContainer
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

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If MsgBox("Are you sure you don't want to register the software?", MsgBoxStyle.YesNo, "Register") = MsgBoxResult.Yes Then
            ' Declining to register ends the whole application, not just this dialog.
            Application.Exit()
        End If
    End Sub
End Class
