Imports System
Imports System.Text
Imports System.Security.Cryptography

Namespace Talsaro.ePDMCore.Library
    'http://www.codeproject.com/KB/aspnet/WebHashingAndEncryption.aspx
    ' Demo For Class En / Decrypt String 

    ''' <summary>
    ''' Classe permettant d'effectuer le C/D de chaine de caractère en utilisant le format DES
    ''' </summary>
    Public NotInheritable Class DESCrypto

        Private m_asbKey() As Byte
        Private m_asbKeyIV() As Byte
        Private m_sbHasKeys As Boolean

        ''' <summary>
        ''' Mettre à jour les clefs utilisé par les fontions Crypt et Decrypt
        ''' </summary>
        ''' <param name="v_ssKey">Clef secrete 8 char max</param>
        ''' <param name="v_ssKeyIV">vecteur d'initialisation 8 char max</param>
        Public Sub SetKeys(ByVal v_ssKey As String, ByVal v_ssKeyIV As String)
            m_sbHasKeys = False
            If (v_ssKey Is Nothing) Then Throw New ArgumentNullException("", "v_ssKey Is Null")
            If (v_ssKeyIV Is Nothing) Then Throw New ArgumentNullException("", "v_ssKeyIV Is Null")
            If (v_ssKey.Length > 8) Then Throw New ArgumentOutOfRangeException("", "v_ssKey length must be <= 8")
            If (v_ssKeyIV.Length > 8) Then Throw New ArgumentOutOfRangeException("", "v_ssKeyIV length must be <= 8")
            Dim sKey As String = v_ssKey.PadLeft(8)
            Dim sKeyIV As String = v_ssKeyIV.PadLeft(8)
            Me.m_asbKey = System.Text.Encoding.UTF8.GetBytes(sKey)
            Me.m_asbKeyIV = System.Text.Encoding.UTF8.GetBytes(sKeyIV)
            m_sbHasKeys = True
        End Sub

        ''' <summary>
        ''' Crypte une chaine de caractère en utilisant le code DES
        ''' </summary>
        ''' <param name="v_ssStringToCrypt">chaine de caractère à crypter</param>
        ''' <returns>Retourne la chaine cryptée sous forme Base64 String</returns>
        Public Function Crypt(ByVal v_ssStringToCrypt As String) As String
            If (m_sbHasKeys = False) Then Throw New MemberAccessException("Crypt Failed (Invalid Keys)")
            If (v_ssStringToCrypt Is Nothing) Then Return Nothing
            Dim v_CryptoT As New System.Security.Cryptography.DESCryptoServiceProvider
            Dim v_CryptoTrans As System.Security.Cryptography.ICryptoTransform = v_CryptoT.CreateEncryptor(m_asbKey, m_asbKeyIV)
            Dim v_unicodeText() As Byte = System.Text.Encoding.Unicode.GetBytes(v_ssStringToCrypt)
            Dim v_sbEncryptString = System.Convert.ToBase64String(v_CryptoTrans.TransformFinalBlock(v_unicodeText, 0, v_unicodeText.Length))
            Return v_sbEncryptString
        End Function

        ''' <summary>
        ''' Retourne la chaine décryptée
        ''' </summary>
        ''' <param name="v_ssStringToDecrypt">Chaine de caractère à décrypter sous forme Base64 String</param>
        ''' <returns>Chaine décryptée</returns>
        Public Function Decrypt(ByVal v_ssStringToDecrypt As String) As String
            If (m_sbHasKeys = False) Then Throw New MemberAccessException("Crypt Failed (Invalid Keys)")
            If (v_ssStringToDecrypt Is Nothing) Then Return Nothing
            Dim v_CryptoT As New System.Security.Cryptography.DESCryptoServiceProvider
            Dim v_CryptoTrans As System.Security.Cryptography.ICryptoTransform = v_CryptoT.CreateDecryptor(m_asbKey, m_asbKeyIV)
            Dim v_DecryptString() As Byte = System.Convert.FromBase64String(v_ssStringToDecrypt)
            Dim v_DecryptedDText() As Byte = v_CryptoTrans.TransformFinalBlock(v_DecryptString, 0, v_DecryptString.Length)
            Dim v_sbDecryptString = System.Text.Encoding.Unicode.GetString(v_DecryptedDText)
            Return v_sbDecryptString
        End Function

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Créer une nouvelle instance de la classe et met à jour les clefs utiliser pour C/D
        ''' </summary>
        ''' <param name="v_ssKey">Clefs utilisée pour C/D</param>
        ''' <param name="v_ssKeyIV">Vecteur d'initialisation utilisé pour C/D</param>
        Public Sub New(ByVal v_ssKey As String, ByVal v_ssKeyIV As String)
            SetKeys(v_ssKey, v_ssKeyIV)
        End Sub

    End Class

End Namespace
