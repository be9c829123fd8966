' Wraps one Reinf batch record and the pending event records that go in it, and turns them into
' the asynchronous batch-submission payload and its XML. LoteEnvio pairs the contributor
' identification with one TArquivoEnvReinf per pending event, reparsing each event's stored XML.
' The identification comes from the batch company, which is loaded on first use by CodigoEmpresa.
' DocumentoLoteXML serializes that payload through ServicoEnvioLote once and caches the result.
' Set CodigoEmpresa and fill EventosPendentes before the XML is first read, because neither the
' company nor the document is rebuilt afterwards.
Imports System.Xml
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao

Namespace EFDREINF.Eventos.Modelo
    Public Class LoteEFDReinf
        Private Enum TipoInstancia
            Envio
            RetornoEnvio
            RetornoProcessamento
        End Enum
        Private _GerMonitor As GerMonitorEventosReinf
        Private _EmpresaLote As EmpresasInfo
        Private _loteEventoInfo As LoteEventoInfo
        Private _loteXml As XmlDocument
        Private _RetornoEnvio As Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.ReinfEnvioLoteEventos
        Private _OcorrenciasLote As List(Of OcorrenciaEnvioLoteInfo)
        Private _Usuario As String
        Private LoteEventoInfo As LoteEventoREINFInfo
        ''' <summary>
        ''' This lowercase field, not _loteXml, is the cache that DocumentoLoteXML fills and
        ''' returns.
        ''' </summary>
        Private loteXml As XmlDocument
        Private _EventosPendentes As List(Of EventoREINFInfo)
        Public Sub New(ByVal loteInfo As LoteEventoREINFInfo)
            LoteEventoInfo = loteInfo
            ' Starts with an empty list so LoteEnvio's Count check works before any event is
            ' added. Replacing it with Nothing makes LoteEnvio throw NullReferenceException.
            EventosPendentes = New List(Of EventoREINFInfo)()
        End Sub

        Public ReadOnly Property LoteInfo() As LoteEventoREINFInfo
            Get
                Return LoteEventoInfo
            End Get
        End Property

        Public ReadOnly Property EmpresaLote() As EmpresasInfo
            Get
                ' Loaded once, using CodigoEmpresa as it is at first access; later changes to
                ' CodigoEmpresa don't refresh it.
                If IsNothing(_EmpresaLote) Then
                    Using GerenciadoraLote = New GerLotesReinf()
                        ' CType throws InvalidCastException if the lookup result is not an
                        ' _Empresas.
                        _EmpresaLote = CType(GerenciadoraLote.ConsultarEmpresaLote(Me.CodigoEmpresa), _Empresas).GetInfoData()
                    End Using
                End If
                Return _EmpresaLote
            End Get
        End Property

        Public ReadOnly Property LoteEnvio() As Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.ReinfEnvioLoteEventos
            Get
                ' With no pending events this returns Nothing rather than an empty batch.
                If EventosPendentes.Count > 0 Then
                    Return New Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.ReinfEnvioLoteEventos() With {.ideContribuinte = Contribuine(), .eventos = Evento()}
                Else
                    Return Nothing
                End If
            End Get

        End Property

        Private Function Contribuine() As Eventos.Classes.Tipos.TIdeContribuinte
            Dim ideContribuinte As New Eventos.Classes.Tipos.TIdeContribuinte()
            Dim empresa As EmpresasInfo = New EmpresasInfo()
            Try
                empresa = Me.EmpresaLote
                ideContribuinte.nrInsc = Utils.ReinfUtil.RetornaRaizBaseCnpjOitoPosicoes(empresa.CGC_emp)
                ' XmlSerializer writes an optional value only when its Specified flag is True, so
                ' both flags are set beside the values.
                ideContribuinte.nrInscSpecified = True
                ideContribuinte.tpInsc = Utils.ReinfUtil.DeParaTipoEmpresa(empresa.TipoInsc_emp)
                ideContribuinte.tpInscSpecified = True
                Return ideContribuinte
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function Evento() As Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.ReinfEnvioLoteEventosEventos
            Try
                Dim item As Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.ReinfEnvioLoteEventosEventos = New Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.ReinfEnvioLoteEventosEventos()
                With item
                    .evento = New List(Of Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.TArquivoEnvReinf)
                    For Each eventoInfo As EventoREINFInfo In EventosPendentes
                        Dim t As New XmlDocument()
                        ' Each stored event XML is parsed into its own document, and its root
                        ' element becomes Any. Malformed XML throws XmlException and aborts the
                        ' whole batch.
                        t.LoadXml(eventoInfo.XMLEvento_evtr.ToString())
                        .evento.Add(New Comunicacao.v2_1_2.EnvioLoteEventosAssincrono.TArquivoEnvReinf() With {.Id = eventoInfo.IdRegistro_evtr, .Any = t.DocumentElement})
                    Next
                End With
                Return item
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function Transmissor() As Comunicacao.Tipos.TIdeTransmissor
            If EventosPendentes.Count > 0 Then
                ' Builds the same two values as Contribuine from the batch company, but without
                ' the Specified flags.
                Return New Comunicacao.Tipos.TIdeTransmissor() With {.nrInsc = Utils.ReinfUtil.RetornaRaizBaseCnpjOitoPosicoes(EmpresaLote.CGC_emp), .tpInsc = Utils.ReinfUtil.DeParaTipoEmpresa(EmpresaLote.TipoInsc_emp)}
            Else
                Return Nothing
            End If

        End Function
        Public Property EventosPendentes As List(Of EventoREINFInfo)
            Get
                Return _EventosPendentes
            End Get
            Set(ByVal value As List(Of EventoREINFInfo))
                _EventosPendentes = value
            End Set
        End Property
        Public Property CodigoEmpresa As Integer
        Public ReadOnly Property CodigoLote As Integer
            Get
                Return LoteEventoInfo.NumLote_loevtr
            End Get
        End Property
        Public ReadOnly Property DocumentoLoteXML() As XmlDocument
            Get
                ' Serializes only while the cache is empty, so events added after the first read
                ' are not in the returned document.
                If loteXml Is Nothing Then
                    Serializar()
                End If
                Return loteXml
            End Get
        End Property

        Private Sub Serializar()
            Try
                Dim mServico As New Comunicacao.Servicos.ServicoEnvioLote()
                Me.loteXml = mServico.SerializaEnvio(Me.LoteEnvio)
            Catch ex As Exception
                Throw
            End Try
        End Sub
    End Class

End Namespace
