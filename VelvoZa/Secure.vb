''' <summary>
''' The main class. Use this to Encrypt and Decrypt string values.
''' </summary>
''' <remarks>
''' <example>
''' Example 1 - Encrypt 
''' <code>
''' Dim InObject As New VelvoZa.Secure
''' Dim PlainStr As String
''' Dim CryptedString As String
'''
''' PlainStr = System.DateTime.Now &amp; vbTab &amp; "Hello World"
''' CryptedString = InObject.Encrypt(PlainStr)
''' </code>
''' </example>
''' <example>
''' Example 2 - Decrypt
''' <code>
''' Dim InObject As New VelvoZa.Secure
''' Dim PlainString As String
''' Dim CryptedString As String
'''
''' PlainString = InObject.Decrypt(CryptedString)
''' </code>
''' </example>
''' </remarks>
Public Class Secure
    'Variable declarations
    Private Const EndAscWii As Integer = 256
    Private Const MIN_AscWIII_VALUE As Integer = 32


    ''' <summary>
    ''' Encripts a string using a simple key based method with a random seed for additional dynamic randomness
    ''' This encription returns identical encted values for passed parameters, rnd number should be injected.
    ''' This encription is 2 way ,immune to spaces and transfer format.
    ''' </summary>
    ''' <param name="Text">The (message) will be deriven into returned encripted string.</param>
    ''' <param name="Key">The key string uset for encription default value is "PELLETEC"</param>
    ''' <param name="Seed">Random seed default value 1911</param>
    ''' <returns>Returns the Encripted string of (Text)</returns>
    Public Function Encrypt(Text As String, Optional Key As String = "PELLETEC", Optional seed As Integer = 1911)
        'Encrypt --------------------------------------------------------------------------------------------------------
        'Pre-Requirement: Strings does not contain the characters ( " ) or ( ' ) or vbTab(Horizontal Tab) or white space before or after
        'Input data: Text, Key
        'Returns: Encrypted string
        'To decrypt call :  Decrypt () with same input value as Encrypt
        'If these constraints are violated then the function will return either
        '(1) the input string (Text) unchanged (OR)
        '(2) a string that doesn't decrypt properly (OR)
        '(3) a string that when decrypted will have unwanted white space or chars
        'This encription is 2 way ,immune to spaces and transfer format

        'Requires Functions
        '1)  Addkey (text,key)
        '2)  AddRndNumber (text,seed)
        '3) IsValid (text, MIN_AscWIII_VALUE)


        'Code Source Code -----------------------------------------------------------------------------------------------

        Dim nEncStr As String
        Dim nReturnValue As String

        'I) Add key 
        nEncStr = Addkey(Text, Key)
        'II) Add Random number 
        nEncStr = AddRndNumber(nEncStr, seed)

        'III) Validate String.
        If Not IsValid(nEncStr, MIN_AscWIII_VALUE) Then
            nEncStr = Encrypt(nEncStr, Key, seed)
        End If

        nReturnValue = nEncStr
        Return nReturnValue

    End Function

    Public Function EncryptX(Text As String, Key As String, seed As Integer, Optional ValidateString As Boolean = True) As String
        'Encrypt --------------------------------------------------------------------------------------------------------
        'Pre-Requirement: Strings does not contain the characters ( " ) or ( ' ) or vbTab(Horizontal Tab) or white space before or after
        'Input data: Text, Key
        'Returns: Encrypted string
        'To decrypt call :  Decrypt () with same input value as Encrypt
        'If these constraints are violated then the function will return either
        '(1) the input string (Text) unchanged (OR)
        '(2) a string that doesn't decrypt properly (OR)
        '(3) a string that when decrypted will have unwanted white space or chars
        'This encription is 2 way ,immune to spaces and transfer format

        'Requires Functions
        '1)  Addkey (text,key)
        '2)  AddRndNumber (text,seed)
        '3) IsValid (text, MIN_AscWIII_VALUE)


        'Code Source Code -----------------------------------------------------------------------------------------------

        Dim nEncStr As String
        Dim nReturnValue As String

        'I) Add key 
        nEncStr = Addkey(Text, Key)
        'II) Add Random number 
        nEncStr = AddRndNumber(nEncStr, seed)

        'III) Validate String.
        If ValidateString = True Then
            If Not IsValid(nEncStr, MIN_AscWIII_VALUE) Then
                nEncStr = Encrypt(nEncStr, Key, seed)
            End If
        End If

        nReturnValue = nEncStr
        Return nReturnValue

    End Function

    ''' <summary>
    ''' Decrypts strings encripted by the Encrypt function
    ''' </summary>
    ''' <param name="Text">Encrypted Text.</param>
    ''' <param name="Key">key used to encrypt Text</param>
    ''' <param name="Seed">seed used to encrypt text</param>
    ''' <returns>Returns the Decripted string if Text</returns>
    Public Function Decrypt(Text As String, Optional Key As String = "PELLETEC", Optional seed As Integer = 1911) As String
        'Decrypt --------------------------------------------------------------------------------------------------------
        'Pre-Requirement: Strings does not contain the characters ( " ) or ( ' ) or vbTab(Horizontal Tab)
        'Input data: Text, Key
        'Returns: Decrypted string of Text
        'To encrypt call :  Avoid using White spaces before or after the string
        'If these constraints are violated then the function will return either
        '(1) the input string (Text) unchanged (OR)
        '(2) a string that when encrypted will not be the same as the input text (Text) (OR)
        'This encription is 2 way ,immune to spaces and transfer format

        'Requires Functions
        '1)  RemoveRndNumber (text,seed)
        '2)  Removekey (text,key)
        '3)  IsValid (text, MIN_AscWIII_VALUE)

        'Code Source Code -----------------------------------------------------------------------------------------------

        Dim nDecstr As String
        Dim nReturnValue As String

        'I)  Remove Random Seed
        nDecstr = RemoveRndNumber(Text, seed)

        'II)  Remove key
        nDecstr = Removekey(nDecstr, Key)

        'III)  Validate
        If Not IsValid(nDecstr, MIN_AscWIII_VALUE) Then
            nDecstr = Decrypt(nDecstr, Key, seed)
        End If

        nReturnValue = nDecstr

        Return nReturnValue

    End Function
    Public Function DecryptX(Text As String, Key As String, seed As Integer, Optional ValidateString As Boolean = True) As String
        'Decrypt --------------------------------------------------------------------------------------------------------
        'Pre-Requirement: Strings does not contain the characters ( " ) or ( ' ) or vbTab(Horizontal Tab)
        'Input data: Text, Key
        'Returns: Decrypted string of Text
        'To encrypt call :  Avoid using White spaces before or after the string
        'If these constraints are violated then the function will return either
        '(1) the input string (Text) unchanged (OR)
        '(2) a string that when encrypted will not be the same as the input text (Text) (OR)
        'This encription is 2 way ,immune to spaces and transfer format

        'Requires Functions
        ' see RemoveRndNumber ,RemoveKey, IsValid

        'Code Source Code -----------------------------------------------------------------------------------------------

        Dim nDecstr As String
        Dim nReturnValue As String

        'I)  Remove Random Seed
        nDecstr = RemoveRndNumber(Text, seed)

        'II)  Remove key
        nDecstr = Removekey(nDecstr, Key)

        'III)  Validate
        If ValidateString = True Then
            If Not IsValid(nDecstr, MIN_AscWIII_VALUE) Then
                nDecstr = Decrypt(nDecstr, Key, seed)
            End If
        End If

        nReturnValue = nDecstr

        Return nReturnValue

    End Function
    Private Function Addkey(Text As String, Key As String) As String
        'VB.NET FUNCTION TO ADD KEY TO STRING 
        'Description of fields 
        'text - original string 
        'key - key 

        Dim text_len As Long
        Dim key_len As Integer
        Dim i As Long
        Dim c As String
        Dim cc As String
        Dim nascii As Integer
        Dim krota As Integer

        Try

            text_len = Len(Text)
            key_len = Len(Key)
            If text_len = 0 Or key_len = 0 Then
                Addkey = Text
                Exit Function
            End If
            krota = 0
            For i = 1 To text_len
                c = Mid(Text, i, 1)
                krota = krota + 1
                If krota > key_len Then krota = 1
                cc = Mid(Key, krota, 1)
                nascii = AscW(c) + AscW(cc)
                While nascii >= EndAscWii : nascii = nascii - EndAscWii : End While
                While nascii <= 0 : nascii = nascii + EndAscWii : End While
                Addkey = Addkey & ChrW(nascii)
            Next
        Catch nEx As Exception
            Throw nEx
        End Try

    End Function
    Private Function Removekey(Text As String, Key As String) As String

        Dim text_len As Long
        Dim key_len As Integer
        Dim i As Long
        Dim c As String
        Dim cc As String
        Dim nascii As Integer
        Dim krota As Integer

        text_len = Len(Text)
        key_len = Len(Key)
        If text_len = 0 Or key_len = 0 Then
            Removekey = Text
            Exit Function
        End If
        krota = 0
        For i = 1 To text_len
            c = Mid(Text, i, 1)
            krota = krota + 1
            If krota > key_len Then krota = 1
            cc = Mid(Key, krota, 1)
            nascii = AscW(c) - AscW(cc)
            While nascii < 0 : nascii = nascii + EndAscWii : End While
            Removekey = Removekey & ChrW(nascii)
        Next
    End Function
    Private Function AddRndNumber(Text As String, SeedValue As Integer)

        Dim text_len As Long
        Dim i As Long
        Dim c As String
        Dim r As Integer
        Dim nascii As Integer

        text_len = Len(Text)

        If text_len = 0 Then Exit Function

        Rnd(-1)
        Randomize(SeedValue)
        For i = 1 To text_len
            c = Mid(Text, i, 1)
            r = Int(EndAscWii * Rnd() + 1)
            nascii = AscW(c) + r
            While nascii >= EndAscWii : nascii = nascii - EndAscWii : End While
            AddRndNumber = AddRndNumber & ChrW(nascii)
        Next

    End Function

    Public Function GenerateRndString(SeedValue As Integer, Length As Byte) As String

        Dim i As Integer
        Dim r As Integer
        Dim nRndStr As String

        If Length = Nothing Then Exit Function

        Rnd(-1)
        Randomize(SeedValue)
        For i = 1 To Length
            r = Int(EndAscWii * Rnd() + 1)
            nRndStr = nRndStr & ChrW(r)
        Next
        Return nRndStr
    End Function
    Private Function RemoveRndNumber(Text As String, SeedValue As Integer)

        Dim text_len As Long
        Dim i As Long
        Dim c As String
        Dim r As Integer
        Dim nascii As Integer

        text_len = Len(Text)
        If text_len = 0 Then Exit Function

        Rnd(-1)
        Randomize(SeedValue)
        For i = 1 To text_len
            c = Mid(Text, i, 1)
            r = Int(EndAscWii * Rnd() + 1)
            nascii = AscW(c) - r
            While nascii < 0 : nascii = nascii + EndAscWii : End While
            RemoveRndNumber = RemoveRndNumber & ChrW(nascii)
        Next

    End Function
    Private Function IsValid(ByVal Text As String, ByVal AscWNo As Integer) As Boolean

        Dim i As Integer
        Dim cc As Integer


        If Text = "" Then Return True


        For i = 1 To Len(Text)
            cc = AscW(Mid(Text, i, 1))
            If cc < AscWNo Or cc = 34 Or cc = 39 Then
                Return False
            End If
        Next
        Return True
    End Function


End Class
