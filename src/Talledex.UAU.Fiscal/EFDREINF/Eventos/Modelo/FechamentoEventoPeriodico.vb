' Builds the periodic closing event for one company. It registers the event's XML nodes in the tag
' dictionary, attaches the query behind each node, and has the dictionary load the results into a
' new Classes.Fechamento.Reinf model. RetornarEventoPreenchido sets the EventoReinf field, calls
' PreencherDicionarioTags and then CarregarDadosEvento, so every tag method reads the event chosen
' there. The infoFech node is fed by ConsultarInformacoesFechamento. That query checks which kinds
' of periodic event the company has stored for the event's month. When there are none, it reports
' the latest month in which any of them exists.
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Fiscal.EFDREINF.Servicos
Imports Talledex.UAU.Fiscal.EFDREINF.Repositorios
Imports Talledex.UAU.Comp


Namespace EFDREINF.Eventos.Modelo
    Public Class FechamentoEventoPeriodico
        Inherits EventoEFDReinf

        ''' <summary>
        ''' Event whose fields feed the tag queries and the infoFech SQL. It is replaced on each
        ''' RetornarEventoPreenchido call.
        ''' </summary>
        Private EventoReinf As New EventoREINFInfo

        ''' <summary>
        ''' Obtained from GetInstance rather than created here. The TagConcluida checks below keep a
        ''' tag's field mappings from being added again on later fills.
        ''' </summary>
        Private Dicionario As Dicionario.DicionarioEFDReinf = Eventos.Dicionario.DicionarioEFDReinf.GetInstance()
        Private gerConsulta As New GerConsultasEventos

