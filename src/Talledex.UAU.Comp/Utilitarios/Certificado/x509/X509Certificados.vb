' Lists the current user's digital certificates that are valid now and allow digital signatures,
' reads their CNPJ, version and A1/A3 type, and checks the PIN of A3 ones. Setting
' RecipienteBuscaCertificados loads the store into ColecaoCertificadosX509Value and then rebuilds
' CertificadoDigitalNomeValue from it, so both hold the same certificates in the same order. The
' constructor does this for the personal store "MY". Callers pick a subject name by position, then
' pass it back to the name-based methods, which look the certificate up again in the loaded
' collection. The CNPJ, type and PIN-initialisation methods catch their own errors and return an
' empty CertInfo, an empty string or False.
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Security
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32


Namespace Utilitarios.Certificado.x509
    <ComClass()>
    Public Class X509Certificados

        ''' <summary>
        ''' Name of the store searched in the current user's location; it changes only through the
        ''' property setter, which reloads on change.
        ''' </summary>
        Private RecipienteBuscaCertificadosValue As String

        ''' <summary>
        ''' Subject distinguished names in the same order as ColecaoCertificadosX509Value, so
        ''' position x names item x. It is Nothing when the collection is empty.
        ''' </summary>
        Private CertificadoDigitalNomeValue As List(Of String)
        ''' <summary>
        ''' Certificates from the store that are valid at load time and carry the digital-signature
        ''' key usage; filled only by CertificadoDigitalBuscarColecaoRecipiente.
        ''' </summary>
        Private ColecaoCertificadosX509Value As X509Certificate2Collection

        ''' <summary>
        ''' Replaces the collection with the store's current contents. OpenExistingOnly makes a
        ''' store that does not exist raise an error instead of being created, and the store is
        ''' closed in Finally.
        ''' </summary>
        Public Sub CertificadoDigitalBuscarColecaoRecipiente()
            Dim storeMyMemoria As X509Store = Nothing
            Try
                storeMyMemoria = New X509Store(RecipienteBuscaCertificados, StoreLocation.CurrentUser)
                storeMyMemoria.Open(OpenFlags.OpenExistingOnly)
                ' validOnly True keeps only certificates valid at Date.Now whose chain also
                ' validates. The second Find then narrows those to DigitalSignature key usage,
                ' again with validOnly True.
                Dim collection As X509Certificate2Collection = storeMyMemoria.Certificates.Find(X509FindType.FindByTimeValid, Date.Now, True)
                ColecaoCertificadosX509Value = collection.Find(X509FindType.FindByKeyUsage, X509KeyUsageFlags.DigitalSignature, True)
            Catch ex As Exception
                Throw
            Finally
                storeMyMemoria.Close()
            End Try
        End Sub
        ''' <summary>
        ''' Rebuilds the name list from the current collection by index, so it must run after the
        ''' collection is loaded; the property setter keeps that order. An empty or missing
        ''' collection leaves the list Nothing rather than empty.
        ''' </summary>
        Public Sub CertificadoDigitalIniciarListaNomes()
            Try
                If (ColecaoCertificadosX509Value IsNot Nothing AndAlso ColecaoCertificadosX509Value.Count > 0) Then
                    CertificadoDigitalNomeValue = New List(Of String)
                    Dim x As Integer
                    For x = 0 To ColecaoCertificadosX509Value.Count - 1
                        CertificadoDigitalNomeValue.Add(ColecaoCertificadosX509Value.Item(x).SubjectName.Name)
                    Next
                Else
                    CertificadoDigitalNomeValue = Nothing
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Assigning through the property rather than the field makes a new instance load the
        ''' current user's personal store at once.
        ''' </summary>
        Public Sub New()
            RecipienteBuscaCertificados = "MY"
        End Sub

        Public Property RecipienteBuscaCertificados() As String
            Get
                Return RecipienteBuscaCertificadosValue
            End Get
            Set(ByVal value As String)
                ' Reloads only for a non-empty value that differs from the stored one, or when
                ' nothing is stored yet. For example, after the constructor stores "MY", setting
                ' "MY" again does nothing, "" is ignored, and "Root" reloads both the collection
                ' and the names.
                If (RecipienteBuscaCertificadosValue <> value Or String.IsNullOrEmpty(RecipienteBuscaCertificadosValue)) And Not String.IsNullOrEmpty(value) Then
                    RecipienteBuscaCertificadosValue = value
                    CertificadoDigitalBuscarColecaoRecipiente()
                    CertificadoDigitalIniciarListaNomes()
                End If
            End Set
        End Property
        ''' <summary>
        ''' Positions count from 0. Negative or out-of-range positions, or a missing list, give ""
        ''' instead of an error.
        ''' </summary>
        Public Function CertificadoDigitalNome(ByVal Posicao As Integer) As String
            If Posicao < 0 OrElse CertificadoDigitalNomeValue Is Nothing OrElse CertificadoDigitalNomeValue.Count <= Posicao Then
                Return ""
            End If
            Return CertificadoDigitalNomeValue.Item(Posicao)
        End Function
        ''' <summary>
        ''' Returns the field itself, so it is Nothing when no certificates were found, and changes
        ''' made by the caller alter the list this instance uses.
        ''' </summary>
        Public Function ListaNomesCertificadoDigital() As List(Of String)
            Return CertificadoDigitalNomeValue
        End Function
        ''' <summary>
        ''' The name list has one entry per certificate in the collection; a Nothing list counts as
        ''' 0.
        ''' </summary>
        Public Function CertificadoDigitalQuantidade() As Integer
            If CertificadoDigitalNomeValue Is Nothing Then : Return 0 : End If
            Return CertificadoDigitalNomeValue.Count
        End Function
        ''' <summary>
        ''' Searches the loaded collection by subject distinguished name with validOnly False, and
        ''' returns the first match or Nothing. Names from CertificadoDigitalNome can be passed in
        ''' as they are.
        ''' </summary>
        Public Function CertificadoDigital(ByVal NomeCertificado As String) As X509Certificate2
            Dim certificados As X509Certificate2Collection = ColecaoCertificadosX509Value.Find(X509FindType.FindBySubjectDistinguishedName, NomeCertificado, False)
            If certificados.Count = 0 Then : Return Nothing : End If
            Return certificados.Item(0)
        End Function
        ''' <summary>
        ''' True just when CertificadoDigital finds the name in the loaded collection.
        ''' </summary>
        Public Function CertificadoDigitalConectado(ByVal NomeCertificado As String) As Boolean
            If CertificadoDigital(NomeCertificado) Is Nothing Then : Return False : End If
            Return True
        End Function
        ''' <summary>
        ''' Returns -1 for Nothing so callers can tell a missing certificate from a real version.
        ''' This overload is hidden from COM, which sees the name-based one.
        ''' </summary>
        <ComVisible(False)>
        Public Function CertificadoDigitalVersao(ByVal Certificado As X509Certificate2) As Integer
            If Certificado Is Nothing Then : Return -1 : End If
            Return Certificado.Version
        End Function
        Public Function CertificadoDigitalVersao(ByVal NomeCertificado As String) As Integer
            Dim Certificado As X509Certificate2 = CertificadoDigital(NomeCertificado)
            If Certificado Is Nothing Then : Return -1 : End If
            Return Certificado.Version
        End Function

        ''' <summary>
        ''' For a version-3 certificate, finds the CN attribute and takes the part after its first
        ''' colon as the CNPJ. For example, a subject "CN=EMPRESA LTDA:12345678000190, OU=..." gives
        ''' "12345678000190". Without such a value it asks ExtensionLoader to read the certificate's
        ''' extensions. Any exception, including one from a Nothing certificate, yields an empty
        ''' CertInfo.
        ''' </summary>
        <ComVisible(False)>
        Public Function CertificadoDigitalCNPJ(ByVal Certificado As X509Certificate2) As CertInfo
            Try
                Dim splitObj As String() = Certificado.Subject.Split(",")
                Dim splitString As String() = Nothing
                For Each sValor As String In splitObj
                    Dim splitValue As String() = sValor.Split("=")
                    ' For any version other than 3 no part matches, so splitString stays Nothing
                    ' and the extension path decides.
                    If Certificado.Version = 3 Then
                        If splitValue.Length > 1 AndAlso splitValue(0).ToLower = "cn" Then
                            splitString = splitValue(1).Split(":")
                            Exit For
                        End If
                    End If
                Next
                If splitString IsNot Nothing AndAlso splitString.Length > 1 AndAlso String.IsNullOrEmpty(splitString(1)) = False Then
                    Dim mycert As New CertInfo()
                    mycert.CNPJ = splitString(1)
                    Return mycert
                Else
                    Dim extensionLoader As New Talledex.UAU.Comp.Utilitarios.Certificado.x509.ExtensionLoader()
                    Dim cert As CertInfo = extensionLoader.LoadExtensions(Certificado)
                    If Not cert Is Nothing Then : Return cert : End If
                End If
                Return New CertInfo
            Catch ex As Exception
                Return New CertInfo
            End Try
        End Function
        ''' <summary>
        ''' A name that is not found gives Nothing, which the other overload's Catch turns into an
        ''' empty CertInfo.
        ''' </summary>
        Public Function CertificadoDigitalCNPJ(ByVal NomeCertificado As String) As CertInfo
            Try
                Return CertificadoDigitalCNPJ(CertificadoDigital(NomeCertificado))
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Only version 3 counts as needing a PIN. A missing certificate gives version -1 and so
        ''' False, in both overloads.
        ''' </summary>
        <ComVisible(False)>
        Public Function CertificadoDigitalPrecisaPIN(ByVal Certificado As X509Certificate2) As Boolean
            If CertificadoDigitalVersao(Certificado) = 3 Then : Return True : End If
            Return False
        End Function
        Public Function CertificadoDigitalPrecisaPIN(ByVal NomeCertificado As String) As Boolean
            If CertificadoDigitalVersao(NomeCertificado) = 3 Then : Return True : End If
            Return False
        End Function

        ''' <summary>
        ''' Non-A3 certificates or an empty PIN return True without any check. Otherwise the PIN is
        ''' copied into a SecureString, and NoPrompt stops the SafeSign provider from asking for it.
        ''' ToXmlString forces the key container to be opened with that PIN, so a failure to open
        ''' it, or a missing provider key, reaches the Catch and returns False.
        ''' </summary>
        <ComVisible(False)>
        Public Function InicializarCertificadoV3(ByVal NumeroPIN As String, ByVal Certificado As X509Certificate2) As Boolean
            Dim m_cspParams As CspParameters = Nothing
            Dim m_securePin As System.Security.SecureString = Nothing
            Try
                If CertificadoDigitalTipo(Certificado) <> "A3" Or String.IsNullOrEmpty(NumeroPIN) Then
                    Return True
                End If
                ' If the provider key is missing, NomeChaveProvedorSafeSign throws and the Catch
                ' returns False.
                If NomeChaveProvedorSafeSign() Is Nothing Then
                    Return False
                Else
                    m_cspParams = New CspParameters(1, "SafeSign Standard Cryptographic Service Provider")
                    m_securePin = New System.Security.SecureString()
                    For Each c As Char In NumeroPIN.ToCharArray()
                        m_securePin.AppendChar(c)
                    Next
                    m_cspParams.KeyPassword = m_securePin
                    m_cspParams.Flags = CspProviderFlags.NoPrompt
                    Dim m_rsaProvider As New RSACryptoServiceProvider(m_cspParams)
                    m_rsaProvider.PersistKeyInCsp = False
                    m_rsaProvider.ToXmlString(False)
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Does the same check as InicializarCertificadoV3 but passes provider type 24 instead of
        ''' 1. First it registers RSAPKCS1SHA256SignatureDescription under the XML-DSig rsa-sha256
        ''' URI so that later XML signing can resolve that algorithm. The registration runs on every
        ''' call, before any early return.
        ''' </summary>
        <ComVisible(False)>
        Public Function InicializarCertificadoA3RSA256(ByVal NumeroPIN As String, ByVal Certificado As X509Certificate2) As Boolean
            System.Security.Cryptography.CryptoConfig.AddAlgorithm(GetType(Talledex.UAU.Comp.Utilitarios.Web.XML.RSAPKCS1SHA256SignatureDescription), "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256")
            Dim m_cspParams As CspParameters = Nothing
            Dim m_securePin As System.Security.SecureString = Nothing
            Try
                If CertificadoDigitalTipo(Certificado) <> "A3" Or String.IsNullOrEmpty(NumeroPIN) Then
                    Return True
                End If
                If NomeChaveProvedorSafeSign() Is Nothing Then
                    Return False
                Else
                    m_cspParams = New CspParameters(24, "SafeSign Standard Cryptographic Service Provider")
                    m_securePin = New System.Security.SecureString()
                    For Each c As Char In NumeroPIN.ToCharArray()
                        m_securePin.AppendChar(c)
                    Next
                    m_cspParams.KeyPassword = m_securePin
                    m_cspParams.Flags = CspProviderFlags.NoPrompt
                    Dim m_rsaProvider As New RSACryptoServiceProvider(m_cspParams)
                    m_rsaProvider.PersistKeyInCsp = False
                    m_rsaProvider.ToXmlString(False)
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Reads the provider's registry key and closes both keys it opens. A missing key makes
        ''' this throw.
        ''' </summary>
        Private Function NomeChaveProvedorSafeSign() As String
            Dim chaveProvedores As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Microsoft\\Cryptography\\Defaults\\Provider", False)
            Dim key As RegistryKey = chaveProvedores.OpenSubKey("SafeSign Standard Cryptographic Service Provider", False)
            chaveProvedores.Close()
            Dim nomeChave As String = key.Name
            key.Close()
            Return nomeChave
        End Function
        ''' <summary>
        ''' Classifies a certificate as "A1" or "A3", first from a word in the subject and otherwise
        ''' from where its private key lives. Any exception, such as from a Nothing certificate or
        ''' an unreadable private key, gives "".
        ''' </summary>
        Public Function CertificadoDigitalTipo(ByVal certificado As X509Certificate2) As String
            Try
                ' Splits the subject on commas, then each part on spaces, and returns on the first
                ' token equal to A1 or A3 in any case. For example, "CN=EMPRESA:123,
                ' OU=Certificado PJ A3" gives "A3".
                Dim auxCert As String() = certificado.Subject.ToString().Split(",")
                For Each en As String In auxCert
                    Dim aux1 As String() = en.Split(" ")
                    For Each str As String In aux1
                        If str.ToUpper() = "A1" Then
                            Return "A1"
                        ElseIf str.ToUpper() = "A3" Then
                            Return "A3"
                        End If
                    Next
                Next

                ' Without such a word, the private-key check decides: a key held on a hardware
                ' device (token or card) gives A3, any other gives A1.
                Dim isA3 = (certificado.HasPrivateKey AndAlso TypeOf certificado.PrivateKey Is ICspAsymmetricAlgorithm AndAlso DirectCast(certificado.PrivateKey, ICspAsymmetricAlgorithm).CspKeyContainerInfo.HardwareDevice)
                If Not isA3 Then
                    Return "A1"
                ElseIf isA3 Then
                    Return "A3"
                ElseIf Not IsNothing(certificado.NotBefore) AndAlso certificado.NotBefore <> Date.MinValue AndAlso Not IsNothing(certificado.NotAfter) AndAlso certificado.NotAfter <> Date.MinValue Then
                    Dim validadeCert As Byte = DateDiff(DateInterval.Year, certificado.NotBefore, certificado.NotAfter)
                    If validadeCert = 1 Then
                        Return "A1"
                    ElseIf validadeCert = 3 Then
                        Return "A3"
                    End If
                End If
                Return ""
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class
End Namespace
