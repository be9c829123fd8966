' Queries the outcome of a previously submitted manifest by its receipt, filling in the same hooks
' of the ServicoMDFeConsulta base class as the protocol consultation. It uses the return-reception
' web service and a receipt event, and deserializes the reply into TRetConsReciMDFe. The reply
' mapping has two levels: when the batch-level status is 104, the authorization result comes from
' the per-manifest protocol inside protMDFe. Otherwise it comes from the batch-level status.
' Validation uses the receipt-consultation schemas instead of the status ones.
Namespace MDFe.Servicos.Consulta

    Public Class ServicoMDFeConsultaRetornoRecepcao : Inherits ServicoMDFeConsulta

        Public Sub New(SistemaEmHomologacao As Boolean)
            MyBase.New(SistemaEmHomologacao, Enumeradores.ServicosMDFe.ConsultarRecibo, Enumeradores.TipoComunicacao.RetornoRecepcao)
        End Sub

        Public Overrides Function InstanciarTransmissao() As ClassesEventos.Modelo.EventoMDFe
            Return New ConsultaRecibo()
        End Function

        Public Overrides Function InstanciarRequisicao() As Web.Services.Protocols.SoapHttpClientProtocol

            Dim WS As New WsMDFeRetRecepcao.MDFeRetRecepcao
            WS.mdfeCabecMsgValue = New WsMDFeRetRecepcao.mdfeCabecMsg
            ' As in the protocol consultation, the header depends on InstanciaTransmissao having
            ' been assigned from InstanciarTransmissao first.
            WS.mdfeCabecMsgValue.cUF = InstanciaTransmissao.InfoManifesto.CodigoOrgaoRecepcao_me
            WS.mdfeCabecMsgValue.versaoDados = InstanciaTransmissao.xx.versao
            Return WS

        End Function

        Public Overrides Function RequisitarConsulta(ByVal ws As Web.Services.Protocols.SoapHttpClientProtocol) As Xml.XmlElement
            'tiposGeralMDFe_v3_00.xsd
            'retConsReciMDFe_v3_00.xsd
            'xmldsig-core-schema_v1.01.xsd
            'consReciMDFeTiposBasico_v3_00.xsd

            Return DirectCast(ws, WsMDFeRetRecepcao.MDFeRetRecepcao).mdfeRetRecepcao(InstanciaTransmissao.DocumentoXML)

        End Function

        Public Overrides Function CriarRetornoConsulta() As Object

            Return New Comunicacao.Classes.v3_0_0.ConsultaManifesto.TRetConsReciMDFe

        End Function

        ''' <summary>
        ''' Late-bound over an Object reply. Data is taken from protMDFe whenever that element
        ''' exists, independent of the status branch below.
        ''' </summary>
        Public Overrides Function AnalisarRetornoConsulta(ByVal retornoConsulta As Object) As RetornoConsulta

            Dim aRet As RetornoConsulta = New RetornoConsulta

            If retornoConsulta.protMDFe IsNot Nothing Then
                aRet.Data = retornoConsulta.protMDFe.infProt.dhRecbto
            End If

            ' Example: an outer cStat of 104 with an inner cStat of 100 yields Autorizado true and
            ' the inner nProt. An inner code such as 204 yields false with that inner code and
            ' reason.
            If retornoConsulta.cStat = 104 Then
                Dim infProt As Comunicacao.Classes.v3_0_0.ConsultaManifesto.TProtMDFeInfProt = retornoConsulta.protMDFe.infProt

                aRet.Autorizado = infProt.cStat = 100 'Autorizado
                aRet.CodStatus = infProt.cStat
                aRet.Motivo = infProt.xMotivo
                aRet.ProtocoloAutorizacao = infProt.nProt
            Else
                ' Without a per-manifest protocol, the batch status and reason are reported as is.
                ' ProtocoloAutorizacao is left at the default of a new RetornoConsulta.
                aRet.Autorizado = False
                aRet.CodStatus = retornoConsulta.cStat
                aRet.Motivo = retornoConsulta.xMotivo
            End If

            Return aRet
        End Function

        Public Overrides Function ValidarXMLComSchema() As Boolean

            ' Paired by position with targetNameSpaces: the signature schema first, then three
            ' schemas in the transmission namespace.
            Dim listArqSchemaName As Object = New String() {MDFeArquivos.xmldsig_core_schema_v1_01, MDFeArquivos.tiposGeralMDFe_v3_00, MDFeArquivos.consReciMDFeTiposBasico_v3_00, MDFeArquivos.consReciMDFe_v3_00}
            Dim targetNameSpaces As Object = New String() {"http://www.w3.org/2000/09/xmldsig#", NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, NomeNameSpaceTransmissao}
            Dim listMsgErro As New System.Text.StringBuilder
            Dim xmlNFeString As String

            xmlNFeString = InstanciaTransmissao.DocumentoXML.OuterXml

            If Not NFe.ServicosSefaz.ValidarXMLComSchema(xmlNFeString, listArqSchemaName, targetNameSpaces, listMsgErro) Then
                ReportarFalhaValidacao(xmlNFeString, listMsgErro)
                Return False
            End If

            Return True

        End Function

    End Class

End Namespace
