' Builds the R-2060 EFD-Reinf event by registering, in the DicionarioEFDReinf instance, how each
' XML tag maps to a class property, a query column and an optional formatter, and then letting the
' dictionary fill the object tree. RetornarEventoPreenchido resolves the event record and calls
' PreencherDicionarioTags. That method walks the tag tree from Evento down through infoCPRB,
' ideEstab and tipoCod to the tipoAjuste and infoProc children, and the dictionary then loads the
' Evento group into evtCPRB. Each tag is bound to a query method. The infoCPRB query stores the
' gross revenue recordset in rsReceita, and the ideEstab and tipoCod queries hand back that same
' recordset, which is Nothing until ConsultarCPRB has run. Field registrations run once per tag
' name, while query bindings are renewed on every call.
Imports Talledex.UAU.Fiscal.EFDREINF
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.InfoCPRB
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Dicionario
Imports Talledex.UAU.Fiscal.EFDREINF.Utils
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Comp.Utilitarios.Dicionario
Imports System.Text


Namespace EFDREINF.Eventos.Modelo
    Public Class InfoCPRB
        Inherits EventoEFDReinf

#Region "Atributos"

        ''' <summary>
        ''' Event record being built; RetornarEventoPreenchido replaces it with either the reloaded
        ''' database row or the caller's object, and the tag setup reads IdRegistro_evtr and
        ''' EmpresaEscr_evtr from it.
        ''' </summary>
        Private EventoReinf As Repositorio.EventoREINFInfo = New Repositorio.EventoREINFInfo
        ''' <summary>
        ''' Registrations guarded by TagConcluida are made only while that flag is unset on the
        ''' instance returned here, so repeated calls add each tag's fields and formatters once.
        ''' </summary>
        Private Dicionario As DicionarioEFDReinf = DicionarioEFDReinf.GetInstance()
        ''' <summary>
        ''' Query target for the Evento group, bound in PreencherDicionarioTags with the registry id
        ''' as argument.
        ''' </summary>
        Private gerConsulta As GerConsultasEventos
        ''' <summary>
        ''' Builder shared by both SQL query methods; each clears it before appending, so one
        ''' query's text never carries into the next.
        ''' </summary>
        Private sql As New StringBuilder
        ''' <summary>
        ''' Gross revenue cursor loaded by ConsultarCPRB and returned unchanged by ConsultarInfoCPRB
        ''' and ConsultarInfoEstabTipoCod, so the infoCPRB, ideEstab and tipoCod groups all read the
        ''' same recordset.
        ''' </summary>
        Private rsReceita As UAUADODB.Recordset

#End Region


