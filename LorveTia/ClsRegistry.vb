' Reads and writes string values under the current-user or local-machine registry hives. Both
' methods open the subkey into the shared objRegKey field, which keeps the last opened key between
' calls.
Option Explicit On
Imports Microsoft

Public Class ClsRegistry
    Dim objRegKey As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' Aliases share the same numbers, so CURRENT_USER, HKLM and HKEY_LOCAL_MACHINE match the
    ''' CurrentUser and LocalMachine cases.
    ''' </summary>
    Enum MainKey As Integer
        CurrentUser = 1
        LocalMachine = 2
        CURRENT_USER = CurrentUser
        HKLM = LocalMachine
        HKEY_LOCAL_MACHINE = LocalMachine
    End Enum

    Public Function GetKey(ByVal Key As String, ByVal mainKey As MainKey, ByVal attribute As String) As Object
        Select Case mainKey
            Case MainKey.CurrentUser
                objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Key, False)
                Exit Select
            Case MainKey.LocalMachine
                objRegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Key, False)
                Exit Select
        End Select

        ' Stays Nothing when the subkey or the value name does not exist.
        Dim RetStr As String
        If Not objRegKey Is Nothing Then
            RetStr = CType(objRegKey.GetValue(attribute), String)
        End If

        Return RetStr
    End Function

    Public Sub WriteKey(ByVal Key As String, ByVal mainKey As MainKey, ByVal attribute As String, ByVal Value As String)
        Try
            Select Case mainKey
                Case MainKey.CurrentUser
                    objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Key, True)
                    Exit Select
                Case MainKey.LocalMachine
                    objRegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Key, True)
                    Exit Select
            End Select
            Dim regKey As Microsoft.Win32.RegistryKey
            ' An unopenable key is created under LocalMachine whatever mainKey was; for
            ' "Software\App\Settings" the parent "Software\App" is created first. A key without a
            ' backslash makes Substring throw.
            If objRegKey Is Nothing Then
                objRegKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Key.Substring(0, Key.LastIndexOf("\")))
                regKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Key)
            Else
                regKey = objRegKey
            End If
            regKey.SetValue(attribute, Value)
        Catch e As Exception
            Throw e
        End Try
    End Sub
End Class
