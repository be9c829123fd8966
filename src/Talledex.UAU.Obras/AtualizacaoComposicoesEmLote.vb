' Runs two spreadsheet-driven bulk jobs on compositions. The first exports services with their
' per-UF corporate-agreement flag, recognises that template on import, converts and validates its
' rows, then inserts or updates AcordoCorporativoServicosUF rows. Each update also writes a
' comment. The second uses a 19-entry column catalogue that maps database fields to sheet headers.
' Callers mark which fields to change, and each sheet row becomes a ComposicoesModelo that is
' validated, merged into the stored record and saved when something really changed, with the
' changes logged as events. Shared state ties the calls together: dsCompEmAcordo must be loaded
' before the agreement save, and the field marks must be set before the general import.
Imports System.Reflection
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members to COM clients; the list overload of GravarComposicoesGeral
''' opts out with ComVisible(False), so COM callers go through the path-based overload.
''' </summary>
<ComClass()>
Public Class AtualizacaoComposicoesEmLote

    ''' <summary>
    ''' Instance shared by validation, loading and saving in the general-update path;
    ''' ValidarPlanilhaServicosParaAcordo declares its own local of the same name instead.
    ''' </summary>
    Dim gerComposicoes As New GerComposicoes

    ''' <summary>
    ''' Holds log text ready to be written as events; chunks inside it are separated by LOG_BREAK,
    ''' and it is cleared at the start of each list save.
    ''' </summary>
    Private Property mensagemLogEventos As New StringBuilder
    ''' <summary>
    ''' Used in two roles: as the per-row validation message buffer in MontarListaModeloComposicoes,
    ''' and as the change-log buffer filled by AdicionarMensagemParaLogEventosAlteracoesComposicao
    ''' during a save, which clears it first.
    ''' </summary>
    Private Property mensagemGeral As New StringBuilder
    ''' <summary>
    ''' Marker appended when the log buffer passes 100000 characters; GravarComposicoesGeral splits
    ''' mensagemLogEventos on this literal to write one event per part.
    ''' </summary>
    Private Const LOG_BREAK = "LOG_BREAK"

    '================== Atualização geral de composições em lote ================================
    '============================================================================================
    Dim _camposDasComposicoes As New List(Of CampoComposicao)
    ''' <summary>
    ''' One catalogue column: NomeOriginal is the database field, NomeNormalizado the sheet header,
    ''' and Comentario the note shown on that header. Alterar marks the field for update.
    ''' CampoAusenteNaPlanilha is only read in this class and never set, so it stays False for every
    ''' entry.
    ''' </summary>
    Private Class CampoComposicao
        Public NomeOriginal As String
        Public NomeNormalizado As String
        Public Comentario As String
        ''' <summary>
        ''' Set by MarcarPraAlterar, reset by LimparMarcados and read through VerificarSeParaAlterar
        ''' when each sheet row is turned into a model.
        ''' </summary>
        Public Alterar As Boolean
        Public CampoAusenteNaPlanilha As Boolean
    End Class
    ''' <summary>
    ''' Progress sink: long loops call onExecutarAcao with a message and, where known, the current
    ''' position and total, so a caller can follow the work.
    ''' </summary>
    Public ReadOnly Property EventosAcoesValue As New Eventos.ObrasEventos

    ''' <summary>
    ''' Row positions passed to MetodosGerais.MontarFieldsRecordset to choose which records go into
    ''' the exported sheet; filled by AddSelectedItemPosition and by the template generator.
    ''' </summary>
    Dim _selectedItemsPosition As New List(Of Double)

    ''' <summary>
    ''' Builds the catalogue up front so marking, column checks and name lookups work before any
    ''' template is generated.
    ''' </summary>
    Public Sub New()
        _camposDasComposicoes = RetornarColunasDasComposicoes()
    End Sub

    ''' <summary>
    ''' Records one row position for the later MontarFieldsRecordset call.
    ''' </summary>
    Public Sub AddSelectedItemPosition(position As Double)
        Try
            _selectedItemsPosition.Add(position)
        Catch ex As Exception
            ' Catching and rethrowing with a bare Throw keeps the original stack trace; the same
            ' pattern recurs throughout the class and adds no handling.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Produces the agreement-identification template on sheet "ServicossAcordo" with four columns.
    ''' The campos list gives each header's note in the same order. rsDados may be Nothing, which
    ''' yields a sheet with headers only.
    ''' </summary>
    Public Function GerarModeloCompIdentifica(path As String, rsDados As UAUADODB.Recordset) As ResultadoExecucao
        Dim campos = New List(Of String)
        Dim aba As String
        Dim view As New StringBuilder
        Dim arquivoExcel As New ArquivoExcel
        Try
            aba = "ServicossAcordo"
            ' These four names must stay identical to the list CarregarEhVerificarTipoDaImportacao
            ' checks and to the fields ConverterPlanilhaServicoAcordoDataSet reads, or an exported
            ' sheet will not be recognised as this template on import.
            view.Append("Codigo,Descricao,UF,Identificar")
            campos.Add("Código do serviço.")
            campos.Add("Descrição do serviço.")
            campos.Add("UF do acordo corporativo.")
            campos.Add("Identificar se é controlado por acordos corporativos. Sendo 0 (Não), 1 (Sim) ou 2 (Acordos).")
            Return arquivoExcel.GerarModeloSemDependenciaExcel(path, aba, view.ToString(), campos, rsDados)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Exports the current agreement flags for the compositions in rsDados. It needs consultation
    ''' permission, gathers their codes, runs one query for every UF each code is linked to, and
    ''' hands the resulting recordset to GerarModeloCompIdentifica.
    ''' </summary>
    Public Function GerarModeloExcelAtualizacaoCompIdentifica(caminho As String, rsDados As UAUADODB.Recordset, usuario As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim builder As New StringBuilder
        Dim codigos As New List(Of String)
        Dim rsDadosCwComp As Recordset
        Dim busEntGerCw As New SqlClientEntity
        Try
            Using gerPermissoes As New UAU.Comp.GerPermissoes()
                Dim validacao As Comp.Seguranca.ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, "ALACORDOUF", EnumPermissaoUAU.Consulta)
                If Not validacao.TemPermissao Then
                    result.Mensagem = validacao.MensValidacao.ToString()
                    Return result
                End If
            End Using

            ' With no selected compositions, the template is still produced but with headers only.
            If rsDados.RecordCount = 0 Then
                Return GerarModeloCompIdentifica(caminho, Nothing)
            End If

            ' Rewinds because the caller may have left the cursor anywhere; the loop below reads
            ' from the first record.
            rsDados.MoveFirst()

            While Not rsDados.EOF
                ' Quotes are doubled because the codes are spliced into SQL string literals below;
                ' for example, a code with one quote becomes one with two.
                codigos.Add(Replace(rsDados.Fields("Cod_comp").Value, "'", "''"))
                rsDados.MoveNext()
            End While

            ' {0} is the comma-joined list for Fn_SplitForTable, and {1} and {2} build IN lists.
            ' For codes A and B, {1} becomes A', 'B, giving IN ('A', 'B'). The UNION gives flag 0
            ' for each UF where the service appears in an agreement, plus any stored per-UF flag,
            ' and MAX picks the highest. So code A with UF SP in an agreement and a stored 1
            ' yields rows 0 and 1, and the result is '1'. A code with neither gets an empty UF and
            ' flag through the LEFT JOIN.
            builder.Append(String.Format("SELECT comp.Cod_comp,
                                comp.Descr_comp,
                                COALESCE(UF, '') UF,
                                ISNULL(CAST(MAX(EmAcordo_acsuf) AS VARCHAR(1)), '') EmAcordo_acsuf
                        FROM Composicoes comp
                        INNER JOIN Fn_SplitForTable('{0}',',') fn on fn.Item = comp.Cod_comp
                        LEFT JOIN (SELECT DISTINCT Cod_comp,
                                            Descr_comp,
                                            UFEntrega_ac AS UF,
                                            0 AS EmAcordo_acsuf
                            FROM AcordoCorporativo
                            INNER JOIN AcordoCorporativoServicos AS AcordoCorporativoServicos ON [AcordoCorporativo].[Num_ac] = AcordoCorporativoServicos.NumAc_acs
                            INNER JOIN Composicoes ON Cod_comp = CodServ_acs
                            WHERE CodServ_acs IN ('{1}')
                            UNION ALL SELECT Cod_comp,
                                            Descr_comp,
                                            UF_acsuf AS UF,
                                            EmAcordo_acsuf
                            FROM AcordoCorporativoServicosUF AS acsuf
                            INNER JOIN Composicoes ON Cod_comp = acsuf.CodServ_acsuf
                            WHERE acsuf.CodServ_acsuf IN ('{2}')) dados ON comp.Cod_comp = dados.Cod_comp
                        GROUP BY comp.Cod_comp,
                                 comp.Descr_comp,
                                 UF
                        ORDER BY Cod_comp,
                                    UF,
                                    EmAcordo_acsuf",
                String.Join(",", codigos.ToArray()),
                String.Join("', '", codigos.ToArray()),
                String.Join("', '", codigos.ToArray())))
            ' Runs the assembled query and returns the rows already shaped for the template.
            rsDadosCwComp = busEntGerCw.LoadSqlRecordset(builder.ToString())

            Return GerarModeloCompIdentifica(caminho, rsDadosCwComp)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Cached only when the chosen sheet is recognised as the identification template.
    ''' ConverterPlanilhaServicoAcordoDataSet reads it, so GravarImportacaoServicoParaAcordo needs a
    ''' prior successful recognition, or it dereferences Nothing.
    ''' </summary>
    Dim dsCompEmAcordo As DataSet
    Public Enum EnumModeloComp
        planilhaIdentificaAcordo
        planilhaComposicoes
    End Enum
    ''' <summary>
    ''' Loads the sheet once and decides which import applies. When ValidarColunas succeeds for the
    ''' four identification columns, the data is kept in dsCompEmAcordo and planilhaIdentificaAcordo
    ''' is returned. Any other sheet is reported as planilhaComposicoes without caching; that import
    ''' checks its own columns later. With no declared return type, the enum value is returned as
    ''' Object.
    ''' </summary>
    Public Function CarregarEhVerificarTipoDaImportacao(caminho As String)
        Dim gerPlanejamento = New GerPlanejamento
        Dim excel As New ArquivoExcel
        Dim colunas = New List(Of String)
        Dim rsExcel As Recordset
        Try
            rsExcel = gerPlanejamento.CarregarRsExcelSemDriverEx(caminho)
            colunas.Add("Codigo")
            colunas.Add("Descricao")
            colunas.Add("UF")
            colunas.Add("Identificar")
            If excel.ValidarColunas(rsExcel, colunas).Sucesso Then
                dsCompEmAcordo = MetodosGerais.ConverterRecordSetToDataSet(rsExcel)
                Return EnumModeloComp.planilhaIdentificaAcordo
            End If

            Return EnumModeloComp.planilhaComposicoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks every DTO and builds one message grouped by sheet line. Validated UFs are uppercased
    ''' in place, so the same list, saved afterwards, carries uppercase UFs. mostrarLinha adds line
    ''' headers and duplicate line numbers. Sucesso is True only when no row produced a message.
    ''' </summary>
    Public Function ValidarPlanilhaServicosParaAcordo(listServicosAc As List(Of DTOAcordoCorporativoInsServUF), Optional mostrarLinha As Boolean = False) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim importacaoListaPrecoReferencia As New ImportacaoListaPrecoReferencia
        Dim gerComposicoes As New GerComposicoes
        Dim mensValidacao As String
        Dim mensDadosInvalidos As New StringBuilder
        Dim mensagemFinal As New StringBuilder
        Dim prefixo As String
        Dim contadorLinha As Integer
        Dim rowsProcessadas As Integer

        Dim dicionarioCodigoServico = New Dictionary(Of String, Integer)
        Dim chaveCodigoServico As String

        Try
            ' Indents each problem under its "Linha" header in the final message.
            prefixo = "       "
            ' Progress fires roughly every tenth of the rows. Assigning the Double quotient to an
            ' Integer rounds half to even: 47 rows gives 4.7, so 5; 25 rows gives 2.5, so 2; fewer
            ' than 5 rows gives 0, which is replaced by 1 to avoid Mod by zero.
            rowsProcessadas = listServicosAc.Count / 10
            rowsProcessadas = If(rowsProcessadas = 0, 1, rowsProcessadas)
            contadorLinha = 1


            EventosAcoesValue.onExecutarAcao("Validando planilha...", contadorLinha, listServicosAc.Count)

            For Each item In listServicosAc
                If contadorLinha Mod rowsProcessadas = 0 Then
                    EventosAcoesValue.onExecutarAcao("Validando planilha...", contadorLinha, listServicosAc.Count)
                End If

                ' Rows with all four fields blank are skipped without a message but still counted,
                ' so later line numbers stay aligned with the sheet.
                If (IsDBNull(item.Codigo) Or Trim(item.Codigo) = "") AndAlso (IsDBNull(item.Descricao) Or Trim(item.Descricao) = "") AndAlso (IsDBNull(item.UF) Or Trim(item.UF) = "") AndAlso (IsDBNull(item.EmAcordo) Or Trim(item.EmAcordo) = "") Then
                    contadorLinha += 1
                    Continue For
                End If

                ' The code is checked in stages: text of at most 10 characters, then the code
                ' rules in ValidarCodigo, then existence in Composicoes. The ElseIf chain reports
                ' only the first failing stage for the field.
                If IsDBNull(item.Codigo) Then
                    mensValidacao = ""
                Else
                    mensValidacao = item.Codigo
                End If

                If Not MetodosGerais.CampoValido(mensValidacao, Comp.Enumeradores.TipoDoCampo.Texto, 10, False, False, "") Then
                    mensDadosInvalidos.AppendLine(String.Format("{0}O campo 'Codigo' deve estar preenchido e no padrão correto. Valor informado '{1}'. Deve ter no máximo 10 caracteres.", prefixo, mensValidacao))
                ElseIf Not MetodosGerais.ValidarCodigo(mensValidacao, False, "", False).Sucesso Then
                    mensDadosInvalidos.AppendLine(String.Format("{0}O campo 'Codigo' não deve conter espaços e/ou caracteres especiais (*, %, ', ª). Valor informado '{1}'.", prefixo, mensValidacao))
                ElseIf gerComposicoes.ConsultarComposicoesPorChave(mensValidacao).RowCount = 0 Then
                    mensDadosInvalidos.AppendLine(String.Format("{0}O valor '{1}' do campo 'Codigo' não está cadastrado no sistema. Verifique.", prefixo, mensValidacao))
                End If

                ' The UF goes through the same staged checks with a 5-character limit and the UF
                ' registry lookup. Only a UF that passes every stage is uppercased.
                If IsDBNull(item.UF) Then
                    mensValidacao = ""
                Else
                    mensValidacao = item.UF
                End If

                If Not MetodosGerais.CampoValido(mensValidacao, Comp.Enumeradores.TipoDoCampo.Texto, 5, False, False, "") Then
                    mensDadosInvalidos.AppendLine(String.Format("{0}O campo 'UF' deve estar preenchido e no padrão correto. Valor informado '{1}'. Deve ter no máximo 5 caracteres.", prefixo, mensValidacao))
                ElseIf Not MetodosGerais.ValidarCodigo(mensValidacao, False, "", True).Sucesso Then
                    mensDadosInvalidos.AppendLine(String.Format("{0}O campo 'UF' não deve conter espaços e/ou caracteres especiais (*, %, ', ª). Valor informado '{1}'.", prefixo, mensValidacao))
                ElseIf Not importacaoListaPrecoReferencia.VerificarSeUFexiste(mensValidacao) Then
                    mensDadosInvalidos.AppendLine(String.Format("{0}O valor '{1}' do campo 'Uf' não está cadastrado no sistema ou não está ativo. O código UF deve estar vinculado a nação. Verifique.", prefixo, mensValidacao))
                Else
                    item.UF = item.UF.ToUpper
                End If

                ' The flag must be one character from the allowed set "012", matching the 0, 1 and
                ' 2 options stated in the message and the template note.
                If IsDBNull(item.EmAcordo) Then
                    mensValidacao = ""
                Else
                    mensValidacao = item.EmAcordo
                End If

                If Not MetodosGerais.CampoValido(mensValidacao, Comp.Enumeradores.TipoDoCampo.Texto, 1, False, False, "012") Then
                    mensDadosInvalidos.AppendLine(String.Format("{0}O campo 'Identificar' deve estar preenchido e no padrão correto. Valor informado '{1}'. Deve ter o valor 0 (Não), 1 (Sim) ou 2 (Acordos).", prefixo, mensValidacao))
                End If

                If mensDadosInvalidos.Length = 0 Then
                    chaveCodigoServico = String.Format("{0}-{1}", item.Codigo, item.UF)
                    If dicionarioCodigoServico.ContainsKey(chaveCodigoServico) Then
                        mensDadosInvalidos.Append(String.Format("{0}O código do serviço '{1}' e UF '{2}' está repetido.", prefixo, item.Codigo, item.UF))
                        If mostrarLinha Then
                            mensDadosInvalidos.Append(String.Format(" Verifique as linhas '{0}' e '{1}'.", dicionarioCodigoServico.Item(chaveCodigoServico), contadorLinha + 1))
                        End If
                        mensDadosInvalidos.AppendLine(" ")
                    Else
                        ' Stores the sheet line of the first occurrence, for use in a later
                        ' duplicate message.
                        dicionarioCodigoServico.Add(chaveCodigoServico, contadorLinha + 1)
                    End If
                End If

                ' Moves this row's problems under its line header into the final text, then
                ' empties the per-row buffer for the next item.
                If mensDadosInvalidos.Length > 0 Then
                    If mostrarLinha Then
                        mensagemFinal.AppendLine(String.Format("    Linha: {0}", contadorLinha + 1))
                    End If

                    mensagemFinal.Append(mensDadosInvalidos)
                    mensagemFinal.AppendLine(" ")
                    mensDadosInvalidos.Clear()
                End If

                contadorLinha += 1
            Next

            ' mensDadosInvalidos is empty after the loop, so it is reused to put the heading
            ' before the collected text and then swapped in as the final message.
            If mensagemFinal.Length > 0 Then
                mensDadosInvalidos.AppendLine("Não foi possível realizar as alterações. Segue os motivos abaixo:")
                mensDadosInvalidos.AppendLine(" ")
                mensDadosInvalidos.Append(mensagemFinal.ToString)
                mensagemFinal = mensDadosInvalidos
            End If

            result.Sucesso = mensagemFinal.Length = 0
            result.Mensagem = mensagemFinal.ToString
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the cached sheet's first table into DTOs. Values are trimmed, and a DBNull code,
    ''' description or UF becomes an empty string. Identificar is set only when non-blank, so
    ''' EmAcordo stays unset otherwise; the save skips such rows, though validation rejects them
    ''' first unless the whole row is blank.
    ''' </summary>
    Private Function ConverterPlanilhaServicoAcordoDataSet(usuario As String) As List(Of DTOAcordoCorporativoInsServUF)
        Dim dto As DTOAcordoCorporativoInsServUF
        Dim listAcordoCorpSerUf As New List(Of DTOAcordoCorporativoInsServUF)
        Dim rowsProcessadas As Integer
        Dim rowCurrent As Integer

        Try
            ' Same progress stride as in the validation loop: about one event per tenth of the
            ' rows, and at least 1.
            rowsProcessadas = dsCompEmAcordo.Tables(0).Rows.Count / 10
            rowsProcessadas = If(rowsProcessadas = 0, 1, rowsProcessadas)
            rowCurrent = 1

            EventosAcoesValue.onExecutarAcao("Convertendo planilha...", rowCurrent, dsCompEmAcordo.Tables(0).Rows.Count)

            For Each linhaPlanilha In dsCompEmAcordo.Tables(0).AsEnumerable

                If rowCurrent Mod rowsProcessadas = 0 Then
                    EventosAcoesValue.onExecutarAcao("Convertendo planilha...", rowCurrent, dsCompEmAcordo.Tables(0).Rows.Count)
                End If

                ' Every DTO carries the importing user, which the save writes as Usr_acsuf and
                ' into the change comment.
                dto = New DTOAcordoCorporativoInsServUF With {.Usuario = usuario}

                If Not IsDBNull(linhaPlanilha("Codigo")) Then
                    dto.Codigo = Trim(linhaPlanilha("Codigo"))
                Else
                    dto.Codigo = ""
                End If

                If Not IsDBNull(linhaPlanilha("Descricao")) Then
                    dto.Descricao = Trim(linhaPlanilha("Descricao"))
                Else
                    dto.Descricao = ""
                End If

                If Not IsDBNull(linhaPlanilha("UF")) Then
                    dto.UF = Trim(linhaPlanilha("UF"))
                Else
                    dto.UF = ""
                End If

                If Not IsDBNull(linhaPlanilha("Identificar")) AndAlso Trim(linhaPlanilha("Identificar")) <> "" Then
                    dto.EmAcordo = Trim(linhaPlanilha("Identificar"))
                End If

                listAcordoCorpSerUf.Add(dto)
                rowCurrent += 1

            Next

            Return listAcordoCorpSerUf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Full agreement import. It checks alteration permission, converts the cached sheet, and
    ''' validates with line numbers. It writes only when every row passes, so a single bad row stops
    ''' the whole sheet. CarregarEhVerificarTipoDaImportacao must have recognised the sheet
    ''' beforehand.
    ''' </summary>
    Public Function GravarImportacaoServicoParaAcordo(usuario As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Try
            Using gerPermissoes As New UAU.Comp.GerPermissoes()
                Dim validacao As Comp.Seguranca.ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, "ALACORDOUF", EnumPermissaoUAU.Alteracao)
                If Not validacao.TemPermissao Then
                    result.Mensagem = validacao.MensValidacao.ToString()
                    Return result
                End If
            End Using

            Dim listServicoos = ConverterPlanilhaServicoAcordoDataSet(usuario)

            ' The same DTO list goes on to the save, so the UF uppercasing done by validation is
            ' what is persisted.
            result = ValidarPlanilhaServicosParaAcordo(listServicoos, True)

            If Not result.Sucesso Then
                Return result
            End If

            GravarServicosParaAcordo(listServicoos)

            result.Sucesso = True
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every existing code and UF row for the list in one query, then decides per DTO using
    ''' an in-memory filter. An absent pair queues an insert. A present pair with a different flag
    ''' queues an UPDATE plus comment SQL, and an identical flag causes no write at all. Queued
    ''' inserts are saved first, and then the batched commands run.
    ''' </summary>
    Public Sub GravarServicosParaAcordo(listCompsAC As List(Of DTOAcordoCorporativoInsServUF))
        Dim GerAcordoCorporativoServicosUF As New AcordoCorporativoServicosUF()
        Dim acordoCorporativoServicoUFInsert As New AcordoCorporativoServicosUF()
        Dim acordoServicoUf As AcordoCorporativoServicosUFInfo
        Dim cmd As New ComandosSQLNoQuery
        Dim rowsProcessadas As Integer
        Dim listDataRepository As ListDictionary
        Dim linha As Integer

        Try
            EventosAcoesValue.onExecutarAcao("Buscando os dados dos serviços da tabela de acordo corporativo...")

            ' Pairs go to fn_ListForTable as "code|UF" items joined by commas, split back into
            ' Campo1 and Campo2. For example, C1 with SP and C2 with RJ gives 'C1|SP,C2|RJ'.
            ' Quotes are doubled for the SQL literal.
            GerAcordoCorporativoServicosUF.LoadFromSqlRepository(String.Format("SELECT * FROM AcordoCorporativoServicosUF
                                                INNER JOIN fn_ListForTable('{0}', ',') AS fsft 
                                                    ON fsft.Campo1 = CodServ_acsuf
                                                   AND fsft.Campo2 = UF_acsuf", String.Join(",", listCompsAC.Select(Function(x) $"{Replace(x.Codigo, "'", "''")}|{Replace(x.UF, "'", "''")}").ToList())), listDataRepository)

            ' Progress stride of roughly one tenth of the list, with a minimum of 1.
            rowsProcessadas = listCompsAC.Count() / 10
            rowsProcessadas = If(rowsProcessadas = 0, 1, rowsProcessadas)
            linha = 1

            EventosAcoesValue.onExecutarAcao("Gravando dados da importação da planilha de atualização de serviços para acordo corporativo...", linha, listCompsAC.Count)

            For Each comp As DTOAcordoCorporativoInsServUF In listCompsAC
                ' Rows lacking a code, UF or flag are not written; linha still advances so the
                ' progress count matches list positions.
                If Trim(comp.Codigo) = "" OrElse Trim(comp.UF) = "" OrElse IsNothing(comp.EmAcordo) Then
                    linha += 1
                    Continue For
                End If

                If linha Mod rowsProcessadas = 0 Then
                    EventosAcoesValue.onExecutarAcao("Gravando dados da importação da planilha de atualização de serviços para acordo corporativo...", linha, listCompsAC.Count)
                End If

                ' Data_acsuf gets the local clock for inserted rows, while updated rows take the
                ' server's GETDATE() in the SQL below.
                acordoServicoUf = New AcordoCorporativoServicosUFInfo
                acordoServicoUf.CodServ_acsuf = comp.Codigo
                acordoServicoUf.UF_acsuf = comp.UF
                acordoServicoUf.EmAcordo_acsuf = comp.EmAcordo
                acordoServicoUf.Data_acsuf = Now
                acordoServicoUf.Usr_acsuf = comp.Usuario

                'Verificar se o código do serviço já existe para a determinada UF
                GerAcordoCorporativoServicosUF.Filter = String.Format("CodServ_acsuf = '{0}' AND UF_acsuf = '{1}'", acordoServicoUf.CodServ_acsuf, acordoServicoUf.UF_acsuf)

                ' With Filter applied, RowCount and the field accessors reflect only the matching
                ' existing row, so the comparison below reads that row's stored flag.
                If GerAcordoCorporativoServicosUF.RowCount = 0 Then
                    acordoCorporativoServicoUFInsert.AddNew(acordoServicoUf)
                Else
                    ' Only a real change produces an update and a comment; re-importing the same
                    ' flags leaves the table and comments untouched.
                    If GerAcordoCorporativoServicosUF.EmAcordo_acsuf <> acordoServicoUf.EmAcordo_acsuf Then
                        cmd.AdicionarComando(String.Format("UPDATE AcordoCorporativoServicosUF
                                              SET EmAcordo_acsuf = {0},
                                                  Usr_acsuf = '{1}',
	                                              Data_acsuf = GETDATE()
                                              WHERE CodServ_acsuf = '{2}'
                                                AND UF_acsuf = '{3}'",
                                              Convert.ToByte(acordoServicoUf.EmAcordo_acsuf), Replace(acordoServicoUf.Usr_acsuf, "'", "''"),
                                              Replace(acordoServicoUf.CodServ_acsuf, "'", "''"), Replace(acordoServicoUf.UF_acsuf, "'", "''")))
                        ' The previous flag is passed as a Boolean, so any nonzero stored value is
                        ' shown as "1 - Sim"; a stored 2 appears the same way.
                        cmd.AdicionarComando(GerarSQLGravarAnexoAlteracaoServicoEmAcordoCorporativo(acordoServicoUf, GerAcordoCorporativoServicosUF.EmAcordo_acsuf <> 0))
                    End If
                End If

                linha += 1
            Next

            ' The insert batch is saved only when something was queued; the update and comment
            ' commands then run through ComandosSQLNoQuery with their own progress message.
            EventosAcoesValue.onExecutarAcao("Efetuando inserções no banco de dados para os serviços da planilha...")
            If acordoCorporativoServicoUFInsert.RowCount > 0 Then
                acordoCorporativoServicoUFInsert.Save()
            End If
            cmd.ExecutarComandos("Efetuando atualizações no banco de dados para os serviços da planilha...")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns SQL text for the caller's command batch and executes nothing itself. The text
    ''' inserts an internal comment keyed to the service, giving the UF and the old and new values,
    ''' and then adds to its attachment field. Any nonzero new flag is written as "1 - Sim":
    ''' changing 0 to 2 logs "0 - Não" and then "1 - Sim".
    ''' </summary>
    Public Function GerarSQLGravarAnexoAlteracaoServicoEmAcordoCorporativo(servico As AcordoCorporativoServicosUFInfo, valorAnterior As Boolean) As String
        Dim sqlGrav As New StringBuilder
        Dim gerAnexo As New GerAnexo
        Dim detalhesLog As New StringBuilder
        Dim textoChave As String
        Try
            detalhesLog.AppendLine("Identificar controle de serviço por acordo corporativo")
            detalhesLog.AppendLine(String.Format("UF: {0}", servico.UF_acsuf))
            detalhesLog.AppendLine(String.Format("Valor anterior: {0}", If(valorAnterior, "1 - Sim", "0 - Não")))
            detalhesLog.AppendLine(String.Format("Valor atual: {0}", If(servico.EmAcordo_acsuf <> 0, "1 - Sim", "0 - Não")))
            detalhesLog.AppendLine("Origem: Atualização em massa de composições via planilha.")
            ' The same key goes to both statements, so the comment and the attachment update refer
            ' to the same composition.
            textoChave = $"CompGeral {servico.CodServ_acsuf}"
            sqlGrav.AppendLine(gerAnexo.GerarSqlInserirComentario(servico.Usr_acsuf, 0, GerAnexo.TipoComentario.Interna, textoChave, detalhesLog.ToString()))
            sqlGrav.AppendLine(gerAnexo.MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo(GerAnexo.TipoAnexo.Comentario, textoChave, "", GerAnexo.TipoAtualizacaoAnexo.Adiciona, False))
            Return sqlGrav.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the general-update template. It rebuilds the catalogue, which also clears any field
    ''' marks, so fields must be marked after calling this. Recordset fields become DataTable
    ''' columns, renamed to catalogue headers where known. Header notes are gathered only for
    ''' catalogued columns. Data rows come from MontarFieldsRecordset only when
    ''' gerarModeloComComposicoesSelecionados is True.
    ''' </summary>
    Public Function GerarModeloExcelAtualizaoComposicoesEmLote(caminho As String, rsDados As UAUADODB.Recordset, gerarModeloComComposicoesSelecionados As Boolean) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim excel As New ArquivoExcel
        Dim indexCampos As Integer
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim colunaComentario As New List(Of String)

        Try
            _camposDasComposicoes = RetornarColunasDasComposicoes()

            If rsDados.RecordCount <> 0 Then
                rsDados.MoveFirst()
            End If

            dt = New DataTable

            For i As Integer = 0 To rsDados.Fields.Count - 1
                ' Matching here is case-sensitive, unlike MarcarPraAlterar and ValidarColunasDoRs;
                ' a field spelt with other casing keeps its database name as the header.
                indexCampos = _camposDasComposicoes.FindIndex(Function(x) (x.NomeOriginal = rsDados.Fields(i).Name))
                If indexCampos <> -1 Then
                    dt.Columns.Add(_camposDasComposicoes(indexCampos).NomeNormalizado)
                    ' Notes are collected in column order, for catalogued columns only.
                    colunaComentario.Add(_camposDasComposicoes(indexCampos).Comentario)
                Else
                    dt.Columns.Add(rsDados.Fields(i).Name)
                End If
            Next

            ds.Tables.Add(dt)

            If rsDados.RecordCount <> 0 Then
                rsDados.MoveFirst()
            End If

            ' Registers one position per record, continuing from the list's current count: an
            ' empty list and three records give 1, 2 and 3.
            While Not rsDados.EOF
                _selectedItemsPosition.Add(_selectedItemsPosition.Count + 1)
                rsDados.MoveNext()
            End While

            If rsDados.RecordCount <> 0 Then
                rsDados.MoveFirst()
            End If

            Dim rsCompForRow As Recordset
            ' Built every time, though passed to the Excel writer only when the selected
            ' compositions are wanted in the sheet.
            rsCompForRow = MontarFieldsRecordset(rsDados)

            ' The DataSet holds only headers; any data rows come from the recordset argument.
            result = excel.DataSetToExcel(ds, caminho, If(gerarModeloComComposicoesSelecionados, rsCompForRow, Nothing), colunaComentario.ToList, True)

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a recordset with the 19 catalogue fields, in catalogue order, keeping only the rows
    ''' at the positions in _selectedItemsPosition. The name list must stay aligned with
    ''' RetornarColunasDasComposicoes.
    ''' </summary>
    Public Function MontarFieldsRecordset(rs As UAUADODB.Recordset) As UAUADODB.Recordset
        Dim myRecordSet As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim listFieldsName As New List(Of String)
        Dim strNameFields As String
        strNameFields = "Cod_comp, Descr_comp, Unid_comp, AtInat_comp, Categ_comp, Cap_Comp,Custo_comp,Status_comp,CivilPes_comp, CapEstorno_comp, CapTransacaoFin_comp, NCM_comp, NumApi_comp, NumCsf_comp, CEST_comp, CategMovFin_comp, PorcTolEntrega_comp, PorcTotPrecoUnit_comp, PorcTotPrecoUnitReducao_comp"
        Try
            listFieldsName = strNameFields.Split(",").ToList()
            myRecordSet = MetodosGerais.MontarFieldsRecordset(rs, listFieldsName, _selectedItemsPosition)
            Return myRecordSet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The 19-entry catalogue that both directions rely on. NomeNormalizado is the exported header,
    ''' the name ValidarColunasDoRs accepts and the field MontarListaModeloComposicoes reads.
    ''' Renaming a header changes export and import together, but sheets made before the change then
    ''' fail the column check.
    ''' </summary>
    Private Function RetornarColunasDasComposicoes() As List(Of CampoComposicao)
        Dim listCamposComposicao As New List(Of CampoComposicao)
        Dim campo As CampoComposicao

        Try
            campo = New CampoComposicao With {.NomeOriginal = "Cod_comp", .NomeNormalizado = "Codigo", .Comentario = "Codigo da Composição"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "Descr_comp", .NomeNormalizado = "Descrição", .Comentario = "Descrição da Composição"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "Unid_comp", .NomeNormalizado = "Unidade", .Comentario = "Unidade"}
            listCamposComposicao.Add(campo)

            ' The note carries the allowed codes into the sheet; ValidarDadosComposicao enforces
            ' the same 0 and 1 values for status.
            campo = New CampoComposicao With {.NomeOriginal = "AtInat_comp", .NomeNormalizado = "Ativo", .Comentario = "Indicador Se Composição está ativo ou Inativo , onde: 0 - Ativo; 1 - Inativo"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "Categ_comp", .NomeNormalizado = "Categoria da composição", .Comentario = "Categoria da composição"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "Cap_Comp", .NomeNormalizado = "CAP", .Comentario = "CAP principal"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "Custo_comp", .NomeNormalizado = "Tipo custo", .Comentario = "Será atualizado o tipo de custo da composição informado na planilha(D - Direto ou I - Indireto)"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "Status_comp", .NomeNormalizado = "Confirmado", .Comentario = "Será atualizado o status de confirmação da composição informado na planilha(0 - Pendente ou 1 - Confirmado)"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "CivilPes_comp", .NomeNormalizado = "Tipo da composição", .Comentario = "Será atualizado o tipo da composição informado na planilha(0 - Civil ou 1 - Pesada)"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "CapEstorno_comp", .NomeNormalizado = "CAP estorno", .Comentario = "CAP para estorno"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "CapTransacaoFin_comp", .NomeNormalizado = "CAP transação financeira", .Comentario = "CAP para transação financeira"}
            listCamposComposicao.Add(campo)


            campo = New CampoComposicao With {.NomeOriginal = "NCM_comp", .NomeNormalizado = "NCM", .Comentario = "Código do NCM"}
            listCamposComposicao.Add(campo)


            campo = New CampoComposicao With {.NomeOriginal = "NumApi_comp", .NomeNormalizado = "Aplicação", .Comentario = "Código da aplicação fiscal"}
            listCamposComposicao.Add(campo)


            campo = New CampoComposicao With {.NomeOriginal = "NumCsf_comp", .NomeNormalizado = "Serviço fiscal", .Comentario = "Código serviço fiscal"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "CEST_comp", .NomeNormalizado = "CEST", .Comentario = "Código Especificador da Substituição Tributária"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "CategMovFin_comp", .NomeNormalizado = "categ. Mov. financeira", .Comentario = "categoria Mov. financeira"}
            listCamposComposicao.Add(campo)


            campo = New CampoComposicao With {.NomeOriginal = "PorcTolEntrega_comp", .NomeNormalizado = "Qtde excedida entrega(%)", .Comentario = "Percentual permitido para entregas com quantidade superior à que foi solicitada"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "PorcTotPrecoUnit_comp", .NomeNormalizado = "Preço excedido entrega(%)", .Comentario = "Percentual permitido para entregas com preços superiores ao que foi solicitado"}
            listCamposComposicao.Add(campo)

            campo = New CampoComposicao With {.NomeOriginal = "PorcTotPrecoUnitReducao_comp", .NomeNormalizado = "Preço reduzido entrega(%)", .Comentario = "Percentual permitido para entregas com preços inferiores ao que foi solicitado"}
            listCamposComposicao.Add(campo)


            Return listCamposComposicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Matches the database field name case-insensitively; unknown names are ignored, and marking
    ''' the same field twice changes nothing.
    ''' </summary>
    Public Sub MarcarPraAlterar(fieldName As String)
        Try
            Dim index = _camposDasComposicoes.FindIndex(Function(x) (x.NomeOriginal.ToUpper() = fieldName.ToUpper()))
            If index <> -1 Then
                _camposDasComposicoes.Item(index).Alterar = True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub LimparMarcados()
        Try
            ' Unmarks every catalogue field; rebuilding the catalogue in the template generator
            ' has the same effect.
            _camposDasComposicoes.ForEach(Sub(x) x.Alterar = False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetQtdeCamposMarcadosPraAlteracao() As Integer
        Try
            ' Number of fields currently marked, letting a caller refuse an import that would
            ' change nothing.
            Return _camposDasComposicoes.FindAll(Function(x) x.Alterar).Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' FirstOrDefault returns Nothing for a name outside the catalogue, and .Alterar then throws,
    ''' so callers must pass catalogue field names, as every call in this class does.
    ''' </summary>
    Private Function VerificarSeParaAlterar(fieldName As String) As Boolean
        Try
            Return _camposDasComposicoes.FindAll(Function(x) (x.NomeOriginal.ToUpper() = fieldName.ToUpper())).FirstOrDefault.Alterar
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps a database field name to its sheet header, used to index rs.Fields; it has the same
    ''' precondition as VerificarSeParaAlterar, since Find returns Nothing for an unknown name.
    ''' </summary>
    Private Function getNomeNormalizado(originalFieldName As String) As String
        Try
            Return _camposDasComposicoes.Find(Function(x) (x.NomeOriginal.ToUpper() = originalFieldName.ToUpper())).NomeNormalizado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filled by MontarListaModeloComposicoes, passed to the list save, which sets each item's
    ''' validado and alterado flags, and counted afterwards by GetQtdeComposicoesAtualizados.
    ''' </summary>
    Dim listComposicoesModelo As New List(Of ComposicoesModelo)

    Private Function MontarListaModeloComposicoes(rs As UAUADODB.Recordset, usuario As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim composicoesModelo As ComposicoesModelo
        Dim iLinha As Integer = 1

        Try
            listComposicoesModelo.Clear()
            While Not rs.EOF
                iLinha += 1
                mensagemGeral.Clear()
                composicoesModelo = New ComposicoesModelo
                ' The code is never flagged for change, which is what makes ValidarDadosComposicao
                ' require it to exist already.
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("codigo", rs.Fields(getNomeNormalizado("Cod_comp")).Value, False))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("descricao", rs.Fields(getNomeNormalizado("Descr_comp")).Value.ToString.Trim(), VerificarSeParaAlterar("Descr_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("unidade", rs.Fields(getNomeNormalizado("Unid_comp")).Value, VerificarSeParaAlterar("Unid_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("status", rs.Fields(getNomeNormalizado("AtInat_comp")).Value, VerificarSeParaAlterar("AtInat_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("statusConfirmacao", rs.Fields(getNomeNormalizado("Status_comp")).Value, VerificarSeParaAlterar("Status_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("tipoCusto", rs.Fields(getNomeNormalizado("Custo_comp")).Value, VerificarSeParaAlterar("Custo_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("tipoComposicao", rs.Fields(getNomeNormalizado("CivilPes_comp")).Value, VerificarSeParaAlterar("CivilPes_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("categoriaComp", rs.Fields(getNomeNormalizado("Categ_comp")).Value, VerificarSeParaAlterar("Categ_comp")))
                ' The importing user is always stored and flagged, whatever the marks, so every
                ' updated record records who changed it.
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("usuarioAlteracao", usuario.ToUpper(), True))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("categoriaMovFin", rs.Fields(getNomeNormalizado("CategMovFin_comp")).Value, VerificarSeParaAlterar("CategMovFin_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("CAP", rs.Fields(getNomeNormalizado("Cap_Comp")).Value, VerificarSeParaAlterar("Cap_Comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("CAPEstorno", rs.Fields(getNomeNormalizado("CapEstorno_comp")).Value, VerificarSeParaAlterar("CapEstorno_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("CAPTransacaoFinanceira", rs.Fields(getNomeNormalizado("CapTransacaoFin_comp")).Value, VerificarSeParaAlterar("CapTransacaoFin_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("NCM", rs.Fields(getNomeNormalizado("NCM_comp")).Value, VerificarSeParaAlterar("NCM_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("CEST", rs.Fields(getNomeNormalizado("CEST_comp")).Value, VerificarSeParaAlterar("CEST_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("aplicacao", rs.Fields(getNomeNormalizado("NumApi_comp")).Value, VerificarSeParaAlterar("NumApi_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("codigoServicoFiscal", rs.Fields(getNomeNormalizado("NumCsf_comp")).Value, VerificarSeParaAlterar("NumCsf_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("porcQtdeExcedidaEntrega", rs.Fields(getNomeNormalizado("PorcTolEntrega_comp")).Value, VerificarSeParaAlterar("PorcTolEntrega_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("porcPrecoExcedidoEntrega", rs.Fields(getNomeNormalizado("PorcTotPrecoUnit_comp")).Value, VerificarSeParaAlterar("PorcTotPrecoUnit_comp")))
                SetValidationMessage(composicoesModelo.SetValueColumnFromRS("porcPrecoReduzidoEntrega", rs.Fields(getNomeNormalizado("PorcTotPrecoUnitReducao_comp")).Value, VerificarSeParaAlterar("PorcTotPrecoUnitReducao_comp")))

                ' The model is kept even when the row had complaints; the returned result decides
                ' whether the save runs at all.
                listComposicoesModelo.Add(composicoesModelo)
                If mensagemGeral.Length <> 0 Then
                    result.Mensagem = $"linha: {iLinha}"
                    result.Mensagem = $"Composição: {composicoesModelo.codigo} - {composicoesModelo.descricao}"
                    ' Drops the trailing line break and joins the row's complaints with commas:
                    ' "A" and "B" on separate lines become "A, B".
                    result.Mensagem = $"Colunas com dados inválidos: {String.Join(", ", mensagemGeral.ToString.Substring(0, mensagemGeral.Length - 2).Replace(System.Environment.NewLine, "|").Split("|").ToArray())}"
                    result.Mensagem = ""
                End If
                rs.MoveNext()
            End While

            ' When any row complained, the collected text is rebuilt behind a heading that points
            ' the user to the column notes in the template.
            If result.Mensagem.Trim <> "" Then
                mensagemGeral.Clear()
                SetValidationMessage(result.Mensagem)
                result.LimparMensagem()
                result.Mensagem = "Os campos abaixo estão com valores incorretos ou não suportados, verifique os valores permitidos nos comentários de cada coluna do excel modelo gerado a partir da tela:"
                result.Mensagem = ""
                result.Mensagem = mensagemGeral.ToString()
            End If

            ' GravarComposicoesGeral proceeds to the save only when this is True.
            result.Sucesso = result.Mensagem.Trim = ""
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub SetValidationMessage(mensagem As String)
        Try
            ' Blank strings are ignored, so an empty return from SetValueColumnFromRS counts as an
            ' accepted value.
            If mensagem.Trim <> "" Then mensagemGeral.AppendLine(mensagem)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for the general import. It checks consultation permission, loads the sheet,
    ''' checks its columns and builds the models. It then hands them to the list overload, which
    ''' checks alteration permission itself. Fields must be marked before this call.
    ''' </summary>
    Public Function GravarComposicoesGeral(caminho As String, usuario As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim gerPlanejamento As New GerPlanejamento
        Dim myRecordSet As Recordset = New RecordsetClass

        Try
            EventosAcoesValue.onExecutarAcao($"Carregando excel com os dados das composições para atualização")
            'Verificar se o usuário tem permissão de acessar a função do menu "Atualizar em Massa"
            Using gerPermissoes As New UAU.Comp.GerPermissoes()
                Dim validacao As Comp.Seguranca.ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, "OBCOMGER", EnumPermissaoUAU.Consulta)
                If Not validacao.TemPermissao Then
                    result.Mensagem = validacao.MensValidacao.ToString()
                    Return result
                End If
            End Using

            myRecordSet = gerPlanejamento.CarregarRsExcelSemDriverEx(caminho)

            ' Checked before any cell is read, because MontarListaModeloComposicoes indexes
            ' rs.Fields by header and would fail on a missing column.
            If Not ValidarColunasDoRs(myRecordSet) Then
                result.Mensagem = "As colunas do arquivo não estão definidas conforme o modelo esperado ou o arquivo não esta no formato "".xlsx"". Verifique se a planilha selecionada está semelhante ao modelo que é gerado pela tela de atualização de composições em massa."
                Return result
            End If

            result = MontarListaModeloComposicoes(myRecordSet, usuario)

            If Not result.Sucesso Then
                Return result
            Else
                Return GravarComposicoesGeral(listComposicoesModelo, usuario)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarColunasDoRs(rs As Recordset) As Boolean
        Try
            Dim quantidadeColunasRs = rs.Fields.Count
            ' First rule: the sheet needs at least as many columns as catalogue entries not
            ' flagged absent. With no entry flagged, that means 19, so an 18-column sheet is
            ' rejected.
            If quantidadeColunasRs < _camposDasComposicoes.FindAll(Function(x) Not x.CampoAusenteNaPlanilha).Count Then
                Return False
            End If

            For i As Integer = 0 To rs.Fields.Count - 1
                ' Second rule: every sheet column must be a catalogue header, compared
                ' case-insensitively. One unknown column rejects the sheet, while "codigo" in
                ' lower case is accepted.
                If _camposDasComposicoes.FindIndex(Function(x) (x.NomeNormalizado.ToUpper = rs.Fields(i).Name.ToUpper)) = -1 Then
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realiza a gravação das informações da composição e do SGQ, de acordo com a tela de dados gerais de composição.
    ''' </summary>
    Public Function GravarComposicoesGeral(info As ComposicoesModelo) As ResultadoExecucao
        ' The single-record path checks alteration permission for info.usuario and validates. It
        ' then inserts the composition from only the flagged properties, plus its SGQ row; a
        ' missing controlaFVS counts as False.
        Dim result As New ResultadoExecucao
        Dim composicoes As New Repositorio.Composicoes

        Try
            Using gerPermissoes As New UAU.Comp.GerPermissoes()
                Dim validacao As Comp.Seguranca.ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(info.usuario, "OBCOMGER", EnumPermissaoUAU.Alteracao)
                If Not validacao.TemPermissao Then
                    result.Mensagem = validacao.MensValidacao.ToString()
                    Return result
                End If
            End Using
            result = ValidarDadosComposicao(info)

            ' Any validation message aborts before either insert, so the composition and its SGQ
            ' row are written together or not at all.
            If result.Mensagem <> "" Then
                Return result
            End If

            gerComposicoes.InserirComposicoes(RetornarInfoComposicoes(info))
            gerComposicoes.InserirComposicoesSGQ(gerComposicoes.MontarInfoComposicoesSGQ(info.codigo, If(info.controlaFVS, False)))
            result.Sucesso = True
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Grava as informações geral de composição.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Function GravarComposicoesGeral(listComposicoesModelo As List(Of ComposicoesModelo), usuario As String) As ResultadoExecucao
        ' Validates every model, excludes repeated codes, loads the stored records of the valid
        ' ones and merges the sheet values into them. Only records with a real change are updated.
        ' Valid compositions are saved even when others fail, and Sucesso then comes back False
        ' with the failures listed. Events log what changed, split into parts by size.
        Dim result As New ResultadoExecucao
        Dim mensagemGeralGravacao As New StringBuilder
        Dim listComposicoesInfo As New List(Of Repositorio.ComposicoesInfo)
        Dim listComposicoesRepetidas As New List(Of ComposicoesModelo)
        Dim composicoesModelo As ComposicoesModelo
        Dim countProcessadas As Integer = 0

        Try
            ' Both buffers are reset so the log holds only this run's changes.
            mensagemLogEventos.Clear()
            mensagemGeral.Clear()

            'Verificar se o usuário tem permissão
            Using gerPermissoes As New UAU.Comp.GerPermissoes
                Dim validacao As Comp.Seguranca.ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, "OBCOMGER", EnumPermissaoUAU.Alteracao)
                If Not validacao.TemPermissao Then
                    result.Mensagem = validacao.MensValidacao.ToString()
                    Return result
                End If
            End Using

            'Execuntando as validações antes de efetivar as gravações 
            For Each compModelo In listComposicoesModelo
                countProcessadas += 1
                EventosAcoesValue.onExecutarAcao($"Realizando as validações para a composição {compModelo.codigo}", countProcessadas, listComposicoesModelo.Count)
                result = ValidarDadosComposicao(compModelo)
                ' Validation also sets validado and normalises the code, description, unit and
                ' other values in place; failing models are reported and then left out of the
                ' loading query below.
                If Not result.Sucesso Then
                    mensagemGeralGravacao.AppendLine($"Composição {compModelo.codigo} - {compModelo.descricao}")
                    mensagemGeralGravacao.AppendLine(result.Mensagem)
                    mensagemGeralGravacao.AppendLine("")
                End If
            Next

            'Verificando se existe códigos repetidos de composições para não dar problema
            listComposicoesRepetidas = listComposicoesModelo.GroupBy(Function(x) UCase(x.codigo)).Where(Function(y) y.Count > 1).Select(Function(z) z.FirstOrDefault).ToList
            ' Every copy of a repeated code is marked invalid, so none of them is updated. Codes
            ' are compared after the normalisation done by validation, whatever the letter case.
            If listComposicoesRepetidas.Count <> 0 Then
                mensagemGeralGravacao.AppendLine($"As composições abaixo foram informados mais de uma vez para atualização, verifique:")
                For Each compRepetida In listComposicoesRepetidas
                    mensagemGeralGravacao.AppendLine($"{compRepetida.codigo} - {compRepetida.descricao}")
                    'Invalida a composição para não ter atualização em duplicidade
                    listComposicoesModelo.FindAll(Function(x) UCase(x.codigo) = UCase(compRepetida.codigo)).ForEach(Sub(y) y.validado = False)
                Next
                mensagemGeralGravacao.AppendLine("")
            End If

            'Carregando as informações gerais da composição que serão atualizadas
            listComposicoesInfo = gerComposicoes.ConsultarComposicoesPorChaves(String.Join("','", listComposicoesModelo.FindAll(Function(x) x.validado).Select(Function(x) (x.codigo)).ToArray())).GetToList(Of Repositorio.ComposicoesInfo)

            'Alterando as informações da composição
            EventosAcoesValue.onExecutarAcao("Efetivando as atualizações nas composições")
            ' Only models still marked validated are loaded from the database, in one query on
            ' their codes; the counter restarts for the update loop's progress.
            countProcessadas = 0
            For Each compInfo In listComposicoesInfo
                countProcessadas += 1
                EventosAcoesValue.onExecutarAcao($"Efetivando as atualizações para a composição {compInfo.Cod_comp}", countProcessadas, listComposicoesInfo.Count)
                ' Codes are compared case-insensitively, and repeated codes were excluded above,
                ' so each stored record maps to a single model.
                composicoesModelo = listComposicoesModelo.Find(Function(x) x.codigo.ToUpper() = compInfo.Cod_comp.ToUpper())
                ' The merge sets alterado and adds a log block only when a field other than the
                ' change author actually differs.
                compInfo = RetornarInfoComposicoes(composicoesModelo, compInfo)

                ' Records whose only difference is the author are not written, which keeps
                ' unchanged compositions out of both the table and the log.
                If composicoesModelo.alterado Then
                    gerComposicoes.AtualizarComposicoes(compInfo)
                End If
            Next

            'logando o que foi alterado nas composições, com informações de cada composição alterada
            If mensagemGeral.Length <> 0 Then
                ' Whatever remains below the 100000-character threshold becomes the last log part,
                ' after any earlier LOG_BREAK chunks.
                mensagemLogEventos.AppendLine(mensagemGeral.ToString)
            End If

            If mensagemLogEventos.Length <> 0 Then
                Dim gerEventos As New GerEventos
                Dim listEntificacao As New List(Of String)
                Dim contEntidade As Integer = 1
                'Quebrando as entidades por mensagens com até 100k de caracetres para não ocrrer erro na gravação do evento, unico campo grtande
                listEntificacao = mensagemLogEventos.ToString.Split(New String() {LOG_BREAK}, StringSplitOptions.None).ToList
                ' One event per part; with three parts the texts start "1ª parte", "2ª parte" and
                ' "3ª parte", while a single part gets no prefix.
                For Each entidade In listEntificacao
                    If listEntificacao.Count > 1 Then
                        entidade = $"{contEntidade}ª parte{System.Environment.NewLine}{entidade}"
                    End If
                    gerEventos.InserirEventos(gerEventos.MontarInfoEventos("Composições Em Massa", "Composições", "Alteração", usuario, "Atlz. de composições em massa", entidade))
                    contEntidade += 1
                Next
            End If
            result.LimparMensagem()
            ' The returned message lists only validation and duplicate problems, not the saved
            ' compositions; the caller can use GetQtdeComposicoesAtualizados to count those.
            result.Mensagem = mensagemGeralGravacao.ToString()
            result.Sucesso = result.Mensagem.Trim() = ""

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetQtdeComposicoesAtualizados() As Integer
        Try
            ' Counts models marked as changed by the last save; before a save it returns 0 for
            ' freshly built models.
            Return listComposicoesModelo.FindAll(Function(x) x.alterado).Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a new record from the model by reflection. Each property that maps to a database
    ''' field and is flagged for change is copied in, and Nothing becomes a null column. Unflagged
    ''' fields stay unset in the new record.
    ''' </summary>
    Private Function RetornarInfoComposicoes(composicoesModelo As ComposicoesModelo) As Repositorio.ComposicoesInfo
        Dim info As New Repositorio.ComposicoesInfo
        Dim originalFieldName As String = String.Empty
        Dim valorModelo As Object

        Try
            Dim propertyList = New List(Of PropertyInfo)()
            propertyList = composicoesModelo.GetType().GetProperties().ToList()

            For Each prop As PropertyInfo In propertyList
                originalFieldName = composicoesModelo.GetOriginalFieldName(prop.Name)
                If originalFieldName <> "" AndAlso composicoesModelo.alterar(prop.Name) Then
                    valorModelo = prop.GetValue(composicoesModelo, Nothing)
                    If IsNothing(valorModelo) Then
                        info.SetColumnNull(originalFieldName)
                    Else
                        info.SetValueColumn(originalFieldName, valorModelo)
                    End If
                End If
            Next

            Return info

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same reflection walk over an existing record. Each flagged property is compared with the
    ''' stored value before being overwritten, and each real difference adds a screen-name,
    ''' old-value and new-value block to the log. The count of differences decides whether the model
    ''' is marked as changed.
    ''' </summary>
    Private Function RetornarInfoComposicoes(composicoesModelo As ComposicoesModelo, infoComposicoes As Repositorio.ComposicoesInfo) As Repositorio.ComposicoesInfo
        Dim originalFieldName As String = String.Empty
        Dim valorModelo As Object
        Dim msgLog As New StringBuilder
        Dim alterado As Integer

        Try
            Dim propertyList = New List(Of PropertyInfo)()
            propertyList = composicoesModelo.GetType().GetProperties().ToList()
            For Each prop As PropertyInfo In propertyList
                originalFieldName = composicoesModelo.GetOriginalFieldName(prop.Name)
                If originalFieldName <> "" AndAlso composicoesModelo.alterar(prop.Name) Then
                    valorModelo = prop.GetValue(composicoesModelo, Nothing)
                    ' Compared before SetValueColumn below, so the logged previous value is the
                    ' one stored in the database.
                    If AlterouCampo(infoComposicoes.GetValueColumn(originalFieldName), valorModelo) Then
                        msgLog.AppendLine($"Campo alterado: {composicoesModelo.GetNomeCampoTela(prop.Name)}")
                        msgLog.AppendLine($"Valor anterior: {If(infoComposicoes.IsColumnNull(originalFieldName), "", infoComposicoes.GetValueColumn(originalFieldName))}")
                        msgLog.AppendLine($"Valor atual: {If(IsNothing(valorModelo), "", valorModelo)}")
                        msgLog.AppendLine("")
                        alterado += 1
                    End If

                    If IsNothing(valorModelo) Then
                        infoComposicoes.SetColumnNull(originalFieldName)
                    Else
                        infoComposicoes.SetValueColumn(originalFieldName, valorModelo)
                    End If
                End If
            Next

            'Executar logEvento para a composição em que foi alterado alguma informação.
            If msgLog.ToString.Trim() <> "" Then
                'Verifica se o campo quem alterou é o único alterado, se for, nem loga composições não alterando nada.
                If Not (alterado = 1 AndAlso msgLog.ToString.ToUpper.Contains("Quem alterou".ToUpper())) Then
                    ' alterado is set only here, and it decides both whether AtualizarComposicoes
                    ' runs and what GetQtdeComposicoesAtualizados counts.
                    composicoesModelo.alterado = True
                    AdicionarMensagemParaLogEventosAlteracoesComposicao(infoComposicoes.Cod_comp, infoComposicoes.Descr_comp, msgLog.ToString())
                End If
            End If
            Return infoComposicoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Nothing on one side only counts as a change. Otherwise the trimmed string forms are compared
    ''' with case sensitivity. "Abc " against "Abc" is unchanged, "abc" against "ABC" is changed,
    ''' and the number 5 against "5" is unchanged.
    ''' </summary>
    Private Function AlterouCampo(valorAnterior As Object, valorNovo As Object) As Boolean
        Try
            If IsNothing(valorAnterior) And IsNothing(valorNovo) Then Return False
            If IsNothing(valorAnterior) And Not IsNothing(valorNovo) Then Return True
            If Not IsNothing(valorAnterior) And IsNothing(valorNovo) Then Return True
            Return Not valorAnterior.ToString.Trim.Equals(valorNovo.ToString().Trim())
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends one composition's change block to mensagemGeral and moves the buffer into
    ''' mensagemLogEventos, ended by LOG_BREAK, once it passes 100000 characters. At 99900
    ''' characters, a 500-character block makes 100400 and triggers the move, so a part can exceed
    ''' the limit by one block.
    ''' </summary>
    Private Sub AdicionarMensagemParaLogEventosAlteracoesComposicao(codigo As String, descricao As String, mensagem As String)
        Try
            mensagemGeral.AppendLine(String.Format("Composição: {0} - {1}", codigo, descricao))
            mensagemGeral.AppendLine("")
            mensagemGeral.AppendLine(mensagem)

            'Verificar quando alcançar um volume de caracteres para poder gravar e quebrar o log pois na tabela Eventos 'Dados' o valor máximo aceito é de 300k caracteres
            If mensagemGeral.Length > 100000 Then
                mensagemGeral.Append(LOG_BREAK)
                mensagemLogEventos.AppendLine(mensagemGeral.ToString())
                mensagemGeral.Clear()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks a model field by field, and most checks apply only to fields flagged for change. Each
    ''' failed check assigns its message to resultado.Mensagem. Lookups also swap user input for the
    ''' stored code, as with units, categories, CAPs, NCM and CEST. The outcome is stored in
    ''' info.validado, which the list save uses to exclude the model.
    ''' </summary>
    Public Function ValidarDadosComposicao(info As ComposicoesModelo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerTipoVencimento As New GerTipoVencimento
        Dim gerCategoria As New GerCategorias
        Dim repCAP As New Repositorio.CAP
        Dim composicoes As New Repositorio.Composicoes
        Dim rs As New Recordset
        Dim categoriaMovFin As Repositorio.CategoriasDeMovFin

        ' Before any check, special characters are replaced in the code, description, user and
        ' unit; spaces are also removed from the code and user, so "AB 12" becomes "AB12".
        Try
            'Trocar caracteres especiais do código
            info.codigo = Replace(MetodosGerais.TrocarCaracteresEspeciais(info.codigo), " ", "")
            info.descricao = MetodosGerais.TrocarCaracteresEspeciais(info.descricao)
            info.usuario = Replace(MetodosGerais.TrocarCaracteresEspeciais(info.usuario), " ", "")
            info.unidade = MetodosGerais.TrocarCaracteresEspeciais(info.unidade)

            'VALIDAÇÕES------------------------------------------------------------------
            'Validar código da composição------------------------------------------------
            If info.codigo <> "" Then
                ' A code flagged for change must not exist yet, while an unflagged code must
                ' already exist. The bulk import never flags the code, so every sheet row must
                ' name an existing composition.
                If info.codigo.Trim.Length > 10 Then
                    resultado.Mensagem = "O código da composição está em formato inválido, deve ter o tamanho máximo de 10."
                ElseIf gerComposicoes.ConsultarComposicoesPorChave(info.codigo).RowCount > 0 Then
                    If info.alterar("codigo") Then
                        resultado.Mensagem = "O código '" & info.codigo & "' já existe no cadastro de composições."
                    End If
                ElseIf Not info.alterar("codigo") Then
                    resultado.Mensagem = "O código '" & info.codigo & "' não existe no cadastro de composições."
                End If
            Else
                resultado.Mensagem = "Código da composição não informado."
            End If

            'Validar descrição da composição---------------------------------------------------
            If info.alterar("descricao") Then
                ' A flagged description must be non-empty and at most 255 characters after
                ' trimming; the trimmed text is what gets stored.
                If info.descricao <> "" Then
                    If info.descricao.Trim.Length > 255 Then
                        resultado.Mensagem = "A descrição da composição está em formato inválido, deve ter o tamanho máximo de 255."
                    Else
                        info.descricao = info.descricao.Trim()
                    End If
                Else
                    resultado.Mensagem = "Descrição da composição não informada."
                End If
            End If

            'Validar unidade-------------------------------------------------------------------
            If info.alterar("unidade") Then
                ' A flagged unit must have at most 5 characters, exist, and be active. If it is
                ' linked to this composition in UnidInsumoGeral, that link must be active too. The
                ' stored Cod_Un then replaces the typed value, keeping the registry's spelling.
                If info.unidade <> "" Then
                    If info.unidade.Trim.Length > 5 Then
                        resultado.Mensagem = "O código da unidade está em formato inválido, deve ter o tamanho máximo de 5."
                    Else
                        info.unidade = info.unidade.Trim
                        Dim gerUnidade As New GerUnidade
                        Dim unidade As New Repositorio.Unidade
                        Dim unidInsumoGeral As New Repositorio.UnidInsumoGeral

                        unidade = gerUnidade.ConsultarUnidadesPorCodigoUnidade(info.unidade)
                        If unidade.RowCount = 0 Then ''Verifica se a unidade informada existe
                            resultado.Mensagem = $"A unidade '{info.unidade}' informada não existe."
                        ElseIf unidade.AtInat_Un = 1 Then 'Verifica se a unidade informada é inativa
                            resultado.Mensagem = $"A unidade '{info.unidade}' está inativa no cadastro de unidades."
                        Else
                            'Verifica se a unidade informada está vinculada ao insumo e não é inativa no vinculo
                            unidInsumoGeral.LoadByPrimaryKey(info.codigo, info.unidade)
                            If unidInsumoGeral.RowCount > 0 AndAlso unidInsumoGeral.AtInat_UnIns = 1 Then
                                resultado.Mensagem = $"A unidade '{info.unidade}' está inativa no vínculo de unidades do insumo."
                            End If
                            info.unidade = unidade.Cod_Un
                        End If
                    End If
                Else
                    resultado.Mensagem = "Unidade da composição não informada."
                End If
            End If

            ' Validar produção de equipe -------------------------------------------------
            If info.alterar("producaoDeEquipe") AndAlso info.producaoDeEquipe <= 0 Then
                ' Checked only when flagged; the bulk sheet has no column for this field, so only
                ' other callers reach it.
                resultado.Mensagem = "A produção de equipe está em formato inválido, deve ser numérico e maior que zero."
            End If

            'Validar status--------------------------------------------------------------
            If info.alterar("status") Then
                ' The empty Then branch accepts 0 or 1; a missing value or any other number fails.
                If Not IsNothing(info.status) AndAlso {0, 1}.Contains(info.status.Value) Then

                Else
                    resultado.Mensagem = "O status informado deve ser 0 - Ativo ou 1 - Inativo"
                End If
            End If

            'Validar status de confirmação------------------------------------------------
            If info.alterar("statusConfirmacao") Then
                If Not IsNothing(info.statusConfirmacao) AndAlso {0, 1}.Contains(info.statusConfirmacao.Value) Then

                Else
                    resultado.Mensagem = "O Status de confirmação do insumo deve ser 0 - Pendente/Não confirmado ou 1 - Confirmado"
                End If
            End If

            'Validar tipoCusto-----------------------------------------------------------
            If info.alterar("tipoCusto") Then
                ' The value is uppercased first, so "d" is accepted and stored as "D". The length
                ' and value checks both run, so "DX" fails both, and the value message is assigned
                ' last.
                If info.tipoCusto <> "" Then
                    info.tipoCusto = info.tipoCusto.ToUpper
                    If info.tipoCusto.Trim.Length > 1 Then
                        resultado.Mensagem = "O tipo de custo está em formato inválido, deve ter o tamanho um."
                    End If
                    If info.tipoCusto <> "D" And info.tipoCusto <> "I" Then
                        resultado.Mensagem = "O tipo de custo deve ser D-Direto ou I-Indireto."
                    End If
                Else
                    resultado.Mensagem = "O tipo de custo da composição não foi informado, considere os valores: D para Direto ou I para Indireto."
                End If
            End If

            'Valida tipo composição-----------------------------------------------
            If info.alterar("tipoComposicao") Then
                If Not IsNothing(info.tipoComposicao) AndAlso {0, 1}.Contains(info.tipoComposicao.Value) Then

                Else
                    resultado.Mensagem = "O tipo da composição deve ser 0 - Civil ou 1 - Pesada"
                End If
            End If

            'Validar categoria-----------------------------------------------------------
            If info.alterar("categoriaComp") AndAlso Not String.IsNullOrEmpty(info.categoriaComp) Then
                ' A blank category skips every check and passes; otherwise the category must exist
                ' and be active, and its stored code replaces the input.
                If info.categoriaComp.Trim.Length > 30 Then
                    resultado.Mensagem = $"O valor informado para a categoria da composição {info.categoriaComp} não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    info.categoriaComp = info.categoriaComp.Trim
                    Dim gerCategorias As New GerCategorias
                    Dim categorias As New Repositorio.CategoriasDeComposicao
                    Dim strMensagem = $"A categoria da composição {info.categoriaComp} "

                    categorias = gerCategorias.ConsultarCategComposicaoPorChave(info.categoriaComp)

                    If categorias.RowCount = 0 Then ''Verifica se a categoria informada existe
                        resultado.Mensagem = strMensagem & "não está cadastrada no sistema, verifique"
                    ElseIf categorias.AtInat_cger = 1 Then 'Verifica se a categoria informada é inativo
                        resultado.Mensagem = strMensagem & "está inativa no sistema, verifique"
                    Else
                        info.categoriaComp = categorias.Codigo_cger
                    End If
                End If
            End If

            'Validar CAP principal-------------------------------------------------------
            If info.alterar("CAP") AndAlso Not String.IsNullOrEmpty(info.CAP) Then
                ' The CAP is limited to 30 characters; on success the stored Codigo_cger replaces
                ' the typed value.
                If info.CAP.Trim.Length > 30 Then
                    resultado.Mensagem = "O valor informado para o CAP principal não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    info.CAP = info.CAP.Trim
                    Dim cap As New Repositorio.CAP

                    ' Active and inactive CAPs are both looked up, so an unknown CAP and an inactive one
                    ' each get their own message.
                    cap = gerCategoria.ConsultarCAP(info.CAP, 0, EnumStatus.Ambos)
                    If cap.RowCount = 0 Then
                        resultado.Mensagem = $"O CAP informado {info.CAP} não está cadastrado no sistema, verifique"
                    ElseIf cap.AtInat_cger = 1 Then 'verifica se o cap é inativo
                        resultado.Mensagem = $"O CAP informado {info.CAP} está inativo no sistema, verifique"
                    Else
                        info.CAP = cap.Codigo_cger
                    End If
                End If
            End If

            'Validar usuario-------------------------------------------------------------
            If info.alterar("usuario") Then
                ' A flagged user must have at most 8 characters, exist, and not be inactive
                ' (Status_usr 1); the stored login, uppercased, replaces the input.
                If info.usuario <> "" Then
                    If info.usuario.Trim.Length > 8 Then
                        resultado.Mensagem = "O usuário '" & info.usuario & "' está em formato inválido, deve ter o tamanho máximo de 8."
                    Else
                        Dim gerUsuarios As New GerUsuarios
                        Dim usuarios As New Repositorio.Usuarios

                        usuarios = gerUsuarios.ConsultarUsuarioPorChave(info.usuario)
                        If usuarios.RowCount = 0 Then
                            resultado.Mensagem = "O usuário '" & info.usuario & "' informado não existe."
                        ElseIf usuarios.Status_usr = 1 Then
                            resultado.Mensagem = "O usuário '" & info.usuario & "' está inativo."
                        Else
                            info.usuario = usuarios.Login_usr.ToUpper()
                        End If
                    End If
                Else
                    resultado.Mensagem = "Código de usuário não informado."
                End If
            End If


            'Validar CAP de estorno------------------------------------------
            If info.alterar("CAPEstorno") AndAlso Not String.IsNullOrEmpty(info.CAPEstorno) Then
                ' Same pattern as the main CAP: blank skips the checks, the code may not exceed 30
                ' characters, it must exist and be active, and the stored code replaces the input.
                If info.CAPEstorno.Trim.Length > 30 Then
                    resultado.Mensagem = "O valor informado para o CAP de estorno não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    info.CAPEstorno = info.CAPEstorno.Trim
                    Dim cap As New Repositorio.CAP

                    cap = gerCategoria.ConsultarCAP(info.CAPEstorno, 0, EnumStatus.Ambos)
                    If cap.RowCount = 0 Then
                        resultado.Mensagem = $"O CAP de estorno informado {info.CAPEstorno} não está cadastrado no sistema, verifique"
                    ElseIf cap.AtInat_cger = 1 Then 'verifica se o cap é inativo
                        resultado.Mensagem = $"O CAP de estorno informado {info.CAPEstorno} está inativo no sistema, verifique"
                    Else
                        info.CAPEstorno = cap.Codigo_cger
                    End If
                End If
            End If

            'Validar CAP de transação financeira------------------------------------------
            If info.alterar("CAPTransacaoFinanceira") AndAlso Not String.IsNullOrEmpty(info.CAPTransacaoFinanceira) Then
                ' Same CAP pattern for the financial-transaction CAP: lookup over active and
                ' inactive entries, separate messages for unknown and inactive, and the stored
                ' code on success.
                If info.CAPTransacaoFinanceira.Trim.Length > 30 Then
                    resultado.Mensagem = "O valor informado para o CAP de transação financeira não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    info.CAPTransacaoFinanceira = info.CAPTransacaoFinanceira.Trim
                    Dim cap As New Repositorio.CAP

                    cap = gerCategoria.ConsultarCAP(info.CAPTransacaoFinanceira, 0, EnumStatus.Ambos)
                    If gerCategoria.ConsultarCAP(info.CAPTransacaoFinanceira, 0, EnumStatus.Ambos).RowCount = 0 Then
                        resultado.Mensagem = $"O CAP de transação financeira informado {info.CAPTransacaoFinanceira} não está cadastrado no sistema, verifique"
                    ElseIf cap.AtInat_cger = 1 Then 'verifica se o cap é inativo
                        resultado.Mensagem = $"O CAP de transação financeira informado {info.CAPTransacaoFinanceira} está inativo no sistema, verifique"
                    Else
                        info.CAPTransacaoFinanceira = cap.Codigo_cger
                    End If
                End If
            End If

            'Validar categoria de movimentação financeira--------------------------------------------------
            If info.alterar("categoriaMovFin") AndAlso Not String.IsNullOrEmpty(info.categoriaMovFin) Then
                ' A blank category skips the checks; otherwise it may not exceed 5 characters,
                ' must exist and be active, and Codigo_cmf replaces the input.
                categoriaMovFin = New Repositorio.CategoriasDeMovFin
                If info.categoriaMovFin.Trim.Length > 5 Then
                    resultado.Mensagem = "O valor informado para a categoria de movimentação financeira não é válido, considere o tamanho máximo de 5 caracteres"
                Else
                    info.categoriaMovFin = info.categoriaMovFin.Trim
                    categoriaMovFin.ConsultarPorChave(info.categoriaMovFin)
                    If categoriaMovFin.RowCount = 0 Then
                        resultado.Mensagem = $"A categoria de movimentação financeira informada {info.categoriaMovFin} não está cadastrada no sistema, verifique"

                    ElseIf categoriaMovFin.AtInat_cmf = 1 Then 'Verifica se a categoria de mov financeira é inativo
                        resultado.Mensagem = $"A categoria de movimentação financeira informada {info.categoriaMovFin} está inativa no sistema, verifique"
                    Else
                        info.categoriaMovFin = categoriaMovFin.Codigo_cmf
                    End If
                End If
            End If

            'Validação do código CEST------------------------------------------------------
            If info.alterar("CEST") AndAlso Not IsNothing(info.CEST) Then
                ' Only Nothing skips this check, so an empty string still reaches the lookup. The
                ' code may not exceed 7 characters, must exist and be active, and Codigo_cest
                ' replaces the input.
                Dim tabCEST As New Repositorio.TabCEST
                If info.CEST.Trim.Length > 7 Then
                    resultado.Mensagem = "O valor informado para o CEST não é válido, considere o tamanho máximo de 7 caracteres e deve conter apenas números"
                Else
                    info.CEST = info.CEST.Trim
                    tabCEST.LoadByPrimaryKey(info.CEST)
                    If tabCEST.RowCount > 0 Then
                        If tabCEST.AtInat_cest = 1 Then
                            resultado.Mensagem = ("O CEST '" & info.CEST & "' está inativo.")
                        Else
                            info.CEST = tabCEST.Codigo_cest
                        End If
                    Else
                        resultado.Mensagem = ("O código CEST '" & info.CEST & "' não está cadastrado no sistema.")
                    End If
                End If
            End If

            'Validação do código NCM-----------------------------------------------------
            If info.alterar("NCM") AndAlso Not String.IsNullOrEmpty(info.NCM) Then
                ' A blank NCM skips the checks; otherwise it may not exceed 8 characters, must
                ' exist and be active, and Codigo_ncm replaces the input.
                Dim tabNCM As New Repositorio.TabNCM
                If info.NCM.Trim.Length > 8 Then
                    resultado.Mensagem = $"O código do NCM '{info.NCM}' está em formato inválido, deve ter o tamanho máximo de 8 caracteres."
                Else
                    info.NCM = info.NCM.Trim
                    tabNCM.LoadByPrimaryKey(info.NCM)
                    If tabNCM.RowCount > 0 Then
                        If tabNCM.AtInat_ncm = 1 Then
                            resultado.Mensagem = ("O NCM '" & info.NCM & "' está inativo.")
                        Else
                            info.NCM = tabNCM.Codigo_ncm
                        End If
                    Else
                        resultado.Mensagem = ("O código NCM '" & info.NCM & "' não está cadastrado no sistema.")
                    End If
                End If
            End If

            'Validar código aplicação---------------------------------------------------------------------
            If info.alterar("aplicacao") AndAlso Not IsNothing(info.aplicacao) Then
                ' The code may not exceed 4 characters in its string form and must exist. Then the
                ' active check and the product-type check (Tipo_api 1) both run, and when both
                ' fail the type message is the one assigned last.
                If info.aplicacao.ToString.Trim.Length > 4 Then
                    resultado.Mensagem = $"O valor informado para o código de aplicação fiscal {info.aplicacao} não é válido, considere o tamanho máximo de 4 caracteres"
                Else
                    Dim aplicacaoProdInsumo As New Repositorio.AplicacaoProdInsumo
                    aplicacaoProdInsumo.ConsultarPorChave(info.aplicacao)
                    If aplicacaoProdInsumo.RowCount = 0 Then
                        resultado.Mensagem = $"O código de aplicação fiscal informado {info.aplicacao} não está cadastrado no sistema, verifique"
                    Else
                        If aplicacaoProdInsumo.AtInat_api = 1 Then
                            resultado.Mensagem = $"O código de aplicação fiscal {info.aplicacao} está inativo, verifique"
                        End If
                        If aplicacaoProdInsumo.Tipo_api <> 1 Then 'Verifica que é código de aplicação de produto (tipo=1)
                            resultado.Mensagem = "O código de aplicação fiscal informado é válido para aplicação de produto, verifique"
                        End If
                    End If
                End If
            End If

            'Validar código serviço fiscal-----------------------------------------------------------
            If info.alterar("codigoServicoFiscal") AndAlso Not IsNothing(info.codigoServicoFiscal) Then
                ' The code may not exceed 4 digits and is converted to Integer, then must exist
                ' and be active. The contract check then compares it with the value currently
                ' stored for the composition. Only if that check passes does Num_csf replace the
                ' input.
                If info.codigoServicoFiscal.ToString.Trim.Length > 4 Then
                    resultado.Mensagem = $"O valor informado para o código de serviço fiscal {info.codigoServicoFiscal} não é válido, considere o tamanho máximo de 4 caracteres"
                Else
                    info.codigoServicoFiscal = CType(info.codigoServicoFiscal.ToString.Trim, Integer)
                    Dim gerCodigoServicos As New Fiscal.GerCodigoServicos
                    Dim codServFiscal As Repositorio.CodigoServicoFiscal
                    codServFiscal = gerCodigoServicos.BuscarCodigoServicoFiscalPorChave(info.codigoServicoFiscal)

                    If codServFiscal.RowCount = 0 Then
                        resultado.Mensagem = $"O código de serviço fiscal {info.codigoServicoFiscal} não está cadastrada no sistema, verifique"
                    ElseIf codServFiscal.AtInat_csf = 1 Then 'Verifica se o código de serviço fiscal é inativo
                        resultado.Mensagem = $"O código de serviço fiscal{info.codigoServicoFiscal} está inativa no sistema, verifique"
                    Else
                        ' The composition is read from the database so the impact check sees the
                        ' service code stored before this change.
                        Dim composicaoPesquiada As Repositorio.Composicoes = gerComposicoes.ConsultarComposicoesPorChave(info.codigo)
                        Dim gerCtrVenda = New GerContratos
                        Dim resultadoExec = gerCtrVenda.VerificaImpactoContratoAlteracaoServicoFiscalDaComposicao(info.codigo, info.codigoServicoFiscal, composicaoPesquiada.NumCsf_comp, True)
                        If (Not resultadoExec.Sucesso) Then
                            resultado.Mensagem = resultadoExec.Mensagem
                        Else
                            info.codigoServicoFiscal = CType(codServFiscal.Num_csf, Integer)
                        End If
                    End If
                End If
            End If
            'Validar valor de controle de FVs-----------------------------------------------------------
            If info.alterar("controlaFVS") Then
                ' Any Boolean passes this test; a flagged controlaFVS with no value makes .Value
                ' throw instead of producing a message.
                If Not {True, False}.Contains(info.controlaFVS.Value) Then
                    resultado.Mensagem = $"O valor informado para a informação de controle de FVs {info.controlaFVS} não é válido, considere os valores: true ou false"
                End If
            End If

            'Validar porcentagem de tolerância da quantidade------------------------------------
            If info.alterar("porcQtdeExcedidaEntrega") AndAlso Not IsNothing(info.porcQtdeExcedidaEntrega) Then
                ' Allowed range is 0 to 100 inclusive, and the value must equal itself rounded to
                ' two places. 12.5 passes, while 12.345 rounds to 12.35 and is rejected.
                If info.porcQtdeExcedidaEntrega > 100 OrElse info.porcQtdeExcedidaEntrega < 0 Then
                    resultado.Mensagem = "Informação inválida para percentual de quantidade excedida na entrega, considere valores positivos e não superiores à 100"
                End If
                If Not CDec(MetodosGerais.Round(info.porcQtdeExcedidaEntrega, 2, MidpointRounding.AwayFromZero)) = CDec(info.porcQtdeExcedidaEntrega) Then
                    resultado.Mensagem = "O percentual de quantidade excedida na entrega deve ter no máximo duas casas decimais"
                End If
            End If

            'Validar porcentagem adicional do preço unitário-----------------------------------
            If info.alterar("porcPrecoExcedidoEntrega") AndAlso Not IsNothing(info.porcPrecoExcedidoEntrega) Then
                ' Same range and two-decimal rule as the quantity tolerance, here for the allowed
                ' unit-price increase.
                If info.porcPrecoExcedidoEntrega > 100 OrElse info.porcPrecoExcedidoEntrega < 0 Then
                    resultado.Mensagem = "Informação inválida para percentual de preço unitário excedido na entrega, considere valores positivos e não superiores à 100"
                End If
                If Not CDec(MetodosGerais.Round(info.porcPrecoExcedidoEntrega, 2, MidpointRounding.AwayFromZero)) = CDec(info.porcPrecoExcedidoEntrega) Then
                    resultado.Mensagem = "O percentual de preço unitário excedido na entrega deve ter no máximo duas casas decimais"
                End If
            End If

            'Validar porcentagem maxima de redução do preço unitário--------------------------
            If info.alterar("porcPrecoReduzidoEntrega") AndAlso Not IsNothing(info.porcPrecoReduzidoEntrega) Then
                ' Same range and two-decimal rule, here for the allowed unit-price reduction.
                If info.porcPrecoReduzidoEntrega > 100 OrElse info.porcPrecoReduzidoEntrega < 0 Then
                    resultado.Mensagem = "Informação inválida para percentual de preço unitário reduzido na entrega, considere valores positivos e não superiores à 100"
                End If
                If Not CDec(MetodosGerais.Round(info.porcPrecoReduzidoEntrega, 2, MidpointRounding.AwayFromZero)) = CDec(info.porcPrecoReduzidoEntrega) Then
                    resultado.Mensagem = "O percentual de preço unitário reduzido na entrega deve ter no máximo duas casas decimais"
                End If
            End If

            'Resultado final
            resultado.Sucesso = resultado.Mensagem.Trim = ""
            ' The list save reads this flag to leave invalid models out of the loading query; the
            ' repeated-code step may later clear it as well.
            info.validado = resultado.Sucesso

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
