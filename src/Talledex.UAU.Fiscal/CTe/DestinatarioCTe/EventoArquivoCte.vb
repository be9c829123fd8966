Imports Talledex.UAU.Fiscal.CTe.Classes
Imports Talledex.UAU.Fiscal.CTe.Classes.Serializar
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports System.Xml
Imports System.Text
Imports Talledex.UAU.Fiscal.Utilitarios

Namespace CTe.DestinatarioCTe

    ''' <summary>
    ''' Hidden from COM clients, so it is usable only from .NET.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class EventoArquivoCte

        ' Para ser serializado
        Private DadosCTeValue As cteProc
        ' Para ser Serializado
        Private DistDfeCte As distDFeIntCTe
#Region "PROPRIEDADES PARA SERIALIZAÇÃO"
#End Region

#Region "DOCUMENTOS DE RETORNO"

        ' Classe de evento para envio do arquivo para a receita
        Private EventoValue As TEnvEventoCTe
        ' Retorno da receita para a classe de envio do evento
        Private retEventoValue As TRetEnvEventoCTe
        ' Arquivo XML de envio de evento
        Private DocumentoEnvioValue As XmlDocument
        ' Ambiente default que será utilizado incialmente ao converter o arquivo novamente em documento
        Private AmbienteUtilizadoValue As Boolean

#End Region

#Region "VALIDADORES"

        ''' <summary>
        ''' Never assigned here, so it stays False.
        ''' </summary>
        Private SchemaArquivoValidoValue As Boolean
        ''' <summary>
        ''' Never assigned here, so it stays Nothing, which MensagensRetorno treats as no schema
        ''' errors.
        ''' </summary>
        Private MensagensValidacaoSchemasValue As String

#End Region

        ''' <summary>
        ''' The order is required. Filling must come before serialization, and signing reads the
        ''' serialized document. If any step fails, the exception propagates and no instance is
        ''' created.
        ''' </summary>
        Public Sub New(ByVal ChaveCTe As String, ByVal CnpjDestinatario As String, ByVal CertificadoDigital As Security.Cryptography.X509Certificates.X509Certificate2, ByVal AmbienteHomologacao As Boolean)

            ' Bare Throw rethrows while keeping the original stack trace.
            Try


                ' Declaração da classe de evento
                EventoValue = New TEnvEventoCTe

                ' No member of this class assigns a return document, so MensagensRetorno reports
                ' that nothing was sent.
                retEventoValue = Nothing

                ' Declaração do ambiente utilizado para envio e verificação de schema
                AmbienteUtilizadoValue = AmbienteHomologacao

                ' Preenchimento da classe
                PreencherClasseEventos(ChaveCTe, CnpjDestinatario)

                ' Serialização da classe para documento
                SerializarClasseEmDocumento()

                ' Assinar documento XML
                AssinarDocumento(CertificadoDigital)

            Catch ex As Exception
                Throw
            End Try

        End Sub

#Region "MÉTODOS DE PREENCHIMENTO DO ARQUIVO"

        ''' <summary>
        ''' The portalfiscal NF-e namespace is registered with an empty prefix, so it becomes the
        ''' default namespace of the output.
        ''' </summary>
        Private Sub SerializarClasseEmDocumento()
            Try

                ' Declaração da classe de serialização
                Dim Serializar As New Comp.Utilitarios.Web.XML.XMLSerializador

                ' Declaração do Name space default do arquivo XML
                Serializar.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")

                ' Serializar eventoValue para um xml em formato string
                SetDocumentoXML(Serializar.Serializar(EventoValue))

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Called after serialization and again after signing. Each call replaces the previous
        ''' document, so the stored document is the signed one.
        ''' </summary>
        Private Sub SetDocumentoXML(ByVal DocumentoString As String)
            Try

                ' Preenchimento do Documento XML para serialização
                DocumentoEnvioValue = New XmlDocument
                ' The string is loaded through a UTF-8 stream, so an encoding declaration in the
                ' XML must agree with UTF-8.
                DocumentoEnvioValue.Load(NFUtilitarios.ConverterStringParaMemoryStream(DocumentoString, "UTF8"))

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "PROPRIEDADES DE PREENCHIMENTO"

        ''' <summary>
        ''' The enum value is converted with CInt when filling versao, so the underlying integer is
        ''' written, not the text of the name.
        ''' </summary>
        Private ReadOnly Property VersaoArquivo() As TVerDistDFe
            Get
                ' Versão do arquivo de envio de notas
                Return TVerDistDFe.Versao1_00
            End Get
        End Property

        ''' <summary>
        ''' True selects Homologacao_2, False selects Producao_1. The same value feeds tpAmb in the
        ''' event.
        ''' </summary>
        Public ReadOnly Property AmbienteUtilizado() As TAmb
            Get
                ' Ambiente de trabalho do arquivo
                If AmbienteUtilizadoValue Then
                    Return TAmb.Homologacao_2
                Else
                    Return TAmb.Producao_1
                End If
            End Get
        End Property

