' Reads and updates payment-type and receivable data for a COM-visible component. Each public
' method builds its own repository object, filters and loads it, then returns either the loaded
' object or a single value taken from it. Filters are set either through the repository's Where
' properties and AddWhereParemeter, or as hand-built SQL strings in which text values have their
' apostrophes doubled and numbers are concatenated directly. No state is shared between calls, so
' the methods can be called in any order, and every catch block rethrows, leaving error handling
' to the caller.
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerParcelas
  Implements IDisposable

  ' Uma classe COM criável deve ter um Public Sub New() sem parâmetros
  Public Sub New()
    MyBase.New()
  End Sub

#Region "IDISPOSABLE"

  ''' <summary>
  ''' The class's only field; Dispose(Boolean) sets it to True on every call, and its If block
  ''' releases nothing.
  ''' </summary>
  Private disposedValue As Boolean ' Para detectar chamadas redundantes

  ' IDisposable
  Protected Overridable Sub Dispose(disposing As Boolean)
    If Not Me.disposedValue Then

    End If
    Me.disposedValue = True
  End Sub

  ''' <summary>
  ''' Calls the Boolean overload with True and suppresses finalization; repeated calls simply leave
  ''' the flag True.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

#End Region

#Region "FUNÇÕES PÚBLICAS"

  ''' <summary>
  ''' A tipoFiltro of 1 restricts the types to R, A, 0, 1 and 2, and a tipoFiltro of 2 restricts
  ''' them to R, A and 2. Any other value adds no condition, so Load returns every row of Parcelas;
  ''' for example, BuscaTiposParcela(5) loads all types.
  ''' </summary>
  Public Function BuscaTiposParcela(tipoFiltro As Int16) As Talledex.UAU.Repositorio.Parcelas
    Dim qryParcelas As New Talledex.UAU.Repositorio.Parcelas
    Try
      ' Define quais tipos parcela deve retornar
      If tipoFiltro = 1 Then
        ' The IN list is passed as one preformatted string, so each code must keep its surrounding
        ' single quotes.
        qryParcelas.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_par", SqlDbType.VarChar, WhereParameter.Operand.IN, "'R', 'A', '0', '1', '2'")
      ElseIf tipoFiltro = 2 Then
        qryParcelas.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_par", SqlDbType.VarChar, WhereParameter.Operand.IN, "'R', 'A', '2'")
      End If

      qryParcelas.Query.Load()

      Return qryParcelas
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Returns True when at least one payment split of the sale has no type-1 Extrato entry matching
  ''' its receipt's company, account, bank and deposit number.
  ''' </summary>
  Public Function VendaPossuiParcelaNaoConciliada(intEmpresa As Integer, strObra As String, intNumVenda As Integer) As Boolean
    Dim objQuery As New System.Text.StringBuilder
    Dim objRecordSet As New UAUADODB.Recordset
    Dim objParcelas As New Talledex.UAU.Repositorio.Parcelas
    Dim TemParcelaNaoConciliada As Boolean

    Try
      ' MAX over the '1'/'0' flags is '1' when any payment row of the sale lacks a bank
      ' statement entry, and '0' when every row is reconciled. With no matching rows COALESCE
      ' yields '0'.
      objQuery.Append(" SELECT COALESCE(MAX(CASE WHEN Extrato.Data_doc IS NULL")
      objQuery.Append(" 			  THEN '1'")
      objQuery.Append(" 			  ELSE '0'")
      objQuery.Append(" 			  END),'0') AS Conciliado")
      objQuery.Append(" FROM RecebePgtoDiv")
      objQuery.Append(" INNER JOIN RecebePgto")
      objQuery.Append(" 	ON RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg")
      objQuery.Append(" 	AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg")
      objQuery.Append(" 	AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg")
      objQuery.Append(" 	AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg")
      objQuery.Append(" LEFT JOIN Extrato")
      objQuery.Append(" 	ON RecebePgto.Empresa_Rpg = Extrato.Empresa_doc")
      objQuery.Append(" 	AND RecebePgto.ContaDep_Rpg = Extrato.Conta_doc")
      objQuery.Append(" 	AND RecebePgto.BancoDep_Rpg = Extrato.Banco_doc")
      ' The cast makes this a text comparison between the numeric deposit number and Numero_doc.
      objQuery.Append(" 	AND CAST(RecebePgto.NumDep_Rpg AS VARCHAR) = Extrato.Numero_doc")
      objQuery.Append(" 	AND Extrato.Tipo_doc = 1")
      objQuery.Append(" LEFT JOIN VendasRecebidas")
      objQuery.Append(" 	ON RecebePgtoDiv.Empresa_Rpd = Empresa_vrec")
      objQuery.Append(" 	AND RecebePgtoDiv.Obra_Rpd = Obra_VRec")
      objQuery.Append(" 	AND NumVend_Rpd = Num_VRec")
      objQuery.Append(" LEFT JOIN Recebidas")
      objQuery.Append(" 	ON RecebePgtoDiv.Empresa_Rpd = Empresa_rec")
      objQuery.Append(" 	AND RecebePgtoDiv.NumVend_Rpd = NumVend_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.Obra_Rpd = Obra_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.NumParc_Rpd = NumParc_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.ParcType_Rpd = ParcType_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.Tipo_Rpd = Tipo_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.NumParcGer_Rpd = NumParcGer_Rec")
      objQuery.Append(" WHERE RecebePgtoDiv.Empresa_Rpd = " & intEmpresa)
      ' Obra is the only text filter, so its apostrophes are doubled to keep the literal intact;
      ' company and sale number are integers and are appended as they are.
      objQuery.Append(" 	AND RecebePgtoDiv.Obra_Rpd = '" & Replace(strObra, "'", "''") & "' ")
      objQuery.Append(" 	AND RecebePgtoDiv.NumVend_Rpd = " & intNumVenda)

      objRecordSet = objParcelas.LoadSqlRecordset(objQuery.ToString, Nothing)

      ' Conciliado is the string '1' or '0', which VB converts for the numeric comparison; any
      ' other value leaves TemParcelaNaoConciliada at its default of False.
      If objRecordSet("Conciliado").Value = 1 Then
        TemParcelaNaoConciliada = True
      ElseIf objRecordSet("Conciliado").Value = 0 Then
        TemParcelaNaoConciliada = False
      End If

      Return TemParcelaNaoConciliada

    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Uses the same joins and filters as VendaPossuiParcelaNaoConciliada, but counts the
  ''' unreconciled rows instead of flagging them, and skips receipts with Status_Rpg 2. For example,
  ''' three splits, two of them without a statement entry and one of those two in a status-2
  ''' receipt, give 1.
  ''' </summary>
  Public Function BuscaParcelaNaoConciliada(intEmpresa As Integer, strObra As String, intNumVenda As Integer) As Double
    Dim objQuery As New System.Text.StringBuilder
    Dim objRecordSet As New UAUADODB.Recordset
    Dim objParcelas As New Talledex.UAU.Repositorio.Parcelas
    Dim TemParcelaNaoConciliada As Double

    Try
      objQuery.Append(" SELECT COALESCE(SUM(CASE WHEN Extrato.Data_doc IS NULL")
      objQuery.Append(" 			  THEN 1")
      objQuery.Append(" 			  ELSE 0")
      ' COALESCE turns the NULL that SUM yields over zero rows into 0, so a sale with no splits
      ' returns 0.
      objQuery.Append(" 			  END),0) AS Conciliado")
      objQuery.Append(" FROM RecebePgtoDiv")
      objQuery.Append(" INNER JOIN RecebePgto")
      objQuery.Append(" 	ON RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg")
      objQuery.Append(" 	AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg")
      objQuery.Append(" 	AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg")
      objQuery.Append(" 	AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg")
      objQuery.Append(" LEFT JOIN Extrato")
      objQuery.Append(" 	ON RecebePgto.Empresa_Rpg = Extrato.Empresa_doc")
      objQuery.Append(" 	AND RecebePgto.ContaDep_Rpg = Extrato.Conta_doc")
      objQuery.Append(" 	AND RecebePgto.BancoDep_Rpg = Extrato.Banco_doc")
      objQuery.Append(" 	AND CAST(RecebePgto.NumDep_Rpg AS VARCHAR) = Extrato.Numero_doc")
      objQuery.Append(" 	AND Extrato.Tipo_doc = 1")
      objQuery.Append(" LEFT JOIN VendasRecebidas")
      objQuery.Append(" 	ON RecebePgtoDiv.Empresa_Rpd = Empresa_vrec")
      objQuery.Append(" 	AND RecebePgtoDiv.Obra_Rpd = Obra_VRec")
      objQuery.Append(" 	AND NumVend_Rpd = Num_VRec")
      objQuery.Append(" LEFT JOIN Recebidas")
      objQuery.Append(" 	ON RecebePgtoDiv.Empresa_Rpd = Empresa_rec")
      objQuery.Append(" 	AND RecebePgtoDiv.NumVend_Rpd = NumVend_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.Obra_Rpd = Obra_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.NumParc_Rpd = NumParc_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.ParcType_Rpd = ParcType_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.Tipo_Rpd = Tipo_Rec")
      objQuery.Append(" 	AND RecebePgtoDiv.NumParcGer_Rpd = NumParcGer_Rec")
      objQuery.Append(" WHERE RecebePgtoDiv.Empresa_Rpd = " & intEmpresa)
      objQuery.Append(" 	AND RecebePgtoDiv.Obra_Rpd = '" & Replace(strObra, "'", "''") & "' ")
      objQuery.Append(" 	AND RecebePgtoDiv.NumVend_Rpd = " & intNumVenda)
      objQuery.Append(" 	AND RecebePgto.Status_Rpg <> 2")

      objRecordSet = objParcelas.LoadSqlRecordset(objQuery.ToString, Nothing)
      ' The integer count is widened to Double on assignment.
      TemParcelaNaoConciliada = objRecordSet("Conciliado").Value
      Return TemParcelaNaoConciliada

    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Existem algumas parcelas que não devem ser
  ''' consideradas no processo do I.R
  ''' </summary>
  Public Function ConsultarParcelasDesconsideradasIRPF() As Talledex.UAU.Repositorio.Parcelas

    Try
      Dim qryTipoParcela As New Talledex.UAU.Repositorio.Parcelas

      ' Only the code and description columns are loaded, for the types whose ForaIRPF_par flag is
      ' True.
      qryTipoParcela.Query.AddResultColumn("Tipo_par")
      qryTipoParcela.Query.AddResultColumn("Descricao_par")
      qryTipoParcela.Where.ForaIRPF_par.Value = True
      qryTipoParcela.Query.Load()

      Return qryTipoParcela
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Existem algumas parcelas que não devem ser
  ''' consideradas no processo dos relatórios de financiamento
  ''' </summary>
  Public Function ConsultarParcelasDeFinanciamento() As Talledex.UAU.Repositorio.Parcelas

    Try
      Dim qryTipoParcela As New Talledex.UAU.Repositorio.Parcelas

      ' Has the same shape as the IRPF query, but filters on Financiamento_par instead.
      qryTipoParcela.Query.AddResultColumn("Tipo_par")
      qryTipoParcela.Query.AddResultColumn("Descricao_par")
      qryTipoParcela.Where.Financiamento_par.Value = True
      qryTipoParcela.Query.Load()

      Return qryTipoParcela
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Existem algumas parcelas que não devem ser
  ''' consideradas no processo de envio de email automático
  ''' </summary>
  Public Function ConsultarParcelasQueNaoEnviamEmail() As Talledex.UAU.Repositorio.Parcelas

    Try
      Dim qryTipoParcela As New Talledex.UAU.Repositorio.Parcelas

      ' Unlike the neighbouring queries, no result columns are chosen here, so the repository's
      ' default column set is loaded for the flagged types.
      qryTipoParcela.Where.DesconsiderarNoEnvioPorEmail_par.Value = True
      qryTipoParcela.Query.Load()

      Return qryTipoParcela
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Carrega as parcelas à analizar na validação
  ''' de contratos e vendas de shopping
  ''' </summary>
  Public Function ConsultarParcelasShopping(bytipoContrato As Byte) As Talledex.UAU.Repositorio.Parcelas
    Dim qryTipoParcela As New Talledex.UAU.Repositorio.Parcelas

    Try
      ' Types 1 and 2 get every active type that has a category. Types 0 and 3, and any other
      ' value, also limit the category to 0, 1, 2 or 6.
      Select Case bytipoContrato
        Case 1, 2
          '1-Contrato
          '2-Pré-Contrato
          qryTipoParcela.Query.AddResultColumn("Tipo_par")
          qryTipoParcela.Query.AddResultColumn("Descricao_par")
          qryTipoParcela.Where.CategParc_par.Operator = WhereParameter.Operand.IS_NOT_NULL
          qryTipoParcela.Where.AtInat_par.Value = 0
        Case Else
          '0-Todas
          '3-Venda
          qryTipoParcela.Query.AddResultColumn("Tipo_par")
          qryTipoParcela.Query.AddResultColumn("Descricao_par")
          qryTipoParcela.Where.CategParc_par.Operator = WhereParameter.Operand.IS_NOT_NULL
          qryTipoParcela.Where.AtInat_par.Value = 0

          ' Operator is reassigned here, so in this branch the category filter ends as IN over the
          ' list below rather than IS NOT NULL.
          qryTipoParcela.Where.CategParc_par.Operator = WhereParameter.Operand.IN
          ' Categorias:
          ' 0 - Sinal
          ' 1 - Preço em parcelas
          ' 2 - Parcela Única
          ' 6 - Juros
          qryTipoParcela.Where.CategParc_par.Value = "0,1,2,6"
      End Select

      qryTipoParcela.Query.Load()

      Return qryTipoParcela
    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Retorna a lista de parcelas com a opção ativa
  ''' </summary>
  Public Function ConsultaParcelasAtivas() As Talledex.UAU.Repositorio.Parcelas
    Try
      Dim qryParcelas As New Talledex.UAU.Repositorio.Parcelas

      ' Define quais tipos parcela deve retornar
      qryParcelas.Query.AddResultColumn("Tipo_par")
      qryParcelas.Query.AddResultColumn("Descricao_par")
      qryParcelas.Query.AddResultColumn("CategParc_par")
      ' AtInat_par 0 is the same active-only condition used by the shopping and sale-type queries.
      qryParcelas.Where.AtInat_par.Value = 0

      qryParcelas.Query.Load()

      Return qryParcelas
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Sub AtualizarDataContasReceber(empresa As Short, obra As String, numVenda As Integer, numParc As Integer, tipo As String, numParcGer As Integer, dataPror As Date)
    Dim qryContasReceber As New Talledex.UAU.Repositorio.ContasReceber
    Dim query As New System.Text.StringBuilder

    Try

      With query
        .Append(" UPDATE ContasReceber ")
        ' The date literal comes from MetodosGerais.FormatarDataBD; text values get their
        ' apostrophes doubled, and numbers are appended directly.
        .Append(" SET DataPror_Prc = " & MetodosGerais.FormatarDataBD(dataPror, False))
        .Append(" WHERE NumVend_Prc = " & numVenda)
        .Append("   AND NumParc_Prc = " & numParc)
        .Append("   AND Obra_Prc = '" & Replace(obra, "'", "''") & "' ")
        .Append("   AND Empresa_Prc = " & empresa)
        .Append("   AND Tipo_Prc = '" & Replace(tipo, "'", "''") & "' ")
        ' The six conditions together select the installment; dropping any one of them would
        ' change the date on every row that matches the rest.
        .Append("   AND NumParcGer_Prc = " & numParcGer)
      End With

      ' The UPDATE runs straight through the ContasReceber repository, and nothing is loaded into
      ' the object.
      qryContasReceber.ExecuteSql(query.ToString)

    Catch ex As Exception
      Throw ex
    End Try
  End Sub

  ''' <summary>
  ''' Retorna a lista de parcelas ATIVAS que podem ser atualizadas na venda pela rotina de entrada de venda
  ''' </summary>
  Public Function ConsultaParcelasVendaAtivas() As Talledex.UAU.Repositorio.Parcelas
    Try
      Dim qryParcelas As New Talledex.UAU.Repositorio.Parcelas

      ' Define quais tipos parcela deve retornar
      '‘0’ – Sinal / Entrada
      '‘1’ – Preço Em Parcelas
      '‘2’ — Parcela Única
      '‘A’ – Ato
      '‘R’ — Reforço
      qryParcelas.Where.Tipo_par.Operator = WhereParameter.Operand.IN
      ' The codes form one quoted string consumed by the IN operator, so the quotes and commas
      ' must stay.
      qryParcelas.Where.Tipo_par.Value = "'0', '1', '2','A','R'"
      ' Deve estar ativa
      qryParcelas.Where.AtInat_par.Value = 0

      qryParcelas.Query.Load()

      Return qryParcelas
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Consulta uma parcela pelo tipo de parcela
  ''' </summary>
  Public Function ConsultaParcelaPorID(tipoParcela As String) As Talledex.UAU.Repositorio.Parcelas
    Try
      Dim qryParcelas As New Talledex.UAU.Repositorio.Parcelas

      ' Loads by the type code as primary key, so the object holds at most one row.
      qryParcelas.LoadByPrimaryKey(tipoParcela)

      Return qryParcelas
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Verifica se uma venda possui alguma parcela
  ''' que esta recebimento
  ''' </summary>
  Public Function VendaTemParcelaEstaEmRecebimento(empresa As Short, obra As String, numero As Integer) As Boolean
    Try
      ' The repository is disposed when the Using block ends, after RowCount has been read for the
      ' return value.
      Using qryContasReceber As New Talledex.UAU.Repositorio.ContasReceber

        'ParcelasStatus
        '0 - Baixada
        '1 - Nao Baixada
        qryContasReceber.ExecuteSql(String.Format(" SELECT Status_Prc 
                                          FROM ContasReceber
                                          WHERE Status_Prc      = {0} 
                                             AND Empresa_Prc    = {1}
                                             AND Obra_Prc       ='{2}'
                                             AND NumVend_Prc    = {3}",
                                         CByte(1), empresa, Replace(obra, "'", "''"), numero))

        ' True when at least one unsettled installment exists for the given company, obra and
        ' sale.
        Return qryContasReceber.RowCount > 0
      End Using
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function ParcelaEhDoTipoFinanciamento(ByVal tipoParcela As String) As Boolean
    Dim strSql As New System.Text.StringBuilder
    Dim qryParcela As New Talledex.UAU.Repositorio.Parcelas

    Try
      ' Looks up one type by its code; the quote doubling below keeps a code that contains an
      ' apostrophe inside the literal.
      strSql.AppendLine("SELECT Financiamento_par FROM Parcelas")
      strSql.AppendLine(String.Format("WHERE Tipo_par = '{0}'", Replace(tipoParcela, "'", "''")))
      qryParcela.LoadFromSqlRepository(strSql.ToString)

      ' An unknown code leaves the view at EOF, so the method returns False instead of reading a
      ' missing row; otherwise it returns the stored flag.
      If qryParcela.DefaultView.EOF Then
        Return False
      Else
        Return qryParcela.Financiamento_par
      End If

    Catch ex As Exception
      Throw
    End Try
  End Function

#End Region
End Class