#Region "Métodos/Funções"

        Public Sub New()
            gerConsulta = New GerConsultasEventos()
        End Sub

        ''' <summary>
        ''' Retorno sempre o nome referente ao Namespace de todo o arquivo .XML
        ''' </summary>
        Public Overrides ReadOnly Property NameSpaceEvento() As String()
            Get
                Return New String() {"http://www.reinf.esocial.gov.br/schemas/evtInfoCPRB/v2_01_02", "http://www.w3.org/2000/09/xmldsig#"}
            End Get
        End Property

        ''' <summary>
        ''' Retorna nome e versão do arquivo de Schema(*.XSD) que será utilizado para validação do XML
        ''' </summary>
        Public Overrides ReadOnly Property SchemaEvento() As String()
            Get
                Return New String() {ArquivosSchema_2_1_2.R_2060_evtInfoCPRB_v2_01_02_B, ArquivosSchema_2_1_2.xmldsig_core_schema}
            End Get
        End Property

        ''' <summary>
        ''' Funçao abstrata para validardos objetos carregados pela construtora.
        ''' </summary>
        ''' <returns>Retornar uma resultado de execução informando se caso tenha havido erros na validação</returns>
        Public Overrides Function ValidarEvento(ByVal acao As EnAcaoEvento) As Comp.ResultadoExecucao
            Try
                ' Returns a fresh result for any acao without inspecting the loaded event data.
                Return New Comp.ResultadoExecucao
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Função para retornar identificação do protocolo para mensagem de detalhamento de erro do Lote.
        ''' </summary>
        Public Overrides Function RetornaCabecalhoMsgErro() As String
            Try
                ' For R2060 the text is a blank line, then "Evento   : " followed by the
                ' description looked up for TipoEvento.CodigoEvento, then another blank line, each
                ' ending in vbCrLf.
                Dim erro_ As String = ""

                erro_ += vbCrLf
                erro_ += "Evento   : " & ReinfUtil.Eventos.GetDescricao(TipoEvento.CodigoEvento) & vbCrLf
                erro_ += vbCrLf

                Return erro_
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Função para validar se é um evento unico, por exemplo:
        ''' Somente um evento (ReinfEvtInfoCpl)
        ''' Um ou mais eventos(R2010, R2020, R2040, R2050, R2055, R2060 ....).
        ''' </summary>
        Public Overrides Function EventoUnico() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Função para validar em qual grupo se enquadra (Evento de Tabela ou Evento Periodico)
        ''' </summary>
        Public Overrides ReadOnly Property Grupo() As EnGrupoEvento
            Get
                Return EnGrupoEvento.Periodicos
            End Get
        End Property

        ''' <summary>
        ''' The registry key is the company code as text, e.g. "7" gives CodigoEmpresa 7; CInt
        ''' raises an error if the key is not numeric.
        ''' </summary>
        Public Overrides Function RetornaDadosDaChaveRegistro(ByVal chaveRegistro As String) As DadosBaseEvento
            Return New DadosBaseEvento With {.CodigoEmpresa = CInt(chaveRegistro)}
        End Function

        Public Overrides ReadOnly Property TipoEvento() As InfoEventoReinf
            Get
                Return ReinfUtil.Eventos.R2060
            End Get
        End Property

        ''' <summary>
        ''' Inverse of RetornaDadosDaChaveRegistro: CodigoEmpresa 7 becomes "7", so keys round-trip.
        ''' </summary>
        Public Overrides Function RetornaChaveRegistro(ByVal dados As DadosBaseEvento) As String
            Return CStr(dados.CodigoEmpresa)
        End Function

        ''' <summary>
        ''' Every R2060 is sent as Original, whatever data is passed in.
        ''' </summary>
        Public Overrides Function RetornaTipoEnvio(ByVal dados As DadosBaseEvento) As EnTipoEnvio
            Return EnTipoEnvio.Original
        End Function


        ''' <summary>
        ''' Função que será utilizada para validações e retorno do evento preenchido
        ''' </summary>
        ''' <returns>retorna o objeto preenchido para geração do xml</returns>
        Public Overrides Function RetornarEventoPreenchido(ByVal evento As Repositorio.EventoREINFInfo) As Object
            Try
                ' evtCPRBSpecified is set so the evtCPRB group is flagged as present before the
                ' dictionary fills it.
                Dim infCPRB As New Classes.InfoCPRB.Reinf With {.evtCPRBSpecified = True}

                ' A positive NumEvento_evtr means a stored event exists and its row is reloaded.
                ' IdRegistro_evtr is still taken from the caller, so the query bindings below use
                ' the caller's registry id rather than the stored one.
                If evento.NumEvento_evtr > 0 Then
                    Dim EventoReinfBD As New Repositorio.EventoREINF
                    EventoReinfBD.LoadByPrimaryKey(evento.NumEvento_evtr)
                    EventoReinf = EventoReinfBD.GetInfoData()
                    EventoReinf.IdRegistro_evtr = evento.IdRegistro_evtr
                Else
                    EventoReinf = evento
                End If
                ' Must run after EventoReinf is set, because it reads the registry id and company
                ' from it and binds the query methods used by the load below.
                PreencherDicionarioTags()

                ' Loads the whole tree, starting at the Evento group, into evtCPRB.
                Dicionario.CarregarDadosEvento("Evento", infCPRB.evtCPRB)

                Return infCPRB
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Overrides Sub PreencherDicionarioTags()
            Try
                Dim tabela As String = String.Empty
                Dim propClasse As String = String.Empty

                With Dicionario
                    tabela = "Evento"
                    propClasse = "ReinfEvtCPRB"
                    ' Evento holds three complex groups (ideEvento, ideContri, infoCPRB), each
                    ' filled by its own registrations, plus the id attribute taken from the id
                    ' column.
                    If (Not .TagConcluida(tabela)) Then
                        .AdicionaDicionario(tabela, propClasse, "ideEvento", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(tabela, propClasse, "ideContri", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)
                        .AdicionaDicionario(tabela, propClasse, "infoCPRB", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)

                        .AdicionaDicionario(tabela, propClasse, "id", "id")

                        .TagConcluida(tabela) = True
                    End If

                    ' Placed outside the guard, so the binding is refreshed on each call with the
                    ' current IdRegistro_evtr; PreencherTagContribuinte on gerConsulta supplies
                    ' the Evento row.
                    .DefineMetodoConsulta(tabela, propClasse, gerConsulta, "PreencherTagContribuinte", Me.EventoReinf.IdRegistro_evtr)

                    ' The ideEvento and contribuinte groups are registered by shared helpers, the
                    ' latter from EmpresaEscr_evtr.
                    TiposUtil.PreencheTagTIdeEventoRecibo(EventoReinf, Dicionario)

                    TiposUtil.PreencheTagTContribuinte(EventoReinf.EmpresaEscr_evtr, Dicionario)

                    TagInfoCPRB()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInfoCPRB()
            Try
                Dim Tabela As String = String.Empty
                Dim PropClasse As String = String.Empty

                With Dicionario
                    Tabela = "infoCPRB"
                    PropClasse = "ReinfEvtCPRBInfoCPRB"
                    ' infoCPRB holds only the complex ideEstab group.
                    If (Not Dicionario.TagConcluida(Tabela)) Then
                        .AdicionaDicionario(Tabela, PropClasse, "ideEstab", String.Empty, EnumDicionario.EnTipoColuna.TipoComplexo)

                        .TagConcluida(Tabela) = True
                    End If

                    ' Bound to ConsultarCPRB, which loads rsReceita; the child groups reuse that
                    ' recordset instead of querying again.
                    .DefineMetodoConsulta(Tabela, PropClasse, Me, "ConsultarCPRB")

                    TagInfoCPRBIdeEstab()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInfoCPRBIdeEstab()
            Try
                Dim Tabela As String = ""
                Dim PropClasse As String

                With Dicionario
                    Tabela = "ideEstab"
                    PropClasse = "ReinfEvtCPRBInfoCPRBIdeEstab"
                    ' Establishment totals map column to property one to one; tipoCod is a list,
                    ' so one ideEstab row may carry several activity entries.
                    If (Not Dicionario.TagConcluida(Tabela)) Then
                        .AdicionaDicionario(Tabela, PropClasse, "tpInscEstab", "tpInscEstab", EnumDicionario.EnTipoColuna.Inteiro)
                        .AdicionaDicionario(Tabela, PropClasse, "nrInscEstab", "nrInscEstab")
                        .AdicionaDicionario(Tabela, PropClasse, "vlrRecBrutaTotal", "vlrRecBrutaTotal")
                        .AdicionaDicionario(Tabela, PropClasse, "vlrCPApurTotal", "vlrCPApurTotal")
                        .AdicionaDicionario(Tabela, PropClasse, "vlrCPRBSuspTotal", "vlrCPRBSuspTotal")

                        .AdicionaDicionario(Tabela, PropClasse, "tipoCod", String.Empty, EnumDicionario.EnTipoColuna.Lista)

                        ' nrInscEstab is passed through FormatarCNPJPadraoREINF and the three
                        ' totals through FormatarValorPadraoREINF before output.
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "nrInscEstab", Nothing, GetType(Utils.ReinfUtil), "FormatarCNPJPadraoREINF", Nothing)
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrRecBrutaTotal", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrCPApurTotal", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrCPRBSuspTotal", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)

                        .TagConcluida(Tabela) = True
                    End If

                    ' ConsultarInfoCPRB returns rsReceita again rather than querying, so ideEstab
                    ' rows come from the recordset ConsultarCPRB loaded.
                    .DefineMetodoConsulta(Tabela, PropClasse, Me, "ConsultarInfoCPRB")

                    TagInfoCPRBIdeEstabTipoCod()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInfoCPRBIdeEstabTipoCod()
            Try
                Dim Tabela As String = ""
                Dim PropClasse As String
                With Dicionario
                    Tabela = "tipoCod"
                    PropClasse = "ReinfEvtCPRBInfoCPRBIdeEstabTipoCod"
                    ' Per-activity values: the five amounts use FormatarValorPadraoREINF, and
                    ' tipoAjuste and infoProc are lists under each tipoCod.
                    If (Not Dicionario.TagConcluida(Tabela)) Then
                        .AdicionaDicionario(Tabela, PropClasse, "codAtivEcon", "codAtivEcon")
                        .AdicionaDicionario(Tabela, PropClasse, "vlrRecBrutaAtiv", "vlrRecBrutaAtiv")
                        .AdicionaDicionario(Tabela, PropClasse, "vlrExcRecBruta", "vlrExcRecBruta")
                        .AdicionaDicionario(Tabela, PropClasse, "vlrAdicRecBruta", "vlrAdicRecBruta")
                        .AdicionaDicionario(Tabela, PropClasse, "vlrBcCPRB", "vlrBcCPRB")
                        .AdicionaDicionario(Tabela, PropClasse, "vlrCPRBapur", "vlrCPRBapur")

                        .AdicionaDicionario(Tabela, PropClasse, "tipoAjuste", String.Empty, EnumDicionario.EnTipoColuna.Lista)
                        .AdicionaDicionario(Tabela, PropClasse, "infoProc", String.Empty, EnumDicionario.EnTipoColuna.Lista)

                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrRecBrutaAtiv", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrExcRecBruta", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrAdicRecBruta", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrBcCPRB", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrCPRBapur", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)

                        .TagConcluida(Tabela) = True
                    End If

                    ' Also returns rsReceita, so tipoCod rows are read from the same gross revenue
                    ' cursor as ideEstab.
                    .DefineMetodoConsulta(Tabela, PropClasse, Me, "ConsultarInfoEstabTipoCod")

                    ' Children are registered after their parent, with adjustments before process
                    ' data.
                    TagInfoCPRBIdeEstabTipoCodTipoAjuste()
                    TagInfoCPRBIdeEstabInfoProc()
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInfoCPRBIdeEstabInfoProc()
            Try
                Dim Tabela As String = ""
                Dim PropClasse As String
                With Dicionario
                    Tabela = "infoProc"
                    PropClasse = "ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc"
                    ' tpProc is mapped as an integer and codSusp as text; the others use the
                    ' default handling, and no formatter is set for vlrCPRBSusp.
                    If (Not Dicionario.TagConcluida(Tabela)) Then
                        .AdicionaDicionario(Tabela, PropClasse, "tpProc", "tpProc", EnumDicionario.EnTipoColuna.Inteiro)
                        .AdicionaDicionario(Tabela, PropClasse, "nrProc", "nrProc")
                        .AdicionaDicionario(Tabela, PropClasse, "codSusp", "codSusp", EnumDicionario.EnTipoColuna.Texto)
                        .AdicionaDicionario(Tabela, PropClasse, "vlrCPRBSusp", "vlrCPRBSusp")

                        .TagConcluida(Tabela) = True
                    End If

                    ' ConsultarInfoTagEstabInfoProcesso returns one row with NULL in each of these
                    ' four columns.
                    .DefineMetodoConsulta(Tabela, PropClasse, Me, "ConsultarInfoTagEstabInfoProcesso")
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub TagInfoCPRBIdeEstabTipoCodTipoAjuste()
            Try
                Dim Tabela As String = ""
                Dim PropClasse As String
                With Dicionario
                    Tabela = "tipoAjuste"
                    PropClasse = "ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste"
                    ' tpAjuste and codAjuste are mapped as integers; dtAjuste goes through
                    ' FormataDataPadraoREINF and vlrAjuste through FormatarValorPadraoREINF.
                    If (Not .TagConcluida(Tabela)) Then
                        .AdicionaDicionario(Tabela, PropClasse, "tpAjuste", "tpAjuste", EnumDicionario.EnTipoColuna.Inteiro)
                        .AdicionaDicionario(Tabela, PropClasse, "codAjuste", "codAjuste", EnumDicionario.EnTipoColuna.Inteiro)
                        .AdicionaDicionario(Tabela, PropClasse, "vlrAjuste", "vlrAjuste")
                        .AdicionaDicionario(Tabela, PropClasse, "descAjuste", "descAjuste")
                        .AdicionaDicionario(Tabela, PropClasse, "dtAjuste", "dtAjuste")

                        .AdicionaFormatoItemTag(Tabela, PropClasse, "dtAjuste", Nothing, GetType(Utils.ReinfUtil), "FormataDataPadraoREINF", Nothing)
                        .AdicionaFormatoItemTag(Tabela, PropClasse, "vlrAjuste", Nothing, GetType(Utils.ReinfUtil), "FormatarValorPadraoREINF", Nothing)

                        .TagConcluida(Tabela) = True
                    End If

                    ' Unlike the other bindings, this one also names the parent tag tipoCod, its
                    ' class and the column Num_ApCprbD. Its query method takes one integer detail
                    ' number that filters the adjustments.
                    .DefineMetodoConsulta(Tabela, PropClasse, Me, "ConsultarInfoEstabTipoCodTipoAjuste", "tipoCod", "ReinfEvtCPRBInfoCPRBIdeEstabTipoCod", "Num_ApCprbD")
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Função utilizada para consultar informações de ajustes do estabelecimento
        ''' </summary>
        Function ConsultarInfoEstabTipoCodTipoAjuste(ByVal numeroApuracaoDetalhe As Integer) As Object
            Dim Empresas = New Repositorio.Empresas
            Try
                sql.Clear()
                ' dtAjuste is not a table column but the event's DataReferencia written as a
                ' quoted literal, so every adjustment row carries the same date. The detail number
                ' is inlined, e.g. 15 gives WHERE NumApCprbD_ApCprbA = 15.
                sql.AppendLine($"SELECT TipoAjuste_ApCprbA AS tpAjuste, CodAjuste_ApCprbA AS codAjuste, ValAjuste_ApCprbA AS vlrAjuste, Observacao_ApCprbA AS descAjuste, '{DadosEvento.DataReferencia}' AS dtAjuste")
                sql.AppendLine("FROM ApuracaoCPRBAjustes")
                sql.AppendLine($"WHERE NumApCprbD_ApCprbA = {numeroApuracaoDetalhe}")

                ' Runs the text as a plain command with no parameters object.
                Return Empresas.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consulta não será feita por aqui, então ficará em branco
        ''' </summary>
        Function ConsultarInfoCPRB() As UAUADODB.Recordset
            Try
                ' Returns whatever ConsultarCPRB last stored, or Nothing if it has not run on this
                ' instance.
                Return rsReceita
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consulta utilizando a função existente na repositorio (Dal) para buscar valores de Receita Bruta
        ''' </summary>
        ''' <returns>Retorno um cursor (recordset)</returns>
        Function ConsultarCPRB() As UAUADODB.Recordset
            Dim spedDAL As New GerSPED
            Try
                ' Revenue is fetched by reference date (as text), matrix company, company,
                ' establishment registration and the update flag from DadosEvento. It is kept in
                ' rsReceita for the ideEstab and tipoCod queries.
                rsReceita = spedDAL.BuscarReceitaBruta(CStr(DadosEvento.DataReferencia), DadosEvento.CodigoEmpresaMatriz, DadosEvento.CodigoEmpresa, DadosEvento.nInscEstabelecimento, DadosEvento.AtualizarEvento)
                Return rsReceita
            Catch ex As Exception
                Throw
            End Try
        End Function

        Function ConsultarInfoEstabTipoCod() As UAUADODB.Recordset
            Try
                ' Same shared cursor as ConsultarInfoCPRB, with no query of its own.
                Return rsReceita
            Catch ex As Exception
                Throw
            End Try
        End Function


        Function ConsultarInfoTagEstabInfoProcesso() As UAUADODB.Recordset
            Dim Empresas = New Repositorio.Empresas
            Try
                sql.Clear()
                ' Yields a single row with all four infoProc columns NULL; the aliases match the
                ' column names registered for that tag.
                sql.AppendLine("SELECT NULL as vlrCPRBSusp,")
                sql.AppendLine("        NULL as tpProc,")
                sql.AppendLine("        NULL as nrProc,")
                sql.AppendLine("        NULL as codSusp")

                Return Empresas.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

    End Class

End Namespace
