' Builds, signs and schema-checks the XML request that confirms the operation for one NF-e, then
' reads the service's response and reports on it. The constructor does all the sending-side work
' in a fixed order: it fills the event object, serializes it into DocumentoEnvioValue, signs that
' document and validates the signed result. The caller sends DocumentoEnvio, then hands the reply
' to DocumentoRetorno. MensagensRetorno and RealizouEventoComSucesso read the schema messages and
' the parsed reply that these steps leave in the fields.
Imports System.Xml
Imports System.Security.Cryptography.X509Certificates

Imports System.Text
Imports System.Text.RegularExpressions

Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Destinatario

    ''' <summary>
    ''' The class is hidden from COM clients, so it is only usable from .NET code.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class EventoArquivo

      Private DocumentoEnvioValue As XmlDocument
      ''' <summary>
      ''' Created empty with the object and filled by PreencherClasseEventos; it is the source for
      ''' the serialized request.
      ''' </summary>
      Private EventoValue As TEnvEvento = New TEnvEvento
      ''' <summary>
      ''' Stays Nothing until DocumentoRetorno is assigned; MensagensRetorno treats Nothing as "no
      ''' reply received".
      ''' </summary>
      Private retEventoValue As TRetEnvEvento = Nothing
      Private AmbienteUtilizadoValue As Boolean
      Private SchemaArquivoValidoValue As Boolean
      Private MensagensValidacaoSchemasValue As String

      ''' <summary>
      ''' The step order matters: the sign step reads the document the serialize step loads, and
      ''' validation runs on the signed text because the schema set includes the signature schema.
      ''' </summary>
      Public Sub New(ByVal ChaveNfe As String, ByVal CnpjDestinatario As String, ByVal CertificadoDigital As X509Certificate2, ByVal AmbienteHomologacao As Boolean)
        Try
          ' Must be set before PreencherClasseEventos, which reads it through AmbienteUtilizado to
          ' fill tpAmb.
          AmbienteUtilizadoValue = AmbienteHomologacao

          PreencherClasseEventos(ChaveNfe, CnpjDestinatario)

          SerializarClasseEmDocumento()

          AssinarDocumento(CertificadoDigital)

          VerificaSchemaArquivoValido()

        Catch ex As Exception
          Throw
        End Try
      End Sub

      ''' <summary>
      ''' Each FormatarValorNFe call receives a target field of the event, and its Boolean result
      ''' sets the matching Specified flag that controls whether the element is serialized.
      ''' </summary>
      Private Sub PreencherClasseEventos(ByVal ChaveNFe As String, ByVal CnpjDestinatario As String)
        Try
          EventoValue.versao = VersaoArquivo
          ' The envelope always carries lot number 1 with a single event.
          EventoValue.idLote = 1

          Dim infEvento As New TEvento


          infEvento.versaoSpecified = FormatarValorNFe(TVerNFe.Versao1_00, NFTipoCampo.Tabela, infEvento.versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")


          infEvento.infEvento.chNFeSpecified = FormatarValorNFe(ChaveNFe, NFTipoCampo.Texto, infEvento.infEvento.chNFe, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

          ' The 14 passed here is the length argument used for the CNPJ field.
          infEvento.infEvento.CpfCnpjSpecified = FormatarValorNFe(CnpjDestinatario, NFTipoCampo.Mascara, infEvento.infEvento.CpfCnpj, Nothing, False, 2, 14, -1, "yyyy-MM-dd")

          ' Tells the serializer to write the CpfCnpj value as a CNPJ element.
          infEvento.infEvento.CpfCnpjElementName = ItemChoiceType.CNPJ

          infEvento.infEvento.tpAmbSpecified = FormatarValorNFe(AmbienteUtilizado, NFTipoCampo.Tabela, infEvento.infEvento.tpAmb, GetType(TAmb), False, 2, -1, -1, "yyyy-MM-dd")

          infEvento.infEvento.nSeqEventoSpecified = FormatarValorNFe("1", NFTipoCampo.Texto, infEvento.infEvento.nSeqEvento, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

          infEvento.infEvento.tpEventoSpecified = FormatarValorNFe(TEventoInfEventoTpEvento.ConfirmacaoDaOperacao, NFTipoCampo.Tabela, infEvento.infEvento.tpEvento, GetType(TEventoInfEventoTpEvento), False, 2, -1, -1, "yyyy-MM-dd")

          infEvento.infEvento.verEventoSpecified = FormatarValorNFe(VersaoArquivo, NFTipoCampo.Tabela, infEvento.infEvento.verEvento, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")
          infEvento.infEvento.cOrgaoSpecified = FormatarValorNFe(TCOrgaoIBGE.Item91, NFTipoCampo.Tabela, infEvento.infEvento.cOrgao, GetType(TCOrgaoIBGE), False, 2, -1, -1, "yyyy-MM-dd")
          ' Relies on tpEvento and nSeqEvento having been filled by the earlier calls. The
          ' sequence "1" is padded to "01", so the Id is "ID" + event type + access key + "01".
          infEvento.infEvento.IdSpecified = FormatarValorNFe("ID" & infEvento.infEvento.tpEvento & ChaveNFe & infEvento.infEvento.nSeqEvento.PadLeft(2, "0"c), NFTipoCampo.Texto, infEvento.infEvento.Id, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

          infEvento.infEvento.detEvento.descEventoSpecified = FormatarValorNFe(TEventoInfEventoDetEventoDescEvento.ConfirmacaodaOperacao, NFTipoCampo.Tabela, infEvento.infEvento.detEvento.descEvento, GetType(TEventoInfEventoDetEventoDescEvento), False, 2, -1, -1, "yyyy-MM-dd")

          infEvento.infEvento.detEvento.versaoSpecified = FormatarValorNFe(TVerNFe.Versao1_00, NFTipoCampo.Tabela, infEvento.infEvento.detEvento.versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")
          ' No justification element is emitted for this event.
          infEvento.infEvento.detEvento.xJustSpecified = False

          infEvento.infEvento.detEventoSpecified = True

          Dim DataHoraPrevisao As DateTime = DateTime.Now.AddHours(-3) 'ALTERAÇÃO PARA CORREÇÃO DO HORÁRIO DE ENVIO DAS NFES...O SERVIDOR FISCAL ESTÁ COM HORÁRIO "ATRAZADO"
          infEvento.infEvento.dhEventoSpecified = FormatarValorNFe(DataHoraPrevisao, NFTipoCampo.DataHoraUTC, infEvento.infEvento.dhEvento, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

          ' Replaces only a trailing negative offset: a value ending in "-02:00" ends in "-03:00"
          ' afterwards, while one ending in "+01:00" does not match and is left as is.
          infEvento.infEvento.dhEvento = Regex.Replace(infEvento.infEvento.dhEvento, "(\-\d{2}\:\d{2})$", "-03:00")

          infEvento.infEventoSpecified = True

          ' The envelope holds exactly one event.
          EventoValue.evento = {infEvento}

        Catch ex As Exception
          Throw
        End Try
      End Sub

      Private Sub SerializarClasseEmDocumento()
        Try
          Dim serial As New XMLSerializador

          ' Registers the fiscal namespace with an empty prefix, so the elements are written in
          ' the default namespace.
          serial.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")

          SetDocumentoXML(serial.Serializar(EventoValue))
        Catch ex As Exception
          Throw
        End Try
      End Sub

      ''' <summary>
      ''' Replaces DocumentoEnvioValue with a new document each time; both serialization and signing
      ''' go through here.
      ''' </summary>
      Private Sub SetDocumentoXML(ByVal DocumentoString As String)
        Try
          DocumentoEnvioValue = New XmlDocument
          DocumentoEnvioValue.Load(ConverterStringParaMemoryStream(DocumentoString, "UTF8"))
        Catch ex As Exception
          Throw
        End Try
      End Sub

      Private Sub AssinarDocumento(ByVal CertificadoDigital As X509Certificate2)
        Try
          Dim xmlAssinado As String
          Dim XMLAssinador As New XMLAssinador
          ' Passes the element names evento and infEvento and the attribute Id to the signer; the
          ' returned signed text becomes the new DocumentoEnvioValue.
          xmlAssinado = XMLAssinador.AssinarElementos(DocumentoEnvioValue.OuterXml, CertificadoDigital, "evento", "infEvento", "Id")
          SetDocumentoXML(xmlAssinado)
        Catch ex As Exception
          Throw
        End Try
      End Sub

      Public ReadOnly Property SchemaArquivoValido() As Boolean
        Get
          Return SchemaArquivoValidoValue
        End Get
      End Property
      Private Sub VerificaSchemaArquivoValido()
        Try
          Dim wsErrosValidacao As XMLValidador
          wsErrosValidacao = New XMLValidador
          ' The messages are cleared first, so they only hold errors from this validation.
          MensagensValidacaoSchemasValue = ""
          ' ArquivosSchemas and NameSpaceSchemas are parallel arrays matched by index; both have
          ' four entries, and the last schema pairs with the xmldsig namespace.
          If wsErrosValidacao.ValidarXML(DocumentoEnvioValue.OuterXml, ArquivosSchemas, NameSpaceSchemas) Then
            SchemaArquivoValidoValue = True
          Else
            ' Each error is followed by a blank line.
            For i As Integer = 0 To wsErrosValidacao.ErrosValidacaoCount - 1
              MensagensValidacaoSchemasValue &= wsErrosValidacao.Erros(i) & vbNewLine & vbNewLine
            Next
            SchemaArquivoValidoValue = False
          End If
        Catch ex As Exception
          Throw
        End Try
      End Sub

      ''' <summary>
      ''' True (homologation) maps to Homologacao_2; False maps to Producao_1.
      ''' </summary>
      Public Overloads ReadOnly Property AmbienteUtilizado() As Serializar.TAmb
        Get
          Dim Retorno As Serializar.TAmb

          If AmbienteUtilizadoValue Then
            Retorno = Serializar.TAmb.Homologacao_2
          Else
            Retorno = Serializar.TAmb.Producao_1
          End If

          Return Retorno
        End Get
      End Property
      Public Overloads ReadOnly Property DocumentoEnvio() As XmlNode
        Get
          Return DocumentoEnvioValue
        End Get
      End Property
      Public WriteOnly Property DocumentoRetorno() As XmlNode
        Set(ByVal Value As XmlNode)
          Try
            ' retEventoValue is replaced before deserializing, so after a failed attempt it holds
            ' a fresh object rather than Nothing.
            retEventoValue = New Classes.TRetEnvEvento
            Dim serial As New XMLSerializador
            Dim erro As New Exception

            serial.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")

            ' On failure, the exception filled in by Deserializar is thrown; on success,
            ' DeserializarRetEvento processes the nested results.
            If Not serial.Deserializar(Value.OuterXml, retEventoValue, erro) Then
              Throw erro
            Else
              retEventoValue.DeserializarRetEvento()
            End If
          Catch ex As Exception
            Throw
          End Try
        End Set
      End Property


      ''' <summary>
      ''' The same version is used for the envelope version and for verEvento.
      ''' </summary>
      Private ReadOnly Property VersaoArquivo() As TVerNFe
        Get
          Return TVerNFe.Versao1_00
        End Get
      End Property

      Private ReadOnly Property ArquivosSchemas() As String()
        Get
          Return {NFeArquivos.envConfRecebto_v1_00,
                  NFeArquivos.leiauteConfRecebto_v1_00,
                  NFeArquivos.tiposBasico_v1_03,
                  NFeArquivos.xmldsig_core_schema_v1_01}
        End Get
      End Property

      Private ReadOnly Property NameSpaceSchemas() As String()
        Get
          Return {"http://www.portalfiscal.inf.br/nfe",
                  "http://www.portalfiscal.inf.br/nfe",
                  "http://www.portalfiscal.inf.br/nfe",
                  "http://www.w3.org/2000/09/xmldsig#"}
        End Get
      End Property

      Public Function MensagensRetorno() As String
        Try
          Dim rstRetorno As New System.Text.StringBuilder

          rstRetorno.AppendFormat("------------  FOI REALIZADO O SERVIÇO DE LIBERAÇÃO DA NF-E PARA REALIZAR O DOWNLOAD COM O SEGUINTE RESULTADO  ------------{0}", vbNewLine)

          ' The timestamp is the moment the report is built, not the event time.
          rstRetorno.AppendFormat("   DATA/HORA: {0}{1}", DateTime.Now.ToString("dd/MM/yyyy HH:mm"), vbNewLine)
          rstRetorno.AppendFormat("{0}", vbNewLine)

          ' No schema errors and no reply means the request was valid but no response was
          ' processed, and only this notice is returned.
          If MensagensValidacaoSchemasValue = "" AndAlso retEventoValue Is Nothing Then
            rstRetorno.AppendFormat("   Não existe erros de schema no arquivo. Não foi realizado o envio do arquivo para a receita federal.")

            Return rstRetorno.ToString
          End If

          ' The schema errors and the reply results are not exclusive; when both exist, a 100-dash
          ' line separates them.
          If MensagensValidacaoSchemasValue <> "" Then
            rstRetorno.Append(MensagensValidacaoSchemasValue)
            rstRetorno.Append("-"c, 100).Append(vbNewLine)
          End If

          If Not retEventoValue Is Nothing Then
            rstRetorno.AppendFormat("   Resultado Principal: {0} - {1},{2}", retEventoValue.cStat, retEventoValue.xMotivo, vbNewLine)
            If retEventoValue.retEventoSpecified Then
              For i As Integer = 0 To retEventoValue.retEvento.Length - 1
                rstRetorno.AppendFormat("      NF-e - Chave: {0}{1}", retEventoValue.retEvento(i).infEvento.chNFe, vbNewLine)
                rstRetorno.AppendFormat("      Resultado: {0} - {1}{2}", retEventoValue.retEvento(i).infEvento.cStat, retEventoValue.retEvento(i).infEvento.xMotivo, vbNewLine)
                rstRetorno.AppendFormat("      Protocolo: {0}{1}", retEventoValue.retEvento(i).infEvento.nProt, vbNewLine)
              Next
            End If
          End If

          Return rstRetorno.ToString
        Catch ex As Exception
          Throw
        End Try
      End Function

      Public Function RealizouEventoComSucesso() As Boolean
        ' Needs DocumentoRetorno to have been set first. Both the top-level cStat and the first
        ' event's cStat must appear in the listed codes. The list starts with a space, so a match
        ' is found at index 1 or later: "135" is at index 5, and only a miss gives -1.
        Return (retEventoValue.retEventoSpecified AndAlso (" 128 135 136 137 138 139 140 ").IndexOf(retEventoValue.cStat) > 0 AndAlso (" 128 135 136 137 138 139 140 ").IndexOf(retEventoValue.retEvento(0).infEvento.cStat) > 0)
      End Function

    End Class

End Namespace
