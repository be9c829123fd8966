' Turns a state code into the web-service object for that state's fiscal endpoints, signs outgoing
' NF-e and event XML with a certificate, and reads stored CT-e and NF-e XML back into serializable
' classes. The reading methods try typed deserialization first. Only when every typed attempt
' fails do they parse the text with ConverterXmlStringEmXMLDocument and validate it against schema
' sets, newest to oldest, through ValidarXMLComSchema. That lets the thrown message tell a
' malformed file apart from a valid one the classes could not read. All members are Shared and
' keep no state between calls; each call builds its own serializer, validator or signer.
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Fiscal.NFe.Interfaces
Imports Talledex.UAU.Fiscal.NFe.Estados
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.CTe.Classes.Serializar
Imports Talledex.UAU.Fiscal.CTe

Namespace NFe

''' <summary>
''' Holds only Shared members, so it is used without an instance; ComVisible(False) keeps the class
''' out of the COM-exposed types.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ServicosSefaz

#Region "SEFAZ"

    'Facilmente dá pra fazer uma fábrica de estados, para não precisar ficar colocando esses If. Exemplo: http://www.devmedia.com.br/design-patterns-fabrica-abstrata/12421
    'Não precisa deixar a interface está sendo passada lá, depois só aplicar um tipo genérico

    Public Shared Function CriarInstanciaServicoNFe(ByVal CodigoIBGEEstado As CodigoEstadoIBGE, ByVal EmHomologacao As Boolean) As INFeServicos
        ' Maps an IBGE state code to the service implementation for that state, in production or
        ' homologation mode as given by EmHomologacao. The result is Nothing for any code without
        ' a Case, so callers must check it before use. The Catch only rethrows, so constructor
        ' exceptions reach the caller unchanged.
        Try
            'Somente essa variável, para não precisar ficar instanciando novamente e é mais fácil fazer a manutenção do código
            Dim servico As INFeServicos

            Select Case CodigoIBGEEstado
                Case CodigoEstadoIBGE.Goias
                    ' The enum value is converted to TCodUfIBGE by its numeric value, so each
                    ' CodigoEstadoIBGE member used here must carry the same number as its
                    ' TCodUfIBGE counterpart.
                    servico = New Goias(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.MinasGerais
                    servico = New MinasGerais(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.MatoGrosso
                    servico = New MatoGrosso(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.SaoPaulo
                    servico = New SaoPaulo(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.Amazonas
                    servico = New Amazonas(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.RioGrandeSul
                    servico = New RioGrandeSul(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.Bahia
                    servico = New Bahia(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.Parana
                    servico = New Parana(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.Pernambuco
                    servico = New Pernambuco(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                ' These states have no class of their own and share the SVRS implementation type;
                ' each call still gets its own object built with that state's code.
                Case CodigoEstadoIBGE.Rodonia, CodigoEstadoIBGE.Acre, CodigoEstadoIBGE.Ronaima, _
                CodigoEstadoIBGE.Para, CodigoEstadoIBGE.Amapa, CodigoEstadoIBGE.Tocantis, _
                CodigoEstadoIBGE.Piaui, CodigoEstadoIBGE.Ceara, CodigoEstadoIBGE.RioGrandeNorte, _
                CodigoEstadoIBGE.Paraiba, CodigoEstadoIBGE.Alagoas, CodigoEstadoIBGE.Sergipe, _
                CodigoEstadoIBGE.EspiritoSanto, CodigoEstadoIBGE.RioJaneiro, _
                CodigoEstadoIBGE.SantaCatarina, CodigoEstadoIBGE.Brasilia
                    servico = New SVRS(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.Maranhao
                    servico = New SVAN(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                Case CodigoEstadoIBGE.MatoGrossoSul
                    servico = New MatoGrossoSul(EmHomologacao, CType(CodigoIBGEEstado, Classes.Serializar.TCodUfIBGE))

                ' Codes not listed above, including any added to the enum later, produce no
                ' service.
                Case Else
                    servico = Nothing
            End Select
            Return servico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Signs the element each service requires. A lot sent for authorization signs infNFe inside
    ''' NFe, while cancellation and correction letter both sign infEvento inside evento; in each
    ''' case Id is named as the identifying attribute. Any other service value signs nothing and
    ''' still returns True. A signing failure returns False.
    ''' </summary>
    Public Shared Function AssinarDocumentoXML(ByVal Servico As ServicosNFe, ByRef DocumentoXML As System.Xml.XmlDocument, ByVal CertificadoDigital As X509Certificate2, Optional ByRef Mensagens As StringBuilder = Nothing) As Boolean
        Try
            Dim assinador As New XMLAssinador

            Select Case Servico
                Case ServicosNFe.EnviarLote
                    assinador.AssinarElementos(DocumentoXML, CertificadoDigital, "NFe", "infNFe", "Id")
                Case ServicosNFe.CancelarNFe
                    assinador.AssinarElementos(DocumentoXML, CertificadoDigital, "evento", "infEvento", "Id")
                Case ServicosNFe.EnviarCartaCorrecao
                    assinador.AssinarElementos(DocumentoXML, CertificadoDigital, "evento", "infEvento", "Id")
            End Select
            Return True
        Catch ex As Exception
            ' The Optional builder defaults to Nothing, so without one a signing failure is
            ' reported only through the False result.
            If Mensagens IsNot Nothing Then Mensagens.AppendLine("Não foi possível assinar o XML. A falha que retornou foi: " & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Validates an XML string against the given schema contents and namespace names, appending
    ''' every validation error to Mensagens. The result is True only when Mensagens is still empty
    ''' afterwards, so the builder must be non-Nothing and empty on entry; text already in it makes
    ''' the call return False even for a valid document. This is why the readers below give each
    ''' schema version its own builder.
    ''' </summary>
    Public Shared Function ValidarXMLComSchema(ByVal ArquivoXML As String, ByVal ArquivosNameSpace() As String, ByVal NomeNameSpace() As String, ByRef Mensagens As StringBuilder) As Boolean
        Try
            Dim validador As New XMLValidador
            validador.ValidarXML(ArquivoXML, ArquivosNameSpace, NomeNameSpace)
            ' Errors are read by index from 0 to ErrosValidacaoCount - 1; with no errors the loop
            ' does not run.
            For contador As Integer = 0 To validador.ErrosValidacaoCount - 1
                Mensagens.AppendLine(validador.Erros(contador))
            Next
            ' Emptiness of the whole builder, not the error count, decides the result.
            If String.IsNullOrEmpty(Mensagens.ToString) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Utilitários"

