Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Rijndael file encryption for the key and trial files. The key and IV are kept in a key file in
''' the profile folder: Val_Key.Dat for the full edition, or the file that SetPassword names.
''' </summary>
Public Class cls_Cry
    Private m_Algorithm As SymmetricAlgorithm
    Private m_RandomKey As String = ""
    Public Data As String = ""
    Public SourceFileName As String
    Public readregkey As String

    Public Sub New(ByVal CryptoType As String)
        m_Algorithm = SymmetricAlgorithm.Create(CryptoType)
        If File.Exists(g_clsAppInfo.IPR & "Val_Key.Dat") Then
            LoadKey(g_clsAppInfo.IPR & "Val_Key.Dat")
        End If
    End Sub

    ''' <summary>
    ''' Derives the key and IV from the password and keeps them in KeyFile.
    ''' </summary>
    Public Sub SetPassword(ByVal Password As String, ByVal KeyFile As String)
        Dim derive As New Rfc2898DeriveBytes(Password, Text.Encoding.UTF8.GetBytes("Import to Export"), 1000)
        m_Algorithm.Key = derive.GetBytes(m_Algorithm.KeySize \ 8)
        m_Algorithm.IV = derive.GetBytes(m_Algorithm.BlockSize \ 8)
        Dim keydata As New FileStream(KeyFile, FileMode.Create, FileAccess.Write)
        keydata.Write(m_Algorithm.Key, 0, m_Algorithm.Key.Length)
        keydata.Write(m_Algorithm.IV, 0, m_Algorithm.IV.Length)
        keydata.Close()
    End Sub

    Private Sub LoadKey(ByVal KeyFile As String)
        Dim keydata() As Byte = File.ReadAllBytes(KeyFile)
        Dim key(m_Algorithm.KeySize \ 8 - 1) As Byte
        Dim iv(m_Algorithm.BlockSize \ 8 - 1) As Byte
        Array.Copy(keydata, key, key.Length)
        Array.Copy(keydata, key.Length, iv, 0, iv.Length)
        m_Algorithm.Key = key
        m_Algorithm.IV = iv
    End Sub

    ''' <summary>
    ''' Encrypts Data, or the file itself when Data is empty, into SourceFileName.
    ''' </summary>
    Public Sub EncryptFile()
        Dim plain() As Byte
        If Len(Data) <> 0 Then
            plain = Text.Encoding.UTF8.GetBytes(Data)
        Else
            plain = File.ReadAllBytes(SourceFileName)
        End If
        File.WriteAllBytes(SourceFileName, m_Algorithm.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length))
    End Sub

    ''' <summary>
    ''' Leaves the plain text of SourceFileName in the profile's temp.Dat. Every caller passes
    ''' False. A wrong key raises CryptographicException.
    ''' </summary>
    Public Sub DecryptFile(ByVal Flag As Boolean)
        DecryptTo(g_clsAppInfo.IPR & "temp.Dat")
    End Sub

    ''' <summary>
    ''' As DecryptFile, into the profile's temp2.dat.
    ''' </summary>
    Public Sub DecryptFileDemo(ByVal Flag As Boolean)
        DecryptTo(g_clsAppInfo.IPR & "temp2.dat")
    End Sub

    Private Sub DecryptTo(ByVal PlainFile As String)
        Dim cipher() As Byte = File.ReadAllBytes(SourceFileName)
        File.WriteAllBytes(PlainFile, m_Algorithm.CreateDecryptor().TransformFinalBlock(cipher, 0, cipher.Length))
    End Sub

    Public Sub MakeRN()
        Dim rnd(15) As Byte
        RandomNumberGenerator.Create().GetBytes(rnd)
        m_RandomKey = BitConverter.ToString(rnd).Replace("-", "")
    End Sub

    Public Function GetRnno() As String
        Return m_RandomKey
    End Function

    ''' <summary>
    ''' Keeps the random key in the user's settings, where ValdReg reads it back.
    ''' </summary>
    Public Sub WriteReg()
        SaveSetting(g_clsAppInfo.GetAppName, "Trial", "Key", m_RandomKey)
    End Sub

    Public Sub ValdReg()
        readregkey = GetSetting(g_clsAppInfo.GetAppName, "Trial", "Key", "")
    End Sub
End Class
