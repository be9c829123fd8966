Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports Talledex.UAU.Comp.Utilitarios.Certificado.x509


Namespace Utilitarios.Web.XML
    ''' <summary>
    ''' Responsável pela assinatura dos documentos XML
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class XMLAssinador
        Inherits XMLUtilitarios
        Implements IDisposable

#Region "Atributos e Propriedades"
        ''' <summary>
        ''' These fields are shared by CarregarKeyInfoECertificadoDigitalRSA256,
        ''' AssinarDocumentoXMLRSASHA1 and AssinarElementoXMLRSA256(XmlDocument). Whichever of the
        ''' first two ran last decides the key and KeyInfo that the third one signs with.
        ''' </summary>
        Private _chave As RSACryptoServiceProvider
        Private _keyinfo As KeyInfo

        Public Property ChaveAssinatura() As RSACryptoServiceProvider
            Get
                Return _chave
            End Get
            Set(ByVal value As RSACryptoServiceProvider)
                _chave = value
            End Set
        End Property
        Public Property keyInfoAssinatura() As KeyInfo
            Get
                Return _keyinfo
            End Get
            Set(ByVal value As KeyInfo)
                _keyinfo = value
            End Set
        End Property

#End Region

#Region "Métodos Públicos"

        ''' <summary>
        ''' Utiliza a classe Certiticado do assembly System.Security.Cryptography.X509Certificates 
        ''' para efetuar a assinatura do documento XML. (Código baseado no Artigo KB 316125)
        ''' </summary>
        Public Function AssinarDocumentoXML(ByVal documentoXMLString As String, ByVal X509certificado As X509Certificate2) As String
            Dim xmlDocumento As New XmlDocument
            Dim chaveCriptografada As New RSACryptoServiceProvider
            Dim chaveInfo As New KeyInfo
            Dim referenciaAssinatura As New Reference

            Try

                ' Carrega documento na memória
                xmlDocumento = RetornaDocumentoXML(documentoXMLString)

                ' Recupera chave para assinatura do certificado
                chaveCriptografada = DirectCast(X509certificado.PrivateKey, RSACryptoServiceProvider)
                ' A KeyInfoX509Data built from a certificate carries only that certificate, not
                ' its chain.
                chaveInfo.AddClause(New KeyInfoX509Data(X509certificado))

                ' Cria objeto para assinatura XML
                Dim objAssinaturaXML As New SignedXml(xmlDocumento) With {.SigningKey = chaveCriptografada, .KeyInfo = chaveInfo}

                ' An empty Uri references the whole document that contains the signature. The
                ' digest therefore covers everything except the Signature removed by the enveloped
                ' transform.
                referenciaAssinatura.Uri = String.Empty

                ' Necessário para gerar referência a partir do documento raiz 
                ' Sequência de inclusão ultilizada para que a validação pelo IBGE funcione.
                referenciaAssinatura.AddTransform(New XmlDsigEnvelopedSignatureTransform)
                ' Transforms run in the order they are added. The signature is removed first, and
                ' then the rest is canonicalized with inclusive C14N, without comments.
                referenciaAssinatura.AddTransform(New XmlDsigC14NTransform(False))
                ' No SignatureMethod or DigestMethod is set here, so the framework defaults decide
                ' both algorithms.
                objAssinaturaXML.AddReference(referenciaAssinatura)

                ' Gera a assinatura
                objAssinaturaXML.ComputeSignature()

                ' Retorna o elemento da assinatura que foi calculado
                Dim xmlDigitalSignature As XmlElement = objAssinaturaXML.GetXml
                ' GetXml returns an element owned by a different XmlDocument, and appending a node
                ' from another document throws, so ImportNode copies it into this one first.
                ' Appending after ComputeSignature keeps the signature out of the digest, and the
                ' enveloped transform removes it again at verification.
                xmlDocumento.DocumentElement.AppendChild(xmlDocumento.ImportNode(xmlDigitalSignature, True))

            Catch ex As Exception
                Throw
            End Try

            ' Retorno da função
            Return xmlDocumento.InnerXml
        End Function

        ''' <summary>
        ''' Utiliza a classe Certiticado do assembly System.Security.Cryptography.X509Certificates 
        ''' para efetuar a assinatura do documento XML. (Código baseado no Artigo KB 316125)
        ''' Salienta-se que este método assina todos os nodes com nome idêntico ao "ParentElementName", 
        ''' portanto utilize com cautela e filtre o XML caso este possua mais de um node com o mesmo nome.
        ''' </summary>
        Public Function AssinarDocumentoXML(ByVal documentoXMLString As String, ByVal X509certificado As X509Certificate2 _
                                            , ByVal ParentElementName As String, ByVal AssinarTodosElement As Boolean) As String


            Dim xmlDocumento As New XmlDocument
            Dim chaveCriptografada As New RSACryptoServiceProvider
            Dim chaveInfo As New KeyInfo
            Dim referenciaAssinatura As New Reference

            Try
                ' Remove espaços em branco do documento XML  
                documentoXMLString = documentoXMLString.Trim

                ' Carrega documento XML em memória a partir do arquivo
                xmlDocumento.PreserveWhitespace = False
                ' LoadXml rejects anything that precedes the XML declaration, which is why leading
                ' whitespace was trimmed above.
                xmlDocumento.LoadXml(documentoXMLString)

                ' Recupera chave para assinatura do certificado
                chaveCriptografada = CType(X509certificado.PrivateKey, RSACryptoServiceProvider)
                chaveInfo.AddClause(New KeyInfoX509Data(X509certificado))

                ' Cria objeto para assinatura XML
                Dim objAssinaturaXML As New SignedXml(xmlDocumento) With {.SigningKey = chaveCriptografada, .KeyInfo = chaveInfo}

                referenciaAssinatura.Uri = String.Empty

                ' Necessário para gerar referência a partir do documento raiz 
                referenciaAssinatura.AddTransform(New XmlDsigEnvelopedSignatureTransform)
                referenciaAssinatura.AddTransform(New XmlDsigC14NTransform(False))
                objAssinaturaXML.AddReference(referenciaAssinatura)

                ' Gera a assinatura
                objAssinaturaXML.ComputeSignature()

                ' Retorna o elemento da assinatura que foi calculado
                Dim xmlElementoAssinatura As XmlElement = objAssinaturaXML.GetXml

                ' Adiciona o elemento gerado ao documento original
                ' Aqui pode se usar outros métodos com o InValue caso deseje-se adicionar de maneira
                ' diferente, poderíamos assinar cada elemento por exemplo, mas assinar todo o documento
                ' de uma vez é um procedimento muito mais fácil de se verificar e manusear.
                For Each xmlElemento As XmlElement In xmlDocumento.GetElementsByTagName(ParentElementName)
                    ' The signature is computed once over the whole document before any copy is
                    ' inserted, and then the same element is copied into each match. With
                    ' AssinarTodosElement False, only the first ParentElementName in document
                    ' order receives it. When nothing matches, the document is returned without a
                    ' signature and no error is raised.
                    xmlElemento.AppendChild(xmlDocumento.ImportNode(xmlElementoAssinatura, True))
                    If AssinarTodosElement = False Then
                        Exit For
                    End If
                Next

            Catch ex As Exception
                Throw
            End Try

            ' Retorno da função
            Return xmlDocumento.InnerXml
        End Function

        ''' <summary>
        ''' Método responsável por gerar assinaturas com X509 para elementos que possuam atributo 
        ''' Id. Separado dos demais elementos.
        ''' </summary>
        Public Function AssinarElementos(ByVal documentoXMLString As String, ByVal X509certificado As X509Certificate2 _
                                                         , ByVal ParentElementName As String, ByVal ElementName As String _
                                                         , ByVal AttributeName As String) As String


            Dim documentoXML As New XmlDocument
            Dim parentElement As XmlElement
            Dim tbInfRPS As XmlElement
            Dim nameGuid As String
            Dim assinaturaXML As SignedXml
            Dim chaveCriptografada As RSACryptoServiceProvider
            Dim chaveInfo As New KeyInfo

            Try

                ' Carrega documento XML em memória 
                documentoXML = RetornaDocumentoXML(documentoXMLString)

                ' Carrega ceritificado, chave e cria caixa de chave
                chaveCriptografada = CType(X509certificado.PrivateKey, RSACryptoServiceProvider)
                chaveInfo.AddClause(New KeyInfoX509Data(X509certificado))

                For Each parentElement In documentoXML.GetElementsByTagName(ParentElementName)

                    ' recupera o elemento da lista a assinar
                    tbInfRPS = CType(parentElement.GetElementsByTagName(ElementName)(parentElement.GetElementsByTagName(ElementName).Count - 1), XmlElement)

                    ' A partir do elemento InfRPS é localizado o nome da propriedade Guid
                    If Not tbInfRPS Is Nothing Then
                        ' Recupera o valor no nó Guid para gerar a assinatura digital
                        nameGuid = tbInfRPS.Attributes.GetNamedItem(AttributeName).Value

                        ' Cria objeto para assinatura XML
                        assinaturaXML = New SignedXml(tbInfRPS)
                        assinaturaXML.SigningKey = chaveCriptografada
                        assinaturaXML.KeyInfo = chaveInfo

                        ' Cria Referencia
                        Dim referenciaAssinatura As New Reference
                        ' SignedXml resolves "#value" by looking for an element whose Id, id or ID
                        ' attribute holds that value. AttributeName must therefore be one of those
                        ' names, or the reference cannot be found during ComputeSignature.
                        referenciaAssinatura.Uri = "#" + nameGuid
                        ' The enveloped transform strips the Signature that is appended inside
                        ' tbInfRPS below, so the digest comes out the same at signing and at
                        ' verification.
                        referenciaAssinatura.AddTransform(New XmlDsigEnvelopedSignatureTransform)
                        referenciaAssinatura.AddTransform(New XmlDsigC14NTransform(False))
                        assinaturaXML.AddReference(referenciaAssinatura)

                        ' Assina
                        assinaturaXML.ComputeSignature()

                        ' Apendo ao InfRPS a assinatura
                        tbInfRPS.AppendChild(documentoXML.ImportNode(assinaturaXML.GetXml, True))

                    End If
                Next

            Catch ex As Exception
                Throw
            End Try

            ' Retornar o documento XML
            Return documentoXML.InnerXml
        End Function

        ''' <summary>
        ''' Método responsável por gerar assinaturas com X509 para elementos que possuam atributo 
        ''' Id. Separado dos demais elementos.
        ''' </summary>
        Public Sub AssinarElementos(ByRef documentoXML As XmlDocument, ByVal X509certificado As X509Certificate2 _
                                    , ByVal ParentElementName As String, ByVal ElementName As String _
                             , ByVal AttributeName As String)

            Dim parentElement As XmlElement
            Dim tbInfRPS As XmlElement
            Dim nameGuid As String
            Dim assinaturaXML As SignedXml
            Dim chaveCriptografada As RSACryptoServiceProvider
            Dim chaveInfo As New KeyInfo

            Try

                ' Carrega ceritificado, chave e cria caixa de chave
                chaveCriptografada = CType(X509certificado.PrivateKey, RSACryptoServiceProvider)
                chaveInfo.AddClause(New KeyInfoX509Data(X509certificado))

                ' Each parent gets its own SignedXml and Reference, but all of them share the key
                ' and KeyInfo built above.
                For Each parentElement In documentoXML.GetElementsByTagName(ParentElementName)

                    ' recupera o elemento da lista a assinar
                    tbInfRPS = CType(parentElement.GetElementsByTagName(ElementName)(parentElement.GetElementsByTagName(ElementName).Count - 1), XmlElement)

                    ' Recupera o valor no nó Guid para gerar a assinatura digital
                    nameGuid = tbInfRPS.Attributes.GetNamedItem(AttributeName).Value

                    ' Cria objeto para assinatura XML
                    assinaturaXML = New SignedXml(tbInfRPS)
                    assinaturaXML.SigningKey = chaveCriptografada
                    assinaturaXML.KeyInfo = chaveInfo

                    ' Cria Referencia
                    Dim referenciaAssinatura As New Reference
                    referenciaAssinatura.Uri = "#" + nameGuid
                    ' This overload appends the signature to parentElement, as a sibling after the
                    ' signed element, not inside it as the string overload does. The enveloped
                    ' transform then finds no Signature to remove from the referenced element.
                    referenciaAssinatura.AddTransform(New XmlDsigEnvelopedSignatureTransform)
                    referenciaAssinatura.AddTransform(New XmlDsigC14NTransform(False))
                    assinaturaXML.AddReference(referenciaAssinatura)

                    ' Assina
                    assinaturaXML.ComputeSignature()

                    ' Apendo ao elemento pai a assinatura
                    parentElement.AppendChild(documentoXML.ImportNode(assinaturaXML.GetXml, True))

                Next

            Catch ex As Exception
                ' documentoXML is changed in place, so when a later parent fails, the earlier
                ' parents already carry their signatures.
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Método responsável por gerar assinaturas utilizando SHA1 para elementos que possuam atributo
        ''' Id. Separado dos demais elementos.
        ''' </summary>
        Public Function AssinarElementoComHashPadraoSHA1(ByVal ArquivoXML As String _
                                                         , ByVal CertificadoDigital As X509Certificate2 _
                                                         , ByVal ParentElementName As String _
                                                         , ByVal ElementName As String _
                                                         , ByVal Formato As PadroesAssinaturasNFse) As String

            Dim xmlDocumento As New XmlDocument
            Dim tbInfElement As XmlElement
            Dim Ass As XMLAssinador

            Try
                ' Cria novo objeto
                Ass = New XMLAssinador

                ' Carrega o arquivo XML
                xmlDocumento.PreserveWhitespace = False
                ' ArquivoXML holds XML text, not a file path, and it is loaded through the same
                ' stream conversion as RetornaDocumentoXML.
                xmlDocumento.Load(ConverterStringParaMemoryStream(ArquivoXML, "UTF8"))

                ' Processa a lista dos elementos para gerar os calculos da Hash para os lotes
                For Each parentInfElement As XmlElement In xmlDocumento.GetElementsByTagName(ParentElementName)

                    ' recupera o elemento da lista que está com assinaam
                    tbInfElement = CType(parentInfElement.GetElementsByTagName(ElementName)(parentInfElement.GetElementsByTagName(ElementName).Count - 1), XmlElement)

                    ' The element's markup, taken as its InnerXml string, is hashed and then
                    ' replaced by the result. Hex and Base64 contain no '<' or '&', so the element
                    ' ends up holding a single text node. Any Formato other than SHA1
                    ' produces an RSA signature of the SHA-1 hash instead of the bare hash.
                    If Formato = PadroesAssinaturasNFse.SHA1 Then

                        ' Recupera os dados da Hash
                        tbInfElement.InnerXml = Ass.GerarAssinaturaHash(tbInfElement.InnerXml)

                    Else

                        ' Recupera os dados da Hash
                        tbInfElement.InnerXml = Ass.GerarAssinaturaHash(tbInfElement.InnerXml, CertificadoDigital)

                    End If

                Next

            Catch ex As Exception
                Throw
            End Try

            ' Retornar o arquivo XML
            Return xmlDocumento.OuterXml
        End Function

#Region "Assinatura RSA SHA 256 documentos XML"

        ''' <summary>
        ''' Método responsável por realizar a assinatura 
        ''' </summary>
        Public Sub AssinarArquivoXMLRSA256(ByRef documentoXML As XmlDocument, ByRef chave As RSACryptoServiceProvider, ByVal certificado As X509Certificate2)

            Dim transformCertificado As X509Certificados
            Dim tipoCertificado As Object
            Dim KeyInfoCertificado As KeyInfo
            Dim objAssinaturaXML As SignedXml
            Dim checkAssinaturaXML As XmlDsigEnvelopedSignatureTransform
            Dim checkC14N As XmlDsigC14NTransform
            Dim referenciaAssinatura As Reference
            Dim XmlDigitalSignature As XmlElement

            Try

                '
                ' -> Adiciona e define o algorítmo de assinatura no standard de segurança através do assembly [System.Security] , 
                'conforme exigido pelo layout 'http://www.prefeitura.gov.br/images/Fotos/Nota_Carioca/LC_116_2003_Layout_Arquivo_Logico_NFSe_Recebidos_V_2_2.doc
                '
                CryptoConfig.AddAlgorithm(GetType(RSAPKCS1SHA256SignatureDescription), "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256")

                '
                ' -> Recupera e define o certificado digital que será utilizado pela API
                '
                transformCertificado = New X509Certificados
                tipoCertificado = transformCertificado.CertificadoDigitalTipo(certificado)
                KeyInfoCertificado = New KeyInfo

                '
                'recupera o certificado - > chave publica e privada pertencente a empresa!
                '
                objAssinaturaXML = New SignedXml(documentoXML)

                '
                ' -> Define as transformações necessárias para a assinatura V3 
                ' Deve possuir cabeçalho, deslegitimação e canonização.
                '
                checkAssinaturaXML = New XmlDsigEnvelopedSignatureTransform
                checkC14N = New XmlDsigC14NTransform
                referenciaAssinatura = New Reference()

                '
                ' -> 1: Define a chave publica/privada conforme tipo do certificado 
                ' Apenas A3 - cartão/token/smartcard e A1 - arquivo .pfx
                '
                If tipoCertificado = "A3" Then
                    chave = New RSACryptoServiceProvider(New CspParameters(24))
                    chave = CType(certificado.PrivateKey, RSACryptoServiceProvider)
                ElseIf tipoCertificado = "A1" Then
                    ' ToXmlString(True) exports the private parameters and throws
                    ' CryptographicException when the key is not exportable. The key is then
                    ' imported into a new provider built with CspParameters(24). PersistKeyInCsp
                    ' False keeps it out of the key container once the provider is released. The
                    ' A3 branch above uses the key object the certificate exposes, with no export.
                    Dim ax As Object = certificado.PrivateKey.ToXmlString(True)
                    chave = New RSACryptoServiceProvider(New CspParameters(24))
                    chave.PersistKeyInCsp = False
                    chave.FromXmlString(ax)
                End If

                '
                ' -> 2: Dados do certificado digital
                '
                KeyInfoCertificado.AddClause(New KeyInfoX509Data(certificado))

                '
                ' -> 3: Adicionando a chave privada, informações do certificado e algorítmo 
                ' para realizar a assinatura e criar o valor de assinatura do XML
                '
                objAssinaturaXML.SigningKey = chave
                objAssinaturaXML.KeyInfo = KeyInfoCertificado
                objAssinaturaXML.SignedInfo.SignatureMethod = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256"

                '
                ' -> 4: Adicionando as transformações obrigatórias para a assinatura na 
                ' referência de assinatura dentro da assinatura.
                '
                checkAssinaturaXML.Algorithm = "http://www.w3.org/2000/09/xmldsig#enveloped-signature"
                checkC14N.Algorithm = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315"
                referenciaAssinatura.Uri = ""
                referenciaAssinatura.AddTransform(checkAssinaturaXML)
                referenciaAssinatura.AddTransform(checkC14N)
                referenciaAssinatura.DigestMethod = "http://www.w3.org/2001/04/xmlenc#sha256"

                '
                ' -> 5: Adicione a referência de assinatura ao documento e calcula a assinatura
                '
                objAssinaturaXML.AddReference(referenciaAssinatura)
                objAssinaturaXML.ComputeSignature()

                '
                ' -> 6: Recupera o conjunto de elementos e adiciona ao documento
                '
                XmlDigitalSignature = objAssinaturaXML.GetXml()
                documentoXML.DocumentElement.AppendChild(documentoXML.ImportNode(XmlDigitalSignature, True))

                '
                ' -> Remove a tag XML do documento no cabeçalho
                '
                If TypeOf documentoXML.FirstChild Is XmlDeclaration Then
                    ' Canonical XML leaves out the XML declaration, so removing it after
                    ' ComputeSignature does not change the digest. The caller gets the document
                    ' back without the declaration.
                    documentoXML.RemoveChild(documentoXML.FirstChild)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' This uses ChaveAssinatura and keyInfoAssinatura as they stand, so
        ''' CarregarKeyInfoECertificadoDigitalRSA256 must run first. That method also registers the
        ''' rsa-sha256 URI that the SignatureMethod below relies on. A Nothing or empty chaveURI
        ''' signs the whole document.
        ''' </summary>
        Public Sub AssinarElementoXMLRSA256(ByRef documentoXML As XmlDocument, Optional chaveURI As String = Nothing)

            Dim assinaturaXML As New SignedXml(documentoXML)

            Try
                ' Define a chave privada e o algoritmo de assinatura
                assinaturaXML.SigningKey = ChaveAssinatura
                assinaturaXML.KeyInfo = keyInfoAssinatura
                assinaturaXML.SignedInfo.SignatureMethod = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256"

                ' Prepara o KeyInfo e a Reference
                assinaturaXML.AddReference(ConfigurarReferenciaCertificadoDigital(chaveURI))
                assinaturaXML.ComputeSignature()

                ' Gera a assinatura
                Dim xmlSignature = assinaturaXML.GetXml()
                documentoXML.DocumentElement.AppendChild(documentoXML.ImportNode(xmlSignature, True))

            Catch ex As Exception
                Throw
            End Try

        End Sub

        Public Sub CarregarKeyInfoECertificadoDigitalRSA256(Certificado As X509Certificate2)
            Try
                'Adiciona e define o algorítmo de assinatura digital e gera certificado a ser utilizado na assinatura
                CryptoConfig.AddAlgorithm(GetType(RSAPKCS1SHA256SignatureDescription), "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256")
                Dim transformCertificado = New X509Certificados
                Dim tipoCertificado = transformCertificado.CertificadoDigitalTipo(Certificado)

                If IsNothing(keyInfoAssinatura) Then
                    keyInfoAssinatura = New KeyInfo
                End If

                'Verifica qual o tipo do certificado A3 traz as chaves (privada/publica). Não sendo A3 então deve ser A1... Mesmo verificado acima recupera A1, atribuindo automaticamente a chave PRIVADA.
                'Tipo A3
                If tipoCertificado = "A3" Then
                    ChaveAssinatura = New RSACryptoServiceProvider(New CspParameters(24))
                    ChaveAssinatura = CType(Certificado.PrivateKey, RSACryptoServiceProvider)
                ElseIf tipoCertificado = "A1" Then
                    ' The A1 key is handled the same way as in AssinarArquivoXMLRSA256, so the
                    ' export requires an exportable private key.
                    Dim ax As Object = Certificado.PrivateKey.ToXmlString(True)
                    ChaveAssinatura = New RSACryptoServiceProvider(New CspParameters(24))
                    ChaveAssinatura.PersistKeyInCsp = False
                    ChaveAssinatura.FromXmlString(ax)
                End If
                ' An existing keyInfoAssinatura is kept, so every call appends another X509Data
                ' clause. Loading a second certificate leaves both certificates in the KeyInfo of
                ' later signatures.
                keyInfoAssinatura.AddClause(New KeyInfoX509Data(Certificado))
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Function AssinarElementoXMLRSA256(ByRef documentoXML As String, certificado As X509Certificate2, ParentElementName As String _
                                                  , ElementName As String, AttributeName As String) As String

            Dim transformCertificado As New X509Certificados
            Dim documento As XmlDocument
            Dim infElement As XmlElement
            Dim nameGuid As String
            Dim tipoCertificado = transformCertificado.CertificadoDigitalTipo(certificado)
            Dim infoChave As New KeyInfo
            Dim checkAssinaturaXML As New XmlDsigEnvelopedSignatureTransform
            Dim checkC14N As New XmlDsigC14NTransform
            Dim assinaturaXML As Object
            Dim chave As New RSACryptoServiceProvider(New CspParameters(24))

            Try
                ' Carrega documento XML em memória 
                documento = Me.RetornaDocumentoXML(documentoXML)

                'Adiciona e define o algorítmo de assinatura digital
                CryptoConfig.AddAlgorithm(GetType(RSAPKCS1SHA256SignatureDescription), "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256")

                '' -> 1: Define a chave publica/privada conforme tipo do certificado 
                '' Apenas A3 - cartão/token/smartcard e A1 - arquivo .pfx
                If tipoCertificado = "A3" Then
                    chave = CType(certificado.PrivateKey, RSACryptoServiceProvider)
                ElseIf tipoCertificado = "A1" Then
                    ' The A1 handling is the same here, so the export fails for a key that cannot
                    ' be exported.
                    Dim ax As Object
                    ax = certificado.PrivateKey.ToXmlString(True)
                    chave = New RSACryptoServiceProvider(New CspParameters(24))
                    chave.PersistKeyInCsp = False
                    chave.FromXmlString(ax)
                End If

                '' -> 2: Dados do certificado digital
                checkAssinaturaXML.Algorithm = "http://www.w3.org/2000/09/xmldsig#enveloped-signature"
                checkC14N.Algorithm = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315"
                infoChave.AddClause(New KeyInfoX509Data(certificado))

                For Each parentElement As XmlElement In documento.GetElementsByTagName(ParentElementName)

                    ' recupera o elemento da lista a assinar
                    infElement = CType(parentElement.FirstChild, XmlElement)

                    If Not infElement Is Nothing AndAlso infElement.Name = ElementName Then

                        ' Cria objeto para assinatura XML
                        assinaturaXML = New SignedXml(infElement) With {.SigningKey = chave, .KeyInfo = infoChave}
                        assinaturaXML.SignedInfo.SignatureMethod = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256"

                        '' -> 4: Adicionando as transformações obrigatórias para a assinatura na 
                        '' referência de assinatura dentro da assinatura.
                        Dim referenciaAssinatura As New Reference() With {.Uri = String.Empty}
                        ' In Visual Basic a Nothing AttributeName compares equal to String.Empty,
                        ' so the reference then stays "" and covers the whole document.
                        If AttributeName <> String.Empty Then
                            ' Recupera o valor no nó Guid para gerar a assinatura digital
                            nameGuid = infElement.Attributes.GetNamedItem(AttributeName).Value
                            referenciaAssinatura.Uri = "#" + nameGuid
                        End If

                        referenciaAssinatura.AddTransform(checkAssinaturaXML)
                        referenciaAssinatura.AddTransform(checkC14N)
                        referenciaAssinatura.DigestMethod = "http://www.w3.org/2001/04/xmlenc#sha256"

                        assinaturaXML.AddReference(referenciaAssinatura)

                        ' Assina
                        assinaturaXML.ComputeSignature()

                        ' Apendo ao elemento pai a assinatura
                        parentElement.AppendChild(documento.ImportNode(assinaturaXML.GetXml, True))

                    End If

                Next

            Catch ex As Exception
                Throw
            End Try

            ' Retornar o documento XML
            Return documento.InnerXml

        End Function

