' Builds and drains a work queue of receivable instalments for the ProUAU calculation and stores
' the results in ContasReceberCalc. MontaTabelaTemporaria creates the ContasReceberLinha table.
' CarregaTabelaTemporaria fills it with one Status 0 row per instalment key, either for every obra
' or only for those listed in ObraProUAUContasReceberCalc. BuscarParcelasDaVenda returns SQL that
' claims a batch of those rows by setting them to Status 1 and returns each claimed row with its
' sale, customer, due-type and discount data. Partial mode keeps existing ContasReceberCalc rows
' and queues only instalments missing from it. A database semaphore keeps a second machine from
' running the same calculation at the same time.
Option Compare Text

Imports UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

<ComClass()> _
Public Class ConfiguracaoParcelasAReceberProUAU
    Inherits ConfiguracaoParcelas
    Implements IDisposable

    ''' <summary>
    ''' Set to False while CarregaTabelaTemporaria runs and back to True when it finishes. It starts
    ''' as True, so TerminouDeCarregarParcelasNaTabelaTemporaria reports the load as finished before
    ''' any load has begun.
    ''' </summary>
    Dim blnTerminouCarrearContasreceberlinha As Boolean = True
    ''' <summary>
    ''' Nothing in this class changes this value, so
    ''' UsarThreadParaCarregarParcelasNaTabelaTemporaria is always True here.
    ''' </summary>
    Dim blnusarThreadParaCarregarParcelasNaTabelaTemporaria As Boolean = True
    ''' <summary>
    ''' Partial mode. When True, CarregaTabelaTemporaria queues only instalments that have no
    ''' ContasReceberCalc row, and ExcluirTabelaRetorno leaves ContasReceberCalc untouched.
    ''' </summary>
    Dim blnCalcularApenasParcelasAusentes As Boolean = False
    ''' <summary>
    ''' Shared by AbrirSemafaro and FecharSemafaro, and released by Dispose.
    ''' </summary>
    Dim semafaro As New Talledex.UAU.DAL.Semafaro.SemafaroBD

    Public Sub New()
        MyBase.new()
        ' Every instance starts with the inherited QuantidadeParcelasGravar set to 1000.
        QuantidadeParcelasGravar = 1000
    End Sub

    ''' <summary>
    ''' Copies the dates and flags into the inherited properties, but the partial-mode flag goes
    ''' only to the private field. This means a later call with the default False turns partial mode
    ''' off again.
    ''' </summary>
    Public Overloads Sub PreencherParametros(DataReajuste As Date, Optional UsarDataVencimento As Boolean = False, Optional UsarDataProrrogacao As Boolean = False, Optional ByVal CalculoParcialApenasPArcelasAusentes As Boolean = False)
        Try
            ExcecaoUtils.AssertNaoNulo(DataReajuste, "data de reajuste")
            ExcecaoUtils.AssertNaoNulo(UsarDataVencimento, "usar a data de vencimento")
            ExcecaoUtils.AssertNaoNulo(UsarDataProrrogacao, "data de prorrogação")

            Me.DataReajuste = DataReajuste
            Me.UsarDataVencimento = UsarDataVencimento
            Me.UsarDataProrrogacao = UsarDataProrrogacao
            blnCalcularApenasParcelasAusentes = CalculoParcialApenasPArcelasAusentes
        Catch ex As Exception

            ' Rethrows with the original stack; the catch block adds no handling.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Lets partial mode be switched on after PreencherParametros or
    ''' CarregarParametrosComAsConfiguracoesSalvas, both of which can reset it to False. It must be
    ''' set before CarregaTabelaTemporaria and ExcluirTabelaRetorno to affect them.
    ''' </summary>
    Public Sub SetCalcularApenasParcelasAusentes(value As Boolean)
        blnCalcularApenasParcelasAusentes = value
    End Sub

    ''' <summary>
    ''' Returns the SQL text only; the caller executes it. Each execution flips up to
    ''' QuantidadeParcelasBuscar pending rows to Status 1 and outputs them in the same statement, so
    ''' a row is handed out at most once. For example, with 2,500 pending rows and a batch size of
    ''' 1,000, successive executions return 1,000, 1,000, 500 and then no rows.
    ''' </summary>
    Public Overrides Function BuscarParcelasDaVenda() As String
        Try
            Dim SQL As New System.Text.StringBuilder

            SQL.AppendFormat("UPDATE TOP({0}) {1} SET [Status_Prc] = 1 " _
                   , QuantidadeParcelasBuscar, NomeTabelaCriada)

            SQL.Append("OUTPUT INSERTED.Empresa_prc, INSERTED.Obra_Prc, INSERTED.NumVend_prc, " _
                  & " INSERTED.NumParc_Prc, INSERTED.Tipo_Prc, INSERTED.NumParcGer_Prc, parcelas.* " _
                  )

            ' UPDLOCK with READPAST makes concurrent executions skip rows another execution has
            ' locked instead of waiting, so parallel fetches claim disjoint rows. Because of the
            ' inner join, a queued key with no match in the derived table is not updated and stays
            ' at Status 0.
            SQL.AppendFormat("FROM {0} AS cr WITH(ROWLOCK, UPDLOCK, READPAST) INNER JOIN  " _
                                 & " ( ", NomeTabelaCriada)
            ' The derived table draws on VwContasReceberBoleto. The inner joins require matching
            ' Vendas, Obras, TipoVenc, Indices, Parcelas and Pessoas rows. When there is no
            ' PesVenda row, the ISNULL calls default RecebeBoletoCorreio_pven to 1 and
            ' RecebeBoletoEmail_pven to 0.
            SQL.Append("SELECT ContasReceber.*" _
                       & ", Vendas.*" _
                       & ", Nome_pes " _
                       & ", " _
                       & " TipoVenc.cod_tv, TipoVenc.descr_tv, TipoVenc.freq_tv" _
                       & ", TipoVenc.fixo_tv, TipoVenc.dia_tv, TipoVenc.interv_tv" _
                       & ", TipoVenc.TipoInt_tv, " _
                       & " TipoVenc.TipoCont_tv, TipoVenc.inicio_tv, TipoVenc.util_tv" _
                       & ", TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv" _
                       & ", Obras.ValidaFeriado_Obr, Indices.Tipo_idx, Empresa_vvc, Obra_vvc, NumVend_vvc, " _
                       & " TipoValor_dcv, Valor_dcv " _
                       & ", ISNULL(PesVenda.RecebeBoletoCorreio_pven, CAST(1 AS BIT)) AS RecebeBoletoCorreio_pven" _
                       & ", ISNULL(PesVenda.RecebeBoletoEmail_pven, CAST(0 AS BIT)) AS RecebeBoletoEmail_pven" _
                       & ", Obras.NumPcbAvulso_obr" _
                       & ", ParamCobBoletoAvulso.Descr_pcb AS DescrPcbAvulso " _
                       & " FROM VwContasReceberBoleto As ContasReceber " _
                       & " INNER JOIN Vendas On ContasReceber.Empresa_Prc = Vendas.Empresa_Ven" _
                       & " And ContasReceber.Obra_Prc = Vendas.Obra_Ven" _
                       & " And ContasReceber.NumVend_Prc = Vendas.Num_Ven " _
                       & " INNER JOIN Obras On ContasReceber.Empresa_prc = Obras.Empresa_obr" _
                       & " And ContasReceber.Obra_Prc = Obras.cod_obr " _
                       & " INNER JOIN TipoVenc On ContasReceber.ComoParc_Prc = TipoVenc.cod_tv " _
                       & " INNER JOIN Indices On ContasReceber.IdxReaj_Prc = Indices.Cod_idx " _
                       & " INNER JOIN Parcelas On Parcelas.Tipo_par = ContasReceber.Tipo_prc " _
                       & " INNER JOIN Pessoas On Pessoas.Cod_pes = Vendas.Cliente_ven " _
                       & " LEFT JOIN (SELECT EmpresaLink_vvc, ObraLink_vvc, NumVendLink_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo " _
                       & "            UNION SELECT Empresa_vvc, Obra_vvc, NumVend_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo " _
                       & " ) VendasVinculo ON VendasVinculo.EmpresaLink_vvc = Vendas.Empresa_ven" _
                       & " AND VendasVinculo.ObraLink_vvc = Vendas.Obra_ven AND VendasVinculo.NumVendLink_vvc = Vendas.Num_ven " _
                       & " LEFT JOIN DescontoCondicionalVinculado ON ContasReceber.Empresa_prc = Empresa_dcv " _
                       & " AND ContasReceber.Obra_Prc = Obra_dcv AND ContasReceber.NumVend_prc = NumVend_dcv " _
                       & " AND ContasReceber.NumParc_Prc = NumParc_dcv AND ContasReceber.NumParcGer_Prc = NumParcGer_dcv" _
                       & " AND ContasReceber.Tipo_Prc = Tipo_dcv " _
                       & " LEFT JOIN PesVenda ON PesVenda.CodPes_pven = Vendas.Cliente_ven " _
                       & " LEFT JOIN ParametroCobranca AS ParamCobBoletoAvulso ON ParamCobBoletoAvulso.Empresa_pcb = Obras.Empresa_obr" _
                       & " AND ParamCobBoletoAvulso.Num_pcb = Obras.NumPcbAvulso_obr " _
                       & ") As Parcelas ")
            ' Joins on all six key columns, which are also the clustered primary key of
            ' ContasReceberLinha.
            SQL.Append("   ON  cr.Empresa_prc = Parcelas.Empresa_prc" _
                 & " AND cr.Obra_Prc = Parcelas.Obra_Prc" _
                 & " AND cr.NumVend_prc = Parcelas.NumVend_prc" _
                 & " AND cr.NumParc_Prc = Parcelas.NumParc_Prc" _
                 & " AND cr.Tipo_Prc = Parcelas.Tipo_Prc" _
                 & " AND cr.NumParcGer_Prc = Parcelas.NumParcGer_Prc "
                 )

            ' Only unclaimed rows are eligible, so rows already set to Status 1 are never returned
            ' again.
            SQL.AppendFormat(" WHERE cr.Status_Prc = 0 ")


            Return (SQL.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AbrirSemafaro()
        semafaro.TentarAbrirSemafaro()
    End Sub

    ''' <summary>
    ''' Returns True when TentarFecharSemafaro succeeds. Otherwise it loads the semaphore record and
    ''' fills mensagemSEmafaro with the holder's station, its start time and the current
    ''' QuantidadeTotalParcelasCalculadas, then returns False.
    ''' </summary>
    Public Function FecharSemafaro(ByRef mensagemSEmafaro As String) As Boolean
        If semafaro.TentarFecharSemafaro(Talledex.UAU.DAL.Semafaro.SemafaroBD.IdentificadorSemafaros.SemafaroCalculoProUAUReceberImportadosRecebidosTitulosAbertos, "") Then
            Return True
        Else

            Dim tipoSemaforo = semafaro.CarregarDadosSemaforo(Talledex.UAU.DAL.Semafaro.SemafaroBD.IdentificadorSemafaros.SemafaroCalculoProUAUReceberImportadosRecebidosTitulosAbertos, "")
            ' This is a multi-line string literal, so its line breaks and leading spaces are part
            ' of the message text.
            mensagemSEmafaro = String.Format(" O calculo já está sendo executado por outro computador {0}  
                                Foi iniciado as  {1}]
                                Parcelas já calculadas : {2}", tipoSemaforo.estacao, tipoSemaforo.data.ToString("dd/MM/yyyy HH:mm:ss"), QuantidadeTotalParcelasCalculadas())
            Return False
        End If
    End Function

    ''' <summary>
    ''' CREATE TABLE fails if ContasReceberLinha already exists, so ExcluirTabelaTemporaria, which
    ''' drops it only when present, is what clears a leftover table. The Status_Prc index supports
    ''' the Status_Prc = 0 filters in BuscarParcelasDaVenda and QuantidadeParcelasNaoCalculadas.
    ''' </summary>
    Public Overrides Sub MontaTabelaTemporaria()
        Dim SQL As New System.Text.StringBuilder
        SQL.Append(" CREATE TABLE [dbo].[ContasReceberLinha] ( " _
                      & "[NumLinha_Prc] [INT] IDENTITY(1,1)," _
                      & "[Status_prc] [INT] NOT NULL,   " _
                      & "[Empresa_prc] [smallint] NOT NULL,   " _
                      & "[Obra_Prc] [varchar](5) NOT NULL,  " _
                      & "[NumVend_prc] [int] NOT NULL,  " _
                      & "[NumParc_Prc] [int] NOT NULL,  " _
                      & "[Tipo_Prc] [varchar](3) NOT NULL,  " _
                      & "[NumParcGer_Prc] [Int] NOT NULL " _
                      & "             CONSTRAINT [PK_ContasReceberLinha] " _
                      & "              PRIMARY KEY CLUSTERED( [Empresa_prc] ASC, [Obra_Prc] ASC, [NumVend_prc] ASC, [NumParc_Prc] ASC, [Tipo_Prc] ASC, [NumParcGer_Prc] Asc " _
                      & "              ) ON [PRIMARY] " _
                      & ") ON [PRIMARY] ")


        Ambiente.ExecuteSQL((SQL.ToString), 0, 0, False, Nothing)

        Ambiente.ExecuteSQL("CREATE NONCLUSTERED INDEX IX_ContasReceberLinha ON dbo.ContasReceberLinha (Status_Prc) " _
            & "With( STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = On, ALLOW_PAGE_LOCKS = On) On [PRIMARY]", 0, 0, False, Nothing)
    End Sub

    ''' <summary>
    ''' Lists distinct empresa/obra pairs from ContasReceber and appends one INSERT…SELECT per pair.
    ''' The statements run in batches, and statistics are refreshed at the end. Running it twice
    ''' without dropping the table makes the inserts violate the primary key.
    ''' </summary>
    Public Overrides Sub CarregaTabelaTemporaria()
        blnTerminouCarrearContasreceberlinha = False

        Dim SQL As New System.Text.StringBuilder
        Dim rsEmpresa As ADODB.Recordset
        Dim SqlEmpresa As String
        Dim ContInsert As Integer = 0
        Dim flgExisteObrasConfig As Boolean

        ''Essa condição foi criada pois é utilizado obras com dados diferente na ContasReceber e ou parcelas
        flgExisteObrasConfig = ExisteObrasConfigProUauContasReceber()

        ' An empty ObraProUAUContasReceberCalc table means all obras are loaded; a single row
        ' there restricts loading to the listed obras.
        If flgExisteObrasConfig Then
            SqlEmpresa = "SELECT DISTINCT empresa_prc, obra_prc FROM ContasReceber " _
                               & " INNER JOIN ObraProUAUContasReceberCalc On empresa_prc = Empresa_opuc And obra_prc = Obra_opuc" _
                               & " ORDER BY empresa_prc, obra_prc"
        Else
            SqlEmpresa = "SELECT DISTINCT empresa_prc, obra_prc FROM ContasReceber ORDER BY empresa_prc, obra_prc"
        End If

        rsEmpresa = CType(Ambiente.LoadSQL(SqlEmpresa, 0, False, Nothing), ADODB.Recordset)

        While Not rsEmpresa.EOF
            If blnCalcularApenasParcelasAusentes Then
                ' Partial mode: the left join with the Is Null test keeps only instalments that
                ' have no ContasReceberCalc row yet.
                SQL.AppendFormat(String.Format("INSERT INTO ContasReceberLinha (Status_prc, Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) " _
                                     & " SELECT 0, Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc " _
                                     & " FROM ContasReceber" _
                                     & " LEFT JOIN ContasReceberCalc" _
                                     & " ON  ContasReceber.Empresa_prc = ContasReceberCalc.Empresa_crc" _
                                     & " AND ContasReceber.Obra_Prc = ContasReceberCalc.Obra_crc" _
                                     & " AND ContasReceber.NumVend_prc = ContasReceberCalc.NumVend_crc" _
                                     & " AND ContasReceber.NumParc_Prc = ContasReceberCalc.NumParc_crc" _
                                     & " AND ContasReceber.Tipo_Prc = ContasReceberCalc.Tipo_crc" _
                                     & " AND ContasReceber.NumParcGer_Prc = ContasReceberCalc.NumParcGer_crc" _
                                     & " WHERE ContasReceberCalc.Empresa_crc Is Null" _
                                     & " AND ContasReceber.Empresa_prc = {0} " _
                                     & " AND ContasReceber.Obra_Prc = '{1}'" _
                                     & " ORDER BY Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc ;" _
                                     , rsEmpresa.Fields.Item("empresa_prc").Value, Convert.ToString(rsEmpresa.Fields.Item("obra_prc").Value).Replace("'", "''")))

            Else

                ' Full mode: every instalment of the pair is queued.
                SQL.AppendFormat(String.Format("  INSERT INTO ContasReceberLinha (Status_prc, Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc) " _
                                 & " SELECT  0, Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc  " _
                                 & " From ContasReceber" _
                                 & " WHERE ContasReceber.Empresa_prc =  {0} " _
                                 & " AND ContasReceber.Obra_Prc = '{1}' " _
                                 & " ORDER BY Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc ;" _
                             , rsEmpresa.Fields.Item("empresa_prc").Value, Convert.ToString(rsEmpresa.Fields.Item("obra_prc").Value).Replace("'", "''")))
            End If

            ' The counter is tested before it is incremented. The first flush therefore happens at
            ' the 501st pair with 501 statements buffered, and each later flush sends 500.
            ' Statements still buffered after the loop go out in the final flush.
            If ContInsert = 500 Then
                Ambiente.ExecuteSQL(SQL.ToString(), 0, 0, True, Nothing)
                SQL.Clear()
                ContInsert = 0
            End If

            ContInsert += 1

            rsEmpresa.MoveNext()

        End While

        If SQL.Length > 0 Then
            Ambiente.ExecuteSQL(SQL.ToString(), 0, 0, True, Nothing)
        End If

        ' A full scan gives the optimizer real row counts for the freshly loaded table before
        ' batches are claimed from it.
        Ambiente.ExecuteSQL(" UPDATE STATISTICS contasreceberlinha WITH FULLSCAN", 0, 0, False, Nothing)

        blnTerminouCarrearContasreceberlinha = True
    End Sub

    ''' <summary>
    ''' No return table is built here; NomeTabelaDestino names ContasReceberCalc, which
    ''' ExcluirTabelaRetorno expects to exist.
    ''' </summary>
    Public Overrides Sub MontaTabelaRetorno()
    End Sub

    ''' <summary>
    ''' Must match the name hard-coded in MontaTabelaTemporaria, CarregaTabelaTemporaria and
    ''' ExcluirTabelaTemporaria.
    ''' </summary>
    Public Overrides ReadOnly Property NomeTabelaCriada As String
        Get
            Return "ContasReceberLinha"
        End Get
    End Property

    Public Overrides ReadOnly Property NomeTabelaDestino As String
        Get
            Return "ContasReceberCalc"
        End Get
    End Property

    Public Overrides Sub ExcluirTabelaTemporaria()
        Ambiente.ExecuteSQL("IF OBJECT_ID('ContasReceberLinha') IS NOT NULL " &
                                         "BEGIN DROP TABLE [dbo].[ContasReceberLinha] END ", 0, 0, False, Nothing)
    End Sub

    ''' <summary>
    ''' In full mode it clears earlier results before recalculating: only the configured obras' rows
    ''' when ObraProUAUContasReceberCalc has entries, otherwise the whole table via TRUNCATE. This
    ''' mirrors the obra filter in CarregaTabelaTemporaria. Partial mode skips both, so existing
    ''' results survive.
    ''' </summary>
    Public Overrides Sub ExcluirTabelaRetorno()
        Dim SQL As New System.Text.StringBuilder

        If Not blnCalcularApenasParcelasAusentes Then

            If ExisteObrasConfigProUauContasReceber() Then
                With SQL
                    .AppendLine("DELETE FROM ContasReceberCalc")
                    .AppendLine("       FROM ContasReceberCalc")
                    .AppendLine("       INNER JOIN ObraProUAUContasReceberCalc")
                    .AppendLine("            ON  ContasReceberCalc.Empresa_crc = ObraProUAUContasReceberCalc.Empresa_opuc")
                    .AppendLine("                AND ContasReceberCalc.Obra_crc = ObraProUAUContasReceberCalc.Obra_opuc")

                End With

                Ambiente.ExecuteSQL(SQL.ToString(), 0, 0, False, Nothing)
            Else
                Ambiente.ExecuteSQL("TRUNCATE TABLE CONTASRECEBERCALC", 0, 0, False, Nothing)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Claimed rows stay in ContasReceberLinha with Status 1 until the table is dropped.
    ''' </summary>
    Public Overrides Sub ExcluirParcelasTemporariasJaCalculadas()
        ' Não será necessario
    End Sub

    ''' <summary>
    ''' Returns 0 when ContasReceberLinha does not exist, because the first recordset is empty and
    ''' the count query is skipped. Otherwise it counts Status 0 rows under NOLOCK.
    ''' </summary>
    Public Overrides Function QuantidadeParcelasNaoCalculadas() As Integer
        Try
            Dim SQL As New System.Text.StringBuilder
            SQL.AppendFormat("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WITH(NOLOCK) WHERE TABLE_NAME = '{0}'", NomeTabelaCriada)

            Dim rs = Ambiente.LoadSQL(SQL.ToString(), 0, False, Nothing)

            Dim TotalParcelas As Integer = 0

            If Not rs.EOF Then
                SQL.Clear()
                SQL.AppendFormat("SELECT COUNT(*) AS Total FROM {0} WITH(NOLOCK) WHERE Status_Prc = 0", NomeTabelaCriada)

                rs = Ambiente.LoadSQL(SQL.ToString(), 0, False, Nothing)
            End If

            If Not rs.EOF Then
                TotalParcelas = CInt(MetodosGerais.Dbl(rs.Fields("Total").Value))
            End If

            Return TotalParcelas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts ContasReceber instalments that still have no ContasReceberCalc row. When
    ''' ObraProUAUContasReceberCalc has entries, only those obras are counted. For example, 10,000
    ''' instalments with 7,000 already calculated gives 3,000.
    ''' </summary>
    Public Overrides Function QuantidadeTotalParcelasConsultadas() As Integer
        Try
            Dim SQL As New System.Text.StringBuilder

            SQL.Append("SELECT COUNT(*) ")
            SQL.Append(" FROM ContasReceber")
            SQL.Append(" LEFT JOIN ContasReceberCalc")
            SQL.Append(" ON  ContasReceber.Empresa_prc = ContasReceberCalc.Empresa_crc")
            SQL.Append(" AND ContasReceber.Obra_Prc = ContasReceberCalc.Obra_crc")
            SQL.Append(" AND ContasReceber.NumVend_prc = ContasReceberCalc.NumVend_crc")
            SQL.Append(" AND ContasReceber.NumParc_Prc = ContasReceberCalc.NumParc_crc")
            SQL.Append(" AND ContasReceber.Tipo_Prc = ContasReceberCalc.Tipo_crc")
            SQL.Append(" AND ContasReceber.NumParcGer_Prc = ContasReceberCalc.NumParcGer_crc")

            ' This is the same configured-obras check as ExisteObrasConfigProUauContasReceber,
            ' written inline.
            With Ambiente.LoadSQL("SELECT TOP 1 Obra_opuc FROM ObraProUAUContasReceberCalc", 0, False, Nothing)
                If .RecordCount > 0 Then
                    SQL.Append(" INNER JOIN   ObraProUAUContasReceberCalc  ON Empresa_opuc = ContasReceber.Empresa_prc " & " AND Obra_opuc=ContasReceber.Obra_Prc ")
                End If
            End With
            SQL.Append(" WHERE ContasReceberCalc.Empresa_crc Is Null")

            Return CInt(Ambiente.LoadSQL(SQL.ToString(), 0, False, Nothing).Fields.Item(0).Value)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Overrides Function GetExecutorCalculo(_ControladorThreads As CalculoParcela.CalculadorParcela, DtParcelasCalculadas As DataTable) As IExecutorCalculoParcela

        Return New ExecutorCalcParcelaProUAU(_ControladorThreads, DtParcelasCalculadas)

    End Function

    ''' <summary>
    ''' Releases only the semaphore.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        semafaro.Dispose()
    End Sub

    Public Overrides ReadOnly Property TerminouDeCarregarParcelasNaTabelaTemporaria As Boolean
        Get
            Return blnTerminouCarrearContasreceberlinha
        End Get
    End Property

    Public Overrides ReadOnly Property UsarThreadParaCarregarParcelasNaTabelaTemporaria As Boolean
        Get
            Return blnusarThreadParaCarregarParcelasNaTabelaTemporaria
        End Get
    End Property

    ''' <summary>
    ''' Groups ContasReceberCalc by DataCalc_crc. An empty result means no instalments are stored.
    ''' Otherwise the message uses the date and count that GetColumn returns, so with several
    ''' calculation dates only one of them is reported.
    ''' </summary>
    Public Function ConsultaStatusUltimaExecucao() As StatusProcessamento
        Dim CrRep As New ContasReceberCalc
        CrRep.Query.AddResultColumn("count(*)", "totLinhas")
        CrRep.Query.AddResultColumn("DataCalc_crc")
        CrRep.Query.AddGroupBy("DataCalc_crc")
        CrRep.Query.Load("AND")

        If CrRep.RowCount = 0 Then
            Return New StatusProcessamento(StatusExecucao.NaoIniciado, "O cálculo não foi executado recentemente,  nenhuma parcela calculada.")
        Else
            Return New StatusProcessamento(StatusExecucao.Concluido, "Parcelas calculadas para data :" & Format(CrRep.GetColumn("DataCalc_crc"), "dd/MM/yyyy") & ". Total parcelas calculadas:" & CrRep.GetColumn("totLinhas"))
        End If

    End Function

#Region "Métodos privados"

    ''' <summary>
    ''' A DataCalculoContasReceberReajustado value that converts to 0 sets the reajuste date to
    ''' today; any other number sets it to tomorrow. A GravarCRRDtVencimento value of "1" after
    ''' trimming turns on UsarDataVencimento. It always passes False for prorrogação and partial
    ''' mode, so call SetCalcularApenasParcelasAusentes afterwards when partial mode is needed.
    ''' </summary>
    Public Sub CarregarParametrosComAsConfiguracoesSalvas()

        Dim uauConfig As New GerConfiguracoesUAU
        Dim gravarDtVencSeparada As Boolean
        Dim dataReajuste As Date

        If MetodosGerais.Dbl(uauConfig.ConsultarConfigGerais("ProUAU", "DataCalculoContasReceberReajustado", "-1")) = 0 Then

            dataReajuste = Date.Today()

        Else

            dataReajuste = Date.Today().AddDays(1)

        End If

        If Trim(uauConfig.ConsultarConfigGerais("ProUAU", "GravarCRRDtVencimento", "-1")) = "1" Then

            gravarDtVencSeparada = True

        Else

            gravarDtVencSeparada = False

        End If

        PreencherParametros(dataReajuste, gravarDtVencSeparada, False, False)

    End Sub

    ''' <summary>
    ''' Returns True when ObraProUAUContasReceberCalc has at least one row. It is re-queried on
    ''' every call.
    ''' </summary>
    Private Function ExisteObrasConfigProUauContasReceber() As Boolean

        Dim rsExisteObras As ADODB.Recordset
        Dim SQLExisteObras As String

        SQLExisteObras = "SELECT TOP 1 Obra_opuc FROM ObraProUAUContasReceberCalc"
        rsExisteObras = CType(Ambiente.LoadSQL(SQLExisteObras, 0, False, Nothing), ADODB.Recordset)

        Return rsExisteObras.RecordCount > 0

    End Function

#End Region

    Overrides Function TipoCalculoReceberRecebida() As String

        Return "ReceberRecebidaSemPilha"

    End Function

    ''' <summary>
    ''' Returns Nothing; in this class the rows come from the SQL returned by BuscarParcelasDaVenda.
    ''' </summary>
    Public Overrides Function BuscarDataSetParcelasDaVenda() As System.Data.DataTable

        Return Nothing

    End Function

    ''' <summary>
    ''' No-op; the parameter is ignored.
    ''' </summary>
    Public Overrides Sub PreencheQuantidadeTotalParcelasCalculadas(quantidadeParcelasNaoCalculadas As Integer)

        Return

    End Sub

End Class
