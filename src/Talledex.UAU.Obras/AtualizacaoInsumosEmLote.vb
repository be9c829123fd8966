' Imports a spreadsheet that marks, for each supply code and UF pair, whether the supply is
' controlled by corporate agreements (0 No, 1 Yes, 2 Agreements), and generates the blank template
' for it. CarregarEhVerificarTipoDaImportacao must run first: only when the workbook has the
' columns Codigo, Descricao, UF and Identificar does it keep the rows in dsInsumosEmAcordo, which
' the conversion step reads. GravarImportacaoInsumosParaAcordo then checks the user's permission,
' turns the rows into DTOs, validates all of them and writes only when no error was found. During
' the write, new pairs are batch-inserted, and pairs whose value changed get an UPDATE plus an
' automatic comment attachment. Each loop reports progress through EventosAcoesValue about every
' tenth of the rows.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.Eventos
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports UAUADODB
Imports System.Math
Imports Talledex.UAU.Comp.Utilitarios.Excel

<ComClass()>
Partial Public Class AtualizacaoInsumosEmLote

#Region "Enum"
    ''' <summary>
    ''' Kinds of import spreadsheet. In this class CarregarEhVerificarTipoDaImportacao returns only
    ''' planilhaIdentificaAcordo or planilhaInsumos.
    ''' </summary>
    Public Enum EnumTipoModelo
        planilhaInsumos
        planilhaEntradaNotaFiscalDeServicosGeral
        planilhaInsumosVigencia
        planilhaInsumosIndexadores
        planilhaInsumosClassificacoes
        planilhaInsumosFichaTecnica
        planilhaServicosGeral
        planilhaEntradaNotaFiscalDeServicosSGQ
        planilhaInsumosACG
        planilhaServicosVinculadosAosInsumos
        planilhaReservaDeInsumosInternos
        planilhaInsumosSGQ
        planilhaInsumosSGQ_TotalNG
        planilhaIdentificaAcordo
    End Enum
#End Region

