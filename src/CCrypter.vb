Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Public Class CCrypter
    Private des As New DESCryptoServiceProvider()
    Private desencrypt As ICryptoTransform
    Private desdecrypt As ICryptoTransform

    ''' <summary>
    ''' Encryption and decryption each build a fresh transform from the provider's current Key and
    ''' IV, so the key set here applies to both; the key and IV are both derived from the same UTF-8
    ''' bytes of the text.
    ''' </summary>
    Sub SetEncryptKey(ByVal key As String)
        '暗号用キーのセット
        Dim bkey() As Byte = System.Text.UTF8Encoding.UTF8.GetBytes(key)
        ' The DES key is 8 bytes, so "abc" gives its 3 bytes followed by 5 zero bytes.
        des.Key = ResizeBytesArray(bkey, des.Key.Length)
        des.IV = ResizeBytesArray(bkey, des.IV.Length)
        desencrypt = des.CreateEncryptor()
        desdecrypt = des.CreateDecryptor()
    End Sub

    Function EncryptStringData(ByVal str As String) As String
        '文字列を暗号化してBase64文字列にして返す
        Dim bdata() As Byte = System.Text.UTF8Encoding.UTF8.GetBytes(str)
        Dim rbytes() As Byte
        Dim ms As New MemoryStream()
        Dim cs As New CryptoStream(ms, des.CreateEncryptor(), CryptoStreamMode.Write)
        cs.Write(bdata, 0, bdata.Length)
        ' The padded final block is written only here, so it must come before ms.ToArray or the
        ' output would lose its last block.
        cs.FlushFinalBlock()
        rbytes = ms.ToArray()
        cs.Close()
        ms.Close()
        Return Convert.ToBase64String(rbytes)
    End Function

    Function DecryptString(ByVal str As String) As String
        '暗号のBase64文字列を複号
        Dim bdata() As Byte = Convert.FromBase64String(str)
        Dim ms As New MemoryStream(bdata)
        Dim cs As New CryptoStream(ms, des.CreateDecryptor(), CryptoStreamMode.Read)
        Dim sr As New System.IO.StreamReader(cs, System.Text.UTF8Encoding.UTF8)
        ' Reading to the end both decrypts and decodes the UTF-8 text, and assigning to the
        ' function name sets the return value.
        DecryptString = sr.ReadToEnd()
        sr.Close()
        cs.Close()
        ms.Close()
    End Function

    Private Shared Function ResizeBytesArray( _
        ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()

        ' An upper bound of newSize - 1 gives newSize elements, all starting at zero.
        Dim newBytes(newSize - 1) As Byte
        If bytes.Length <= newSize Then
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            ' Longer input is folded by XOR, with byte i going into slot i mod newSize; for 10
            ' bytes into 8, slot 0 is b0 Xor b8 and slot 1 is b1 Xor b9.
            Dim j As Integer = 0
            For i As Integer = 0 To bytes.Length - 1
                newBytes(j) = newBytes(j) Xor bytes(i)
                j += 1
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next
        End If
        Return newBytes
    End Function
End Class
'CCrypter
