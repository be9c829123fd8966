' Configures the receivable and received installment calculation so that its results go into a
' monthly table owned by a GerSaldoDevedor object, which is built from the calculation date.
' PreencherParametros must run first, because it creates that object and both NomeTabelaDestino
' and MontaTabelaRetorno read it. SetAmbienteCalculo then loads the AVP parameters. It takes them
' either per company and project from the map-project tables into a cached list, or once from the
' first row of the company vector, and it also reads a general configuration flag.
' BuscaParametrosCalculoAVP answers per company and project lookups from that list, and
' GetExecutorCalculo hands the calculation to ExecutorCalcREceberRecebidaSPED.
Imports Talledex.UAU.CalculoParcelas

<ComClass()>
Public Class ConfiguracaoParcelasReceberRecebidasSPED
    Inherits ConfiguracaoParcelasReceberRecebida

    Private ogerSPED As Talledex.UAU.Fiscal.SPED.PisCofins.GerSaldoDevedor

    Private _UsaDataBlocoEtapaAVP As Boolean '°Parametro de obra que indica se o cálculo de AVP utilizará o valor inserido na etapa da obra, ou a data de habite-se.
    Private _TipoDescontoAVP As Integer '° Parametro de Obra que indica qual opção de cálculo de AVP será utilizada.
    Private _TaxaDescontoAVP As Double '° Parametro de Obra que indica qual será a taxa de desconto utilizada para cálculo de AVP.
    Private _CalculoDescontoAteHabiteseAVP As Boolean '° Parametro da empresa que indica se o calculo de AVP será até o Habite-se, ou até a entrega/saida do imóvel
    ''' <summary>
    ''' Filled only by the query branch of PreencherParametrosCalculoAVP, and cleared before each
    ''' fill. When a company vector is supplied, the list is left as it was, which is empty on a new
    ''' instance.
    ''' </summary>
    Private _Parametros As New List(Of ParametrosAVP) ' Vinculo de Parametros com Obras

    ''' <summary>
    ''' This value and the next two are assigned only when a company vector exists. On the query
    ''' branch they keep their defaults of 0, 0 and False, and per-project values are then available
    ''' only through BuscaParametrosCalculoAVP.
    ''' </summary>
    Public ReadOnly Property TipoDescontoAVP As Integer
        Get
            Return _TipoDescontoAVP
        End Get
    End Property

    Public ReadOnly Property TaxaDescontoAVP As Double
        Get
            Return _TaxaDescontoAVP
        End Get
    End Property

    Public ReadOnly Property CalculoDescontoAteHabiteseAVP As Boolean
        Get
            Return _CalculoDescontoAteHabiteseAVP
        End Get
    End Property

    Public ReadOnly Property UsaDataBlocoEtapaAVP As Boolean
        Get
            Return _UsaDataBlocoEtapaAVP
        End Get
    End Property

    ''' <summary>
    ''' Overrides the base query that fills the temporary table. It reads a fixed column list from
    ''' the table-valued function fn_ReceberRecebidaGeral, passing the company/project list, the
    ''' view date, an excluded-installments switch and a constant 0.
    ''' </summary>
    Protected Overrides Function MontaConsultaPreencherTabelaTemp() As String

        Dim strSQL As New System.Text.StringBuilder

        Try
            strSQL.Append("SELECT 0, Empresa_ven, Obra_ven, Num_ven, Multa_ven, MultaFracionada_ven, Juros_ven, CarenciaAtraso_ven, RetroagirIdx_ven, ")
            strSQL.Append("DataBaseResiduo_ven, JurContrato_ven, GerarResiduo_ven, ReajusteAnual_ven, CobrarJurosRecPosChave_Ven, AntecipaCorrecao_ven, CarenciaAtrasoCorrecao_Ven, CorrecaoProRata_ven, ")
            strSQL.Append("CorrecaoAtr_ven, AniversarioContr_ven, DataCad_ven, Data_Ven, DataCancel_ven, DataCessao_ven, TemHistorico_ven, DataManutencao_ven, NumHistorico_ven, ValidaFeriado_Obr, Cod_tv, ")
            strSQL.Append("Freq_tv, TipoInt_tv, Interv_tv, Dia_tv, TipoCont_tv, Inicio_tv, Util_tv, AntProrr_tv, Tipo_idx, TIPO_ven, Calculado_ven, Tipo_Prc, NumParc_prc, NumParcGer_prc, IdxReaj_Prc, ComoParc_Prc, ")
            strSQL.Append("ValDescontoCusta_Prc, TotParc_Prc, ValorTaxaBol_Prc, ValDescontoImposto_Prc, JurosParc_Prc, AmortParc_Prc, GrupoIdx_Prc, Data_Prc, DtIdxParc_Prc, DtJurParc_Prc, DataPror_prc, DtParc_Prc, ")
            strSQL.Append("BegEndParc_Prc, ValorResiduo_Prc, CobrarMulta_prc, CobrarCorrecao_prc, CobrarJurosAtr_prc, Cliente_Prc, NomeCliente_ven, DtJurosComJuros_prc, Cap_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, ")
            strSQL.Append("CapCorrecao_Prc, CapMulta_Prc, CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, CapDescontoCondicional_Prc, CapDescontoAntec_Prc, CapTaxaBol_prc, CapDescontoCusta_prc, ObraFiscal_ven, ValorTot_Ven, Acrescimo_Ven, ")
            strSQL.Append("Desconto_ven, AntecipaJurosLinear_ven, PeriodoMesReajuste_ven, ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven, CapRepasse_prc, CorrecaoCrescente_ven, SPEDPisCofins_ven, ")
            strSQL.Append("ValProvisaoCurto_ven, ValProvisaoLongo_Ven, CorrecaoAtrasoPerson_ven, PorcSegJuros_prc, DataSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, ")
            strSQL.Append("CobrarJurosProRataPrimeiroMes_prc, Valor_PrcVenda, ValorCorrecao_PrcVenda, ValorCorrecaoAtr_PrcVenda, ValorJurosParc_PrcVenda, ValorMulta_PrcVenda, ValorJuros_PrcVenda, ")
            strSQL.Append("ValorAcres_PrcVenda, ValorDesconto_PrcVenda, ValorDescontoCondicional_PrcVenda, VlCorrecaoEmb_PrcVenda, VlJurosParcEmb_PrcVenda, VlrDescAdiant_PrcVenda, TotPrinc, VlrPrincipal_PrcVenda, Status_ven, JurosAnual_ven, ")
            strSQL.Append("PeriodoMesJuros_ven, ParcelaReceberExcluidaVendaCancelada_prc, DataProrrogacao_prc, AnteciparCorrecaoProxPer_ven, NumCtp_Prc, DataCad_Prc, DataIniPeriodoAluguel_prc ")
            ' Single quotes in EmpresaObra are doubled so the value stays inside its SQL literal,
            ' so a'b becomes 'a''b'. The view date is written month first, and the Boolean becomes
            ' the digit 1 or 0.
            strSQL.AppendFormat("FROM fn_ReceberRecebidaGeral ('{0}','{1}',{2}, {3}) AS fn_ReceberRecebidaGeral", _
                                              Replace(EmpresaObra, "'", "''"), DataVisao.ToString("MM/dd/yyyy"), _
                                              IIf(BuscaParcelasExcluidas, "1", "0"), 0)
            ' The extra filter is wrapped in parentheses so that any OR inside it stays a single
            ' condition. An empty or Nothing filter adds no WHERE at all.
            If Not String.IsNullOrEmpty(FiltroComplementar) Then
                strSQL.AppendFormat(" WHERE ({0})", FiltroComplementar)
            End If

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads ogerSPED, so it only works after PreencherParametros has run, and the name follows the
    ''' year and month of DataCalculo.
    ''' </summary>
    Public Overrides ReadOnly Property NomeTabelaDestino As String
        Get
            Return ogerSPED.NomeTabela
        End Get
    End Property

    ''' <summary>
    ''' The base call comes first. Both loaders after it query through Ambiente, and
    ''' PreencherParametrosCalculoAVP also reads EmpresaObra, NumMapaProjetos and the company
    ''' vector.
    ''' </summary>
    Public Overrides Sub SetAmbienteCalculo(ByRef oAmbiente As CalculoParcela.AmbienteCalculoParcelas)
        MyBase.SetAmbienteCalculo(oAmbiente)
        PreencherParametrosCalculoAVP()
        PreencherConfiguracaoDataAVP()
    End Sub

    Public Overrides Sub PreencherParametros(DataCalculo As Date, DataVisao As Date, EmpresaObra As String,
                         ValorPresente As Boolean, StatusDtConcil As Boolean, BuscaParcelasExcluidas As Boolean, CalculaPorDataCancel As Boolean,
                         ValorDeposito As Boolean, ProcessandoMapaLucroImob As Boolean, Optional VetorEmpresas As XArrayObject.XArray = Nothing,
                         Optional ByVal tabelaRetorno As String = "", Optional FiltroComplementar As String = "", Optional ByVal QuantidadeVendasPorThread As Integer = 10, Optional ByVal strNumMapaProjetos As String = "", Optional ByVal desconsiderarParcVendaCarteira As Boolean = False)

        Try
            ' The monthly object is built before the base call because its table name replaces
            ' tabelaRetorno, so any table name the caller passes is ignored. For example, a
            ' DataCalculo in month 7 yields the object for that year and month 7.
            ogerSPED = New Talledex.UAU.Fiscal.SPED.PisCofins.GerSaldoDevedor(Year(DataCalculo), Month(DataCalculo))
            tabelaRetorno = ogerSPED.NomeTabela
            MyBase.PreencherParametros(DataCalculo, DataVisao, EmpresaObra, ValorPresente, StatusDtConcil, BuscaParcelasExcluidas, CalculaPorDataCancel, ValorDeposito, ProcessandoMapaLucroImob, VetorEmpresas, tabelaRetorno, FiltroComplementar, QuantidadeVendasPorThread, strNumMapaProjetos, desconsiderarParcVendaCarteira)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Creates the month table only when it is missing, so an existing table and its rows are
    ''' reused. The base version is not called.
    ''' </summary>
    Public Overrides Sub MontaTabelaRetorno()
        If ogerSPED.ExisteTabelaDoMes = False Then
            ogerSPED.CriarTabelaDoMes()
        End If
    End Sub

    Private Sub PreencherConfiguracaoDataAVP()
        Dim rs As UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder

        Try

            ' Any ConfigGerais row for WCalcAvpMapaImob with value 1 turns the flag on. If there
            ' is no such row, the flag is set to False.
            sql.Append("SELECT * FROM ConfigGerais WHERE configuracao_cfg = 'WCalcAvpMapaImob' AND valor_cfg =1")
            rs = Ambiente.LoadSQL(sql.ToString, 0, True, Nothing)
            _UsaDataBlocoEtapaAVP = Not rs.EOF

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds nothing to the base method, and the Try only rethrows the exception with its original
    ''' stack trace.
    ''' </summary>
    Public Overrides Sub AtualizarFlagVendaCalculada()
        Try
            MyBase.AtualizarFlagVendaCalculada()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Because the body is empty, the base deletion never runs, and the month table built by
    ''' MontaTabelaRetorno stays in place.
    ''' </summary>
    Public Overrides Sub ExcluirTabelaRetorno()
        'Não está claro o comportamento que exclui antigamente. Só apartir desse ponto, iremos permitir que as tabelas se mantenham existentes, não excluindo as mesmas
    End Sub

    Public Overrides Sub ExcluirParcelasTemporariasJaCalculadas()
        'Não está claro o comportamento que exclui antigamente. Apartir desse ponto, iremos permitir que as parcelas temporarias não sejam deletadas 
    End Sub

    ''' <summary>
    ''' Chooses between two sources of AVP parameters, depending on whether GetVetorEmpresa returns
    ''' a vector.
    ''' </summary>
    Private Sub PreencherParametrosCalculoAVP()
        Dim oVetorEmpresas As XArrayObject.XArray
        Dim rs As UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder

        oVetorEmpresas = GetVetorEmpresa()
        If oVetorEmpresas Is Nothing Then
            'No cálculo para envio da Web, esta sendo utilizado o formato de busca dos parâmetros conforme este cod abaixo
            sql.AppendLine("SELECT ISNULL(ValAvpTaxaDesc_mpprj,0) AS ValAvpTaxaDesc_mpprj, ISNULL(AvpTipoDesc_mpprj,0) AS  AvpTipoDesc_mpprj, ISNULL(AvpAteHabite_mpprj,0) AS AvpAteHabite_mpprj, Empresa_mpobr, Obra_mpobr")
            sql.AppendLine("FROM MapaProjeto ")
            sql.AppendLine("INNER JOIN MapaObra  ON MapaProjeto.Num_mpprj = MapaObra.NumMpj_mpobr ")
            ' fn_ListEmpObrNum splits EmpresaObra on commas. Grouping its output removes repeated
            ' company/project pairs, so the join does not multiply the map rows.
            sql.AppendFormat("INNER JOIN (SELECT Empresa, Obra FROM fn_ListEmpObrNum('{0}',',') GROUP BY Empresa, Obra) VendaFiltro ON VendaFiltro.Empresa = Empresa_mpobr AND VendaFiltro.Obra = Obra_mpobr", Replace(EmpresaObra, "'", "''"))
            ' Ends the line opened by AppendFormat, which adds no line break of its own. Without
            ' it, WHERE would run straight into Obra_mpobr and the SQL would not parse.
            sql.AppendLine("")
            ' Only map-work types 0 and 2 are read. ISNULL in the select list turns a missing
            ' rate, type or flag into 0, so the conversions below never meet a null.
            sql.AppendLine("WHERE MapaObra.Tipo_mpobr IN (0, 2)")
            If Not String.IsNullOrEmpty(NumMapaProjetos) Then
                ' NumMapaProjetos is inserted as a ready-made comma list, so "3,5" gives IN (3,5).
                sql.AppendFormat(" AND MapaProjeto.Num_mpprj IN ({0}) ", NumMapaProjetos)
            End If
            sql.AppendLine("")
            ' Grouping by every selected column removes duplicate rows. A company/project linked
            ' to map projects with different settings still yields one row per distinct setting.
            sql.AppendLine("GROUP BY ValAvpTaxaDesc_mpprj, AvpTipoDesc_mpprj, AvpAteHabite_mpprj, Empresa_mpobr, Obra_mpobr")
            rs = Ambiente.LoadSQL(sql.ToString, 0, True, Nothing)

            ' Clearing first stops a repeated SetAmbienteCalculo from piling up old entries.
            _Parametros.Clear()
            While Not rs.EOF
                _Parametros.Add(
                                New ParametrosAVP(CInt(rs.Fields("Empresa_mpobr").Value),
                                                 CInt(rs.Fields("AvpTipoDesc_mpprj").Value),
                                                 CDbl(rs.Fields("ValAvpTaxaDesc_mpprj").Value),
                                                 CBool(rs.Fields("AvpAteHabite_mpprj").Value),
                                                 CStr(rs.Fields("Obra_mpobr").Value)))
                rs.MoveNext()
            End While

        Else
            ' Only row 0 of the vector is read, with columns 1 to 3 holding the rate, the type and
            ' the habite-se flag. Those values then apply to every company and project, and
            ' _Parametros is not touched.
            _TaxaDescontoAVP = oVetorEmpresas(0, 1)    'ValAvpTaxaDesc_mpprj
            _TipoDescontoAVP = oVetorEmpresas(0, 2)    'AvpTipoDesc_mpprj
            _CalculoDescontoAteHabiteseAVP = oVetorEmpresas(0, 3)
        End If

    End Sub

    ''' <summary>
    ''' Looks up the cached parameters for a company and project, matching the project without
    ''' regard to case and the company exactly. The result uses the same column layout as the
    ''' company vector: position 0 is always 0, followed by the rate, the type and the habite-se
    ''' flag.
    ''' </summary>
    Public Function BuscaParametrosCalculoAVP(empresa As Integer, obra As String) As Talledex.UAU.CalculoParcelas.XArrayNet
        Dim Retorno As New Talledex.UAU.CalculoParcelas.XArrayNet
        Dim _objParm As ParametrosAVP
        Dim _listaObjParm As List(Of ParametrosAVP) = (From objRet In _Parametros
                                                       Where objRet.Obra.ToString.ToUpper.Equals(obra.ToUpper) And objRet.Empresa.Equals(empresa)
                                                      ).ToList

        Retorno.ReDim(New Integer() {0, 0, 0, 3})

        ' All four positions start at 0, so a lookup with no match returns 0, 0, 0, 0. For
        ' example, looking up company 1 with project a1 when the list holds company 1 with project
        ' A1 fills positions 1 to 3 from that entry.
        Retorno.Value(0, 0) = 0
        Retorno.Value(0, 1) = 0
        Retorno.Value(0, 2) = 0
        Retorno.Value(0, 3) = 0

        If _listaObjParm.Count > 0 Then
            ' When several entries match, the first one loaded by the query wins.
            _objParm = _listaObjParm(0)
            Retorno.Value(0, 1) = _objParm.TaxaDescontoAVP
            Retorno.Value(0, 2) = _objParm.TipoDescontoAVP
            Retorno.Value(0, 3) = _objParm.CalculoDescontoAteHabiteseAVP
        End If

        Return Retorno
    End Function
    Public Overrides Function GetExecutorCalculo(ByVal _ControladorThreads As CalculoParcela.CalculadorParcela, DtParcelasCalculadas As System.Data.DataTable) As IExecutorCalculoParcela
        Return New ExecutorCalcREceberRecebidaSPED(_ControladorThreads, DtParcelasCalculadas)
    End Function

    ''' <summary>
    ''' Holds one query row: the company, the project and the three AVP settings, all set once by
    ''' the constructor.
    ''' </summary>
    Private Class ParametrosAVP
        Private _Empresa As Integer
        Private _TipoDescontoAVP As Integer
        Private _TaxaDescontoAVP As Double
        Private _CalculoDescontoAteHabiteseAVP As Boolean
        Private _Obra As String
        Public Property TipoDescontoAVP As Integer
            Get
                Return _TipoDescontoAVP
            End Get
            Set(value As Integer)
                _TipoDescontoAVP = value
            End Set
        End Property
        Public Property Empresa As Integer
            Get
                Return _Empresa
            End Get
            Set(value As Integer)
                _Empresa = value
            End Set
        End Property


        Public Property TaxaDescontoAVP As Double
            Get
                Return _TaxaDescontoAVP
            End Get
            Set(value As Double)
                _TaxaDescontoAVP = value
            End Set
        End Property
        Public Property CalculoDescontoAteHabiteseAVP As Boolean
            Get
                Return _CalculoDescontoAteHabiteseAVP
            End Get
            Set(value As Boolean)
                _CalculoDescontoAteHabiteseAVP = value
            End Set
        End Property

        Public Property Obra As String
            Get
                Return _Obra
            End Get
            Set(value As String)
                _Obra = value
            End Set
        End Property
        Public Sub New(Empresa As Integer,
                       TipoDescontoAVP As Integer,
                       TaxaDescontoAVP As Double,
                       CalculoDescontoAteHabiteseAVP As Boolean,
                       Obra As String)
            _Empresa = Empresa
            _TipoDescontoAVP = TipoDescontoAVP
            _TaxaDescontoAVP = TaxaDescontoAVP
            _CalculoDescontoAteHabiteseAVP = CalculoDescontoAteHabiteseAVP
            _Obra = Obra
        End Sub
    End Class
End Class