#End Region

#Region "MÉTODOS PARA PREENCHIMENTO (PARA ARQUIVO DE EVENTO)"

        Private Sub PreencherClasseEventos(ByVal ChaveCTe As String, ByVal CnpjDestinatario As String)
            Try

                ' Versão do arquivo
                EventoValue.versao = CInt(VersaoArquivo)

                ' Lote de envio do arquivo
                EventoValue.idLote = 1

                ' Item do evento
                Dim ItemDoEvento As New TEventoCTe
                ' Id is built from tpEvento and nSeqEvento, so both must be filled before it. The
                ' layout is "ID", the numeric event type, the key, then the sequence padded to two
                ' digits (for example, "1" becomes "01").
                With ItemDoEvento

                    .versaoSpecified = NFUtilitarios.FormatarValorNFe(TVerNFe.Versao1_00, "E"c, .versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")

                    ' InfEvento - Informações do evento
                    With .infEvento

                        ' Cnpj de quem está concedendo a liberação da nota fiscal
                        .CpfCnpjSpecified = NFUtilitarios.FormatarValorNFe(CnpjDestinatario, "M"c, .CpfCnpj, Nothing, False, 2, 14, -1, "yyyy-MM-dd")

                        ' Tipo de documento Cnpj / cpf
                        .CpfCnpjElementName = ItemChoiceTypeCTe.CNPJ

                        ' Ambiente que deve acontecer o procesamento da manifestação
                        .tpAmbSpecified = NFUtilitarios.FormatarValorNFe(AmbienteUtilizado, "E"c, .tpAmb, GetType(TAmb), False, 2, -1, -1, "yyyy-MM-dd")

                        ' Primeira manifestação
                        .nSeqEventoSpecified = NFUtilitarios.FormatarValorNFe("1", "T"c, .nSeqEvento, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

                        ' Tipo de evento. Nesta implementação utiliza somente o tipo evento confirmação da operação
                        .tpEventoSpecified = NFUtilitarios.FormatarValorNFe(TEventoInfEventoTpEvento.ConfirmacaoDaOperacao, "E"c, .tpEvento, GetType(TEventoInfEventoTpEvento), False, 2, -1, -1, "yyyy-MM-dd")

                        ' codigo do orgão
                        .cOrgaoSpecified = NFUtilitarios.FormatarValorNFe(TCOrgaoIBGE.Item91, "E"c, .cOrgao, GetType(TCOrgaoIBGE), False, 2, -1, -1, "yyyy-MM-dd")

                        ' Chave da nota que está se tentando manifestar sobre a pessoa
                        .IdSpecified = NFUtilitarios.FormatarValorNFe("ID" & CInt(.tpEvento) & ChaveCTe & .nSeqEvento.PadLeft(2, "0"c), "T"c, .Id, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

                        ' InfEvento - DetEvento
                        With .detEvento

                            ' Versão do arquivo
                            .versaoSpecified = NFUtilitarios.FormatarValorNFe(TVerNFe.Versao1_00, "E"c, .versao, GetType(TVerNFe), False, 2, -1, -1, "yyyy-MM-dd")

                        End With
                        ' Fim do DetEvento

                        .detEventoSpecified = True

                        ' Data e hora do evento
                        Dim DataHoraDoEvento As Date = Date.Now.AddHours(-3)
                        ' The date is shifted three hours back, and the next statement rewrites
                        ' only a trailing negative offset written as -hh:mm to -03:00. A positive
                        ' offset or one in another form is left untouched.
                        .dhEventoSpecified = NFUtilitarios.FormatarValorNFe(DataHoraDoEvento, "U"c, .dhEvento, Nothing, False, 2, -1, -1, "yyyy-MM-dd")

                        ' Alterado em 06.08.2014 - VERSÃO 1.0.0 da Nf-e
                        .dhEvento = System.Text.RegularExpressions.Regex.Replace(.dhEvento, "(\-\d{2}\:\d{2})$", "-03:00")

                    End With
                    ' infEvento

                    .infEventoSpecified = True
                End With
                ' Evento

                ' Seta o item de evento no XML da variável
                EventoValue.evento = New TEventoCTe() {ItemDoEvento}

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "MÉTODO DE ASSINATURA DO ARQUIVO"

        ''' <summary>
        ''' The signer reads the current document, so serialization must have run first. Only the
        ''' "evento" element is signed, referencing infEvento through its "Id" attribute, so Id must
        ''' already be set.
        ''' </summary>
        Private Sub AssinarDocumento(ByVal CertificadoDigital As Security.Cryptography.X509Certificates.X509Certificate2)
            Try

                ' Objeto que fará a assinatura do arquivo
                Dim Assinador As New Comp.Utilitarios.Web.XML.XMLAssinador

                ' Elementos que serão assinados
                Dim ArquivoAssinado As String = Assinador.AssinarElementos(DocumentoEnvioValue.OuterXml, CertificadoDigital, "evento", "infEvento", "Id")

                ' Documento de envio do evento
                SetDocumentoXML(ArquivoAssinado)

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region


        ' Apresentação de mensagens para o usuário do arquivo
        Public Function MensagensRetorno() As String
            Try

                Dim MensagensString As New StringBuilder

                MensagensString.AppendFormat("------------  FOI REALIZADO O SERVIÇO DE LIBERAÇÃO DA CT-e PARA REALIZAR O DOWNLOAD COM O SEGUINTE RESULTADO  ------------{0}", "" & ControlChars.NewLine & "")
                MensagensString.AppendFormat("   DATA/HORA: {0}{1}", Date.Now.ToString("dd/MM/yyyy HH:mm"), "" & ControlChars.NewLine & "")
                MensagensString.AppendFormat("{0}", "" & ControlChars.NewLine & "")

                ' In Visual Basic, Nothing compares equal to "", so an unassigned validation
                ' message counts as empty. With no return document, only the header and the "not
                ' sent" line are produced.
                If MensagensValidacaoSchemasValue = "" AndAlso retEventoValue Is Nothing Then
                    MensagensString.AppendFormat("   Não existe erros de schema no arquivo. Não foi realizado o envio do arquivo para a receita federal.")
                    Return MensagensString.ToString
                End If

                ' Validação dos schemas
                If MensagensValidacaoSchemasValue <> "" Then
                    MensagensString.Append(MensagensValidacaoSchemasValue)
                    MensagensString.Append("-"c, 100).Append(vbCrLf)
                End If

                If retEventoValue IsNot Nothing Then

                    ' Resultados
                    MensagensString.AppendFormat("   Resultado Principal: {0} - {1},{2}", retEventoValue.cStat, retEventoValue.xMotivo, "" & ControlChars.NewLine & "")

                    ' The items are read only when the Specified flag is set. Each item adds three
                    ' lines: key, result and protocol.
                    If retEventoValue.retEventoSpecified Then
                        For i As Integer = 0 To retEventoValue.retEvento.Length - 1
                            MensagensString.AppendFormat("      CT-e - Chave: {0}{1}", retEventoValue.retEvento(i).infEvento.chCTe, "" & ControlChars.NewLine & "")
                            MensagensString.AppendFormat("      Resultado: {0} - {1}{2}", retEventoValue.retEvento(i).infEvento.cStat, retEventoValue.retEvento(i).infEvento.xMotivo, "" & ControlChars.NewLine & "")
                            MensagensString.AppendFormat("      Protocolo: {0}{1}", retEventoValue.retEvento(i).infEvento.nProt, "" & ControlChars.NewLine & "")
                        Next
                    End If
                End If

                Return MensagensString.ToString

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
