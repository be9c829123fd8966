' Loads once, at construction, the LicFunc rows that start within the month of the given date and
' return by that month's end. ExisteFuncionarioPeriodo then checks an employee number against this
' cached DataTable without querying again.
Imports Talledex.UAU.Repositorio

Public Class LicencaFuncionarios

   Const TableName As String = "LicFunc"

   Dim Tabela As DataTable

   Public Sub New(ByVal strDataPeriodo As Date)

      Dim StrSql As New Text.StringBuilder
      Dim objBanco As New LicFunc

      With StrSql
         .AppendFormat("SELECT * FROM {0} ", TableName)
         ' Only the start date has a lower bound, so a leave that began in the previous month is
         ' not loaded even when it runs into this one.
         .AppendFormat("WHERE DataIni_LF >= {0} ", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.InicioMes, strDataPeriodo)))
         .AppendFormat("  AND DataIni_LF <= {0} ", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.FinalMes, strDataPeriodo)))
         .AppendFormat("  AND DataRet_LF <= {0} ", FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.FinalMes, strDataPeriodo)))
      End With

      Dim TabelaFolha As UAUADODB.Recordset = objBanco.ExecuteSql(StrSql.ToString)

      Tabela = RetornaDataTable(TabelaFolha)

   End Sub

   Public Function ExisteFuncionarioPeriodo(ByVal Num_CapRH As Integer) As Boolean

      Dim _dados = From i In Tabela
                   Where i.Field(Of Integer)("NumCapRH_LF") = Num_CapRH
                   Select i

      Dim retorno As List(Of DataRow) = _dados.ToList

      Return (retorno IsNot Nothing AndAlso retorno.Count > 0)

   End Function

End Class
