' Reads records linked to the SPCSerasa table for selection screens. The first two public methods
' build queries through the DAL repository objects and return distinct people (code, name, CPF)
' sorted by name. One takes them from SPCSerasa rows in given statuses, the other from sale
' clients that have receivable rows, filtered by their role on the sale. The third writes raw SQL
' over SPCSerasa and returns a recordset with its filters inlined: numeric lists pass through
' ListaNumerica, and text values have single quotes doubled before being spliced in. No state is
' shared between calls, so they can run in any order.
Imports DAL = Talledex.UAU.DAL
Imports Repositorio = Talledex.UAU.Repositorio
Imports Comp = Talledex.UAU.Comp

Imports System.Text
Imports Talledex.UAU
Imports Talledex.UAU.Infra
Imports System.Data.SqlClient
Imports System.Data
Imports System.Net.Security
Imports System.Web
Imports System.Collections.Specialized

<ComClass()>
Partial Public Class GerIntegracaoSPC : Implements IDisposable

#Region " Public Methods "

  Private Const INICIO_RETORNO_SPO_INTEGRA As Integer = 498
  Private Const INICIO_RETORNO_SPO_SOPHUS As Integer = 396

  Private Const configSpcBrasilUrl As String = "WUrlSPCBrasil"
  Private Const configSpcBrasilOperador As String = "WOperSPCBrasil"
  Private Const configSpcBrasilSenha As String = "WSenhaSPCBrasil"

  Public Function ConsultarTitularVendaComParcelasEnviadasSPC(ByVal status As String) As Repositorio.Pessoas
    Try

      Dim retVal As New Repositorio.Pessoas
      ' Distinct collapses a person with several SPCSerasa rows into one result row.
      retVal.Query.Distinct = True

      retVal.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cod_pes)
      retVal.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
      retVal.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cpf_pes)

      retVal.Joins.Add("SPCSerasa", DAL.JoinParameter.enumJoinType.InnerJoin)
      retVal.Joins("SPCSerasa").Cod_pes.JoinColumn = Repositorio.SPCSerasa.ColumnNames.CodPes_spc

      Dim repositorioSPC As New Repositorio.SPCSerasa
      ' The whole status string is handed to the In operand as a single value, so the repository
      ' layer decides how it becomes the IN list.
      repositorioSPC.Where.Status_spc.Operator = DAL.WhereParameter.Operand.In
      repositorioSPC.Where.Status_spc.Value = status

      retVal.Query.AddWhereParemeter(repositorioSPC.Where.Status_spc)

      retVal.Query.AddOrderBy(Repositorio.Pessoas.ColumnNames.Nome_pes, DAL.WhereParameter.Dir.ASC)

      retVal.Query.Load()

      Return retVal
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns distinct people who are clients of a sale with at least one ContasReceber row, because
  ''' that join is inner. When listaEmpObr is given, only the listed company/work pairs are kept,
  ''' through fn_ListEmpObr. The two flags pick which Tipo_Cven values qualify.
  ''' </summary>
  Public Function ConsultarTitularVendaComContasReceber(filtrarPorTitularPrincipal As Boolean, listaEmpObr As String, Optional ByVal filtrarPorAvalista As Boolean = False) As Repositorio.VendaClientes
    Try

      Dim retVal As New Repositorio.VendaClientes

      retVal.Query.Distinct = True

      ' These result columns come from the joined Pessoas table, not from VendaClientes itself.
      ' Distinct keeps one row per person however many sales or receivables match.
      retVal.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cod_pes)
      retVal.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Nome_pes)
      retVal.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cpf_pes)

      retVal.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.InnerJoin)
      retVal.Joins("Pessoas").Cliente_CVen.JoinColumn = Repositorio.Pessoas.ColumnNames.Cod_pes

      If (Not String.IsNullOrEmpty(listaEmpObr)) Then
        ' Single quotes are doubled so the list stays one SQL string literal. The function's
        ' output is joined as a derived table named EmpObras on its Empresa and Obra columns.
        retVal.Joins.Add("SELECT * FROM fn_ListEmpObr('" + Replace(listaEmpObr, "'", "''") + "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.InnerJoin, True)
        retVal.Joins("EmpObras").Empresa_cven.JoinColumn = "Empresa"
        retVal.Joins("EmpObras").Obra_CVen.JoinColumn = "Obra"
      End If

      retVal.Joins.Add("ContasReceber", DAL.JoinParameter.enumJoinType.InnerJoin)
      retVal.Joins("ContasReceber").Empresa_cven.JoinColumn = Repositorio.ContasReceber.ColumnNames.Empresa_prc
      retVal.Joins("ContasReceber").Obra_CVen.JoinColumn = Repositorio.ContasReceber.ColumnNames.Obra_prc
      retVal.Joins("ContasReceber").Num_CVen.JoinColumn = Repositorio.ContasReceber.ColumnNames.NumVend_prc

      ' With neither flag, only Tipo_Cven 0 rows qualify and Vendas is not joined. With both
      ' flags, Vendas is joined on company, work and sale number only, and Tipo_Cven may be 0 or
      ' 2, so both roles qualify.
      If Not filtrarPorTitularPrincipal And Not filtrarPorAvalista Then
        retVal.Where.Tipo_Cven.Operator = DAL.WhereParameter.Operand.Equal
        retVal.Where.Tipo_Cven.Value = 0
      ElseIf filtrarPorTitularPrincipal And filtrarPorAvalista Then
        retVal.Joins.Add("Vendas", DAL.JoinParameter.enumJoinType.InnerJoin)
        retVal.Joins("Vendas").Empresa_cven.JoinColumn = Repositorio.Vendas.ColumnNames.Empresa_ven
        retVal.Joins("Vendas").Obra_CVen.JoinColumn = Repositorio.Vendas.ColumnNames.Obra_ven
        retVal.Joins("Vendas").Num_CVen.JoinColumn = Repositorio.Vendas.ColumnNames.Num_ven
        retVal.Where.Tipo_Cven.Operator = DAL.WhereParameter.Operand.In
        retVal.Where.Tipo_Cven.Value = "0, 2"
      Else
        ' In this branch exactly one flag is true, so only one of these two blocks runs. Titular
        ' only also joins Vendas on Cliente_CVen = Cliente_ven, so the client must be the sale's
        ' own client, with Tipo_Cven 0. Avalista only keeps Tipo_Cven 2 with no Vendas join. For
        ' example, (True, "", False) takes the first block.
        If filtrarPorTitularPrincipal Then
          retVal.Joins.Add("Vendas", DAL.JoinParameter.enumJoinType.InnerJoin)
          retVal.Joins("Vendas").Empresa_cven.JoinColumn = Repositorio.Vendas.ColumnNames.Empresa_ven
          retVal.Joins("Vendas").Obra_CVen.JoinColumn = Repositorio.Vendas.ColumnNames.Obra_ven
          retVal.Joins("Vendas").Num_CVen.JoinColumn = Repositorio.Vendas.ColumnNames.Num_ven
          retVal.Joins("Vendas").Cliente_CVen.JoinColumn = Repositorio.Vendas.ColumnNames.Cliente_ven
          retVal.Where.Tipo_Cven.Operator = DAL.WhereParameter.Operand.Equal
          retVal.Where.Tipo_Cven.Value = 0
        End If
        If filtrarPorAvalista Then
          retVal.Where.Tipo_Cven.Operator = DAL.WhereParameter.Operand.Equal
          retVal.Where.Tipo_Cven.Value = 2
        End If
      End If

      retVal.Query.AddOrderBy(Repositorio.Pessoas.ColumnNames.Nome_pes, DAL.WhereParameter.Dir.ASC)

      retVal.Query.Load()

      Return retVal
    Catch ex As Exception
      Throw
    End Try
  End Function


  ''' <summary>
  ''' Returns SPCSerasa rows with installment, person, company and work descriptions, limited to the
  ''' given EnviadoPara and Status codes and to works the user may see. status and enviadoPara must
  ''' be non-empty comma-separated integers, because ListaNumerica throws otherwise. listaTitular
  ''' may be empty to skip that filter.
  ''' </summary>
  Public Function ConsultarParcelasTitularEnviadasSPC(ByVal status As String, ByVal listaTitular As String, listaEmpObr As String, usuarioLogado As String,
                                                      Optional ByVal enviadoPara As String = "0", Optional ByVal visualizarParcela As Boolean = False) As UAUADODB.Recordset
    Try
      Dim str As New System.Text.StringBuilder
      Dim strSelectSPC As New System.Text.StringBuilder

      Dim rpSPC As New Repositorio.SPCSerasa

      strSelectSPC.AppendLine("SELECT Descricao_par, Nome_pes, Tipo_pes, Cpf_pes, Desc_emp, Descr_obr, SPCSerasa.*, ")
      ' DiasDeAtrasoEnvio counts days from the due date to the registration date, and
      ' DiasDeAtrasoAtual counts days from the due date to today. A due date ten days before
      ' registration gives 10 for the first.
      strSelectSPC.AppendLine("DATEDIFF(DAY, DataVenc_spc, DataCad_spc) AS DiasDeAtrasoEnvio, ")
      strSelectSPC.AppendLine("DATEDIFF(DAY, DataVenc_spc, GETDATE()) AS DiasDeAtrasoAtual ")
      strSelectSPC.AppendLine("FROM SPCSerasa ")
      strSelectSPC.AppendLine("INNER JOIN Parcelas AS Parcelas ")
      strSelectSPC.AppendLine("ON SPCSerasa.TipoPar_spc = Parcelas.Tipo_par ")
      strSelectSPC.AppendLine("INNER JOIN Obras AS Obras ")
      strSelectSPC.AppendLine("ON SPCSerasa.Empresa_spc = Obras.Empresa_obr ")
      strSelectSPC.AppendLine("AND SPCSerasa.Obra_spc = Obras.Cod_obr ")
      strSelectSPC.AppendLine("INNER JOIN Empresas AS Empresas ")
      ' Append adds no line break here. The trailing space still separates this ON clause from the
      ' next INNER JOIN.
      strSelectSPC.Append("ON SPCSerasa.Empresa_spc = Empresas.Codigo_emp ")
      strSelectSPC.AppendLine("INNER JOIN Pessoas AS Pessoas ")
      strSelectSPC.AppendLine("ON SPCSerasa.CodPes_spc = Pessoas.Cod_pes ")

      ' These left joins follow the installment to its receivable, then its billing parameter,
      ' then that bank account, then the logged user's link to the account. The user test sits in
      ' the ON clause, so rows with no link survive with NULLs for the filter added further down.
      If visualizarParcela Then
        strSelectSPC.AppendLine("LEFT JOIN ContasReceber AS ContasReceber ")
        strSelectSPC.AppendLine("ON SPCSerasa.NumParc_spc = ContasReceber.NumParc_Prc ")
        strSelectSPC.AppendLine("AND SPCSerasa.TipoPar_spc = ContasReceber.Tipo_Prc ")
        strSelectSPC.AppendLine("AND SPCSerasa.NumParcGer_spc = ContasReceber.NumParcGer_Prc ")
        strSelectSPC.AppendLine("AND SPCSerasa.Empresa_spc = ContasReceber.Empresa_prc ")
        strSelectSPC.AppendLine("AND SPCSerasa.Obra_spc = ContasReceber.Obra_Prc ")
        strSelectSPC.AppendLine("AND SPCSerasa.NumVen_spc = ContasReceber.NumVend_prc ")
        strSelectSPC.AppendLine("LEFT JOIN ParametroCobranca AS ParametroCobranca ")
        strSelectSPC.AppendLine("ON ContasReceber.Empresa_prc = ParametroCobranca.Empresa_pcb ")
        strSelectSPC.AppendLine("AND ContasReceber.NumPcb_prc = ParametroCobranca.Num_pcb ")
        strSelectSPC.AppendLine("LEFT JOIN CCorrente AS CCorrente ")
        strSelectSPC.AppendLine("ON ParametroCobranca.Empresa_pcb = CCorrente.Empresa_banco ")
        strSelectSPC.AppendLine("AND ParametroCobranca.NumeroBanco_pcb = CCorrente.Numero_banco ")
        strSelectSPC.AppendLine("AND ParametroCobranca.ContaBanco_pcb = CCorrente.Conta_banco ")
        strSelectSPC.AppendLine("LEFT JOIN BancoContaUsuarios AS BancoContaUsuarios ")
        strSelectSPC.AppendLine("ON CCorrente.Empresa_banco = BancoContaUsuarios.Empresa_BcoCont ")
        strSelectSPC.AppendLine("AND CCorrente.Conta_banco = BancoContaUsuarios.Conta_BcoCont ")
        strSelectSPC.AppendLine("AND BancoContaUsuarios.Usuario_BcoCont = '" & Replace(usuarioLogado, "'", "''") & "' ")
      End If

      ' Company/work access comes from the given list through fn_ListEmpObr or, when none is
      ' given, from the user's ObrUsr rows. Each branch emits the WHERE keyword, so every later
      ' condition must start with AND.
      If (Not String.IsNullOrEmpty(listaEmpObr)) Then
        strSelectSPC.AppendLine(" INNER JOIN (SELECT * FROM fn_ListEmpObr('" & Replace(listaEmpObr, "'", "''") & "', ',')) AS EmpObras")
        strSelectSPC.AppendLine(" ON Empresa_spc = Empresa ")
        strSelectSPC.AppendLine(" AND Obra_spc = Obra ")

        strSelectSPC.AppendLine("WHERE SPCSerasa.EnviadoPara_spc IN (" & ListaNumerica(enviadoPara) & ") ")
        strSelectSPC.AppendLine(" AND SPCSerasa.Status_spc IN (" & ListaNumerica(status) & ") ")

      Else
        strSelectSPC.AppendLine(" INNER JOIN ObrUsr AS ObrUsr ")
        strSelectSPC.AppendLine(" ON SPCSerasa.Empresa_spc = ObrUsr.Emp_uo ")
        strSelectSPC.AppendLine(" AND SPCSerasa.Obra_spc = ObrUsr.Obr_uo ")

        strSelectSPC.AppendLine("WHERE SPCSerasa.EnviadoPara_spc IN (" & ListaNumerica(enviadoPara) & ") ")
        strSelectSPC.AppendLine(" AND SPCSerasa.Status_spc IN (" & ListaNumerica(status) & ") ")
        strSelectSPC.AppendLine(" AND ObrUsr.Usr_uo = '" & Replace(usuarioLogado, "'", "''") & "' ")

      End If

      If Not String.IsNullOrEmpty(listaTitular) Then
        strSelectSPC.AppendLine(" AND SPCSerasa.CodPes_spc IN (" & ListaNumerica(listaTitular) & ") ")
      End If

      ' Keeps only rows where no BancoContaUsuarios link for this user was found. That includes
      ' installments with no receivable, billing parameter or account.
      If visualizarParcela Then
        strSelectSPC.AppendLine(" AND BancoContaUsuarios.Conta_BcoCont IS NULL ")
      End If

      str.Append("SELECT * FROM (" + strSelectSPC.ToString + ") As  SPCSerasa ")

      ' Rows are grouped by company, work, sale and person, with the most recently registered
      ' first (DataCad_spc DESC). Within that, they are ordered by installment type, number and
      ' general number.
      str.AppendFormat(" ORDER BY {0}", Repositorio.SPCSerasa.ColumnNames.Empresa_spc)
      str.AppendFormat(", {0}", Repositorio.SPCSerasa.ColumnNames.Obra_spc)
      str.AppendFormat(", {0}", Repositorio.SPCSerasa.ColumnNames.NumVen_spc)
      str.AppendFormat(", {0}", Repositorio.SPCSerasa.ColumnNames.CodPes_spc)
      str.AppendFormat(", {0} DESC", Repositorio.SPCSerasa.ColumnNames.DataCad_spc)
      str.AppendFormat(", {0}", Repositorio.SPCSerasa.ColumnNames.TipoPar_spc)
      str.AppendFormat(", {0}", Repositorio.SPCSerasa.ColumnNames.NumParc_spc)
      str.AppendFormat(", {0}", Repositorio.SPCSerasa.ColumnNames.NumParcGer_spc)

      Dim strSql As String = str.ToString
      ' No parameter list is built, since every filter value is already inlined in strSql.
      Dim lista As ListDictionary = Nothing

      Return rpSPC.LoadSqlRecordset(strSql, lista)
    Catch ex As Exception
      Throw
    End Try
  End Function

#End Region

  ''' <summary>
  ''' Normalizes a comma-separated list of integers for an IN clause. Each part is parsed as Long
  ''' with invariant culture, which allows surrounding spaces and a sign, and written back, so "
  ''' 3,12 " becomes "3, 12". An empty part, non-numeric text or a value outside Long throws. An
  ''' empty string throws too, since Split yields one empty part, and Nothing fails at Split.
  ''' </summary>
  Private Shared Function ListaNumerica(ByVal lista As String) As String
    Dim partes As String() = lista.Split(","c)
    For i As Integer = 0 To partes.Length - 1
      partes(i) = Long.Parse(partes(i), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    Next
    Return String.Join(", ", partes)
  End Function

  ''' <summary>
  ''' Flag for the IDisposable implementation the class declares; it starts False.
  ''' </summary>
  Private disposedValue As Boolean

End Class
