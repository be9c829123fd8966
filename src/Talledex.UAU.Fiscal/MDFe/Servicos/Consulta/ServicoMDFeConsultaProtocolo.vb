' Queries the SEFAZ status of a manifest by protocol, supplying the pieces the ServicoMDFeConsulta
' base class needs. Those pieces are the ConsultaProtocolo event to send, a SOAP client whose
' header carries the receiving body's state code and data version, the consultation call, an empty
' TRetConsSitMDFe to receive the reply, and a mapping of that reply into a RetornoConsulta. Schema
' validation checks the outgoing XML against the signature schema and three status-consultation
' schemas.
Namespace MDFe.Servicos.Consulta
    Public Class ServicoMDFeConsultaProtocolo : Inherits ServicoMDFeConsulta

#Region "Construtores"

        ''' <summary>
        ''' Only the homologation flag varies per instance; the service and communication kinds are
        ''' fixed for protocol consultation.
        ''' </summary>
        Public Sub New(ByVal SistemaEmHomologacao As Boolean)
            MyBase.New(SistemaEmHomologacao, Enumeradores.ServicosMDFe.ConsultarProtocolo, Enumeradores.TipoComunicacao.ConsultaProtocolo)
        End Sub

#End Region

        Public Overrides Function InstanciarTransmissao() As ClassesEventos.Modelo.EventoMDFe
            Return New ConsultaProtocolo
        End Function

        ''' <summary>
        ''' The header is read from InstanciaTransmissao, so the event from InstanciarTransmissao
        ''' must already be assigned and filled in with InfoManifesto and xx before this runs.
        ''' </summary>
        Public Overrides Function InstanciarRequisicao() As Web.Services.Protocols.SoapHttpClientProtocol
            Dim WS As New WsMDFeConsulta.MDFeConsulta
            WS.mdfeCabecMsgValue = New WsMDFeConsulta.mdfeCabecMsg
            WS.mdfeCabecMsgValue.cUF = InstanciaTransmissao.InfoManifesto.CodigoOrgaoRecepcao_me
            WS.mdfeCabecMsgValue.versaoDados = InstanciaTransmissao.xx.versao
            Return WS
        End Function

        Public Overrides Function RequisitarConsulta(ByVal ws As Web.Services.Protocols.SoapHttpClientProtocol) As Xml.XmlElement
            ' DirectCast throws InvalidCastException unless ws is the MDFeConsulta client built by
            ' InstanciarRequisicao.
            Return DirectCast(ws, WsMDFeConsulta.MDFeConsulta).mdfeConsultaMDF(InstanciaTransmissao.DocumentoXML)
        End Function

        Public Overrides Function CriarRetornoConsulta() As Object
            Return New Comunicacao.Classes.v3_0_0.ConsultaSituacao.RetornoConsulta.TRetConsSitMDFe
        End Function

        ''' <summary>
        ''' retornoConsulta is typed Object, so every member access here is late-bound and a missing
        ''' member fails only at run time. Autorizado is true only for cStat 100. Any other code,
        ''' such as 101, still copies nProt, xMotivo and dhRegEvento unchanged.
        ''' </summary>
        Public Overrides Function AnalisarRetornoConsulta(ByVal retornoConsulta As Object) As RetornoConsulta
            Return New RetornoConsulta() With {
                .Autorizado = (retornoConsulta.cStat = 100),
                .ProtocoloAutorizacao = retornoConsulta.nProt,
                .CodStatus = retornoConsulta.cStat,
                .Motivo = retornoConsulta.xMotivo,
                .Data = retornoConsulta.dhRegEvento
                }
        End Function

        Public Overrides Function ValidarXMLComSchema() As Boolean
            ' The schema and namespace arrays are paired by position. The first schema goes with
            ' the xmldsig namespace and the other three with the transmission namespace, so
            ' editing one array without the other misaligns them.
            Dim listArqSchemaName As Object = New String() {MDFeArquivos.xmldsig_core_schema_v1_01, MDFeArquivos.tiposGeralMDFe_v3_00, MDFeArquivos.consSitMDFeTiposBasico_v3_00, MDFeArquivos.consSitMDFe_v3_00}
            Dim targetNameSpaces As Object = New String() {"http://www.w3.org/2000/09/xmldsig#", NomeNameSpaceTransmissao, NomeNameSpaceTransmissao, NomeNameSpaceTransmissao}
            Dim listMsgErro As New System.Text.StringBuilder
            Dim xmlNFeString As String

            xmlNFeString = InstanciaTransmissao.DocumentoXML.OuterXml

            If Not NFe.ServicosSefaz.ValidarXMLComSchema(xmlNFeString, listArqSchemaName, targetNameSpaces, listMsgErro) Then
                ' The collected validation errors are reported together with the exact XML string
                ' that was checked.
                ReportarFalhaValidacao(xmlNFeString, listMsgErro)
                Return False
            End If

            Return True
        End Function

    End Class

End Namespace
