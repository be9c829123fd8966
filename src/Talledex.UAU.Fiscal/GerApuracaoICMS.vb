' Computes, saves and reads back the ICMS rate-difference assessment of a company's incoming
' invoices for a daily, half-month or monthly window. CalcularApuracaoICMS drives the calculation.
' RetornaDiasApuracao turns the assessment type into a day range, RetornarConsultaPeriodoApuracao
' splits that range into the company's ICMS configuration periods, and
' MontarConsultaNotasFiscaisApuracaoICMS fetches each period's invoice items with the rate
' difference already chosen in SQL. GravarApuracaoDifAliqICMS then stores the header, links the
' chosen notes to the assessment number and inserts the items, all in one transaction.
' ExcluirApuracaoDifAliqICMS removes the items and note links before deleting the header. The
' Consultar methods read back saved assessments, linked notes and items, and single ICMS rates.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

''' <summary>
''' Classe para gerenciamento da Apuração de ICMS por Opção
''' </summary>
<ComClass()>
Public Class GerApuracaoICMS
	Implements IDisposable


#Region " Enumeradores "

	''' <summary>
	''' The numeric values matter: ConsultarApuracaoDifAliquotaICMSPorEmpresaTipoEData compares
	''' Tipo_apd directly with the enum value, and RetornaDiasApuracao maps each value to a day
	''' range, so renumbering would stop saved rows from matching.
	''' </summary>
	Public Enum EnumTipoApuracaoICMS
		Diario = 0
		PrimeiraQuinzena = 1
		SegundaQuinzena = 2
		Mensal = 3
	End Enum

#End Region

