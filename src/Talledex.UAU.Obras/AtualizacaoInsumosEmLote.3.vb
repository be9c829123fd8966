' Reads a spreadsheet of insumo records and prepares them for a bulk update. GravarInsumosGeral
' checks the user's permission, loads the sheet into a recordset and checks its columns against
' _camposDosInsumos. It then has MontarListaModeloInsumosGeral turn the rows into
' InsumosGeralModelo objects in the shared field listInsumosGeralModelo, and passes that list to
' the list-taking overload of GravarInsumosGeral. Each column is found through the NomeOriginal to
' NomeNormalizado mapping and is written only when its Alterar flag allows it. Per-row problems
' collect in the shared buffer mensagemGeral through SetValidationMessage and end up in a
' ResultadoExecucao whose Sucesso is true only when no message remains.
' ValidarDadosInsumosConsiderandoALista runs checks across the finished list, flagging
' inactivation of insumos that carry a substitution code and handing the unit checks to a separate
' validator.
Partial Public Class AtualizacaoInsumosEmLote

    ''' <summary>
    ''' Reads from the current record until EOF and keeps one object per distinct Cod_ins value. The
    ''' first row holding a code fills the general fields, and every row holding that code can add
    ''' unit and substitution entries.
    ''' </summary>
    Private Function MontarListaModeloInsumosGeral(rs As UAUADODB.Recordset, usuario As String) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao

        ' Incremented before each record is read, so the first record is reported as linha 2, the
        ' row below the header row.
        Dim linha As Integer = 1


        Dim index As Integer
        Dim existeCodigoNoModelo As Boolean

        ' Keyed by the Cod_ins cell text with the default comparer, so codes that differ only in
        ' letter case count as different records.
        Dim dicInsumos As New Dictionary(Of String, Comp.InsumosGeralModelo)
        Dim dicionarioColunasExcel As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim dicionarioColunasAlteraValores As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)

        Dim insumoGeral As Comp.InsumosGeralModelo
        Dim unidadesInsumo As Comp.UnidadeInsumo
        Dim composicoesComInsumoSubstituto As Comp.ComposicaoSubstituir


        ' Replaces the empty instance created above and maps each field's NomeOriginal to its
        ' column name in the recordset, ignoring case. ToDictionary throws if two fields share a
        ' NomeOriginal under that comparison.
        dicionarioColunasExcel = _camposDosInsumos.ToDictionary(Function(x) x.NomeOriginal, Function(x) x.NomeNormalizado, StringComparer.OrdinalIgnoreCase)

        ' When a field's Alterar flag is False, its SetValueColumnFromRS call receives False, and
        ' the Unid_ins and CodigoSubstituirComposicao blocks below are skipped entirely.
        dicionarioColunasAlteraValores =
                _camposDosInsumos.ToDictionary(Function(x) x.NomeOriginal,
                                               Function(x) x.Alterar, StringComparer.OrdinalIgnoreCase)

        Try

            ' The list is a class field that GravarInsumosGeral reads afterwards, so it is emptied
            ' before this import adds its rows.
            listInsumosGeralModelo.Clear()

            Do While Not rs.EOF

                linha += 1

                existeCodigoNoModelo = False

                ' Cleared for every row, so each row's message block lists only that row's invalid
                ' columns.
                mensagemGeral.Clear()

                insumoGeral = New Comp.InsumosGeralModelo

                ' The first occurrence of a code registers the fresh object. A repeat sets
                ' existeCodigoNoModelo instead, so the general fields are not written again.
                If Not dicInsumos.ContainsKey(rs.Fields(dicionarioColunasExcel("Cod_ins")).Value.ToString) Then
                    dicInsumos.Add(rs.Fields(dicionarioColunasExcel("Cod_ins")).Value.ToString, insumoGeral)
                Else
                    existeCodigoNoModelo = True
                End If

                ' From here insumoGeral always refers to the object stored for this code, whether
                ' it was just added or came from an earlier row.
                insumoGeral = dicInsumos(rs.Fields(dicionarioColunasExcel("Cod_ins")).Value.ToString)

                ' For a repeated code this finds the position the object got when it was first
                ' appended. For a new code it is -1 until the object is appended below.
                index = listInsumosGeralModelo.IndexOf(insumoGeral)

                'evitando sobreposição dos dados no objeto insumo, mantem somente os dados da primeira aparição do código na tabela
                If Not existeCodigoNoModelo Then

                    ' The code is always written (last argument True), whatever its Alterar flag
                    ' says, because it identifies the record.
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("codigo", rs.Fields(dicionarioColunasExcel("Cod_ins")).Value, True))

                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("descricao", rs.Fields(dicionarioColunasExcel("Descr_ins")).Value.ToString.Trim, dicionarioColunasAlteraValores("Descr_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("preco", rs.Fields(dicionarioColunasExcel("Preco_ins")).Value.ToString.Trim, dicionarioColunasAlteraValores("Preco_ins")))

                    ' Upper-cased and always written, independent of the sheet's contents.
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("usuarioAlteracao", usuario.ToUpper, True))
                    ' The value comes from the field's Alterar flag, not from a cell. CInt(True)
                    ' is -1 in VB, so Math.Abs turns it into 1, and False gives 0.
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("inativarVincUnidPadraoSubstituida", Math.Abs(CInt(dicionarioColunasAlteraValores("inativarVincUnidPadraoSubstituida"))),
                                                                          dicionarioColunasAlteraValores("inativarVincUnidPadraoSubstituida")))

                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("confirmado", rs.Fields(dicionarioColunasExcel("Conf_ins")).Value, dicionarioColunasAlteraValores("Conf_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("categoriaIns", rs.Fields(dicionarioColunasExcel("Categ_ins")).Value, dicionarioColunasAlteraValores("Categ_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("grupo", rs.Fields(dicionarioColunasExcel("Tipo_ins")).Value, dicionarioColunasAlteraValores("Tipo_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("status", rs.Fields(dicionarioColunasExcel("AtInat_ins")).Value, dicionarioColunasAlteraValores("AtInat_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("NCM", rs.Fields(dicionarioColunasExcel("NCM_Ins")).Value, dicionarioColunasAlteraValores("NCM_Ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("CEST", rs.Fields(dicionarioColunasExcel("CEST_ins")).Value, dicionarioColunasAlteraValores("CEST_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("aplicacao", rs.Fields(dicionarioColunasExcel("NumApi_ins")).Value, dicionarioColunasAlteraValores("NumApi_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("controlarPrecoMeta", rs.Fields(dicionarioColunasExcel("ControlaPrecoMeta_Ins")).Value, dicionarioColunasAlteraValores("ControlaPrecoMeta_Ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("CAP", rs.Fields(dicionarioColunasExcel("Cap_ins")).Value, dicionarioColunasAlteraValores("Cap_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("CAPAplicacao", rs.Fields(dicionarioColunasExcel("CapAplic_Ins")).Value, dicionarioColunasAlteraValores("CapAplic_Ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("CAPEstorno", rs.Fields(dicionarioColunasExcel("CapEstorno_ins")).Value, dicionarioColunasAlteraValores("CapEstorno_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("CAPTransacaoFinanceira", rs.Fields(dicionarioColunasExcel("CapTransacaoFin_ins")).Value, dicionarioColunasAlteraValores("CapTransacaoFin_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("categoriaMovFin", rs.Fields(dicionarioColunasExcel("CategMovFin_ins")).Value, dicionarioColunasAlteraValores("CategMovFin_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("porcQtdeExcedidaEntrega", rs.Fields(dicionarioColunasExcel("PorcTolEntrega_ins")).Value, dicionarioColunasAlteraValores("PorcTolEntrega_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("porcPrecoExcedidoEntrega", rs.Fields(dicionarioColunasExcel("PorcTotPrecoUnit_ins")).Value, dicionarioColunasAlteraValores("PorcTotPrecoUnit_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("porcPrecoReduzidoEntrega", rs.Fields(dicionarioColunasExcel("PorcTotPrecoUnitReducao_ins")).Value, dicionarioColunasAlteraValores("PorcTotPrecoUnitReducao_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("controlaFVM", rs.Fields(dicionarioColunasExcel("Controlar_ins")).Value, dicionarioColunasAlteraValores("Controlar_ins")))

                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("criterioVerificacaoSGQ", rs.Fields(dicionarioColunasExcel("Crite_ins")).Value, dicionarioColunasAlteraValores("Crite_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("especificacaoSGQ", rs.Fields(dicionarioColunasExcel("Especi_ins")).Value, dicionarioColunasAlteraValores("Especi_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("identificacaoSGQ", rs.Fields(dicionarioColunasExcel("Iden_ins")).Value, dicionarioColunasAlteraValores("Iden_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("orientacaoSGQ", rs.Fields(dicionarioColunasExcel("Orienta_ins")).Value, dicionarioColunasAlteraValores("Orienta_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("observacaoSGQ", rs.Fields(dicionarioColunasExcel("Obs_ins")).Value, dicionarioColunasAlteraValores("Obs_ins")))
                    SetValidationMessage(insumoGeral.SetValueColumnFromRS("verificacaoSGQ", rs.Fields(dicionarioColunasExcel("Verifi_ins")).Value, dicionarioColunasAlteraValores("Verifi_ins")))

                    listInsumosGeralModelo.Add(insumoGeral)
                    ' Re-read so the unit and substitution entries below address the object that
                    ' was just appended.
                    index = listInsumosGeralModelo.IndexOf(insumoGeral)

                End If

                'checar as alterações de unidades
                If dicionarioColunasAlteraValores("Unid_ins") Then
                    ' Runs for every row, repeats of a code included. For example, three rows with
                    ' code 10 and Unid_ins enabled give insumo 10 three UnidadeInsumo entries.
                    insumoGeral.MarcaPraAlterar("unidade", True)
                    unidadesInsumo = New Comp.UnidadeInsumo

                    SetValidationMessage(unidadesInsumo.SetValueColumnFromRS("unidade", rs.Fields(dicionarioColunasExcel("Unid_ins")).Value, dicionarioColunasAlteraValores("Unid_ins")))
                    ' The standard-unit and active columns are governed by the Unid_ins flag
                    ' rather than their own, and each receives 0 as an extra argument.
                    SetValidationMessage(unidadesInsumo.SetValueColumnFromRS("unidadePadrao", rs.Fields(dicionarioColunasExcel("Padrao_UnIns")).Value, dicionarioColunasAlteraValores("Unid_ins"), 0))
                    SetValidationMessage(unidadesInsumo.SetValueColumnFromRS("unidadeAtiva", rs.Fields(dicionarioColunasExcel("AtInat_UnIns")).Value, dicionarioColunasAlteraValores("Unid_ins"), 0))

                    ' listInsumosGeralModelo(index) is the same object as insumoGeral, reached
                    ' through its list position.
                    listInsumosGeralModelo(index).AddUnidadeInsumo(unidadesInsumo)
                End If

                ' checar as alterações para a substituição nas composições
                If dicionarioColunasAlteraValores("CodigoSubstituirComposicao") Then
                    ' Each row adds one ComposicaoSubstituir that pairs the substitute code with a
                    ' composition code, passing "" as the extra argument. The composition column
                    ' is governed by its own CodigoComposicao flag.
                    insumoGeral.MarcaPraAlterar("codigoInsumoSubstituirNasComposicoes", True)
                    composicoesComInsumoSubstituto = New Comp.ComposicaoSubstituir

                    SetValidationMessage(composicoesComInsumoSubstituto.SetValueColumnFromRS("codigoInsumo",
                                                                                             rs.Fields(dicionarioColunasExcel("CodigoSubstituirComposicao")).Value, dicionarioColunasAlteraValores("CodigoSubstituirComposicao"), ""))

                    SetValidationMessage(composicoesComInsumoSubstituto.SetValueColumnFromRS("codigoComposicao",
                                                                                         rs.Fields(dicionarioColunasExcel("CodigoComposicao")).Value, dicionarioColunasAlteraValores("CodigoComposicao"), ""))

                    listInsumosGeralModelo(index).AddComposicaoSubstituir(composicoesComInsumoSubstituto)

                End If


                'Montagem da mensagem com problemas encontrados em um insumo
                If mensagemGeral.Length Then
                    ' The non-zero Length converts to True. The successive assignments to Mensagem
                    ' form one block per faulty row: row number, code and description, the invalid
                    ' columns, and then a blank separator.
                    resultado.Mensagem = String.Format("linha: {0}", linha)
                    resultado.Mensagem = String.Format("Insumo: {0} - {1}", rs.Fields(dicionarioColunasExcel("Cod_ins")).Value, rs.Fields(dicionarioColunasExcel("Descr_ins")).Value)
                    ' Cuts off the final two characters, the line break that AppendLine left after
                    ' the last entry. It then turns the remaining breaks into "|" and splits on
                    ' them, so two entries "Preco" and "NCM" come out as "Preco, NCM".
                    resultado.Mensagem = String.Format("Colunas com dados inválidos: {0}", String.Join(", ", mensagemGeral.ToString. _
                                                                                               Substring(0, mensagemGeral.Length - 2). _
                                                                                               Replace(Environment.NewLine, "|").Split("|")))
                    resultado.Mensagem = " "

                End If

                rs.MoveNext()
            Loop

            ' When any row failed, the per-row blocks are moved into mensagemGeral and the result
            ' is cleared. The message is then rebuilt as the instruction header, a blank line, and
            ' all the blocks.
            If Not resultado.Mensagem.Trim = "" Then
                mensagemGeral.Clear()
                SetValidationMessage(resultado.Mensagem)
                resultado.LimparMensagem()
                resultado.Mensagem = "Os campos abaixo estão com valores incorretos ou não suportados, verifique os valores permitidos nos comentários de cada coluna do excel modelo gerado a partir da tela:"
                resultado.Mensagem = " "
                resultado.Mensagem = mensagemGeral.ToString()
            End If

            ' Sucesso depends only on whether any message text remains, so a sheet with no faulty
            ' rows succeeds.
            resultado.Sucesso = resultado.Mensagem.Trim = ""

            Return resultado
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends each non-blank text as its own line in mensagemGeral. Blank or whitespace-only
    ''' returns are dropped, so only columns that reported something appear in the row's block.
    ''' </summary>
    Private Sub SetValidationMessage(mensagem As String)
        Try
            If Not mensagem.Trim = "" Then mensagemGeral.AppendLine(mensagem)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each failed step returns a result carrying an explanatory message. Only when the permission,
    ''' load, column and row checks all pass is the list built from the sheet handed to the list
    ''' overload.
    ''' </summary>
    Public Function GravarInsumosGeral(caminho As String, usuario As String) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim gerRecordset As New Comp.GerPlanejamento

        Dim rs As New UAUADODB.Recordset

        Try

            ' Using disposes the permissions object even on the early return taken when the user
            ' lacks execute permission for OBINSGER.
            Using oPermissao As New Comp.GerPermissoes

                Dim validade As Comp.Seguranca.ValidadePermissao = oPermissao.UsuarioPossuiPermissao(usuario, "OBINSGER",
                                                                                                     Comp.EnumPermissaoUAU.Executar)

                If Not validade.TemPermissao Then
                    resultado.Mensagem = validade.MensValidacao.ToString
                    Return resultado
                End If

            End Using

            ' A progress text is raised through _EventosAcoesValue before each stage.
            _EventosAcoesValue.onExecutarAcao("Carregando excel com os dados dos insumos para atualização")

            rs = gerRecordset.CarregarRsExcelSemDriverEx(caminho, "", "*", "", 1, "", 0, False, False)

            ' An empty sheet stops here, before any column check.
            If rs.RecordCount = 0 Then
                resultado.Mensagem = "Não foram carregados ou identificados dados para importação, verifique."
                Return resultado
            End If

            _EventosAcoesValue.onExecutarAcao("Validando colunas importadas")

            If Not ValidarColunasDoRs(rs) Then
                resultado.Mensagem = "As colunas do arquivo não estão definidas conforme o modelo esperado ou o modelo precisa ser convertido para a extensão "".xlsx"". " & _
                                     "Verifique se a planilha selecionada está semelhante ao modelo que é gerado pela tela de atualização de insumos em massa."
                Return resultado
            End If

            _EventosAcoesValue.onExecutarAcao("Montando as listas a partir do excel.")

            ' Replaces the local result, so its messages and Sucesso come from the row validation.
            resultado = MontarListaModeloInsumosGeral(rs, usuario)

            If resultado.Sucesso = False Then Return resultado

            ' Calls the overload that takes the list, passing the class field
            ' MontarListaModeloInsumosGeral has just filled.
            Return GravarInsumosGeral(listInsumosGeralModelo, usuario)

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Accepts the recordset when two conditions hold. It must have at least as many columns as
    ''' there are model fields not flagged CampoAusenteNaPlanilha, and every column name must match
    ''' some NomeNormalizado. For example, 30 fields with 2 flagged absent need at least 28 columns,
    ''' and a column with an unknown name rejects the sheet.
    ''' </summary>
    Private Function ValidarColunasDoRs(rs As UAUADODB.Recordset) As Boolean
        Try
            'A qtd. de cols. do recordset deve ser maior ou igual a lista de colunas
            'O nome das colunas do recordset deve ser presente na lista de campos modelos

            If rs.Fields.Count < _camposDosInsumos.FindAll(Function(x) (Not x.CampoAusenteNaPlanilha)).Count Then
                Return False
            End If

            For index As Integer = 0 To rs.Fields.Count - 1
                ' Compares upper-cased names, so header case does not matter. Each column costs a
                ' linear search of the field list.
                If _camposDosInsumos.FindIndex(Function(x) (x.NomeNormalizado.ToUpper = rs.Fields(index).Name.ToUpper())) = -1 Then
                    Return False
                End If
            Next

            Return True
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    '''validações realizadas sobre propriedades dos insumos incluídos na lista gerada a partir do excel
    ''' </summary>
    ''' <param name="listInsumosGeralModelo">lista de insumos gerada a partir do excel</param>
    Private Function ValidarDadosInsumosConsiderandoALista(listInsumosGeralModelo As System.Collections.Generic.List(Of Comp.InsumosGeralModelo)) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao

        Try

            ' Collects insumos being set inactive (status False) that carry a non-empty
            ' codigoInsumoSubstituir. The parameter hides the class field of the same name, so the
            ' list passed in is the one searched and handed on.
            Dim composicoesComInsumosAInativar As New List(Of Comp.InsumosGeralModelo)

            'verificando previamente se os insumos que estão sendo inativados não estão configurados como 
            'insumos substitutos em alguma composição. Caso seja identificado informar sobre o problema
            ' e interromper a gravação

            composicoesComInsumosAInativar = listInsumosGeralModelo.FindAll(Function(x) (Not x.status) AndAlso
                                                                                             Not x.codigoInsumoSubstituir Is Nothing AndAlso
                                                                                             x.codigoInsumoSubstituir.Length > 0
                                                                                             )

            If Not composicoesComInsumosAInativar.Count = 0 Then

                resultado.AddMensagem("Os insumos abaixo não podem ser inativados pois estão informados como código de substituição nas composições para outros insumos, somente insumos ativos podem ser utilizados para essa ação, verifique:")

                For Each insumo In composicoesComInsumosAInativar
                    ' Each offending insumo is reported as "code - description" under the header
                    ' line.
                    resultado.AddMensagem($"{insumo.codigo} - {insumo.descricao}")
                    ' desmarca a flag de validação do insumo utilizado nas composições para que ele não entre na gravação
                    AtualizarStatusValidadoInsumoNaLista(listInsumosGeralModelo, insumo.codigo)
                Next

            End If

            ' Unit checks run even when inactivation conflicts were found, and their message is
            ' written to the same result.
            Dim resultadoUnidades = ValidarDadosUnidadesConsiderandoALista(listInsumosGeralModelo)
            resultado.Mensagem = resultadoUnidades.Mensagem

            ' A failed unit validation returns at once, without Sucesso being set here.
            If resultadoUnidades.Sucesso = False Then Return resultado

            ' Otherwise Sucesso is true only when the combined message is blank.
            resultado.Sucesso = resultado.Mensagem.Trim = ""

            Return resultado

        Catch
            Throw
        End Try

    End Function


End Class
