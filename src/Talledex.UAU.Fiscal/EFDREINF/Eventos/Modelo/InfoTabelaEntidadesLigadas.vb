' Builds the R1050 EFD-Reinf event by registering tag-to-column mappings in the Dicionario,
' attaching a query method that supplies each tag's data, and then having the dictionary load that
' data into a Reinf object. RetornarEventoPreenchido is the entry point: it sets EventoReinf,
' either reloaded by event number or taken as passed, and then calls PreencherDicionarioTags. That
' method chains TagInfoLig, TagInclusao and TagTIdeEntLig in that order. Column definitions for
' each tag are added only while TagConcluida is unset, and the registry key for this event is the
' company code alone.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.TabelaEntidadesLigadas
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Modelo

Namespace EFDREINF.Eventos.Modelo
    Public Class InfoTabelaEntidadesLigadas
        Inherits EventoEFDReinf

        ''' <summary>
        ''' Event record read by every tag builder (action, registry id, company);
        ''' RetornarEventoPreenchido must assign it before PreencherDicionarioTags runs, or the
        ''' builders see this empty instance.
        ''' </summary>
        Private EventoReinf As New EventoREINFInfo
        ''' <summary>
        ''' Dictionary obtained from GetInstance; its TagConcluida flags are what stop the same
        ''' columns from being registered twice.
        ''' </summary>
        Private Dicionario As Eventos.Dicionario.DicionarioEFDReinf = Eventos.Dicionario.DicionarioEFDReinf.GetInstance
        Private sql As New StringBuilder
        ''' <summary>
        ''' Supplies the query methods named for the Evento and infoLig tags.
        ''' </summary>
        Private gerConsulta As New Gerenciadoras.GerConsultasEventos