#Region "Consultar Apuração Dif Aliq ICMS"

	''' <summary>
	''' Loads the saved assessments whose company matches Empresa_apd and whose date lies between
	''' MesInicioApuracao and the last day of MesFimApuracao's month. Each row carries the company,
	''' tax-code, supplier, financial-category and due-type descriptions. Empresa_apd is compared
	''' with Like, so it is a pattern rather than an exact code.
	''' </summary>
	Public Function ConsultarApuracaoDifAliquotaICMSPorEmpresaEPeriodo(ByVal Empresa_apd As String, _
																		ByVal MesInicioApuracao As Date, _
																		ByVal MesFimApuracao As Date) _
																		As Talledex.UAU.Repositorio.ApuracaoDifAliqICMS
		Dim objApuracao As New ApuracaoDifAliqICMS
		Try

			With objApuracao
				.Query.AddResultColumn("Empresa_apd")
				.Query.AddResultColumn("Num_apd")
				.Query.AddResultColumn("Tipo_apd")
				.Query.AddResultColumn("Data_apd")
				.Query.AddResultColumn("ValContabil_apd")
				.Query.AddResultColumn("ValDiferenca_apd")
				.Query.AddResultColumn("Desc_emp")
				.Query.AddResultColumn("CGC_emp")
				.Query.AddResultColumn("NumCimp_apd")
				.Query.AddResultColumn("CodImposto_Cimp")
				.Query.AddResultColumn("Variacao_Cimp")
				.Query.AddResultColumn("CodFornProc_Cimp")
				.Query.AddResultColumn("NominalProc_Cimp")
				.Query.AddResultColumn("CodTv_Cimp")
				.Query.AddResultColumn("CodigoCMF_Cimp")
				.Query.AddResultColumn("Descr_tv")
				.Query.AddResultColumn("Desc_cmf")
				.Query.AddResultColumn("Periodicidade_Cimp")
				.Query.AddResultColumn("DebitoScpInc_Cimp")
				.Query.AddResultColumn("HistLanc_Cimp")
				.Query.AddResultColumn("HistLancPago_Cimp")
				.Query.AddResultColumn("EmpresaProc_apd")
				.Query.AddResultColumn("ObraProc_apd")
				.Query.AddResultColumn("NumProc_apd")
				.Query.AddResultColumn("Nome_pes")
				.Query.AddResultColumn("Cod_pes")
				.Query.AddResultColumn("TipoImposto_imp")

				' This is an inner join, so an assessment whose company has no Empresas row is not
				' returned. The joins below are left outer, so missing tax-code data only leaves
				' those columns empty.
				.Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
				.Joins("Empresas").Empresa_apd.JoinColumn = "Codigo_emp"

				.Joins.Add("CodigoImposto", "CodImposto", JoinParameter.enumJoinType.LeftOuterJoin, False)
				' The tax code is joined on NumCimp_apd under the alias CodImposto, and the four
				' lookup joins below attach to that alias rather than to the assessment itself.
				.Joins("CodImposto").NumCimp_apd.JoinColumn = "Num_Cimp"

				Dim objTipoImposto As New TipoImposto
				objTipoImposto.Query.AddResultColumn("Num_Imp")
				objTipoImposto.Query.AddResultColumn("TipoImposto_imp")
				' Each lookup is joined as a generated sub-query that lists only the two columns
				' needed, and its join condition ties one of its columns to a column of the
				' CodImposto join.
				.Joins.Add(objTipoImposto.Query.GenerateSQL("AND"), "TipImp", JoinParameter.enumJoinType.LeftOuterJoin, True)
				.Joins("TipImp").AddJoinCondition(.Joins("CodImposto"), _CodigoImposto.Parameters.NumImp_Cimp, WhereParameter.Operand.Equal).JoinColumn = "Num_Imp"

				Dim objPessoa As New Pessoas
				objPessoa.Query.AddResultColumn("Cod_pes")
				objPessoa.Query.AddResultColumn("Nome_pes")
				.Joins.Add(objPessoa.Query.GenerateSQL("AND"), "Pes", JoinParameter.enumJoinType.LeftOuterJoin, True)
				.Joins("Pes").AddJoinCondition(.Joins("CodImposto"), _CodigoImposto.Parameters.CodFornProc_Cimp, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

				Dim objCategMovFin As New CategoriasDeMovFin
				objCategMovFin.Query.AddResultColumn("Codigo_cmf")
				objCategMovFin.Query.AddResultColumn("Desc_cmf")
				.Joins.Add(objCategMovFin.Query.GenerateSQL("AND"), "CMF", JoinParameter.enumJoinType.LeftOuterJoin, True)
				.Joins("CMF").AddJoinCondition(.Joins("CodImposto"), _CodigoImposto.Parameters.CodigoCMF_Cimp, WhereParameter.Operand.Equal).JoinColumn = "Codigo_cmf"

				Dim objTipoVenc As New TipoVenc
				objTipoVenc.Query.AddResultColumn("Cod_tv")
				objTipoVenc.Query.AddResultColumn("Descr_tv")
				.Joins.Add(objTipoVenc.Query.GenerateSQL("AND"), "TV", JoinParameter.enumJoinType.LeftOuterJoin, True)
				.Joins("TV").AddJoinCondition(.Joins("CodImposto"), _CodigoImposto.Parameters.CodTv_Cimp, WhereParameter.Operand.Equal).JoinColumn = "Cod_tv"

				.Where.Empresa_apd.Operator = WhereParameter.Operand.Like
				.Where.Empresa_apd.Value = Empresa_apd

				' MesInicioApuracao is used exactly as passed, so a day other than the first
				' excludes the earlier days of that month; only the end bound is widened.
				.Where.Data_apd.Operator = WhereParameter.Operand.Between
				.Where.Data_apd.BetweenBeginValue = MesInicioApuracao
				' The end is moved to the last day of its month: any day of a 30-day month becomes
				' day 30, and any day of February in a leap year becomes day 29.
				.Where.Data_apd.BetweenEndValue = New Date(MesFimApuracao.Year, MesFimApuracao.Month, Date.DaysInMonth((MesFimApuracao.Year), MesFimApuracao.Month))

				.Query.Load("AND")
				Return objApuracao
			End With
		Catch ex As Exception

			Throw ex
		End Try
	End Function

    ''' <summary>
    ''' Finds the assessment for one company, type and date, together with the company name and tax
    ''' code. Unlike the period search, every filter here is an equality, so Data_apd must match the
    ''' stored date exactly.
    ''' </summary>
    Public Function ConsultarApuracaoDifAliquotaICMSPorEmpresaTipoEData(ByVal Empresa_apd As Integer, ByVal Tipo_apd As EnumTipoApuracaoICMS, ByVal Data_apd As Date) As Talledex.UAU.Repositorio.ApuracaoDifAliqICMS
		Dim objApuracao As New ApuracaoDifAliqICMS
        Dim objCodigoImposto As New Talledex.UAU.Repositorio.CodigoImposto
        Try

			With objApuracao
				.Query.AddResultColumn("Empresa_apd")
				.Query.AddResultColumn("Num_apd")
				.Query.AddResultColumn("Tipo_apd")
				.Query.AddResultColumn("Data_apd")
				.Query.AddResultColumn("ValContabil_apd")
				.Query.AddResultColumn("ValDiferenca_apd")
				.Query.AddResultColumn("Desc_emp")
				.Query.AddResultColumn("NumCimp_apd")
				.Query.AddResultColumn("CodImposto_Cimp")
				.Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_apd.JoinColumn = "Codigo_emp"
                With objCodigoImposto
                    .Query.AddResultColumn("Num_Cimp")
                    .Query.AddResultColumn("CodImposto_Cimp")
                End With
                .Joins.Add(objCodigoImposto.Query.GenerateSQL("AND"), "CodImposto", JoinParameter.enumJoinType.LeftOuterJoin, True)
                ' The tax-code sub-query is tied to the assessment's own NumCimp_apd with a left
                ' outer join, so an assessment without a tax code is still returned with an empty
                ' CodImposto_Cimp.
                .Joins("CodImposto").AddJoinCondition(.Joins("ApuracaoDifAliqICMS"), _ApuracaoDifAliqICMS.Parameters.NumCimp_apd, WhereParameter.Operand.Equal).JoinColumn = "Num_Cimp"
                .Where.Empresa_apd.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_apd.Value = Empresa_apd

                .Where.Tipo_apd.Operator = WhereParameter.Operand.Equal
                .Where.Tipo_apd.Value = Tipo_apd

                .Where.Data_apd.Operator = WhereParameter.Operand.Equal
                .Where.Data_apd.Value = Data_apd

                .Query.Load("AND")
				Return objApuracao
			End With
		Catch ex As Exception

			Throw ex
		End Try
    End Function

#End Region

#Region "Consultar Notas de Entrada Apuração Dif Aliq ICMS"

	''' <summary>
	''' Lists the notes linked to one assessment, meaning those with NumApd_nfe equal to NumApd_nf,
	''' as one row per note. Each row has the UF of the bookkeeping company and of the issuer, plus
	''' the summed rate difference of the note's saved items.
	''' </summary>
	Public Function ConsultarNotasEntradaApuracaoICMS(ByVal NumApd_nf As Integer) As Talledex.UAU.Repositorio.NotasFiscaisEnt
		Dim objNotasFiscaisEnt As New NotasFiscaisEnt
		Dim objGerNotaFiscal As New Talledex.UAU.Fiscal.GerNotaFiscal
		Try

			With objNotasFiscaisEnt

				.Query.AddResultColumn("Empresa_nfe")
				.Query.AddResultColumn("Num_nfe")
				.Query.AddResultColumn("NumNfAux_nfe")
				.Query.AddResultColumn("Especie_nfe")
				.Query.AddResultColumn("Serie_nfe")
				.Query.AddResultColumn("NfEletronica_nfe")
				.Query.AddResultColumn("ValorTotNota_nfe")
				.Query.AddResultColumn("Tipo_nfe")
                .Query.AddResultColumn("DataSaiEnt_nfe")
                .Query.AddResultColumn("EnderecoEmpresa.UF", "UFLancamento")
                .Query.AddResultColumn("EnderecoRemetente.UF", "UFRemetente")
                ' ISNULL sits inside SUM, so a note without saved difference items reports 0
                ' rather than null; the left join below keeps such notes.
                .Query.AddResultExpression("SUM(ISNULL(ItensNotaFiscalEntProdutoDifICMS.ValDiferencaICMS_infep, 0))", "ValDiferencaICMS_infep")


                ' Both address sub-queries are inner joins, so a note lacking either the company
                ' or the issuer address row is left out of the list.
                .Joins.Add(objGerNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao, -1, -1, -1), "EnderecoEmpresa", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EnderecoEmpresa").Empresa_nfe.JoinColumn = "Empresa_nfee"
                .Joins("EnderecoEmpresa").Num_nfe.JoinColumn = "NumNfe_nfee"


                .Joins.Add(objGerNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, -1, -1, -1), "EnderecoRemetente", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EnderecoRemetente").Empresa_nfe.JoinColumn = "Empresa_nfee"
                .Joins("EnderecoRemetente").Num_nfe.JoinColumn = "NumNfe_nfee"

                .Joins.Add("ItensNotaFiscalEntProdutoDifICMS", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("ItensNotaFiscalEntProdutoDifICMS").Empresa_nfe.JoinColumn = "Empresa_infep"
                .Joins("ItensNotaFiscalEntProdutoDifICMS").Num_nfe.JoinColumn = "NumNfe_infep"

                .Where.NumApd_nfe.UseParameter = False
                .Where.NumApd_nfe.Operator = WhereParameter.Operand.Equal
                .Where.NumApd_nfe.Value = NumApd_nf


                ' Every non-aggregated result column is repeated in the GROUP BY, which makes SUM
                ' collapse the joined item rows into one row per note. Any result column added
                ' above must also be added here.
                .Query.AddGroupBy("Empresa_nfe")
                .Query.AddGroupBy("Num_nfe")
                .Query.AddGroupBy("NumNfAux_nfe")
                .Query.AddGroupBy("Especie_nfe")
                .Query.AddGroupBy("Serie_nfe")
                .Query.AddGroupBy("NfEletronica_nfe")
                .Query.AddGroupBy("ValorTotNota_nfe")
                .Query.AddGroupBy("Tipo_nfe")
                .Query.AddGroupBy("DataSaiEnt_nfe")
                .Query.AddGroupBy("EnderecoEmpresa].[UF")
                .Query.AddGroupBy("EnderecoRemetente].[UF")

                .Query.Load("AND")

				Return objNotasFiscaisEnt
			End With
		Catch ex As Exception

			Throw
		End Try
	End Function

#End Region

#Region "Consultar Itens da Nota Fiscal Apuração Dif ICMS"

	''' <summary>
	''' Lists the saved rate-difference items of the notes linked to one assessment. Each row has
	''' the note identifiers, tax situation and product data, and Num_infep is exposed as
	''' Num_ItemNF.
	''' </summary>
	Public Function ConsultarItemNotaFiscalApuracaoICMS(ByVal NumApd_nf As Integer) As Talledex.UAU.Repositorio.ItensNotaFiscalEntProdutoDifICMS
		Dim objItemNotaFiscal As New ItensNotaFiscalEntProdutoDifICMS
		' The filter column NumApd_nfe belongs to the joined NotasFiscaisEnt, not to the item
		' table, so it is built as a standalone WhereParameter and added to the query further
		' down.
		Dim objWhereApuracao As New WhereParameter("NumApd_nfe", _NotasFiscaisEnt.Parameters.NumApd_nfe, WhereParameter.Operand.Equal)
		Try

			With objItemNotaFiscal
				.Query.AddResultColumn("Empresa_nfe")
				.Query.AddResultColumn("Num_nfe")
				.Query.AddResultColumn("NumNfAux_nfe")
				.Query.AddResultColumn("Especie_nfe")
				.Query.AddResultColumn("Serie_nfe")
                .Query.AddResultColumn("NfEletronica_nfe")

                .Query.AddResultColumn("ValContabil_infep")

                .Query.AddResultColumn("PorcDiferencaICMS_Infep")
                .Query.AddResultColumn("ValDiferencaICMS_infep")

                .Query.AddResultColumn("Codigo_st")
                .Query.AddResultColumn("Descricao_st")
                .Query.AddResultColumn("NumProd_infep")
                .Query.AddResultColumn("DescrProd_infep")
                .Query.AddResultColumn("NCM_infep")
                .Query.AddResultExpression("ItensNotaFiscalEntProdutoDifICMS.Num_infep", "Num_ItemNF")


                ' The three-part key (company, note, item number) ties each difference row to
                ' exactly one product item. The note and the tax situation are reached through
                ' that product item, and all these joins are inner, so an item missing any of them
                ' is not listed.
                .Joins.Add("ItensNotaFiscalEntProduto", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensNotaFiscalEntProduto").Empresa_infep.JoinColumn = "Empresa_infep"
                .Joins("ItensNotaFiscalEntProduto").NumNfe_infep.JoinColumn = "NumNfe_infep"
                .Joins("ItensNotaFiscalEntProduto").Num_infep.JoinColumn = "Num_infep"

                .Joins.Add("NotasFiscaisEnt", JoinParameter.enumJoinType.InnerJoin)
                .Joins("NotasFiscaisEnt").AddJoinCondition(.Joins("ItensNotaFiscalEntProduto"), _ItensNotaFiscalEntProduto.Parameters.Empresa_infep, WhereParameter.Operand.Equal).JoinColumn = "Empresa_nfe"
                .Joins("NotasFiscaisEnt").AddJoinCondition(.Joins("ItensNotaFiscalEntProduto"), _ItensNotaFiscalEntProduto.Parameters.NumNfe_infep, WhereParameter.Operand.Equal).JoinColumn = "Num_nfe"

                .Joins.Add("SituacaoTributaria", JoinParameter.enumJoinType.InnerJoin)
                .Joins("SituacaoTributaria").AddJoinCondition(.Joins("ItensNotaFiscalEntProduto"), _ItensNotaFiscalEntProduto.Parameters.NumSTIcms_infep, WhereParameter.Operand.Equal).JoinColumn = "Num_st"

                objWhereApuracao.Conjuction = WhereParameter.Conj.AND_
                objWhereApuracao.UseParameter = False
                objWhereApuracao.Value = NumApd_nf
                .Query.AddWhereParemeter(objWhereApuracao)

                .Query.Load("AND")

				Return objItemNotaFiscal

			End With
		Catch ex As Exception

			Throw
		End Try
	End Function

#End Region

#Region "Calcular Apuração Dif Aliq ICMS"

	''' <summary>
	''' Computes the assessment without saving it. For each ICMS configuration period inside the
	''' window, it loads the qualifying invoice items, adds each item's value to ValorContabil and
	''' its rounded difference to ValorDiferenca, and builds one note entry per note and one item
	''' entry per item. The totals run over all periods together.
	''' </summary>
	Public Function CalcularApuracaoICMS(ByVal CodigoEmpresa As Integer, ByVal DataApuracao As Date, ByVal TipoApuracao As EnumTipoApuracaoICMS, ByVal NumApd As Integer) As ResultadoApuracaoICMS
		Dim objEmpFiscalICMS As New EmpFiscalICMS
		Dim objNotasFiscaisEnt As New Talledex.UAU.Repositorio.NotasFiscaisEnt
		Dim sComando As New StringBuilder
		Dim RecsetPeriodosApuracao As Recordset = New RecordsetClass
		Dim RecsetNotasFiscais As Recordset = New RecordsetClass
		Dim objResultado As New ResultadoApuracaoICMS
		Dim nValorContabil As Double = 0
		Dim nValorDiferenca As Double = 0
		Dim nValorDiferencaNota As Double = 0
		Dim nPorcAliquotaICMS As Double = 0
		Dim IntUltimoNumNota As Integer = 0
		Dim nPorcAliquotaInterestadual As Double = 0

		Try
			With objEmpFiscalICMS
				'Retornar como parametro o tipo do periodo de apuração
				RecsetPeriodosApuracao = .LoadSqlRecordset(Me.RetornarConsultaPeriodoApuracao(CodigoEmpresa, DataApuracao, TipoApuracao), Nothing, CommandTypeEnum.adCmdStoredProc)


				' Each row is one configuration period clipped to the window. When no contributing
				' configuration exists, the loop is skipped and the result keeps zero totals and
				' empty lists.
				Do While Not RecsetPeriodosApuracao.EOF()

					' A period's fixed rate applies only when the company had the ICMS benefit in
					' that period. Otherwise 0 is passed, which turns off the benefit branch of
					' the rate CASE in the note query.
					If CBool(RecsetPeriodosApuracao.Fields("PossuiBeneficioICMS_efisc").Value) = True Then
						nPorcAliquotaICMS = MetodosGerais.Dbl(RecsetPeriodosApuracao.Fields("AliquotaICMSFixa_efisc").Value)
					Else
						nPorcAliquotaICMS = 0
					End If

					With objNotasFiscaisEnt

						RecsetNotasFiscais = .LoadSqlRecordset(Me.MontarConsultaNotasFiscaisApuracaoICMS(CodigoEmpresa, RecsetPeriodosApuracao.Fields("DataInicial").Value, _
                                                                                                                                                            RecsetPeriodosApuracao.Fields("DataFinal").Value, _
                                                                                                                                                            nPorcAliquotaICMS, _
                                                                                                                                                            NumApd), Nothing, CommandTypeEnum.adCmdStoredProc)
                        If Not RecsetNotasFiscais.EOF() Then

                            ' The loop runs RecordCount times and advances with MoveNext, so it
                            ' depends on RecordCount holding the recordset's actual row count.
                            For indice As Integer = 0 To RecsetNotasFiscais.RecordCount - 1
                                ' ValorContabil takes the full item value even when the rate is
                                ' clamped to 0, so items with no difference still count toward the
                                ' accounting total.
                                nValorContabil += MetodosGerais.Dbl(RecsetNotasFiscais.Fields("ValorProduto").Value)
                                ' Aliquota is the per-item rate chosen in SQL. For example, an
                                ' internal rate of 7 minus an interstate rate of 12 gives −5,
                                ' which the next line turns into 0 and so yields a 0 difference.
                                nPorcAliquotaInterestadual = MetodosGerais.Dbl(RecsetNotasFiscais.Fields("Aliquota").Value)

                                'Caso a Aliquota seja negativa o Valor deve ser ZERO
                                nPorcAliquotaInterestadual = CDbl(IIf(nPorcAliquotaInterestadual >= 0, nPorcAliquotaInterestadual, 0))

                                ' Rounding happens per item before summing. An item of 1000 at
                                ' rate 6 gives 1000 × 6 / 100 = 60, which is passed to ArredN with
                                ' 2. ValorDiferenca is the sum of these per-item values, so it
                                ' equals the sum of the item entries built below.
                                nValorDiferencaNota = MetodosGerais.ArredN(MetodosGerais.Dbl(RecsetNotasFiscais.Fields("ValorProduto").Value) * (nPorcAliquotaInterestadual / 100), 2)
                                nValorDiferenca = nValorDiferenca + nValorDiferencaNota
                                ' The note query is ordered by company and note number, so the
                                ' items of one note arrive together. A new note entry is created
                                ' each time Num_nfe differs from the previous row's value, and the
                                ' tracker starts at 0.
                                If IntUltimoNumNota <> RecsetNotasFiscais.Fields("Num_nfe").Value Then

                                    Dim objNotas As New ResultadoApuracaoICMS.NotasFiscaisEntDifICMS
                                    objNotas.Empresa_nfe = CShort(RecsetNotasFiscais.Fields("Empresa_nfe").Value)
                                    objNotas.NumNfAux_nfe = CStr(RecsetNotasFiscais.Fields("NumNfAux_nfe").Value)
                                    objNotas.Num_nfe = CInt(RecsetNotasFiscais.Fields("Num_nfe").Value)
                                    objNotas.Especie_nfe = CStr(RecsetNotasFiscais.Fields("Especie_nfe").Value)
                                    objNotas.Serie_nfe = CStr(RecsetNotasFiscais.Fields("Serie_nfe").Value)
                                    objNotas.NfEletronica_nfe = CBool(RecsetNotasFiscais.Fields("NfEletronica_nfe").Value)
                                    objNotas.ValorTotNota_nfe = CDbl(RecsetNotasFiscais.Fields("ValorTotNota_nfe").Value)
                                    objNotas.Tipo_nfe = CShort(RecsetNotasFiscais.Fields("Tipo_nfe").Value)
                                    objNotas.DataSaiEnt_nfe = CDate(RecsetNotasFiscais.Fields("DataSaiEnt_nfe").Value)
                                    objNotas.UFLancamento = CStr(RecsetNotasFiscais.Fields("UFLancamento").Value)
                                    objNotas.UFRementente = CStr(RecsetNotasFiscais.Fields("UFRemetente").Value)


                                    objResultado.NotasFiscaisEnt.Add(objNotas)

                                    IntUltimoNumNota = CInt(RecsetNotasFiscais.Fields("Num_nfe").Value)
                                End If

                                ' The item is declared as Object, so the property assignments
                                ' below are late-bound and their conversions happen at run time. A
                                ' DBNull NCM becomes an empty string through ToString.
                                Dim objItem As Object = New ResultadoApuracaoICMS.ItensNotasFiscaisDifICMS
                                objItem.Empresa_infep = RecsetNotasFiscais.Fields("Empresa_nfe").Value
                                objItem.NumNfAux_nfe = RecsetNotasFiscais.Fields("NumNfAux_nfe").Value
                                objItem.NumNfe_infep = RecsetNotasFiscais.Fields("Num_nfe").Value
                                objItem.Num_infep = RecsetNotasFiscais.Fields("Num_infep").Value
                                objItem.Especie_nfe = RecsetNotasFiscais.Fields("Especie_nfe").Value
                                objItem.NfEletronica_nfe = RecsetNotasFiscais.Fields("NfEletronica_nfe").Value
                                objItem.ValTotProd_infep = MetodosGerais.Dbl(RecsetNotasFiscais.Fields("ValorProduto").Value)
                                ' The item carries the already rounded difference and the clamped
                                ' rate, not the raw values returned by the query.
                                objItem.ValDiferencaICMS_infep = nValorDiferencaNota
                                objItem.Codigo_st = RecsetNotasFiscais.Fields("Codigo_st").Value
                                objItem.Descricao_st = RecsetNotasFiscais.Fields("Descricao_st").Value
                                objItem.NumProd_infep = RecsetNotasFiscais.Fields("NumProd_infep").Value
                                objItem.DescrProd_infep = RecsetNotasFiscais.Fields("DescrProd_infep").Value
                                objItem.NCM_infep = RecsetNotasFiscais.Fields("NCM_infep").Value.ToString()
                                objItem.AliquotaICMS = nPorcAliquotaInterestadual

                                objResultado.ItensNotaFiscalEntDifICMS.Add(objItem)
                                RecsetNotasFiscais.MoveNext()
                            Next
                        End If

                    End With
                    RecsetPeriodosApuracao.MoveNext()
                Loop
                ' The totals are assigned only after all periods are processed; a failure partway
                ' through propagates and no partial result is returned.
                objResultado.ValorContabil = nValorContabil
                objResultado.ValorDiferenca = nValorDiferenca
                Return objResultado
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Comando para trazer os períodos de apuração do ICMS
    Private Function RetornarConsultaPeriodoApuracao(ByVal CodigoEmpresa As Integer, _
									ByVal DataAparacao As Date, _
									ByVal TipoApuracao As EnumTipoApuracaoICMS) As String

        Dim sComando As New System.Text.StringBuilder
        ' The list holds the first and last day of the window, both within DataAparacao's month.
        Dim objRetorno As ArrayList = New ArrayList(RetornaDiasApuracao(TipoApuracao, DataAparacao))


        ' Both window bounds are built inside DataAparacao's month. For example, PrimeiraQuinzena
        ' gives days 1 and 15, and Diario gives the same day twice. A type outside the enum leaves
        ' the list empty, and indexing it throws.
        Dim DataInicio As New DateTime(DataAparacao.Year, DataAparacao.Month, CInt(objRetorno(0)))
        Dim DataFinal As New DateTime(DataAparacao.Year, DataAparacao.Month, CInt(objRetorno(1)))

        Try

            ' Builds a SELECT that returns, one row each, the company's ICMS configuration periods
            ' that touch the window. DataInicial and DataFinal are clipped to the window, and each
            ' row carries the contributor and benefit flags and the fixed rate, which is 0 when
            ' null.
            sComando.AppendLine("SELECT EmpFiscalICMS.Empresa_efisc, ")

            sComando.AppendLine("  CASE")
            ' A period that began before the window is clipped to the window start.
            sComando.AppendFormat("	 WHEN EmpFiscalICMS.DataInicial < '{0}' THEN '{0}' ", Format(DataInicio, "MM/dd/yyyy"))
            sComando.AppendLine()
            sComando.AppendLine("	     ELSE EmpFiscalICMS.DataInicial ")
            sComando.AppendLine("	 END AS DataInicial, ")

            ' A null DataFinal belongs to the last configuration considered and is replaced by the
            ' window end.
            sComando.AppendFormat("  ISNULL(EmpFiscalICMS.DataFinal, '{0}') AS DataFinal, ", Format(DataFinal, "MM/dd/yyyy"))
            sComando.AppendLine()
            sComando.AppendLine("  EmpFiscalICMS.ContribuinteICMS_efisc, ")
            sComando.AppendLine("	 EmpFiscalICMS.PossuiBeneficioICMS_efisc, ")
            sComando.AppendLine("	 EmpFiscalICMS.AliquotaICMSFixa_efisc ")
            sComando.AppendLine("FROM ( ")
            sComando.AppendLine("         SELECT EmpFiscalICMS.Empresa_efisc, ")
            sComando.AppendLine("						EmpFiscalICMS.Data_efisc AS DataInicial, ")
            sComando.AppendLine("						EFI.DataFim_efisc AS DataFinal, ")
            sComando.AppendLine("						EmpFiscalICMS.ContribuinteICMS_efisc, ")
            sComando.AppendLine("						EmpFiscalICMS.PossuiBeneficioICMS_efisc, ")
            sComando.AppendLine("						ISNULL(EmpFiscalICMS.AliquotaICMSFixa_efisc, 0) AS AliquotaICMSFixa_efisc ")
            sComando.AppendLine("			FROM   ( ")
            sComando.AppendLine("							SELECT EmpFiscalICMS.Empresa_efisc, ")
            sComando.AppendLine("									EmpFiscalICMS.Data_efisc, ")
            sComando.AppendLine("									EmpFiscalICMS.ContribuinteICMS_efisc, ")
            sComando.AppendLine("									EmpFiscalICMS.PossuiBeneficioICMS_efisc, ")
            sComando.AppendLine("									EmpFiscalICMS.AliquotaICMSFixa_efisc, ")
            ' The first sub-query numbers each configuration by start date from 1; the second
            ' numbers from 0, which sets up the pairing with the following configuration.
            sComando.AppendLine("									ROW_NUMBER() OVER(PARTITION BY Empresa_efisc ORDER BY Data_efisc) AS  ")
            sComando.AppendLine("									RowNumber ")
            sComando.AppendLine("							FROM   EmpFiscalICMS ")
            sComando.AppendFormat("							WHERE  (Empresa_efisc = {0}) ", CodigoEmpresa)
            sComando.AppendLine()
            ' Only configurations starting by the window end are ranked, so the last of them has
            ' no successor, gets a null end, and is then given the window end.
            sComando.AppendFormat("			                    AND (Data_efisc <= '{0}') ", Format(DataFinal, "MM/dd/yyyy"))
            sComando.AppendLine()
            sComando.AppendLine("						)       AS EmpFiscalICMS ")
            sComando.AppendLine("						LEFT JOIN ( ")
            sComando.AppendLine("									SELECT Empresa_efisc, ")
            ' Each configuration ends on the day before the next one starts, because joining equal
            ' row numbers pairs row n with row n+1. For example, configurations starting on the
            ' 1st and the 10th of a month give a first period ending on the 9th.
            sComando.AppendLine("											DATEADD(DAY, -1, Data_efisc) DataFim_efisc, ")
            sComando.AppendLine("											ROW_NUMBER() OVER(PARTITION BY Empresa_efisc ORDER BY Data_efisc) ")
            sComando.AppendLine("											- 1 AS RowNumber ")
            sComando.AppendLine("									FROM   EmpFiscalICMS ")
            sComando.AppendFormat("									WHERE  (Empresa_efisc = {0}) ", CodigoEmpresa)
            sComando.AppendLine()
            sComando.AppendFormat("										AND (Data_efisc <= '{0}') ", Format(DataFinal, "MM/dd/yyyy"))
            sComando.AppendLine()
            sComando.AppendLine("							)  AS EFI ")
            sComando.AppendLine("							ON  EmpFiscalICMS.Empresa_efisc = EFI.Empresa_efisc ")
            sComando.AppendLine("							AND EmpFiscalICMS.RowNumber = EFI.RowNumber ")
            sComando.AppendLine(") AS EmpFiscalICMS ")

            sComando.AppendFormat("WHERE  EmpFiscalICMS.Empresa_efisc = {0} ", CodigoEmpresa)
            sComando.AppendLine()
            ' Periods in which the company was not an ICMS contributor are dropped.
            sComando.AppendLine("	AND EmpFiscalICMS.ContribuinteICMS_efisc = 1 ")

            ' A configuration is kept if it starts within the window's days of that month. It is
            ' also kept if it starts on or before the window end and is open-ended or ends on or
            ' after the window start.
            sComando.AppendFormat("   AND ((YEAR(EmpFiscalICMS.DataInicial) = {0}", DataInicio.Year)
            sComando.AppendLine()
            sComando.AppendFormat("   AND MONTH(EmpFiscalICMS.DataInicial) = {0} ", DataInicio.Month)
            sComando.AppendLine()
            sComando.AppendFormat("   AND DAY(EmpFiscalICMS.DataInicial) BETWEEN {0} AND {1})", objRetorno(0), objRetorno(1))
            sComando.AppendLine()
            sComando.AppendFormat("   OR (EmpFiscalICMS.DataInicial <= '{0}' AND (EmpFiscalICMS.DataFinal IS NULL OR EmpFiscalICMS.DataFinal >= '{1}'))) ", Format(DataFinal, "MM/dd/yyyy"), Format(DataInicio, "MM/dd/yyyy"))

            Return sComando.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Comando para trazer das Notas Fiscais de Entrada
    Private Function MontarConsultaNotasFiscaisApuracaoICMS(ByVal CodigoEmpEscrituracao As Integer, _
                                                         ByVal DataInicial As Date, _
                                                         ByVal DataFinal As Date, _
                                                         ByVal ValorAliquota As Double, _
                                                         ByVal NumApd As Integer) As String


        ' Builds a SELECT of the bookkeeping company's incoming note items dated between
        ' DataInicial and DataFinal. Each row has the item value, the issuer and company UF, and
        ' the difference rate to apply as Aliquota. Rows are ordered by company and note so the
        ' caller can group items per note.
        Dim objGerNotaFiscal As New Talledex.UAU.Fiscal.GerNotaFiscal
        Dim objNotasFiscaisEnt As New Talledex.UAU.Repositorio.NotasFiscaisEnt
        Dim sComando As New System.Text.StringBuilder

        Dim objConfiguracoes As New Talledex.UAU.Comp.GerConfiguracoesUAU

        Try

            sComando.AppendLine("SELECT NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Serie_nfe, ItensNotaFiscalEntProduto.Num_infep, ")
            sComando.AppendLine("       NotasFiscaisEnt.NfEletronica_nfe, NFEndEmpresa.UF as UFLancamento, NFEndFornecedor.UF as UFRemetente, NotasFiscaisEnt.ValorTotNota_nfe, ItensNotaFiscalEntProduto.NumSTIcms_infep, ")
            sComando.AppendLine("       SituacaoTributaria.Codigo_st, SituacaoTributaria.Descricao_st, ItensNotaFiscalEntProduto.NumProd_infep, ItensNotaFiscalEntProduto.DescrProd_infep, ItensNotaFiscalEntProduto.NCM_infep, NotasFiscaisEnt.Tipo_nfe, ")

            ' The rate is chosen per item in three cases. The fixed benefit rate applies when one
            ' was passed, the tax-situation code starts with 0, 3, 4 or 5, and the NCM has a
            ' benefit row valid on the note date. Codes starting with 1, 2, 6 or 7 get the
            ' internal rate minus the WPorcentICMSDIFALImportacao setting. All others get the
            ' internal rate minus the interstate rate, so 18 and 12 give 6. Commas are replaced so
            ' a culture's decimal comma becomes a valid SQL number.
            sComando.AppendFormat("       CASE WHEN ({0} > 0 AND LEFT(SituacaoTributaria.Codigo_st, 1) in (0,3,4,5) AND TabNCMBeneficio.NCM_ncmb IS NOT NULL) THEN ", ValorAliquota.ToString.Replace(",", "."))
            sComando.AppendLine()
            sComando.AppendFormat("                 {0}", ValorAliquota.ToString.Replace(",", "."))
            sComando.AppendLine()

            sComando.AppendLine("              WHEN (LEFT(SituacaoTributaria.Codigo_st, 1) in (1,2,6,7)) THEN ")
            ' The setting is read while the SQL is built, so it is read once per period processed
            ' by the caller.
            sComando.AppendFormat("                 ISNULL(AliquotaInterna.AliquotaICMS_ticms, 0) - {0}", MetodosGerais.Dbl(objConfiguracoes.ConsultarConfigGerais("ConfGeral", "WPorcentICMSDIFALImportacao", "0")).ToString.Replace(",", "."))
            sComando.AppendLine()
            sComando.AppendLine("            ELSE")
            sComando.AppendLine("                 ISNULL(AliquotaInterna.AliquotaICMS_ticms, 0) - ISNULL(AliquotaInterestadual.AliquotaICMS_ticms, 0) ")
            sComando.AppendLine("       END AS Aliquota, ")


            ' ValorProduto is the product total plus freight, IPI, accessory expenses and
            ' insurance, minus the discount. For example, 1000 + 50 + 100 + 0 + 0 − 30 = 1120.
            sComando.AppendLine("       ((ItensNotaFiscalEntProduto.ValTotProd_infep + ItensNotaFiscalEntProduto.ValFrete_infep + ItensNotaFiscalEntProduto.ValTotIpi_infep + ")
            sComando.AppendLine("       ItensNotaFiscalEntProduto.ValDespAcess_infep + ItensNotaFiscalEntProduto.ValSeguro_infep) - ")
            sComando.AppendLine("       ItensNotaFiscalEntProduto.ValDesconto_infep) AS ValorProduto, NotasFiscaisEnt.DataSaiEnt_nfe ")
            sComando.AppendLine("FROM NotasFiscaisEnt ")
            sComando.AppendLine("INNER JOIN ItensNotaFiscalEntProduto ")
            sComando.AppendLine("     ON ItensNotaFiscalEntProduto.Empresa_infep = NotasFiscaisEnt.Empresa_nfe ")
            sComando.AppendLine("     AND ItensNotaFiscalEntProduto.NumNfe_infep = NotasFiscaisEnt.Num_nfe ")
            ' These address sub-queries are left joins, but the WHERE compares their UF values,
            ' which drops notes lacking either address.
            sComando.AppendLine("LEFT JOIN ( ")
            sComando.AppendLine(objGerNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, -1, CodigoEmpEscrituracao, -1))
            sComando.AppendLine(") AS NFEndFornecedor ")
            sComando.AppendLine("     ON NotasFiscaisEnt.Empresa_nfe = NFEndFornecedor.Empresa_nfee ")
            sComando.AppendLine("     AND NotasFiscaisEnt.Num_nfe = NFEndFornecedor.NumNfe_nfee ")

            sComando.AppendLine("LEFT JOIN ( ")
            sComando.AppendLine(objGerNotaFiscal.MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.EmpresaEscrituracao, -1, CodigoEmpEscrituracao, -1))
            sComando.AppendLine(") AS NFEndEmpresa ")
            sComando.AppendLine("     ON NotasFiscaisEnt.Empresa_nfe = NFEndEmpresa.Empresa_nfee ")
            sComando.AppendLine("     AND NotasFiscaisEnt.Num_nfe = NFEndEmpresa.NumNfe_nfee ")

            '------ Nova coluna "Aliquota" referente a diferença de Aliquota
            sComando.AppendLine("LEFT JOIN TabICMSInterestadual AS AliquotaInterna ")
            ' The internal rate is the table row whose origin and destination are both the
            ' company's UF within its nation.
            sComando.AppendLine("     ON AliquotaInterna.CodNacao_ticms = NFEndEmpresa.CodNacao ")
            sComando.AppendLine("     AND AliquotaInterna.UFOrigem_ticms = NFEndEmpresa.UF ")
            sComando.AppendLine("     AND AliquotaInterna.CodNacao_ticms = NFEndEmpresa.CodNacao ")
            sComando.AppendLine("     AND AliquotaInterna.UFDestino_ticms = NFEndEmpresa.UF ")

            ' The interstate rate is the row running from the issuer's nation and UF to the
            ' company's nation and UF.
            sComando.AppendLine("LEFT JOIN TabICMSInterestadual AS AliquotaInterestadual ")
            sComando.AppendLine("     ON AliquotaInterestadual.CodNacao_ticms = NFEndFornecedor.CodNacao ")
            sComando.AppendLine("     AND AliquotaInterestadual.UFOrigem_ticms = NFEndFornecedor.UF ")
            sComando.AppendLine("     AND AliquotaInterestadual.CodNacao_ticms = NFEndEmpresa.CodNacao ")
            sComando.AppendLine("     AND AliquotaInterestadual.UFDestino_ticms = NFEndEmpresa.UF ")


            sComando.AppendLine("LEFT JOIN SituacaoTributaria")
            sComando.AppendLine("     ON ItensNotaFiscalEntProduto.NumSTIcms_infep = SituacaoTributaria.Num_st ")
            ' A benefit row applies when the NCM, company UF and nation match and the note date is
            ' on or after DataInicio_ncmb. The date must also be before the day after
            ' DataFim_ncmb, which includes the end day, or DataFim_ncmb must be null.
            sComando.AppendLine("LEFT JOIN TabNCMBeneficio ")
            sComando.AppendLine("     ON ItensNotaFiscalEntProduto.NCM_infep = TabNCMBeneficio.NCM_ncmb  ")
            sComando.AppendLine("     AND NFEndEmpresa.UF  = TabNCMBeneficio.UF_ncmb ")
            sComando.AppendLine("     AND NFEndEmpresa.CodNacao = TabNCMBeneficio.CodNacao_ncmb ")
            sComando.AppendLine("     AND NotasFiscaisEnt.DataSaiEnt_nfe >= TabNCMBeneficio.DataInicio_ncmb ")
            sComando.AppendLine("     AND ((TabNCMBeneficio.DataFim_ncmb IS NULL)")
            sComando.AppendLine("      OR  (TabNCMBeneficio.DataFim_ncmb IS NOT NULL ")
            sComando.AppendLine("     AND NotasFiscaisEnt.DataSaiEnt_nfe < TabNCMBeneficio.DataFim_ncmb + 1)) ")


            ' Only notes booked to this company within the period are listed, with both bounds
            ' inclusive. Dates go into the SQL as MM/dd/yyyy literals, and only notes whose issuer
            ' UF differs from the company UF pass.
            sComando.AppendFormat(" WHERE EmpresaEscr_nfe = {0}", CodigoEmpEscrituracao)
            sComando.AppendLine()
            sComando.AppendFormat("       And NotasFiscaisEnt.DataSaiEnt_nfe BETWEEN  '{0}' AND '{1}'", Format(DataInicial, "MM/dd/yyyy").Trim, Format(DataFinal, "MM/dd/yyyy").Trim)
            sComando.AppendLine()
            sComando.AppendLine("       AND NotasFiscaisEnt.Tipo_nfe IN(0,2) ")
            sComando.AppendLine("       AND NFEndEmpresa.UF <> NFEndFornecedor.UF ")
            sComando.AppendLine("       AND NotasFiscaisEnt.Status_nfe = 1 ")
            sComando.AppendLine("       AND NotasFiscaisEnt.Especie_nfe = 'NF' ")

            ' With NumApd 0, meaning a new assessment, only notes not yet linked to any assessment
            ' are taken. Otherwise, notes already linked to this assessment are also included, so
            ' recalculating it finds its own notes again while notes of other assessments stay
            ' excluded.
            If (NumApd.Equals(0)) Then
                sComando.AppendLine("       AND NotasFiscaisEnt.NumApd_nfe IS NULL ")
            Else
                sComando.AppendFormat("       AND (NotasFiscaisEnt.NumApd_nfe = {0} OR NotasFiscaisEnt.NumApd_nfe IS NULL) ", NumApd)
                sComando.AppendLine()
            End If

            sComando.AppendLine("ORDER BY NotasFiscaisEnt.Empresa_nfe,NotasFiscaisEnt.Num_nfe ")


            Return sComando.ToString

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    'Trás o dia de início e fim do interval de verificação do ICMS quando o mesmo é de Quinzena, Mensal ou Diario
    Private Function RetornaDiasApuracao(ByVal TipoApuracao As EnumTipoApuracaoICMS, ByVal DataApuracao As Date) As ArrayList
        ' Returns a two-element list of first and last day within DataApuracao's month. Diario
        ' gives its day twice, PrimeiraQuinzena gives 1 and 15, SegundaQuinzena gives 16 and the
        ' month's last day (30 in a 30-day month), and Mensal gives 1 and the last day.
        Dim arrListDiasPeriodo As New ArrayList()

        Try

            Select Case TipoApuracao
                Case EnumTipoApuracaoICMS.Diario
                    arrListDiasPeriodo.Add(DataApuracao.Day)
                    arrListDiasPeriodo.Add(DataApuracao.Day)
                    Exit Select
                Case EnumTipoApuracaoICMS.PrimeiraQuinzena
                    arrListDiasPeriodo.Add(1)
                    arrListDiasPeriodo.Add(15)
                    Exit Select
                Case EnumTipoApuracaoICMS.SegundaQuinzena
                    arrListDiasPeriodo.Add(16)
                    arrListDiasPeriodo.Add(Date.DaysInMonth(DataApuracao.Year, DataApuracao.Month))
                    Exit Select
                Case EnumTipoApuracaoICMS.Mensal
                    arrListDiasPeriodo.Add(1)
                    arrListDiasPeriodo.Add(Date.DaysInMonth(DataApuracao.Year, DataApuracao.Month))
                    Exit Select
            End Select

            Return arrListDiasPeriodo


        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Gravar Apuração Dif Aliq ICMS"

    ''' <summary>
    ''' Saves an assessment and its links in one transaction. A zero Num_apd inserts a new header;
    ''' any other value alters the header and first clears its earlier items and note links. Each
    ''' given note is then linked by Empresa_nfe and Num_nfe, and each given item is inserted. The
    ''' return value is infoApuracao.Num_apd as it stands after these calls, and any failure rolls
    ''' everything back and rethrows.
    ''' </summary>
    Public Function GravarApuracaoDifAliqICMS(ByVal infoApuracao As ApuracaoDifAliqICMSInfo, _
                                                ByRef oListaNotasFiscaisEnt() As NotasFiscaisEntInfo, _
                                                ByRef oListaItensNotaFiscalEntProdutoDifICMS() As ItensNotaFiscalEntProdutoDifICMSInfo) As Integer

        Dim sComando As New System.Text.StringBuilder
        Dim therepository As New Repositorio.ApuracaoDifAliqICMS
        Dim objNotasFiscaisEnt As New Repositorio.NotasFiscaisEnt
        Dim objItensNotaFiscal As New Repositorio.ItensNotaFiscalEntProdutoDifICMS

        Dim trans2 As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Dim trans As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            trans.BeginTransaction()
            If infoApuracao.Num_apd = 0 Then
                therepository.Insert(infoApuracao)

            Else
                therepository.Alter(infoApuracao)

                ' The items are deleted before the notes are unlinked because this DELETE finds
                ' them through NumApd_nfe; unlinking first would leave the old items in place.
                sComando.Clear()
                sComando.AppendLine("DELETE ItensNotaFiscalEntProdutoDifICMS")
                sComando.AppendLine("FROM ItensNotaFiscalEntProdutoDifICMS")
                sComando.AppendLine("INNER JOIN NotasFiscaisEnt")
                sComando.AppendLine("	ON ItensNotaFiscalEntProdutoDifICMS.Empresa_infep = NotasFiscaisEnt.Empresa_nfe")
                sComando.AppendLine("	AND ItensNotaFiscalEntProdutoDifICMS.NumNfe_infep = NotasFiscaisEnt.Num_nfe")
                sComando.AppendLine("WHERE NumApd_nfe = " & CStr(infoApuracao.Num_apd))
                therepository.ExecuteSql(sComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                sComando.Clear()
                ' Notes released here become available to any later calculation again, since its
                ' query accepts unlinked notes; the notes passed in are linked again below.
                sComando.AppendLine("UPDATE NotasFiscaisEnt")
                sComando.AppendLine("	SET NumApd_nfe = NULL")
                sComando.AppendLine("FROM NotasFiscaisEnt")
                sComando.AppendLine("INNER JOIN ApuracaoDifAliqICMS")
                sComando.AppendLine("	ON Num_apd = NotasFiscaisEnt.NumApd_nfe")
                sComando.AppendLine("WHERE Num_apd = " & CStr(infoApuracao.Num_apd))

                therepository.ExecuteSql(sComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            End If

            ' A null note array skips the linking step, and an empty array does the same.
            If Not (oListaNotasFiscaisEnt Is Nothing) Then

                For Each infoNotaFiscalEnt As Repositorio.NotasFiscaisEntInfo In oListaNotasFiscaisEnt
                    sComando.Clear()
                    sComando.AppendLine("UPDATE NotasFiscaisEnt")
                    ' The link uses infoApuracao.Num_apd, so for a new assessment it relies on the
                    ' Insert above having set this number.
                    sComando.AppendLine("SET	NumApd_nfe = " & CStr(infoApuracao.Num_apd))
                    sComando.AppendLine("WHERE Empresa_nfe = " & CStr(infoNotaFiscalEnt.Empresa_nfe))
                    sComando.AppendLine("    AND Num_nfe =" & CStr(infoNotaFiscalEnt.Num_nfe))

                    objNotasFiscaisEnt.ExecuteSql(sComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                Next
            End If

            ' Items are inserted as given, with no check that their notes were among those just
            ' linked.
            If Not (oListaItensNotaFiscalEntProdutoDifICMS Is Nothing) Then
                For Each infoItemNF As ItensNotaFiscalEntProdutoDifICMSInfo In oListaItensNotaFiscalEntProdutoDifICMS
                    objItensNotaFiscal.Insert(infoItemNF)
                Next
            End If

            trans.CommitTransaction()

            Return infoApuracao.Num_apd

        Catch ex As Exception
            trans.RollbackTransaction()
            Throw ex
        End Try
    End Function

#End Region

#Region "Excluir Apuração Dif Aliq ICMS"

    ''' <summary>
    ''' Deletes an assessment in one transaction. Its difference items go first, then its notes are
    ''' unlinked, and the header row is deleted last, so no note is left pointing at a removed
    ''' header. A failure rolls all three steps back.
    ''' </summary>
    Public Sub ExcluirApuracaoDifAliqICMS(ByVal Num_apd As Integer)
		Dim sComando As New System.Text.StringBuilder
		Dim therepository As New Repositorio.ApuracaoDifAliqICMS
		Dim trans As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
		Try
			trans.BeginTransaction()


            ' As when saving, the items must be removed before the unlink, because they are
            ' located through the notes' NumApd_nfe.
            sComando.Clear()
            sComando.AppendLine("DELETE ItensNotaFiscalEntProdutoDifICMS")
            sComando.AppendLine("FROM ItensNotaFiscalEntProdutoDifICMS")
            sComando.AppendLine("INNER JOIN NotasFiscaisEnt")
            sComando.AppendLine("	ON ItensNotaFiscalEntProdutoDifICMS.Empresa_infep = NotasFiscaisEnt.Empresa_nfe")
            sComando.AppendLine("	AND ItensNotaFiscalEntProdutoDifICMS.NumNfe_infep = NotasFiscaisEnt.Num_nfe")
            sComando.AppendLine("WHERE NumApd_nfe = " & CStr(Num_apd))
            therepository.ExecuteSql(sComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            sComando.Clear()
            sComando.AppendLine("UPDATE NotasFiscaisEnt")
            sComando.AppendLine("	SET NumApd_nfe = NULL")
            sComando.AppendLine("FROM NotasFiscaisEnt")
            sComando.AppendLine("INNER JOIN ApuracaoDifAliqICMS")
            sComando.AppendLine("	ON Num_apd = NotasFiscaisEnt.NumApd_nfe")
            sComando.AppendLine("WHERE Num_apd = " & CStr(Num_apd))

			therepository.ExecuteSql(sComando.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

			' The header row is removed only after nothing refers to it.
			With therepository
				.Where.Num_apd.Operator = DAL.WhereParameter.Operand.Equal
				.Where.Num_apd.Value = Num_apd
				.Query.DeleteFromQuery("AND")
			End With
			trans.CommitTransaction()
		Catch ex As Exception
			trans.RollbackTransaction()
			Throw ex
		End Try

	End Sub

#End Region

#Region "Conferir se existe guia paga na Apuração"

    ''' <summary>
    ''' Returns True when the saved assessment row has a non-null NumProc_apd. Returns False when
    ''' that column is null or when no row matches CodigoApuracao.
    ''' </summary>
    Public Function VerificarApuracaoDifAliquotaICMSProcPagto(ByVal CodigoApuracao As Integer) As Boolean
        Dim oAputacaoICMS As New ApuracaoDifAliqICMS
        Try

            With oAputacaoICMS
                .Query.AddResultColumn("NumProc_apd")
                .Where.Num_apd.Value = CodigoApuracao
                .Query.Load("AND")
                If .DefaultView.EOF Then
                    Return False
                Else
                    Return CBool(IIf(IsDBNull(.DefaultView.Fields("NumProc_apd").Value), False, True))
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Consulta de ICMS de Interna"

    ''' <summary>
    ''' Returns the internal ICMS rate of a UF, taken from the row whose origin and destination are
    ''' both codUF for the nation codNacao, or 0 when no such row exists.
    ''' </summary>
    Public Function ConsultarAliquotaICMSInterna(codNacao As String, codUF As String) As Double
        Dim oTabICMSInterestadual As New Repositorio.TabICMSInterestadual()

        Try
            With oTabICMSInterestadual
                .Query.AddResultColumn("AliquotaICMS_ticms")
                .Where.CodNacao_ticms.Value = codNacao
                .Where.UFOrigem_ticms.Value = codUF
                .Where.UFDestino_ticms.Value = codUF
                .Query.Load("AND")

                If .DefaultView.EOF Then
                    Return 0
                Else
                    Return .AliquotaICMS_ticms
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Consulta de ICMS Interestadual"

    ''' <summary>
    ''' Returns the rate from ufOrigem to ufDestino, or 0 when the nations differ or no row matches;
    ''' a missing row is not distinguished from a zero rate.
    ''' </summary>
    Public Function ConsultarAliquotaICMSInterestadual(codNacaoOrigem As String, ufOrigem As String, codNacaoDestino As String, ufDestino As String) As Double
        Dim oTabICMSInterestadual As New Repositorio.TabICMSInterestadual()

        Try
            With oTabICMSInterestadual
                .Query.AddResultColumn("AliquotaICMS_ticms")
                ' Each row holds one nation for both origin and destination.
                If codNacaoOrigem <> codNacaoDestino Then Return 0
                .Where.CodNacao_ticms.Value = codNacaoOrigem
                .Where.UFOrigem_ticms.Value = ufOrigem
                .Where.CodNacao_ticms.Value = codNacaoDestino
                .Where.UFDestino_ticms.Value = ufDestino
                .Query.Load("AND")

                If .DefaultView.EOF Then
                    Return 0
                Else
                    Return .AliquotaICMS_ticms
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' This flag is the class's only field, and Dispose does nothing but set it.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
