' Loads, at construction, the ProvDescCalc rows for one payroll date, joined to their Calculo and
' CapRHEmpresa rows and limited to the given companies. It then serves per-employee filters over
' the cached DataTable.
Imports Talledex.UAU.Repositorio

Public Class ProventosDescontoFuncionarios

   Const TableName As String = "ProvDescCalc"

   Dim Tabela As DataTable

   Public Sub New(ByVal strDataPeriodo As Date, ByVal empresas() As String)

      Dim StrSql As New Text.StringBuilder
      Dim objBanco As New ProvDescCalc

      With StrSql
         .AppendFormat(" SELECT * FROM {0} ", TableName)

         .Append(" INNER JOIN Calculo ON ProvDescCalc.NumCapRH_PDC = Calculo.NumCapRH_Cal AND ProvDescCalc.DataFolha_PDC = Calculo.DataFolha_Cal ")
         ' This join must match employee, date, company and Obra, so calculation rows without a
         ' matching CapRHEmpresa row drop out.
         .Append(" INNER JOIN CapRHEmpresa ON Calculo.NumCapRH_Cal = NumCapRH_CapEmp AND Calculo.DataFolha_Cal = DataFolha_CapEmp AND Calculo.Empresa_Cal = Empresa_CapEmp AND Calculo.Obra_Cal = CapRhEmpresa.Obra_CapEmp ")

         .AppendFormat(" WHERE DataFolha_PDC = {0} ", FormatarDataBD(strDataPeriodo))
         ' The company codes are inserted as given and separated by commas, so {"1","2"} yields IN
         ' (1,2); each element must already be valid SQL text.
         .AppendFormat("  AND Empresa_Cal IN ({0})", String.Join(",", empresas))
      End With

      Dim TabelaFolha As UAUADODB.Recordset = objBanco.ExecuteSql(StrSql.ToString)

      Tabela = RetornaDataTable(TabelaFolha)

   End Sub

   Public Function GetValorDescontosMesDoFuncionario(ByVal Num_CapRH As Integer, ByVal strEmpresa As String,
                                                     ByVal StrConsPD_Faltas As String,
                                                     ByVal StrConsPD_FaltasAtrasas As String) As List(Of DataRow)

      ' Keeps the rows of one employee and company whose event code equals either supplied code or
      ' the fixed code 239; when nothing matches, an empty list is returned.
      Dim _dados = From i In Tabela
                   Where ConverterValorPorTipo(Of Integer)(i.Field(Of Object)("NumCapRH_Cal"), 0) = Num_CapRH AndAlso
                         ConverterValorPorTipo(Of Integer)(i.Field(Of Object)("Empresa_Cal"), 0) = strEmpresa AndAlso
                        (ConverterValorPorTipo(Of Integer)(i.Field(Of Object)("CodProvDesc_PDC"), 0) = StrConsPD_Faltas OrElse
                         ConverterValorPorTipo(Of Integer)(i.Field(Of Object)("CodProvDesc_PDC"), 0) = StrConsPD_FaltasAtrasas OrElse
                         ConverterValorPorTipo(Of Integer)(i.Field(Of Object)("CodProvDesc_PDC"), 0) = 239)
                   Select i

      Return _dados.ToList

   End Function

End Class
