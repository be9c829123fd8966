' Validates and performs inserts and deletes for two kinds of records: catalog items in
' ItensDeEstrutura, and structures in Estruturas, whose rows are keyed by structure code and a
' dotted sequence such as "1.2.3". Most write methods first call their matching Validacoes method
' and return its ResultadoExecucao unchanged when Sucesso is false; InserirEstrutura is the
' exception and writes directly. A structure starts as a header row with sequence "0" made by
' InserirEstrutura, and InserirItemNaEstrutura then adds rows that repeat the header's
' description. ConsultarEstruturaPorCodigo is the shared lookup used by the validations, inserts
' and deletes. No state is shared between calls, because each method builds its own repository
' objects.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
''' <summary>
''' ComClass makes Visual Basic generate COM interfaces for the public members, so these methods can
''' also be called from COM clients.
''' </summary>
<ComClass()>
Public Class GerEstrutura : Implements IDisposable

#Region "Métodos Públicos"
    ''' <summary>
    ''' Validações para inserir um item de estrutura de contrato
    ''' </summary>
    ''' <param name="codigo">Código do item</param>
    ''' <param name="descricao">Descrição do item</param>
    ''' <returns></returns>
    Public Function ValidacoesInserirItemDeEstrutura(codigo As String, descricao As String) As UAU.Comp.ResultadoExecucao

        Dim uauerRetorno As New UAU.Comp.ResultadoExecucao
        Dim uiuItem As New UAU.Repositorio.ItensDeEstrutura

        Try

            uauerRetorno.Sucesso = True

            ' The result object is replaced by the one from ValidarCodigo, so a failing code check
            ' returns that method's own message and Sucesso.
            uauerRetorno = MetodosGerais.ValidarCodigo(codigo, False, "", True)

            If Not uauerRetorno.Sucesso Then
                Return uauerRetorno
            End If

            ' The description is rejected when TrocarCaracteresEspeciais would change it, meaning
            ' it holds a character that method replaces. The message lists the characters meant.
            If descricao <> UAU.Comp.MetodosGerais.TrocarCaracteresEspeciais(descricao) Then
                uauerRetorno.Sucesso = False
                uauerRetorno.Mensagem = "A descrição do item de estrutura não deve conter os caracteres ("""",' ou |)"
                Return uauerRetorno
            End If

            ' The primary key is the item code, so any loaded row means the code is already in
            ' use.
            uiuItem.LoadByPrimaryKey(codigo)

            If uiuItem.RowCount > 0 Then
                uauerRetorno.Sucesso = False
                ' The message shows the stored record, not the input, joined as code and
                ' description, for example "A1 - Concreto".
                uauerRetorno.Mensagem = String.Format("O item de estrutura {0} já encontra-se cadastrado. Verifique o código informado!", uiuItem.Codigo_cger & " - " & uiuItem.Desc_cger)
            End If

            ' When no duplicate is found, Sucesso stays as ValidarCodigo left it.
            Return uauerRetorno

        Catch ex As Exception
            ' Throw rethrows the same exception with its stack trace intact. The Try blocks in
            ' this class add no handling of their own.
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Validações para inserir um item de estrutura de contrato
    ''' </summary>
    ''' <param name="Descricao">Descrição do item</param>
    ''' <returns></returns>
    Public Function ValidarInserirEstrutura(descricao As String) As UAU.Comp.ResultadoExecucao

        Dim uauerRetorno As New UAU.Comp.ResultadoExecucao
        Dim uiuItem As New UAU.Repositorio.ItensDeEstrutura

        Try

            ' Only the description is checked. Structure codes are generated by GerNumControl in
            ' InserirEstrutura, and InserirEstrutura does not call this validation itself.
            If descricao <> UAU.Comp.MetodosGerais.TrocarCaracteresEspeciais(descricao) Then
                uauerRetorno.Sucesso = False
                uauerRetorno.Mensagem = "A descrição da estrutura não deve conter os caracteres ("""",' ou |)"
                Return uauerRetorno
            End If

            uauerRetorno.Sucesso = True
            Return uauerRetorno

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Valida dados para inserir um item na estrutura de acordo com código da sequência informada
    ''' </summary>
    ''' <param name="codEstrutura">Código da estrutura</param>
    ''' <param name="sequencia">Código da sequência</param>
    ''' <param name="tipo">Tipo do item: 0-ITEM 1-QUEBRA</param>
    ''' <param name="codItem">Código do item de estrutura</param>
    ''' <returns></returns>
    Public Function ValidacoesInserirItemNaEstrutura(codEstrutura As Integer, sequencia As String, tipo As Byte, codItem As String) As UAU.Comp.ResultadoExecucao

        Dim uauerRetorno As New UAU.Comp.ResultadoExecucao
        Dim uiuItem As New UAU.Repositorio.ItensDeEstrutura
        Dim uiuEstrutura As New UAU.Repositorio.Estruturas
        Dim bNivel As Byte
        Dim strTemp As String

        Try
            ' Sucesso starts true and each failed check below sets it false without returning.
            ' This lets the structure, sequence and item errors be gathered into one result.
            uauerRetorno.Sucesso = True

            'ao ser inserido o primeiro item da estrutura nao existirá o dataset retornado 
            If ConsultarEstruturaPorCodigo(codEstrutura).RowCount = 0 Then
                ' The structure must already have at least one row, normally the header with
                ' sequence "0" written by InserirEstrutura.
                uauerRetorno.AddMensagem("Estrutura não cadastrada. Verifique o código informado!")
                uauerRetorno.Sucesso = False
            End If

            ' An empty string is appended after each message, which leaves a blank line between
            ' the collected errors.
            If String.IsNullOrEmpty(sequencia) Then
                uauerRetorno.AddMensagem("O número de sequência não pode ser vazio.")
                uauerRetorno.AddMensagem("")
                uauerRetorno.Sucesso = False
            ElseIf sequencia.Trim() = "0" Then
                uauerRetorno.AddMensagem("O número de sequência não pode ser igual a zero.")
                uauerRetorno.AddMensagem("")
                uauerRetorno.Sucesso = False
            ElseIf Not IsNumeric(Trim(Replace(sequencia, ".", ""))) Then
                uauerRetorno.AddMensagem("Sequência inválida.")
                uauerRetorno.AddMensagem("")
                uauerRetorno.Sucesso = False
            End If

            If String.IsNullOrEmpty(codItem) Then
                uauerRetorno.AddMensagem("O código do item da estrutura deve ser informado.")
                uauerRetorno.AddMensagem("")
                uauerRetorno.Sucesso = False
            Else
                ' The code is only looked up when it is given. An AtInat_cger of 1 marks the item
                ' inactive, and InserirItemDeEstrutura writes 0 for new items.
                uiuItem.LoadByPrimaryKey(codItem)
                If uiuItem.RowCount = 0 Then
                    uauerRetorno.AddMensagem(String.Format("Item de estrutura não cadastrado. Verifique o código informado <{0}>!", codItem))
                    uauerRetorno.AddMensagem("")
                    uauerRetorno.Sucesso = False
                ElseIf uiuItem.AtInat_cger = 1 Then
                    uauerRetorno.AddMensagem("O item de estrutura está inativo.")
                    uauerRetorno.AddMensagem("")
                    uauerRetorno.Sucesso = False
                End If
            End If

            ' Every input error found above is returned together, before any lookups based on the
            ' sequence hierarchy are run.
            If Not uauerRetorno.Sucesso Then
                Return uauerRetorno
            End If

            '11.1.1 Regra adicionada para permitir inserir somente um nível superior e um nível inferior.
            'Não permitir o cadastro abaixo de uma linha de total. ***************************************************************
            If InStr(1, sequencia, ".") > 0 Then
                ' LastIndexOf is zero-based and Mid is one-based, so Mid(sequencia, 1, bNivel)
                ' keeps exactly the text before the last dot. For example, "1.2.3" gives index 3
                ' and Mid returns "1.2", the parent. If the last dot sits past index 255, CByte
                ' throws OverflowException.
                bNivel = CByte(sequencia.LastIndexOf("."))

                strTemp = Mid(sequencia, 1, bNivel)

                ' The parent sequence must exist in the same structure. A top-level sequence such
                ' as "1" has no dot and skips this check.
                uiuEstrutura = ConsultarEstruturaPorCodigo(codEstrutura, , strTemp)

                If uiuEstrutura.RowCount = 0 Then
                    uauerRetorno.AddMensagem("A sequência informada está incorreta.")
                    uauerRetorno.Sucesso = False
                    Return uauerRetorno
                Else
                    ' Tipo_Est 1 is a break row (QUEBRA in the parameter docs), and rows may not
                    ' be nested under it.
                    If uiuEstrutura.Tipo_Est = 1 Then
                        uauerRetorno.AddMensagem("Não é permitido inserir níveis para uma quebra!")
                        uauerRetorno.Sucesso = False
                        Return uauerRetorno
                    End If
                End If
            End If

            ' The exact sequence is looked up to reject a duplicate position within this
            ' structure.
            uiuEstrutura = ConsultarEstruturaPorCodigo(codEstrutura, , sequencia)

            'verifica se já existe estrutura salva com esta mesma sequência
            If uiuEstrutura.RowCount > 0 Then
                uauerRetorno.AddMensagem(String.Format("Já existe estrutura cadastrada com a sequência <{0}>.", sequencia))
                uauerRetorno.Sucesso = False
                Return uauerRetorno
            End If

            uauerRetorno.Sucesso = True

            Return uauerRetorno

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Validações para exluir um item de estrutura
    ''' </summary>
    ''' <param name="codigo">Código do item</param>
    ''' <returns></returns>
    Public Function ValidacoesExcluirItemDeEstrutura(codigo As String) As UAU.Comp.ResultadoExecucao

        Dim sbMensagem As New Text.StringBuilder
        Dim uauerRetorno As New UAU.Comp.ResultadoExecucao
        Dim uiuItem As New UAU.Repositorio.ItensDeEstrutura

        Try
            ' If the item is not found, the method returns without setting Sucesso, so the caller
            ' sees whatever value a new ResultadoExecucao holds.
            uiuItem.LoadByPrimaryKey(codigo)

            If uiuItem.RowCount = 0 Then
                uauerRetorno.AddMensagem("O item de estrutura não está cadastrado.")
                Return uauerRetorno
            End If

            ' From here Sucesso starts true, and each usage check below sets it false but keeps
            ' going. The result therefore lists every place the item is used.
            uauerRetorno.Sucesso = True

            ' STUFF over FOR XML PATH('') joins each structure that uses the item, as "code -
            ' description", into one string in a single row. Single quotes in the code are doubled
            ' so the value fits in the SQL literal.
            uiuItem.loadDefaultView(String.Format(" SELECT STUFF((SELECT ', ' + Estrutura AS [text()]
                                                              FROM (SELECT CAST(CodEstru_Est AS VARCHAR) + ' - ' + Descricao_Est AS Estrutura
                                                                      FROM Estruturas
                                                                     WHERE CodItem_Est = '{0}'
                                                                  GROUP BY CodEstru_Est, Descricao_Est) AS TabEst
                                                                  FOR XML PATH('')
                                                            ),
                                                            1,
                                                            1,
                                                            ''
                                                ) AS Estruturas ", Replace(codigo, "'", "''")))

            ' Appending "" turns a null column into an empty string. A null here means no
            ' structure uses the item.
            If uiuItem.GetColumn("Estruturas") & "" <> "" Then
                uauerRetorno.AddMensagem("O item de estrutura não pode ser excluído, pois já está sendo utilizado em estrutura.")
                uauerRetorno.AddMensagem(String.Format("Estrutura(s): {0}.", uiuItem.GetColumn("Estruturas")))
                uauerRetorno.AddMensagem("")
                uauerRetorno.Sucesso = False
            End If

            ' This query returns one row per company. It lists, comma-joined, the contracts in
            ' EstruturaContrato and the contract addenda in AditivoEstruturaContrato that use the
            ' item. The WHERE clause keeps only companies with at least one of them, and both
            ' placeholders get the same escaped code.
            uiuItem.loadDefaultView(String.Format("SELECT Codigo_emp, Desc_emp, Contratos, ContratosAditivo
                                               FROM Empresas
                                        OUTER APPLY(SELECT STUFF((SELECT ',' + CAST(Contrato_est AS VARCHAR(8)) AS [text()]
                                                                    FROM (SELECT ec.Contrato_est
                                                                            FROM EstruturaContrato AS ec
                                                                           WHERE ec.Empresa_est = Codigo_emp
                                                                             AND CodItem_est = '{0}'
                                                                        GROUP BY ec.Contrato_est) AS TabCont
                                                                  FOR XML PATH('')
                                                            ),
                                                            1,
                                                            1,
                                                            ''
                                                ) AS Contratos) as TabCont
                                        OUTER APPLY(SELECT STUFF((SELECT ',' + CAST(Contrato_AdEst AS VARCHAR(8)) AS [text()]
                                                                    FROM (SELECT Contrato_AdEst
                                                                            FROM AditivoEstruturaContrato AS aec
                                                                           WHERE aec.Empresa_AdEst = Codigo_emp
                                                                             AND CodItem_AdEst = '{1}'  
                                                                        GROUP BY aec.Contrato_AdEst) AS TabContAditivo
                                                                  FOR XML PATH('')
                                                        ),
                                                        1,
                                                        1,
                                                        ''
                                            ) AS ContratosAditivo) AS TabAditivoCont
                                              WHERE Contratos IS NOT NULL OR ContratosAditivo IS NOT NULL ", Replace(codigo, "'", "''"), Replace(codigo, "'", "''")))

            ' The loop walks the loaded rows with MoveNext until EOF, adding a block of messages
            ' per company for contracts and another for addenda.
            If uiuItem.RowCount > 0 Then
                Do While Not uiuItem.DefaultView.EOF
                    If uiuItem.GetColumn("Contratos") & "" <> "" Then
                        uauerRetorno.AddMensagem("O item de estrutura não pode ser excluído, pois já está sendo utilizado em estrutura de contrato.")
                        uauerRetorno.AddMensagem(String.Format("Empresa: {0}", uiuItem.GetColumn("Codigo_emp") & " -  " & uiuItem.GetColumn("Desc_emp")))
                        uauerRetorno.AddMensagem(String.Format("Contrato(s): {0}", uiuItem.GetColumn("Contratos")))
                        uauerRetorno.AddMensagem("")
                    End If

                    If uiuItem.GetColumn("ContratosAditivo") & "" <> "" Then
                        uauerRetorno.AddMensagem("O item de estrutura não pode ser excluído, pois já está sendo utilizado em estrutura de aditivo de contrato.")
                        uauerRetorno.AddMensagem(String.Format("Empresa: {0}", uiuItem.GetColumn("Codigo_emp") & " -  " & uiuItem.GetColumn("Desc_emp")))
                        uauerRetorno.AddMensagem(String.Format("Contrato(s): {0}", uiuItem.GetColumn("ContratosAditivo")))
                        uauerRetorno.AddMensagem("")
                    End If

                    uiuItem.MoveNext()
                Loop

                uauerRetorno.Sucesso = False
            End If

            ' This query returns one row per work (Obras joined to Empresas). It lists the budgets
            ' in EstruturaOrca that use the item and the first match among three planned-total
            ' tables. Tipo is '' for EstruturaPlanTotal, 'GESTÃO' for EstruturaPlanTotalGe and
            ' 'EXECUTADO' for EstruturaPlanTotalExe. The union's column is named CodItem_ept
            ' whatever table the row came from.
            uiuItem.loadDefaultView(String.Format(" SELECT Codigo_emp, Desc_emp, cod_obr, descr_obr, Orcamentos, CodItem_ept, Tipo
                                                FROM Obras
                                          INNER JOIN Empresas
                                                  ON Empresas.Codigo_emp = Obras.Empresa_obr
                                        OUTER APPLY(SELECT STUFF((SELECT ',' + CAST(NumOrca_eo AS VARCHAR(8)) AS [text()]
                                                                    FROM (SELECT NumOrca_eo
                                                                            FROM EstruturaOrca
                                                                           WHERE Empresa_eo = Empresa_obr
                                                                             AND Obra_eo = cod_obr
                                                                             AND CodItem_eo = '{0}'
                                                                          GROUP BY NumOrca_eo) AS TabCont
                                                                    FOR XML PATH('')
                                                                ),
                                                                1,
                                                                1,
                                                                ''
                                                    ) AS Orcamentos) as TabOrca
                                                OUTER APPLY(SELECT TOP 1 * FROM
                                                               (SELECT CodItem_ept, '' as Tipo 
                                                              FROM EstruturaPlanTotal
                                                             WHERE Empresa_ept = Empresa_obr
                                                               AND Obra_ept = cod_obr
                                                               AND CodItem_ept = '{1}'
                                                             UNION 
                                                            SELECT CodItem_eptg, 'GESTÃO' as Tipo 
                                                              FROM EstruturaPlanTotalGe
                                                             WHERE Empresa_eptg = Empresa_obr
                                                               AND Obra_eptg = cod_obr
                                                               AND CodItem_eptg = '{2}'
                                                              UNION  
                                                            SELECT CodItem_epte, 'EXECUTADO' as Tipo 
                                                              FROM EstruturaPlanTotalExe
                                                             WHERE Empresa_epte = Empresa_obr
                                                               AND Obra_epte = cod_obr
                                                               AND CodItem_epte = '{3}') AS TabServ) AS TabServ
                                                             WHERE Orcamentos IS NOT NULL OR CodItem_ept IS NOT NULL ", Replace(codigo, "'", "''"), Replace(codigo, "'", "''"), Replace(codigo, "'", "''"), Replace(codigo, "'", "''")))

            ' Each work adds a budget block, a planned-structure block, or both.
            If uiuItem.RowCount > 0 Then
                Do While Not uiuItem.DefaultView.EOF
                    If uiuItem.GetColumn("Orcamentos") & "" <> "" Then
                        uauerRetorno.AddMensagem("O item de estrutura não pode ser excluído, pois já está sendo utilizado em estrutura de orçamento.")
                        uauerRetorno.AddMensagem(String.Format("Empresa: {0}", uiuItem.GetColumn("Codigo_emp") & " -  " & uiuItem.GetColumn("Desc_emp")))
                        uauerRetorno.AddMensagem(String.Format("Obra: {0}", uiuItem.GetColumn("cod_obr") & " -  " & uiuItem.GetColumn("descr_obr")))
                        uauerRetorno.AddMensagem(String.Format("Orçamento(s): {0}", uiuItem.GetColumn("Orcamentos")))
                        uauerRetorno.AddMensagem("")
                    End If

                    If uiuItem.GetColumn("CodItem_ept") & "" <> "" Then
                        uauerRetorno.AddMensagem("O item de estrutura não pode ser excluído, pois já está sendo utilizado em estrutura planejada.")
                        uauerRetorno.AddMensagem(String.Format("Empresa: {0}", uiuItem.GetColumn("Codigo_emp") & " -  " & uiuItem.GetColumn("Desc_emp")))
                        uauerRetorno.AddMensagem(String.Format("Obra: {0}", uiuItem.GetColumn("cod_obr") & " -  " & uiuItem.GetColumn("descr_obr")))
                        ' Tipo is printed only for the two non-empty labels, so matches from
                        ' EstruturaPlanTotal show no type line.
                        If uiuItem.GetColumn("Tipo") & "" <> "" Then
                            uauerRetorno.AddMensagem(String.Format("Tipo: {0}", uiuItem.GetColumn("Tipo")))
                        End If
                        uauerRetorno.AddMensagem("")
                    End If

                    uiuItem.MoveNext()
                Loop

                uauerRetorno.Sucesso = False
            End If

            ' Sucesso is true here only if none of the three usage queries found anything.
            Return uauerRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Insere dados de um item de uma determinada estrutura
    ''' </summary>
    ''' <param name="codigo"></param>
    ''' <param name="descricao"></param>
    ''' <returns></returns>
    Public Function InserirItemDeEstrutura(codigo As String, descricao As String) As UAU.Comp.ResultadoExecucao

        Dim uauerRetorno As New UAU.Comp.ResultadoExecucao
        Dim uiuItem As New UAU.Repositorio.ItensDeEstrutura

        Try

            ' All checks, including the duplicate-code check, run before anything is written. A
            ' failure is returned with its message as is.
            uauerRetorno = ValidacoesInserirItemDeEstrutura(codigo, descricao)

            If Not uauerRetorno.Sucesso Then
                Return uauerRetorno
            End If

            With uiuItem
                ' The description is trimmed only when stored, after validation ran on the
                ' untrimmed text. New items are written with AtInat_cger 0, which
                ' ValidacoesInserirItemNaEstrutura treats as active.
                .Insert(New UAU.Repositorio.ItensDeEstruturaInfo With {.Codigo_cger = codigo,
                                                                       .Desc_cger = descricao.Trim,
                                                                       .AtInat_cger = 0})
            End With

            uauerRetorno.Sucesso = True
            Return uauerRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Insere dados de uma determinada estrutura
    ''' </summary>
    ''' <param name="Descricao">Descrição da estrutura</param>
    ''' <returns></returns>
    Public Function InserirEstrutura(descricao As String) As Integer
        Dim uigcNumControl As New UAU.Comp.GerNumControl, codEstrutura As Integer, uiuEstrutura As New UAU.Repositorio.Estruturas

        Try

            ' GeraNumControl returns the next control number for the "ESTRUTURAS" key, and CInt
            ' turns it into the new structure code.
            codEstrutura = CInt(uigcNumControl.GeraNumControl("ESTRUTURAS", 0))

            ' This writes the header row with sequence "0", tipo 0 and no item code.
            ' ValidacoesInserirItemNaEstrutura later needs this row to accept items, and
            ' ExcluirEstrutura deletes the whole structure by this sequence.
            uiuEstrutura.Insert(New UAU.Repositorio.EstruturasInfo With {.CodEstru_Est = codEstrutura,
                                                                         .Descricao_Est = descricao,
                                                                         .Sequencia_Est = CStr(0),
                                                                         .Tipo_Est = 0})

            ' The new code is returned instead of a ResultadoExecucao, and any failure reaches the
            ' caller as an exception.
            Return codEstrutura

        Catch ex As Exception
            Throw

        End Try
    End Function


    ''' <summary>
    ''' Insere dados de um item em um determinado item de estrutura
    ''' </summary>
    ''' <param name="codEstrutura">Código da estrutura</param>
    ''' <param name="sequencia">Código único de um item de estrutura</param>
    ''' <param name="tipo">Tipo do item: 0-ITEM 1-QUEBRA</param>
    ''' <param name="codItem">Código do item de estrutura de obra</param>
    ''' <returns></returns>
    Public Function InserirItemNaEstrutura(codEstrutura As Integer, sequencia As String, tipo As Byte, codItem As String) As UAU.Comp.ResultadoExecucao

        Dim uauerRetorno As New UAU.Comp.ResultadoExecucao
        Dim uiuEstrutura As New UAU.Repositorio.Estruturas

        Try

            ' Validation checks that the structure exists, that the sequence is well formed and
            ' unused, that its parent is not a break, and that the item is active.
            uauerRetorno = ValidacoesInserirItemNaEstrutura(codEstrutura, sequencia, tipo, codItem)

            If Not uauerRetorno.Sucesso Then
                Return uauerRetorno
            End If

            ' Every row of the structure is loaded only to read Descricao_Est from the current
            ' row, so each new row repeats the structure's description.
            uiuEstrutura = ConsultarEstruturaPorCodigo(codEstrutura)

            ' When the structure has no rows, nothing is inserted and the validation's result is
            ' returned.
            If uiuEstrutura.RowCount > 0 Then
                uiuEstrutura.Insert(New UAU.Repositorio.EstruturasInfo With {.CodEstru_Est = codEstrutura,
                                                                             .Descricao_Est = uiuEstrutura.Descricao_Est,
                                                                             .Sequencia_Est = sequencia,
                                                                             .CodItem_Est = codItem,
                                                                             .Tipo_Est = tipo})
                uauerRetorno.Sucesso = True
            End If

            Return uauerRetorno

        Catch ex As Exception
            Throw

        End Try
    End Function


    ''' <summary>
    ''' Exeque dados de um determinado item de estruutura
    ''' </summary>
    ''' <param name="codigo">Código do item de estruutura</param>
    ''' <returns></returns>
    Public Function ExcluirItemDeEstrutura(codigo As String) As UAU.Comp.ResultadoExecucao

        Dim uauerRetorno As New UAU.Comp.ResultadoExecucao
        Dim uiuItem As New UAU.Repositorio.ItensDeEstrutura

        Try

            uauerRetorno = ValidacoesExcluirItemDeEstrutura(codigo)

            If Not uauerRetorno.Sucesso Then
                Return uauerRetorno
            End If

            With uiuItem

                ' The code is the only filter, so the delete removes the row whose code matches.
                .Where.Codigo_cger.Value = codigo

                ' DeleteFromQuery runs a delete built from the Where parameters that have been
                ' set, joined with AND.
                .Query.DeleteFromQuery("AND")

            End With

            uauerRetorno.Sucesso = True
            Return uauerRetorno

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Exclui uma estrutura
    ''' </summary>
    ''' <param name="codEstrutura">Código da estrutura</param>
    ''' <param name="sequencia">Código de sequencia</param>
    ''' <returns></returns>
    Public Function ExcluirEstrutura(codEstrutura As Integer, sequencia As String) As UAU.Comp.ResultadoExecucao

        Dim uauerRetorno As New UAU.Comp.ResultadoExecucao
        Dim uiuEstrutura As New UAU.Repositorio.Estruturas

        Try
            ' The exact row must exist, so sequence "0" needs the header row. A missing row
            ' returns without setting Sucesso.
            If ConsultarEstruturaPorCodigo(codEstrutura, , sequencia).RowCount = 0 Then
                uauerRetorno.AddMensagem("Estrutura não cadastrada. Verifique os dados informados!")
                Return uauerRetorno
            End If

            With uiuEstrutura

                .Where.CodEstru_Est.Value = codEstrutura

                ' With "0", every row of the structure is deleted, including the header. Any other
                ' sequence is deleted with the rows under it, so "1.2" also removes "1.2.1" and
                ' "1.2.2", but "1" leaves "10".
                If sequencia <> "0" Then
                    ' The first delete removes the exact sequence.
                    .Where.Sequencia_Est.Value = sequencia
                    .Query.DeleteFromQuery("AND")
                    ' The same Where object is then reused, changing only the sequence parameter
                    ' to a prefix match on the sequence plus a dot.
                    .Where.Sequencia_Est.Operator = WhereParameter.Operand.BeginsLike
                    .Where.Sequencia_Est.Value = sequencia & ".%"
                End If

                ' For "0" this is the only delete and it filters by code alone. For other
                ' sequences it removes the descendants.
                .Query.DeleteFromQuery("AND")
            End With

            uauerRetorno.Sucesso = True
            Return uauerRetorno

        Catch ex As Exception
            Throw

        End Try
    End Function


    ''' <summary>
    ''' Consulta uma determinada estrutura
    ''' </summary>
    ''' <param name="codEstrutura">Código da estrutura</param>
    ''' <param name="tipo">Tipo do item <see cref="Globais.Tipo4"/></param>
    ''' <param name="sequencia">Sequência de um item de estrutura de obra</param>
    ''' <returns></returns>
    Public Function ConsultarEstruturaPorCodigo(codEstrutura As Integer, Optional tipo As Integer = -1, Optional sequencia As String = "") As UAU.Repositorio.Estruturas
        Dim uiuEstrutura As New UAU.Repositorio.Estruturas

        Try

            With uiuEstrutura

                ' The structure code is always applied, and the other filters are added only when
                ' given.
                .Where.CodEstru_Est.Value = codEstrutura

                ' A tipo of -1 means no type filter.
                If tipo <> -1 Then
                    .Where.Tipo_Est.Value = tipo
                End If

                ' An empty or missing sequence means no sequence filter, so all rows of the
                ' structure are loaded.
                If Not String.IsNullOrEmpty(sequencia) Then
                    .Where.Sequencia_Est.Value = sequencia
                End If

                ' Load joins the filters that were set with AND.
                .Query.Load("AND")

            End With

            ' The loaded repository is returned, and callers read RowCount and the fields of the
            ' current row, such as Tipo_Est and Descricao_Est.
            Return uiuEstrutura

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' The class holds no fields, and every repository object is local to its method, so Dispose
    ''' only suppresses finalization.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
