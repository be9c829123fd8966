' Builds a Venda business object from the current row of a temporary-table recordset, and creates
' a blank Excel import workbook with one named worksheet per import sheet.
' PreencherUmRegistroDaVenda first fills every writable property by reflection, using the field
' dictionary of the Vendas sheet. It then reads the financing, receivables, history and
' shopping-rent fields one at a time through RetornarValorCampoTabelaTemp, replacing blank values
' with defaults. GerarPlanilhaImportacaoVenda adds the worksheets and passes each one to
' CriarPlanilhasExcel, which names and styles it and calls PreencherCabecalhos. Option Strict Off
' allows the Object values returned by the lookups to be passed where String is expected, and it
' allows the late-bound worksheet indexing.
Option Strict Off
Option Explicit On
Imports System.Reflection
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Enumeradores

Namespace Importacao
''' <summary>
''' Definição da classe de importação de Vendas, a qual contém todos os métodos para geração e retorno de uma planilha
''' de importação de Vendas
''' </summary>
Partial Public Class ImportacaoVenda

    ''' <summary>
    ''' These sheet names become the worksheet names in the generated workbook. The same strings are
    ''' passed as the sheet argument to the field lookups, and PLAN_VENDAS is also the key into
    ''' DicionarioDePlanilhasDeImportacaoDeVendas.
    ''' </summary>
    Private Const PLAN_VENDAS As String = "Vendas"
    Private Const PLAN_RECEBIDAS As String = "Recebidas"
    Private Const PLAN_RECEBIMENTOS As String = "Recebimentos"
    Private Const PLAN_COMENTARIOS As String = "Comentarios"
    Private Const PLAN_VENDAIMPOSTO As String = "VendaImposto"
    Private Const PLAN_DESCONTOCONDICIONALVINCULADO As String = "DescontoCondicionalVinculado"
    Private Const PLAN_DESCONTOCUSTAS As String = "DescontoCustas"
    Private Const PLAN_VENDADESCONTOIMPOSTO As String = "VendaDescontoImposto"
    Private Const PLAN_VENDASVINCULO As String = "VendasVinculo"

#Region "Métodos públicos"

    ''' <summary>
    ''' Retorna uma venda com os dados preenchidos a partir da leitura do RecordSet de vendas de uma tabela temporária
    ''' </summary>
    ''' <param name="RSVendas">RecordSet que contém as informações a serem lidas da tabela temporária</param>
    ''' <returns>Um objeto do tipo Venda já com as propriedades informadas com os valores do Recordset</returns>
    Public Function PreencherUmRegistroDaVenda(RSVendas As UAUADODB.Recordset) As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda
        Dim Venda As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda = New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda

        Try
            ' Only the current row is read; nothing here moves the cursor, so the caller must
            ' advance the recordset between calls and must handle a Nothing result at end of file.
            If RSVendas.EOF Then Return Nothing

            ' Properties without a setter are skipped. Every other property is handed to the
            ' helper together with the Vendas dictionary, which decides which temp-table column,
            ' if any, feeds it.
            Dim Itens As PropertyInfo() = Venda.GetType.GetProperties()

            For Each prop As PropertyInfo In Itens
                If prop.CanWrite Then
                    PreencherPropriedadeComValorCampoTabelaTemp(Venda, prop, RSVendas, PLAN_VENDAS, DicionarioDePlanilhasDeImportacaoDeVendas(PLAN_VENDAS))
                End If
            Next
            ' These steps run after the bulk fill, so they override it. For example, whatever
            ' reflection put into ObraFiscal is replaced by Obra.
            TratarCamposTextoVenda(Venda)
            Venda.ObraFiscal = Venda.Obra
            ' Formatting to a short date and parsing it back drops the time of day, so 14:35 today
            ' becomes 00:00 today. Both the formatting and the parsing use the current culture.
            Venda.DataDeCadastro = Convert.ToDateTime(DateTime.Now.ToShortDateString())

            ' Código que preenche o Status de Cobrança da Venda com o id ou a Sigla dos Status de Cobrança
            Venda.CarregaListaDeStatusDeCobranca(RetornarValorCampoTabelaTemp("StatusCobranca_Ven", RSVendas, PLAN_VENDAS, String.Empty, "Texto"))

            ' Código que preenche o Status de Escritura da Venda com o id ou a Sigla dos Status de Escritura
            Venda.CarregaListaDeStatusDaEscritura(RetornarValorCampoTabelaTemp("StatusEscritura_Ven", RSVendas, PLAN_VENDAS, String.Empty, "Texto"))

            ' AluguelShopping is created and filled only for shopping-rent sales; other sale types
            ' keep whatever the Venda constructor set.
            If Venda.TipoDeVenda = EnumeradoresVenda.TipoDeVenda.AluguelShopping Then
                Venda.AluguelShopping = New AluguelDeShopping
                ' The activity code has its special characters replaced by the monitoring sigla
                ' codes before it is stored.
                Venda.AluguelShopping.CodigoAtividade =
                    UAU.Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(RetornarValorCampoTabelaTemp("CodAtividade_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Texto"), UAU.Comp.Enumeradores.TipoResultadoTrocaDeCaracteres.TrocarCaracteresEspeciaisParaSiglasCaracteresMonitoramento)

                ' Each numeric field has its own empty Catch, so a value that fails to convert
                ' leaves only that property unset and the remaining fields still load.
                Try : Venda.AluguelShopping.TipoDeContrato = RetornarValorCampoTabelaTemp("ContratoCto_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try
                Try : Venda.AluguelShopping.BaseAluguelPercentual = RetornarValorCampoTabelaTemp("BaseAluguelPercentual_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try

                Try : Venda.AluguelShopping.Area = RetornarValorCampoTabelaTemp("Area_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try

                Try : Venda.AluguelShopping.Frente = RetornarValorCampoTabelaTemp("Frente_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try

                Try : Venda.AluguelShopping.Profundidade = RetornarValorCampoTabelaTemp("Profundidade_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try

                Try : Venda.AluguelShopping.CodigoLocalizacao = RetornarValorCampoTabelaTemp("NumLocal_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try

                Try : Venda.AluguelShopping.PercentualAluguel = RetornarValorCampoTabelaTemp("AluguelPercent_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try

                Try : Venda.AluguelShopping.TipoDeReceita = RetornarValorCampoTabelaTemp("TipoReceitaInformada_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try

                Try : Venda.AluguelShopping.ValorBaseFPP = RetornarValorCampoTabelaTemp("ValBaseFPP_Vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try
                Try : Venda.AluguelShopping.PercentualFPP = RetornarValorCampoTabelaTemp("ValPercenFPP_vsh", RSVendas, PLAN_VENDAS, String.Empty, "Numérico") : Catch : End Try
            End If

            ' The blank check repeats for every field below. Or does not short-circuit, so both
            ' tests always run, and String.IsNullOrEmpty also returns True for Nothing. A blank
            ' value gets a fixed default; anything else is converted.
            Dim DataAssinatura As Object = RetornarValorCampoTabelaTemp("DataAssinatura_vfi", RSVendas, PLAN_VENDAS, , "Data")
            If (IsNothing(DataAssinatura) Or String.IsNullOrEmpty(DataAssinatura)) Then
                Venda.FinanciamentoImobiliario.DataAssinatura = Nothing
            Else
                Venda.FinanciamentoImobiliario.DataAssinatura = Convert.ToDateTime(DataAssinatura)
            End If

            Dim ValorPreFinanciamento As Object = RetornarValorCampoTabelaTemp("ValorPreFinanciamento_vfi", RSVendas, PLAN_VENDAS, String.Empty, "Numérico")
            If (IsNothing(ValorPreFinanciamento) Or String.IsNullOrEmpty(ValorPreFinanciamento)) Then
                Venda.FinanciamentoImobiliario.ValorPreFinanciamento = 0.0
            Else
                ' The amount is rounded to two decimals as text before assignment, so 1500.5
                ' becomes "1500.50". Convert.ToDecimal parses strings with the current culture.
                Venda.FinanciamentoImobiliario.ValorPreFinanciamento = Convert.ToDecimal(ValorPreFinanciamento).ToString("0.00")
            End If

            Dim ValorFinanciamento As Object = RetornarValorCampoTabelaTemp("ValorFinanciado_vfi", RSVendas, PLAN_VENDAS, , "Numérico")
            If (IsNothing(ValorFinanciamento) Or String.IsNullOrEmpty(ValorFinanciamento)) Then
                Venda.FinanciamentoImobiliario.ValorFinanciamento = 0.0
            Else
                Venda.FinanciamentoImobiliario.ValorFinanciamento = Convert.ToDecimal(ValorFinanciamento).ToString("0.00")
            End If

            ' Convert.ToByte accepts only 0 to 255. A value such as 300 throws OverflowException,
            ' which is not caught here and ends the whole read.
            Dim TipoContrato As Object = RetornarValorCampoTabelaTemp("TipoContrato_vcr", RSVendas, PLAN_VENDAS, , "Numérico")
            If (IsNothing(TipoContrato) Or String.IsNullOrEmpty(TipoContrato)) Then
                Venda.ConfiguracoesRecebiveis.TipoContrato = 0
            Else
                Venda.ConfiguracoesRecebiveis.TipoContrato = Convert.ToByte(TipoContrato).ToString
            End If

            Dim TipoAmortizacao As Object = RetornarValorCampoTabelaTemp("TipoAmortizacao_vcr", RSVendas, PLAN_VENDAS, , "Numérico")
            If (IsNothing(TipoAmortizacao) Or String.IsNullOrEmpty(TipoAmortizacao)) Then
                Venda.ConfiguracoesRecebiveis.TipoAmortizacao = 0
            Else
                Venda.ConfiguracoesRecebiveis.TipoAmortizacao = Convert.ToByte(TipoAmortizacao).ToString
            End If

            Dim IndicePreObra As Object = RetornarValorCampoTabelaTemp("IndicePreObra_vcr", RSVendas, PLAN_VENDAS, , "Numérico")
            If (IsNothing(IndicePreObra) Or String.IsNullOrEmpty(IndicePreObra)) Then
                Venda.ConfiguracoesRecebiveis.IndicePreObra = 0
            Else
                Venda.ConfiguracoesRecebiveis.IndicePreObra = Convert.ToByte(IndicePreObra).ToString
            End If

            Dim IndicePosObra As Object = RetornarValorCampoTabelaTemp("IndicePosObra_vcr", RSVendas, PLAN_VENDAS, , "Numérico")
            If (IsNothing(IndicePosObra) Or String.IsNullOrEmpty(IndicePosObra)) Then
                Venda.ConfiguracoesRecebiveis.IndicePosObra = 0
            Else
                Venda.ConfiguracoesRecebiveis.IndicePosObra = Convert.ToByte(IndicePosObra).ToString
            End If

            ' The annual interest gets the same two-decimal formatting as the financing amounts,
            ' and its blank default is 0.0.
            Dim JurosAnual As Object = RetornarValorCampoTabelaTemp("JurosAnual_vcr", RSVendas, PLAN_VENDAS, , "Numérico")
            If (IsNothing(JurosAnual) Or String.IsNullOrEmpty(JurosAnual)) Then
                Venda.ConfiguracoesRecebiveis.JurosAnual = 0.0
            Else
                Venda.ConfiguracoesRecebiveis.JurosAnual = Convert.ToDecimal(JurosAnual).ToString("0.00")
            End If

            Dim AplicacaoJuros As Object = RetornarValorCampoTabelaTemp("AplicacaoJuros_vcr", RSVendas, PLAN_VENDAS, , "Numérico")
            If (IsNothing(AplicacaoJuros) Or String.IsNullOrEmpty(AplicacaoJuros)) Then
                Venda.ConfiguracoesRecebiveis.AplicacaoJuros = 0
            Else
                Venda.ConfiguracoesRecebiveis.AplicacaoJuros = Convert.ToByte(AplicacaoJuros).ToString
            End If

            ' The cession signing date goes into the history object, which is separate from the
            ' financing signing date read above.
            Dim DataAssinaturaCessao As Object = RetornarValorCampoTabelaTemp("DataAssinaturaCessao_vhist", RSVendas, PLAN_VENDAS, , "Data")
            If (IsNothing(DataAssinaturaCessao) Or String.IsNullOrEmpty(DataAssinaturaCessao)) Then
                Venda.Historico.DataAssinatura = Nothing
            Else
                Venda.Historico.DataAssinatura = Convert.ToDateTime(DataAssinaturaCessao)
            End If

            ' A blank new-sale number leaves NumNovaVenda as Nothing instead of 0. A non-blank
            ' value passes through Int32 and is stored as text, so "42" stays "42".
            Dim NumeroNovaVenda As Object = RetornarValorCampoTabelaTemp("NumNovaVend_vhist", RSVendas, PLAN_VENDAS, , "Numérico")
            If (IsNothing(NumeroNovaVenda) Or String.IsNullOrEmpty(NumeroNovaVenda)) Then
                Venda.Historico.NumNovaVenda = Nothing
            Else
                Venda.Historico.NumNovaVenda = Convert.ToInt32(NumeroNovaVenda).ToString
            End If

            Return Venda
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que define todas as planilhas, cabeçalhos e estilos para geração da planilha de importação de lista de vendas (1-Vendas, 2-ContasReceber, 3-ItensVenda, 4-Recebidas, 5-
    ''' Recebimentos e assim por diante...)
    ''' </summary>
    Public Sub GerarPlanilhaImportacaoVenda(enderecoExcel As String)

        ' The Excel instance is created outside the Try so that the Catch block can still call
        ' Quit on it.
        Dim aplexcel As New Microsoft.Office.Interop.Excel.Application

        Try
            Dim W_Libro As Microsoft.Office.Interop.Excel.Workbook = aplexcel.Workbooks.Add()
            aplexcel.DisplayAlerts = False
            aplexcel.Visible = False

            ' The new workbook must contain a sheet named Plan1, or this lookup fails before any
            ' sheet is built.
            Dim W_hoja As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Item("Plan1")

            ' Deleting the sheet at Count - 1 each time leaves only the last sheet. With three
            ' sheets, item 2 is deleted, then item 1, and sheet 3 remains. With one sheet the loop
            ' does not run.
            Do While Not W_Libro.Worksheets.Count = 1
                W_hoja = W_Libro.Worksheets(W_Libro.Worksheets.Count - 1)
                W_hoja.Delete()
            Loop

            ' Add with no arguments inserts the new sheet before the active one and makes it
            ' active. Each later Add therefore lands further left, so PlanilhaVendas, added last,
            ' ends up first. W_hoja sits after all of them, just before the leftover default
            ' sheet, which is never renamed.
            W_hoja = W_Libro.Worksheets.Add()

            Dim PlanilhaVinculoVendas As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaDescontoImpostoVenda As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaDescontoCusta As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaDescontoCondicionalVinculado As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaVendasImpostos As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaVendasSeguros As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaControleComissao As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaComentarios As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaRecebida As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaRecebimento As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaVendaCliente As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaPlanoIndexador As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaItensVenda As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaContasReceber As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()
            Dim PlanilhaVendas As Microsoft.Office.Interop.Excel.Worksheet = W_Libro.Worksheets.Add()

            ' The required sheets are named and given headers first. The sheet names must stay
            ' distinct, because two worksheets in one workbook cannot share a name.
            PlanilhaVendas = CriarPlanilhasExcel(PlanilhaVendas, PLAN_VENDAS)
            PlanilhaContasReceber = CriarPlanilhasExcel(PlanilhaContasReceber, PLAN_CONTASRECEBER)
            PlanilhaItensVenda = CriarPlanilhasExcel(PlanilhaItensVenda, PLAN_ITENSVENDA)
            PlanilhaPlanoIndexador = CriarPlanilhasExcel(PlanilhaPlanoIndexador, PLAN_PLANOINDEXADOR)
            PlanilhaVendaCliente = CriarPlanilhasExcel(PlanilhaVendaCliente, PLAN_VENDACLIENTES)

            PlanilhaRecebida = CriarPlanilhasExcel(PlanilhaRecebida, PLAN_RECEBIDAS)
            PlanilhaRecebimento = CriarPlanilhasExcel(PlanilhaRecebimento, PLAN_RECEBIMENTOS)
            PlanilhaComentarios = CriarPlanilhasExcel(PlanilhaComentarios, PLAN_COMENTARIOS)

            'Planilhas opcionais
            PlanilhaControleComissao = CriarPlanilhasExcel(PlanilhaControleComissao, PLAN_CONTROLECOMISSAO)
            PlanilhaVendasSeguros = CriarPlanilhasExcel(PlanilhaVendasSeguros, PLAN_VENDASSEGURO)
            PlanilhaVendasImpostos = CriarPlanilhasExcel(PlanilhaVendasImpostos, PLAN_VENDAIMPOSTO)
            PlanilhaDescontoCondicionalVinculado = CriarPlanilhasExcel(PlanilhaDescontoCondicionalVinculado, PLAN_DESCONTOCONDICIONALVINCULADO)
            PlanilhaDescontoCusta = CriarPlanilhasExcel(PlanilhaDescontoCusta, PLAN_DESCONTOCUSTAS)
            PlanilhaDescontoImpostoVenda = CriarPlanilhasExcel(PlanilhaDescontoImpostoVenda, PLAN_VENDADESCONTOIMPOSTO)
            PlanilhaVinculoVendas = CriarPlanilhasExcel(PlanilhaVinculoVendas, PLAN_VENDASVINCULO)
            ' The first sheet added, W_hoja, becomes the fiança sheet.
            W_hoja = CriarPlanilhasExcel(W_hoja, PLAN_VENDASFIANCAS)

            'Salvamos el libro 
            PlanilhaVinculoVendas.SaveAs(enderecoExcel)

            ' Quit closes the hidden Excel instance, and the variable is cleared so this method
            ' holds no further reference to it.
            aplexcel.Quit()
            aplexcel = Nothing
        Catch ex As Exception
            ' Quit has its own empty Catch so that a failure while closing Excel does not replace
            ' the original error, which Throw then rethrows unchanged.
            Try : aplexcel.Quit() : Catch : End Try
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que define os cabeçalhos de uma das planilhas da classe de importação de vendas
    ''' </summary>
    Private Function CriarPlanilhasExcel(ByRef abaExcel As Microsoft.Office.Interop.Excel.Worksheet, nomePlanilha As String) As Microsoft.Office.Interop.Excel.Worksheet
        ' The name is set first because PreencherCabecalhos receives only the sheet, so the
        ' sheet's name is what tells one sheet from another. Excel limits sheet names to 31
        ' characters; DescontoCondicionalVinculado uses 28.
        abaExcel.Name = nomePlanilha
        ' The font and wrapping are applied to every cell before the headers are written, so the
        ' header cells get Arial 10 without wrapping unless PreencherCabecalhos sets its own
        ' style.
        abaExcel.Cells.Font.Name = "Arial"
        abaExcel.Cells.Font.Size = 10
        abaExcel.Cells.WrapText = False
        Call PreencherCabecalhos(abaExcel)
        Return abaExcel
    End Function

#End Region

End Class
End Namespace
