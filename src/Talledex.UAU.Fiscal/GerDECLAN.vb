' Builds a DECLAN_RJ declaration from a DTODeclanRJ and saves it as a text file chosen in a
' save-file dialog. GerarArquivo drives the flow: it builds the header, identification and
' questionnaire records, fourteen VA records and twelve monthly RBM records, and then the trailer.
' The trailer's value sum is read back from the records already placed in the DECLAN_RJ object.
' Each amount comes from its own SQL sum over the invoice tables, built from the company list,
' base year and CFOP filters carried by the DTO. FormatarArquivo turns each record into a line
' through DECLAN_RJ.getLinha, in the same order as the line numbers stamped on the records.
Option Strict Off
Option Explicit On

Imports System.Linq
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' Exposed to COM through ComClass. GerarArquivo works only from its argument and local objects, so
''' each call builds a new file.
''' </summary>
<ComClass()> Public Class GerDECLAN
	Implements IDisposable

	''' <summary>
	''' Starts empty for each instance and is filled only through AddLancamentos, in call order.
	''' </summary>
	Private listaLancamentos As List(Of DTODeclanRJ) = New List(Of DTODeclanRJ)

	Private disposedValue As Boolean ' Para detectar chamadas redundantes

	' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
		' The flag makes the first call the only one that changes state; later calls fall through.
		If Not Me.disposedValue Then
			Me.disposedValue = True
        End If
	End Sub

	' Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
		' Passes True for the explicit-dispose path, then tells the GC that no finalizer run is
		' needed for this instance.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

    ''' <summary>
    ''' Appends without any check, so the same DTO added twice appears twice in the list.
    ''' </summary>
    Public Sub AddLancamentos(ByVal lancamento As DTODeclanRJ)
        listaLancamentos.Add(lancamento)
    End Sub

    ''' <summary>
    ''' Returns a ResultadoExecucao instead of throwing. Any exception from the queries, the record
    ''' building or the save is caught, and its message is copied into the result with Sucesso set
    ''' to False.
    ''' </summary>
    Public Function GerarArquivo(dadosDECLAN As DTODeclanRJ) As ResultadoExecucao

        Dim arqDECLAN As New DECLAN_RJ
        Dim result As New ResultadoExecucao
        Dim cDlg As New WUI.CaixaDeDialogo.CaixaDeDialogo
        Dim declaracoesInfo As New DeclaracoesMunicipaisInfo
        Dim gerDeclaracoes As New GerDeclaracoesMunicipais
        Dim arquivoFormatado As String
        Dim regListVA As New List(Of RegVA)
        Dim regListRBM As New List(Of RegRBM)

        Try
            ' Records are built in file order. The trailer must come last because it sums the
            ' value fields of QuestRes, VA and ReceitaBruta, read back from arqDECLAN.
            arqDECLAN.Header = MontarRegHeader()
            arqDECLAN.Ident = MontarIdent(dadosDECLAN)
            arqDECLAN.QuestRes = MontarQuestRes(dadosDECLAN)

            ' The loop bounds are the line numbers of the VA records. 4 to 17 gives 14 records,
            ' and each number is passed as linha so that it picks the adjustment code and becomes
            ' NumLinha.
            For i As Integer = 4 To 17
                regListVA.Add(MontarRegVA(dadosDECLAN, i))
            Next
            arqDECLAN.VA = regListVA

            ' 18 to 29 gives 12 records, one per month. MontarRegRBM derives the month as linha
            ' minus 17, so 18 is month 01 and 29 is month 12.
            For i As Integer = 18 To 29
                regListRBM.Add(MontarRegRBM(dadosDECLAN, i))
            Next
            arqDECLAN.ReceitaBruta = regListRBM

            ' Must follow both list assignments above, because RetornaSomaCampoValor loops over
            ' arqDECLAN.VA and arqDECLAN.ReceitaBruta.
            arqDECLAN.Trailler = MontarTrailler(arqDECLAN)

            ' MontarIdent sets both no-revenue flags to S. Here the flag is switched to N once the
            ' twelve monthly establishment values sum above zero. Doing this after the trailer
            ' leaves the trailer sum unchanged, because that sum reads only value fields.
            If regListRBM.Sum(Function(item) MetodosGerais.Dbl(item.ValReceitaBrutaEstab.Valor)) > 0 Then
                arqDECLAN.Ident.EstabSemReceitaAnoBase.Valor = "N"
            End If

            ' Same check for the company column. MontarRegRBM copies the establishment value there
            ' only when EstabEstado is S and writes 0 otherwise, so with any other EstabEstado
            ' this flag stays S.
            If regListRBM.Sum(Function(item) MetodosGerais.Dbl(item.ValReceitaBrutaEmp.Valor)) > 0 Then
                arqDECLAN.Ident.EmpSemReceitaAnoBase.Valor = "N"
            End If

            arquivoFormatado = ""
            ' Formatting runs before the dialog opens, so a formatting exception goes to the Catch
            ' and the dialog is never shown.
            arquivoFormatado = FormatarArquivo(arqDECLAN)

            cDlg.DiretorioInicial = BusinessEntity.UauBDPath
            cDlg.TituloDialogo = "DECLAN"
            cDlg.TipoArquivo = "Arquivo DECLAN|*.dcl"
            ' The suggested file name comes from the assembled declaration through getNomeArquivo.
            cDlg.NomeArquivo = arqDECLAN.getNomeArquivo
            ' With single selection, the code below reads only index 0 of ArquivosSalvos.
            cDlg.MultiSelect = False

            ' If the user cancels, nothing is written, and the result is returned without Sucesso
            ' being set here and without any message.
            If cDlg.SelecionarSalvarArquivo() Then
                ' Saved with the ISO-8859-1 encoding name, a single-byte Latin encoding, so
                ' accented characters in names are written as one byte each.
                cDlg.SalvarArquivo(cDlg.ArquivosSalvos(0), arquivoFormatado, "ISO-8859-1")
                result.Sucesso = True
                result.AddMensagem("Arquivo DECLAN gerado com Sucesso!")
            End If
            Return result
        Catch ex As Exception
            result.Mensagem = ex.Message
            result.Sucesso = False

            Return result
        End Try
    End Function

    ''' <summary>
    ''' Retorna somatória dos valores saindo de NotaFiscalEntTotalProduto campo ValTotProd_nftp 
    ''' em combinação com ItensNotaFiscalEntProduto (com base na natureza) campo ValTotProd_infep
    ''' de nota de Entrada e 'NF', Tipo_nfe <> 1, filtrando pelo Entrada Dentro ou Fora do Estado
    ''' </summary>
    ''' <param name="empresas"></param>
    ''' <param name="anoBase"></param>
    ''' <param name="entDentroForaEstado"></param>
    ''' <param name="cfops"></param>
    ''' <returns>valoTotProd_nftp</returns>
    ''' <remarks></remarks>
    Public Function RetornaEntradasAnoBase(ByVal empresas As String, ByVal anoBase As String, ByVal entDentroForaEstado As Integer, Optional ByVal cfops As String = "") As String
        ' Declared As String, so the summed value is converted to text implicitly, which Option
        ' Strict Off permits; the callers store it straight into record Valor fields.
        Try
            Dim nfeDAO As New NotasFiscaisEnt
            Dim strSql As New StringBuilder

            ' For each item line, ValTotProd, ValTotIpi, ValFrete, ValSeguro and ValDespAcess are
            ' added and ValDesconto is subtracted. ValIcmsSub is added only when
            ' SomaTotNFIcmsSub_nfetp is 1. In SQL a NULL operand makes the whole expression NULL,
            ' and COALESCE turns that into 0 for the line, so 100 plus 10 plus a NULL ValFrete
            ' counts as 0, not 110.
            strSql.Append("SELECT SUM(COALESCE(ValTotProd_infep + ValTotIpi_infep + ValFrete_infep + ")
            strSql.AppendLine("               ValSeguro_infep +(CASE SomaTotNFIcmsSub_nfetp WHEN 1 THEN ValIcmsSub_infep ELSE 0 END) ")
            strSql.AppendLine("               + ValDespAcess_infep - ValDesconto_infep, 0)) AS ValorContabil ")
            strSql.AppendLine("FROM   NotasFiscaisEnt ")
            ' Items are joined to their invoice by company and invoice number, and the totals row
            ' is joined the same way. The CFOP join supplies Tipo_cfop for the location filter.
            strSql.AppendLine("INNER JOIN ItensNotaFiscalEntProduto ")
            strSql.AppendLine("	ON NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
            strSql.AppendLine("	AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
            strSql.AppendLine("INNER JOIN NotaFiscalEntTotalProduto ")
            strSql.AppendLine("	ON NotaFiscalEntTotalProduto.Empresa_nfetp = NotasFiscaisEnt.Empresa_nfe ")
            strSql.AppendLine("	AND NotaFiscalEntTotalProduto.NumNfe_nfetp = NotasFiscaisEnt.Num_nfe ")
            strSql.AppendLine("INNER JOIN CFOP ")
            strSql.AppendLine("	ON CFOP.CodFiscal_cfop = ItensNotaFiscalEntProduto.CFOP_infep ")
            ' The company list goes through ListaEmpresasSql, which throws on any item that is not
            ' an integer, such as an empty string, before the query is sent.
            strSql.AppendFormat("WHERE EmpresaEscr_nfe IN ({0}) ", ListaEmpresasSql(empresas))

            ' CInt turns the year into a numeric literal. A non-numeric anoBase throws here, and
            ' the Catch below rethrows it.
            strSql.AppendFormat("	AND YEAR(DataSaiEnt_nfe) = {0} ", CInt(anoBase))
            strSql.AppendLine("    AND Especie_nfe = 'NF' ")

            strSql.AppendLine("	AND Tipo_nfe IN (0, 2) ")
            strSql.AppendLine("    AND Status_nfe = 1 ")

            ' The Integer argument is written into the SQL as the Tipo_cfop value. MontarQuestRes
            ' passes 0, 1 and 2 for EntAnoBaseEstadoRG, EntAnoBaseOutroEstadoRG and
            ' EntAnoBaseExteriorRG.
            strSql.AppendFormat("    AND Tipo_cfop = {0} ", entDentroForaEstado)

            ' An empty cfops adds no CFOP condition, so every CFOP of the matching Tipo_cfop
            ' counts.
            If cfops <> "" Then
                ' The outer quotes of the IN list are written here, while the caller's string
                ' supplies the inner quote-comma-quote separators.
                strSql.AppendFormat("    AND CFOP_infep IN ('{0}')", ListaCfopsSql(cfops))
            End If

            ' The DAO object is used here only to run the SQL text and to expose the single
            ' ValorContabil column of the result.
            nfeDAO.loadDefaultView(strSql.ToString)
            Return MetodosGerais.Dbl(nfeDAO.GetColumn("ValorContabil"))

        Catch ex As Exception

            ' Rethrows to the caller; when the call comes through GerarArquivo, the message ends
            ' up in its ResultadoExecucao.
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Retorna somatória dos valores saindo de NotaFiscalTotalProduto campo ValTotProd_nftp 
    ''' em combinação com ItensNotaFiscalProduto (com base na natureza) campo ValTotProd_infp 
    ''' de nota de Saída 'NF', Tipo_nf <> 1, filtrando pelo Saida Dentro ou Fora do Estado
    ''' </summary>
    ''' <param name="empresas"></param>
    ''' <param name="anoBase"></param>
    ''' <param name="saidaDentroForaEstado"></param>
    ''' <param name="cfops"></param>
    ''' <returns>valoTotProd_nftp</returns>
    ''' <remarks></remarks>
    Public Function RetornaSaidasAnoBase(ByVal empresas As String, ByVal anoBase As String, ByVal saidaDentroForaEstado As Integer, Optional ByVal cfops As String = "") As String
        ' Same accounting formula as RetornaEntradasAnoBase, applied to NotasFiscais,
        ' ItensNotaFiscalProduto and NotaFiscalTotalProduto, with the year taken from DataEmis_nf.
        Try

            ' Although it is a NotasFiscaisEnt object, it is used only to run the SQL text built
            ' below against the outgoing tables.
            Dim daoNFSQL As New NotasFiscaisEnt
            Dim strSQL As New StringBuilder

            ' The ValIcmsSub_infp term depends on SomaTotNFIcmsSub_nftp from the joined totals
            ' row, and a NULL operand zeroes the line through COALESCE, as in the entry query.
            strSQL.Append("SELECT SUM(COALESCE(ValTotProd_infp + ValTotIpi_infp + ValFrete_infp + ValSeguro_infp +( ")
            strSQL.AppendLine("                   CASE SomaTotNFIcmsSub_nftp WHEN 1 THEN ValIcmsSub_infp ELSE 0 END) ")
            strSQL.AppendLine("                   + ValDespAcess_infp - ValDesconto_infp, 0) ) AS ValorContabil  ")
            strSQL.AppendLine("FROM NotasFiscais ")
            strSQL.AppendLine("INNER JOIN ItensNotaFiscalProduto ")
            strSQL.AppendLine("	ON NotasFiscais.Empresa_nf = ItensNotaFiscalProduto.Empresa_infp ")
            strSQL.AppendLine("	AND NotasFiscais.Num_nf = ItensNotaFiscalProduto.NumNf_infp ")

            strSQL.AppendLine("INNER JOIN NotaFiscalTotalProduto ")
            strSQL.AppendLine("	ON NotaFiscalTotalProduto.Empresa_nftp = NotasFiscais.Empresa_nf  ")
            strSQL.AppendLine("	AND NotaFiscalTotalProduto.NumNf_nftp = NotasFiscais.Num_nf ")

            strSQL.AppendLine("INNER JOIN CFOP ")
            strSQL.AppendLine("	ON CFOP.CodFiscal_cfop = ItensNotaFiscalProduto.CFOP_infp ")

            strSQL.AppendFormat("WHERE  EmpresaEscr_nf IN ({0}) ", ListaEmpresasSql(empresas))
            strSQL.AppendFormat("	AND YEAR(DataEmis_nf) = {0} ", CInt(anoBase))

            strSQL.AppendLine("	AND Especie_nf = 'NF' ")
			strSQL.AppendLine("	AND Tipo_nf IN (0, 2)  ")

			' Outgoing invoices also need NumNfAux_nf other than '0' and Status_nf = 0, conditions
			' the entry queries do not have.
			strSQL.AppendLine("	AND NumNfAux_nf <> '0' ")
            strSQL.AppendLine("    AND Status_nf = 0 ")
            ' MontarQuestRes passes no CFOP list for Tipo_cfop 1 and 2, so those sums cover every
            ' CFOP of their type.
            strSQL.AppendFormat("    AND Tipo_cfop = {0} ", saidaDentroForaEstado)

            If cfops <> "" Then
                strSQL.AppendFormat("    AND CFOP_infp IN ('{0}') ", ListaCfopsSql(cfops))
            End If

            ' Returns one summed value across all selected companies; the figures are not split
            ' per company.
            daoNFSQL.loadDefaultView(strSQL.ToString)
            Return MetodosGerais.Dbl(daoNFSQL.GetColumn("ValorContabil"))

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Entrada Ativo Imobilizado: Soma dos valores da nota ref ao filtro de cfops informado, via 
    ''' Nota Fiscal de Entrada/Eletrônica que possui cadastro de Ativo Imobilizado.
    ''' </summary>
    ''' <param name="Empresas"></param>
    ''' <param name="anoBase"></param>
    ''' <param name="cfops"></param>
    ''' <returns></returns>
    Public Function RetornaEntradasVA(ByVal Empresas As String, ByVal anoBase As String, ByVal cfops As String) As Double

        ' Same entry query as RetornaEntradasAnoBase but without the Tipo_cfop condition, so the
        ' CFOP list alone selects lines across every location, and the result is returned as
        ' Double.
        Dim daoNFSQL As NotasFiscaisEnt
        Dim strSql As StringBuilder

        Try

            daoNFSQL = New NotasFiscaisEnt
            strSql = New StringBuilder

            strSql.Append("SELECT SUM(COALESCE(ValTotProd_infep + ValTotIpi_infep + ValFrete_infep + ")
            strSql.AppendLine("               ValSeguro_infep +(CASE SomaTotNFIcmsSub_nfetp WHEN 1 THEN ValIcmsSub_infep ELSE 0 END) ")
            strSql.AppendLine("               + ValDespAcess_infep - ValDesconto_infep, 0)) AS ValorContabil ")
            strSql.AppendLine("FROM   NotasFiscaisEnt ")
            strSql.AppendLine("INNER JOIN ItensNotaFiscalEntProduto ")
            strSql.AppendLine("	ON NotasFiscaisEnt.Empresa_nfe = ItensNotaFiscalEntProduto.Empresa_infep ")
            strSql.AppendLine("	AND NotasFiscaisEnt.Num_nfe = ItensNotaFiscalEntProduto.NumNfe_infep ")
            strSql.AppendLine("INNER JOIN NotaFiscalEntTotalProduto ")
            strSql.AppendLine("	ON NotaFiscalEntTotalProduto.Empresa_nfetp = NotasFiscaisEnt.Empresa_nfe ")
            strSql.AppendLine("	AND NotaFiscalEntTotalProduto.NumNfe_nfetp = NotasFiscaisEnt.Num_nfe ")
            strSql.AppendLine("INNER JOIN CFOP ")
            strSql.AppendLine("	ON CFOP.CodFiscal_cfop = ItensNotaFiscalEntProduto.CFOP_infep ")
            strSql.AppendFormat("WHERE EmpresaEscr_nfe IN ({0}) ", ListaEmpresasSql(Empresas))

            strSql.AppendFormat("	AND YEAR(DataSaiEnt_nfe) = {0} ", CInt(anoBase))
            strSql.AppendLine("    AND Especie_nfe = 'NF' ")

            strSql.AppendLine("	AND Tipo_nfe IN (0, 2) ")
            strSql.AppendLine("    AND Status_nfe = 1 ")

            ' With an empty cfops the sum covers every qualifying entry line of the year rather
            ' than giving zero.
            If cfops <> "" Then

                strSql.AppendFormat("    AND CFOP_infep IN ('{0}') ", ListaCfopsSql(cfops))

            End If

            daoNFSQL.loadDefaultView(strSql.ToString)

            Return MetodosGerais.Dbl(daoNFSQL.GetColumn("ValorContabil"))
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Retorna o valor da Receita Bruta Mensal, utiliza as tabelas NotaFiscalTotalProduto e 
    ''' ItensNotaFiscalProduto
    ''' </summary>
    ''' <param name="empresas"></param>
    ''' <param name="anoBase"></param>
    ''' <param name="mesAnoBase"></param>
    ''' <param name="cfops"></param>
    ''' <returns></returns>
    Public Function RetornaReceitaBrutaMensal(ByVal empresas As String, ByVal anoBase As String, ByVal mesAnoBase As Integer, ByVal cfops As String) As Double
        ' The outgoing query of RetornaSaidasAnoBase, restricted to a single month and without
        ' Tipo_cfop, so every location counts in the month total.
        Dim daoSQL As NotasFiscaisEnt
        Dim strSQL As New StringBuilder
        Try
            daoSQL = New NotasFiscaisEnt
            strSQL.Append("SELECT SUM(COALESCE(ValTotProd_infp + ValTotIpi_infp + ValFrete_infp + ValSeguro_infp +( ")
            strSQL.AppendLine("                    CASE SomaTotNFIcmsSub_nftp WHEN 1 THEN ValIcmsSub_infp ELSE 0 END) ")
            strSQL.AppendLine("                    + ValDespAcess_infp - ValDesconto_infp, 0) ) AS ValorContabil ")
            strSQL.AppendLine("FROM NotasFiscais ")
            strSQL.AppendLine("INNER JOIN ItensNotaFiscalProduto ")
            strSQL.AppendLine("	ON NotasFiscais.Empresa_nf = ItensNotaFiscalProduto.Empresa_infp ")
            strSQL.AppendLine("	AND NotasFiscais.Num_nf = ItensNotaFiscalProduto.NumNf_infp ")
            strSQL.AppendLine("INNER JOIN NotaFiscalTotalProduto ")
            strSQL.AppendLine("	ON NotaFiscalTotalProduto.Empresa_nftp = NotasFiscais.Empresa_nf ")
            strSQL.AppendLine("	AND NotaFiscalTotalProduto.NumNf_nftp = NotasFiscais.Num_nf ")
            strSQL.AppendLine("INNER JOIN CFOP ")
            strSQL.AppendLine("	ON CFOP.CodFiscal_cfop = ItensNotaFiscalProduto.CFOP_infp ")
            strSQL.AppendFormat("WHERE  EmpresaEscr_nf IN ({0}) ", ListaEmpresasSql(empresas))
            strSQL.AppendFormat("	AND YEAR(DataEmis_nf) = {0} ", CInt(anoBase))
            ' mesAnoBase arrives as 1 to 12 from MontarRegRBM and is compared with
            ' MONTH(DataEmis_nf) as an integer literal.
            strSQL.AppendFormat("	AND MONTH(DataEmis_nf) = {0} ", mesAnoBase)
            strSQL.AppendLine("	AND Especie_nf = 'NF' ")
            strSQL.AppendLine("	AND Tipo_nf IN (0, 2) ")
            strSQL.AppendLine("	AND NumNfAux_nf <> '0' ")

            strSQL.AppendLine("    AND Status_nf = 0 ")
            ' An empty CfopsReceitaBruta means the month total includes every CFOP.
            If cfops <> "" Then

                strSQL.AppendFormat("    AND CFOP_infp IN ('{0}') ", ListaCfopsSql(cfops))

            End If

            daoSQL.loadDefaultView(strSQL.ToString)

            Return MetodosGerais.Dbl(daoSQL.GetColumn("ValorContabil"))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna a soma de todos os campos valor do arquivo final do DECLAN já montado.
    ''' </summary>
    ''' <param name="arqDECLAN"></param>
    ''' <returns></returns>
    Public Function RetornaSomaCampoValor(ByVal arqDECLAN As DECLAN_RJ) As Double

        ' Adds every value field of QuestRes, VA and ReceitaBruta, converting each Valor through
        ' MetodosGerais.Dbl. Totals are added alongside their parts, so in-state 100, other-state
        ' 50, exterior 0 and total 150 make the entry group add 300.
        Try
            'REGISTRO QUESTRES - Entradas Ano Base Regime de Registro Geral 
            Dim ValorTotal As Double = 0
            ValorTotal = ValorTotal + MetodosGerais.Dbl(arqDECLAN.QuestRes.EntAnoBaseEstadoRG.Valor) + MetodosGerais.Dbl(arqDECLAN.QuestRes.EntAnoBaseOutroEstadoRG.Valor)
            ValorTotal = ValorTotal + MetodosGerais.Dbl(arqDECLAN.QuestRes.EntAnoBaseExteriorRG.Valor) + MetodosGerais.Dbl(arqDECLAN.QuestRes.TotalEntAnoBaseRG.Valor)

            ValorTotal = ValorTotal + MetodosGerais.Dbl(arqDECLAN.QuestRes.SaidaAnoBaseEstadoRG.Valor) + MetodosGerais.Dbl(arqDECLAN.QuestRes.SaidaAnoBaseOutroEstadoRG.Valor)
            ValorTotal = ValorTotal + MetodosGerais.Dbl(arqDECLAN.QuestRes.SaidaAnoBaseExteriorRG.Valor) + MetodosGerais.Dbl(arqDECLAN.QuestRes.TotalSaidaAnoBaseRG.Valor)

            'REGISTRO QUESTRES - Entradas Ano Base Regime de Registro Microempresa
            ValorTotal = ValorTotal + MetodosGerais.Dbl(arqDECLAN.QuestRes.EntAnoBaseEstadoREM.Valor) + MetodosGerais.Dbl(arqDECLAN.QuestRes.EntAnoBaseOutroEstadoREM.Valor)
            ' MontarQuestRes fills every REM field with "0", so this block and the next add 0 with
            ' the current builder.
            ValorTotal = ValorTotal + MetodosGerais.Dbl(arqDECLAN.QuestRes.EntAnoBaseExteriorREM.Valor) + MetodosGerais.Dbl(arqDECLAN.QuestRes.TotalEntAnoBaseREM.Valor)

            ValorTotal = ValorTotal + MetodosGerais.Dbl(arqDECLAN.QuestRes.SaidaAnoBaseEstadoREM.Valor) + MetodosGerais.Dbl(arqDECLAN.QuestRes.SaidaAnoBaseOutroEstadoREM.Valor)
            ValorTotal = ValorTotal + MetodosGerais.Dbl(arqDECLAN.QuestRes.SaidaAnoBaseExteriorREM.Valor) + MetodosGerais.Dbl(arqDECLAN.QuestRes.TotalSaidaAnoBaseREM.Valor)

            'REGISTRO VA
            For Each item In arqDECLAN.VA
                ValorTotal = ValorTotal + MetodosGerais.Dbl(item.ValorAjuste.Valor)
            Next

            'REGISTRO RBM
            For Each item In arqDECLAN.ReceitaBruta
                ' Both columns count, so when EstabEstado is S each month's value is added twice:
                ' 200 in a month adds 400.
                ValorTotal = ValorTotal + MetodosGerais.Dbl(item.ValReceitaBrutaEstab.Valor) + MetodosGerais.Dbl(item.ValReceitaBrutaEmp.Valor)
            Next

            Return ValorTotal
        Catch ex As Exception
            ' Rethrows unchanged to MontarTrailler.
            Throw
        End Try
    End Function

    Public Function MontarRegHeader() As RegHeader
        Try

            Dim regHeader As New RegHeader
            regHeader.Tipo.Valor = "0001"
            regHeader.DataGerArq.Valor = Format(Now, "yyyyMMddHHmmss")
            regHeader.ArqGerSefaz.Valor = "N"
            regHeader.VersaoDCLAN.Valor = "3.2.0.3"
            regHeader.Filler.Valor = ""
            regHeader.NumLinha.Valor = "00001"

            Return regHeader

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontarIdent(ByVal dados As DTODeclanRJ) As RegIdent
        Try

            ' Loads the row of the company in dados.empresa, with its address chain joined so the
            ' city code column can be read.
            Dim regIdent As New RegIdent
            Dim dao As New Empresas

            dao.Query.AddResultColumn(_Empresas.Parameters.IE_emp.ColumnName)
            dao.Query.AddResultColumn(_Empresas.Parameters.TipoInsc_emp.ColumnName)
            dao.Query.AddResultColumn(_Empresas.Parameters.CGC_emp.ColumnName)
            dao.Query.AddResultColumn(_Empresas.Parameters.Desc_emp.ColumnName)
            dao.Query.AddResultColumn(_Empresas.Parameters.Email_emp.ColumnName)
            dao.Query.AddResultColumn(_Empresas.Parameters.DDDFone_Emp.ColumnName)
            dao.Query.AddResultColumn(_Empresas.Parameters.Fone_emp.ColumnName)
            dao.Query.AddResultColumn(_Empresas.Parameters.DDDFax_Emp.ColumnName)
            dao.Query.AddResultColumn(_Empresas.Parameters.Fax_emp.ColumnName)
            dao.Query.AddResultColumn(_Cidades.Parameters.CodIBGE_cid.ColumnName, "CodIBGE")

            ' All four joins are LEFT joins, so a company without a LogBairro, Bairro or city link
            ' still returns its row.
            dao.Joins.Add("LogBairro", DAL.JoinParameter.enumJoinType.Left)
            dao.Joins("LogBairro").NumBrr_emp.JoinColumn = _LogBairro.Parameters.NumBrr_logBrr.ColumnName
            dao.Joins("LogBairro").NumLogr_emp.JoinColumn = _LogBairro.Parameters.NumLogr_logBrr.ColumnName
            dao.Joins.Add("Logradouro", DAL.JoinParameter.enumJoinType.Left)
            ' Logradouro and Bairro hang off LogBairro, and Cidades hangs off Bairro, so the city
            ' comes through the Bairro record and not from the company row directly.
            dao.Joins("Logradouro").AddJoinCondition(dao.Joins("LogBairro"), _LogBairro.Parameters.NumLogr_logBrr, DAL.WhereParameter.Operand.Equal).JoinColumn = _Logradouro.Parameters.Num_logr.ColumnName
            dao.Joins.Add("Bairro", DAL.JoinParameter.enumJoinType.Left)
            dao.Joins("Bairro").AddJoinCondition(dao.Joins("LogBairro"), _LogBairro.Parameters.NumBrr_logBrr, DAL.WhereParameter.Operand.Equal).JoinColumn = _Bairro.Parameters.Num_brr.ColumnName
            dao.Joins.Add("Cidades", DAL.JoinParameter.enumJoinType.Left)
            dao.Joins("Cidades").AddJoinCondition(dao.Joins("Bairro"), _Bairro.Parameters.NumCid_brr, DAL.WhereParameter.Operand.Equal).JoinColumn = _Cidades.Parameters.Num_cid.ColumnName

            dao.Where.Codigo_emp.Value = dados.empresa
            ' Where conditions are combined with AND; only Codigo_emp is set, so at most the rows
            ' of that company code load.
            dao.Query.Load("AND")

            regIdent.Tipo.Valor = "0100"
            regIdent.NumSeqDeclaracao.Valor = "000000000000001"
            ' Dots, commas and hyphens are stripped and the result is cut to 8 characters:
            ' 12.345.678-9 becomes 123456789 and then 12345678.
            regIdent.InscricaoEstadual.Valor = Microsoft.VisualBasic.Left(dao.IE_emp.Replace(".", "").Replace(",", "").Replace("-", ""), 8)
            regIdent.AnoReferencia.Valor = dados.AnoReferencia
            regIdent.DecRetificadora.Valor = dados.DeclaRetificadora
            regIdent.RegContribuinteAnoBase.Valor = dados.RegimeContribuinte
            ' TipoInsc_emp equal to 0 gives F; any other value gives J.
            regIdent.TipoPessoa.Valor = IIf(dao.TipoInsc_emp = 0, "F", "J")
            regIdent.CnpjCpfContribuinte.Valor = dao.CGC_emp
            regIdent.RazaoSocialContribuinte.Valor = dao.Desc_emp                                               ' Razão Social
            ' A Nothing e-mail becomes an empty string, and the text is cut to 40 characters.
            regIdent.CorreioEletContribuinte.Valor = Microsoft.VisualBasic.Left(IIf(IsNothing(dao.Email_emp), "", dao.Email_emp), 40)   ' Email
            regIdent.DDDContribuinte.Valor = FormataTelefone(dao.DDDFone_Emp)
            ' Punctuation is removed before the cut to 8 characters: 91234-5678 becomes 912345678
            ' and then 91234567.
            regIdent.TelContribuinte.Valor = Microsoft.VisualBasic.Left(FormataTelefone(dao.Fone_emp), 8)

            ' IIf evaluates both branches, so FormataTelefone runs twice for each field, and a
            ' Nothing result is replaced by an empty string.
            regIdent.DDDFaxContribuinte.Valor = IIf(IsNothing(FormataTelefone(dao.DDDFax_Emp)), "", FormataTelefone(dao.DDDFax_Emp))
            regIdent.FaxContribuinte.Valor = Microsoft.VisualBasic.Left(IIf(IsNothing(FormataTelefone(dao.Fax_emp)), "", FormataTelefone(dao.Fax_emp)), 8)

            ' The city code passes through Dbl and CStr before the 8-character cut, so a numeric
            ' code keeps its digits with no padding added here.
            regIdent.CodLocalidadeContribuinte.Valor = Microsoft.VisualBasic.Left(CStr(MetodosGerais.Dbl(dao.GetColumn("CodIBGE"))), 8)
            regIdent.NomeRepresentanteLegal.Valor = dados.NomeRepresentante
            regIdent.DDDRepresentanteLegal.Valor = dados.DDDRepresentante
            regIdent.TelRepresentanteLegal.Valor = Microsoft.VisualBasic.Left(dados.TelRepresentante, 8)
            regIdent.NomeContabilista.Valor = dados.NomeContabilista
            regIdent.DDDContabilista.Valor = dados.DDDContabilista
            regIdent.TelContabilista.Valor = Microsoft.VisualBasic.Left(dados.TelContabilista, 8)
            regIdent.DecBaixaInscricao.Valor = dados.DeclaracaoBaixa
            ' An empty DataEncerramento stays empty; any other value has six zero characters
            ' appended.
            regIdent.DataEncerramentoAtiv.Valor = IIf(dados.DataEncerramento = "", "", dados.DataEncerramento + "000000")
            regIdent.EstabUnicoEstado.Valor = dados.EstabEstado
            regIdent.EstabUnicoNacional.Valor = dados.EstabNacional
            ' Both flags start as S, and GerarArquivo switches each one to N when its monthly sum
            ' is positive.
            regIdent.EstabSemReceitaAnoBase.Valor = "S"
            regIdent.EmpSemReceitaAnoBase.Valor = "S"
            regIdent.NumLinha.Valor = "00002"

            Return regIdent

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontarQuestRes(ByVal dados As DTODeclanRJ) As RegQuestRes
        Try

            Dim registro As New RegQuestRes
            With registro

                .Tipo.Valor = "0200"
                .NumSeqDeclaracao.Valor = "000000000000001"
                .RegimeRegistro.Valor = dados.RegimeContribuinte
                .OperacaoServicoIcms.Valor = IIf(dados.OperacaoServIcms = 1, "S", "N")
                .OperacaoServicoNaoRegistrada.Valor = IIf(dados.OperacaoServNReg = 1, "S", "N")
                .IndustriaComercioAgro.Valor = IIf(dados.IndComerAgro = 1, "S", "N")
                .EnergiaTransporteComunicacao.Valor = IIf(dados.EnergiaTranspCom = 1, "S", "N")
                .AgroPesqueiraSemNota.Valor = IIf(dados.AgroPesqSNota = 1, "S", "N")
                .ContribuinteDispensadoIE.Valor = IIf(dados.ContribuinteDispIE = 1, "S", "N")
                .ContribuinteRecolherIcmsDev.Valor = IIf(dados.ContribRecIcmsDev = 1, "S", "N")
                ' The three entry queries share the company list and year and differ in Tipo_cfop
                ' 0, 1 and 2. The exterior query passes an empty CFOP list, so it has no CFOP
                ' filter.
                .EntAnoBaseEstadoRG.Valor = RetornaEntradasAnoBase(dados.EmpresasSelecionadas, dados.AnoReferencia, 0, dados.CfopsEntradasEstado)
                .EntAnoBaseOutroEstadoRG.Valor = RetornaEntradasAnoBase(dados.EmpresasSelecionadas, dados.AnoReferencia, 1, dados.CfopsEntradasForaEstado)
                .EntAnoBaseExteriorRG.Valor = RetornaEntradasAnoBase(dados.EmpresasSelecionadas, dados.AnoReferencia, 2, "")
                ' The total is recomputed from the three values just stored, read back through
                ' Dbl: 100, 50 and 0 give 150.
                .TotalEntAnoBaseRG.Valor = MetodosGerais.Dbl(.EntAnoBaseEstadoRG.Valor) + MetodosGerais.Dbl(.EntAnoBaseOutroEstadoRG.Valor) + MetodosGerais.Dbl(.EntAnoBaseExteriorRG.Valor)
                .SaidaAnoBaseEstadoRG.Valor = RetornaSaidasAnoBase(dados.EmpresasSelecionadas, dados.AnoReferencia, 0, dados.CfopsSaidaEstado)
                ' The other-state and exterior exit queries use the optional empty cfops, so each
                ' includes every CFOP of its Tipo_cfop.
                .SaidaAnoBaseOutroEstadoRG.Valor = RetornaSaidasAnoBase(dados.EmpresasSelecionadas, dados.AnoReferencia, 1)
                .SaidaAnoBaseExteriorRG.Valor = RetornaSaidasAnoBase(dados.EmpresasSelecionadas, dados.AnoReferencia, 2)
                .TotalSaidaAnoBaseRG.Valor = MetodosGerais.Dbl(.SaidaAnoBaseEstadoRG.Valor) + MetodosGerais.Dbl(.SaidaAnoBaseOutroEstadoRG.Valor) + MetodosGerais.Dbl(.SaidaAnoBaseExteriorRG.Valor)

                ' The REM block is set to zeros whatever RegimeContribuinte holds.
                .EntAnoBaseEstadoREM.Valor = "0"
                .EntAnoBaseOutroEstadoREM.Valor = "0"
                .EntAnoBaseExteriorREM.Valor = "0"
                .TotalEntAnoBaseREM.Valor = "0"
                .SaidaAnoBaseEstadoREM.Valor = "0"
                .SaidaAnoBaseOutroEstadoREM.Valor = "0"
                .SaidaAnoBaseExteriorREM.Valor = "0"
                .TotalSaidaAnoBaseREM.Valor = "0"
                .Filler.Valor = ""
                .NumLinha.Valor = "00003"


            End With

            Return registro

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarRegVA(ByVal dados As DTODeclanRJ, ByVal linha As Integer) As RegVA
        Try
            ' Builds one VA record for linha 4 to 17. Linha picks the adjustment code and becomes
            ' NumLinha, so the caller's loop order fixes the order of these records in the file.
            Dim regVA As New RegVA
            With regVA
                .Tipo.Valor = "0300"
                .NumSeqDeclaracao.Valor = "000000000000001"
                .RegimeRegistro.Valor = dados.RegimeContribuinte
                Select Case linha
                    ' Only cases 4 and 5 run a query, using CfopsAtivoImobilizado and
                    ' CfopsUsoConsumo respectively.
                    Case 4
                        .CodigoAjuste.Valor = "00007"
                        .ValorAjuste.Valor = RetornaEntradasVA(dados.EmpresasSelecionadas, dados.AnoReferencia, dados.CfopsAtivoImobilizado)
                    Case 5
                        .CodigoAjuste.Valor = "00008"
                        .ValorAjuste.Valor = RetornaEntradasVA(dados.EmpresasSelecionadas, dados.AnoReferencia, dados.CfopsUsoConsumo)
                    ' Cases 6 to 17 each write their code with a fixed zero value.
                    Case 6
                        .CodigoAjuste.Valor = "00010"
                        .ValorAjuste.Valor = "0"
                    Case 7
                        .CodigoAjuste.Valor = "00036"
                        .ValorAjuste.Valor = "0"
                    Case 8
                        .CodigoAjuste.Valor = "00025"
                        .ValorAjuste.Valor = "0"
                    Case 9
                        .CodigoAjuste.Valor = "00002"
                        .ValorAjuste.Valor = "0"
                    Case 10
                        .CodigoAjuste.Valor = "00003"
                        .ValorAjuste.Valor = "0"
                    Case 11
                        .CodigoAjuste.Valor = "00005"
                        .ValorAjuste.Valor = "0"
                    Case 12
                        .CodigoAjuste.Valor = "00029"
                        .ValorAjuste.Valor = "0"
                    Case 13
                        .CodigoAjuste.Valor = "00037"
                        .ValorAjuste.Valor = "0"
                    Case 14
                        .CodigoAjuste.Valor = "00024"
                        .ValorAjuste.Valor = "0"
                    Case 15
                        .CodigoAjuste.Valor = "00013"
                        .ValorAjuste.Valor = "0"
                    Case 16
                        .CodigoAjuste.Valor = "00014"
                        .ValorAjuste.Valor = "0"
                    Case 17
                        .CodigoAjuste.Valor = "00031"
                        .ValorAjuste.Valor = "0"
                End Select

                ' A linha outside 4 to 17 matches no Case and leaves CodigoAjuste and ValorAjuste
                ' unassigned.
                .Filler.Valor = ""
                ' NumLinha receives the Integer linha directly, unlike the records that carry
                ' fixed text such as 00003.
                .NumLinha.Valor = linha

            End With

            Return regVA
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarRegRBM(ByVal dados As DTODeclanRJ, ByVal linha As Integer) As RegRBM
        Try
            ' Builds one RBM record. Linha 18 to 29 maps to month linha minus 17: 21 gives month
            ' 04 and a query for month 4. Any other linha leaves the month and the value
            ' unassigned.
            Dim regRBM As New RegRBM
            With regRBM
                .Tipo.Valor = "0500"
                .NumSeqDeclaracao.Valor = "000000000000001"
                Select Case linha
                    Case 18
                        .MesReceitaBruta.Valor = "01"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 1, dados.CfopsReceitaBruta)
                    Case 19
                        .MesReceitaBruta.Valor = "02"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 2, dados.CfopsReceitaBruta)
                    Case 20
                        .MesReceitaBruta.Valor = "03"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 3, dados.CfopsReceitaBruta)
                    Case 21
                        .MesReceitaBruta.Valor = "04"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 4, dados.CfopsReceitaBruta)
                    Case 22
                        .MesReceitaBruta.Valor = "05"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 5, dados.CfopsReceitaBruta)
                    Case 23
                        .MesReceitaBruta.Valor = "06"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 6, dados.CfopsReceitaBruta)
                    Case 24
                        .MesReceitaBruta.Valor = "07"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 7, dados.CfopsReceitaBruta)
                    Case 25
                        .MesReceitaBruta.Valor = "08"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 8, dados.CfopsReceitaBruta)
                    Case 26
                        .MesReceitaBruta.Valor = "09"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 9, dados.CfopsReceitaBruta)
                    Case 27
                        .MesReceitaBruta.Valor = "10"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 10, dados.CfopsReceitaBruta)
                    Case 28
                        .MesReceitaBruta.Valor = "11"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 11, dados.CfopsReceitaBruta)
                    Case 29
                        .MesReceitaBruta.Valor = "12"
                        .ValReceitaBrutaEstab.Valor = RetornaReceitaBrutaMensal(dados.EmpresasSelecionadas, dados.AnoReferencia, 12, dados.CfopsReceitaBruta)
                End Select

                .RegimeMesReceitaBruta.Valor = dados.RegimeContribuinte

                ' The company column copies the establishment value only when EstabEstado is
                ' exactly S; otherwise it holds 0.
                If dados.EstabEstado = "S" Then

                    .ValReceitaBrutaEmp.Valor = .ValReceitaBrutaEstab.Valor

                Else

                    .ValReceitaBrutaEmp.Valor = "0"

                End If

                ' Both ST value fields are fixed strings of zeros, with no query behind them.
                .ValReceitaBrutaSTEstab.Valor = "000000000000000"
                .ValReceitaBrutaSTEmp.Valor = "000000000000000"
                .Filler.Valor = ""
                .NumLinha.Valor = linha

            End With

            Return regRBM
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontarTrailler(ByVal arqDeclan As DECLAN_RJ) As RegTrailler
        Try
            Dim regTrailler As New RegTrailler
            ' The counts are fixed for one declaration of 30 lines: header, Ident, QuestRes, 14 VA
            ' records, 12 RBM records and this trailer. Changing the loop ranges in GerarArquivo
            ' means changing NumTotalLinha and NumLinha here as well.
            regTrailler.Tipo.Valor = "9999"
            ' Reads the records already assigned to arqDeclan, so the caller must set QuestRes, VA
            ' and ReceitaBruta before calling this.
            regTrailler.SomaCamposValor.Valor = RetornaSomaCampoValor(arqDeclan)
            regTrailler.NumTotalDeclaracao.Valor = "00001"
            regTrailler.NumTotalLinha.Valor = "00030"
            regTrailler.Filler.Valor = ""
            regTrailler.NumLinha.Valor = "00030"

            Return regTrailler
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera de fato o arquivo DECLAN, escrevendo as linhas de cada registro e gerando o arquivo
    ''' </summary>
    ''' <param name="arquivoDECLAN">Arquivo DECLAN com dados para formatação</param>
    ''' <returns>Arquivo DECLAN Formatado</returns>
    Private Function FormatarArquivo(ByVal arquivoDECLAN As DECLAN_RJ) As String
        Try
            ' Writes the lines in the same order as their NumLinha values. Each line, the trailer
            ' included, is followed by vbNewLine, so the text ends with a line break.
            Dim txtFormatado As String = ""

            txtFormatado = txtFormatado & arquivoDECLAN.getLinha(arquivoDECLAN.Header) & vbNewLine
            txtFormatado = txtFormatado & arquivoDECLAN.getLinha(arquivoDECLAN.Ident) & vbNewLine
            txtFormatado = txtFormatado & arquivoDECLAN.getLinha(arquivoDECLAN.QuestRes) & vbNewLine
            For Each item In arquivoDECLAN.VA
                txtFormatado = txtFormatado & arquivoDECLAN.getLinha(item) & vbNewLine
            Next
            For Each item In arquivoDECLAN.ReceitaBruta
                txtFormatado = txtFormatado & arquivoDECLAN.getLinha(item) & vbNewLine
            Next
            txtFormatado = txtFormatado & arquivoDECLAN.getLinha(arquivoDECLAN.Trailler) & vbNewLine

            Return txtFormatado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function FormataTelefone(ByVal telefone As String) As String
        ' Removes only hyphens, spaces and parentheses; other characters stay, so (21) 2345.6789
        ' becomes 212345.6789.
        Try

            ' Remove o hífen do telefone
            telefone = Replace(telefone, "-", "")
            ' Remove espaços do telefone
            telefone = Replace(telefone, " ", "")
            ' Remove parênteses do telefone
            telefone = Replace(telefone, "(", "")
            ' Remove parênteses do telefone
            telefone = Replace(telefone, ")", "")
            Return telefone
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds a comma-separated company list for an IN clause: each item is trimmed and
    ''' converted with CInt, so only numbers reach the SQL text.
    ''' </summary>
    Private Shared Function ListaEmpresasSql(ByVal empresas As String) As String
        ' For example, " 12, 7" gives "12,7". An empty list or a trailing comma produces an empty
        ' item, and CInt throws on it.
        Return String.Join(",", empresas.Split(","c).Select(Function(e) CInt(e.Trim()).ToString()).ToArray())
    End Function

    ''' <summary>
    ''' Rebuilds a CFOP list given as 5101','5102 (the caller's quote-comma-quote separators)
    ''' with any other single quote doubled, so it stays inside IN ('...').
    ''' </summary>
    Private Shared Function ListaCfopsSql(ByVal cfops As String) As String
        ' For example, 5101','5102 splits into 5101 and 5102 and rejoins unchanged, while a stray
        ' quote as in 51'01 becomes 51''01. An empty piece between separators stays in the list as
        ' an empty string.
        Return String.Join("','", cfops.Split(New String() {"','"}, StringSplitOptions.None).Select(Function(c) c.Replace("'", "''")).ToArray())
    End Function

#Region "   COMObjects   "

    Public Sub New()

        ' ComClass requires a public parameterless constructor so that COM clients can create the
        ' object.
        MyBase.New()

    End Sub

#End Region

End Class
