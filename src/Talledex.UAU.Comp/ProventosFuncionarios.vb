' Runs, at construction, a single aggregating query that turns each employee's payroll events for
' one date and set of companies into one row of monthly totals, then caches the result. The inner
' query gives each event row columns that hold its value, its quantity or a 1 flag when it fits a
' category, and 0 otherwise; the outer query sums them per employee.
' GetValorProventosMesDoFuncionario then returns that employee's row from the cached table.
Imports Talledex.UAU.Repositorio

Public Class ProventosFuncionarios

   Const TableName As String = "VwProvDescCalc"

   Dim Tabela As DataTable

   Public Sub New(ByVal strDataPeriodo As Date, ByVal empresas() As String)

      Dim StrSql As New Text.StringBuilder
      Dim objBanco As New LicFunc

      With StrSql

         .Append("SELECT NumCapRH_PDC, DataFolha_PDC")
         .Append(" , SUM(ValorSaldoDevedor) AS ValorSaldoDevedor, SUM(ValAcumSalario) AS ValAcumSalario")
         .Append(" , SUM(EventoSalario) As EventoSalario, SUM(ValAcumEventoSalario) As ValAcumEventoSalario, SUM(EventoSalarioTarefa) aS EventoSalarioTarefa")
         .Append(" , SUM(EventoSalarioHE) As EventoSalarioHE, SUM(EventoSalarioComissao) As EventoSalarioComissao  ")
         .Append(" , SUM(ValorSaldoDevedor) AS ValorSaldoDevedor, SUM(ValAcumSalario) AS ValAcumSalario")
         .Append(" , SUM(ValAcumComplemento) AS ValAcumComplemento, SUM(ValAcumDsrComissao) AS ValAcumDsrComissao")
         .Append(" , SUM(ValAcumDsrTarefa) AS ValAcumDsrTarefa, SUM(ValAcumDsrExtra) AS ValAcumDsrExtra, SUM(QtdeAcumHoraExtra) AS QtdeAcumHoraExtra")
         ' These are net figures, credits minus debits in the same category; for example,
         ' commission credits of 300 and a commission debit of 50 give ValAcumComissao 250. The
         ' other sums count credits only.
         .Append(" , SUM(ValAcumHoraExtra) AS ValAcumHoraExtra, SUM(ValAcumComissao) - SUM(ValAcumComissaoD) AS ValAcumComissao")
         .Append(" , SUM(ValAcumTarefa) - SUM(ValAcumTarefaD) AS ValAcumTarefa, SUM(QtdeAcumExtra) AS QtdeAcumExtra, SUM(ValAcumExtra) - SUM(ValAcumExtraD) AS ValAcumExtra")
         .Append(" , SUM(ValAcumFerias) - SUM(ValAcumFeriasD) AS ValAcumFerias, SUM(ValAcum13) - SUM(ValAcum13D) AS ValAcum13")
         .Append(" FROM (")
         .Append(" SELECT NumCapRH_PDC, DataFolha_PDC, CodProvDesc_PDC, CredDeb_PDC, Valor_PDC, Qtde_PDC")

         ' Credit ('C') rows feed these columns. The category comes from event codes 104, 109, 110
         ' and 128, from BaseCalculo_PD values 1, 2 and 5, from HoraExtraDSR_Pd letters, and from
         ' the Irrf_pd and VerbaDec_PD fields.
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND CodProvDesc_PDC = 104 THEN Valor_PDC ELSE 0 END AS ValorSaldoDevedor")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND BaseCalculo_PD = 1 THEN  Valor_PDC ELSE 0 END AS ValAcumSalario")
         ' These flag columns hold 1 per qualifying event, so after SUM they count events; for
         ' example, two salary credits, one with HoraExtraDSR_Pd 'T', give EventoSalario 2 and
         ' EventoSalarioTarefa 1.
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND Salario_PD = 1 THEN  1 ELSE 0 END AS EventoSalario")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND Salario_PD = 1 THEN  Valor_PDC ELSE 0 END AS ValAcumEventoSalario")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND Salario_PD = 1 AND HoraExtraDSR_Pd = 'T' THEN  1 ELSE 0 END AS EventoSalarioTarefa")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND Salario_PD = 1 AND (HoraExtraDSR_Pd = 'H' OR  HoraExtraDSR_Pd = 'A') THEN  1 ELSE 0 END AS EventoSalarioHE")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND Salario_PD = 1 AND HoraExtraDSR_Pd = 'S' THEN  1 ELSE 0 END AS EventoSalarioComissao")

         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND BaseCalculo_PD = 2 THEN  Valor_PDC ELSE 0 END AS ValAcumComplemento")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND CodProvDesc_PDC = 109 THEN  Valor_PDC ELSE 0 END AS ValAcumDsrComissao")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND CodProvDesc_PDC = 110 THEN  Valor_PDC ELSE 0 END AS ValAcumDsrExtra")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND CodProvDesc_PDC = 128 THEN  Valor_PDC ELSE 0 END AS ValAcumDsrTarefa")
         ' BaseCalculo_PD = 5 and HoraExtraDSR_Pd 'A' or 'H' are separate tests, so an event can
         ' land in QtdeAcumHoraExtra, in QtdeAcumExtra, in both or in neither.
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND BaseCalculo_PD = 5 THEN  Qtde_PDC ELSE 0 END AS QtdeAcumHoraExtra")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND BaseCalculo_PD = 5 THEN  Valor_PDC ELSE 0 END AS ValAcumHoraExtra")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND HoraExtraDSR_Pd = 'S' THEN  Valor_PDC ELSE 0 END AS ValAcumComissao")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND HoraExtraDSR_Pd = 'T' THEN  Valor_PDC ELSE 0 END AS ValAcumTarefa")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND (HoraExtraDSR_Pd = 'A' OR HoraExtraDSR_Pd = 'H') THEN  Qtde_PDC ELSE 0 END AS QtdeAcumExtra")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND (HoraExtraDSR_Pd = 'A' OR HoraExtraDSR_Pd = 'H') THEN  Valor_PDC ELSE 0 END AS ValAcumExtra")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND Irrf_pd = 'F' THEN  Valor_PDC ELSE 0 END AS ValAcumFerias")
         .Append(" , CASE WHEN CredDeb_PDC = 'C' AND VerbaDec_PD = 0 THEN Valor_PDC ELSE 0 END AS ValAcum13")

         ' Debit ('D') columns exist only for the ValAcumComissao, ValAcumTarefa, ValAcumExtra,
         ' ValAcumFerias and ValAcum13 categories, and the outer query subtracts each from its
         ' matching credit sum.
         .Append(" , CASE WHEN CredDeb_PDC = 'D' AND HoraExtraDSR_Pd = 'S' THEN  Valor_PDC ELSE 0 END AS ValAcumComissaoD")
         .Append(" , CASE WHEN CredDeb_PDC = 'D' AND HoraExtraDSR_Pd = 'T' THEN  Valor_PDC ELSE 0 END AS ValAcumTarefaD")
         .Append(" , CASE WHEN CredDeb_PDC = 'D' AND (HoraExtraDSR_Pd = 'A' OR HoraExtraDSR_Pd = 'H') THEN  Valor_PDC ELSE 0 END AS ValAcumExtraD")
         .Append(" , CASE WHEN CredDeb_PDC = 'D' AND Irrf_pd = 'F' THEN  Valor_PDC ELSE 0 END AS ValAcumFeriasD")
         .Append(" , CASE WHEN CredDeb_PDC = 'D' AND VerbaDec_PD = 0 THEN Valor_PDC ELSE 0 END AS ValAcum13D")

         .AppendFormat(" FROM {0} ", TableName)
         .Append(" INNER JOIN VwCalculo ON VwProvDescCalc.NumCapRH_PDC = VwCalculo.NumCapRH_Cal AND VwProvDescCalc.DataFolha_PDC = VwCalculo.DataFolha_Cal")
         .Append(" INNER JOIN CapRHEmpresa ON NumCapRH_Cal = NumCapRH_CapEmp AND DataFolha_Cal = DataFolha_CapEmp AND Empresa_Cal = Empresa_CapEmp AND Obra_Cal = CapRhEmpresa.Obra_CapEmp")
         ' Filtering on a single DataFolha_PDC means the outer GROUP BY yields at most one row per
         ' employee number.
         .AppendFormat(" WHERE DataFolha_PDC = {0} ", FormatarDataBD(strDataPeriodo))
         .AppendFormat("  AND Empresa_Cal IN ({0})", String.Join(",", empresas))
         .Append(" ) AS TAB GROUP BY NumCapRH_PDC, DataFolha_PDC")
      End With

      Dim TabelaFolha As UAUADODB.Recordset = objBanco.ExecuteSql(StrSql.ToString)

      Tabela = RetornaDataTable(TabelaFolha)

   End Sub

   ''' <summary>
   ''' Returns the employee's totals row, or Nothing when no event row of that employee survived the
   ''' joins and filters.
   ''' </summary>
   Public Function GetValorProventosMesDoFuncionario(ByVal Num_CapRH As Integer) As DataRow

      Dim _dados = From i In Tabela
                   Where i.Field(Of Integer)("NumCapRH_PDC") = Num_CapRH
                   Select i

      Return _dados.FirstOrDefault

   End Function

End Class
