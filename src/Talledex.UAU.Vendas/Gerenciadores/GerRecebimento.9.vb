' Builds the SQL text and reads the configuration needed to record the receipts of a bank deposit
' against a proposal. The config readers query ObraReserva joined to HistoricoPadrao for one
' company and obra. AtualizarConfigPadraoControleFinancProposta copies that row into the deposit
' DTO, and RetornaSqlInsertControleFinanceiro later reads those fields back, so the first call
' comes before the second. Each builder returns one statement ending in ";", so a caller can join
' several into one batch. Text values are quoted with their single quotes doubled, while numbers
' are inserted unquoted.
Imports System.Text
Imports Talledex.UAU.Comp.MetodosGerais
Namespace Gerenciadores
Partial Public Class GerRecebimento

#Region " Public Methods "
#Region " Atualiza Recebimentos de deposito "

    ''' <summary>
    ''' Loads the obra's entry configuration and writes the category, CAP code and history text into
    ''' the DTO, which is how RetornaSqlInsertControleFinanceiro later gets Natureza_es, Cap_es and
    ''' HistLanc_es.
    ''' </summary>
    Private Sub AtualizarConfigPadraoControleFinancProposta(dadosDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito)
        Dim dadosObra As New Repositorio.Depositos
        Dim sql As New StringBuilder
        Dim rst As New UAUADODB.Recordset

        Try
            sql.AppendLine("SELECT CAPEntradaReceb_obrv, CodCategFinanEntReceb_obrv, CodHistPadraoEntReceb_obrv, HistoricoPadrao.Desc_cger FROM ObraReserva ")
            sql.AppendLine("LEFT JOIN HistoricoPadrao ON HistoricoPadrao.Codigo_cger = ObraReserva.CodHistPadraoEntReceb_obrv ")
            ' Empresa goes in unquoted as a number, and Obra is quoted with embedded quotes
            ' doubled, so an obra of A'1 becomes 'A''1' in the filter.
            sql.AppendFormat("WHERE  Empresa_obrv =  {0} AND Obra_obrv = '{1}' ", dadosDeposito.Empresa, Replace(dadosDeposito.Obra, "'", "''"))

            ' The fields below are read straight from this recordset, so they reflect whichever
            ' row it is positioned on after loading.
            rst = dadosObra.LoadSqlRecordset(sql.ToString())

            ' Natureza and CAP come straight from the ObraReserva columns; only the history text
            ' below depends on another column.
            dadosDeposito.NaturezaControleFinanc = rst.Fields("CodCategFinanEntReceb_obrv").Value.ToString
            dadosDeposito.CapControleFinanc = rst.Fields("CAPEntradaReceb_obrv").Value.ToString()
            ' History text stays empty when the obra has no default history code; otherwise it
            ' takes the joined description. IIf is a function, so Desc_cger is read even when the
            ' code is empty, and its Object result is converted to String on assignment.
            dadosDeposito.HistoricoLancamento = IIf(String.IsNullOrEmpty(rst.Fields("CodHistPadraoEntReceb_obrv").Value.ToString()), String.Empty, rst.Fields("Desc_cger").Value.ToString())
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so this
            ' Catch block changes nothing about the failure.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same query as AtualizarConfigPadraoControleFinancProposta but hands the recordset
    ''' to the caller instead of filling a DTO. The SQL text is duplicated, so a change to one
    ''' should be made in both.
    ''' </summary>
    Public Function ConsultarConfigEntradaRecebimentoProposta(empresa As Short, obra As String) As UAUADODB.Recordset
        Dim sql As New StringBuilder
        Dim rst As New UAUADODB.Recordset
        Dim dadosObra As New Repositorio.Depositos

        Try
            sql.AppendLine("SELECT CAPEntradaReceb_obrv, CodCategFinanEntReceb_obrv, CodHistPadraoEntReceb_obrv, HistoricoPadrao.Desc_cger FROM ObraReserva ")
            sql.AppendLine("LEFT JOIN HistoricoPadrao ON HistoricoPadrao.Codigo_cger = ObraReserva.CodHistPadraoEntReceb_obrv ")
            sql.AppendFormat("WHERE  Empresa_obrv =  {0} AND Obra_obrv = '{1}' ", empresa, Replace(obra, "'", "''"))

            rst = dadosObra.LoadSqlRecordset(sql.ToString())
        Catch ex As Exception
            Throw
        End Try

        ' The recordset is returned only after the query succeeds; any failure leaves the method
        ' through the rethrow instead.
        Return rst
    End Function

    ''' <summary>
    ''' Finds the PropostaRecebePgto key Num_prpg from the four parts that identify a receipt:
    ''' company, receipt number, counter and type. A value of that kind is what
    ''' RetornaSqlInsertControleFinanceiroRecebimento writes from NumPrpg.
    ''' </summary>
    Private Function RetornarIdentificadorRecebimentoProposta(empresa As Short, recebimento As Integer, contador As Short, tipo As String) As Long
        Dim dep As New Repositorio.Depositos
        Dim sql As New StringBuilder
        Dim rst As New UAUADODB.Recordset

        Try

            sql.AppendLine("SELECT Num_prpg FROM PropostaRecebePgto ")
            ' Only the type is text and quoted; company, receipt and counter are numeric
            ' parameters and go in unquoted.
            sql.AppendFormat("WHERE Empresa_prpg = {0} AND NumReceb_prpg = {1} AND NumCont_prpg = {2} AND Tipo_prpg = '{3}'", empresa, recebimento, contador, Replace(tipo, "'", "''"))

            rst = dep.LoadSqlRecordset(sql.ToString())
            ' The first field value is converted with CLng, so the result is whatever row the
            ' recordset exposes first.
            Return CLng(rst.Fields("Num_prpg").Value)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sets the accounting date of the receipt's breakdown rows to the credit/liquidation date,
    ''' matching them by the same four key parts used for RecebePgto.
    ''' </summary>
    Private Function RetornarSqlAtualizarRecebePgtoDiv(recebimentoDeDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito) As String
        Try
            Dim sql As New StringBuilder()
            sql.Append(" UPDATE RecebePgtoDiv SET ")
            ' The same date goes into DataDep_Rpg of RecebePgto, so the breakdown and its header
            ' agree on the date.
            sql.AppendFormat("       DataContabil_Rpd    = {0}  ", FormatarDataBD(recebimentoDeDeposito.DataCreditoLiquidacao, False))
            sql.AppendFormat(" WHERE  Empresa_Rpd  = {0}  ", recebimentoDeDeposito.Empresa)
            sql.AppendFormat("    AND NumReceb_Rpd = {0}  ", recebimentoDeDeposito.NumeroRecebimento)
            sql.AppendFormat("    AND TipoRpg_Rpd  ='{0}' ", Replace(recebimentoDeDeposito.TipoRecebimento, "'", "''"))
            sql.AppendFormat("    AND NumCont_Rpd  = {0} ; ", recebimentoDeDeposito.ContadorRecebimento)

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The breakdown rows of a proposal receipt carry no receipt number of their own. The UPDATE
    ''' ... FROM joins them to PropostaRecebePgto through NumPrpg_rpd = Num_prpg and filters on the
    ''' parent's keys, so every breakdown row of that receipt is updated.
    ''' </summary>
    Private Function RetornarSqlAtualizarPropostaRecebePgtoDiv(recebimentoDeDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito) As String
        Try
            Dim sql As New StringBuilder()
            sql.Append(" UPDATE PropostaRecebePgtoDiv SET ")
            sql.AppendFormat("       DataContabil_rpd    = {0}  ", FormatarDataBD(recebimentoDeDeposito.DataCreditoLiquidacao, False))
            sql.Append(" FROM  PropostaRecebePgto  ")
            sql.Append(" INNER JOIN PropostaRecebePgtoDiv  ")
            sql.Append(" On PropostaRecebePgtoDiv.NumPrpg_rpd = PropostaRecebePgto.Num_prpg  ")
            sql.AppendFormat(" WHERE  Empresa_prpg  = {0}  ", recebimentoDeDeposito.Empresa)
            sql.AppendFormat("    AND NumReceb_prpg = {0}  ", recebimentoDeDeposito.NumeroRecebimento)
            sql.AppendFormat("    AND Tipo_prpg  ='{0}' ", Replace(recebimentoDeDeposito.TipoRecebimento, "'", "''"))
            sql.AppendFormat("    AND NumCont_prpg  = {0} ; ", recebimentoDeDeposito.ContadorRecebimento)

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Marks the receipt with status 1 and stores where and when it was deposited: bank, date,
    ''' agency, account and deposit number.
    ''' </summary>
    Private Function RetornarSqlAtualizarRecebePgto(recebimentoDeDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito) As String
        Dim sql As New StringBuilder
        ' The conciliation date starts as DateTime.MinValue and only takes the DTO's date when
        ' ConciliarAutomatico is set. Otherwise MinValue is what FormatarDataBD receives for
        ' DataConciliacao_Rpg.
        Dim dataConciliacao As DateTime = DateTime.MinValue

        If recebimentoDeDeposito.ConciliarAutomatico Then
            dataConciliacao = recebimentoDeDeposito.DataConciliacao
        End If

        sql.Append(" UPDATE RecebePgto ")
        sql.AppendFormat(" SET    Status_Rpg          = {0}  ", 1)
        sql.AppendFormat("      , BancoDep_Rpg        = {0}  ", recebimentoDeDeposito.Banco)
        sql.AppendFormat("      , DataDep_Rpg         = {0}  ", FormatarDataBD(recebimentoDeDeposito.DataCreditoLiquidacao, False))
        ' An empty or Nothing agency is written as an unquoted NULL; any other value is quoted and
        ' escaped. For example, 0123 becomes '0123'.
        sql.AppendFormat("      , AgenciaDep_Rpg      = {0}  ", IIf(String.IsNullOrEmpty(recebimentoDeDeposito.AgenciaBanco), "NULL", "'" & Replace(recebimentoDeDeposito.AgenciaBanco, "'", "''") & "'"))
        ' The account is always quoted, so an empty account is stored as '' rather than NULL.
        sql.AppendFormat("      , ContaDep_Rpg        ='{0}' ", Replace(recebimentoDeDeposito.ContaBanco, "'", "''"))
        sql.AppendFormat("      , NumDep_Rpg          = {0}  ", recebimentoDeDeposito.NumeroDeposito)
        sql.AppendFormat("      , DataConciliacao_Rpg = {0}  ", FormatarDataBD(dataConciliacao, False))
        sql.AppendFormat(" WHERE  Empresa_rpg  = {0}  ", recebimentoDeDeposito.Empresa)
        sql.AppendFormat("    AND NumReceb_Rpg = {0}  ", recebimentoDeDeposito.NumeroRecebimento)
        sql.AppendFormat("    AND Tipo_Rpg     ='{0}' ", Replace(recebimentoDeDeposito.TipoRecebimento, "'", "''"))
        sql.AppendFormat("    AND NumCont_Rpg  = {0} ; ", recebimentoDeDeposito.ContadorRecebimento)

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Proposal counterpart of the RecebePgto update. It writes DataConciliacao directly, without
    ''' the ConciliarAutomatico check, and with no declared return type the function returns Object.
    ''' </summary>
    Private Function RetornarSqlAtualizarPropostaRecebePgto(recebimentoDeDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito)
        Dim sql As New StringBuilder

        sql.Append(" UPDATE PropostaRecebePgto ")
        sql.AppendFormat(" SET    Status_prpg          = {0}  ", 1)
        sql.AppendFormat("      , DataConciliacao_prpg = {0}  ", FormatarDataBD(recebimentoDeDeposito.DataConciliacao, False))
        sql.AppendFormat(" WHERE  Empresa_prpg  = {0}  ", recebimentoDeDeposito.Empresa)
        sql.AppendFormat("    AND NumReceb_prpg = {0}  ", recebimentoDeDeposito.NumeroRecebimento)
        sql.AppendFormat("    AND Tipo_prpg      = '{0}' ", Replace(recebimentoDeDeposito.TipoRecebimento, "'", "''"))
        sql.AppendFormat("    AND NumCont_prpg  = {0} ; ", recebimentoDeDeposito.ContadorRecebimento)

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Builds the bank statement row for the deposit. The DTO is passed ByRef but only read here.
    ''' </summary>
    Private Function RetornarSqlInsertExtrato(ByRef recebimentoDeDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito) As String
        Dim sql As New StringBuilder

        sql.Append(" INSERT INTO Extrato ")
        sql.Append("   ( ")
        sql.Append("      Empresa_doc ")
        sql.Append("    , Banco_doc ")
        sql.Append("    , Conta_doc ")
        sql.Append("    , Numero_doc ")
        sql.Append("    , Data_doc ")
        sql.Append("    , Tipo_doc ")
        sql.Append("    , Descricao_doc ")
        sql.Append("    , Valor_doc ")
        sql.Append("    , Status_doc ")
        sql.Append("    , UsrCad_doc ")
        sql.Append("    , DataCad_doc ")
        sql.Append("   ) ")
        sql.Append(" VALUES ")
        sql.Append("   ( ")
        sql.AppendFormat("      {0}  ", recebimentoDeDeposito.Empresa)
        sql.AppendFormat("    , {0}  ", recebimentoDeDeposito.Banco)
        sql.AppendFormat("    ,'{0}' ", Replace(recebimentoDeDeposito.ContaBanco, "'", "''"))
        ' The deposit number is quoted here as text, while the Depositos and EntSaiEmpAplic
        ' inserts write the same value unquoted.
        sql.AppendFormat("    ,'{0}' ", recebimentoDeDeposito.NumeroDeposito)
        ' The statement line is dated with the conciliation date, not the credit date used for
        ' Depositos.
        sql.AppendFormat("    , {0}  ", FormatarDataBD(recebimentoDeDeposito.DataConciliacao, False))
        sql.AppendFormat("    , {0}  ", recebimentoDeDeposito.TipoExtrato)
        sql.AppendFormat("    ,'{0}' ", Replace(recebimentoDeDeposito.DescricaoExtrato, "'", "''"))
        ' Str always uses a period as the decimal separator whatever the culture, and adds a
        ' leading space for positive numbers. So 1234.5 is written as " 1234.5", which SQL accepts
        ' as a numeric literal.
        sql.AppendFormat("    , {0}  ", Str(recebimentoDeDeposito.ValorDeposito))
        ' Status_doc is always the fixed value 2 for statements created here.
        sql.AppendFormat("    , 2  ")
        sql.AppendFormat("    ,'{0}' ", Replace(recebimentoDeDeposito.UsuarioCadastro, "'", "''"))
        sql.AppendFormat("    , {0} ", FormatarDataBD(recebimentoDeDeposito.DataCadastro, False))
        sql.AppendFormat("   ); ")
        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Builds the Depositos row itself, dated with the credit/liquidation date and valued with the
    ''' deposit total.
    ''' </summary>
    Private Function RetornaSqlInsertDeposito(recebimentoDeDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito) As String

        Dim sql As New StringBuilder
        Dim bco As New Comp.GerBanco()

        sql.Append(" INSERT INTO Depositos ")
        sql.Append("   ( ")
        sql.Append("      Empresa_dep ")
        sql.Append("    , Numero_Dep ")
        sql.Append("    , Banco_Dep ")
        sql.Append("    , Conta_Dep ")
        sql.Append("    , Agencia_Dep ")
        sql.Append("    , Data_Dep ")
        sql.Append("    , Valor_Dep ")
        sql.Append("    , Conciliado_Dep ")
        sql.Append("    , HistLanc_Dep ")
        sql.Append("    , CategMovFin_Dep ")
        sql.Append("    , UsrCad_dep ")
        sql.Append("    , DataCad_dep ")
        sql.Append("   ) ")
        sql.Append(" VALUES ")
        sql.Append("   ( ")
        sql.AppendFormat("       {0} ", recebimentoDeDeposito.Empresa)
        sql.AppendFormat("    ,  {0} ", recebimentoDeDeposito.NumeroDeposito)
        sql.AppendFormat("    ,  {0} ", recebimentoDeDeposito.Banco)
        sql.AppendFormat("    , '{0}'", Replace(recebimentoDeDeposito.ContaBanco, "'", "''"))
        ' Unlike the RecebePgto update, an empty agency is stored here as '' and not as NULL.
        sql.AppendFormat("    , '{0}'", Replace(recebimentoDeDeposito.AgenciaBanco, "'", "''"))
        sql.AppendFormat("    ,  {0} ", FormatarDataBD(recebimentoDeDeposito.DataCreditoLiquidacao, False))
        sql.AppendFormat("    ,  {0} ", Str(recebimentoDeDeposito.ValorDeposito))
        ' Conciliado_Dep is 1 when the deposit is conciliated automatically and 0 otherwise.
        sql.AppendFormat("    ,  {0} ", IIf(recebimentoDeDeposito.ConciliarAutomatico, 1, 0))
        ' The history and category become NULL when empty or only whitespace, so a value of "  "
        ' is not stored as blanks.
        sql.AppendFormat("    ,  {0} ", IIf(String.IsNullOrWhiteSpace(recebimentoDeDeposito.HistoricoLancamento), "NULL", "'" & Replace(recebimentoDeDeposito.HistoricoLancamento, "'", "''") & "'"))
        sql.AppendFormat("    ,  {0} ", IIf(String.IsNullOrWhiteSpace(recebimentoDeDeposito.CategoriaMovimentacaoFinanceira), "NULL", "'" & Replace(recebimentoDeDeposito.CategoriaMovimentacaoFinanceira, "'", "''") & "'"))
        sql.AppendFormat("    , '{0}' ", Replace(recebimentoDeDeposito.UsuarioCadastro, "'", "''"))
        sql.AppendFormat("    ,  {0} ", FormatarDataBD(recebimentoDeDeposito.DataCadastro, False))
        sql.Append("   ); ")

        Return sql.ToString()

    End Function

    ''' <summary>
    ''' Builds the financial-control entry for the deposit in EntSaiEmpAplic. It uses the obra's
    ''' category, CAP and history that AtualizarConfigPadraoControleFinancProposta placed in the
    ''' DTO, and dates the entry by the conciliation date.
    ''' </summary>
    Private Function RetornaSqlInsertControleFinanceiro(recebimentoDeDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito) As String
        Dim sql As New StringBuilder
        sql.Append(" INSERT INTO EntSaiEmpAplic ")
        sql.Append("   ( ")
        sql.Append("      Empresa_es ")
        sql.Append("    , Banco_es ")
        sql.Append("    , Conta_es ")
        sql.Append("    , Num_es ")
        sql.Append("    , EntSai_es ")
        sql.Append("    , Obra_es ")
        sql.Append("    , Data_es ")
        sql.Append("    , Usuario_es ")
        sql.Append("    , Valor_es ")
        sql.Append("    , Natureza_es ")
        sql.Append("    , Cap_es ")
        sql.Append("    , MesPL_es ")
        sql.Append("    , NumDoc_es ")
        sql.Append("    , Emissao_es ")
        sql.Append("    , HistLanc_es ")
        sql.Append("    , StatusAplic_es ")
        sql.Append("    , NumSeq_es ")
        sql.Append("    , DataCad_es ")
        sql.Append("    , LancManual_es ")
        sql.Append("    , PossuiLink_es ")
        sql.Append("    , TipoControle_es ")
        sql.Append("    , ClienteVenda_es ")
        sql.Append("    , ObraFisc_es ")
        sql.Append("   ) ")
        sql.Append(" VALUES ")
        sql.Append("   ( ")
        ' Values are matched to the column list by position only, so adding or moving a column
        ' means adding or moving its value at the same place.
        sql.AppendFormat("       {0} ", recebimentoDeDeposito.Empresa)
        sql.AppendFormat("    ,  {0} ", recebimentoDeDeposito.Banco)
        sql.AppendFormat("    , '{0}'", Replace(recebimentoDeDeposito.ContaBanco, "'", "''"))
        sql.AppendFormat("    ,  {0} ", recebimentoDeDeposito.NumeroDeposito)
        ' EntSai_es is 0 here and in RetornaSqlInsertControleFinanceiroRecebimento; the two rows
        ' share Empresa, Banco, Conta, Num and this value.
        sql.AppendFormat("    ,  {0} ", 0)
        sql.AppendFormat("    , '{0}'", Replace(recebimentoDeDeposito.Obra, "'", "''"))
        sql.AppendFormat("    ,  {0} ", FormatarDataBD(recebimentoDeDeposito.DataConciliacao, False))
        sql.AppendFormat("    , '{0}' ", Replace(recebimentoDeDeposito.UsuarioCadastro, "'", "''"))
        sql.AppendFormat("    ,  {0} ", Str(recebimentoDeDeposito.ValorDeposito))
        sql.AppendFormat("    , '{0}'", Replace(recebimentoDeDeposito.NaturezaControleFinanc, "'", "''"))
        sql.AppendFormat("    , '{0}'", Replace(recebimentoDeDeposito.CapControleFinanc, "'", "''"))
        ' Accounting month is the first day of the conciliation month, so a conciliation on day 17
        ' of month 03 gives day 01 of month 03. The date is built from its year and month, so the
        ' result does not depend on the current culture.
        sql.AppendFormat("    ,  {0} ", FormatarDataBD(New Date(recebimentoDeDeposito.DataConciliacao.Year, recebimentoDeDeposito.DataConciliacao.Month, 1), False))
        ' By position, this empty text goes to NumDoc_es and the next literal goes to Emissao_es.
        sql.AppendFormat("    , '{0}' ", "")
        sql.AppendFormat("    , '{0}'", "Crédito C/C")
        ' Same NULL-on-blank rule as the Depositos history, so both tables get either the same
        ' text or NULL.
        sql.AppendFormat("    ,  {0} ", IIf(String.IsNullOrWhiteSpace(recebimentoDeDeposito.HistoricoLancamento), "NULL", "'" & Replace(recebimentoDeDeposito.HistoricoLancamento, "'", "''") & "'"))
        sql.AppendFormat("    ,  {0} ", 0)
        sql.AppendFormat("    ,  {0} ", 0)
        ' Only this date is passed to FormatarDataBD with True as its second argument; every other
        ' date in these builders passes False.
        sql.AppendFormat("    ,  {0} ", FormatarDataBD(recebimentoDeDeposito.DataCadastro, True))
        sql.AppendFormat("    ,  {0} ", 0)
        sql.AppendFormat("    ,  {0} ", 0)
        ' TipoControle_es is always the fixed value 5 for entries created by this builder.
        sql.AppendFormat("    ,  {0} ", 5)
        sql.AppendFormat("    ,  {0} ", recebimentoDeDeposito.Cliente)
        sql.AppendFormat("    , '{0}'", Replace(recebimentoDeDeposito.ObraFiscal, "'", "''"))
        sql.Append("   ); ")

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Links the financial-control entry to the proposal receipt. The first five values repeat
    ''' those of RetornaSqlInsertControleFinanceiro, including EntSai 0, so the row points at that
    ''' entry. Num_prpg comes from NumPrpg, which needs to hold the receipt's key before this runs.
    ''' </summary>
    Private Function RetornaSqlInsertControleFinanceiroRecebimento(recebimentoDeDeposito As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito)
        Dim sql As New StringBuilder
        sql.Append(" INSERT INTO EntSaiEmpAplicPropostaRecebePgto ")
        sql.Append("   ( ")
        sql.Append("      Empresa_es ")
        sql.Append("    , Banco_es ")
        sql.Append("    , Conta_es ")
        sql.Append("    , Num_es ")
        sql.Append("    , EntSai_es ")
        sql.Append("    , Num_prpg ")
        sql.Append("   ) ")
        sql.Append(" VALUES ")
        sql.Append("   ( ")
        sql.AppendFormat("       {0} ", recebimentoDeDeposito.Empresa)
        sql.AppendFormat("    ,  {0} ", recebimentoDeDeposito.Banco)
        sql.AppendFormat("    , '{0}'", Replace(recebimentoDeDeposito.ContaBanco, "'", "''"))
        sql.AppendFormat("    ,  {0} ", recebimentoDeDeposito.NumeroDeposito)
        sql.AppendFormat("    ,  {0} ", 0)
        sql.AppendFormat("    ,  {0} ", recebimentoDeDeposito.NumPrpg)
        sql.Append("   ); ")

        Return sql.ToString()
    End Function

    ''' <summary>
    ''' Rounds every monetary field of each installment to two decimal places, in place on the items
    ''' of the given list.
    ''' </summary>
    Private Sub ArredondarValoresDasParcelas(ByRef parcelas As List(Of DTOs.Recebimento.DTORecebimentoParcela))
        Try
            ' Decimal.Round without a MidpointRounding argument rounds halves to even, so 2.345
            ' becomes 2.34 and 2.355 becomes 2.36.
            Dim casasDecimais As Integer = 2
            ' A lambda cannot use a ByRef parameter, so the loop works through this local
            ' variable, which refers to the same list.
            Dim listaParcelas As List(Of DTOs.Recebimento.DTORecebimentoParcela) = parcelas
            ' Each iteration reads and writes only the item at its own index, so iterations share
            ' no values. The list is not resized during the loop. An empty list runs no
            ' iterations, and a Nothing list fails on Count and is rethrown.
            Parallel.For(0, parcelas.Count,
            Sub(i)
                With listaParcelas(i)
                    .AcrescimoFinanceiro = Decimal.Round(.AcrescimoFinanceiro, casasDecimais)
                    .AcrescimoInfraBR = Decimal.Round(.AcrescimoInfraBR, casasDecimais)
                    .AcrescimoOutro = Decimal.Round(.AcrescimoOutro, casasDecimais)
                    .CorrecaoPosFixadoInadimplencia = Decimal.Round(.CorrecaoPosFixadoInadimplencia, casasDecimais)
                    .DescontoFinanceiro = Decimal.Round(.DescontoFinanceiro, casasDecimais)
                    .DescontoIncondicional = Decimal.Round(.DescontoIncondicional, casasDecimais)
                    .DescontoInflacionario = Decimal.Round(.DescontoInflacionario, casasDecimais)
                    .JurosInadimplencia = Decimal.Round(.JurosInadimplencia, casasDecimais)
                    .MultaInadimplencia = Decimal.Round(.MultaInadimplencia, casasDecimais)
                    .SaldoParcela = Decimal.Round(.SaldoParcela, casasDecimais)
                    .ValorAcessoriasPrincipal = Decimal.Round(.ValorAcessoriasPrincipal, casasDecimais)
                    .ValorTotalAcreDesc = Decimal.Round(.ValorTotalAcreDesc, casasDecimais)
                    .ValorTotalPago = Decimal.Round(.ValorTotalPago, casasDecimais)
                    .ValorTotalParcela = Decimal.Round(.ValorTotalParcela, casasDecimais)
                    ' ValorPrincipal is passed through CDec before rounding, unlike the other
                    ' fields, which are rounded as Decimal directly.
                    .ValorPrincipal = Decimal.Round(CDec(.ValorPrincipal), casasDecimais)
                End With
            End Sub)
            ' Assigning the same reference back leaves parcelas pointing at the list whose items
            ' were rounded above.
            parcelas = listaParcelas
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#End Region

End Class
End Namespace
