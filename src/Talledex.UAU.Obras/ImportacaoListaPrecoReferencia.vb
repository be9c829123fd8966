' Builds the blank Excel template for reference price lists and imports a supplier's filled-in
' spreadsheet into an existing list. Before generating the template, set TipoListaPreco, because
' it decides the extra tax columns, their notes and the ValorTotal formula. The import reads two
' sheets into recordsets and runs validation. The records are converted and written only if
' validation succeeds. All writes (supplier header, then items) run inside the current thread's
' transaction and roll back together on any error. Progress is reported through EventosAcoesValue
' using a fixed budget of seven steps per file.
Partial Public Class ImportacaoListaPrecoReferencia

#Region "Atributos"

    ''' <summary>
    ''' Created once per instance and exposed read-only; every onExecutarAcao call passes a message,
    ''' the current step and the total step count.
    ''' </summary>
    Private _EventosAcoesValue As New Eventos.ObrasEventos

    ''' <summary>
    ''' Only AcordoCorp changes behaviour here: it appends six tax columns to the items sheet, adds
    ''' their six notes and switches the ValorTotal formula and note to include IPI.
    ''' </summary>
    Private _TipoListaPreco As Comp.GerListaPrecoReferencia.EnumTipoListaPreco

    Private _ListaItensForn As List(Of Repositorio.ItensListaPrecoReferFornInfo)

    Private _UFLista As String

    ''' <summary>
    ''' The setter replaces the whole dictionary instance, so a reference taken through the getter
    ''' earlier will not see a later replacement.
    ''' </summary>
    Private _DicUFFornecedor As New Dictionary(Of Integer, String)


#End Region

#Region "Propriedades"


    Public ReadOnly Property EventosAcoesValue() As Eventos.ObrasEventos
        Get
            Return Me._EventosAcoesValue
        End Get
    End Property

    Public Property TipoListaPreco As Comp.GerListaPrecoReferencia.EnumTipoListaPreco
        Get
            Return _TipoListaPreco
        End Get
        Set(value As Comp.GerListaPrecoReferencia.EnumTipoListaPreco)
            _TipoListaPreco = value
        End Set
    End Property

    Public Property ListaItensForn As List(Of Repositorio.ItensListaPrecoReferFornInfo)
        Get
            Return _ListaItensForn
        End Get
        Set(value As List(Of Repositorio.ItensListaPrecoReferFornInfo))
            _ListaItensForn = value
        End Set
    End Property

    Public Property DicUFFornecedor As Dictionary(Of Integer, String)
        Get
            Return _DicUFFornecedor
        End Get
        Set(value As Dictionary(Of Integer, String))
            _DicUFFornecedor = value
        End Set
    End Property


#End Region

