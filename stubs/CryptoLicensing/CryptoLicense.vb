' Stand-in for LogicNP.CryptoLicensing, which no registry serves. No key exists for it: it keeps
' and reloads the licence code it is given, but it always refuses, and Status is never Valid.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace LogicNP.CryptoLicensing

    Public Enum LicenseStorageMode
        ToFile
        ToRegistry
    End Enum

    Public Enum LicenseStatus
        Valid
        NotValidated
        InvalidSignature
    End Enum

    Public Class CryptoLicense
        Private ReadOnly _StorageMode As LicenseStorageMode
        Private ReadOnly _PublicKey As String

        Public Sub New(ByVal storageMode As LicenseStorageMode, ByVal publicKey As String)
            _StorageMode = storageMode
            _PublicKey = publicKey
        End Sub

        Public Property LicenseCode As String = ""

        Private ReadOnly Property StorePath As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "CryptoLicensing", _StorageMode.ToString & ".lic")
            End Get
        End Property

        ''' <summary>
        ''' An empty code was never validated; any other code fails the signature check, as no key
        ''' can be verified here.
        ''' </summary>
        Public ReadOnly Property Status As LicenseStatus
            Get
                If String.IsNullOrEmpty(LicenseCode) Then Return LicenseStatus.NotValidated
                Return LicenseStatus.InvalidSignature
            End Get
        End Property

        Public ReadOnly Property IsEvaluationLicense As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property IsEvaluationExpired As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property HasDateExpires As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property DateExpires As Date
            Get
                Return Date.MinValue
            End Get
        End Property

        Public ReadOnly Property RemainingUsageDays As Integer
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property MaxUsageDays As Integer
            Get
                Return 0
            End Get
        End Property

        Public Function Load() As Boolean
            If Not File.Exists(StorePath) Then Return False
            LicenseCode = File.ReadAllText(StorePath)
            Return True
        End Function

        Public Sub Save()
            Directory.CreateDirectory(Path.GetDirectoryName(StorePath))
            File.WriteAllText(StorePath, LicenseCode)
        End Sub

        ''' <summary>
        ''' A code made from this machine's name, user and processor count.
        ''' </summary>
        Public Function GetLocalMachineCodeAsString() As String
            Return Digest(Environment.MachineName & "|" & Environment.UserName & "|" & Environment.ProcessorCount)
        End Function

        ''' <summary>
        ''' Drops the licence code and returns a code that tells which code was given up on which
        ''' machine.
        ''' </summary>
        Public Function DeactivateLocally() As String
            Dim code As String = Digest(LicenseCode & "|" & GetLocalMachineCodeAsString())
            LicenseCode = ""
            Return code
        End Function

        Private Shared Function Digest(ByVal text As String) As String
            Using sha As SHA1 = SHA1.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(text)))
            End Using
        End Function
    End Class

End Namespace