#End Region

#Region "Assinatura RSA SHA 1 documentos XML"

        Public Function AssinarDocumentoXMLRSASHA1(ByRef textoXML As String, certificado As X509Certificate2) As String

            Dim xmlDocumento = Me.RetornaDocumentoXML(textoXML.Trim)
            Dim transforms As New List(Of Transform)() From {
                New XmlDsigEnvelopedSignatureTransform() With {.Algorithm = "http://www.w3.org/2000/09/xmldsig#enveloped-signature"},
                New XmlDsigC14NTransform() With {.Algorithm = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315"}
            }

            Try
                ' These assignments replace the instance-wide key and KeyInfo, so a later
                ' AssinarElementoXMLRSA256 on an XmlDocument signs with this certificate.
                keyInfoAssinatura = New KeyInfo
                keyInfoAssinatura.AddClause(New KeyInfoX509Data(certificado))

                ChaveAssinatura = New RSACryptoServiceProvider
                ChaveAssinatura = Me.RetornaChaveAssinaturaPorTipoCertificado(certificado)

                Dim assinaturaXML As New SignedXml(xmlDocumento) With {.SigningKey = ChaveAssinatura, .KeyInfo = keyInfoAssinatura}
                Dim referencia = Me.CriaReferenciaAssinaturaRSASHA1(transforms, metodo:="http://www.w3.org/2000/09/xmldsig#sha1")

                Me.ProcessaAssinaturaDocumentoXML(assinaturaXML, referencia, "http://www.w3.org/2000/09/xmldsig#rsa-sha1")

                ' Anexa a assinatura no documento
                Dim xmlElementoAssinatura As XmlElement = assinaturaXML.GetXml
                xmlDocumento.DocumentElement.AppendChild(xmlDocumento.ImportNode(xmlElementoAssinatura, True))

            Catch ex As Exception
                Throw
            End Try

            Return xmlDocumento.InnerXml

        End Function

        Public Function AssinarElementoXMLRSASHA1(textoXML As String, certificado As X509Certificate2, elementoPai As String, elemento As String, Optional atributo As String = "") As String

            ' This local shadows the ChaveAssinatura property, so this method leaves the instance
            ' key untouched.
            Dim ChaveAssinatura = Me.RetornaChaveAssinaturaPorTipoCertificado(certificado)
            Dim xmlDocumento = Me.RetornaDocumentoXML(textoXML.Trim)
            Dim infoChave As New KeyInfo
            Dim transforms As New List(Of Transform)() From {
                New XmlDsigEnvelopedSignatureTransform() With {.Algorithm = "http://www.w3.org/2000/09/xmldsig#enveloped-signature"},
                New XmlDsigC14NTransform() With {.Algorithm = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315"}
            }

            Try
                ' Adiciona as informações da assinatura
                infoChave.AddClause(New KeyInfoX509Data(certificado))

                ' Every elemento found at any depth under each elementoPai gets its own signature
                ' appended to that elementoPai. When elementoPai elements are nested, the inner
                ' ones' elements are reached again through each ancestor.
                For Each parentElement As XmlElement In xmlDocumento.GetElementsByTagName(elementoPai)

                    For Each infElement As XmlElement In parentElement.GetElementsByTagName(elemento)

                        ' Cria uma referência para realizar a assinatura da lista a assinar
                        Dim assinaturaXML As New SignedXml(infElement) With {.SigningKey = ChaveAssinatura, .KeyInfo = infoChave}
                        Dim referencia = Me.CriaReferenciaAssinaturaRSASHA1(transforms, metodo:="http://www.w3.org/2000/09/xmldsig#sha1", elementoXml:=infElement, atributo:=atributo)

                        ProcessaAssinaturaDocumentoXML(assinaturaXML, referencia, "http://www.w3.org/2000/09/xmldsig#rsa-sha1")
                        parentElement.AppendChild(xmlDocumento.ImportNode(assinaturaXML.GetXml, True))

                    Next

                Next

            Catch ex As Exception
                Throw
            End Try

            Return xmlDocumento.InnerXml
        End Function

#End Region

#Region "Assinatura RSA SHA 256 Novo Padrão (.Net Framework 4.6 ou superior)"

        ''' <summary>
        ''' Assina um documento XML utilizando o método RSA-SHA256, compatível com o .Net Framework 4.6 ou superior
        ''' </summary>
        ''' <param name="textoXML">Texto do documento XML</param>
        ''' <param name="certificado">Certificado digital para realizar a assinatura</param>
        ''' <param name="elementoPai">Elemento pai a ser utilizado como base para assinatura</param>
        ''' <param name="elemento">Elemento filho do elemento pai que contém o atributo na qual será realizada a assinatura</param>
        ''' <param name="atributo">Atributo no qual será realizada a assinatura</param>
        ''' <returns>Texto do documento XML assinado</returns>
        Public Function AssinarElementoXMLRSASHA256Novo(textoXML As String, certificado As X509Certificate2, elementoPai As String, elemento As String, Optional atributo As String = "") As String

            Dim xmlDocumento = Me.RetornaDocumentoXML(textoXML.Trim)
            Dim infoChave As New KeyInfo
            ' GetRSAPrivateKey returns Nothing when the certificate has no RSA private key. Unlike
            ' casting PrivateKey, it works whether the key lives in a CryptoAPI or a CNG provider.
            Dim chave = certificado.GetRSAPrivateKey()
            ' No Algorithm is overridden here, so each Transform element carries its own class's
            ' URI. This differs from the RSA-SHA1 and older RSA-SHA256 methods.
            Dim transforms As New List(Of Transform)() From {
                                New XmlDsigEnvelopedSignatureTransform(),
                                New XmlDsigExcC14NTransform()
            }

            Try
                ' Adiciona as informações da assinatura
                infoChave.AddClause(New KeyInfoX509Data(certificado))

                ' Verifica se a chave privada foi acessada
                If chave Is Nothing Then
                    ' The key is checked before the loop, so a certificate without an RSA private
                    ' key fails even when no element would be signed.
                    Throw New Exception("Não foi possível acessar a chave privada do certificado.")
                End If

                ' Percorre os elementos pai no XML
                For Each parentElement As XmlElement In xmlDocumento.GetElementsByTagName(elementoPai)

                    ' Percorre os elementos a serem assinados
                    For Each infElement As XmlElement In parentElement.GetElementsByTagName(elemento)

                        ' Cria uma referência para realizar a assinatura da lista a assinar
                        Dim assinaturaXML As New SignedXml(infElement)
                        assinaturaXML.SigningKey = chave
                        assinaturaXML.KeyInfo = infoChave
                        assinaturaXML.SignedInfo.SignatureMethod = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256"

                        Dim referencia = Me.CriaReferenciaAssinaturaSHA256Novo(transforms, infElement, atributo:=atributo)
                        assinaturaXML.AddReference(referencia)

                        ' Each ElementName found at any depth under the parent is signed
                        ' separately, and its Signature is appended to parentElement after the
                        ' existing children.
                        assinaturaXML.ComputeSignature()

                        parentElement.AppendChild(xmlDocumento.ImportNode(assinaturaXML.GetXml, True))

                    Next

                Next

            Catch ex As Exception
                Throw
            End Try

            ' Retorna o documento XML no formato string
            Return xmlDocumento.InnerXml

        End Function

        Private Function CriaReferenciaAssinaturaSHA256Novo(transforms As List(Of Transform), Optional elementoXml As XmlElement = Nothing, Optional atributo As String = "") As Reference

            Dim referencia As New Reference With {.DigestMethod = "http://www.w3.org/2001/04/xmlenc#sha256"}
            ' An empty or Nothing atributo gives Uri "", which references the whole document
            ' rather than the element. Each signature in the loop then covers the entire document.
            ' For example, atributo "Id" on an element with Id="R1" gives "#R1". An element
            ' without the attribute makes GetNamedItem return Nothing, and reading Value then
            ' throws.
            If elementoXml IsNot Nothing AndAlso atributo <> String.Empty Then
                referencia.Uri = "#" + elementoXml.Attributes.GetNamedItem(atributo).Value
            Else
                referencia.Uri = String.Empty
            End If

            ' Adiciona as transformações solicitadas
            For Each Transform As Transform In transforms
                referencia.AddTransform(Transform)
            Next

            Return referencia
        End Function

#End Region

#Region "Código especializado em assinaturas"

        ''' <summary>
        ''' Método que auxilia na criação das referências de assinatura RSA SHA 1 documentos XML
        ''' </summary>
        ''' <returns>Objeto reference que corresponde a referência do elemento</returns>
        Private Function CriaReferenciaAssinaturaRSASHA1(transforms As List(Of Transform), Optional metodo As String = "http://www.w3.org/2000/09/xmldsig#sha1", Optional elementoXml As XmlElement = Nothing, Optional atributo As String = "") As Reference
            ' Define as transformações necessárias para a assinatura 
            ' Deve possuir cabeçalho, deslegitimação e canonização (envelope).
            Dim referencia As New Reference With {.DigestMethod = metodo, .Uri = If(elementoXml IsNot Nothing And atributo IsNot String.Empty, RetornaURIReferencia(elementoXml, atributo), String.Empty)}

            ' Adiciona as transformações solicitadas
            For Each Transform As Transform In transforms
                referencia.AddTransform(Transform)
            Next

            Return referencia
        End Function

        ''' <summary>
        ''' Processa as informações da assinatura XML no documento
        ''' </summary>
        Private Sub ProcessaAssinaturaDocumentoXML(assinatura As SignedXml, referencia As Reference, Optional metodoAssinatura As String = "http://www.w3.org/2000/09/xmldsig#rsa-sha1")
            ' SignatureMethod must be set before ComputeSignature, which reads it together with
            ' the reference added below.
            assinatura.SignedInfo.SignatureMethod = metodoAssinatura

            ' Após definido as transformações, arquivo atualizado e pronto para assinatura
            assinatura.AddReference(referencia)

            ' Calcula a assinatura com base nos dados acima informados
            assinatura.ComputeSignature()
        End Sub

        ''' <summary>
        ''' An empty atributo gives "", meaning the whole document. Otherwise the result is "#" plus
        ''' the attribute's value, and the call throws when the element lacks the attribute.
        ''' </summary>
        Private Function RetornaURIReferencia(elemento As XmlElement, atributo As String) As String
            Dim uri = String.Empty

            If atributo <> String.Empty Then
                uri = "#" + elemento.Attributes.GetNamedItem(atributo).Value
            End If

            Return uri
        End Function

        ''' <summary>
        ''' Retorna o objeto com as informações da chave utilizada para assinatura de acordo com o certificado informado.
        ''' As chaves 'privadas' (ACs A1/A3) são utilizadas no processo de assinatura.
        ''' </summary>
        Private Function RetornaChaveAssinaturaPorTipoCertificado(certificado As X509Certificate2) As RSACryptoServiceProvider
            Dim transformCertificado As New X509Certificados
            Dim tipoCertificado = transformCertificado.CertificadoDigitalTipo(certificado)
            Dim ChaveAssinatura As New RSACryptoServiceProvider(New CspParameters(24))

            If tipoCertificado = "A3" Then
                ChaveAssinatura = CType(certificado.PrivateKey, RSACryptoServiceProvider)
            ElseIf tipoCertificado = "A1" Then
                ' The A1 handling matches the other RSA methods and needs an exportable private
                ' key. The A3 key is returned as the certificate exposes it.
                Dim ax As Object = certificado.PrivateKey.ToXmlString(True)
                ChaveAssinatura = New RSACryptoServiceProvider(New CspParameters(24))
                ChaveAssinatura.PersistKeyInCsp = False
                ChaveAssinatura.FromXmlString(ax)
            End If

            Return ChaveAssinatura
        End Function

        ''' <summary>
        ''' Cria ou retorna uma referência para a assinatura RSA SHA 256 padrão no XML.
        ''' </summary>
        ''' <param name="chaveURI">Necessário apenas nos casos onde a assinatura ocorre em elementos que recebem o envelope do IBGE. Deve conter o atributo</param>
        Private Function ConfigurarReferenciaCertificadoDigital(chaveURI As String) As Reference
            Dim checkAssinaturaXML As New XmlDsigEnvelopedSignatureTransform
            Dim checkC14N As New XmlDsigC14NTransform
            Dim referenciaAssinatura As New Reference

            Try

                ' Parametrização  
                ' Necessário para gerar referência a partir do documento raiz 
                If IsNothing(referenciaAssinatura) Then
                    referenciaAssinatura = New Reference
                End If

                checkAssinaturaXML.Algorithm = "http://www.w3.org/2000/09/xmldsig#enveloped-signature"
                checkC14N.Algorithm = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315"

                'URI = chave de identificação no XML ...
                referenciaAssinatura.Uri = String.Empty

                'Se chave é diferente de vazio então DOC XML possui chave de IDENTIFICAÇÃO que deve ser redefinido a busca dos dados acima ...
                If chaveURI <> String.Empty Then
                    referenciaAssinatura.Uri = "#" + chaveURI
                End If

                ' -> 4: Adicionando as transformações obrigatórias para a assinatura na 
                ' referência de assinatura dentro da assinatura conforme digitalização do XSDs do Layout do IBGE.
                ' Cabeçalho, deslegitimação e canonização (envelope)
                referenciaAssinatura.AddTransform(checkAssinaturaXML)
                referenciaAssinatura.AddTransform(checkC14N)
                referenciaAssinatura.DigestMethod = "http://www.w3.org/2001/04/xmlenc#sha256"

                Return referenciaAssinatura

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Gera uma assinatura Hash conforme uma Hash solicitada
        ''' </summary>
        Private Function GerarAssinaturaHash(ByVal ChaveHash As String) As String
            Dim b As Byte()
            Dim HashCode As New StringBuilder
            Dim ByteHash() As Byte
            Dim utf8 As New UTF8Encoding
            Dim hasher As SHA1Managed

            Try

                hasher = New SHA1Managed

                b = utf8.GetBytes(ChaveHash)

                ' The hash is taken over the UTF-8 bytes of the text. The loop below writes each
                ' of the 20 SHA-1 bytes as two lowercase hex digits, so the result is always 40
                ' characters; for example, byte 10 becomes "0a".
                ByteHash = hasher.ComputeHash(b)
                For Each b1 In ByteHash
                    HashCode.Append(String.Format("{0:x2}", b1))
                Next

            Catch ex As Exception
                Throw
            End Try

            ' Retorna o valor da Hash
            Return HashCode.ToString

        End Function

        ''' <summary>
        ''' Gera e retorna uma assinatura digital com base no Certificado X.509
        ''' </summary>
        Private Function GerarAssinaturaHash(ByVal ChaveHash As String _
                                 , ByVal X509certificado As X509Certificate2) As String

            Dim Assinatura As Byte()
            Dim SHAManaged As Object = New SHA1CryptoServiceProvider
            Dim dadosHashAssinado As String

            Try

                ' Recupera a chave do certificado
                Dim objetoFormatadorRSA As RSAPKCS1SignatureFormatter

                ' Cria a assinatura RSA utilizando a chave do certificado
                Assinatura = System.Text.Encoding.ASCII.GetBytes(ChaveHash)
                ' The input was read with Encoding.ASCII above, which turns each non-ASCII
                ' character into '?'. Accented text therefore hashes differently here than in the
                ' UTF-8 overload.
                Dim RSA = CType(X509certificado.PrivateKey, RSACryptoServiceProvider)

                objetoFormatadorRSA = New RSAPKCS1SignatureFormatter(RSA)
                Assinatura = SHAManaged.ComputeHash(Assinatura)

                ' This name must match the hash computed above, because the formatter wraps the
                ' 20-byte SHA-1 value with the SHA-1 identifier before signing. The output length
                ' equals the key size: a 2048-bit key gives 256 bytes, which is 344 Base64
                ' characters.
                objetoFormatadorRSA.SetHashAlgorithm("SHA1")
                Assinatura = objetoFormatadorRSA.CreateSignature(Assinatura)
                dadosHashAssinado = Convert.ToBase64String(Assinatura)

            Catch ex As Exception
                Throw
            End Try

            ' Retorno o Conteudo hash codificado em Base64
            Return dadosHashAssinado

        End Function

        ''' <summary>
        ''' Método que auxilia na criação de um documento XML
        ''' </summary>
        ''' <param name="ConteudoXML">Conteúdo em string a ser carregado</param>
        ''' <returns>Objeto XmlDocument criado com o conteúdo informado</returns>
        Private Function RetornaDocumentoXML(ConteudoXML As String) As XmlDocument
            ' PreserveWhitespace False drops insignificant whitespace on load, and every digest is
            ' computed over that form. The returned text must be sent as produced, because
            ' re-indenting or reformatting it changes the canonical bytes and the signatures no
            ' longer match.
            Dim documento As New XmlDocument With {.PreserveWhitespace = False}
            documento.Load(Me.ConverterStringParaMemoryStream(ConteudoXML, "UTF8"))

            Return documento
        End Function

#End Region

#End Region


#Region "IDisposable Support"
        ' Para detectar chamadas redundantes
        Private disposedValue As Boolean

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then

            End If
            Me.disposedValue = True

        End Sub

        ' Esta função de exclusão é acrescentada pelo Visual Basic para implementar corretamente o padrão descartável.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' NÃO ALTERE O CÓDIGO NESTE MÉTODO. Coloque o código de exclusão de limpeza na função de Disposição Sobrecarregada (Dispose) acima.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace
