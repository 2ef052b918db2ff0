Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Partial Public Class MainStartup
    ''' <summary>
    ''' Text encoding and AES transforms used by Encrypt.PlainText and Decrypt.EncryptText; the key
    ''' and IV are derived from AuditPassword by Key.CreateKey and IVector.CreateIV. A new
    ''' transform is made on each read.
    ''' </summary>
    Public Shared enc As Encoding = New UTF8Encoding()

    Public Shared ReadOnly Property encryptor As ICryptoTransform
        Get
            Return Aes.Create().CreateEncryptor(Key.CreateKey(AuditPassword), IVector.CreateIV(AuditPassword))
        End Get
    End Property

    Public Shared ReadOnly Property decryptor As ICryptoTransform
        Get
            Return Aes.Create().CreateDecryptor(Key.CreateKey(AuditPassword), IVector.CreateIV(AuditPassword))
        End Get
    End Property

    ''' <summary>
    ''' Streams of the last audit trail encryption or decryption, and the decrypted audit trail
    ''' that AuditTrailHistory shows and searches.
    ''' </summary>
    Public Shared AuditfsInput As FileStream
    Public Shared AuditfsOutput As FileStream
    Public Shared AuditDataTable As DataTable
    ''' <summary>
    ''' Name of this month's encrypted audit file in AuditFolderPath, set by AuditTrail_Load and
    ''' AddAudit.Controller.
    ''' </summary>
    Public Shared AuditFileName As String = ""
    ''' <summary>
    ''' User name of the last electronic signature, written into signed logs and reports.
    ''' </summary>
    Public Shared UserSignature As String = ""
End Class