#Region "Membros Sobrescritos"

        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                ' The event schema namespace comes first and the XML signature namespace second,
                ' in the same order as the schemas returned by SchemaEvento.
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evt1050TabLig/v2_01_02", "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_1050_evt1050TabLig_v2_01_02_B, ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Returns a new default ResultadoExecucao for whatever action is passed.
        ''' </summary>
        Public Overrides Function ValidarEvento(acao As Enumeradores.EnAcaoEvento) As Comp.ResultadoExecucao
            Try
                Return New Comp.ResultadoExecucao()
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Overrides Function RetornaCabecalhoMsgErro() As String
            Dim msg As String = ""
            Try
                msg += vbCrLf
                ' The header is a blank line, then "Evento   : " with the description of this
                ' event's code, then another blank line.
                msg = msg & "Evento   : " & Utils.ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento) & vbCrLf
                msg += vbCrLf
                Return msg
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

        Public Overrides Function RetornaDadosDaChaveRegistro(chaveRegistro As String) As Base.DadosBaseEvento
            Dim dados As New Base.DadosBaseEvento
            ' Only the first field after splitting on Separador is used, and CInt throws if it is
            ' not numeric; the key "12" gives CodigoEmpresa 12, which is the format
            ' RetornaChaveRegistro produces.
            Dim chave() As String = Split(chaveRegistro, Separador)

            dados.CodigoEmpresa = CInt(chave(0))
            Return dados
        End Function

        Public Overrides ReadOnly Property TipoEvento() As Base.InfoEventoReinf
            Get
                Return Utils.ReinfUtil.Eventos.R1050
            End Get
        End Property

        Public Overrides Function RetornaChaveRegistro(dados As Base.DadosBaseEvento) As String
            ' Inverse of RetornaDadosDaChaveRegistro: company 12 becomes the key "12".
            Return CStr(dados.CodigoEmpresa)
        End Function

        Public Overrides Function RetornaTipoEnvio(dados As Base.DadosBaseEvento) As Enumeradores.EnTipoEnvio
            Return Enumeradores.EnTipoEnvio.Original
        End Function

        Public Overrides Sub PreencherDicionarioTags()
            Try
                Dim tag As String = ""
                Dim item As String = ""
#Region " Tag Evento "
                ' The root Evento tag maps item ReinfEvtTabLig to three complex children and one
                ' text column, id.
                With Me.Dicionario
                    tag = "Evento"
                    item = "ReinfEvtTabLig"
                    If Not .TagConcluida(tag, item) Then
                        .AdicionaDicionario(tag, item, "ideEvento", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        .AdicionaDicionario(tag, item, "ideContri", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        .AdicionaDicionario(tag, item, "infoLig", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)
                        .AdicionaDicionario(tag, item, "id", "id", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .TagConcluida(tag, item) = True
                    End If
                    ' Set outside the guard, so every call rebinds the query to the current
                    ' event's IdRegistro_evtr.
                    .DefineMetodoConsulta(tag, item, Me.gerConsulta, "PreencherTagContribuinte", EventoReinf.IdRegistro_evtr)
                End With
                ' Fills the identification and contributor tags before infoLig, whose subtree is
                ' built last.
                Utils.TiposUtil.PreencheTagTIdeCadastro(EventoReinf, Me.Dicionario)
                Utils.TiposUtil.PreencheTagTContribuinte(EventoReinf.EmpresaEscr_evtr, Me.Dicionario)
                TagInfoLig()
#End Region
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInfoLig()
            Try

                Dim tag As String = "infoLig"
                Dim item As String = "ReinfEvtTabLigInfoLig"
                With Me.Dicionario
                    If Not .TagConcluida(tag, item) Then
                        ' For action 1 (inclusion) the Item member is a Choice resolved to the
                        ' inclusao type, and the inclusion subtree is built; for action 3
                        ' (deletion) and any other value, nothing is added under infoLig.
                        Select Case EventoReinf.AcaoEvento_evtr
                            Case 1 'INCLUSAO
                                .AdicionaDicionario(tag, item, "Item", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Choice, False, GetType(ReinfEvtTabLigInfoLigInclusao), "inclusao", 0)
                                TagInclusao()
                            Case 3 'EXCLUSAO
                                'NAO TEM O QUE DETALHAR NA EXCLUSAO
                        End Select

                        .TagConcluida(tag, item) = True
                    End If
                    ' infoLig data comes from the contributor registration query for the company
                    ' in DadosEvento.
                    .DefineMetodoConsulta(tag, item, Me.gerConsulta, "ConsultarInformacoesCadastroContribuinte", DadosEvento.CodigoEmpresa)
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInclusao()
            Try
                Dim tag As String = ""
                Dim item As String

                With Me.Dicionario
                    tag = "inclusao"
                    item = "ReinfEvtTabLigInfoLigInclusao"
                    If Not .TagConcluida(tag, item) Then
                        .AdicionaDicionario(tag, item, "ideEntLig", String.Empty, Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.TipoComplexo, False, Nothing, "", 0)

                        .TagConcluida(tag, item) = True
                    End If
                    ' Calls PreencherTagInfoLig on this instance, passing DataReferencia as both
                    ' start and end date and IdentificadorSCP as the cnpjLig argument, so iniValid
                    ' and fimValid end up with the same date.
                    .DefineMetodoConsulta(tag, item, Me, NameOf(PreencherTagInfoLig), DadosEvento.DataReferencia, DadosEvento.DataReferencia, DadosEvento.IdentificadorSCP)
                End With

                TagTIdeEntLig()
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagTIdeEntLig()
            Try
                Dim tag As String = "ideEntLig"
                Dim item As String = String.Empty

                ' The item name is chosen by the action; only inclusion has an ideEntLig item.
                Select Case EventoReinf.AcaoEvento_evtr
                    Case 1 'INCLUSAO
                        item = "ReinfEvtTabLigInfoLigInclusaoIdeEntLig"
                    Case Else
                End Select
                With Me.Dicionario
                    If Not .TagConcluida(tag, item) Then
                        .AdicionaDicionario(tag, item, "tpEntLig", "tpEntLig", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.UInt32, False, Nothing, "", 0)
                        .AdicionaDicionario(tag, item, "cnpjLig", "cnpjLig", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(tag, item, "iniValid", "iniValid", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        .AdicionaDicionario(tag, item, "fimValid", "fimValid", Comp.Utilitarios.Dicionario.EnumDicionario.EnTipoColuna.Texto, False, Nothing, "", 0)
                        ' Both validity dates are converted by ReinfUtil.FormataDataPadraoREINF
                        ' when the value is written, not in the query.
                        .AdicionaFormatoItemTag(tag, item, "iniValid", Nothing, GetType(Utils.ReinfUtil), "FormataDataPadraoREINF", Nothing, 0)
                        .AdicionaFormatoItemTag(tag, item, "fimValid", Nothing, GetType(Utils.ReinfUtil), "FormataDataPadraoREINF", Nothing, 0)

                        .TagConcluida(tag, item) = True
                    End If
                    ' Uses the same query and arguments as the inclusao tag, so the single row
                    ' from PreencherTagInfoLig feeds these four columns.
                    .DefineMetodoConsulta(tag, item, Me, NameOf(PreencherTagInfoLig), DadosEvento.DataReferencia, DadosEvento.DataReferencia, DadosEvento.IdentificadorSCP)
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub


#End Region


        Public Overrides Function RetornarEventoPreenchido(evento As EventoREINFInfo) As Object
            Try
                Dim eventoPreenchido As New Classes.TabelaEntidadesLigadas.Reinf
                eventoPreenchido.evtTabLigSpecified = True
                ' With a stored event number, the record is reloaded from the repository.
                ' IdRegistro_evtr is then copied back from the argument, because the reloaded
                ' record replaces the one passed in.
                If evento.NumEvento_evtr > 0 Then
                    Dim blLote As New EventoREINF
                    blLote.LoadByPrimaryKey(evento.NumEvento_evtr)

                    Me.EventoReinf = blLote.GetInfoData

                    Me.EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    Me.EventoReinf = evento
                End If
                ' Must come after EventoReinf is assigned, since the tag builders read its action,
                ' registry id and company.
                Me.PreencherDicionarioTags()
                'Carregando os dados do evento com base no dicionario
                With Me.Dicionario
                    ' Loading starts from the Evento root and walks the registered tags to fill
                    ' evtTabLig.
                    .CarregarDadosEvento("Evento", eventoPreenchido.evtTabLig)

                End With

                Return eventoPreenchido

            Catch ex As Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Builds a single-row recordset with no table access: the values come entirely from the
        ''' arguments plus the constant tpEntLig.
        ''' </summary>
        Public Function PreencherTagInfoLig(dataInicioMes As DateTime, dataFimMes As DateTime, cnpjLig As String) As UAUADODB.Recordset
            Dim sql As New StringBuilder()
            Dim blEntNot As New Repositorio.NotasFiscaisEnt()
            Dim rs As UAUADODB.Recordset
            Try
                sql.Clear()
                ' tpEntLig is always 4. Single quotes in cnpjLig are doubled, so O'X becomes
                ' 'O''X' inside the SQL literal.
                sql.AppendLine($" SELECT CAST( 4 AS INT)  AS tpEntLig, '{Replace(cnpjLig, "'", "''")}' AS cnpjLig, ")
                ' The dates are interpolated with the default DateTime formatting of the current
                ' culture and cast to VARCHAR, leaving FormataDataPadraoREINF to produce the final
                ' format.
                sql.AppendLine($"CAST('{dataInicioMes}' AS VARCHAR)  AS iniValid ,")
                sql.AppendLine($"CAST('{dataFimMes}' AS VARCHAR) AS fimValid ")

                ' Runs the text command through the NotasFiscaisEnt repository; any failure
                ' propagates unchanged through the rethrow.
                rs = blEntNot.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                Return rs

            Catch ex As Exception
                Throw
            End Try
        End Function


    End Class
End Namespace
