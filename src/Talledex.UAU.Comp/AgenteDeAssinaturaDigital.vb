Imports System.Security
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' All state is Shared, so loading a certificate through the single instance replaces it for the
''' whole process.
''' </summary>
Public Class AgenteDeAssinaturaDigital

#Region "Atributos"

    Private Shared _chavePrivada As Security.Cryptography.RSACryptoServiceProvider
    Private Shared _chavePublica As Security.Cryptography.RSACryptoServiceProvider

    Private Shared _certificado As X509Certificate2
    Private Shared _senha As SecureString

    '' Cria uma instância do Agente de Assinatura
    Private Shared _instanciaSolitaria As New AgenteDeAssinaturaDigital()

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Método de acesso estático para obter a instância do Agente de Assinatura
    ''' </summary>
    ''' <returns>Um Agente de Assinatura Digital</returns>
    Public Shared Function ObtenhaInstancia() As AgenteDeAssinaturaDigital
        Return _instanciaSolitaria
    End Function

    ''' <summary>
    ''' Construtor privado para permitir que Agente de Assinatura seja construído apenas uma vez
    ''' </summary>
    Private Sub New()
    End Sub

#End Region

#Region "Carregamento do Certificado"

    ''' <summary>
    ''' Carrega o certificado e converte a senha para <see cref="SecureString" />
    ''' </summary>
    ''' <param name="arquivoCertificado">O nome do arquivo do certificado. Ex: 'md5.pfx'</param>
    ''' <param name="senha">A senha do certificado</param>    
    Public Sub CarregarCertificado(ByVal arquivoCertificado As String, ByVal senha As String)
        senha = New GerSeguranca().Desencriptar(senha)
        ' The certificate loaded below uses MachineKeySet, which keeps the imported key in the
        ' machine key store, so the process account needs access to that store.
        _senha = UtilSeguranca.ToSecureString(senha)
        ' OBSERVAÇÃO IMPORTANTE: Se for utilizar certificado com chave de 2048 bits você tem que adicionar X509KeyStorageFlags.MachineKeySet no final do trecho de código abaixo.
        Certificado = New X509Certificate2(arquivoCertificado, _senha, X509KeyStorageFlags.MachineKeySet)
    End Sub

    ''' <summary>
    ''' Obtem / Define o certificado carregado
    ''' </summary>
    Friend Shared Property Certificado As X509Certificate2
        Get
            Return _certificado
        End Get
        Set(ByVal value As X509Certificate2)
            _certificado = value
            ' Assigning Nothing throws here. A key of another type throws InvalidCastException,
            ' and a certificate without a private key leaves _chavePrivada as Nothing.
            _chavePrivada = DirectCast(_certificado.PrivateKey, Security.Cryptography.RSACryptoServiceProvider)
            _chavePublica = DirectCast(_certificado.PublicKey.Key, Security.Cryptography.RSACryptoServiceProvider)
        End Set
    End Property

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    '''   Assina uma mensagem
    ''' </summary>
    ''' <param name = "mensagem">Mensagem que será assinada</param>
    ''' <returns>Retorna um array bytes com a assinatura digital</returns>
    Public Function Assinar(ByVal mensagem As String) As Byte()

        ' Encoding.Default is the machine's ANSI code page, so the signed bytes for non-ASCII text
        ' depend on machine settings. Passing detached False embeds the message in the encoded
        ' result.
        Try
            ' Obtem os bytes da mensagem
            Dim menssagemByte As Byte() = System.Text.Encoding.Default.GetBytes(mensagem)

            ' Cria o objeto ContentInfo para guardar a mensagem
            Dim contentInfo = New ContentInfo(menssagemByte)

            ' Registra a Assinatura constitída apartir da mensagem
            Dim signedCms = New SignedCms(contentInfo, False)

            ' Cria o signatário CMS
            Dim cmssigner = New CmsSigner(_certificado)

            ' Assina a Assinatura registrada
            signedCms.ComputeSignature(cmssigner, False)

            ' Retorna a Assinatura codificada
            Return signedCms.Encode()

        Catch ex As Exception
            ' Only the message text survives. The original exception type and stack trace are
            ' dropped.
            Throw New Exception("Erro ao assinar arquivo. A mensagem retornada foi: " + ex.Message)
        End Try

    End Function


#End Region

End Class