#Region "Nota Fiscal Eletrônica"

    ''' <summary>
    ''' Método utilizado para validar se existe algum elemento que não foi deserializado corretamente. Atualmente somente faz isso para o Rodoviário, pois quando o XML é anterior a versão 200 a deserialização não consegue fazer corretamente o parse.
    ''' </summary>
    ''' <param name="InfCTe"></param>
    ''' <remarks></remarks>
    Private Shared Sub DeserializarRodoCTe(ByRef InfCTe As TCTeInfCte)
        ' Only a normal CT-e (infCTeNorm) whose modal holds an Any element is touched. That
        ' element's outer XML is deserialized into a rodo object, which is stored and flagged as
        ' specified only on success. Any other shape, or a failed parse, leaves InfCTe as it was,
        ' without error.
        Try
            Dim xmlSerializador As New XMLSerializador
            Dim retorno As New Exception
            If (InfCTe.tipoInfCTeInfCTeSpecified AndAlso InfCTe.tipoInfCTeInfCTe.GetType Is GetType(TCTeInfCteInfCTeNorm)) Then

                Dim InfNormal As TCTeInfCteInfCTeNorm = CType(InfCTe.tipoInfCTeInfCTe, TCTeInfCteInfCTeNorm)
                Dim rodoModal As New rodo
                If InfNormal.infModalSpecified Then
                    If InfNormal.infModal.AnySpecified Then
                        If xmlSerializador.Deserializar(InfNormal.infModal.Any.OuterXml, rodoModal, retorno) Then
                            InfNormal.infModal.rodo = rodoModal
                            InfNormal.infModal.rodoSpecified = True
                        End If
                    End If
                End If
            End If
        Catch ex As ExceptionUAUFiscal
            ' Only ExceptionUAUFiscal is caught, and it is rethrown as is; other exceptions also
            ' leave the method unhandled.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Reads a CT-e XML string in up to three ways: as a full cteProc, then as a bare CTe that is
    ''' wrapped in a new cteProc, and if both fail it diagnoses the text. Diagnosis requires a
    ''' cteProc root and validates it against the 3.00, 2.00, 1.04, 1.03 and 1.02 schema sets in
    ''' that order, stopping at the first that passes. Every diagnostic path ends by throwing
    ''' ExceptionUAUFiscal, so the method only ever returns a deserialized object.
    ''' </summary>
    Public Shared Function DeserializarCTeProcessada(ByVal ConteudoXML As String) As CTe.Classes.Serializar.cteProc
        Try
            Dim cteProc As New cteProc
            Dim serializador As New XMLSerializador
            Dim xmlDocumento As Xml.XmlDocument = Nothing

            ' Each attempt has its own exception holder; only the first one, from the cteProc
            ' attempt, is reported at the end.
            Dim exceptionDeserializacao As New Exception
            Dim exceptionDeserializacaoCTe As New Exception

            'Muito importante, pois sem isso vc ficará restrito somente ao namespace da Sefaz. Ex: http://www.portalfiscal.inf.br/nfe
            serializador.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/cte", "")

            ' A full processed CT-e needs no wrapping and is returned once DeserializarRodoCTe has
            ' filled in its road modal.
            If serializador.Deserializar(ConteudoXML, cteProc, exceptionDeserializacao) Then
                ' Algumas notas antigas nem todos os campos são deserializados.
                DeserializarRodoCTe(cteProc.CTe.infCte)
                Return cteProc
            Else
                Dim cteDocumento As New TCTe

                ' A bare CT-e, without the authorization envelope, is accepted by wrapping it in
                ' the empty cteProc created above.
                If serializador.Deserializar(ConteudoXML, cteDocumento, exceptionDeserializacaoCTe) Then
                    ' The CT-e's own layout version is formatted into cteProc.versao, and the
                    ' formatting result becomes versaoSpecified, so a value that cannot be
                    ' formatted leaves the version flagged as absent.
                    cteProc.versaoSpecified = NFUtilitarios.FormatarValorNFe(cteDocumento.infCte.versao.ToString, "E"c, cteProc.versao, Nothing, False, 2, -1, -1, "yyyy-MM-dd")
                    cteProc.CTeSpecified = True ' Se veio o CTe a tag de Autorização foi removida.
                    cteProc.CTe = cteDocumento

                    ' Algumas notas antigas nem todos os campos são deserializados.
                    DeserializarRodoCTe(cteProc.CTe.infCte)

                    Return cteProc
                Else
                    ' Parsing happens only after both typed attempts fail. Text that is not
                    ' well-formed XML ends here with the exception from
                    ' ConverterXmlStringEmXMLDocument, before any schema check.
                    xmlDocumento = ConverterXmlStringEmXMLDocument(ConteudoXML)

                    ' Only a cteProc root is diagnosed further; a bare CTe root that could not be
                    ' deserialized gets this short message without schema details.
                    If xmlDocumento Is Nothing OrElse xmlDocumento.DocumentElement.Name <> "cteProc" Then
                        Throw New ExceptionUAUFiscal("O XML da nota de conhecimento de transporte (CT-e) não está de acordo com a Lei vigente da SEFAZ. Ou o XML é de uma versão superior à versão atual 3.0. Não será possível ler o arquivo.", ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
                    Else
                        ' There is one builder per schema version because ValidarXMLComSchema
                        ' reports failure whenever its builder is non-empty. Sharing one would
                        ' make every later version fail on the earlier version's errors.
                        Dim msgVer300 As New StringBuilder
                        Dim msgVer200 As New StringBuilder
                        Dim msgVer104 As New StringBuilder
                        Dim msgVer103 As New StringBuilder
                        Dim msgVer102 As New StringBuilder
                        Dim msgRetorno As New StringBuilder

                        Dim XMLValidado As Boolean = False

                        ' The five namespace names line up with the five schema files below: the
                        ' first is the XML signature namespace, and the rest are the CT-e
                        ' namespace.
                        Dim [NameSpace]() As String = {"http://www.w3.org/2000/09/xmldsig#", _
                            "http://www.portalfiscal.inf.br/cte", _
                            "http://www.portalfiscal.inf.br/cte", _
                            "http://www.portalfiscal.inf.br/cte", _
                            "http://www.portalfiscal.inf.br/cte"}

                        Dim vArqsValidacao() As String = {CTeArquivos.xmldsig_core_schema_v1_01, _
                                                          CTeArquivos.procCTe_v3_00, _
                                                          CTeArquivos.cteTiposBasico_v3_00, _
                                                          CTeArquivos.consReciCTeTiposBasico_v3_00, _
                                                          CTeArquivos.tiposGeralCTe_v3_00}


                        ' Validando o XML

                        XMLValidado = ValidarXMLComSchema(ConteudoXML, vArqsValidacao, [NameSpace], msgVer300)

                        ' Each older set is tried only if every newer one failed. Example: a 2.00
                        ' document fails 3.00, filling msgVer300, then passes 2.00, and the 1.x
                        ' sets are never checked.
                        If Not XMLValidado Then

                            vArqsValidacao = New String() {CTeArquivos.xmldsig_core_schema_v1_01, _
                                                           CTeArquivos.procCTe_v2_00, _
                                                           CTeArquivos.cteTiposBasico_v2_00, _
                                                           CTeArquivos.consReciCTeTiposBasico_v2_00, _
                                                           CTeArquivos.tiposGeralCTe_v2_00}

                            XMLValidado = ValidarXMLComSchema(ConteudoXML, vArqsValidacao, [NameSpace], msgVer200)

                            If Not XMLValidado Then

                                vArqsValidacao = New String() {CTeArquivos.xmldsig_core_schema_v1_01, _
                                                               CTeArquivos.procCTe_v1_04, _
                                                               CTeArquivos.cteTiposBasico_v1_04, _
                                                               CTeArquivos.consReciCteTiposBasico_v1_04, _
                                                               CTeArquivos.tiposGeralCTe_v1_04}

                                XMLValidado = ValidarXMLComSchema(ConteudoXML, vArqsValidacao, [NameSpace], msgVer104)

                                If Not XMLValidado Then

                                    vArqsValidacao = New String() {CTeArquivos.xmldsig_core_schema_v1_01, _
                                                                   CTeArquivos.procCTe_v1_03, _
                                                                   CTeArquivos.cteTiposBasico_v1_03, _
                                                                   CTeArquivos.consReciCteTiposBasico_v1_03, _
                                                                   CTeArquivos.tiposGeralCTe_v1_03}

                                    XMLValidado = ValidarXMLComSchema(ConteudoXML, vArqsValidacao, [NameSpace], msgVer103)

                                    If Not XMLValidado Then

                                        vArqsValidacao = New String() {CTeArquivos.xmldsig_core_schema_v1_01, _
                                                                       CTeArquivos.procCTe_v1_02, _
                                                                       CTeArquivos.cteTiposBasico_v1_02, _
                                                                       CTeArquivos.consReciCteTiposBasico_v1_01, _
                                                                       CTeArquivos.tiposBasico_v1_02}

                                        XMLValidado = ValidarXMLComSchema(ConteudoXML, vArqsValidacao, [NameSpace], msgVer102)
                                    End If
                                End If
                            End If
                        End If

                        ' A pass under any version means the text is a valid CT-e the classes
                        ' could not load, so only the short message is built. Otherwise all five
                        ' sets were run, and each one's errors are listed.
                        If XMLValidado Then
                            msgRetorno.AppendLine("A nota de conhecimento de transporte (CT-e) informada é válida, mas não foi possível ler o XML dentro do sistema. Verifique o conteúdo do XML ou entre em contato com o suporte.")
                        Else
                            msgRetorno.AppendLine("O XML da nota de conhecimento de transporte (CT-e) não está de acordo com a Lei vigente da SEFAZ. Ou o XML é de uma versão superior à versão atual 3.0. Não será possível ler o arquivo.")
                            msgRetorno.AppendLine("")
                            msgRetorno.AppendLine("A validação feita com a SEFAZ versão 3.0 retornou o seguinte erro:")
                            msgRetorno.AppendLine(msgVer300.ToString)
                            msgRetorno.AppendLine("")
                            msgRetorno.AppendLine("A validação feita com a SEFAZ versão 2.0 retornou o seguinte erro:")
                            msgRetorno.AppendLine(msgVer200.ToString)
                            msgRetorno.AppendLine("")
                            msgRetorno.AppendLine("A validação feita com a SEFAZ versão 1.04 retornou o seguinte erro:")
                            msgRetorno.AppendLine(msgVer104.ToString)
                            msgRetorno.AppendLine("")
                            msgRetorno.AppendLine("A validação feita com a SEFAZ versão 1.03 retornou o seguinte erro:")
                            msgRetorno.AppendLine(msgVer103.ToString)
                            msgRetorno.AppendLine("")
                            msgRetorno.AppendLine("A validação feita com a SEFAZ versão 1.02 retornou o seguinte erro:")
                            msgRetorno.AppendLine(msgVer102.ToString)
                        End If

                        msgRetorno.AppendLine("")
                        ' The cteProc attempt's exception is attached as the inner exception when
                        ' it has a message; in both branches the method ends by throwing.
                        If Not String.IsNullOrEmpty(exceptionDeserializacao.Message) Then
                            msgRetorno.AppendLine("Mensagem complementar:")
                            Throw New ExceptionUAUFiscal(exceptionDeserializacao, msgRetorno.ToString, ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
                        Else
                            Throw New ExceptionUAUFiscal(msgRetorno.ToString, ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
                        End If
                    End If
                End If
            End If
        Catch ex As ExceptionUAUFiscal
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads an NF-e XML string: first as a complete nfeProc, then as a bare NFe wrapped in a new
    ''' nfeProc that carries a key built from its Id. Otherwise it diagnoses the text against the
    ''' 4.00, 3.10 and 2.00 schema sets. As with the CT-e reader, every diagnostic path throws
    ''' ExceptionUAUFiscal, and a malformed string fails in ConverterXmlStringEmXMLDocument before
    ''' validation.
    ''' </summary>
    Public Shared Function DeserializarNFeProcessada(ByVal ConteudoXML As String) As Classes.TNfeProc
        Try
            Dim NFeProc As New Classes.TNfeProc
            Dim serializador As New XMLSerializador
            Dim xmlDocumento As Xml.XmlDocument = Nothing

            Dim exceptionDeserializacao As New Exception
            Dim exceptionDeserializacaoNFe As New Exception

            'Muito importante, pois sem isso vc ficará restrito somente ao namespace da Sefaz. Ex: http://www.portalfiscal.inf.br/nfe
            serializador.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")

            If serializador.Deserializar(ConteudoXML, NFeProc, exceptionDeserializacao) Then
                Return NFeProc
            Else
                ' The text is parsed before the bare NFe attempt because the wrapper below stores
                ' this XmlDocument itself in NFeProc.NFe, not the deserialized TNFe.
                xmlDocumento = ConverterXmlStringEmXMLDocument(ConteudoXML)

                Dim NFe As New Classes.Serializar.TNFe
                'Caso o XML tenha Autorização, a tag NFe terá de vir com essa deserialização acima, pois no processo de autorização toda as informações são colocadas dentro de nfeproc, incluindo as tags de NFe
                If serializador.Deserializar(ConteudoXML, NFe, exceptionDeserializacaoNFe) Then
                    ' The version is set from TVerNFe.Versao4_00 whatever layout the bare NFe
                    ' uses, and its formatting result becomes versaoSpecified.
                    NFeProc.versaoSpecified = NFUtilitarios.FormatarValorNFe(Classes.Serializar.TVerNFe.Versao4_00, "E"c, NFeProc.versao, GetType(Classes.Serializar.TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")
                    ' The access key is infNFe.Id with every non-digit stripped; for an Id made of
                    ' a letter prefix followed by digits, chNFe receives only the digits.
                    NFeProc.protNFe.infProt.chNFeSpecified = NFUtilitarios.FormatarValorNFe(NFUtilitarios.SomenteNumeros(NFe.infNFe.Id), "T"c, NFeProc.protNFe.infProt.chNFe, Nothing, False, 2, -1, -1, "yyyy-MM-dd")
                    ' protNFe and infProt are marked as present only when the key was formatted,
                    ' so a failed key leaves the whole protocol section flagged as absent.
                    NFeProc.protNFeSpecified = NFeProc.protNFe.infProt.chNFeSpecified
                    NFeProc.protNFe.infProtSpecified = NFeProc.protNFe.infProt.chNFeSpecified
                    NFeProc.NFeSpecified = True
                    NFeProc.NFe = xmlDocumento
                    Return NFeProc
                Else
                    ' Diagnosis continues only for an nfeProc or NFe root; any other root, or a
                    ' missing document, gets the short message.
                    If xmlDocumento Is Nothing OrElse (xmlDocumento.DocumentElement.Name <> "nfeProc" AndAlso xmlDocumento.DocumentElement.Name <> "NFe") Then
                        Throw New ExceptionUAUFiscal("O XML da nota fiscal (NF-e) não está de acordo com a Lei vigente da SEFAZ. Ou o XML é de uma versão superior à versão atual pl_008h correspondentes ao modelo da versão 2.00, 2.01 ou 3.01, suportadas pelo sistema. Não será possível ler o arquivo.", ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
                    Else
                        ' msgVer310 and ArqsVer310 receive the 4.00 result, msgVer201 and
                        ' ArqsVer201 the 3.10 result, and msgVer200 and ArqsVer200 the 2.00
                        ' result.
                        Dim msgVer310 As New StringBuilder
                        Dim msgVer201 As New StringBuilder
                        Dim msgVer200 As New StringBuilder
                        Dim msgRetorno As New StringBuilder

                        Dim ArqsVer200 As Boolean = False
                        Dim ArqsVer201 As Boolean = False
                        Dim ArqsVer310 As Boolean = False

                        Dim vNameSpace() As String = {"http://www.w3.org/2000/09/xmldsig#", _
                                                          "http://www.portalfiscal.inf.br/nfe", _
                                                          "http://www.portalfiscal.inf.br/nfe", _
                                                          "http://www.portalfiscal.inf.br/nfe", _
                                                          "http://www.portalfiscal.inf.br/nfe", _
                                                          "http://www.portalfiscal.inf.br/nfe", _
                                                          "http://www.portalfiscal.inf.br/nfe", _
                                                          "http://www.portalfiscal.inf.br/nfe"}

                        ' The 4.00 set comes from the NFeArquivos400 resources and has eight
                        ' files. It adds DFeTiposBasicos to the seven-file layout that the older
                        ' sets take from NFeArquivos.
                        Dim vArquivos() As String = {My.Resources.NFeArquivos400.xmldsig_core_schema_v1_01, _
                                                    My.Resources.NFeArquivos400.tiposBasico_v4_00, _
                                                    My.Resources.NFeArquivos400.leiauteNFe_v4_00, _
                                                    My.Resources.NFeArquivos400.nfe_v4_00, _
                                                    My.Resources.NFeArquivos400.enviNFe_v4_00, _
                                                    My.Resources.NFeArquivos400.consReciNFe_v4_00, _
                                                    My.Resources.NFeArquivos400.procNFe_v4_00, _
                                                    My.Resources.NFeArquivos400.DFeTiposBasicos_v1_00}

                        'Alteração código 007
                        '====================
                        'GLPI: 223
                        'Devido ao HTML Code que tinha que ser alterado, não foi possível separar as versões. Senão teria
                        'que outra codeline para somente para mudar o código dessa alteração, fora os enviar que precisa
                        'de constante na classe NFClasses e lá que faz o controle de enviar versões. Assim melhor seria ficar aqui somente no validador
                        ArqsVer310 = ValidarXMLComSchema(ConteudoXML, vArquivos, vNameSpace, msgVer310)

                        ' The fallback order is 4.00, then 3.10, then 2.00, each tried only if the
                        ' previous one failed. Example: a 3.10 document fails 4.00, filling
                        ' msgVer310, then passes 3.10 so ArqsVer201 becomes True, and 2.00 is
                        ' skipped.
                        If Not ArqsVer310 Then

                            vArquivos = New String() {NFeArquivos.xmldsig_core_schema_v1_01, _
                                                       NFeArquivos.tiposBasico_v3_10, _
                                                       NFeArquivos.leiauteNFe_v3_10, _
                                                       NFeArquivos.nfe_v3_10, _
                                                       NFeArquivos.enviNFe_v3_10, _
                                                       NFeArquivos.consReciNFe_v3_10, _
                                                       NFeArquivos.procNFe_v3_10}

                            ArqsVer201 = ValidarXMLComSchema(ConteudoXML, vArquivos, vNameSpace, msgVer201)

                            If Not ArqsVer201 Then

                                vArquivos = New String() {NFeArquivos.xmldsig_core_schema_v1_01, _
                                                          NFeArquivos.tiposBasico_v1_03, _
                                                          NFeArquivos.leiauteNFe_v2_00, _
                                                          NFeArquivos.nfe_v2_00, _
                                                          NFeArquivos.enviNFe_v2_00, _
                                                          NFeArquivos.consReciNFe_v2_00, _
                                                          NFeArquivos.procNFe_v2_00}

                                ArqsVer200 = ValidarXMLComSchema(ConteudoXML, vArquivos, vNameSpace, msgVer200)

                            End If
                        End If

                        ' Any passing flag means a valid NF-e that could not be loaded. Otherwise
                        ' all three sets were run, and their errors appear under the 4.00, 3.01
                        ' and 2.01 headings in that order.
                        If ArqsVer200 OrElse ArqsVer201 OrElse ArqsVer310 Then
                            msgRetorno.AppendLine("A nota fiscal (NF-e) informada é uma nota fiscal válida, mas não foi possível ler o XML dentro do sistema. Verifique o conteúdo do XML ou entre em contato com o suporte.")
                        Else
                            msgRetorno.AppendLine("O XML da nota fiscal (NF-e) não está de acordo com a Lei vigente da SEFAZ. Ou o XML é de uma versão superior à versão atual PL_009_V4_2016_002_v160 correspondentes ao modelo da versão 2.00, 2.01, 3.01 ou 4.00, suportadas pelo sistema. Não será possível ler o arquivo.")
                            msgRetorno.AppendLine("")
                            msgRetorno.AppendLine("A validação feita com a SEFAZ versão 4.00 retornou o seguinte erro:")
                            msgRetorno.AppendLine(msgVer310.ToString)
                            msgRetorno.AppendLine("")
                            msgRetorno.AppendLine("A validação feita com a SEFAZ versão 3.01 retornou o seguinte erro:")
                            msgRetorno.AppendLine(msgVer201.ToString)
                            msgRetorno.AppendLine("")
                            msgRetorno.AppendLine("A validação feita com a SEFAZ versão 2.01 retornou o seguinte erro:")
                            msgRetorno.AppendLine(msgVer200.ToString)
                        End If

                        msgRetorno.AppendLine("")
                        ' As in the CT-e reader, the nfeProc attempt's exception becomes the inner
                        ' exception when it has a message; either way the method throws.
                        If Not String.IsNullOrEmpty(exceptionDeserializacao.Message) Then
                            msgRetorno.AppendLine("Mensagem complementar:")
                            Throw New ExceptionUAUFiscal(exceptionDeserializacao, msgRetorno.ToString, ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
                        Else
                            Throw New ExceptionUAUFiscal(msgRetorno.ToString, ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
                        End If
                    End If
                End If
            End If
        Catch ex As ExceptionUAUFiscal
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads an XML node as a bare NFe from its outer XML. If that fails, the string overload is
    ''' used to find out why: it throws its diagnostic ExceptionUAUFiscal for text it cannot read,
    ''' and otherwise returns an nfeProc.
    ''' </summary>
    Public Shared Function DeserializarNFeProcessada(ByVal XMLDocumento As Xml.XmlNode) As Classes.Serializar.TNFe
        Try
            Dim NFe As New Classes.Serializar.TNFe
            Dim serializador As New XMLSerializador
            Dim exceptionDeserializacao As New Exception

            'Muito importante, pois sem isso vc ficará restrito somente ao namespace da Sefaz. Ex: http://www.portalfiscal.inf.br/nfe
            serializador.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")

            ' Only the NF-e namespace registered above is mapped, matching what the string
            ' overload uses for the same text.
            If serializador.Deserializar(XMLDocumento.OuterXml, NFe, exceptionDeserializacao) Then
                Return NFe
            Else
                Dim NFeProc As Classes.TNfeProc = ServicosSefaz.DeserializarNFeProcessada(XMLDocumento.OuterXml)
                ' A proc that does contain an NFe means the document is valid but this TNFe
                ' reading failed, which is reported as an error. A proc without NFe content yields
                ' Nothing instead.
                If NFeProc IsNot Nothing AndAlso NFeProc.NFe IsNot Nothing Then
                    Throw New ExceptionUAUFiscal("A NF-e está de acordo com a Lei vigente da SEFAZ. Mas não foi possível fazer a leitura do documento.", ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
                Else
                    Return Nothing
                End If
            End If
        Catch ex As ExceptionUAUFiscal
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Parses a string into an XmlDocument and returns it loaded, or throws. XmlException and
    ''' ExceptionUAUFiscal are both rethrown as ExceptionUAUFiscal, with the original message
    ''' appended after a blank line. Exceptions of other types pass through unchanged.
    ''' </summary>
    Public Shared Function ConverterXmlStringEmXMLDocument(ByVal ConteudoXML As String) As Xml.XmlDocument
        Dim xmlDocumento As New Xml.XmlDocument

        Try
            xmlDocumento.LoadXml(ConteudoXML)
        Catch ex As ExceptionUAUFiscal
            Throw New ExceptionUAUFiscal("Não foi possível carregar o documento XML. O documento não está de acordo com a estrutura W3C de XML aceitável pela Sefaz." & vbNewLine & vbNewLine & ex.Message, ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
        Catch ex As Xml.XmlException
            Throw New ExceptionUAUFiscal("Não foi possível carregar o documento XML. O documento não está de acordo com a estrutura W3C de XML aceitável pela Sefaz." & vbNewLine & vbNewLine & ex.Message, ExceptionUAUFiscal.ExceptionUAU.DeserializarSerializar)
        End Try
        ' Reached only after LoadXml succeeded, so the returned document is never Nothing.
        Return xmlDocumento
    End Function

#End Region

End Class

End Namespace
