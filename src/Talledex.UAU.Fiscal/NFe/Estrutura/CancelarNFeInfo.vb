' Builds an NF-e cancellation event request from one recordset row, serializes it to XML, reads
' the authority's XML reply, and exposes older-style cancellation objects mapped from both. The
' constructor fills the send event through PreencherNFe, and DocumentoXMLEnvio serializes that
' event the first time it is read. Setting DocumentoXMLRetorno deserializes the reply, and only
' after that does CancelarNFeRetorno produce a result. That result is mapped from the reply and
' carries a serialized proc document holding the raw evento and retEvento nodes. Both legacy views
' are built once and cached, so later changes to the event or reply do not reach them.
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports System.Xml
Imports System.Text

Imports Talledex.UAU.Fiscal.NFe.Classes

Namespace NFe.Estrutura
''' <summary>
''' ComVisible(False) keeps this class out of COM exposure even when the assembly itself is
''' COM-visible.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class CancelarNFeInfo

        ''' <summary>
        ''' NF-e layout version given to the constructor; it is used only as versao of the legacy
        ''' send and reply views, while the event itself carries the separate event version.
        ''' </summary>
        Private VersaoNFeValue As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TVerNFe
        ''' <summary>
        ''' Empresa, EmpresaEscr and NumNf are read from the row in PreencherNFe and are copied only
        ''' into the legacy send view.
        ''' </summary>
        Private Empresa As Int32
        Private EmpresaEscr As Int32
        Private NumNf As Int32
        ''' <summary>
        ''' Justification exactly as the caller passed it, before formatting; it ends up in
        ''' MotivoUsuario of the legacy reply.
        ''' </summary>
        Private MotivoUsuarioValue As String
        ''' <summary>
        ''' Event batch filled by PreencherNFe with a single evento; it is what DocumentoXMLEnvio
        ''' serializes.
        ''' </summary>
        Private CancelarNFeEnvioValue As Talledex.UAU.Fiscal.NFe.Classes.TEnvEvento
        ''' <summary>
        ''' Lazy caches for the legacy send and reply views; Nothing means the view has not been
        ''' built yet.
        ''' </summary>
        Private CancelarNFeEnvioAntigoValue As Talledex.UAU.Fiscal.NFe.Classes.TCancNFe
        ''' <summary>
        ''' Set only by the DocumentoXMLRetorno setter; while it is Nothing, CancelarNFeRetorno
        ''' returns Nothing.
        ''' </summary>
        Private CancelarNFeRetornoValue As Talledex.UAU.Fiscal.NFe.Classes.TRetEnvEvento
        Private CancelarNFeRetornoAntigoValue As Talledex.UAU.Fiscal.NFe.Classes.TRetCancNFe
        ''' <summary>
        ''' Proc document whose evento and retEvento receive raw nodes from the sent and received
        ''' XML; it is serialized inside CancelarNFeRetorno.
        ''' </summary>
        Private ProcEventoNFeValue As Talledex.UAU.Fiscal.NFe.Classes.TProcCancNFe
        Private NameSpaceValue As String
        ''' <summary>
        ''' Send document, built lazily by DocumentoXMLEnvio or replaced through its setter;
        ''' CancelarNFeRetorno searches it for the evento node.
        ''' </summary>
        Private DocumentoXMLEnvioValue As XmlDocument
        ''' <summary>
        ''' When True, the reply setter offers a save dialog before it parses the reply.
        ''' </summary>
        Private GravarArquivosValue As Boolean
        ''' <summary>
        ''' Must be set before PreencherNFe runs, because it decides whether nSeqEvento continues
        ''' the stored sequence or restarts at 1.
        ''' </summary>
        Private UsaSequenciaEventoValue As Boolean

        ''' <summary>
        ''' Each FormatarValorNFe call receives a value together with its target field, and the
        ''' Boolean it returns becomes that field's Specified flag.
        ''' </summary>
        Private Sub PreencherNFe(oNotaFiscal As UAUADODB.Recordset,
                                 MotivoCancelamento As String,
                                 Ambiente As Boolean,
                                 Versao As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TVerNFe)
            Try
                ' Exit Sub still runs Finally, so the dictionary is released. Nothing is filled,
                ' though, and CancelarNFeEnvio reads evento(0), so it needs this method to get
                ' past this check.
                If oNotaFiscal.EOF Then Exit Sub

                Dim CodigoMunNF As Integer
                Dim sequencia As Integer = 0
                Dim DataAtual As Date

                If Not IsDBNull(oNotaFiscal.Fields("Emitente_CodIBGE_NfEnd").Value) Then
                    ' Prefixing "0" turns empty text into 0 before CInt; a DBNull value skips this
                    ' line and leaves 0.
                    CodigoMunNF = CInt("0" & oNotaFiscal.Fields("Emitente_CodIBGE_NfEnd").Value)
                End If
                ' Keeps the first two digits of the IBGE code and pads short codes on the right.
                ' For example, 3550308 becomes "355030800" and then 35; 0 becomes "000" and then
                ' 0; 7 becomes "700" and then 70.
                CodigoMunNF = CInt((CodigoMunNF.ToString & "00").Substring(0, 2))
                ' A prefix the utility does not accept falls back to 0 before it is formatted into
                ' cOrgao.
                If Not (New Utilitarios.NFUtilitarios()).EstadoEstaHomologado(CodigoMunNF) Then CodigoMunNF = 0

                ' These columns go straight through CInt, so a DBNull in any of them throws here.
                Empresa = CInt(oNotaFiscal.Fields("Empresa_nf").Value)
                EmpresaEscr = CInt(oNotaFiscal.Fields("EmpresaEscr_nf").Value)
                NumNf = CInt(oNotaFiscal.Fields("Num_nf").Value)

                Dim Evento As New Talledex.UAU.Fiscal.NFe.Classes.Serializar.TEvento
                With Evento
                    ' Each block registers mapping entries for one tag name, marks the tag
                    ' complete, then loads the row's columns into the given object. The shared
                    ' dictionary instance is released in Finally, so each call starts with a fresh
                    ' one.
                    With DicionarioNotaFiscal.GetInstanceDicionarioNFe
                        Dim CancelarNFeEnvio As String = "envEvento"
                        .AddDicionario(CancelarNFeEnvio, "N", "idLote", "NumLote_nfle", False, Nothing)
                        .DicionarioTagConcluido(CancelarNFeEnvio) = True
                        ' idLote is loaded into the batch itself, before any event field.
                        .CarregarCamposDaTagNFeComDadosDoSistema(CancelarNFeEnvio, CancelarNFeEnvioValue, oNotaFiscal)

                        CancelarNFeEnvio = "infEvento"
                        .AddDicionario(CancelarNFeEnvio, "T", "chNFe", "ChaveNFe_nfe", False, Nothing)
                        .AddDicionario(CancelarNFeEnvio, "M", "CpfCnpj", "Emitente_CNPJ_NfEnd", False, Nothing)
                        .AddDicionario(CancelarNFeEnvio, "E", "CpfCnpjElementName", "Emitente_TipoPes_NfEnd", False, Nothing)
                        ' The value loaded here is the stored sequence; it is replaced further
                        ' down by the computed one.
                        .AddDicionario(CancelarNFeEnvio, "N", "nSeqEvento", "NumSeqCancelamentoNFe_nfe", False, Nothing)
                        .DicionarioTagConcluido(CancelarNFeEnvio) = True
                        .CarregarCamposDaTagNFeComDadosDoSistema(CancelarNFeEnvio, Evento.infEvento, oNotaFiscal)

                        CancelarNFeEnvio = "detEvento"
                        .AddDicionario(CancelarNFeEnvio, "T", "nProt", "Protocolo_nfe", False, Nothing)
                        .DicionarioTagConcluido(CancelarNFeEnvio) = True
                        ' The loader's Boolean result for detEvento becomes detEventoSpecified.
                        Evento.infEvento.detEventoSpecified = _
                        .CarregarCamposDaTagNFeComDadosDoSistema(CancelarNFeEnvio, Evento.infEvento.detEvento, oNotaFiscal)
                    End With


                    ' A missing or empty batch number defaults to "1".
                    If CancelarNFeEnvioValue.idLote Is Nothing OrElse _
                       String.IsNullOrEmpty(CancelarNFeEnvioValue.idLote) Then
                        CancelarNFeEnvioValue.idLote = "1"
                    End If

                    ' Versao is the cancellation event version the constructor passes in, not the
                    ' NF-e version.
                    .versaoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Versao, TiposExtendidos.numero, .versao, _
                                                                GetType(Classes.Serializar.TVerNFe), False, _
                                                                2, , , "yyyy-MM-dd")

                    ' True selects the homologation environment and False selects production.
                    If Ambiente Then
                        .infEvento.tpAmbSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Classes.Serializar.TAmb.Homologacao_2, TiposExtendidos.numero, .infEvento.tpAmb, _
                                                                    GetType(Classes.Serializar.TAmb), False, _
                                                                    2, , , "yyyy-MM-dd")
                    Else
                        .infEvento.tpAmbSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Classes.Serializar.TAmb.Producao_1, TiposExtendidos.numero, .infEvento.tpAmb, _
                                                                    GetType(Classes.Serializar.TAmb), False, _
                                                                    2, , , "yyyy-MM-dd")
                    End If

                    .infEvento.detEvento.xJustSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(MotivoCancelamento, TiposExtendidos.alfanumerico, .infEvento.detEvento.xJust, _
                                                                Nothing, False, _
                                                                2, , , "yyyy-MM-dd")

                    .infEvento.cOrgaoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(CodigoMunNF, TiposExtendidos.numero, .infEvento.cOrgao, _
                                                                GetType(Classes.Serializar.TCOrgaoIBGE), False, _
                                                                2, , , "yyyy-MM-dd")

                    ' An empty or non-numeric stored sequence counts as 0.
                    If Not Integer.TryParse(.infEvento.nSeqEvento, sequencia) Then
                        sequencia = 0
                    End If

                    ' With sequencing on, a stored "2" gives "3" and an unparsable value gives
                    ' "1"; with sequencing off, the result is always "1".
                    .infEvento.nSeqEvento = (IIf(UsaSequenciaEventoValue, sequencia + 1, 1)).ToString

                    .infEvento.nSeqEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(.infEvento.nSeqEvento, TiposExtendidos.alfanumerico, .infEvento.nSeqEvento, _
                                                                Nothing, False, _
                                                                2, , , "yyyy-MM-dd")

                    .infEvento.tpEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Classes.Serializar.TEventoInfEventoTpEvento.CancelamentoNFe, TiposExtendidos.numero, .infEvento.tpEvento, _
                                                                GetType(Classes.Serializar.TEventoInfEventoTpEvento), False, _
                                                                2, , , "yyyy-MM-dd")

                    .infEvento.verEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Versao, TiposExtendidos.numero, .infEvento.verEvento, _
                                                                GetType(Classes.Serializar.TVerNFe), False, _
                                                                2, , , "yyyy-MM-dd")

                    ' Concatenates "ID", the numeric event type, the access key and the sequence
                    ' left-padded to two digits, so sequence "3" contributes "03". It must come
                    ' after the lines that set tpEvento, chNFe and nSeqEvento, because it reads
                    ' all three.
                    .infEvento.IdSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe("ID" & CInt(.infEvento.tpEvento).ToString & .infEvento.chNFe & .infEvento.nSeqEvento.PadLeft(2, "0"), TiposExtendidos.alfanumerico, .infEvento.Id, _
                                                                Nothing, False, _
                                                                2, , , "yyyy-MM-dd")

                    .infEvento.detEvento.descEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Classes.Serializar.TEventoInfEventoDetEventoDescEvento.Cancelamento, TiposExtendidos.numero, .infEvento.detEvento.descEvento, _
                                                                GetType(Classes.Serializar.TEventoInfEventoDetEventoDescEvento), False, _
                                                                2, , , "yyyy-MM-dd")

                    .infEvento.detEvento.versaoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(Versao, TiposExtendidos.numero, .infEvento.detEvento.versao, _
                                                                GetType(Classes.Serializar.TVerNFe), False, _
                                                                2, , , "yyyy-MM-dd")

                    ' infEvento is marked present only if descEvento was accepted.
                    .infEventoSpecified = .infEvento.detEvento.descEventoSpecified


                    DataAtual = Date.Now
                    ' The event time is stamped ten minutes before the local clock, so it never
                    ' lies ahead of that clock.
                    DataAtual = DataAtual.AddMinutes(-10)

                    .infEvento.dhEventoSpecified = Utilitarios.NFUtilitarios.FormatarValorNFe(DataAtual, TiposExtendidos.dataHora, .infEvento.dhEvento, _
                                                                Nothing, False, _
                                                                2, , , "yyyy-MM-dd")

                    ' The batch always carries exactly this one event, and both legacy views read
                    ' index 0.
                    CancelarNFeEnvioValue.evento = {Evento}
                    CancelarNFeEnvioValue.eventoSpecified = True

                    ' The return value is discarded here, so no Specified flag is set for the
                    ' batch version.
                    Utilitarios.NFUtilitarios.FormatarValorNFe(Versao, TiposExtendidos.numero, CancelarNFeEnvioValue.versao, _
                                                                GetType(Classes.Serializar.TVerNFe), False, _
                                                                2, , , "yyyy-MM-dd")

                    ' The raw justification is kept apart from the formatted xJust.
                    MotivoUsuarioValue = MotivoCancelamento

                End With
            Catch ex As Exception
                ' Throw with no argument rethrows the exception and keeps its original stack
                ' trace.
                Throw
            Finally
                DicionarioNotaFiscal.DiposeInstanceDicionarioNFe()
            End Try
        End Sub

        Public Sub New(oNotaFiscal As UAUADODB.Recordset,
                       MotivoCancelamento As String,
                       AmbienteHomologacao As Boolean,
                       VersaoNFe As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TVerNFe,
                       VersaoEventoCancelamento As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TVerNFe,
                       NomeNameSpace As String,
                       GravarArquivos As Boolean,
                       UsaSequenciaEvento As Boolean)
            Try
                With Me
                    ' Both containers must exist before PreencherNFe runs, because it writes into
                    ' CancelarNFeEnvioValue.
                    .CancelarNFeEnvioValue = New Talledex.UAU.Fiscal.NFe.Classes.TEnvEvento
                    .ProcEventoNFeValue = New Talledex.UAU.Fiscal.NFe.Classes.TProcCancNFe
                    ' Clearing the reply and both caches makes the legacy views start out unbuilt.
                    CancelarNFeRetornoValue = Nothing
                    CancelarNFeEnvioAntigoValue = Nothing
                    CancelarNFeRetornoAntigoValue = Nothing

                    .UsaSequenciaEventoValue = UsaSequenciaEvento
                    ' The event version is passed as Versao; the NF-e version is stored in
                    ' VersaoNFeValue only afterwards.
                    .PreencherNFe(oNotaFiscal, MotivoCancelamento, AmbienteHomologacao, VersaoEventoCancelamento)

                    .NameSpaceValue = NomeNameSpace
                    .GravarArquivosValue = GravarArquivos
                    ' The proc document's version matches the event version, not the NF-e version.
                    .ProcEventoNFeValue.versao = VersaoEventoCancelamento

                    .DocumentoXMLEnvioValue = Nothing
                    .VersaoNFeValue = VersaoNFe

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub


        ''' <summary>
        ''' Builds the legacy send view from evento(0) on first read and returns the cached object
        ''' from then on.
        ''' </summary>
        ReadOnly Property CancelarNFeEnvio() As Classes.TCancNFe
            Get
                If CancelarNFeEnvioAntigoValue Is Nothing Then
                    With Me
                        .CancelarNFeEnvioAntigoValue = New Talledex.UAU.Fiscal.NFe.Classes.TCancNFe
                        .CancelarNFeEnvioAntigoValue.Empresa_nf = Empresa
                        .CancelarNFeEnvioAntigoValue.EmpresaEscr_nf = EmpresaEscr
                        .CancelarNFeEnvioAntigoValue.Num_nf = NumNf

                        With .CancelarNFeEnvioValue.evento(0)
                            CancelarNFeEnvioAntigoValue.infCanc.chNFe = .infEvento.chNFe
                            CancelarNFeEnvioAntigoValue.infCanc.chNFeSpecified = .infEvento.chNFeSpecified

                            CancelarNFeEnvioAntigoValue.infCanc.Id = .infEvento.Id
                            CancelarNFeEnvioAntigoValue.infCanc.IdSpecified = .infEvento.IdSpecified

                            CancelarNFeEnvioAntigoValue.infCanc.nProt = .infEvento.detEvento.nProt
                            CancelarNFeEnvioAntigoValue.infCanc.nProtSpecified = .infEvento.detEvento.nProtSpecified

                            CancelarNFeEnvioAntigoValue.infCanc.tpAmb = .infEvento.tpAmb
                            CancelarNFeEnvioAntigoValue.infCanc.tpAmbSpecified = .infEvento.tpAmbSpecified

                            CancelarNFeEnvioAntigoValue.infCanc.xJust = .infEvento.detEvento.xJust
                            CancelarNFeEnvioAntigoValue.infCanc.xJustSpecified = .infEvento.detEvento.xJustSpecified

                            ' xServ is always CANCELAR and is always marked present.
                            CancelarNFeEnvioAntigoValue.infCanc.xServ = Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCancNFeInfCancXServ.CANCELAR
                            CancelarNFeEnvioAntigoValue.infCanc.xServSpecified = True

                            ' Uses the NF-e version rather than the event version, and its flag
                            ' follows xJustSpecified.
                            CancelarNFeEnvioAntigoValue.versao = VersaoNFeValue
                            CancelarNFeEnvioAntigoValue.versaoSpecified = .infEvento.detEvento.xJustSpecified

                            ' infCanc is marked present only when the access key was.
                            CancelarNFeEnvioAntigoValue.infCancSpecified = .infEvento.chNFeSpecified
                        End With
                    End With
                End If

                Return Me.CancelarNFeEnvioAntigoValue
            End Get
        End Property

        ''' <summary>
        ''' Maps the reply to the legacy shape on the first read after DocumentoXMLRetorno is set.
        ''' Before that it returns Nothing without caching anything, and once built it does not
        ''' change if another reply is set.
        ''' </summary>
        ReadOnly Property CancelarNFeRetorno() As Classes.TRetCancNFe
            Get
                If CancelarNFeRetornoAntigoValue Is Nothing Then
                    'Adicionando a versão da NF que fora utilizada na criação
                    If Not Me.CancelarNFeRetornoValue Is Nothing Then
                        With Me
                            .CancelarNFeRetornoAntigoValue = New Talledex.UAU.Fiscal.NFe.Classes.TRetCancNFe
                            .CancelarNFeRetornoAntigoValue.versao = .VersaoNFeValue
                            .CancelarNFeRetornoAntigoValue.versaoSpecified = True


                            ' When the reply has a per-event result, the first retEvento supplies
                            ' the fields; otherwise only the batch-level status is available.
                            If Not Me.CancelarNFeRetornoValue.retEvento Is Nothing AndAlso _
                             Me.CancelarNFeRetornoValue.retEvento.Length > 0 Then
                                With .CancelarNFeRetornoValue.retEvento(0)
                                    CancelarNFeRetornoAntigoValue.infCanc.chNFe = .infEvento.chNFe
                                    CancelarNFeRetornoAntigoValue.infCanc.chNFeSpecified = Not String.IsNullOrEmpty(.infEvento.chNFe)

                                    CancelarNFeRetornoAntigoValue.infCanc.cStat = .infEvento.cStat
                                    CancelarNFeRetornoAntigoValue.infCanc.cStatSpecified = Not String.IsNullOrEmpty(.infEvento.cStat)

                                    ' cOrgao goes through CInt, so a non-numeric value throws and
                                    ' the getter fails. The flag test converts it again, and the
                                    ' integer's text is never empty, so the flag is True whenever
                                    ' that conversion succeeds.
                                    CancelarNFeRetornoAntigoValue.infCanc.cUF = CInt(.infEvento.cOrgao)
                                    CancelarNFeRetornoAntigoValue.infCanc.cUFSpecified = Not String.IsNullOrEmpty(CInt(.infEvento.cOrgao))

                                    ' An unparsable dhRegEvento gives CDate(Nothing), which is
                                    ' Date.MinValue, and sets the flag to False.
                                    CancelarNFeRetornoAntigoValue.infCanc.dhRecbto = If(IsDate(.infEvento.dhRegEvento), CDate(.infEvento.dhRegEvento), CDate(Nothing))
                                    CancelarNFeRetornoAntigoValue.infCanc.dhRecbtoSpecified = IsDate(.infEvento.dhRegEvento)

                                    CancelarNFeRetornoAntigoValue.infCanc.Id = .infEvento.Id
                                    CancelarNFeRetornoAntigoValue.infCanc.IdSpecified = Not String.IsNullOrEmpty(.infEvento.Id)

                                    CancelarNFeRetornoAntigoValue.infCanc.nProt = .infEvento.nProt
                                    CancelarNFeRetornoAntigoValue.infCanc.nProtSpecified = Not String.IsNullOrEmpty(.infEvento.nProt)

                                    CancelarNFeRetornoAntigoValue.infCanc.tpAmb = .infEvento.tpAmb
                                    ' In this branch tpAmb is always marked present.
                                    CancelarNFeRetornoAntigoValue.infCanc.tpAmbSpecified = True

                                    CancelarNFeRetornoAntigoValue.infCanc.verAplic = .infEvento.verAplic
                                    CancelarNFeRetornoAntigoValue.infCanc.verAplicSpecified = Not String.IsNullOrEmpty(.infEvento.verAplic)

                                    CancelarNFeRetornoAntigoValue.infCanc.xMotivo = .infEvento.xMotivo
                                    CancelarNFeRetornoAntigoValue.infCanc.xMotivoSpecified = Not String.IsNullOrEmpty(.infEvento.xMotivo)
                                End With

                                ' infCanc presence follows whether chNFe was non-empty.
                                .CancelarNFeRetornoAntigoValue.infCancSpecified = .CancelarNFeRetornoAntigoValue.infCanc.chNFeSpecified
                            Else
                                ' If there is no retEvento but there is a batch status, the access
                                ' key comes from the legacy send view and cStat and xMotivo come
                                ' from the batch. Reading CancelarNFeEnvio builds that send view
                                ' if needed.
                                If .CancelarNFeRetornoValue.cStatSpecified Then
                                    .CancelarNFeRetornoAntigoValue.infCanc.chNFe = .CancelarNFeEnvio.infCanc.chNFe
                                    .CancelarNFeRetornoAntigoValue.infCanc.chNFeSpecified = .CancelarNFeEnvio.infCanc.chNFeSpecified

                                    .CancelarNFeRetornoAntigoValue.infCanc.cStat = .CancelarNFeRetornoValue.cStat
                                    .CancelarNFeRetornoAntigoValue.infCanc.cStatSpecified = Not String.IsNullOrEmpty(.CancelarNFeRetornoValue.cStat)

                                    .CancelarNFeRetornoAntigoValue.infCanc.xMotivo = .CancelarNFeRetornoValue.xMotivo
                                    .CancelarNFeRetornoAntigoValue.infCanc.xMotivoSpecified = Not String.IsNullOrEmpty(.CancelarNFeRetornoValue.xMotivo)

                                    .CancelarNFeRetornoAntigoValue.infCancSpecified = .CancelarNFeEnvio.infCanc.chNFeSpecified
                                Else
                                    ' If there is neither a retEvento nor a batch status, the
                                    ' fixed code 999 and a fixed message are reported with the
                                    ' sent access key.
                                    .CancelarNFeRetornoAntigoValue.infCanc.chNFe = .CancelarNFeEnvio.infCanc.chNFe
                                    .CancelarNFeRetornoAntigoValue.infCanc.chNFeSpecified = .CancelarNFeEnvio.infCanc.chNFeSpecified

                                    .CancelarNFeRetornoAntigoValue.infCanc.cStat = "999"
                                    .CancelarNFeRetornoAntigoValue.infCanc.cStatSpecified = True

                                    .CancelarNFeRetornoAntigoValue.infCanc.xMotivo = "O Retorno da Sefaz do estado, não corresponde a um valor válido para o cancelamento da NF-e. Entre em contato com a Sefaz do estado para esclarecimento."
                                    .CancelarNFeRetornoAntigoValue.infCanc.xMotivoSpecified = True

                                    .CancelarNFeRetornoAntigoValue.infCancSpecified = .CancelarNFeEnvio.infCanc.chNFeSpecified

                                End If
                            End If

                            ' The caller's raw justification is attached whichever of the three
                            ' branches ran.
                            .CancelarNFeRetornoAntigoValue.infCanc.MotivoUsuario = MotivoUsuarioValue
                            ' Any failure in this block is swallowed; ArquivoCancelamento stays
                            ' unset, but the mapped result is still returned.
                            Try
                                Dim mXMLSerializador As New XMLSerializador
                                Dim mCancelarNFeRetornoValue As New XmlDocument
                                Dim conteudo As String

                                mXMLSerializador.NameSpaceSerializarAdd(.NameSpaceValue, "")

                                mCancelarNFeRetornoValue.PreserveWhitespace = False

                                ' Reads the field directly, not the DocumentoXMLEnvio property. If
                                ' the field is still Nothing, the search fails inside its own Try,
                                ' and an empty XmlDocument is stored.
                                .ProcEventoNFeValue.evento = .BuscarEventoCancelamento(.DocumentoXMLEnvioValue, "evento")

                                ' Decodes the serializer's buffer as UTF-8 text and then parses it
                                ' back into a document.
                                conteudo = Encoding.UTF8.GetString(mXMLSerializador.Serializar(.ProcEventoNFeValue, Encoding.UTF8, False).GetBuffer())
                                mCancelarNFeRetornoValue.LoadXml(conteudo)


                                .CancelarNFeRetornoAntigoValue.infCanc.ArquivoCancelamento = mCancelarNFeRetornoValue
                            Catch ex As Exception
                            End Try

                        End With
                    End If
                End If
                Return Me.CancelarNFeRetornoAntigoValue
            End Get
        End Property

        ''' <summary>
        ''' Serializes the batch on first read, or whenever the stored document has empty OuterXml.
        ''' The setter assigns the node to an XmlDocument field, so a value that is not an
        ''' XmlDocument fails that conversion.
        ''' </summary>
        Property DocumentoXMLEnvio() As XmlNode
            Get
                If Me.DocumentoXMLEnvioValue Is Nothing OrElse _
                   String.IsNullOrEmpty(Me.DocumentoXMLEnvioValue.OuterXml) Then
                    Me.DocumentoXMLEnvioValue = New XmlDocument
                    Dim mXMLSerializador As New XMLSerializador
                    mXMLSerializador.NameSpaceSerializarAdd(Me.NameSpaceValue, "")
                    Me.DocumentoXMLEnvioValue.PreserveWhitespace = False
                    Dim conteudo As String
                    conteudo = Encoding.UTF8.GetString(mXMLSerializador.Serializar(Me.CancelarNFeEnvioValue, Encoding.UTF8, False).GetBuffer())
                    Me.DocumentoXMLEnvioValue.PreserveWhitespace = False
                    Me.DocumentoXMLEnvioValue.LoadXml(conteudo)

                End If
                Return Me.DocumentoXMLEnvioValue
            End Get
            Set(ByVal value As XmlNode)
                Me.DocumentoXMLEnvioValue = value
            End Set
        End Property

        ''' <summary>
        ''' Parses the authority's reply; it must be set before CancelarNFeRetorno is read.
        ''' </summary>
        WriteOnly Property DocumentoXMLRetorno() As XmlNode
            Set(ByVal value As XmlNode)
                Try
                    If GravarArquivosValue Then
                        Dim salvarArquivo As New Talledex.UAU.WUI.CaixaDeDialogo.CaixaDeDialogo
                        salvarArquivo.TipoArquivo = "Arquivo xml|*.xml"
                        salvarArquivo.MultiSelect = False
                        salvarArquivo.TituloDialogo = "Salvar o arquivo xml de retorno."
                        ' The default file name embeds the current time in ddMMyyyyHHmm form.
                        salvarArquivo.NomeArquivo = String.Format("Cancelar{0}_retorno.xml", Now.ToString("ddMMyyyyHHmm"))

                        If salvarArquivo.SelecionarSalvarArquivo Then
                            ' Only the first chosen path is written, since multiple selection is
                            ' turned off.
                            salvarArquivo.SalvarArquivo(salvarArquivo.ArquivosSalvos(0), value.OuterXml, "UTF8")
                        End If
                    End If

                    Dim mXMLSerializador = New XMLSerializador()
                    mXMLSerializador.NameSpaceSerializarAdd(Me.NameSpaceValue, "")
                    Dim erro As Exception = Nothing

                    'O retorno indica o status se o evento foi aceito ou não pela sefaz, e este deve tratado antes de ser retornado para o sistema.
                    Me.CancelarNFeRetornoValue = New Classes.TRetEnvEvento
                    ' The whole reply is deserialized first, into an object that has already
                    ' replaced the previous reply. If that fails, the serializer's error is
                    ' thrown.
                    If Not mXMLSerializador.Deserializar(value.OuterXml, Me.CancelarNFeRetornoValue, erro) Then
                        Throw erro
                    End If

                    ' The first retEvento node is kept raw for the proc document and is also
                    ' deserialized on its own. If that works, it replaces the reply's retEvento
                    ' array with a single entry; otherwise the array from the full deserialization
                    ' stays.
                    Me.ProcEventoNFeValue.retEvento = BuscarEventoCancelamento(value, "retEvento")
                    If Not Me.ProcEventoNFeValue.retEvento Is Nothing Then
                        Dim CancelarRetEvento As New Serializar.TRetEvento
                        If mXMLSerializador.Deserializar(Me.ProcEventoNFeValue.retEvento.OuterXml, CancelarRetEvento, erro) Then
                            Me.CancelarNFeRetornoValue.retEvento = {CancelarRetEvento}
                        End If
                    End If

                Catch ex As Exception
                    Throw
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Searches depth-first in document order and compares each child's qualified Name exactly,
        ''' prefix included, before searching that child's subtree, so the first match wins. It
        ''' returns Nothing when nothing matches, and any exception, such as a Nothing document,
        ''' yields an empty XmlDocument.
        ''' </summary>
        Private Function BuscarEventoCancelamento(Documento As XmlNode, TagName As String) As XmlNode
            Try
                Dim Retorno As XmlNode = Nothing
                Dim i As Integer

                For i = 0 To Documento.ChildNodes.Count - 1
                    If Documento.ChildNodes(i).Name = TagName Then
                        Return Documento.ChildNodes(i)
                    End If

                    If Documento.ChildNodes(i).ChildNodes.Count > 0 Then
                        Retorno = BuscarEventoCancelamento(Documento.ChildNodes(i), TagName)
                        If Not Retorno Is Nothing Then
                            Return Retorno
                        End If
                    End If
                Next i

                ' This line is reached only when no child matched, so Retorno is Nothing here.
                Return Retorno
            Catch
                Return New XmlDocument
            End Try

        End Function

    End Class

End Namespace
