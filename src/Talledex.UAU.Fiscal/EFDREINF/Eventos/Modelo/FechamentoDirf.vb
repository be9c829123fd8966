' Builds the closing event identified by TipoEvento for one company. It registers the event's XML
' nodes in the tag dictionary, attaches the query that supplies each node, and has the dictionary
' load the results into a new Classes.FechamentoDirf.Reinf model. RetornarEventoPreenchido drives
' the flow: it settles which EventoREINFInfo to use, calls PreencherDicionarioTags, then calls
' CarregarDadosEvento. Every tag method reads the EventoReinf field, so that field must be set
' before the tags are filled. The fechRet value comes from ConsultarfechRet, which this class
' hands to the dictionary by name.
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Fiscal.EFDREINF.Servicos
Imports Talledex.UAU.Fiscal.EFDREINF.Repositorios

Namespace EFDREINF.Eventos.Modelo
    Public Class FechamentoDirf
        Inherits EventoEFDReinf

        ''' <summary>
        ''' Event whose fields feed the tag queries. It is replaced on each RetornarEventoPreenchido
        ''' call, so the tag methods only see real data after that call has set it.
        ''' </summary>
        Private EventoReinf As New EventoREINFInfo

        ''' <summary>
        ''' Obtained from GetInstance rather than created here. The TagConcluida checks below let a
        ''' tag's field mappings be added only once, even when the same dictionary is filled again.
        ''' </summary>
        Private Dicionario As Dicionario.DicionarioEFDReinf = Eventos.Dicionario.DicionarioEFDReinf.GetInstance()
        Private gerConsulta As New GerConsultasEventos

