' Builds the R-2098 reopening event for a periodic REINF filing as a filled `CL.Reinf` object.
' `RetornarEventoPreenchido` first settles which event record to use, then calls
' `PreencherDicionarioTags`. That method registers the tag layout in the shared dictionary and
' binds the queries that supply its data. Finally `CarregarDadosEvento` fills
' `reinf.evtReabreEvPer` from that layout. The record key is the company code alone, and every
' submission is sent as an original.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports CL = Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.ReaberturaEventoPeriodico

Namespace EFDREINF.Eventos.Modelo

    Public Class ReaberturaEventoPeriodico
        Inherits EventoEFDReinf

        ''' <summary>
        ''' Holds the event being built. `RetornarEventoPreenchido` sets it before
        ''' `PreencherDicionarioTags`, which reads `IdRegistro_evtr` and `EmpresaEscr_evtr` from it.
        ''' </summary>
        Private EventoReinf As New EventoREINFInfo
        ''' <summary>
        ''' Comes from `GetInstance`, so tag definitions registered here stay in the dictionary
        ''' `GetInstance` returns. That is why each group is guarded by `TagConcluida`.
        ''' </summary>
        Private Dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance


        Private gerConsulta As New GerConsultasEventos

        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v2_01_02", "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_2098_evtReabreEvPer_v2_01_02_B, ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Returns a fresh result without inspecting the action, so this event adds no checks of
        ''' its own before sending.
        ''' </summary>
        Public Overrides Function ValidarEvento(acao As EnAcaoEvento) As Comp.ResultadoExecucao
            Try
                Return New Comp.ResultadoExecucao()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a header of a blank line, then "Evento   : " followed by the description looked
        ''' up for this event's code, then another blank line.
        ''' </summary>
        Public Overrides Function RetornaCabecalhoMsgErro() As String
            Dim msg As String = ""
            Try
                msg &= vbCrLf
                msg &= "Evento   : " & UAU.Fiscal.EFDREINF.Utils.ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento) & vbCrLf
                msg &= vbCrLf

                Return msg
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Overrides Function EventoUnico() As Boolean
            EventoUnico = False
        End Function

        Public Overrides ReadOnly Property Grupo() As EnGrupoEvento
            Get
                Grupo = EnGrupoEvento.Tabela
            End Get
        End Property

        ''' <summary>
        ''' Reverses `RetornaChaveRegistro`: the whole key string becomes `CodigoEmpresa`, so a key
        ''' "15" gives back company "15".
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As DadosBaseEvento
            Return New DadosBaseEvento With {.CodigoEmpresa = chaveRegistro}
        End Function

        Public Overrides ReadOnly Property TipoEvento() As InfoEventoReinf
            Get
                Return Utils.ReinfUtil.Eventos.R2098
            End Get
        End Property

        Public Overrides Function RetornaChaveRegistro(dados As DadosBaseEvento) As String
            Return dados.CodigoEmpresa
        End Function

        Public Overrides Function RetornaTipoEnvio(dados As DadosBaseEvento) As EnTipoEnvio
            Return EnTipoEnvio.Original
        End Function

        Public Overrides Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object
            Try
                Dim reinf As New CL.Reinf

                ' A positive `NumEvento_evtr` means a stored event exists. It is reloaded by
                ' primary key, but the caller's `IdRegistro_evtr` is kept, since that id is passed
                ' to the contributor query below.
                If (evento.NumEvento_evtr > 0) Then
                    Dim repEventoReinf As New EventoREINF
                    repEventoReinf.LoadByPrimaryKey(evento.NumEvento_evtr)
                    EventoReinf = repEventoReinf.GetInfoData()
                    EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    EventoReinf = evento
                End If

                ' Must run after `EventoReinf` is set and before `CarregarDadosEvento`. The query
                ' arguments are read from `EventoReinf` here, and loading needs the tag layout
                ' already registered.
                PreencherDicionarioTags()

                Dicionario.CarregarDadosEvento("Evento", reinf.evtReabreEvPer)

                Return reinf
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Overrides Sub PreencherDicionarioTags()
            Try
                Dim noEvento = ("Evento")
                Dim tag = ("ReinfEvtReabreEvPer")

                With Dicionario

                    ' The three top-level children are added only once per dictionary; the
                    ' `TagConcluida` flag then stops later events from adding them twice.
                    If Not (.TagConcluida(noEvento, tag)) Then

                        Dicionario.AdicionaDicionario(noEvento, tag, "ideEvento", "ideEvento", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        Dicionario.AdicionaDicionario(noEvento, tag, "ideContri", "ideContri", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        Dicionario.AdicionaDicionario(noEvento, tag, "id", "id", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)

                        .TagConcluida(noEvento, tag) = True
                    End If

                    ' This sits outside the guard, so it runs on every call and rebinds the query
                    ' to the current event's `IdRegistro_evtr` rather than the first event's.
                    .DefineMetodoConsulta(noEvento, tag, gerConsulta, "PreencherTagContribuinte",
                                          New Object() {EventoReinf.IdRegistro_evtr})

                    Utils.TiposUtil.PreencheTagTIdeEventoPeriodico(EventoReinf, Dicionario)

                    ' The contributor group is filled from the event's `EmpresaEscr_evtr`.
                    Utils.TiposUtil.PreencheTagTContribuinte(EventoReinf.EmpresaEscr_evtr, Dicionario)

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
