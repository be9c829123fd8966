' Caches, at construction, the vwProvDescCalc rows of one payroll date and set of companies that
' have BaseCalculo_PD 5 or HoraExtraDSR_Pd 'A' or 'H', the same overtime tests
' ProventosFuncionarios uses. It hands back one employee's rows on request.
Imports Talledex.UAU.Repositorio

Public Class RubricasHoraExtraAdiconalNoturno

   Const TableName As String = "vwProvDescCalc"

   Dim Tabela As DataTable

   Public Sub New(ByVal strDataPeriodo As Date, ByVal empresas() As String)

      Dim StrSql As New Text.StringBuilder
      Dim objBanco As New LicFunc

      With StrSql
         .AppendFormat("SELECT * FROM {0} ", TableName)
         .Append("INNER JOIN Calculo ON NumCapRH_PDC = Calculo.NumCapRH_Cal AND DataFolha_PDC = Calculo.DataFolha_Cal ")
         .Append("INNER JOIN CapRHEmpresa ON Calculo.NumCapRH_Cal = NumCapRH_CapEmp AND Calculo.DataFolha_Cal = DataFolha_CapEmp AND Calculo.Empresa_Cal = Empresa_CapEmp AND Calculo.Obra_Cal = CapRhEmpresa.Obra_CapEmp ")
         .AppendFormat("WHERE DataFolha_PDC = {0} ", FormatarDataBD(strDataPeriodo))
         .AppendFormat("  AND Empresa_Cal IN ({0})", String.Join(",", empresas))
         .Append("  AND (BaseCalculo_PD = 5 OR HoraExtraDSR_Pd = 'A' OR HoraExtraDSR_Pd = 'H')")
      End With

      Dim TabelaFolha As UAUADODB.Recordset = objBanco.ExecuteSql(StrSql.ToString)

      Tabela = RetornaDataTable(TabelaFolha)

   End Sub

   ''' <summary>
   ''' Returns the raw rows unsummed, credits and debits alike, so callers must aggregate them; an
   ''' employee with no rows gets an empty list.
   ''' </summary>
   Public Function GetAcumuladoMesDoFuncionario(ByVal Num_CapRH As Integer) As List(Of DataRow)

      Dim _dados = From i In Tabela
                   Where i.Field(Of Integer)("NumCapRH_Cal") = Num_CapRH
                   Select i

      Return _dados.ToList

   End Function

End Class