#Region " Info Evento "

        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evt4099FechamentoDirf/v2_01_02",
                                     "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_4099_evt4099FechamentoDirf_v2_01_02_B,
                                     ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Performs no checks of its own: for any action it returns a new ResultadoExecucao with
        ''' nothing added.
        ''' </summary>
        Public Overrides Function ValidarEvento(acao As Enumeradores.EnAcaoEvento) As ResultadoExecucao
            Try
                Dim result As New ResultadoExecucao

                Return result
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Header placed above error messages: a blank line, the event description looked up from
        ''' TipoEvento's code, then another blank line.
        ''' </summary>
        Public Overrides Function RetornaCabecalhoMsgErro() As String
            Try
                Dim Msg As String = ""

                Msg &= vbCrLf
                Msg &= "Evento   : " & ReinfUtil.Eventos.GetDescricao(Me.TipoEvento.CodigoEvento) & vbCrLf
                Msg &= vbCrLf

                Return Msg
            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Overrides Function EventoUnico() As Boolean
            Return False
        End Function

        Public Overrides ReadOnly Property Grupo() As Enumeradores.EnGrupoEvento
            Get
                Return Enumeradores.EnGrupoEvento.Tabela
            End Get
        End Property

        ''' <summary>
        ''' Inverse of RetornaChaveRegistro. The registry key is just the company code, so turning
        ''' it back gives a DadosBaseEvento with only CodigoEmpresa set.
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As Base.DadosBaseEvento
            Return New Base.DadosBaseEvento With {
                .CodigoEmpresa = chaveRegistro
                }
        End Function

        Public Overrides ReadOnly Property TipoEvento() As Base.InfoEventoReinf
            Get
                Return ReinfUtil.Eventos.R4099
            End Get
        End Property

        Public Overrides Function RetornaChaveRegistro(dados As Base.DadosBaseEvento) As String
            Return dados.CodigoEmpresa
        End Function

        Public Overrides Function RetornaTipoEnvio(dados As Base.DadosBaseEvento) As Enumeradores.EnTipoEnvio
            Return Enumeradores.EnTipoEnvio.Original
        End Function

        Public Overrides Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object
            Try
                Dim evtModelo As New Classes.FechamentoDirf.Reinf
                Dim EventoReinfDB As EventoREINF

                ' A stored event (number above zero) is reloaded by primary key so its saved
                ' fields are used. The caller's IdRegistro_evtr is carried over because the root
                ' tag's query takes it. For zero or less, the passed object is used as is.
                If evento.NumEvento_evtr > 0 Then
                    EventoReinfDB = New EventoREINF
                    EventoReinfDB.LoadByPrimaryKey(evento.NumEvento_evtr)
                    Me.EventoReinf = EventoReinfDB.GetInfoData
                    Me.EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    Me.EventoReinf = evento
                End If

                ' EventoReinf must be set and the tags registered before CarregarDadosEvento walks
                ' the "Evento" tag and fills evtModelo.evtFech.
                Me.PreencherDicionarioTags()

                Me.Dicionario.CarregarDadosEvento("Evento", evtModelo.evtFech)

                Return evtModelo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Registers the root "Evento" tag with four complex child nodes and the id field. It then
        ''' binds the contributor query to IdRegistro_evtr, runs the shared ideEvento and ideContri
        ''' helpers, and finally adds this event's own child tags.
        ''' </summary>
        Public Overrides Sub PreencherDicionarioTags()
            Dim TagPrincipal As String = String.Empty
            Dim nomeClasse As String = String.Empty
            Try
                With Me.Dicionario

                    TagPrincipal = "Evento"
                    nomeClasse = "ReinfEvtFech"

                    If Not .TagConcluida(TagPrincipal) Then
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "ideEvento", "ideEvento", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "ideContri", "ideContri", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "ideRespInf", "ideRespInf", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "infoFech", "infoFech", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "id", "id")
                        .TagConcluida(TagPrincipal) = True
                    End If

                    ' Runs on every call, even when the mappings already existed, so the query
                    ' argument always comes from the current event.
                    .DefineMetodoConsulta(TagPrincipal, nomeClasse, Me.gerConsulta, "PreencherTagContribuinte", EventoReinf.IdRegistro_evtr)

                    TiposUtil.PreencheTagTIdeEventoPeriodico(EventoReinf, Me.Dicionario)
                    TiposUtil.PreencheTagTContribuinte(EventoReinf.EmpresaEscr_evtr, Me.Dicionario)

                    Me.TagInfEvtFechIdeRespInf()
                    Me.TagInfEvtFechInfoFech()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Maps each responsible-person field (first name) to the column returned by
        ''' ConsultarInfoContatos (second name); for example, telefone is filled from foneFixo. The
        ''' query is keyed by the event's Empresa_evtr.
        ''' </summary>
        Private Sub TagInfEvtFechIdeRespInf()
            Dim TagPrincipal As String = String.Empty
            Dim nomeClasse As String = String.Empty
            Try
                TagPrincipal = "ideRespInf"
                nomeClasse = "ReinfEvtFechIdeRespInf"

                With Me.Dicionario
                    If Not Me.Dicionario.TagConcluida(TagPrincipal) Then
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "nmResp", "nmCtt")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "cpfResp", "cpfCtt")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "telefone", "foneFixo")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "email", "email")
                        .TagConcluida(TagPrincipal) = True
                    End If

                    .DefineMetodoConsulta(TagPrincipal, nomeClasse, Me.gerConsulta, "ConsultarInfoContatos", EventoReinf.Empresa_evtr)
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInfEvtFechInfoFech()
            Dim TagPrincipal As String = String.Empty
            Dim nomeClasse As String = String.Empty
            Try
                TagPrincipal = "infoFech"
                nomeClasse = "ReinfEvtFechInfoFech"

                With Me.Dicionario
                    If Not Me.Dicionario.TagConcluida(TagPrincipal) Then
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "fechRet", "fechRet")

                        .TagConcluida(TagPrincipal) = True
                    End If

                    ' The dictionary receives this instance and the method name as a string.
                    ' ConsultarfechRet must therefore stay public and keep exactly this name, and
                    ' it takes no argument.
                    .DefineMetodoConsulta(TagPrincipal, nomeClasse, Me, "ConsultarfechRet", Nothing)
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Returns a one-row recordset with a single fechRet column: 1 when the event's
        ''' AcaoEvento_evtr is 9, otherwise 0. For example, an event with action 3 yields SELECT 0
        ''' AS fechRet. The Empresas repository is used only to run the SQL text.
        ''' </summary>
        Public Function ConsultarfechRet() As UAUADODB.Recordset
            Dim Empresas As New Empresas
            Dim sql As New Text.StringBuilder

            Dim valor As Integer = 0
            Try

                If EventoReinf.AcaoEvento_evtr = 9 Then
                    valor = 1
                End If

                sql.AppendLine(String.Format("SELECT {0} AS fechRet", valor))

                Return Empresas.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function


#End Region

    End Class
End Namespace