#Region "Controle de Log"

    ''' <summary>
    ''' Progress is raised here with a message and, inside loops, the current and total counts, so a
    ''' caller subscribes to this object to show the progress bar.
    ''' </summary>
    Public ReadOnly Property EventosAcoesValue As New ObrasEventos

    Private gerInsumosGeral As New GerInsumosGeral
    Private gerUnidade As New GerUnidade

    Private listInsumosGeralModelo As New List(Of InsumosGeralModelo)
    Private _camposDosInsumos As New List(Of CampoInsumo)
    Private _selectedItemsPosition As New List(Of Double)

    Private Property mensagemLogEventos As New StringBuilder
    Private Property mensagemGeral As New StringBuilder

    ''' <summary>
    ''' Positions are appended in call order with no duplicate check, so the same position can
    ''' appear more than once.
    ''' </summary>
    Public Sub AddSelectedItemPosition(position As Double)
        Try
            _selectedItemsPosition.Add(position)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Planilha de Insumos para Identificarem Acordos"
    Public Sub New()
        ' The column descriptions are built once per instance, when it is constructed.
        Me._camposDosInsumos = RetornarColunasDosInsumos()
    End Sub

    Private camposAlteradosTupla As New List(Of (CodigoInsumo As String, CampoAlterado As String, ValorOriginal As String, ValorNovo As String))

    ''' <summary>
    ''' Reads dsInsumosEmAcordo, so it needs a prior successful CarregarEhVerificarTipoDaImportacao;
    ''' if none ran, the field is Nothing and accessing Tables throws.
    ''' </summary>
    Private Function ConverterPlanilhaInsumoAcordoDataSet(usuario As String) As List(Of DTOAcordoCorporativoInsServUF)
        Dim listInsumos As New List(Of DTOAcordoCorporativoInsServUF)
        Dim insumo As DTOAcordoCorporativoInsServUF

        Try
            ' EVENTOS
            Dim countBar = CInt(dsInsumosEmAcordo.Tables(0).Rows.Count / 10)
            ' countBar is a tenth of the row count, rounded by CInt (banker's rounding): 25 rows
            ' gives CInt(2.5) = 2, so an event fires every 2nd row. Below 5 rows it would be 0, so
            ' it is forced to 1 to keep the Mod below from dividing by zero.
            countBar = If(countBar = 0, 1, countBar)
            Dim i As Integer = 1
            EventosAcoesValue.onExecutarAcao("Convertendo planilha...", i, dsInsumosEmAcordo.Tables(0).Rows.Count)

            For Each item In dsInsumosEmAcordo.Tables(0).AsEnumerable()
                ' Ativar evento
                If i Mod countBar = 0 Then
                    EventosAcoesValue.onExecutarAcao("Convertendo planilha...", i, dsInsumosEmAcordo.Tables(0).Rows.Count)
                End If

                ' The importing user goes on every DTO and is later written as Usr_aciuf on insert
                ' or update.
                insumo = New DTOAcordoCorporativoInsServUF With {.Usuario = usuario}

                If Not IsDBNull(item("Codigo")) Then
                    ' DBNull cells become empty strings, so validation sees "" and never a DBNull.
                    insumo.Codigo = Trim(item("Codigo"))
                Else
                    insumo.Codigo = ""
                End If

                If Not IsDBNull(item("Descricao")) Then
                    insumo.Descricao = Trim(item("Descricao"))
                Else
                    insumo.Descricao = ""
                End If

                If Not IsDBNull(item("UF")) Then
                    insumo.UF = Trim(item("UF"))
                Else
                    insumo.UF = ""
                End If

                ' EmAcordo is set only for a non-blank Identificar; otherwise it stays unassigned,
                ' and GravarInsumosParaAcordo tests that with IsNothing to skip the row.
                If Not IsDBNull(item("Identificar")) AndAlso Trim(item("Identificar")) <> "" Then
                    insumo.EmAcordo = Trim(item("Identificar"))
                End If

                listInsumos.Add(insumo)
                i += 1
            Next

            Return listInsumos

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarPlanilhaInsumosParaAcordo(listInsumosAC As List(Of DTOAcordoCorporativoInsServUF), Optional mostrarLinha As Boolean = False) As ResultadoExecucao 'MOSTRAR LINHA DO ERRO
        Dim resultado As New ResultadoExecucao
        Dim importacao As New ImportacaoListaPrecoReferencia
        Dim ger As New GerInsumosGeral
        Dim valor As String
        Dim msgERROGeral As New StringBuilder
        Dim msgERRO As New StringBuilder
        Const ESPACO = "       "
        Dim contador As Integer
        Dim chave As String
        Dim DTOInsumosEmDicionario As New Dictionary(Of String, Integer)

        Try
            ' EVENTOS
            Dim countBar = CInt(listInsumosAC.Count / 10)
            ' Same progress step as in the conversion: never below 1.
            countBar = If(countBar = 0, 1, countBar)
            contador = 1
            EventosAcoesValue.onExecutarAcao("Validando planilha...", contador, listInsumosAC.Count)

            For Each insumo In listInsumosAC
                ' Ativar evento
                If contador Mod countBar = 0 Then
                    EventosAcoesValue.onExecutarAcao("Validando planilha...", contador, listInsumosAC.Count)
                End If

                ' A row whose four fields are all blank is ignored, but contador still advances so
                ' later line numbers keep matching the sheet.
                If (IsDBNull(insumo.Codigo) Or Trim(insumo.Codigo) = "") _
                    AndAlso (IsDBNull(insumo.Descricao) Or Trim(insumo.Descricao) = "") _
                    AndAlso (IsDBNull(insumo.UF) Or Trim(insumo.UF) = "") _
                    AndAlso (IsDBNull(insumo.EmAcordo) Or Trim(insumo.EmAcordo) = "") Then ' Caso as colunas estejam vazias não faz nada

                    contador += 1
                    Continue For

                Else

                    If (IsDBNull(insumo.Codigo)) Then
                        valor = ""
                    Else
                        valor = insumo.Codigo
                    End If

                    ' The code checks run in order: length up to 10, no spaces or special
                    ' characters, registered in the system. Only the first one that fails is
                    ' reported, so the database lookup runs only for a well-formed code.
                    If Not MetodosGerais.CampoValido(valor, 0, 10, False, False, "") Then
                        msgERRO.AppendLine(String.Format("{0}O campo 'Codigo' deve estar preenchido e no padrão correto. Valor informado '{1}'. Deve ter no máximo 10 caracteres.", ESPACO, valor))
                    ElseIf Not MetodosGerais.ValidarCodigo(valor, False, "", False).Sucesso Then
                        msgERRO.AppendLine(String.Format("{0}O campo 'Codigo' não deve conter espaços e/ou caracteres especiais (*, %, ', ª). Valor informado '{1}'.", ESPACO, valor))
                    ElseIf ger.ConsultarInsumosGeralUnidadePadraoPorChaves(valor).RowCount = 0 Then
                        msgERRO.AppendLine(String.Format("{0}O valor '{1}' do campo 'Codigo' não está cadastrado no sistema. Verifique.", ESPACO, valor))
                    End If

                    If (IsDBNull(insumo.UF)) Then
                        valor = ""
                    Else
                        valor = insumo.UF
                    End If
                    ' UF follows the same pattern, with a 5-character limit and a lookup that also
                    ' requires the UF to be active and linked to a nation.
                    If Not MetodosGerais.CampoValido(valor, 0, 5, False, False, "") Then
                        msgERRO.AppendLine(String.Format("{0}O campo 'UF' deve estar preenchido e no padrão correto. Valor informado '{1}'. Deve ter no máximo 5 caracteres.", ESPACO, valor))
                    ElseIf Not MetodosGerais.ValidarCodigo(valor, False, "", True).Sucesso Then
                        msgERRO.AppendLine(String.Format("{0}O campo 'UF' não deve conter espaços e/ou caracteres especiais (*, %, ', ª). Valor informado '{1}'.", ESPACO, valor))
                    ElseIf Not importacao.VerificarSeUFexiste(valor) Then
                        msgERRO.AppendLine(String.Format("{0}O valor '{1}' do campo 'UF' não está cadastrado no sistema ou não está ativo. O código UF deve estar vinculado a nação. Verifique.", ESPACO, valor))
                    Else
                        ' The UF is uppercased only when valid. Because the duplicate key below is
                        ' built afterwards, "sp" and "SP" count as the same pair.
                        insumo.UF = insumo.UF.ToUpper
                    End If

                    If (IsDBNull(insumo.EmAcordo)) Then
                        valor = ""
                    Else
                        valor = insumo.EmAcordo
                    End If
                    ' Identificar must be exactly one character among "0", "1" and "2".
                    If Not MetodosGerais.CampoValido(valor, 0, 1, False, False, "012") Then
                        msgERRO.AppendLine(String.Format("{0}O campo 'Identificar' deve estar preenchido e no padrão correto. Valor informado '{1}'. Deve ter o valor 0 (Não), 1 (Sim) ou 2 (Acordos).", ESPACO, valor))
                    End If

                    If msgERRO.Length = 0 Then
                        chave = String.Format("{0}-{1}", insumo.Codigo, insumo.UF)
                        If DTOInsumosEmDicionario.ContainsKey(chave) Then
                            msgERRO.Append(String.Format("{0}O código do insumo '{1}' e UF '{2}' está repetido.", ESPACO, insumo.Codigo, insumo.UF))
                            If mostrarLinha Then msgERRO.Append(String.Format(" Verifique as linhas '{0}' e '{1}'.", DTOInsumosEmDicionario(chave), contador + 1))
                            msgERRO.AppendLine(" ")
                        Else
                            DTOInsumosEmDicionario.Add(chave, contador + 1)
                        End If
                    End If

                    ' This row's messages are moved under its "Linha: n" header, and msgERRO is
                    ' cleared so the next row starts empty.
                    If msgERRO.Length > 0 Then
                        If mostrarLinha Then msgERROGeral.AppendLine(String.Format("    Linha: {0}", contador + 1))
                        msgERROGeral.Append(msgERRO)
                        msgERROGeral.AppendLine(" ")
                        msgERRO.Clear()
                    End If

                    contador += 1
                End If
            Next

            ' msgERRO is reused as the new buffer so the heading comes before all row messages.
            ' msgERROGeral then points to it.
            If msgERROGeral.Length > 0 Then
                msgERRO.AppendLine("Não foi possível realizar as alterações. Segue os motivos abaixo:")
                msgERRO.AppendLine(" ")
                msgERRO.Append(msgERROGeral.ToString)
                msgERROGeral = msgERRO
            End If

            resultado.Sucesso = (msgERROGeral.Length = 0)
            resultado.Mensagem = msgERROGeral.ToString
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads, in one query, the stored rows for every code|UF pair in the list. For each valid row
    ''' it then filters that loaded set. A missing pair is queued for insert, and an existing pair
    ''' with a different value queues an UPDATE plus comment SQL in comandos; an unchanged value
    ''' does nothing. Inserts are saved before the updates run.
    ''' </summary>
    Public Sub GravarInsumosParaAcordo(listInsumosAC As List(Of DTOAcordoCorporativoInsServUF))
        Dim AcordoCorporativoInsumosUF As New AcordoCorporativoInsumosUF
        Dim AcordoCorporativo_aux As New AcordoCorporativoInsumosUF
        Dim AcordoCorporativoInsumosUFInfo As AcordoCorporativoInsumosUFInfo
        Dim comandos As New ComandosSQLNoQuery

        Try
            'EVENTOS
            EventosAcoesValue.onExecutarAcao("Buscando os dados dos insumos da tabela de acordo corporativo...")

            ' The pairs are sent as one comma-separated string of "code|UF" items, such as
            ' 'A1|SP,B2|RJ', which fn_ListForTable splits into Campo1 and Campo2. Single quotes
            ' are doubled so each value stays inside the literal.
            AcordoCorporativoInsumosUF.LoadFromSqlRepository(String.Format(
                                                                            "SELECT * FROM AcordoCorporativoInsumosUF
                                                INNER JOIN fn_ListForTable('{0}', ',') AS fsft 
                                                    ON fsft.Campo1 = CodIns_aciuf
                                                   AND fsft.Campo2 = UF_aciuf",
                                                                            String.Join(",", (From item In listInsumosAC Select String.Format("{0}|{1}", Replace(item.Codigo, "'", "''"), Replace(item.UF, "'", "''"))).ToList)))
            'EVENTOS
            Dim countBar = CInt(listInsumosAC.Count / 10)
            countBar = If(countBar = 0, 1, countBar)
            Dim i As Integer = 1
            EventosAcoesValue.onExecutarAcao("Gravando dados da importação da planilha de atualização de insumos para acordo corporativo...", i, listInsumosAC.Count)

            ' Importando os dados novos encontrados na planilha
            For Each Insumos As DTOAcordoCorporativoInsServUF In listInsumosAC
                ' After validation, only the all-blank rows reach this skip, since blank code, UF
                ' or Identificar otherwise fail validation. The counter still advances so progress
                ' reaches the total.
                If Trim(Insumos.Codigo) = "" OrElse Trim(Insumos.UF) = "" OrElse IsNothing(Insumos.EmAcordo) Then
                    i += 1
                    Continue For
                Else
                    ' Ativar evento
                    If i Mod countBar = 0 Then
                        EventosAcoesValue.onExecutarAcao("Gravando dados da importação da planilha de atualização de insumos para acordo corporativo...", i, listInsumosAC.Count)
                    End If

                    AcordoCorporativoInsumosUFInfo = New AcordoCorporativoInsumosUFInfo
                    AcordoCorporativoInsumosUFInfo.CodIns_aciuf = Insumos.Codigo
                    AcordoCorporativoInsumosUFInfo.UF_aciuf = Insumos.UF
                    AcordoCorporativoInsumosUFInfo.EmAcordo_aciuf = Insumos.EmAcordo
                    AcordoCorporativoInsumosUFInfo.Data_aciuf = Now()
                    AcordoCorporativoInsumosUFInfo.Usr_aciuf = Insumos.Usuario 'usuario

                    ' Filter narrows the set already loaded, with no new query. RowCount and
                    ' EmAcordo_aciuf then refer to the matching stored row.
                    AcordoCorporativoInsumosUF.Filter = String.Format(
                                                                        "CodIns_aciuf = '{0}' AND UF_aciuf = '{1}'",
                                                                        Replace(AcordoCorporativoInsumosUFInfo.CodIns_aciuf, "'", "''"),
                                                                        Replace(AcordoCorporativoInsumosUFInfo.UF_aciuf, "'", "''")
                                                                    )
                    If AcordoCorporativoInsumosUF.RowCount = 0 Then
                        ' New rows go into a separate collection, so the loaded set used for
                        ' filtering stays untouched during the loop.
                        AcordoCorporativo_aux.AddNew(AcordoCorporativoInsumosUFInfo)

                    Else
                        ' Insumos que já possuíam identificação
                        If AcordoCorporativoInsumosUF.EmAcordo_aciuf <> AcordoCorporativoInsumosUFInfo.EmAcordo_aciuf Then
                            comandos.AdicionarComando(String.Format(
                                            "UPDATE AcordoCorporativoInsumosUF
                                              SET EmAcordo_aciuf = {0},
                                                  Usr_aciuf = '{1}',
	                                              Data_aciuf = GETDATE()
                                              WHERE CodIns_aciuf = '{2}'
                                                AND UF_aciuf = '{3}'",
                                            Convert.ToByte(AcordoCorporativoInsumosUFInfo.EmAcordo_aciuf),
                                            Replace(AcordoCorporativoInsumosUFInfo.Usr_aciuf, "'", "''"),
                                            Replace(AcordoCorporativoInsumosUFInfo.CodIns_aciuf, "'", "''"),
                                            Replace(AcordoCorporativoInsumosUFInfo.UF_aciuf, "'", "''")
                                        ))
                            ' The stored value is passed as the previous one, so the comment
                            ' records the change from the old value to the new one.
                            comandos.AdicionarComando(GerarSQLGravarAnexoAlteracaoInsumoEmAcordoCorporativo(AcordoCorporativoInsumosUFInfo, AcordoCorporativoInsumosUF.EmAcordo_aciuf))
                        End If
                    End If

                    i += 1
                End If
            Next

            'EVENTOS
            EventosAcoesValue.onExecutarAcao("Efetuando inserções no banco de dados para os insumos da planilha...")
            ' Save is skipped when nothing was queued for insert.
            If AcordoCorporativo_aux.RowCount > 0 Then
                AcordoCorporativo_aux.Save()
            End If

            'EVENTOS
            comandos.ExecutarComandos("Efetuando atualizações no banco de dados para os insumos da planilha...")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds SQL text and returns it without running it; the caller adds it to its command batch.
    ''' It inserts an automatic comment under the reference "Insumo &lt;code&gt;" describing the UF
    ''' and the old and new values. It also adds the SQL that updates that reference's attachment
    ''' field. Values other than 1 and 0 are labeled "2 - Acordos".
    ''' </summary>
    Public Function GerarSQLGravarAnexoAlteracaoInsumoEmAcordoCorporativo(insumo As AcordoCorporativoInsumosUFInfo, valorAnterior As Byte) As String
        Dim sqlRtn As New StringBuilder
        Dim msgAnexo As New StringBuilder
        Dim gerAnexo As New GerAnexo
        Try
            msgAnexo.AppendLine("Identificar controle de insumo por acordo corporativo")
            msgAnexo.AppendLine(String.Format("UF: {0}", insumo.UF_aciuf))
            msgAnexo.AppendLine(String.Format("Valor anterior: {0}", If(valorAnterior = 1, "1 - Sim", If(valorAnterior = 0, "0 - Não", "2 - Acordos"))))
            msgAnexo.AppendLine(String.Format("Valor atual: {0}", If(insumo.EmAcordo_aciuf = 1, "1 - Sim", If(insumo.EmAcordo_aciuf = 0, "0 - Não", "2 - Acordos"))))
            msgAnexo.AppendLine("Origem: Atualização em massa de insumos via planilha.")


            Dim codref As String = String.Format("Insumo {0}", insumo.CodIns_aciuf)
            sqlRtn.AppendLine(gerAnexo.GerarSqlInserirComentario(insumo.Usr_aciuf, 0, GerAnexo.TipoComentario.Automatico, codref, msgAnexo.ToString))

            ' Campo principal do Anexo de validação
            sqlRtn.AppendLine(gerAnexo.MontarOuExecutarSqlParaAtualizacaoDoCampoAnexo(GerAnexo.TipoAnexo.Comentario,
                                                                                      codref,
                                                                                      "",
                                                                                      GerAnexo.TipoAtualizacaoAnexo.Adiciona,
                                                                                      False))

            Return sqlRtn.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Importa a identificação por acordo corporativo do(s) Insumo(s) que tem algum lançamento devidamente preenchido na planilha.
    '''     O que pode ser considerado como 'preenchimento' são as 4 colunas da planilha. A menos que todas estas colunas estejam vazias, vem para o sistema e faz o tratamento.</summary>
    ''' <param name="usuario">Usuário que está realizando a ação.</param>
    ''' <returns>Retorna o resultado da validação e da gravação.</returns>
    Public Function GravarImportacaoInsumosParaAcordo(usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim listInsumosAC As List(Of DTOAcordoCorporativoInsServUF)
        Try
            Using ger As New GerPermissoes
                ' Requires change rights on ALACORDOUF. Without them, the permission message is
                ' returned and nothing is read or written.
                Dim valid As Comp.Seguranca.ValidadePermissao = ger.UsuarioPossuiPermissao(usuario, "ALACORDOUF", EnumPermissaoUAU.Alteracao)
                If Not valid.TemPermissao Then
                    resultado.Mensagem = valid.MensValidacao.ToString
                    Return resultado
                End If
            End Using

            ' Retorna uma lista com Insumos informados na Planilha
            listInsumosAC = ConverterPlanilhaInsumoAcordoDataSet(usuario)

            ' Validation runs with line numbers on. Any error returns its message before
            ' GravarInsumosParaAcordo, so the database is written only when every row is valid.
            resultado = ValidarPlanilhaInsumosParaAcordo(listInsumosAC, True)
            If Not resultado.Sucesso Then Return resultado

            GravarInsumosParaAcordo(listInsumosAC)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Holds the loaded sheet between CarregarEhVerificarTipoDaImportacao and
    ''' GravarImportacaoInsumosParaAcordo. It is assigned only when the column check passes.
    ''' </summary>
    Dim dsInsumosEmAcordo As DataSet

    ''' <summary>
    '''     Carrega a planilha para validar se é um arquivo de importação idêntico ao de identificação por acordo corporativo</summary>
    ''' <param name="caminho">Caminho Completo com local e nome do arquivo.</param>
    ''' <returns> Caso Identifique Retorna Enumerador ( EnumTipoModelo ) Com o Nome Correspondente ao Modelo Correto, 
    ''' e Caso não a planilha como Planilha de Insumos Normal.</returns>
    Public Function CarregarEhVerificarTipoDaImportacao(caminho As String)
        Dim ger As New GerPlanejamento
        Dim ArquivoExcel As New ArquivoExcel

        Try
            Dim rstExterno As UAUADODB.Recordset = ger.CarregarRsExcelSemDriverEx(caminho, "", "*", "", 1, "", 0, False, False)
            Dim listColunasModeloIdentifica As New List(Of String)
            listColunasModeloIdentifica.Add("Codigo")
            listColunasModeloIdentifica.Add("Descricao")
            listColunasModeloIdentifica.Add("UF")
            listColunasModeloIdentifica.Add("Identificar")

            ' The data is kept only when all four header names are found. Any other workbook is
            ' reported as the ordinary supply spreadsheet.
            If ArquivoExcel.ValidarColunas(rstExterno, listColunasModeloIdentifica, False).Sucesso Then
                dsInsumosEmAcordo = MetodosGerais.ConverterRecordSetToDataSet(rstExterno)
                Return EnumTipoModelo.planilhaIdentificaAcordo
            Else
                Return EnumTipoModelo.planilhaInsumos
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Writes the template with the same four column names the loader checks, each with its
    ''' description. rsDados supplies the rows to fill in.
    ''' </summary>
    Public Function GerarModeloIdentifica(path As String, rsDados As UAUADODB.Recordset) As ResultadoExecucao
        Dim listDescricoes As New List(Of String)
        Dim msgPadraoPadrao As String

        Dim ArquivoExcel As New ArquivoExcel
        Try
            msgPadraoPadrao = "InsumosAcordo"
            Dim listColunas As New StringBuilder
            listColunas.Append("Codigo,Descricao,UF,Identificar")


            listDescricoes.Add("Código do insumo.")
            listDescricoes.Add("Descrição do insumo.")
            listDescricoes.Add("UF do acordo corporativo.")
            listDescricoes.Add("Identificar se é controlado por acordos corporativos. Sendo 0 (Não), 1 (Sim) ou 2 (Acordos).")


            Return ArquivoExcel.GerarModeloSemDependenciaExcel(path, msgPadraoPadrao, listColunas.ToString, listDescricoes, rsDados, Nothing, Nothing, Nothing, Nothing, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Colunas da Planilha"
    ''' <summary>
    ''' Describes one spreadsheet column by name, column, size and field type. NomeAnterior is not
    ''' set by the constructor, so it starts as Nothing.
    ''' </summary>
    Public Class CampoInsumo
        Public Property Nome As String
        Public Property Coluna As String
        Public Property Tamanho As Integer
        Public Property TipoColuna As UAU.Comp.Enumeradores.TipoDoCampo
        Public Property NomeAnterior As String

        Sub New(nome As String, coluna As String, tam As Integer, tipo As Comp.Enumeradores.TipoDoCampo)
            Me.Nome = nome
            Me.Coluna = coluna
            Me.Tamanho = tam
            Me.TipoColuna = tipo
        End Sub

    End Class
#End Region

#Region "Propriedades"
    '####################################

    Private colunasInsumosSGQ As String = "controlar_ins, crite_ins, especi_ins, iden_ins, orienta_ins, obs_ins, verifi_ins"

    Private _tabTempInsumosGeral As String
    Private _dtInserirInsumosGeral As New DataTable
    Private _dtAlterarInsumosGeral As New DataTable
    Private _pendingRowsGeral As New List(Of DataRow)

    Private _tabTempInsumosSGQ As String
    Private _dtInserirInsumosSGQ As New DataTable
    Private _dtAlterarInsumosSGQ As New DataTable

    '####################################
#End Region

#Region "CachesDTOs"

    Private composicoesExistentes As HashSet(Of String)
    Private insumosExistentes As HashSet(Of String)
    Private usuariosExistentes As Dictionary(Of String, UsuariosInfo)
    Private unidadesExistentes As Dictionary(Of String, UnidadeInfo)
    Private categoriasDeInsumosExistentes As Dictionary(Of String, CategoriasDeInsumoInfo)

    Private CacheSubGrupo As New Dictionary(Of String, Boolean)
    Private CacheMarcaModelo As New Dictionary(Of String, String)
    Private CacheDepreciacao As New Dictionary(Of String, String)
    Private CacheGrupoInsumos As New Dictionary(Of String, String)
    Private CacheNCM As New Dictionary(Of String, Integer)
    Private CacheCAP As New Dictionary(Of String, Tuple(Of Integer, String))
    Private CacheTipoVenc As New Dictionary(Of String, String)
    Private CacheFreqCompra As New Dictionary(Of String, Boolean)

#End Region

End Class

#Region "Eventos"

Namespace Eventos

    ''' <summary>
    ''' Signature of the progress callback: a message, the current position and the maximum, in the
    ''' same order as the values passed to onExecutarAcao.
    ''' </summary>
    Public Delegate Sub Executando(ByVal executando As String, actual As Integer, max As Integer)

End Namespace

#End Region
