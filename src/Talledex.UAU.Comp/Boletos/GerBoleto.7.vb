' Builds and runs the SQL that loads the instalments tied to one boleto. ConsultarParcelasBoleto
' composes two SELECTs with the RecebAuto and PropostaRecebAuto query builders, glues them with
' UNION in a StringBuilder, and runs the combined text through the RecebAuto loader. The first
' branch reaches instalments through ContasReceber. The second reaches them through PropostaVenda
' and PropostaParcela, renaming its columns so both branches share one result shape.
' ConsultarParcelasSemTaxaBoleto writes one SELECT by hand that sets an instalment's value against
' the summed fees recorded for the same instalment key.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace Boletos
Partial Public Class GerBoleto
#Region "Public Methods"

    ''' <summary>
    ''' Returns the union of receivable-based and proposal-based rows for the boleto identified by
    ''' seuNumero and banco. seuNumero must hold a whole number that fits a Long, because Long.Parse
    ''' throws on empty, non-numeric or overflowing text, and the Catch passes that exception on to
    ''' the caller.
    ''' </summary>
    Public Function ConsultarParcelasBoleto(seuNumero As String, banco As Short) As Recordset
        Dim recebAuto As New RecebAuto
        ' Scratch buffer for SQL fragments. It is cleared and refilled for each expression, so
        ' each fragment must be read with ToString before the next Clear.
        Dim strSqlJoin As New StringBuilder
        ' Accumulates the first branch, the UNION keyword and the second branch, in that order.
        Dim strUnion As New StringBuilder
        Dim propostaRecebAuto As New PropostaRecebAuto

        Try
            'Contas a Receber
            recebAuto.Query.AddResultColumn("Antecipado_Rea")
            recebAuto.Query.AddResultColumn("ValorPar_Rea")
            recebAuto.Query.AddResultColumn("ValRes_Rea")
            recebAuto.Query.AddResultColumn("ValDesc_Rea")
            recebAuto.Query.AddResultColumn("ValDescontoCondicional_Rea")
            recebAuto.Query.AddResultColumn("DataLimiteDescCond_Rea")
            recebAuto.Query.AddResultColumn("Agrupado_Rea")
            ' Uses the cost-type description when the left-joined CustasTipo row exists and the
            ' instalment description otherwise. It is aliased Descricao_par so the column keeps
            ' the name the second branch selects directly.
            strSqlJoin.Append("CASE WHEN Descr_Ctp IS NULL THEN ")
            strSqlJoin.Append("Descricao_par Else Descr_Ctp END ")

            recebAuto.Query.AddResultExpression(strSqlJoin.ToString(), "Descricao_par")

            ' The receivable is matched on all six key columns. A RecebAuto row without a matching
            ' ContasReceber row is dropped because this is an inner join.
            recebAuto.Joins.Add("ContasReceber", JoinParameter.enumJoinType.InnerJoin)
            recebAuto.Joins("ContasReceber").NumParcPrc_Rea.JoinColumn = "NumParc_Prc"
            recebAuto.Joins("ContasReceber").TipoPrc_Rea.JoinColumn = "Tipo_Prc"
            recebAuto.Joins("ContasReceber").NumParcGerPrc_Rea.JoinColumn = "NumParcGer_Prc"
            recebAuto.Joins("ContasReceber").Empresa_rea.JoinColumn = "Empresa_prc"
            recebAuto.Joins("ContasReceber").ObraPrc_Rea.JoinColumn = "Obra_Prc"
            recebAuto.Joins("ContasReceber").NumVendPrc_Rea.JoinColumn = "NumVend_prc"
            recebAuto.Joins("ContasReceber").AddResultColumn("DataPror_Prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("Data_Prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("Obra_Prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("NumVend_prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("NumParc_Prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("Tipo_Prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("NumParcGer_Prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("ValorTaxaBol_prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("TotParc_Prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("TotParcGrupo_prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("Empresa_prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("ValDescontoCusta_prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("ValDescontoImposto_prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("Obs_Prc")
            recebAuto.Joins("ContasReceber").AddResultColumn("DataIniPeriodoAluguel_prc")

            'Boleto
            recebAuto.Joins.Add("Boleto", JoinParameter.enumJoinType.InnerJoin)
            recebAuto.Joins("Boleto").SeuNum_Rea.JoinColumn = "SeuNum_Bol"
            recebAuto.Joins("Boleto").Banco_Rea.JoinColumn = "Banco_Bol"
            ' Every Boleto column is returned. The second branch does the same against the same
            ' table, which keeps this stretch of both column lists the same width.
            recebAuto.Joins("Boleto").AddResultColumn("*")

            'Pessoas
            recebAuto.Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            ' The person is found through the client code stored on the boleto, not through the
            ' receivable.
            recebAuto.Joins("Pessoas").AddJoinCondition(recebAuto.Joins("Boleto"), Boleto.Parameters.ClienteVen_Bol, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
            recebAuto.Joins("Pessoas").AddResultColumn("Nome_pes")

            ' Joins a derived table limited to address type 1. Because it is a left join, a person
            ' with no such address still returns, with null address columns.
            recebAuto.Joins.Add(String.Concat("SELECT * FROM PesEndereco WHERE PesEndereco.Tipo_pend = ", CStr(1)), "PesEndereco", JoinParameter.enumJoinType.LeftJoin, True)
            recebAuto.Joins("PesEndereco").AddJoinCondition(recebAuto.Joins("Pessoas"), Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

            strSqlJoin.Clear()
            ' ISNULL guards only the complement. For example, 'Rua A' with a null complement gives
            ' 'Rua A ', while a null street makes the whole expression null.
            strSqlJoin.Append("Endereco_pend + ' ' +  ISNULL(ComplEndereco_pend, '')")

            recebAuto.Query.AddResultExpression(strSqlJoin.ToString(), "Endereco_pend")

            recebAuto.Joins("PesEndereco").AddResultColumn("NumEnd_pend")
            recebAuto.Joins("PesEndereco").AddResultColumn("Bairro_pend")
            recebAuto.Joins("PesEndereco").AddResultColumn("Cidade_pend")
            recebAuto.Joins("PesEndereco").AddResultColumn("UF_pend")
            recebAuto.Joins("PesEndereco").AddResultColumn("CEP_pend")

            'Parcelas
            recebAuto.Joins.Add("Parcelas", JoinParameter.enumJoinType.InnerJoin)
            ' Parcelas is matched on the instalment type alone, which is enough to supply
            ' Descricao_par.
            recebAuto.Joins("Parcelas").AddJoinCondition(recebAuto.Joins("ContasReceber"), ContasReceber.Parameters.Tipo_Prc, WhereParameter.Operand.Equal).JoinColumn = "Tipo_par"

            'Empresa
            recebAuto.Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
            recebAuto.Joins("Empresas").AddJoinCondition(recebAuto.Joins("ContasReceber"), ContasReceber.Parameters.Empresa_prc, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"
            recebAuto.Joins("Empresas").AddResultColumn("Desc_emp")

            'Banco
            recebAuto.Joins.Add("Bancos", JoinParameter.enumJoinType.InnerJoin)
            recebAuto.Joins("Bancos").AddJoinCondition(recebAuto.Joins("Boleto"), Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"
            recebAuto.Joins("Bancos").AddResultColumn("Nome_banco")

            'Obras
            recebAuto.Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
            ' Obras is keyed by both the obra code and the company, so the same obra code under
            ' two companies does not cross-match.
            recebAuto.Joins("Obras").AddJoinCondition(recebAuto.Joins("ContasReceber"), ContasReceber.Parameters.Obra_Prc, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"
            recebAuto.Joins("Obras").AddJoinCondition(recebAuto.Joins("ContasReceber"), ContasReceber.Parameters.Empresa_prc, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"
            recebAuto.Joins("Obras").AddResultColumn("Descr_obr")

            'Custas Tipo
            recebAuto.Joins.Add("CustasTipo", JoinParameter.enumJoinType.LeftJoin)
            ' Left join, so rows without a cost type survive and fall back to Descricao_par in the
            ' CASE above.
            recebAuto.Joins("CustasTipo").AddJoinCondition(recebAuto.Joins("ContasReceber"), ContasReceber.Parameters.NumCtp_prc, WhereParameter.Operand.Equal).JoinColumn = "Num_Ctp"

            'Where
            Dim objBoleto As New Boleto
            ' UseParameter False makes the value appear as a literal in the generated text. The
            ' combined string is later run with Nothing passed as the second loader argument.
            objBoleto.Where.SeuNum_Bol.Value = Long.Parse(seuNumero)
            objBoleto.Where.SeuNum_Bol.UseParameter = False
            recebAuto.Query.AddWhereParemeter(objBoleto.Where.SeuNum_Bol)

            objBoleto.Where.Banco_Bol.Value = banco
            objBoleto.Where.Banco_Bol.UseParameter = False
            recebAuto.Query.AddWhereParemeter(objBoleto.Where.Banco_Bol)

            ' GenerateSQL("AND") ends this branch. Plain UNION removes duplicate rows, and it
            ' pairs columns by position, so the second branch must yield the same count and
            ' compatible types in the same order.
            strUnion.AppendLine(recebAuto.Query.GenerateSQL("AND") + vbCrLf + " UNION " + vbCrLf)

            'Junta a query de proposta, apesar do nome proposta venda
            'são custas também que não tem recebimento (TaxaBoleto)
            propostaRecebAuto.Query.AddResultColumn("Antecipado_rea")
            propostaRecebAuto.Query.AddResultColumn("ValorPar_rea")
            ' ValorRes_rea is aliased to ValRes_Rea to line up with the receivable branch's column
            ' name.
            propostaRecebAuto.Query.AddResultColumn("ValorRes_rea", "ValRes_Rea")
            propostaRecebAuto.Query.AddResultColumn("ValDesc_rea")
            propostaRecebAuto.Query.AddResultColumn("ValDescontoCondicional_rea")
            propostaRecebAuto.Query.AddResultColumn("DataLimiteDescCond_rea")
            propostaRecebAuto.Query.AddResultColumn("Agrupado_rea")
            ' Descricao_par is taken directly here, since this branch has no CustasTipo join and
            ' no CASE expression.
            propostaRecebAuto.Query.AddResultColumn("Descricao_par")

            strSqlJoin.Clear()
            strSqlJoin.Append("Endereco_pend + ' ' +  ISNULL(ComplEndereco_pend, '')")
            propostaRecebAuto.Query.AddResultExpression(strSqlJoin.ToString(), "Endereco_pend")

            ' The proposal row is matched by proposal number only. Its instalment is matched by
            ' number, type, general number and proposal.
            propostaRecebAuto.Joins.Add("PropostaVenda", JoinParameter.enumJoinType.InnerJoin)
            propostaRecebAuto.Joins("PropostaVenda").NumProp_rea.JoinColumn = "NumProp_pven"

            propostaRecebAuto.Joins.Add("PropostaParcela", JoinParameter.enumJoinType.InnerJoin)
            propostaRecebAuto.Joins("PropostaParcela").NumParcPpar_rea.JoinColumn = "NumParc_ppar"
            propostaRecebAuto.Joins("PropostaParcela").TipoPpar_rea.JoinColumn = "Tipo_pPar"
            propostaRecebAuto.Joins("PropostaParcela").NumParcGerPpar_rea.JoinColumn = "NumParcGer_ppar"
            propostaRecebAuto.Joins("PropostaParcela").NumProp_rea.JoinColumn = "NumProp_ppar"

            ' These expressions fill the receivable-branch column names from proposal and boleto
            ' columns. In this branch, DataPror_Prc carries the boleto's emission date.
            propostaRecebAuto.Query.AddResultExpression("DataEmis_Bol", "DataPror_Prc")
            propostaRecebAuto.Query.AddResultExpression("Data_ppar", "Data_Prc")
            propostaRecebAuto.Query.AddResultExpression("Obra_pven", "Obra_Prc")
            propostaRecebAuto.Query.AddResultExpression("NumProp_pven", "NumVend_prc")
            propostaRecebAuto.Query.AddResultExpression("NumParc_ppar", "NumParc_Prc")
            propostaRecebAuto.Query.AddResultExpression("Tipo_pPar", "Tipo_Prc")
            propostaRecebAuto.Query.AddResultExpression("NumParcGer_ppar", "NumParcGer_Prc")
            ' Constant zeros and the empty string at 154 fill columns that have no counterpart on
            ' a proposal, so the union still lines up.
            propostaRecebAuto.Query.AddResultExpression(0, "ValorTaxaBol_prc")
            propostaRecebAuto.Query.AddResultExpression("TotParc_ppar", "TotParc_Prc")
            ' TotParc_ppar is reported under both total columns.
            propostaRecebAuto.Query.AddResultExpression("TotParc_ppar", "TotParcGrupo_prc")
            propostaRecebAuto.Query.AddResultExpression("Empresa_pven", "Empresa_prc")
            propostaRecebAuto.Query.AddResultExpression(0, "ValDescontoCusta_prc")
            propostaRecebAuto.Query.AddResultExpression(0, "ValDescontoImposto_prc")
            propostaRecebAuto.Query.AddResultExpression("''", "Obs_Prc")
            propostaRecebAuto.Query.AddResultExpression("DataIniPeriodoAluguel_ppar", "DataIniPeriodoAluguel_prc")


            propostaRecebAuto.Joins.Add("Boleto", JoinParameter.enumJoinType.InnerJoin)
            propostaRecebAuto.Joins("Boleto").SeuNum_rea.JoinColumn = "SeuNum_Bol"
            propostaRecebAuto.Joins("Boleto").Banco_rea.JoinColumn = "Banco_Bol"
            propostaRecebAuto.Joins("Boleto").AddResultColumn("*")

            propostaRecebAuto.Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
            ' Same boleto-client link as the first branch, so both branches return the same person
            ' for the same boleto.
            propostaRecebAuto.Joins("Pessoas").AddJoinCondition(propostaRecebAuto.Joins("Boleto"), Boleto.Parameters.ClienteVen_Bol, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
            propostaRecebAuto.Joins("Pessoas").AddResultColumn("Nome_pes")

            propostaRecebAuto.Joins.Add(String.Concat("SELECT * FROM PesEndereco WHERE PesEndereco.Tipo_pend = ", CStr(1)), "PesEndereco", JoinParameter.enumJoinType.LeftJoin, True)
            propostaRecebAuto.Joins("PesEndereco").AddJoinCondition(propostaRecebAuto.Joins("Pessoas"), Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"
            propostaRecebAuto.Joins("PesEndereco").AddResultColumn("NumEnd_pend")
            propostaRecebAuto.Joins("PesEndereco").AddResultColumn("Bairro_pend")
            propostaRecebAuto.Joins("PesEndereco").AddResultColumn("Cidade_pend")
            propostaRecebAuto.Joins("PesEndereco").AddResultColumn("UF_pend")
            propostaRecebAuto.Joins("PesEndereco").AddResultColumn("CEP_pend")

            propostaRecebAuto.Joins.Add("Parcelas", JoinParameter.enumJoinType.InnerJoin)
            ' Parcelas is matched on the proposal instalment's type rather than on ContasReceber,
            ' which this branch does not join.
            propostaRecebAuto.Joins("Parcelas").AddJoinCondition(propostaRecebAuto.Joins("PropostaParcela"), Repositorio.PropostaParcela.Parameters.Tipo_pPar, WhereParameter.Operand.Equal).JoinColumn = "Tipo_par"

            propostaRecebAuto.Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
            ' Company and obra come from the proposal header in this branch.
            propostaRecebAuto.Joins("Empresas").AddJoinCondition(propostaRecebAuto.Joins("PropostaVenda"), Repositorio.PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"
            propostaRecebAuto.Joins("Empresas").AddResultColumn("Desc_emp")

            propostaRecebAuto.Joins.Add("Bancos", JoinParameter.enumJoinType.InnerJoin)
            propostaRecebAuto.Joins("Bancos").AddJoinCondition(propostaRecebAuto.Joins("Boleto"), Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"
            propostaRecebAuto.Joins("Bancos").AddResultColumn("Nome_banco")

            propostaRecebAuto.Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
            propostaRecebAuto.Joins("Obras").AddJoinCondition(propostaRecebAuto.Joins("PropostaVenda"), PropostaVenda.Parameters.Obra_pven, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"
            propostaRecebAuto.Joins("Obras").AddJoinCondition(propostaRecebAuto.Joins("PropostaVenda"), PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"
            propostaRecebAuto.Joins("Obras").AddResultColumn("Descr_obr")

            ' A separate Boleto object carries the same seuNumero and banco filters into the
            ' second branch, so both halves select the same boleto.
            Dim objBoletoproposta As New Boleto
            objBoletoproposta.Where.SeuNum_Bol.Value = Long.Parse(seuNumero)
            objBoletoproposta.Where.SeuNum_Bol.UseParameter = False
            propostaRecebAuto.Query.AddWhereParemeter(objBoletoproposta.Where.SeuNum_Bol)

            objBoletoproposta.Where.Banco_Bol.Value = banco
            objBoletoproposta.Where.Banco_Bol.UseParameter = False
            propostaRecebAuto.Query.AddWhereParemeter(objBoletoproposta.Where.Banco_Bol)

            ' The ordering is added to the last branch, so it closes the combined statement and
            ' sorts on the shared ValorTaxaBol_prc column. Proposal rows carry zero in that
            ' column.
            propostaRecebAuto.Query.AddOrderBy("ValorTaxaBol_prc", WhereParameter.Dir.ASC)
            strUnion.AppendLine(propostaRecebAuto.Query.GenerateSQL("AND"))

            Dim rs As New Recordset
            ' The whole union text is executed through recebAuto's loader, so one Recordset holds
            ' both branches' rows.
            Return recebAuto.LoadSqlRecordset(strUnion.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Returns one row per matching instalment key with its value, its total fees and the
    ''' difference labelled Principal. The string arguments are quoted in the SQL text and the
    ''' numeric ones are written as plain numbers.
    ''' </summary>
    Private Function ConsultarParcelasSemTaxaBoleto(codEmpresa As Short,
                                                    codObra As String,
                                                    numVenda As Integer,
                                                    numParcela As Integer,
                                                    tipo As String,
                                                    numParcelaGer As Integer) As Recordset

        Dim rs As New Recordset
        Dim strSql As New StringBuilder

        Try
            strSql.Append("SELECT ")
            strSql.Append("Empresa_rea, ")
            strSql.Append("ObraPrc_Rea, ")
            strSql.Append("NumVendPrc_Rea, ")
            strSql.Append("NumParcPrc_Rea, ")
            strSql.Append("TipoPrc_Rea, ")
            strSql.Append("NumParcGerPrc_Rea, ")
            strSql.Append("ValTaxa_Txb, ")
            strSql.Append("ValorPar_Rea, ")
            ' Principal is the instalment value minus the summed fees. For example, ValorPar_Rea
            ' 1000 with fee rows of 5 and 3 gives ValTaxa_Txb 8 and Principal 992.
            strSql.Append("(ValorPar_Rea - ValTaxa_Txb) AS Principal ")
            strSql.Append("FROM ")
            strSql.Append("( SELECT ")
            strSql.Append("Empresa_rea, ")
            strSql.Append("ObraPrc_Rea, ")
            strSql.Append("NumVendPrc_Rea, ")
            strSql.Append("NumParcPrc_Rea, ")
            strSql.Append("TipoPrc_Rea, ")
            strSql.Append("NumParcGerPrc_Rea, ")
            ' MAX collapses any repeated RecebAuto rows for one instalment key into a single row,
            ' so the join below cannot repeat the fee sum.
            strSql.Append("MAX(ValorPar_Rea) AS ValorPar_Rea ")
            strSql.Append("FROM RecebAuto ")
            strSql.Append("GROUP BY ")
            strSql.Append("Empresa_rea, ")
            strSql.Append("ObraPrc_Rea, ")
            strSql.Append("NumVendPrc_Rea, ")
            strSql.Append("NumParcPrc_Rea, ")
            strSql.Append("TipoPrc_Rea, ")
            strSql.Append("NumParcGerPrc_Rea) AS RecebAuto ")
            ' Inner join, so an instalment with no TaxaBoleto rows yields no row at all.
            strSql.Append("INNER JOIN ( ")
            strSql.Append("SELECT ")
            strSql.Append("Empresa_Txb, ")
            strSql.Append("ObraVen_Txb, ")
            strSql.Append("NumVen_Txb, ")
            strSql.Append("TipoPrc_Txb, ")
            strSql.Append("NumParcGerPrc_Txb, ")
            strSql.Append("NumParcPrc_Txb, ")
            ' Fees are summed per instalment key before joining, giving one fee total per
            ' instalment.
            strSql.Append("SUM(ValTaxa_Txb) AS ValTaxa_Txb ")
            strSql.Append("FROM TaxaBoleto ")
            strSql.Append("GROUP BY ")
            strSql.Append("Empresa_Txb, ")
            strSql.Append("ObraVen_Txb, ")
            strSql.Append("NumVen_Txb, ")
            strSql.Append("TipoPrc_Txb, ")
            strSql.Append("NumParcGerPrc_Txb, ")
            strSql.Append("NumParcPrc_Txb) AS TaxaBoleto ")
            strSql.Append("ON ")
            strSql.Append("Empresa_rea = Empresa_Txb AND ")
            strSql.Append("ObraPrc_Rea = ObraVen_Txb AND ")
            strSql.Append("NumVendPrc_Rea = NumVen_Txb AND ")
            strSql.Append("TipoPrc_Rea = TipoPrc_Txb AND ")
            strSql.Append("NumParcPrc_Rea = NumParcPrc_Txb AND ")
            strSql.Append("NumParcGerPrc_Rea = NumParcGerPrc_Txb ")
            strSql.Append("WHERE ")
            ' The short and integer arguments are written as literals from ToString.
            strSql.Append("Empresa_rea = " & codEmpresa.ToString & " AND ")
            ' Single quotes in the text are doubled before quoting. For example, an obra code O'1
            ' becomes 'O''1'.
            strSql.Append("ObraPrc_Rea = '" & Replace(codObra, "'", "''") & "' AND ")
            strSql.Append("NumVendPrc_Rea = " & numVenda.ToString & " AND ")
            strSql.Append("NumParcPrc_Rea = " & numParcela.ToString & " AND ")
            strSql.Append("TipoPrc_Rea = '" & Replace(tipo, "'", "''") & "' AND ")
            strSql.Append("NumParcGerPrc_Rea = " & numParcelaGer.ToString)

            ' A fresh RecebAuto is used only to run the handwritten text.
            rs = (New RecebAuto).LoadSqlRecordset(strSql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            ' The bare Throw passes the exception on with its original stack trace.
            Throw
        End Try

        ' Reached only after a successful load, because any failure leaves the method through the
        ' Throw above.
        Return rs
    End Function

#End Region
End Class
End Namespace
