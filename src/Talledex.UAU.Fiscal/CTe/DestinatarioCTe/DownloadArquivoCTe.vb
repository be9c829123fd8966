' Builds a CT-e distribution request for one company, validates it against the distribution
' schemas, parses the SEFAZ reply and stores the returned CT-e documents. The constructor fills a
' distDFeIntCTe with CNPJ, environment, state and last stored NSU, serializes it to
' DocumentoEnvio, then validates that XML. After the caller sends DocumentoEnvio, it assigns the
' reply to DocumentoRetorno, which fills RetDistDFeInt. RealizouDownloadCTe, GravarArquivoReceita,
' GravarXMLEmpFiscal and MensagensRetorno all read that shared field. A GerCTe instance supplies
' the last NSU, and it also looks up and inserts stored CT-e records.
Imports Talledex.UAU.Fiscal.NFe.Classes
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports System.Xml

Namespace CTe.DestinatarioCTe
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class DownloadArquivoCTe
        Private DadosCTeValue As Classes.Serializar.cteProc
        Private DistDfeCte As Classes.distDFeIntCTe
        Private RetDistDFeInt As Classes.retDistDFeIntCTe

        Private DocumentoEnvioValue As XmlDocument
        Private AmbienteUtilizadoValue As Boolean
        Private SchemaArquivoValidoValue As Boolean
        Private CodigoEmpresaValue As Integer
        ''' <summary>
        ''' One repository helper per instance. It is used both to read the starting NSU and to look
        ''' up and insert records.
        ''' </summary>
        Private GerenciadoraCTe As New GerCTe


        ''' <summary>
        ''' Empty when the request passed validation. Otherwise it holds each schema error followed
        ''' by a blank line.
        ''' </summary>
        Private MensagensValidacaoSchemasValue As String


        ''' <summary>
        ''' The order matters. PreencherClasseEventos reads AmbienteUtilizadoValue, which is set
        ''' just before, and validation reads the document that serialization produces.
        ''' </summary>
        Public Sub New(ByVal CnpjDestinatario As String, ByVal SistemaHomologacao As Boolean, ByVal CodigoIBGEEstado As TCodUfIBGE, ByVal codigoEmpresa As Integer)
            Try
                DadosCTeValue = Nothing

                CodigoEmpresaValue = codigoEmpresa
                AmbienteUtilizadoValue = SistemaHomologacao

                DistDfeCte = New Classes.distDFeIntCTe

                PreencherClasseEventos(CnpjDestinatario, CodigoIBGEEstado)
                SerializarClasseEmDocumento()
                VerificaSchemaArquivoValido()
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Only the distNSU choice is sent: with consNSUSpecified False and distNSUSpecified True,
        ''' XmlSerializer omits consNSU and writes distNSU.
        ''' </summary>
        Private Sub PreencherClasseEventos(ByVal CnpjDestinatario As String, ByVal CodigoIBGEEstado As TCodUfIBGE)
            Try
                DistDfeCte.versao = VersaoArquivo
                DistDfeCte.CpfCnpj = CnpjDestinatario
                DistDfeCte.CpfCnpjElementName = Serializar.ItemChoiceTypeCNPJCPFCTe.CNPJ
                DistDfeCte.consNSUSpecified = False
                DistDfeCte.tpAmb = AmbienteUtilizado
                DistDfeCte.cUFAutor = CodigoIBGEEstado
                DistDfeCte.distNSUSpecified = True
                ' The request carries the last NSU that GerCTe has stored for this company.
                DistDfeCte.distNSU.ultNSU = GerenciadoraCTe.BuscarUltimaNSUCadastrada(CodigoEmpresaValue)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private ReadOnly Property VersaoArquivo() As Serializar.TVerDistDFe
            Get
                Return Serializar.TVerDistDFe.Versao1_00
            End Get
        End Property
        ''' <summary>
        ''' True in the constructor maps to Homologacao_2, and False maps to Producao_1.
        ''' </summary>
        Public ReadOnly Property AmbienteUtilizado() As TAmb
            Get
                If AmbienteUtilizadoValue Then
                    Return TAmb.Homologacao_2
                Else
                    Return TAmb.Producao_1
                End If
            End Get
        End Property

        Private Sub SerializarClasseEmDocumento()
            Try
                Dim Serializar As New XMLSerializador

                ' Mapping the cte namespace to an empty prefix makes it the default namespace, so
                ' elements are written without a prefix.
                Serializar.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/cte", "")

                SetDocumentoXML(Serializar.Serializar(DistDfeCte))
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub SetDocumentoXML(ByVal DocumentoString As String)
            Try
                DocumentoEnvioValue = New XmlDocument()
                ' The serialized string is reloaded through a UTF8 memory stream to produce the
                ' XmlDocument that is validated below and later sent to the service.
                DocumentoEnvioValue.Load(NFUtilitarios.ConverterStringParaMemoryStream(DocumentoString, "UTF8"))
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Validates the request's OuterXml against both distribution schemas. On failure it stores
        ''' the validator's errors in MensagensValidacaoSchemasValue, and SchemaArquivoValido then
        ''' decides whether the request is sent at all.
        ''' </summary>
        Private Sub VerificaSchemaArquivoValido()
            Try
                Dim ValidadorArquivoXML As New XMLValidador
                Dim DocumentoValidar As String
                MensagensValidacaoSchemasValue = ""
                DocumentoValidar = DocumentoEnvioValue.OuterXml

                If ValidadorArquivoXML.ValidarXML(DocumentoValidar, ArquivosSchemas, NameSpaceSchemas) Then
                    SchemaArquivoValidoValue = True
                Else
                    For I As Integer = 0 To ValidadorArquivoXML.ErrosValidacaoCount - 1
                        MensagensValidacaoSchemasValue &= ValidadorArquivoXML.Erros(I) & vbCrLf & vbCrLf
                    Next

                    SchemaArquivoValidoValue = False
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Paired by position with NameSpaceSchemas, and both schemas belong to the cte namespace.
        ''' </summary>
        Private ReadOnly Property ArquivosSchemas() As String()
            Get
                Return New String() {DFeDistribuicaoCTe.distDFeInt_v1_00,
                                     DFeDistribuicaoCTe.tiposDistDFe_v1_00
                                     }
            End Get
        End Property
        Private ReadOnly Property NameSpaceSchemas() As String()
            Get
                Return New String() {"http://www.portalfiscal.inf.br/cte",
                                     "http://www.portalfiscal.inf.br/cte"
                                     }
            End Get
        End Property
#Region " Propriedades Publicas "
        Public ReadOnly Property SchemaArquivoValido() As Boolean
            Get
                Return SchemaArquivoValidoValue
            End Get
        End Property
        Public ReadOnly Property DocumentoEnvio() As XmlNode
            Get
                Return DocumentoEnvioValue
            End Get
        End Property

        ''' <summary>
        ''' Each assignment replaces RetDistDFeInt with a new object before deserializing. If the
        ''' reply fails to deserialize, this throws the exception Deserializar filled in, and any
        ''' earlier result is already gone.
        ''' </summary>
        WriteOnly Property DocumentoRetorno() As XmlNode
            Set(ByVal value As XmlNode)
                Try
                    RetDistDFeInt = New Classes.retDistDFeIntCTe
                    Dim Serializar As New XMLSerializador
                    Dim Erros As Exception = New Exception()
                    Serializar.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/cte", "")

                    If Not Serializar.Deserializar(value.OuterXml, RetDistDFeInt, Erros) Then
                        Throw Erros
                    End If

                Catch ex As Exception
                    Throw
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Only status "138" counts as a download. Any other status, or no reply assigned yet,
        ''' returns False.
        ''' </summary>
        Function RealizouDownloadCTe() As Boolean

            If Not RetDistDFeInt Is Nothing AndAlso RetDistDFeInt.cStat = "138" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Throws when RealizouDownloadCTe is False. Otherwise Sucesso mirrors GravarXMLEmpFiscal,
        ''' which returns True unless it throws.
        ''' </summary>
        Public ReadOnly Property GravarArquivoReceita() As ResultadoExecucao
            Get
                Dim ResultadoExecucao As New ResultadoExecucao
                ResultadoExecucao.Sucesso = False

                Try
                    If Not RealizouDownloadCTe() Then
                        Throw New Exception("Não foi realizado o download da CT-e ou o status de retorno não disponibilizou a CT-e.")
                    End If

                    If GravarXMLEmpFiscal.Sucesso Then
                        ResultadoExecucao.Sucesso = True
                    End If

                    Return ResultadoExecucao

                Catch ex As ExceptionUAUFiscal
                    Throw
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Stores each docZip whose schema is "procCTe_v3.00.xsd". It unzips the payload and
        ''' deserializes it as a processed CT-e to read the key. It then inserts a record with
        ''' company, NSU, key and XML only when ConsultarCTePorPrimaryKey finds none, so processing
        ''' the same reply twice inserts nothing new. Entries with any other schema are skipped.
        ''' </summary>
        Public Function GravarXMLEmpFiscal() As ResultadoExecucao
            Dim ResultadoExecucao As New ResultadoExecucao
            ResultadoExecucao.Sucesso = True

            Try
                For IL As Integer = 0 To RetDistDFeInt.loteDistDFeInt.docZip.Count - 1
                    Dim XMLExtraido As String
                    Dim REQ As New Repositorio.EmpFiscalCTeInfo
                    Dim CltePro As New Classes.Serializar.cteProc
                    If RetDistDFeInt.loteDistDFeInt.docZip(IL).schema = "procCTe_v3.00.xsd" Then
                        ' Chr(0) characters are removed because descompactaArquivo can return text
                        ' ending in NUL characters.
                        XMLExtraido = descompactaArquivo(RetDistDFeInt.loteDistDFeInt.docZip(IL).Value).Replace(Chr(0), "")
                        CltePro = NFe.ServicosSefaz.DeserializarCTeProcessada(XMLExtraido)
                        REQ.Empresa_ecte = CodigoEmpresaValue 'CodEmpresa cadastro empresas 
                        REQ.NumeroNSU_ecte = RetDistDFeInt.loteDistDFeInt.docZip(IL).NSU
                        REQ.ChaveCTe_ecte = CltePro.protCTe.infProt.chCTe
                        REQ.ArquivoXML_ecte = XMLExtraido
                        Dim dados As DAL.BusinessEntity = GerenciadoraCTe.ConsultarCTePorPrimaryKey(REQ)
                        ' EOF on the lookup means no stored record matches this key, so only CT-e
                        ' not yet stored are inserted.
                        If dados.DefaultView.EOF Then
                            GerenciadoraCTe.GravarCTe(REQ)
                        End If
                    End If
                Next
                Return ResultadoExecucao
            Catch ex As Exception
                ' Any failure in the loop, including RetDistDFeInt still being Nothing, surfaces
                ' as this fixed message instead of the original exception.
                Throw New Exception("O arquivo não está disponivel, é necessário verificar se o download foi realizado 'RealizouDownloadNFe'")
            End Try
        End Function

        ''' <summary>
        ''' Gunzips the payload in reads of up to 4096 bytes until Read returns 0, then decodes the
        ''' result as UTF-8. GetBuffer returns the stream's whole internal array, whose length can
        ''' exceed the bytes written, so the text can end in NUL characters, which
        ''' GravarXMLEmpFiscal strips.
        ''' </summary>
        Public Function descompactaArquivo(value As Byte()) As String
            Try

                Dim inMem As New IO.MemoryStream(value)
                Dim outMem As New IO.MemoryStream()
                ' Passing True for leaveOpen keeps inMem open after the GZipStream is disposed.
                Using gz As New IO.Compression.GZipStream(inMem, IO.Compression.CompressionMode.Decompress, True)

                Dim buffer As Byte() = New Byte(4096) {}
                Dim qtde As Integer
                While True
                    qtde = gz.Read(buffer, 0, 4096)
                    If qtde = 0 Then
                        Exit While
                    End If
                    outMem.Write(buffer, 0, qtde)
                End While
                End Using
                Return System.Text.Encoding.UTF8.GetString(outMem.GetBuffer())
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a text report of the last run, stamped with the current time. With no schema
        ''' errors and no reply, it states that the file was not sent and stops. Otherwise, schema
        ''' errors come first, followed by a line of 100 dashes. After that come the reply status
        ''' and reason, and the NSU when a lote came back.
        ''' </summary>
        Public Function MensagensRetorno() As String
            Try
                Dim Mensagens As New System.Text.StringBuilder
                Mensagens.AppendFormat("------------  FOI REALIZADO O SERVIÇO DE DOWNLOAD DO CT-E COM O SEGUINTE RESULTADO  ------------{0}", vbCrLf)
                Mensagens.AppendFormat("   DATA/HORA: {0}{1}", DateTime.Now.ToString("dd/MM/yyyy HH:mm"), vbCrLf)
                Mensagens.AppendFormat("{0}", vbCrLf)

                If MensagensValidacaoSchemasValue = "" Then
                    If RetDistDFeInt Is Nothing Then
                        Mensagens.AppendFormat("   Não existe erros de schema no arquivo. Não foi realizado o envio do arquivo para a receita federal.")
                        Return Mensagens.ToString
                    End If
                End If
                If MensagensValidacaoSchemasValue <> "" Then
                    Mensagens.Append(Me.MensagensValidacaoSchemasValue)
                    Mensagens.Append("-"c, 100).Append(vbCrLf)
                End If
                If Not RetDistDFeInt Is Nothing Then
                    Mensagens.AppendFormat("   Resultado Principal: {0} - {1},{2}", RetDistDFeInt.cStat, RetDistDFeInt.xMotivo, vbCrLf)
                    If RetDistDFeInt.loteDistDFeIntSpecified = True Then
                        ' Only the first docZip's NSU is reported, even when the lote holds
                        ' several entries.
                        Mensagens.AppendFormat("      CT-e - NSU: {0}{1}", RetDistDFeInt.loteDistDFeInt.docZip(0).NSU, vbCrLf)
                        Mensagens.AppendFormat("      Resultado: {0} - {1}{2}", RetDistDFeInt.cStat, RetDistDFeInt.xMotivo, vbCrLf)
                    End If
                End If
                Return Mensagens.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region

    End Class
End Namespace