#Region "Métodos"

    ''' <summary>
    ''' The sheets, headers and notes are positional. Listas and cabecalhoListas are split on "|"
    ''' into one entry per sheet, and listaObs holds one note per column, continuing across all
    ''' sheets in order. The counts line up as 15, 10, 11 (or 17 for AcordoCorp) and 3 columns, so
    ''' adding or removing a column needs a note at the same position.
    ''' </summary>
    Public Sub GerarModeloListaPrecoReferencia(ByVal path As String)

        Dim Listas As String
        Dim listaObs As New List(Of String)
        Dim cabecalhoListas As New Text.StringBuilder
        Dim Rst As UAUADODB.Recordset = Nothing
        Dim ArqExcel As New Comp.Utilitarios.Excel.ArquivoExcel
        Dim listaFormula As New List(Of Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer))

        Try

            Listas = "Lista|Fornecedores|ItensFornecedores|ObrasExcluidas"

            cabecalhoListas.Append("CodigoListaUAU,NumeroLista,DescricaoLista,DataValidade,CondicoesPagamento,Status,Tipo,Objeto,DiasParaPagamento,ServicoFrete,UF,ControlarEstoque,AcompanharEntrega,AtualizarPrecoMeta,TextoEmail")
            cabecalhoListas.Append("|NumeroLista,Fornecedor,Email,Contato,FoneContato,Status,ValorMinimoFOB,ValorMinimoCIF,DataInicial,DataFinal")
            cabecalhoListas.Append("|NumeroLista,Fornecedor,Item,Quantidade,Preco,ValorTotal,QtdeMinima,Multiplo,DiasEntrega,TipoFrete,Observacao")
            'Verificar se é Acordo Corporativo.
            If Me._TipoListaPreco = Comp.GerListaPrecoReferencia.EnumTipoListaPreco.AcordoCorp Then
                ' This is appended before the final "|NumeroLista,Empresa,Obra" segment, so the
                ' tax columns become columns 12 to 17 of ItensFornecedores rather than a new
                ' sheet.
                cabecalhoListas.Append(",PorcIPI, ValorIPI, PorcICMS, ValorICMS, PorcDifICMS, ValorDifICMS")
                ' The tuple holds the sheet name, a format string filled with column positions,
                ' and the target column. Read as 1-based positions in ItensFornecedores, 4 is
                ' Quantidade, 5 is Preco, 13 is ValorIPI and 6 is ValorTotal, so a row gets
                ' Quantidade*(Preco+ValorIPI).
                listaFormula.Add(New Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer)("ItensFornecedores", New Tuple(Of String, List(Of Integer))("({0}*({1}+{2}))", New List(Of Integer) From {4, 5, 13}), 6))
            Else
                ' For the basic type, ValorTotal (column 6) is just Quantidade*Preco (columns 4
                ' and 5).
                listaFormula.Add(New Tuple(Of String, Tuple(Of String, List(Of Integer)), Integer)("ItensFornecedores", New Tuple(Of String, List(Of Integer))("({0}*{1})", New List(Of Integer) From {4, 5}), 6))
            End If

            cabecalhoListas.Append("|NumeroLista,Empresa,Obra")

            listaObs.Add("Número da lista já existente no UAU. Quando preenchido irá atualizar a lista. Se não for preenchido irá criar uma nova lista.")
            listaObs.Add("Identificador da lista na planilha do excel.")
            listaObs.Add("Descrição da lista.")
            listaObs.Add("Data de validade da lista.")
            listaObs.Add("Condições de pagamento da lista.")
            listaObs.Add("Status da lista. 0 (Em aberto). A criação ou alterações de listas só serão realizadas para o status '0 - Em aberto', indicando que a lista está/ficará em aberto.")
            listaObs.Add("Tipo da lista. Sendo 0 (básica) ou 1 (Acordo corporativo). Se for selecionado o tipo 1 então deverá preencher as próximas colunas.")
            listaObs.Add("Objeto")
            listaObs.Add("Quantidade de dias para pagamento após a entrega.")
            listaObs.Add("Código do serviço para geração do pedido de frete")
            listaObs.Add("Código UF para entrega")
            listaObs.Add("Se deseja controlar estoque dos insumos do processo de pagamento. Sendo 0 (não) ou 1 (sim).")
            listaObs.Add("Se deseja acompanhar entrega dos insumos do processo de pagamento. Sendo 0 (não) ou 1 (sim).")
            listaObs.Add("Se deseja atualizar o preço meta do insumo na geração do acordo corp. 0 (não) ou 1 (sim).")
            listaObs.Add("Texto do e-mail a ser enviado ao fornecedor.")
            listaObs.Add("Número da lista.")
            listaObs.Add("Código do fornecedor.")
            listaObs.Add("E-mail do fornecedor.")
            listaObs.Add("Contato do fornecedor.")
            listaObs.Add("Contato de referência")
            listaObs.Add("Status sendo 0 (Em aberto) ou 1 (Finalizada).")
            listaObs.Add("Valor mínimo FOB.")
            listaObs.Add("Valor mínimo CIF.")
            listaObs.Add("Data inicial do período do acordo.")
            listaObs.Add("Data final do período do acordo.")
            listaObs.Add("Número da lista.")
            listaObs.Add("Código do fornecedor. Quando preenchido irá distribuir o item para o fornecedor.")
            listaObs.Add("Código do item que será adicionado/distribuido na lista.")
            listaObs.Add("Quantidade do item.")
            listaObs.Add("Preço do item.")
            If Me._TipoListaPreco = Comp.GerListaPrecoReferencia.EnumTipoListaPreco.AcordoCorp Then
                listaObs.Add("Quantidade * (Preço + IPI). Campo de exibição.")
            Else
                listaObs.Add("Quantidade * Preço. Campo de exibição.")
            End If
            listaObs.Add("Quantidade mínima.")
            listaObs.Add("Múltiplo.")
            listaObs.Add("Quantidade de dias para a entrega.")
            listaObs.Add("Tipo de frete. Sendo 0 (CIF) ou 1 (FOB).")
            listaObs.Add("Observação.")
            If Me._TipoListaPreco = Comp.GerListaPrecoReferencia.EnumTipoListaPreco.AcordoCorp Then
                listaObs.Add("Percentual de IPI aplicado sobre o item.")
                listaObs.Add("Valor calculado do IPI referente ao item.")
                listaObs.Add("Percentual de ICMS incidente sobre o item.")
                listaObs.Add("Valor calculado do ICMS do item.")
                listaObs.Add("Percentual de diferença de ICMS aplicável na operação.")
                listaObs.Add("Valor correspondente à diferença de ICMS.")
            End If
            listaObs.Add("Número da lista.")
            listaObs.Add("Código da empresa.")
            listaObs.Add("Código da obra.")

            ' Rst is never assigned above, so the call receives Nothing for it, along with the
            ' sheet names, headers, per-column notes and the formula list.
            ArqExcel.GerarModeloSemDependenciaExcel(path, Listas, cabecalhoListas.ToString, listaObs, Rst, Nothing, Nothing, Nothing, Nothing, listaFormula)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The progress steps are derived from the file position. With qtdArquivos = 3 and
    ''' indiceArquivo = 1, the total is 21 and this file reports steps 8, 9, 13 and 14 (base 7 plus
    ''' 1, 2, 6 and 7). The steps stay within the total only if indiceArquivo is zero-based.
    ''' </summary>
    Public Function ImportarPlanilhaFornecedor(ByVal path As String, ByVal usuario As String, ByVal nomeArquivo As String, ByVal indiceArquivo As Integer, ByVal qtdArquivos As Integer) As Comp.ResultadoExecucao

        Dim res As New Comp.ResultadoExecucao
        Dim objPlan As New Comp.GerPlanejamento
        Dim TotalExecucoes As Integer
        Dim numeroAtual As Integer
        Dim fornecedores As UAUADODB.Recordset = Nothing
        Dim itensForn As UAUADODB.Recordset = Nothing
        ' Starts at 0 and is passed through validation to the write path as tipo. The conversion
        ' reads the contact, FOB/CIF and date columns only when this value is 1.
        Dim tsp As Byte = 0

        Try

            TotalExecucoes = (qtdArquivos * 7)
            numeroAtual = indiceArquivo * 7

            Try
                EventosAcoesValue.onExecutarAcao($"Carregando planilhas do arquivo '{nomeArquivo}'...", numeroAtual + 1, TotalExecucoes)
                ' The numeric argument selects the sheet: the sheet loaded with 1 becomes
                ' fornecedores, and the one loaded with 2 becomes itensForn.
                fornecedores = objPlan.CarregarRsExcelSemDriverEx(path, "", "*", "", 1, "", 0, False, True)
                EventosAcoesValue.onExecutarAcao($"Carregando planilhas do arquivo '{nomeArquivo}'...", numeroAtual + 2, TotalExecucoes)
                itensForn = objPlan.CarregarRsExcelSemDriverEx(path, "", "*", "", 2, "", 0, False, True)
            Catch ex As Exception
                ' Only these two load failures are turned into a user message returned without
                ' setting Sucesso. The first means column names differ from the template, the
                ' second means the tables differ. Any other failure is rethrown.
                If ex.HResult = -2147217900 Then
                    res.Mensagem = "  O(s) nome(s) da(s) coluna(s) não corresponde(m) com o modelo esperado. Verifique."
                    Return res
                ElseIf ex.HResult = -2147352565 Then
                    res.Mensagem = "  A(s) tabela(s) não corresponde(m) com o modelo esperado. Verifique."
                    Return res
                Else
                    Throw
                End If
            End Try

            ' The validation result replaces res entirely. When it fails, it is returned before
            ' anything is converted or written, so a rejected file leaves the database untouched.
            res = ValidarImportacaoTabelaFornecedor(itensForn, fornecedores, tsp, nomeArquivo, numeroAtual, TotalExecucoes)
            If Not res.Sucesso Then
                Return res
            End If

            GravarImportacaoTabelaFornecedor(fornecedores, itensForn, tsp, usuario, nomeArquivo, numeroAtual, TotalExecucoes)
            ' Sucesso is set only after the whole transactional write has committed; write errors
            ' propagate to the caller instead.
            res.Sucesso = True
            Return res
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Conversion happens before BeginTransaction, so only the database writes are transactional.
    ''' The items are converted with the list number and supplier code taken from the converted
    ''' header, which ties every item to that header. The commit runs only if the header save,
    ''' MontarListaItensFornPorLista and the item saves all complete. Any exception rolls back and
    ''' is rethrown.
    ''' </summary>
    Private Sub GravarImportacaoTabelaFornecedor(ByVal fornecedores As UAUADODB.Recordset, ByVal itensForn As UAUADODB.Recordset, ByVal tipo As Byte, ByVal usuario As String, ByVal nomeArquivo As String, ByVal numeroAtual As Integer, ByVal totalExecucoes As Integer)

        Dim fornInfo As Repositorio.ListaPrecoReferFornInfo
        Dim listaItensFornecedorInfo As List(Of Repositorio.ItensListaPrecoReferFornInfo)
        Dim contextoTransacao As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Try
            EventosAcoesValue.onExecutarAcao($"Convertendo planilhas do arquivo '{nomeArquivo}'...", numeroAtual + 5, totalExecucoes)
            fornInfo = ConverterTabFornEmListaPrecoRefFornDataSet(fornecedores, tipo, usuario)
            listaItensFornecedorInfo = ConverterTabFornecedoresEmItensListaPrecoRefFornDataSet(itensForn, tipo, usuario, CStr(fornInfo.NumLista_lprf), CStr(fornInfo.CodForn_lprf))

            EventosAcoesValue.onExecutarAcao($"Gravando a(s) lista(s) do arquivo '{nomeArquivo}'...", numeroAtual + 6, totalExecucoes)
            contextoTransacao.BeginTransaction()
            gravarFornecedoresDaTabForn(fornInfo)
            MontarListaItensFornPorLista(fornInfo.NumLista_lprf)
            gravarDistribuicaoTabFornecedor(listaItensFornecedorInfo)
            contextoTransacao.CommitTransaction()
        Catch ex As Exception
            contextoTransacao.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' AddNew stages the header record, and Update(False) persists it within the transaction opened
    ''' by the caller.
    ''' </summary>
    Private Sub gravarFornecedoresDaTabForn(ByVal fornInfo As Repositorio.ListaPrecoReferFornInfo)

        Dim clsFornInfo As New Repositorio.ListaPrecoReferForn

        Try

            clsFornInfo.AddNew(fornInfo)
            clsFornInfo.Update(False)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub gravarDistribuicaoTabFornecedor(ByVal listaItensFornecedorInfo As List(Of Repositorio.ItensListaPrecoReferFornInfo))

        Dim clsItensFornInfo As New Repositorio.ItensListaPrecoReferForn
        Dim clsListaPreco As New Comp.GerListaPrecoReferencia

        Try

            ' For each item, the order is: CalculaValoresImpostos, then Alter saves the item, then
            ' its Preco updates the final price for the same list, item and supplier. A Nothing
            ' list throws at the loop.
            For Each itemFornInfo As Repositorio.ItensListaPrecoReferFornInfo In listaItensFornecedorInfo
                CalculaValoresImpostos(itemFornInfo)
                clsItensFornInfo.Alter(itemFornInfo)
                clsListaPreco.AtualizarPrecoFinalTabItensListasForn(itemFornInfo.NumLista_ilprf, itemFornInfo.CodIns_ilprf, itemFornInfo.CodForn_ilprf, itemFornInfo.Preco_ilprf, True)
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Only the first data row of the supplier sheet is used, so an empty sheet fails at Rows(0).
    ''' The existing record is loaded by supplier code and list number, then the user, timestamp,
    ''' email and both keys are overwritten. Optional fields keep their loaded values when the cell
    ''' is blank. CodigoFornecedor and CodigoListaUAU must hold integers, or CInt throws.
    ''' </summary>
    Private Function ConverterTabFornEmListaPrecoRefFornDataSet(ByVal fornecedores As UAUADODB.Recordset, ByVal tipo As Byte, ByVal usuario As String) As Repositorio.ListaPrecoReferFornInfo

        Dim fornInfo As Repositorio.ListaPrecoReferFornInfo
        Dim clsFornInfo As New Repositorio.ListaPrecoReferForn
        Dim listaInfo As New Repositorio.ListaPrecoReferFornInfo
        Dim ds As DataSet
        Dim dr As DataRow

        Try

            ds = Comp.MetodosGerais.ConverterRecordSetToDataSet(fornecedores)

            dr = ds.Tables(0).Rows(0)
            clsFornInfo.LoadByPrimaryKey(CInt(Trim(CStr(dr("CodigoFornecedor")))), CInt(Trim(CStr(dr("CodigoListaUAU")))))

            fornInfo = clsFornInfo.GetToItem(Of Repositorio.ListaPrecoReferFornInfo)(Nothing)

            fornInfo.UsrAlt_lprf = usuario
            ' Formatting to text and parsing back drops the sub-second part of Now.
            fornInfo.DataAlt_lprf = CDate(Format(Now, "dd/MM/yyyy HH:mm:ss"))

            ' A DBNull email is stored as an empty string, not left as the loaded value.
            fornInfo.Email_lprf = If(IsDBNull(dr("Email")), "", Trim(CStr(dr("Email"))))

            fornInfo.CodForn_lprf = CInt(Trim(CStr(dr("CodigoFornecedor"))))

            fornInfo.NumLista_lprf = CInt(Trim(CStr(dr("CodigoListaUAU"))))

            ' In this branch, Contato, DataInicial and DataFinal are read without a
            ' Columns.Contains check, so the sheet must have them. FoneContato, PrecoMinFOB and
            ' PrecoMinCIF may be absent.
            If tipo = 1 Then

                If Not IsDBNull(dr("Contato")) AndAlso Trim(CStr(dr("Contato"))) <> "" Then
                    fornInfo.Contato_lprf = Trim(CStr(dr("Contato")))
                End If

                If ds.Tables(0).Columns.Contains("FoneContato") AndAlso Not IsDBNull(dr("FoneContato")) AndAlso Trim(CStr(dr("FoneContato"))) <> "" Then
                    fornInfo.FoneContato_lprf = Trim(CStr(dr("FoneContato")))
                End If

                If ds.Tables(0).Columns.Contains("PrecoMinFOB") AndAlso Not IsDBNull(dr("PrecoMinFOB")) AndAlso Trim(CStr(dr("PrecoMinFOB"))) <> "" Then
                    fornInfo.ValorMinPedFOB_lprf = CDbl(Trim(CStr(dr("PrecoMinFOB"))))
                End If

                If ds.Tables(0).Columns.Contains("PrecoMinCIF") AndAlso Not IsDBNull(dr("PrecoMinCIF")) AndAlso Trim(CStr(dr("PrecoMinCIF"))) <> "" Then
                    fornInfo.ValorMinPedCIF_lprf = CDbl(Trim(CStr(dr("PrecoMinCIF"))))
                End If

                If Not IsDBNull(dr("DataInicial")) AndAlso Trim(CStr(dr("DataInicial"))) <> "" Then
                    ' A numeric cell is treated as an OLE Automation date serial, so the
                    ' fractional part becomes the time of day (45000.5 gives noon). Text goes
                    ' through CDate.
                    If IsNumeric(Trim(CStr(dr("DataInicial")))) Then
                        fornInfo.DataInicio_lprf = Date.FromOADate(CDbl(Trim(CStr(dr("DataInicial")))))
                    Else
                        fornInfo.DataInicio_lprf = CDate(Trim(CStr(dr("DataInicial"))))
                    End If
                End If

                ' The end date follows the same rules as the start date. A blank or DBNull cell
                ' leaves the loaded DataTermino_lprf unchanged.
                If Not IsDBNull(dr("DataFinal")) AndAlso Trim(CStr(dr("DataFinal"))) <> "" Then
                    If IsNumeric(Trim(CStr(dr("DataFinal")))) Then
                        fornInfo.DataTermino_lprf = Date.FromOADate(CDbl(Trim(CStr(dr("DataFinal")))))
                    Else
                        fornInfo.DataTermino_lprf = CDate(Trim(CStr(dr("DataFinal"))))
                    End If
                End If

            End If

            Return fornInfo

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
