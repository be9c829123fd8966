' Reads, writes and computes values for ItemProcSI rows, plus two ProcVinc lookups, as a
' COM-visible business class. Reads either fill the entity's Where, Joins and Query members and
' call Query.Load, or build SQL text and pass it to loadDefaultView. The loaded entity is returned
' to the caller, who walks it with DefaultView.EOF, GetColumn and MoveNext. The two calculations
' start from a DTOItemProcSi built by MontarDtoItemProcSi, read the process item through
' GerItensProc, and total ItemProcSI rows from ConsultarItemProcSiComInsumo or
' ConsultarItemProcSiPorInsumoPl, converting units with GerConversaoUnid. Every call creates its
' own entities, so methods share no data; the only instance field is the dispose flag.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members to COM clients, which create the class through its implicit
''' parameterless constructor, so a constructor with required arguments would stop COM creation.
''' </summary>
<ComClass()> _
Public Class GerItemProcSI
    Implements IDisposable

#Region " Propriedades "

#End Region

#Region " Metodos "

    ''' <summary>
    ''' Loads one row by the full ten-part key, passing the arguments to LoadByPrimaryKey in the
    ''' same order as the parameters. The entity is returned whether or not a row matched, so the
    ''' caller must check it before reading columns.
    ''' </summary>
    Public Function ConsultaItemProcSIPorChave(Comp_itsi As String, Contrato_itsi As Integer, Empresa_itsi As Short, InsumoPL_itsi As String, InsumoProc_itsi As String, Item_itsi As String, NumProc_itsi As Integer, Obra_itsi As String, PLMes_itsi As Date, Prod_itsi As Integer) _
        As ItemProcSI

        Dim ItemProcSI As New ItemProcSI

        Try
            ItemProcSI.LoadByPrimaryKey(Comp_itsi, Contrato_itsi, Empresa_itsi, InsumoPL_itsi, InsumoProc_itsi, Item_itsi, NumProc_itsi, Obra_itsi, PLMes_itsi, Prod_itsi)

            Return ItemProcSI
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' NumProc_itsi and InsumoProc_itsi are not filtered, so one planning key and month can match
    ''' several rows, one for each process and process-side insumo that uses it. MesPl is a string
    ''' and is handed to the Where value unchanged; the query layer converts it.
    ''' </summary>
    Public Function ConsultaItemProcSIPorChavePlanejamento(empresa As Integer, obra As String, produto As Integer, contrato As Integer, servico As String, item As String, insumo As String, MesPl As String) As ItemProcSI

        Dim ItemProcSI As New ItemProcSI

        Try
            With ItemProcSI
                .Where.Empresa_itsi.Value = empresa
                .Where.Obra_itsi.Value = obra
                .Where.Prod_itsi.Value = produto
                .Where.Contrato_itsi.Value = contrato
                .Where.Comp_itsi.Value = servico
                .Where.Item_itsi.Value = item
                .Where.InsumoPL_itsi.Value = insumo
                .Where.PLMes_itsi.Value = MesPl
                ' The "AND" argument joins all the Where conditions set above into one
                ' conjunction.
                .Query.Load("AND")
            End With

            Return ItemProcSI
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Finds the ItemProcSI rows tied to one AdContSi number by joining on all ten key columns. The
    ''' id is an Integer, so only digits and a sign can reach the SQL text. WITH(NOLOCK) reads
    ''' without shared locks, so rows from uncommitted transactions may appear.
    ''' </summary>
    Public Function ConsultaItemProcSIPorAdContSI(IDAdContSI As Integer) As ItemProcSI
        Dim itemProcSI As New ItemProcSI
        Dim sql As String = String.Empty

        Try
            sql = String.Format("SELECT ips.* 
                    FROM ItemProcSI AS ips WITH(NOLOCK)
                    INNER JOIN AdContSi AS acs WITH(NOLOCK)
                    ON acs.PLMes_AdSi = ips.PLMes_itsi 
                    AND acs.Empresa_AdSi = ips.Empresa_itsi 
                    AND acs.Obra_AdSi = ips.Obra_itsi 
                    AND acs.NumProc_AdSi = ips.NumProc_itsi 
                    AND acs.InsumoProc_AdSi = ips.InsumoProc_itsi 
                    AND acs.Item_AdSi = ips.Item_itsi 
                    AND acs.Prod_AdSi = ips.Prod_itsi 
                    AND acs.Contrato_AdSi = ips.Contrato_itsi 
                    AND acs.Comp_AdSi = ips.Comp_itsi 
                    AND acs.InsumoPL_AdSi = ips.InsumoPL_itsi
                    WHERE acs.Num_AdSi = {0}", IDAdContSI)
            itemProcSI.loadDefaultView(sql)

            Return itemProcSI
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The arguments reach LoadByPrimaryKey with NumProcVinc_PrVinc before NumProc_PrVinc, which is
    ''' not the parameter order. Keep that order if the call changes, because the entity reads its
    ''' key by position.
    ''' </summary>
    Public Function ConsultaProcVincPorChave(Comp_Prvinc As String, Contrato_PrVinc As Integer, Empresa_PrVinc As Short, InsumoPL_PrVinc As String, InsumoProc_PrVinc As String, Item_PrVinc As String, NumProc_PrVinc As Integer, NumProcVinc_PrVinc As Integer, Obra_PrVinc As String, PLMes_PrVinc As Date, Prod_PrVinc As Integer) _
     As ProcVinc
        Dim ProcVinc As New ProcVinc

        Try
            ProcVinc.LoadByPrimaryKey(Comp_Prvinc, Contrato_PrVinc, Empresa_PrVinc, InsumoPL_PrVinc, InsumoProc_PrVinc, Item_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc, Obra_PrVinc, PLMes_PrVinc, Prod_PrVinc)

            Return ProcVinc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up the ProcVinc row by the planning key and the linked process number NumProcVinc, not
    ''' by NumProc. Text values have single quotes doubled before they go into quoted literals.
    ''' </summary>
    Public Function ConsultarProcVincPorProcessoFilho(empresa As Integer,
                                                      obra As String,
                                                      produto As Integer,
                                                      contrato As Integer,
                                                      item As String,
                                                      servico As String,
                                                      insumoPL As String,
                                                      insumoProc As String,
                                                      mesPL As Date,
                                                      numProcVinc As Integer) As ProcVinc
        Dim procVinc As New ProcVinc
        Dim sql As New Text.StringBuilder

        Try
            ' mesPL goes into the SQL without quotes, so MetodosGerais.FormatarDataBD must return
            ' a complete SQL date literal. The numeric values are formatted by String.Format with
            ' the current culture.
            sql.AppendLine(String.Format("SELECT Empresa_PrVinc, Obra_PrVinc, NumProc_PrVinc, InsumoProc_PrVinc, Item_PrVinc, Prod_PrVinc, Contrato_PrVinc, Comp_PrVinc,
                                    insumoPL_PrVinc, PlMes_PrVinc, NumProcVinc_PrVinc
                             FROM procVinc
                             WHERE Empresa_PrVinc = {0}
                             AND Obra_PrVinc = '{1}'
                             AND Prod_PrVinc = {2}
                             AND Contrato_PrVinc = {3}
                             AND Item_PrVinc = '{4}'
                             AND Comp_PrVinc = '{5}'
                             AND InsumoPL_PrVinc = '{6}'
                             AND InsumoProc_PrVinc = '{7}'
                             AND PlMes_PrVinc = {8} 
                             AND NumProcVinc_PrVinc = {9} ", empresa, Replace(obra, "'", "''"), produto, contrato, Replace(item, "'", "''"), Replace(servico, "'", "''"), Replace(insumoPL, "'", "''"), Replace(insumoProc, "'", "''"), MetodosGerais.FormatarDataBD(mesPL), numProcVinc))
            Call procVinc.loadDefaultView(sql.ToString)

            Return procVinc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes one ItemProcSI row as an update followed by an insert: the UPDATE runs by key, and
    ''' only when it touched no row is the same data inserted. A failure in either statement
    ''' propagates as an exception. Otherwise the result always has Sucesso = True.
    ''' </summary>
    Public Function GravarItemProcSi(Info As ItemProcSIInfo) As ResultadoExecucao

        Dim sql As String = String.Empty
        Dim BE As New SqlClientEntity
        Dim qtdeRegistros As Integer

        Try
            Dim resultado As New ResultadoExecucao

            ' Str always writes a period as the decimal separator, whatever the culture, and puts
            ' a leading space before non-negative values: Str(1.5) gives " 1.5". This keeps the
            ' decimals valid in SQL text. The month is written as MM/dd/yyyy inside quotes.
            sql = String.Format("UPDATE ItemProcSI
                      SET Qtde_itsi = {0},
  	                    Preco_itsi = {1},
  	                    Porc_itsi = {2},
  	                    ValDesconto_itsi = {3},
  	                    ValAcrescimo_itsi = {4},
  	                    ValParcelaExcluida_itsi = {5},
  	                    PorcItem_itsi = {6}
                      WHERE Empresa_itsi = {7}
                        AND Obra_itsi = '{8}'
                        AND NumProc_itsi = {9}	
                        AND InsumoProc_itsi = '{10}'
                        AND Item_itsi = '{11}'
                        AND Prod_itsi = '{12}'
                        AND Contrato_itsi = '{13}'
                        AND Comp_itsi = '{14}'
                        AND InsumoPL_itsi = '{15}'
                        AND PLMes_itsi = '{16}'",
                Str(Info.Qtde_itsi),
                Str(Info.Preco_itsi),
                Str(Info.Porc_itsi),
                Str(Info.ValDesconto_itsi),
                Str(Info.ValAcrescimo_itsi),
                Str(Info.ValParcelaExcluida_itsi),
                Str(Info.PorcItem_itsi),
                Info.Empresa_itsi,
                Replace(Info.Obra_itsi, "'", "''"),
                Info.NumProc_itsi,
                Replace(Info.InsumoProc_itsi, "'", "''"),
                Replace(Info.Item_itsi, "'", "''"),
                Info.Prod_itsi,
                Info.Contrato_itsi,
                Replace(Info.Comp_itsi, "'", "''"),
                Replace(Info.InsumoPL_itsi, "'", "''"),
                Info.PLMes_itsi.ToString("MM/dd/yyyy"))
            ' qtdeRegistros is passed by reference and read afterwards as the number of rows the
            ' UPDATE affected; the insert decision depends on it.
            BE.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, qtdeRegistros)

            ' Zero affected rows means no row has this key yet. The INSERT column list, its
            ' placeholders and the argument list must stay aligned one to one, because positions
            ' {0} to {16} map straight to the columns listed.
            If qtdeRegistros = 0 Then
                sql = String.Format("INSERT INTO ItemProcSI
  		                    (
  			                    Empresa_itsi,
  			                    Obra_itsi,
  			                    NumProc_itsi,
  			                    InsumoProc_itsi,
  			                    Item_itsi,
  			                    Prod_itsi,
  			                    Contrato_itsi,
  			                    Comp_itsi,
  			                    InsumoPL_itsi,
  			                    PLMes_itsi,
  			                    Qtde_itsi,
  			                    Preco_itsi,
  			                    Porc_itsi,
  			                    ValDesconto_itsi,
  			                    ValAcrescimo_itsi,
  			                    ValParcelaExcluida_itsi,
  			                    PorcItem_itsi
  		                    )
  		                    VALUES
  		                    (
  			                    {0},
  			                    '{1}',
  			                    {2},
  			                    '{3}',
  			                    '{4}',
  			                    {5},
  			                    {6},
  			                    '{7}',
  			                    '{8}',
  			                    '{9}',
  			                    {10},
  			                    {11},
  			                    {12},
  			                    {13},
  			                    {14},
  			                    {15},
  			                    {16}
  		                    )",
                          Info.Empresa_itsi,
                          Replace(Info.Obra_itsi, "'", "''"),
                          Info.NumProc_itsi,
                          Replace(Info.InsumoProc_itsi, "'", "''"),
                          Replace(Info.Item_itsi, "'", "''"),
                          Info.Prod_itsi,
                          Info.Contrato_itsi,
                          Replace(Info.Comp_itsi, "'", "''"),
                          Replace(Info.InsumoPL_itsi, "'", "''"),
                          Info.PLMes_itsi.ToString("MM/dd/yyyy"),
                          Str(Info.Qtde_itsi),
                          Str(Info.Preco_itsi),
                          Str(Info.Porc_itsi),
                          Str(Info.ValDesconto_itsi),
                          Str(Info.ValAcrescimo_itsi),
                          Str(Info.ValParcelaExcluida_itsi),
                          Str(Info.PorcItem_itsi))

                BE.ExecuteSql(sql)
            End If

            ' Reaching this point means both statements ran without throwing.
            resultado.Sucesso = True
            Return resultado


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows of one process item whose month is not the given one.
    ''' </summary>
    Public Function ConsultarSiDiferenteMesDaAplicacaoPorInsumoProcesso(codEmpresa As Integer, codObra As String, numProcesso As Integer, codInsumoProc As String, mesAplicarVerificado As String) As ItemProcSI
        Try
            Dim itensProcSI As New ItemProcSI
            With itensProcSI
                .Where.Empresa_itsi.Value = codEmpresa
                .Where.Obra_itsi.Value = codObra
                .Where.NumProc_itsi.Value = numProcesso
                .Where.InsumoProc_itsi.Value = codInsumoProc
                ' Operand.Different turns this filter into PLMes_itsi <> value, so rows from every
                ' other month are returned and rows from mesAplicarVerificado are left out.
                .Where.PLMes_itsi.Operator = WhereParameter.Operand.Different
                .Where.PLMes_itsi.Value = mesAplicarVerificado
                .Query.Load()
            End With

            Return itensProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every column of one process item's rows for a single month.
    ''' </summary>
    Public Function ConsultarSiItemProcessoPorProcessoEInsumoNoMes(codEmpresa As Integer, codObra As String, numProcesso As Integer, codInsumoProc As String, mesInsumoSi As String) As ItemProcSI
        Try
            Dim itensProcSI As New ItemProcSI
            Dim SQL As String = String.Empty
            ' Date.Parse reads mesInsumoSi with the current culture and then rewrites it as
            ' MM/dd/yyyy. Text that cannot be parsed raises FormatException, which the Catch
            ' rethrows.
            SQL = String.Format("SELECT * 
                       FROM ItemProcSI
                      WHERE Empresa_itsi = {0} 
                        AND Obra_itsi = '{1}' 
                        AND NumProc_itsi = {2} 
                        AND InsumoProc_itsi = '{3}' 
                        AND PLMes_itsi = '{4}'", codEmpresa,
                                            Replace(codObra, "'", "''"),
                                            numProcesso,
                                            Replace(codInsumoProc, "'", "''"),
                                            Date.Parse(mesInsumoSi).ToString("MM/dd/yyyy"))
            itensProcSI.loadDefaultView(SQL)
            Return itensProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only Qtde_itsi and a computed Total for each row. For example, a row with Qtde 2.5
    ''' and Preco 40 gives Total 100. TotalizarAcompInsumoVerba and TotalizarAcompInsumoQtde read
    ''' these two columns by name, so renaming the alias breaks them.
    ''' </summary>
    Public Function ConsultarItemProcSiPorInsumoPl(Empresa As Integer, Obra As String, Processo As Integer, InsumoProc As String, InsumoPl As String, PlMes As String) As ItemProcSI
        Try
            Dim itensProcSI As New ItemProcSI
            Dim SQL As String = String.Empty
            SQL = String.Format("SELECT Qtde_itsi, (Qtde_itsi * Preco_itsi) AS Total 
                       FROM ItemProcSI
                      WHERE Empresa_itsi = {0} 
                        AND Obra_itsi = '{1}' 
                        AND NumProc_itsi = {2} 
                        AND InsumoProc_itsi = '{3}'
                        AND InsumoPL_itsi = '{4}'
                        AND PLMes_itsi = '{5}'", Empresa, Replace(Obra, "'", "''"), Processo, Replace(InsumoProc, "'", "''"), Replace(InsumoPl, "'", "''"), Date.Parse(PlMes).ToString("MM/dd/yyyy"))
            itensProcSI.loadDefaultView(SQL)

            Return itensProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the budget value to apply to an SI from approved quantity, approved price and
    ''' stock. The stock quantity cancels out of the final formula, so the result is
    ''' qtdeAprovInsumoPl × precoAprovado × ValUnitProc_item. Example: approved 10, price 5, stock
    ''' 4, unit 3 gives stock value 12, then (50 / 4) × 12 = 150 = 10 × 5 × 3. The method returns 0
    ''' when the process item is missing or the stock is zero.
    ''' </summary>
    Public Function CalcSiAplicDeVerba(dtoItemProcSi As DTOItemProcSi, precoAprovado As Double, qtdeAprovInsumoPl As Double, qtdeItemEmEstoque As Double) As Double
        Dim itemProc As New Itens_Proc
        Dim itensProcBLC As New GerItensProc
        Dim insumos As New Insumos
        Dim acompVerba As Double
        Dim vlrAprovado As Double
        Dim vlrUnitArredondAprovado As Double
        Dim vlrDoItemEmEstoque As Double

        Try
            With dtoItemProcSi
                itemProc = itensProcBLC.ConsultarItensProcPorChave(.Empresa, .NumProc, .Obra, .InsumoProc)
                ' Returning early means the columns below are only read from a loaded row.
                If itemProc.RowCount = 0 Then
                    Return 0
                End If
                Dim vlrUnitDoProcesso As Double = itemProc.GetColumn("SubTotal_item")

                acompVerba = CalcularVerbaSi(dtoItemProcSi)

                ' Stock value at the process unit price. For example, 4 units at 3.0 give 12.
                vlrDoItemEmEstoque = qtdeItemEmEstoque * itemProc.GetColumn("ValUnitProc_item")
                vlrAprovado = TotalizarAcompInsumoVerba(dtoItemProcSi)

                ' vlrAprovado is 1 when no rows exist, because TotalizarAcompInsumoVerba returns 1
                ' then. If rows exist but total 0, Double division gives Infinity or NaN instead
                ' of throwing.
                vlrUnitArredondAprovado = precoAprovado / vlrAprovado

                ' Guards the division by qtdeItemEmEstoque in the next formula.
                If qtdeItemEmEstoque = 0 Then
                    Return 0
                End If

                ' This assignment sets the value the method returns.
                acompVerba = ((qtdeAprovInsumoPl * precoAprovado) / qtdeItemEmEstoque) * vlrDoItemEmEstoque

                If vlrDoItemEmEstoque > 0 Then
                    vlrUnitArredondAprovado = acompVerba / vlrDoItemEmEstoque
                End If

                Return acompVerba

            End With

        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns a pair: the quantity to apply from stock, and that quantity divided by the converted
    ''' stock. Example: approved 20, converted SI total 40 and stock 10 give 20 / 40 × 10 = 5. With
    ''' converted stock 5, the second value is 1. The pair is (0, 0) when the process item or insumo
    ''' is missing or the converted SI total is 0. The second value stays 0 when converted stock is
    ''' not positive.
    ''' </summary>
    Public Function CalcSiEstAplicDeQtde(dtoItemProcSi As DTOItemProcSi, qtdeAprovInsumoPl As Double, qtdeItemEmEstoque As Double) As Tuple(Of Double, Double)
        Dim vlrUnitDoProcesso As Double
        Dim acompVerba As Double

        Dim itemProc As Itens_Proc
        Dim itensProcBLC As New GerItensProc
        Dim insumos As New Insumos
        Dim qtdeSiCalcConvertida As Double
        Dim msgErroCalcConversao As String = ""
        Dim qtdeEstoqueConvertida As Double
        Try
            With dtoItemProcSi
                itemProc = itensProcBLC.ConsultarItensProcPorChave(.Empresa, .NumProc, .Obra, .InsumoProc)
                ' Loads the planning insumo only to read Unid_ins, the unit the conversions below
                ' need.
                insumos.loadDefaultView(String.Format("SELECT * FROM Insumos WHERE Empresa_ins = {0} AND Obra_ins = '{1}' AND Cod_ins = '{2}' ", .Empresa, Replace(.Obra, "'", "''"), Replace(.InsumoPl, "'", "''")))
                ' Or evaluates both RowCount checks. Either table empty ends the calculation with
                ' (0, 0) before any column is read.
                If itemProc.RowCount = 0 Or insumos.RowCount = 0 Then
                    Return New Tuple(Of Double, Double)(0, 0)
                End If

                ' Both conversions write into the same msgErroCalcConversao variable, so after the
                ' second call it holds what that call left.
                qtdeSiCalcConvertida = CalcularQtdeSiConvertida(dtoItemProcSi, insumos.GetColumn("Unid_ins"),
                                                  itemProc.GetColumn("UnidProc_item"), msgErroCalcConversao)
                qtdeEstoqueConvertida = CalcularQtdeEstoqueConvertida(.CasaDecimalQtde, insumos.GetColumn("Unid_ins"),
                                                 itemProc.GetColumn("UnidProc_item"), qtdeItemEmEstoque, msgErroCalcConversao)

                ' Prevents division by zero in the next formula.
                If qtdeSiCalcConvertida = 0 Then
                    Return New Tuple(Of Double, Double)(0, 0)
                End If

                acompVerba = qtdeAprovInsumoPl / qtdeSiCalcConvertida * qtdeItemEmEstoque

                ' Only positive converted stock is used as a divisor. Otherwise the unit value
                ' stays at its default of 0.
                If qtdeEstoqueConvertida > 0 Then
                    vlrUnitDoProcesso = acompVerba / qtdeEstoqueConvertida
                End If

                Return New Tuple(Of Double, Double)(acompVerba, vlrUnitDoProcesso)

            End With

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Converts a stock quantity between the process unit and the insumo unit, rounding with
    ''' qtdeCasaDecQtde decimal places. When the converter returns 0, the original quantity is
    ''' returned, so an input of 0 still gives 0.
    ''' </summary>
    Public Function CalcularQtdeEstoqueConvertida(qtdeCasaDecQtde As Integer, unid_ins As String, unidProc_item As String, qtdeItemEmEstoque As Double, ByRef mensagem As String) As Double
        Dim qtdeConvertida As Double
        Dim ConversaoUnidadeBLC As New GerConversaoUnid
        Try
            ConversaoUnidadeBLC.Converter(0, qtdeItemEmEstoque, qtdeConvertida, unidProc_item, _
                                          unid_ins, qtdeCasaDecQtde, True, False, mensagem)

            If qtdeConvertida = 0 Then
                qtdeConvertida = qtdeItemEmEstoque
            End If
            Return qtdeConvertida
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Totals the SI quantities of one process item and month, all in the process item's unit. Each
    ''' row's Qtde_itsi is converted with the unit pair in one order. The sum is then converted with
    ''' the pair reversed and rounded by ArredN to CasaDecimalQtde places. If that rounded value is
    ''' 0, the unrounded total is returned. mensagem receives whatever the last conversion left in
    ''' it.
    ''' </summary>
    Public Function CalcularQtdeSiConvertida(dtoItemProcSi As DTOItemProcSi, unid_ins As String,
                                             unidProc_item As String, ByRef mensagem As String) As Double
        Dim itemProcSi As New ItemProcSI
        Dim ConversaoUnidadeBLC As New GerConversaoUnid

        Dim qtdeConvertida As Double
        Dim qtdeSiCalcConvertida As Double
        Dim qtdeTotal As Double
        Try

            With dtoItemProcSi

                ' ConsultarItemProcSiComInsumo inner-joins Insumos, so rows whose InsumoPL_itsi
                ' has no Insumos row do not add to the total.
                itemProcSi = ConsultarItemProcSiComInsumo(.Empresa, .Obra, .NumProc, .InsumoProc, .PlMes)
                ' The loop reads from the current row to EOF. It relies on the freshly loaded view
                ' starting at its first row.
                Do While Not itemProcSi.DefaultView.EOF
                    ConversaoUnidadeBLC.Converter(0, itemProcSi.GetColumn("Qtde_itsi"), qtdeConvertida, unid_ins,
                                                  unidProc_item, .CasaDecimalQtde, True, False, mensagem)
                    qtdeTotal += qtdeConvertida
                    itemProcSi.MoveNext()
                Loop

                'converter para a unidade que esta sendo verificado
                ConversaoUnidadeBLC.Converter(0, qtdeTotal, qtdeTotal, unidProc_item, unid_ins, .CasaDecimalQtde, True, False, mensagem)

                qtdeSiCalcConvertida = ArredN(qtdeTotal, .CasaDecimalQtde)
            End With

            If qtdeSiCalcConvertida = 0 Then
                qtdeSiCalcConvertida = qtdeTotal
            End If

            Return qtdeSiCalcConvertida
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Sums Qtde_itsi × Preco_itsi over the month's rows of one process item. Example: rows (2 ×
    ''' 10) and (3 × 5) give 35. No rows give 0.
    ''' </summary>
    Private Function CalcularVerbaSi(dtoItemProcSi As DTOItemProcSi) As Double
        Dim itemProcSi As New ItemProcSI
        Dim sumTotal As Double = 0
        Try
            With dtoItemProcSi
                itemProcSi = ConsultarItemProcSiComInsumo(.Empresa, .Obra, .NumProc, .InsumoProc, .PlMes)
                Do While Not itemProcSi.DefaultView.EOF
                    sumTotal += itemProcSi.GetColumn("Qtde_itsi") * itemProcSi.GetColumn("Preco_itsi")
                    itemProcSi.MoveNext()
                Loop
            End With

            Return sumTotal
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Sums the Total column (Qtde × Preco) over the rows of one planning insumo in the month. With
    ''' no rows it returns 1, not 0, because CalcSiAplicDeVerba divides by this value.
    ''' </summary>
    Private Function TotalizarAcompInsumoVerba(dtoItemProcSi As DTOItemProcSi) As Double
        Dim totalItemProcSi As Double
        Dim itemProcSi As New ItemProcSI
        Try
            With dtoItemProcSi
                itemProcSi = ConsultarItemProcSiPorInsumoPl(.Empresa,
                                                            .Obra,
                                                            .NumProc,
                                                            .InsumoProc,
                                                            .InsumoPl,
                                                            .PlMes)

                If itemProcSi.RowCount = 0 Then
                    Return 1
                End If

                With itemProcSi
                    Do While Not .DefaultView.EOF
                        totalItemProcSi += .GetColumn("Total")
                        .MoveNext()
                    Loop
                End With
            End With

            Return totalItemProcSi
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns 1 when no rows exist. Otherwise it returns the Qtde_itsi of the row the view is
    ''' positioned on after loading, without looping over the others.
    ''' </summary>
    Private Function TotalizarAcompInsumoQtde(dtoItemProcSi As DTOItemProcSi) As Double
        Dim totalItemProcSi As Double
        Dim itemProcSi As New ItemProcSI
        Try
            With dtoItemProcSi
                itemProcSi = ConsultarItemProcSiPorInsumoPl(.Empresa,
                                                            .Obra,
                                                            .NumProc,
                                                            .InsumoProc,
                                                            .InsumoPl,
                                                            .PlMes)

                If itemProcSi.RowCount = 0 Then
                    Return 1
                End If

                With itemProcSi
                    totalItemProcSi += .GetColumn("Qtde_itsi")
                End With
            End With

            Return totalItemProcSi
        Catch ex As Exception
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Copies the arguments into a new DTO. PlMes stays a string and is later parsed with CDate or
    ''' Date.Parse under the current culture, so it must be date text that culture can read.
    ''' CasaDecimalQtde sets the decimal places used by the unit conversions and by ArredN.
    ''' </summary>
    Public Function MontarDtoItemProcSi(empresa As Short, obra As String, processo As Integer, insumoProc As String, itemPl As String, produto As Integer, contrato As Integer,
                                        servicoPl As String, insumoPl As String, mesPl As String, casasDecQtde As Integer, casasDecpreco As Integer) As DTOItemProcSi
        Dim dtoItemProcSi As New DTOItemProcSi

        Try
            dtoItemProcSi.Empresa = empresa
            dtoItemProcSi.Obra = obra
            dtoItemProcSi.NumProc = processo
            dtoItemProcSi.InsumoProc = insumoProc
            dtoItemProcSi.ItemPl = itemPl
            dtoItemProcSi.ProdutoPl = produto
            dtoItemProcSi.ContratoPl = contrato
            dtoItemProcSi.ServicoPl = servicoPl
            dtoItemProcSi.InsumoPl = insumoPl
            dtoItemProcSi.PlMes = mesPl
            dtoItemProcSi.CasaDecimalQtde = casasDecQtde
            dtoItemProcSi.CasaDecimalPreco = casasDecpreco

            Return dtoItemProcSi
        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Returns the month's rows of one process item, each with Unid_Ins and G1G2_ins from Insumos.
    ''' The inner join on Empresa, Obra and InsumoPL = Cod_ins drops SI rows that have no matching
    ''' insumo. CDate raises an exception for text it cannot read as a date.
    ''' </summary>
    Public Function ConsultarItemProcSiComInsumo(codEmpresa As Short, codObra As String, numProcesso As Integer, codInsumoProc As String, mesPl As String) As ItemProcSI
        Try
            Dim itemProcSI As New ItemProcSI
            Dim SQL As String = String.Empty
            SQL = String.Format(" SELECT Unid_Ins, G1G2_ins, ItemProcSI.* 
                       FROM ItemProcSI
                       INNER JOIN INSUMOS
                       ON Empresa_itsi = Empresa_ins AND Obra_itsi = Obra_ins AND InsumoPL_itsi = Cod_ins
                       WHERE Empresa_itsi = {0} 
                       AND Obra_itsi = '{1}' 
                       AND NumProc_itsi = {2} 
                       AND InsumoProc_itsi = '{3}' 
                       AND PLMes_itsi = '{4}'", codEmpresa, Replace(codObra, "'", "''"), numProcesso, Replace(codInsumoProc, "'", "''"),
                                CDate(mesPl).ToString("MM/dd/yyyy"))
            itemProcSI.loadDefaultView(SQL)

            Return itemProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same filter as the month query above but without a month, so rows from all months of the
    ''' process item are returned.
    ''' </summary>
    Public Function ConsultarSiItemProcessoPorProcesso(codEmpresa As Integer, codObra As String, numProcesso As Integer, codInsumoProc As String) As ItemProcSI
        Try
            Dim itensProcSI As New ItemProcSI
            Dim SQL As String = String.Empty
            SQL = String.Format("SELECT * 
                       FROM ItemProcSI
                      WHERE Empresa_itsi = {0} 
                        AND Obra_itsi = '{1}' 
                        AND NumProc_itsi = {2} 
                        AND InsumoProc_itsi = '{3}'", codEmpresa,
                                            Replace(codObra, "'", "''"),
                                            numProcesso,
                                            Replace(codInsumoProc, "'", "''"))
            itensProcSI.loadDefaultView(SQL)
            Return itensProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fn_ListEmpObrNum splits chaveProcessos with ',' as the separator and yields Empresa, Obra
    ''' and Numero columns. Its inner join keeps only the ItemProcSI rows whose process is in that
    ''' list. The text must follow the format the function parses.
    ''' </summary>
    Public Function ConsultarSiItemProcessoPorChaveProcessos(chaveProcessos As String) As ItemProcSI
        Try
            Dim itensProcSI As New ItemProcSI
            Dim SQL As String = String.Empty
            SQL = String.Format("SELECT * 
                       FROM ItemProcSI
                      INNER JOIN Fn_ListEmpObrNum ('{0}', ',' ) AS EmpresaObraProc ON Empresa_itsi = Empresa AND Obra_itsi = Obra AND NumProc_itsi = Numero ", _
                                Replace(chaveProcessos, "'", "''"))
            itensProcSI.loadDefaultView(SQL)
            Return itensProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of a process with two computed totals. TotalSiAp is the row's Qtde ×
    ''' Preco. TotalPorItem is the sum of the same expression over all rows sharing Empresa, Obra,
    ''' NumProc and InsumoProc. COALESCE turns an empty sum into 0.
    ''' </summary>
    Public Function ConsultarItemProcSiPorProcesso(empresa As Short,
                                                   obra As String,
                                                   processo As Integer,
                                                   Optional apropData As Boolean = False) As ItemProcSI
        Dim itemProcSi As New ItemProcSI
        Dim sql As String
        Dim totalApropData As String = ""

        Try
            If apropData Then
                ' When apropData is set, both totals subtract ValDesconto, add ValAcrescimo and
                ' subtract ValParcelaExcluida, evaluated left to right. Example: Qtde 10, Preco 2,
                ' Desconto 3, Acrescimo 1, Excluida 0 give 20 - 3 + 1 - 0 = 18. The same fragment
                ' fills both {0} and {1}, so the row total and the group total stay consistent.
                totalApropData = " - ValDesconto_itsi + ValAcrescimo_itsi - ValParcelaExcluida_itsi "
            End If

            sql = String.Format(" SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, PlMes_itsi, InsumoPL_itsi, 
                            Qtde_itsi, Preco_itsi, Porc_itsi, ValDesconto_itsi, ValAcrescimo_itsi, ValParcelaExcluida_itsi, PorcItem_itsi, (Qtde_itsi * Preco_Itsi) {0} AS TotalSiAp,
                            COALESCE((SELECT COALESCE(SUM((Qtde_itsi * Preco_Itsi) {1}),0) 
                                      FROM ItemProcSI AS ITSI 
                                      WHERE ITSI.Empresa_itsi = ItemProcSI.Empresa_itsi 
                                            AND ITSI.Obra_itsi = ItemProcSI.Obra_itsi 
                                            AND ITSI.NumProc_itsi = ItemProcSI.NumProc_itsi 
                                            AND ITSI.InsumoProc_itsi = ItemProcSI.InsumoProc_itsi),0) AS TotalPorItem
                      FROM ItemProcSi", totalApropData, totalApropData)

            ' The WHERE is appended after the FROM. The correlated subquery's own filters are
            ' inside it and are not affected.
            sql &= String.Format(" WHERE Empresa_itsi = {0}
                       AND Obra_itsi = '{1}'", empresa, Replace(obra, "'", "''"))

            sql &= String.Format(" AND NumProc_itsi = {0} ", processo)

            itemProcSi.loadDefaultView(sql)

            Return itemProcSi
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only the company, obra, month and planning insumo columns of the SI rows of one
    ''' process item. The inner join with Itens_Proc on four columns keeps only rows whose process
    ''' item exists.
    ''' </summary>
    Public Function ConsultarItemProcSIComItensProc(empresa As Integer, obra As String, processo As Integer, insumoProc As String) As ItemProcSI
        Try
            Dim itemProcSi As New ItemProcSI

            With itemProcSi
                .Query.AddResultColumn("Empresa_itsi")
                .Query.AddResultColumn("Obra_itsi")
                .Query.AddResultColumn("PLMes_itsi")
                .Query.AddResultColumn("InsumoPL_itsi")
                .Joins.Add("Itens_Proc", JoinParameter.enumJoinType.InnerJoin)
                ' Each JoinColumn assignment pairs an ItemProcSI column, the property name, with
                ' the Itens_Proc column it must equal.
                .Joins("Itens_Proc").Empresa_itsi.JoinColumn = "Empresa_item"
                .Joins("Itens_Proc").Obra_itsi.JoinColumn = "ObraProc_Item"
                .Joins("Itens_Proc").NumProc_itsi.JoinColumn = "NumProc_Item"
                .Joins("Itens_Proc").InsumoProc_itsi.JoinColumn = "CodInsProc_Item"
                .Where.Empresa_itsi.Value = empresa
                .Where.Obra_itsi.Value = obra
                .Where.NumProc_itsi.Value = processo
                .Where.InsumoProc_itsi.Value = insumoProc
                .Query.Load()
            End With

            Return itemProcSi
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes the row described by info. Using disposes the entity even when Delete throws, and
    ''' the exception is rethrown.
    ''' </summary>
    Public Sub ExcluirItemProcSi(info As ItemProcSIInfo)
        Try

            Using itemsProcSi As New ItemProcSI
                itemsProcSi.Delete(info)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Finds SI rows in other processes that share a purchase order with numProcesso, restricted to
    ''' the process-side insumos in codigosInsumos. Each row carries insumo and service data, the
    ''' purchase order and a computed Saldo still to apply. The given process itself is excluded by
    ''' the derived Dados_Proc table.
    ''' </summary>
    Public Function ConsultarItemProcSiDaOrdemCompraPorProcesso(codigoEmpresa As Integer, codigoObra As String,
                                                          codigosInsumos As String, numProcesso As Integer) As ItemProcSI
        Dim ItemProcSi As New ItemProcSI
        Try

            With ItemProcSi

                .Query.AddResultExpression("ItemProcSI.* ")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("G1G2_ins")
                .Query.AddResultColumn("Unid_ins")
                .Query.AddResultColumn("Descr_comp")
                ' Saldo depends on G1G2_ins. For 1 it is a quantity: Qtde minus the applied
                ' quantity, divided by Fator_cu when a conversion row matched (factor 1 if null).
                ' Example: 10 - 4 = 6, factor 2, Saldo 3. For other values it is Preco minus the
                ' applied total. A missing applied value counts as 0.
                .Query.AddResultExpression("(CASE WHEN Insumos.G1G2_ins = 1 THEN (" &
                "      CASE WHEN UnidPL_cu = UnidProc_item THEN " &
                "        CAST((( Qtde_itsi - ISNULL(TotalAplic ,0)) / COALESCE(Fator_cu ,1)) " &
                "AS NUMERIC(30 ,18)) " &
                "    ELSE" & _
                "             (Qtde_itsi - ISNULL(TotalAplic ,0)) " &
                "    END" & _
                "            )  " &
                " ELSE  " &
                "   (Preco_itsi - ISNULL(TotalAplic ,0)) " &
                " END)",
                                           "Saldo")
                .Query.AddResultColumn("Dados_Proc.OrdemCompra_Proc",
                                       "OrdemCompra_Proc")

                .Joins.Add("Insumos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Insumos").Empresa_itsi.JoinColumn = "Empresa_ins"
                .Joins("Insumos").Obra_itsi.JoinColumn = "Obra_ins"
                .Joins("Insumos").InsumoPL_itsi.JoinColumn = "Cod_ins"

                .Joins.Add("Itens_Proc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Itens_Proc").Empresa_itsi.JoinColumn = "Empresa_item"
                .Joins("Itens_Proc").Obra_itsi.JoinColumn = "ObraProc_Item"
                .Joins("Itens_Proc").InsumoProc_itsi.JoinColumn = "CodInsProc_Item"
                .Joins("Itens_Proc").NumProc_itsi.JoinColumn = "NumProc_Item"

                ' Left outer join, so rows are kept when no unit conversion exists. UnidPL_cu and
                ' Fator_cu are then null, which the Saldo expression handles.
                .Joins.Add("ConversaoUnid", JoinParameter.enumJoinType.LeftOuterJoin)

                ' The two conditions match the conversion row from the process item's unit
                ' (UnidPL_cu) to the insumo's unit (UnidConvertida_cu).
                .Joins("ConversaoUnid").AddJoinCondition(
                     .Joins("Itens_Proc"),
                     _Itens_Proc.Parameters.UnidProc_Item,
                     WhereParameter.Operand.Equal).JoinColumn = "UnidPL_cu"

                .Joins("ConversaoUnid").AddJoinCondition(
                    .Joins("Insumos"),
                    _Insumos.Parameters.Unid_ins,
                    WhereParameter.Operand.Equal).JoinColumn = "UnidConvertida_cu"

                .Joins.Add("Composicoes", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Composicoes").Comp_itsi.JoinColumn = "Cod_comp"

                ' Derived table SiSaida totals outputs per full SI key and month. For G1G2_ins = 1
                ' it sums QtdeSaida. Otherwise it sums Total_sisai plus the summed ValDiferenca
                ' rounded to 2 places. A negative sum is rounded normally: -0.456 gives -0.46. A
                ' non-negative sum is truncated by the third ROUND argument: 0.456 gives 0.45, so
                ' 60 + 0.45 = 60.45.
                .Joins.Add("SELECT CASE WHEN G1G2_ins = 1 THEN " &
                "         COALESCE(SUM(SiS.QtdeSaida_sisai), 0)" &
                "        ELSE" &
                "          SUM(COALESCE(SiS.Total_sisai,0)) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END" &
                "        END AS  TotalAplic" &
                "       ,Empresa_sisai, Obra_sisai, InsumoProc_sisai, Item_sisai, Comp_sisai, Prod_sisai, Contrato_sisai, InsumoPL_sisai,NumProc_sisai, PLMes_sisai" &
                "  FROM SiSaida AS SiS " &
                " INNER JOIN Insumos " &
                "   ON Empresa_sisai  = Empresa_ins " &
                "  AND Obra_sisai     = Obra_ins " &
                "  AND InsumoPL_sisai = Cod_ins" &
                " GROUP BY " &
                "Empresa_sisai, Obra_sisai, InsumoProc_sisai, Item_sisai, Comp_sisai, Prod_sisai, Contrato_sisai, InsumoPL_sisai,NumProc_sisai, G1G2_ins, PLMes_sisai " _
                                 , "SiSaida", JoinParameter.enumJoinType.LeftOuterJoin, True)

                ' All ten key columns link the output totals to the exact SI row, month included,
                ' so outputs of another month or insumo are not counted.
                .Joins("SiSaida").Empresa_itsi.JoinColumn = "Empresa_sisai"
                .Joins("SiSaida").Obra_itsi.JoinColumn = "Obra_sisai"
                .Joins("SiSaida").InsumoProc_itsi.JoinColumn = "InsumoProc_sisai"
                .Joins("SiSaida").Item_itsi.JoinColumn = "Item_sisai"
                .Joins("SiSaida").Comp_itsi.JoinColumn = "Comp_sisai"
                .Joins("SiSaida").Prod_itsi.JoinColumn = "Prod_sisai"
                .Joins("SiSaida").Contrato_itsi.JoinColumn = "Contrato_sisai"
                .Joins("SiSaida").InsumoPL_itsi.JoinColumn = "InsumoPL_sisai"
                .Joins("SiSaida").PLMes_itsi.JoinColumn = "PLMes_sisai"
                .Joins("SiSaida").NumProc_itsi.JoinColumn = "NumProc_sisai"

                ' Derived table Dados_Proc lists processes from Dados_Proc and from paid
                ' ContasPagas (Status_pag = 1) with their purchase order. It keeps those whose
                ' order also belongs to numProcesso, then drops numProcesso itself with Num_Proc
                ' <>. UNION removes duplicate rows that appear in both sources.
                .Joins.Add("SELECT" &
                           " *" &
                           "   FROM (SELECT Num_Proc" &
                           "               ,Obra_Proc" &
                           "               ,Empresa_Proc" &
                           "               ,OrdemCompra_Proc" &
                           "           FROM Dados_Proc" &
                           "          UNION" &
                           "          SELECT NumProc_Pag AS Num_Proc" &
                           "               ,ObraProc_Pag AS Obra_Proc" &
                           "               ,Empresa_pag AS Empresa_Proc " &
                           "               ,OrdemCompra_Pag AS OrdemCompra_Proc" &
                           "           FROM ContasPagas" &
                           "          WHERE Status_pag = 1) AS processo" &
                           " INNER JOIN " &
                           "       (SELECT oc.Empresa_Ocp" &
                           "               ,oc.Obra_Ocp" &
                           "               ,oc.NumeroOC_Ocp" &
                           "           FROM OrdemCompra  AS oc" &
                           "        INNER JOIN (" &
                           "         SELECT Num_Proc" &
                           "               ,Obra_Proc" &
                           "               ,Empresa_Proc" &
                           "               ,OrdemCompra_Proc" &
                           "           FROM Dados_Proc" &
                           "          WHERE Empresa_proc = " & codigoEmpresa &
                           "           AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "' " &
                           "           AND Num_Proc = " & numProcesso &
                           "        UNION " &
                           "        SELECT NumProc_Pag AS Num_Proc" &
                           "               ,ObraProc_Pag AS Obra_Proc" &
                           "               ,Empresa_pag AS Empresa_Proc" &
                           "               ,OrdemCompra_Pag AS OrdemCompra_Proc" &
                           "           FROM ContasPagas" &
                           "          WHERE  Status_pag  = 1 " &
                           "           AND Empresa_pag  = " & codigoEmpresa &
                           "           AND ObraProc_Pag = '" & Replace(codigoObra, "'", "''") & "' " &
                           "           AND NumProc_Pag  =  " & numProcesso &
                           " )       AS Dados_Proc" &
                           "      ON  Dados_Proc.Empresa_Proc = oc.Empresa_Ocp" &
                           "     AND Dados_Proc.Obra_Proc = oc.Obra_Ocp" &
                           "     AND Dados_Proc.OrdemCompra_Proc = oc.NumeroOC_Ocp " &
                           " )  AS OrdemComp" &
                           "   ON  processo.Empresa_Proc    = OrdemComp.Empresa_Ocp " &
                           " AND processo.Obra_Proc        = OrdemComp.Obra_Ocp " &
                           " AND processo.OrdemCompra_Proc = OrdemComp.NumeroOC_Ocp " &
                           " WHERE Num_Proc <> " & numProcesso _
                                 , "Dados_Proc", JoinParameter.enumJoinType.InnerJoin, True)

                .Joins("Dados_Proc").Empresa_itsi.JoinColumn = "Empresa_Proc"
                .Joins("Dados_Proc").Obra_itsi.JoinColumn = "Obra_Proc"
                .Joins("Dados_Proc").NumProc_itsi.JoinColumn = "Num_Proc"

                ' UseParameter = False places codigosInsumos into the IN list as literal SQL text.
                ' The caller must pass a list already written as SQL values.
                .Where.InsumoProc_itsi.Value = codigosInsumos
                .Where.InsumoProc_itsi.Operator = WhereParameter.Operand.In
                .Where.InsumoProc_itsi.UseParameter = False

                .Query.Load()
            End With

            Return ItemProcSi
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters by the planning service key only, so rows from every process, month and planning
    ''' insumo under that service are returned.
    ''' </summary>
    Public Function ConsultarItemProcSiPorServicoPl(codigoEmpresa As Integer, codigoObra As String, codigoProduto As Integer, codigoContrato As Integer,
                                                    codigoItemPl As String, codigoServicoPl As String) As ItemProcSI
        Try
            Dim itemProcSi As New ItemProcSI

            With itemProcSi
                .Where.Empresa_itsi.Value = codigoEmpresa
                .Where.Obra_itsi.Value = codigoObra
                .Where.Prod_itsi.Value = codigoProduto
                .Where.Contrato_itsi.Value = codigoContrato
                .Where.Item_itsi.Value = codigoItemPl
                .Where.Comp_itsi.Value = codigoServicoPl
                .Query.Load()
            End With

            Return itemProcSi
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each process-side insumo in listaItens, finds the latest process that has SI rows for
    ''' the month. Latest is highest DataProc_dproc, then highest NumProc_dproc on ties. It returns
    ''' that process's SI rows for the month with insumo details. The OUTER APPLY yields the process
    ''' only for itens_proc rows of that same process, and the IS NOT NULL filter drops the rest.
    ''' Rows whose PlanInsumo is marked inactive are excluded. Rows with no PlanInsumo match count
    ''' as active through ISNULL.
    ''' </summary>
    Public Function ConsultarSiItemUltimoProcPagamento(empresa As Integer,
                                                       obra As String,
                                                       listaItens As String,
                                                       mesPl As String,
                                                       somenteInsumoVerba As Boolean) As ItemProcSI
        Dim itemProcSi As New ItemProcSI
        Dim sql As New Text.StringBuilder

        Try
            ' The month fills both {1} and {4}, unquoted, so FormatarDataBD must return a complete
            ' SQL date literal. Fn_SplitForTable splits listaItens on commas into an Item column.
            sql.Append(String.Format("SELECT ips.*,
                                 Insumos.Descr_ins,
                                 Insumos.Unid_ins,
                                 Insumos.CatIns_ins,
                                 Insumos.G1G2_ins,
                                 InsumosGeral.Cap_ins
                            FROM itens_proc
                            INNER JOIN dbo.Fn_SplitForTable('{0}',',') AS Ins
                            ON itens_proc.CodInsProc_Item = ins.Item
                            OUTER APPLY(SELECT * 
                                        FROM(SELECT TOP 1 vwDadosProc.NumProc_dproc,DataProc_dproc
		 		                                FROM vwDadosProc 
				                        INNER JOIN Itens_proc AS Ip
					                            ON vwDadosProc.Empresa_dproc = ip.Empresa_item
					                            AND vwDadosProc.Obra_dproc = ip.ObraProc_Item
					                            AND vwDadosProc.NumProc_dproc = ip.NumProc_Item
					                            WHERE vwDadosProc.Empresa_dproc = itens_proc.Empresa_item
					                            AND vwDadosProc.Obra_dproc = itens_proc.ObraProc_Item
					                            AND Ip.CodInsProc_Item = itens_proc.CodInsProc_Item
					                            AND EXISTS(SELECT NULL
								                            FROM ItemProcSi ips
								                            WHERE ips.Empresa_itsi = ip.Empresa_item
								                                AND ips.Obra_itsi = ip.ObraProc_Item
						                                        AND ips.NumProc_itsi = ip.NumProc_Item
								                                AND ips.InsumoProc_itsi = ip.CodInsProc_Item
								                                AND ips.PLMes_itsi = {1})                                         
				                        ORDER BY DataProc_dproc DESC, NumProc_dproc DESC) AS processo
			                        WHERE processo.NumProc_dproc = itens_proc.NumProc_Item) AS Processo
                            INNER JOIN ItemProcSI AS ips 
                            ON ips.InsumoProc_itsi = itens_proc.CodInsProc_Item 
                            AND ips.Empresa_itsi = itens_proc.Empresa_item 
                            AND ips.NumProc_itsi = itens_proc.NumProc_Item 
                            AND ips.Obra_itsi = itens_proc.ObraProc_Item
                            INNER JOIN Insumos 
                            ON  Insumos.Empresa_ins = ips.Empresa_itsi
                            AND Insumos.Obra_ins = ips.Obra_itsi
                            AND Insumos.Cod_ins = ips.InsumoPL_itsi        
                            LEFT JOIN InsumosGeral 
                            ON  ips.InsumoPL_itsi = InsumosGeral.Cod_ins                                     
                            LEFT JOIN PlanInsumo AS pi1
                            ON pi1.Empresa_pi = ips.Empresa_itsi
                            AND pi1.Obra_pi = ips.Obra_itsi
                            AND pi1.Prod_pi = ips.Prod_itsi
                            AND pi1.Contrato_pi = ips.Contrato_itsi
                            AND pi1.Item_pi = ips.Item_itsi
                            AND pi1.Serv_pi = ips.Comp_itsi
                            AND pi1.CodIns_pi = ips.InsumoPL_itsi
                            WHERE Empresa_item = {2}
                            AND ObraProc_Item = '{3}'
                            AND ips.PLMes_itsi = {4}
                            AND Processo.NumProc_dproc IS NOT NULL
                            AND ISNULL(pi1.AtInat_pi, 0) = 0", Replace(listaItens, "'", "''"), FormatarDataBD(CDate(mesPl)), empresa, Replace(obra, "'", "''"), FormatarDataBD(CDate(mesPl))))

            ' Appended after the last WHERE condition, so it narrows the result with AND to
            ' insumos whose G1G2_ins is 2.
            If somenteInsumoVerba Then
                sql.AppendLine(" AND Insumos.G1G2_ins = 2 ")
            End If

            itemProcSi.loadDefaultView(sql.ToString)

            Return itemProcSi
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every SI row of the listed processes in one obra. The process list is rewritten by
    ''' MontarListaNumeros before it enters the IN clause.
    ''' </summary>
    Public Function ConsultarItemProcSiPorProcessos(empresa As Integer, obra As String, processos As String) As ItemProcSI
        Try
            Dim itemProcSi As New ItemProcSI

            itemProcSi.loadDefaultView(String.Format(" SELECT *
       	                                    FROM ItemProcSI
       	                                   WHERE Empresa_itsi = {0}
       	                                     AND Obra_itsi = '{1}'
       	                                     AND NumProc_itsi IN ({2})", empresa, Replace(obra, "'", "''"), MontarListaNumeros(processos)))
            Return itemProcSi
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits the list on commas, trims each part and reparses it as an Integer with invariant
    ''' culture. For example, " 12, 7" becomes "12,7". Any part that is not an integer throws
    ''' FormatException. This includes an empty list or an empty part from "1,,2" or a trailing
    ''' comma.
    ''' </summary>
    Private Shared Function MontarListaNumeros(lista As String) As String
        Dim numeros As New System.Collections.Generic.List(Of String)
        For Each parte As String In lista.Split(","c)
            numeros.Add(Integer.Parse(parte.Trim(), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Returns the approved SI quantity minus the amount GerSaida reports as already applied for
    ''' the same planning key and month. Example: approved 50, applied 35, result 15. The result is
    ''' negative when more has been applied than approved.
    ''' </summary>
    Public Function RetornarSaldoSiAAplicar(empresa As Integer,
                                            obra As String,
                                            produto As Integer,
                                            contrato As Integer,
                                            item As String,
                                            servico As String,
                                            insumoPL As String,
                                            mesPL As String) As Double
        Dim qtdeSiAprov As Double
        Dim valorAplicado As Double
        Dim itemProcSi As New ItemProcSI
        Dim siSaida As New SiSaida
        Dim gerSaida As New GerSaida

        Try
            qtdeSiAprov = RetornaQtdeSiAprovadaPorSI(empresa, obra, produto, contrato, item, servico, insumoPL, mesPL)
            valorAplicado = gerSaida.RetornarValorAplicadoItemPorSi(empresa, obra, produto, contrato, item, servico, insumoPL, mesPL, 0)

            Return qtdeSiAprov - valorAplicado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Qtde_itsi across every process and process-side insumo that carry this planning key and
    ''' month. COALESCE makes the sum 0 when nothing matches. The aggregate is aliased Qtde_itsi so
    ''' the typed Qtde_itsi property returns it after loading.
    ''' </summary>
    Public Function RetornaQtdeSiAprovadaPorSI(empresa As Integer,
                                               obra As String,
                                               produto As Integer,
                                               contrato As Integer,
                                               item As String,
                                               servico As String,
                                               insumoPL As String,
                                               mesPL As String) As Double
        Dim qtdeSiAprov As Double
        Dim itemProcSi As New ItemProcSI

        Try
            With itemProcSi
                .Query.AddResultColumn("COALESCE(SUM(Qtde_itsi),0)", "Qtde_itsi")
                .Where.Empresa_itsi.Value = empresa
                .Where.Obra_itsi.Value = obra
                .Where.Prod_itsi.Value = produto
                .Where.Contrato_itsi.Value = contrato
                .Where.Item_itsi.Value = item
                .Where.Comp_itsi.Value = servico
                ' An empty or Nothing insumoPL leaves InsumoPL_itsi unfiltered, so the sum covers
                ' all planning insumos of the service.
                If Not String.IsNullOrEmpty(insumoPL) Then
                    .Where.InsumoPL_itsi.Value = insumoPL
                End If
                .Where.PLMes_itsi.Value = mesPL
                .Query.Load()
            End With

            Return itemProcSi.Qtde_itsi
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Dispose"

    ''' <summary>
    ''' Set by Dispose so that repeated Dispose calls see the object as already disposed.
    ''' </summary>
    Private disposedValue As Boolean

    ''' <summary>
    ''' The disposedValue check has an empty body, so this only records disposal. Overridable lets a
    ''' derived class add cleanup and call the base method.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)

        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True

    End Sub
    ''' <summary>
    ''' Forwards to the overridable Dispose with disposing = True, the pattern for disposal called
    ''' from code.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
