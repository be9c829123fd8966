' Builds the R-1070 process-table event as a filled `CL.Reinf` object. `RetornarEventoPreenchido`
' picks the event record, and `PreencherDicionarioTags` registers the tag tree in the shared
' dictionary. Under `infoProcesso` the tree branches on `AcaoEvento_evtr` into an inclusion,
' change or deletion element. Each branch holds an `ideProcesso` group, and the inclusion and
' change branches also hold suspension and court-data subgroups. Each group is bound to a query
' method, mostly public methods of this class, that reads the `ProcessoESocial` and
' `ProcessoSuspensao` tables. `CarregarDadosEvento` then fills `reinf.evtTabProcesso` from those
' bindings.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports CL = Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.TabelaProcesso

Namespace EFDREINF.Eventos.Modelo

    Public Class TabelaProcesso
        Inherits EventoEFDReinf

        ''' <summary>
        ''' Holds the event being built. It is assigned in `RetornarEventoPreenchido` and read by
        ''' every `Tag*` method and query below, for its action and its company.
        ''' </summary>
        Private EventoReinf As New EventoREINFInfo
        ''' <summary>
        ''' Comes from `GetInstance`, so registrations persist in the dictionary `GetInstance`
        ''' returns. Each group is therefore wrapped in a `TagConcluida` check.
        ''' </summary>
        Private Dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance


        Private sql As New StringBuilder
        Private gerConsulta As New GerConsultasEventos

        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v2_01_02", "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_1070_evtTabProcesso_v2_01_02_B, ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Returns a new result without examining the action, so this event adds no checks of its
        ''' own.
        ''' </summary>
        Public Overrides Function ValidarEvento(acao As EnAcaoEvento) As Comp.ResultadoExecucao
            Try
                Return New Comp.ResultadoExecucao()
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Builds a header of a blank line, then "Evento   : " plus the description for this
        ''' event's code, then another blank line.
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
        ''' Splits the key on `Separador` and keeps only the first part as `CodigoEmpresa`. A key
        ''' with no separator yields itself as that single part, matching what
        ''' `RetornaChaveRegistro` produces.
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As DadosBaseEvento

            Dim dados As New DadosBaseEvento

            Dim valores() As String = Split(chaveRegistro, Separador)
            dados.CodigoEmpresa = valores(0)

            Return dados
        End Function

        Public Overrides ReadOnly Property TipoEvento() As InfoEventoReinf
            Get
                Return Utils.ReinfUtil.Eventos.R1070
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

                ' A positive `NumEvento_evtr` reloads the stored event by primary key, while the
                ' caller's `IdRegistro_evtr` is carried over for the contributor query.
                If (evento.NumEvento_evtr > 0) Then
                    Dim repEventoReinf As New EventoREINF
                    repEventoReinf.LoadByPrimaryKey(evento.NumEvento_evtr)
                    EventoReinf = repEventoReinf.GetInfoData()
                    EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    EventoReinf = evento
                End If

                ' Tag registration needs `EventoReinf` already set, because its action picks the
                ' `infoProcesso` branch. `CarregarDadosEvento` needs the registrations done before
                ' it can fill `evtTabProcesso`.
                PreencherDicionarioTags()

                Dicionario.CarregarDadosEvento("Evento", reinf.evtTabProcesso)

                Return reinf
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Overrides Sub PreencherDicionarioTags()
            Try
                Dim noEvento As String = ""
                Dim tag As String = ""

                With Dicionario

                    noEvento = ("Evento")
                    tag = ("ReinfEvtTabProcesso")
                    ' Unlike the event-level children in the reopening event, these are registered
                    ' with empty column names and are filled through their own groups.
                    If Not (.TagConcluida(noEvento, tag)) Then

                        Dicionario.AdicionaDicionario(noEvento, tag, "ideEvento", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        Dicionario.AdicionaDicionario(noEvento, tag, "ideContri", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        Dicionario.AdicionaDicionario(noEvento, tag, "infoProcesso", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        Dicionario.AdicionaDicionario(noEvento, tag, "id", "id", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .TagConcluida(noEvento, tag) = True
                    End If
                    ' Outside the guard, so the query binding is refreshed on each call with the
                    ' current `IdRegistro_evtr`.
                    .DefineMetodoConsulta(noEvento, tag, gerConsulta, "PreencherTagContribuinte",
                                          New Object() {EventoReinf.IdRegistro_evtr})


                    ' Here the contributor comes from the inherited
                    ' `DadosEvento.CodigoEmpresaMatriz`, not from a field of `EventoReinf`.
                    Utils.TiposUtil.PreencheTagTContribuinte(DadosEvento.CodigoEmpresaMatriz, Dicionario)

                    TagInfoProcesso()

                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub
        Private Sub TagInfoProcesso()
            Try
                Dim noComplexo As String = ("infoProcesso")
                Dim tag As String = ("ReinfEvtTabProcessoInfoProcesso")

                With Dicionario
                    If Not (.TagConcluida(noComplexo, tag)) Then

                        ' Registers `Item` as a choice element whose concrete type and element
                        ' name follow the action. For example, `Alteracao` maps to
                        ' `ReinfEvtTabProcessoInfoProcessoAlteracao` written as "alteracao". The
                        ' matching branch's child groups are registered right after. An action
                        ' outside these three adds no `Item`.
                        Select Case EventoReinf.AcaoEvento_evtr
                            Case EnAcaoEvento.Inclusao
                                .AdicionaDicionario(noComplexo, tag, "Item", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Choice,
                    False, GetType(CL.ReinfEvtTabProcessoInfoProcessoInclusao), "inclusao", 0)

                                TagInclusao()

                            Case EnAcaoEvento.Alteracao
                                .AdicionaDicionario(noComplexo, tag, "Item", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Choice,
                            False, GetType(CL.ReinfEvtTabProcessoInfoProcessoAlteracao), "alteracao", 0)

                                TagAlteracao()

                            Case EnAcaoEvento.Exclusao
                                .AdicionaDicionario(noComplexo, tag, "Item", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Choice,
                            False, GetType(CL.ReinfEvtTabProcessoInfoProcessoExclusao), "exclusao", 0)

                                TagExclusao()

                        End Select

                        .TagConcluida(noComplexo) = True
                    End If


                    ' Binds `infoProcesso` to the contributor registration query for
                    ' `DadosEvento.CodigoEmpresa`, on every call.
                    .DefineMetodoConsulta(noComplexo, tag, gerConsulta, "ConsultarInformacoesCadastroContribuinte",
                    New Object() {DadosEvento.CodigoEmpresa})

                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInclusao()
            Try
                Dim noComplexo As String = ""
                Dim tag As String

                With Dicionario
                    noComplexo = ("inclusao")
                    tag = ("ReinfEvtTabProcessoInfoProcessoInclusao")

                    If Not (.TagConcluida(noComplexo, tag)) Then
                        .AdicionaDicionario(noComplexo, tag, "ideProcesso", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        .TagConcluida(noComplexo) = True
                    End If

                    ' Passing `Me` with a method name binds the group to this class's
                    ' `ConsultarDadosDoProcesso`, so that public method's name must keep matching
                    ' the string.
                    .DefineMetodoConsulta(noComplexo, tag, Me, "ConsultarDadosDoProcesso", Nothing)
                End With

                ' Called after the `With` block so the `ideProcesso` subgroups are registered for
                ' the inclusion branch.
                TagTIdeProcesso()

            Catch ex As Exception
                Throw
            End Try
        End Sub


        Private Sub TagAlteracao()
            Try
                Dim noComplexo As String = ""
                Dim tag As String


                With Dicionario

                    noComplexo = ("alteracao")
                    tag = ("ReinfEvtTabProcessoInfoProcessoAlteracao")

                    If Not (.TagConcluida(noComplexo, tag)) Then
                        .AdicionaDicionario(noComplexo, tag, "ideProcesso", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        ' Only the change branch carries `novaValidade`. It is filled separately
                        ' by `PreencheTagTPeriodoValidade` below.
                        .AdicionaDicionario(noComplexo, tag, "novaValidade", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        .TagConcluida(noComplexo) = True
                    End If

                    .DefineMetodoConsulta(noComplexo, tag, Me, "ConsultarDadosDoProcesso", Nothing)

                End With

                TagTIdeProcesso()

                ' Fills the validity-period group through
                ' `gerConsulta.ConsultarInformacoesCadastroContribuinte`, after the `ideProcesso`
                ' group has been registered.
                Utils.TiposUtil.PreencheTagTPeriodoValidade(gerConsulta, "ConsultarInformacoesCadastroContribuinte")

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagExclusao()
            Try
                Dim noComplexo As String = ""
                Dim tag As String

                With Dicionario
                    noComplexo = ("exclusao")
                    tag = ("ReinfEvtTabProcessoInfoProcessoExclusao")
                    If Not (.TagConcluida(noComplexo, tag)) Then
                        .AdicionaDicionario(noComplexo, tag, "ideProcesso", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        .TagConcluida(noComplexo) = True
                    End If

                    ' The company code is passed here as a string, whereas `TagInfoProcesso`
                    ' passes `DadosEvento.CodigoEmpresa` unconverted.
                    .DefineMetodoConsulta(noComplexo, tag, gerConsulta, "ConsultarInformacoesCadastroContribuinte", New Object() {DadosEvento.CodigoEmpresa.ToString})
                End With

                ' Deletion uses its own `ideProcesso` layout with only the process type and
                ' number.
                TagTIdeProcessoExclusao()


            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Shared by the inclusion and change branches. The tag name is chosen from
        ''' `AcaoEvento_evtr` so that each branch registers its own `ideProcesso` layout under
        ''' `ideProcesso`.
        ''' </summary>
        Private Sub TagTIdeProcesso()
            Try
                Dim noComplexo As String = ("ideProcesso")
                Dim tag As String = String.Empty

                Dim EventoAlterar = EventoReinf.AcaoEvento_evtr

                If EventoAlterar = EnAcaoEvento.Inclusao Then
                    tag = "ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcesso"
                ElseIf EventoAlterar = EnAcaoEvento.Alteracao Then
                    tag = "ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso"
                End If

                With Dicionario

                    If Not (.TagConcluida(noComplexo, tag)) Then
                        ' The second argument names the recordset column that feeds each tag.
                        ' `tpProc`, `nrProc`, `iniValid`, `fimValid` and `indAutoria` match
                        ' columns selected by `ConsultarDadosDoProcesso`. `infoSusp` and
                        ' `dadosProcJud` have no column because their own groups fill them.
                        .AdicionaDicionario(noComplexo, tag, "tpProc", "TipoProc_proce", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "nrProc", "NumProc_proce", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "iniValid", "DataIniValidade_proce", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "fimValid", "DataFimValidade_proce", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "indAutoria", "IndAutoria_proce", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "infoSusp", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Lista, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "dadosProcJud", "", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)

                        .TagConcluida(noComplexo) = True
                    End If

                    .DefineMetodoConsulta(noComplexo, tag, Me, "ConsultarDadosDoProcesso", Nothing)

                    ' Registers the two subgroups declared above; both pick their tag name from
                    ' the same action value.
                    TagInformacoesSuspensao()

                    TagDadosProcJudicial()

                End With

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Deletion needs only `tpProc` and `nrProc`, both read from the columns returned by
        ''' `ConsultarDadosDoProcesso`.
        ''' </summary>
        Private Sub TagTIdeProcessoExclusao()
            Try
                Dim noComplexo As String = ("ideProcesso")
                Dim tag As String = ("ReinfEvtTabProcessoInfoProcessoExclusaoIdeProcesso")

                With Dicionario

                    If Not (.TagConcluida(noComplexo, tag)) Then


                        .AdicionaDicionario(noComplexo, tag, "tpProc", "TipoProc_proce", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Byte, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "nrProc", "NumProc_proce", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)

                        .TagConcluida(noComplexo, tag) = True
                    End If

                    .DefineMetodoConsulta(noComplexo, tag, Me, "ConsultarDadosDoProcesso", Nothing)

                End With

            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagDadosProcJudicial()
            Try
                Dim noComplexo As String = ("dadosProcJud")
                Dim tag As String = String.Empty
                Dim EventoAlterar = EventoReinf.AcaoEvento_evtr()

                ' Uses the same action-to-tag mapping as `TagTIdeProcesso`, so the court data
                ' lands under the `ideProcesso` of the matching branch.
                Select Case EventoAlterar
                    Case EnAcaoEvento.Inclusao
                        tag = ("ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoDadosProcJud")
                    Case EnAcaoEvento.Alteracao
                        tag = ("ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoDadosProcJud")
                End Select


                With Dicionario
                    If Not (.TagConcluida(noComplexo, tag)) Then

                        ' Column names here equal the aliases `ConsultarInfoDadosProcJudicial`
                        ' gives its result, so the columns map onto these tags by name.
                        .AdicionaDicionario(noComplexo, tag, "ufVara", "ufVara", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "codMunic", "codMunic", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "idVara", "idVara", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)


                        .TagConcluida(noComplexo, tag) = True
                    End If
                    ' Binds this class's `ConsultarInfoDadosProcJudicial` and supplies
                    ' `EnAcaoEvento.Inclusao` as its integer argument.
                    .DefineMetodoConsulta(noComplexo, tag, Me, "ConsultarInfoDadosProcJudicial", New Object() {CInt(EnAcaoEvento.Inclusao)})


                End With

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Reads the court fields of `ProcessoESocial` for the event's company `Empresa_evtr`. The
        ''' `AS` aliases rename `UfVara_proce`, `NumCidVara_proce` and `IdVara_proce` to the column
        ''' names registered in `TagDadosProcJudicial`.
        ''' </summary>
        Public Function ConsultarInfoDadosProcJudicial(codigoProcesso As Integer) As UAUADODB.Recordset
            Dim objEmpresa As New Empresas
            Dim sql As New System.Text.StringBuilder

            Try
                sql.AppendLine("SELECT UfVara_proce as ufVara, NumCidVara_proce as codMunic , IdVara_proce as idVara, indAutoria_proce as indAutoria ")
                sql.AppendLine("       FROM ProcessoESocial ")
                ' Appends to a local builder, so the text returned holds only this call's query.
                sql.AppendLine(String.Format("WHERE CodEmp_proce = {0} ", EventoReinf.Empresa_evtr))

                Return objEmpresa.LoadSqlRecordset(sql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Sub TagInformacoesSuspensao()
            Try
                Dim noComplexo As String = ("infoSusp")
                Dim tag As String = String.Empty
                Dim EventoAlterar = EventoReinf.AcaoEvento_evtr()

                ' Picks the inclusion or change tag name for `infoSusp`, mirroring
                ' `TagTIdeProcesso`.
                Select Case EventoAlterar
                    Case EnAcaoEvento.Inclusao
                        tag = ("ReinfEvtTabProcessoInfoProcessoInclusaoIdeProcessoInfoSusp")
                    Case EnAcaoEvento.Alteracao
                        tag = ("ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcessoInfoSusp")
                End Select


                With Dicionario
                    If Not (.TagConcluida(noComplexo, tag)) Then

                        ' `infoSusp` was registered as a list in `TagTIdeProcesso`. These four
                        ' tags map suspension columns from `ProcessoSuspensao`, and `dtDecisao` is
                        ' typed as a date while the rest are text.
                        .AdicionaDicionario(noComplexo, tag, "codSusp", "Numero_susp", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "indSusp", "IndSuspensao_susp", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "dtDecisao", "DataDecisao_susp", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Data, False, Nothing, "", 0)
                        .AdicionaDicionario(noComplexo, tag, "indDeposito", "IndDeposito_susp", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)

                        .TagConcluida(noComplexo, tag) = True
                    End If

                    ' Binds the suspension list to this class's
                    ' `ConsultarInfoInformacaoSuspencaoProc`, again passing the `Inclusao` value
                    ' as an integer.
                    .DefineMetodoConsulta(noComplexo, tag, Me, "ConsultarInfoInformacaoSuspencaoProc", New Object() {CInt(EnAcaoEvento.Inclusao)})

                End With

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Feeds the `infoSusp` list. It returns `ProcessoSuspensao` rows whose columns include the
        ''' `*_susp` names mapped in `TagInformacoesSuspensao`.
        ''' </summary>
        Public Function ConsultarInfoInformacaoSuspencaoProc(codigoProcesso As Integer) As UAUADODB.Recordset

            Dim repProcessoSuspencao As New ProcessoSuspensao

            Dim sql As New System.Text.StringBuilder

            sql.AppendLine("SELECT * FROM ProcessoSuspensao")

            Return repProcessoSuspencao.LoadSqlRecordset(sql.ToString)

        End Function
        ''' <summary>
        ''' Feeds every `ideProcesso` group. It selects the process columns named in
        ''' `TagTIdeProcesso` and `TagTIdeProcessoExclusao` for the event's company, taken from
        ''' `EventoReinf.Empresa_evtr`.
        ''' </summary>
        Public Function ConsultarDadosDoProcesso() As UAUADODB.Recordset
            Dim repProcessoESocial As New ProcessoESocial
            Dim sql As New System.Text.StringBuilder

            Try

                sql.AppendLine("SELECT NumProc_proce, ")
                sql.AppendLine("       TipoProc_proce, ")
                sql.AppendLine("       NumProc_proce, UfVara_proce, NumCidVara_proce, IdVara_proce, IndAutoria_proce, DataIniValidade_proce, DataFimValidade_proce ")
                sql.AppendLine("FROM   ProcessoESocial")
                sql.AppendLine(String.Format("WHERE CodEmp_proce = {0} ", EventoReinf.Empresa_evtr))

                Return repProcessoESocial.LoadSqlRecordset(sql.ToString)

            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
