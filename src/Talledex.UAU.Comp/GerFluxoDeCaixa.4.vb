Option Strict Off
Option Explicit On

Imports Talledex.UAU
Imports UAU.Config.Service
Imports UAU.Config.Types
Imports UAU.Cobranca.Services
Imports System.Text

Partial Public Class GerFluxoDeCaixa

  Public Event StatusProcessamentoFluxoCaixa As StatusProcessamentoFluxoCaixaEventHandler

  Public Function MontarFluxoCaixaAnalitico(oConfig As DTOConfiguracaoFluxoCaixa, EmpBancoConta As String, DataInicial As Date, DataFinal As Date, ByVal geraTabelaMovimento As Boolean) As String

    Dim Sql As New StringBuilder
    Dim vSaldoFluxo As Double = 0
    Dim vTotalDias As Integer = 0
    Dim I As Integer = 0
    Dim strValores As New StringBuilder
    Dim vListDatas As New List(Of String)

    Dim deslocaColunasTabela As Integer = 7
1503:
    Try

1504:
      RaiseEvent StatusProcessamentoFluxoCaixa(5, "Criando tabela com movimento...")
      '' Cria uma tabela apenas com as empresas/contas pesquisadas
1505:
      CriarTabelaMovimento(tabelaMovimento)

      '' Cria a tabela Analítica
1510:
      CriarTabelaAnalitica(DataInicial, DataFinal)

      RaiseEvent StatusProcessamentoFluxoCaixa(8, "Iniciando a gravação da tabela com movimento...")
      If geraTabelaMovimento Then
1527:
        GravarTabelaMovimento(oConfig, EmpBancoConta, DataInicial, DataFinal, tabelaMovimento)
      Else
        GravaTabelaMovimentoDeTabelaExistente(tabelaMovimentoSintetica, tabelaMovimento)
      End If

      vListDatas = MontarStringDias(DataInicial, DataFinal, "MM/dd/yyyy")

      Sql.AppendFormat("SELECT Empresa_sdcc, Desc_emp, Banco_sdcc, Conta_sdcc, descri_banco, PrazoCompRec_banco, SUM(SaldoInicialFluxo_sdcc) AS SaldoInicialFluxo_sdcc {1} FROM {2} PIVOT ( SUM(Valor_sdcc) FOR DataSaldo_sdcc IN ( {0} ) ) As PivoTab ", vListDatas(0).Substring(1), _
        vListDatas(1).Replace("ISNULL([", "[").Replace("],0)", "]"), tabelaMovimento)
      Sql.AppendLine(" INNER JOIN Empresas ")
      Sql.AppendLine("    ON Codigo_emp = Empresa_sdcc ")
      Sql.AppendLine("  LEFT JOIN Bancos ")
      Sql.AppendLine("     ON Bancos.Numero_banco = Banco_sdcc")
      Sql.AppendLine("  LEFT JOIN CCorrente ")
      Sql.AppendLine("    ON Banco_sdcc = CCorrente.Numero_banco ")
      Sql.AppendLine("    AND Conta_sdcc = CCorrente.Conta_banco ")
      Sql.AppendLine("    AND Empresa_sdcc = CCorrente.Empresa_banco ")
      Sql.AppendLine("  GROUP BY Empresa_sdcc, Desc_emp, Banco_sdcc, Conta_sdcc, Descri_banco, PrazoCompRec_banco ")

      RaiseEvent StatusProcessamentoFluxoCaixa(98, "Buscando movimento do fluxo de caixa analítico...")
1528:      Dim rs As UAUADODB.Recordset = SQLExecutar.LoadSqlRecordset(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

1529:      vTotalDias = MetodosGerais.DateDiff(DateInterval.Day, DataInicial, DataFinal)

1530:      Do While Not rs.EOF
1531:        vSaldoFluxo = rs.Fields("SaldoInicialFluxo_sdcc").Value
1532:        For I = deslocaColunasTabela To vTotalDias + deslocaColunasTabela
1534:          vSaldoFluxo = vSaldoFluxo + MetodosGerais.Dbl(rs.Fields(I).Value)
1535:          strValores.AppendFormat(", {0}", Str(vSaldoFluxo))
1536:        Next

1537:        Sql.Clear()
1538:        Sql.AppendFormat("INSERT INTO {0} ( Empresa_sdcc, Desc_emp, Banco_sdcc, Conta_sdcc, Descri_banco {2} , SaldoInicialFluxo_sdcc {1} )", tabelaAnalitico, vListDatas(0), _
          IIf(MetodosGerais.Dbl(rs.Fields("PrazoCompRec_banco").Value()) <> 0, ", PrazoCompRec_banco", ""))
1539:        Sql.AppendLine("")
1540:        Sql.AppendFormat("Values ( {0}, '{5}', {1}, '{2}', '{3}' {6}, {4} ", rs.Fields("Empresa_sdcc").Value, rs.Fields("Banco_sdcc").Value, Convert.ToString(rs.Fields("Conta_sdcc").Value).Replace("'", "''"), _
          Convert.ToString(rs.Fields("Descri_banco").Value).Replace("'", "''"), Str(rs.Fields("SaldoInicialFluxo_sdcc").Value), Convert.ToString(rs.Fields("Desc_emp").Value).Replace("'", "''"), IIf(MetodosGerais.Dbl(rs.Fields("PrazoCompRec_banco").Value()) <> 0, "," & rs.Fields("PrazoCompRec_banco").Value(), ""))
1541:        Sql.AppendLine("")
1542:        Sql.AppendFormat("{0} )", strValores.ToString)

1543:        SQLExecutar.ExecuteSql(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

1544:        vSaldoFluxo = 0
1545:        strValores.Clear()

1546:        rs.MoveNext()
1547:      Loop

1548:      Sql.Clear()
1549:      Sql.AppendFormat("SELECT * FROM {0}", tabelaAnalitico)
1553:      Return Sql.ToString

1554:    Catch ex As Exception
1555:      Throw
1556:    End Try
1557:  End Function

End Class