#Region " Info Evento "

        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evtFechamento/v2_01_02",
                               "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_2099_evtFechamento_v2_01_02_B,
                                      ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Performs no checks of its own: for any action it returns a new ResultadoExecucao with
        ''' nothing added.
        ''' </summary>
        Public Overrides Function ValidarEvento(acao As EnAcaoEvento) As ResultadoExecucao
            Try
                Dim result As New ResultadoExecucao

                Return result
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Error header: a blank line, the description of TipoEvento's code, then another blank
        ''' line.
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

        Public Overrides ReadOnly Property Grupo() As EnGrupoEvento
            Get
                Return EnGrupoEvento.Tabela
            End Get
        End Property

        ''' <summary>
        ''' Inverse of RetornaChaveRegistro: the key is the company code and nothing else.
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As Base.DadosBaseEvento
            Return New Base.DadosBaseEvento With {
                .CodigoEmpresa = chaveRegistro
                }
        End Function

        Public Overrides ReadOnly Property TipoEvento() As Base.InfoEventoReinf
            Get
                Return ReinfUtil.Eventos.R2099
            End Get
        End Property

        Public Overrides Function RetornaChaveRegistro(dados As Base.DadosBaseEvento) As String
            Return dados.CodigoEmpresa
        End Function

        Public Overrides Function RetornaTipoEnvio(dados As Base.DadosBaseEvento) As Enumeradores.EnTipoEnvio
            Return EnTipoEnvio.Original
        End Function

        Public Overrides Function RetornarEventoPreenchido(Evento As EventoREINFInfo) As Object
            Try
                Dim evtModelo As New Classes.Fechamento.Reinf
                Dim EventoReinfDB As EventoREINF
                ' A stored event (number above zero) is reloaded from the database but keeps the
                ' caller's IdRegistro_evtr, which the root tag's query uses. Otherwise the passed
                ' object is used directly.
                If Evento.NumEvento_evtr > 0 Then
                    EventoReinfDB = New EventoREINF
                    EventoReinfDB.LoadByPrimaryKey(Evento.NumEvento_evtr)
                    Me.EventoReinf = EventoReinfDB.GetInfoData
                    Me.EventoReinf.IdRegistro_evtr = Evento.IdRegistro_evtr
                Else
                    Me.EventoReinf = Evento
                End If

                ' Tags must be registered, with EventoReinf already set, before
                ' CarregarDadosEvento fills evtModelo.evtFechaEvPer from the "Evento" tag.
                Me.PreencherDicionarioTags()

                Dicionario.CarregarDadosEvento("Evento", evtModelo.evtFechaEvPer)

                Return evtModelo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Registers the root "Evento" tag with four complex child nodes and the id field. It then
        ''' binds the contributor query, runs the shared ideEvento and ideContri helpers, and adds
        ''' this event's ideRespInf and infoFech tags.
        ''' </summary>
        Public Overrides Sub PreencherDicionarioTags()
            Dim TagPrincipal As String = String.Empty
            Dim nomeClasse As String = String.Empty
            Try
                With Me.Dicionario

                    TagPrincipal = "Evento"
                    nomeClasse = "ReinfEvtFechaEvPer"

                    If Not .TagConcluida(TagPrincipal) Then
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "ideEvento", "ideEvento", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "ideContri", "ideContri", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "ideRespInf", "ideRespInf", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "infoFech", "infoFech", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "id", "id")

                        .TagConcluida(TagPrincipal) = True
                    End If

                    ' Bound on every call, outside the TagConcluida check, so the query argument
                    ' always reflects the current event.
                    .DefineMetodoConsulta(TagPrincipal, nomeClasse, gerConsulta, "PreencherTagContribuinte", EventoReinf.IdRegistro_evtr)

                    TiposUtil.PreencheTagTIdeEventoPeriodico(EventoReinf, Dicionario)
                    TiposUtil.PreencheTagTContribuinte(EventoReinf.EmpresaEscr_evtr, Dicionario)

                    Me.TagInfEvtFechaEvPerIdeRespInf()
                    Me.TagInfEvtFechaEvPerInfoFech()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Maps the responsible-person fields to the contact columns (for example, nmResp comes
        ''' from nmCtt). The contact query is keyed by Empresa_evtr.
        ''' </summary>
        Private Sub TagInfEvtFechaEvPerIdeRespInf()
            Dim TagPrincipal As String = String.Empty
            Dim nomeClasse As String = String.Empty
            Try
                TagPrincipal = "ideRespInf"
                nomeClasse = "ReinfEvtFechaEvPerIdeRespInf"

                With Me.Dicionario
                    If Not .TagConcluida(TagPrincipal, nomeClasse) Then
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

        ''' <summary>
        ''' Maps one flag per kind of periodic event, with each node named the same as its query
        ''' column. The query is then bound to this instance's ConsultarInformacoesFechamento.
        ''' </summary>
        Private Sub TagInfEvtFechaEvPerInfoFech()
            Dim TagPrincipal As String = String.Empty
            Dim nomeClasse As String = String.Empty
            Try
                TagPrincipal = "infoFech"
                nomeClasse = "ReinfEvtFechaEvPerInfoFech"

                With Me.Dicionario
                    If Not Me.Dicionario.TagConcluida(TagPrincipal) Then
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "evtServTm", "evtServTm")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "evtServPr", "evtServPr")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "evtAssDespRec", "evtAssDespRec")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "evtAssDespRep", "evtAssDespRep")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "evtComProd", "evtComProd")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "evtCPRB", "evtCPRB")
                        .AdicionaDicionario(TagPrincipal, nomeClasse, "evtAquis", "evtAquis")

                        ' Formatting as yyyyMM gives a fixed-width, zero-padded string, so this
                        ' string comparison orders months the same way the dates do. Only events
                        ' that start before the cutoff month get the evtPgtos and compSemMovto
                        ' nodes.
                        If (EventoReinf.DataInicio_evtr.ToString("yyyyMM") < "201811") Then
                            .AdicionaDicionario(TagPrincipal, nomeClasse, "evtPgtos", "evtPgtos")
                            .AdicionaDicionario(TagPrincipal, nomeClasse, "compSemMovto", "compSemMovto")
                        End If

                        .TagConcluida(TagPrincipal) = True
                    End If

                    ' The method name is passed as a string, so ConsultarInformacoesFechamento
                    ' must stay public, parameterless and named exactly this.
                    .DefineMetodoConsulta(TagPrincipal, nomeClasse, Me, "ConsultarInformacoesFechamento", Nothing)
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Builds and runs one SQL batch returning a single row: an 'S'/'N' flag for each event
        ''' kind in the event's month, plus compSemMovto.
        ''' </summary>
        Public Function ConsultarInformacoesFechamento() As UAUADODB.Recordset
            Dim sql As New Text.StringBuilder
            Dim EventoPendente As New Repositorio.EventoPendente
            ' Maps each output column to the event code it counts. Both the flag subqueries and
            ' the compSemMovto lookup are generated from this dictionary, so adding an entry adds
            ' a flag column and widens the lookup.
            Dim InfosFechamento As New Dictionary(Of String, String)

            Try
                InfosFechamento.Add("evtServTm", "R2010")
                InfosFechamento.Add("evtServPr", "R2020")
                InfosFechamento.Add("evtAssDespRec", "R2030")
                InfosFechamento.Add("evtAssDespRep", "R2040")
                InfosFechamento.Add("evtComProd", "R2050")
                InfosFechamento.Add("evtCPRB", "R2060")
                InfosFechamento.Add("evtAquis", "R2055")
                InfosFechamento.Add("evtPgtos", "R2070")


                With sql
                    ' These statements run in the same batch as the SELECT. AppendFormat adds no
                    ' line break, so the trailing spaces are what separate them.
                    .AppendFormat("DECLARE @CodigoEmpresa AS INT ")
                    .AppendFormat("DECLARE @MesReferencia AS DATETIME ")

                    ' The company code and month are written into the SQL text. The date is
                    ' formatted as yyyyMMdd, which the server reads the same way whatever its
                    ' date order setting.
                    .AppendFormat("SET @CodigoEmpresa = {0} ", EventoReinf.EmpresaEscr_evtr)
                    .AppendFormat("SET @MesReferencia = '{0}' ", EventoReinf.DataInicio_evtr.ToString("yyyyMMdd"))

                    ' The outer SELECT returns every flag from the InfoFech derived table, plus
                    ' compSemMovto, which is filled only when all eight flags are 'N'.
                    .AppendLine("SELECT *,")
                    .AppendLine("        CASE WHEN evtServTm = 'N' ")
                    .AppendLine("                  AND evtServPr     = 'N' ")
                    .AppendLine("                  AND evtAssDespRec = 'N' ")
                    .AppendLine("                  AND evtAssDespRep = 'N' ")
                    .AppendLine("                  AND evtComProd    = 'N' ")
                    .AppendLine("                  AND evtCPRB       = 'N' ")
                    .AppendLine("                  AND evtAquis      = 'N' ")
                    .AppendLine("                  AND evtPgtos      = 'N' ")
                End With

                sql.AppendLine("      THEN ( ")
                ' Builds the year, a dash and a two-digit month: RIGHT('0' + month, 2) pads single
                ' digits, so month 3 gives '03' and month 11 gives '11'. That padding is what lets
                ' MAX over these strings pick the latest month.
                sql.AppendLine("                 SELECT MAX(cast(YEAR(DataInicio_evtr) AS VARCHAR) + '-' + cast(RIGHT(CONVERT(varchar, 0) + CONVERT(varchar, month(DataInicio_evtr)), 2) AS varchar)) AS Data ")
                sql.AppendLine("                 FROM EventoReinf ")
                sql.AppendLine("                 WHERE ( ")
                With sql
                    For Each informacao As KeyValuePair(Of String, String) In InfosFechamento
                        ' Each code adds a trailing OR. The closing 0 = 1 is always false, which
                        ' keeps the OR chain valid without treating the last item specially.
                        .AppendFormat("                   CodEvento_evtr = '{0}' OR ", informacao.Value)
                        .AppendLine()
                    Next
                End With
                sql.AppendFormat("                   0 = 1 ")
                sql.AppendLine("                     ) ")
                ' Unlike the flag subqueries, this lookup has no month filter, so it searches all
                ' of the company's stored events of the listed kinds.
                sql.AppendLine("               AND EmpresaEscr_evtr = @CodigoEmpresa ")
                ' Only rows whose Situacao_evtr equals 1 count, here and in each flag subquery.
                sql.AppendLine(String.Format("               AND Situacao_evtr = {0}", Int(1)))
                sql.AppendLine("      ) ")
                sql.AppendLine("      ELSE NULL ")
                sql.AppendLine("      END compSemMovto ")

                With sql
                    .AppendLine("FROM (")
                    .AppendLine("       SELECT ")

                    ' Each entry adds a scalar subquery that yields 'S' when at least one matching
                    ' event exists in the reference month and year, and 'N' otherwise. The
                    ' subquery is aliased to the dictionary key and followed by a comma.
                    For Each informacao As KeyValuePair(Of String, String) In InfosFechamento
                        .AppendLine("   (")
                        .AppendLine("    SELECT CASE WHEN COUNT(*) > 0 THEN 'S' ELSE 'N' END ")
                        .AppendLine("    FROM EventoREINF ")
                        .AppendFormat("    WHERE CodEvento_evtr = '{0}'", informacao.Value)
                        .AppendLine("    AND EmpresaEscr_evtr = @CodigoEmpresa ")
                        .AppendLine("    AND MONTH(DataInicio_evtr) = MONTH(@MesReferencia) ")
                        .AppendLine("    AND YEAR(DataInicio_evtr) = YEAR(@MesReferencia) ")
                        .AppendLine(String.Format("    AND Situacao_evtr = {0} ", Int(1)))
                        .AppendFormat("  ) AS {0},", informacao.Key)
                    Next

                    .AppendLine(") AS InfoFech")

                    ' Removes the comma left after the last alias. ") AS InfoFech" contains no
                    ' comma, so the last comma in the text is that one: "...) AS evtPgtos,) AS
                    ' InfoFech" becomes "...) AS evtPgtos) AS InfoFech".
                    .Remove(.ToString.LastIndexOf(","), 1)
                End With

                ' The row always carries all eight flags and compSemMovto. Which of them reach the
                ' event depends on the mappings added in TagInfEvtFechaEvPerInfoFech.
                Return EventoPendente.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function


#End Region

    End Class
End Namespace
