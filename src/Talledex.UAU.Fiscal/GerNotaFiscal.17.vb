' Holds read-only queries for the fiscal-note manager, plus two lookups that build an
' NFSe.NFSeTalledex object for a municipality code. Most methods follow the same pattern: create a
' repository entity, declare result columns and expressions, add joins, set the company and note
' keys as filters, then call Query.Load("AND"). Some return the loaded entity and others return
' its DefaultView recordset. The main query adds an address subquery and an aggregate subquery
' over ItensNotaFiscal as derived tables, so each returned item row also carries note-level
' totals.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Repositorio

Partial Public Class GerNotaFiscal

    ''' <summary>
    ''' Returns one row per item of the given note, with header totals, item values, tax situation
    ''' codes, CNAE, city and emitter data repeated on every row. Because the total-service, item,
    ''' electronic-note, address and ISSQNTot joins are all inner joins, the recordset is empty if
    ''' any of those rows is missing.
    ''' </summary>
    Public Function ConsultarNotaFiscalEstadualServicosComItens(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As UAUADODB.Recordset
        Try
            Dim objNotasFiscais As New Repositorio.NotasFiscais

            With objNotasFiscais

                .Query.AddResultColumn("ValTotServ_nfts")
                .Query.AddResultColumn("ValBaseCalculoISS_nfts")
                .Query.AddResultColumn("ValISS_nfts")
                .Query.AddResultColumn("ValPIS_nfts")
                .Query.AddResultColumn("ValCOFINS_nfts")
                .Query.AddResultColumn("ValDesconto_nfts")
                .Query.AddResultColumn("ValISSRetido_nfts")
                .Query.AddResultColumn("DeduzirNfPIS_nfts")
                .Query.AddResultColumn("DeduzirNfCOFINS_nfts")
                .Query.AddResultColumn("DeduzirNfCSSL_nfts")
                .Query.AddResultColumn("ValCSSL_nfts")
                .Query.AddResultColumn("DeduzirNfIRRF_nfts")
                .Query.AddResultColumn("ValBaseCalculoIRRF_nfts")
                .Query.AddResultColumn("ValIRRF_nfts")
                .Query.AddResultColumn("DeduzirNfINSS_nfts")
                .Query.AddResultColumn("ValBaseCalculoINSS_nfts")
                .Query.AddResultColumn("ValINSS_nfts")
                .Query.AddResultColumn("IncideDescTotServ_nfts")

                ' These totals come from the ISSQNTot subquery built below, and they count only
                ' items whose CalcImposto_inf is 1.
                .Query.AddResultColumn("ISSQNTotValTotal")
                .Query.AddResultColumn("ISSQNTotValBaseISS")
                .Query.AddResultColumn("ISSQNTotValISS")
                .Query.AddResultColumn("ISSQNTotValPis")
                .Query.AddResultColumn("ISSQNTotValCofins")
                .Query.AddResultColumn("ISSQNTotValDesc")
                .Query.AddResultColumn("ISSQNTotValISSRetido")
                ' The discount is taken out of the deductions only when IncideDescTotServ_nfts is
                ' 1. COALESCE turns a null flag into -1, so a null flag leaves the deductions
                ' unchanged. For example, deductions 100 with discount 20 and flag 1 give 80; the
                ' same values with the flag null give 100.
                .Query.AddResultExpression("ISSQNTotValDeducoes - CASE WHEN COALESCE(IncideDescTotServ_nfts, -1) = 1 THEN ISSQNTotValDesc ELSE 0 END", "ISSQNTotValDeducoes")

                ' Each two-argument call names a source column and then an alias. The _infp
                ' aliases let service items appear under product-style names.
                .Query.AddResultColumn("Num_inf", "Num_infp")
                .Query.AddResultColumn("NumServ_inf", "NumProd_infp")
                .Query.AddResultColumn("DescrServ_inf", "DescrProd_infp")
                .Query.AddResultColumn("CFOP_inf", "CFOP_infp")
                .Query.AddResultColumn("Unid_inf", "Unid_infp")
                .Query.AddResultColumn("Qtde_inf", "Qtde_infp")
                .Query.AddResultColumn("ValUnit_inf", "ValUnit_infp")
                .Query.AddResultColumn("ValTotServ_inf", "ValTotProd_infp")
                .Query.AddResultColumn("ValDesconto_inf", "ValDesconto_infp")
                .Query.AddResultColumn("ValBasePisDebito_inf", "ValBasePisDebito_infp")
                .Query.AddResultColumn("PorcPisDebito_inf", "PorcPisDebito_infp")
                .Query.AddResultColumn("ValPisDebito_inf", "ValPisDebito_infp")
                .Query.AddResultColumn("ValBaseCofinsDebito_inf", "ValBaseCofinsDebito_infp")
                .Query.AddResultColumn("PorcCofinsDebito_inf", "PorcCofinsDebito_infp")
                .Query.AddResultColumn("ValCofinsDebito_inf", "ValCofinsDebito_infp")
                .Query.AddResultColumn("ValBaseCalculoISS_inf")
                .Query.AddResultColumn("PorcISS_inf")
                .Query.AddResultColumn("ValISS_inf")
                .Query.AddResultColumn("PorcISSRetido_inf")
                .Query.AddResultColumn("ValISSRetido_inf")
                ' Gives each item's deductions as total minus ISS base, minus the item discount
                ' when the note flag is 1. If any operand is null, the whole difference becomes
                ' null and COALESCE returns 0. For example, 500 - 450 - 30 = 20 when the flag is
                ' 1, and 500 - 450 = 50 when it is not.
                .Query.AddResultExpression("COALESCE(ValTotServ_inf - ValBaseCalculoISS_inf - CASE WHEN COALESCE(IncideDescTotServ_nfts, -1) = 1 THEN ValDesconto_inf ELSE 0 END, 0)", "ValDeducoes_inf")

                ' STPis and STCofins are two aliases of SituacaoTributaria, joined further down.
                ' Both give the Codigo_st column, so the alias is needed to pick the right one.
                .Query.AddResultExpression("STPis.Codigo_st", "CSTPis_infp")
                .Query.AddResultExpression("STCofins.Codigo_st", "CSTCofins_infp")

                .Query.AddResultColumn("CodFisc_nf")
                .Query.AddResultColumn("CNAE_nf")
                .Query.AddResultColumn("Estrangeiro_nf")
                .Query.AddResultColumn("DataEmis_nf")
                ' Builds the formatted CNAE from string slices: the first four characters, a dash,
                ' the fifth character, a slash, then the last two. A seven-character value 1234567
                ' becomes 1234-5/67.
                .Query.AddResultExpression("LEFT(NotasFiscais.CNAE_nf, 4) + '-' + SUBSTRING(NotasFiscais.CNAE_nf, 5, 1) + '/' + RIGHT(NotasFiscais.CNAE_nf, 2)", "CNAE_nf_Formatado")

                .Query.AddResultColumn("CodIBGE_cid")
                .Query.AddResultColumn("CodNacao_cid")
                .Query.AddResultExpression("EnderecoEmitente.CodIBGE", "Emitente_CodIBGE_NfEnd")

                .Query.AddResultColumn("ExigibilidadeISS_nfe")
                .Query.AddResultColumn("IncentivoFiscalISS_nfe")

                .Joins.Add("NotaFiscalTotalServico", JoinParameter.enumJoinType.InnerJoin)
                .Joins("NotaFiscalTotalServico").Empresa_nf.JoinColumn = "Empresa_nfts"
                .Joins("NotaFiscalTotalServico").Num_nf.JoinColumn = "NumNf_nfts"

                .Joins.Add("ItensNotaFiscal", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensNotaFiscal").Empresa_nf.JoinColumn = "EmpresaNf_inf"
                .Joins("ItensNotaFiscal").Num_nf.JoinColumn = "NumNf_inf"

                .Joins.Add("NotaFiscalElet", JoinParameter.enumJoinType.InnerJoin)
                .Joins("NotaFiscalElet").Empresa_nf.JoinColumn = "Empresa_nfe"
                .Joins("NotaFiscalElet").Num_nf.JoinColumn = "NumNf_nfe"

                ' Joins the emitter address produced by MontaEnderecoNFSaida as a derived table
                ' named EnderecoEmitente, matched on company and note number. Its CodIBGE feeds
                ' Emitente_CodIBGE_NfEnd above.
                .Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, Empresa_nf, -1, Num_nf, -1), "EnderecoEmitente", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EnderecoEmitente").Empresa_nf.JoinColumn = "Empresa_NfEnd"
                .Joins("EnderecoEmitente").Num_nf.JoinColumn = "NumNf_NfEnd"

                ' A left join, so a note without a matching city still returns, with null city
                ' codes.
                .Joins.Add("Cidades", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cidades").NumCid_nf.JoinColumn = "Num_cid"

                .Joins.Add("SituacaoTributaria", "STPis", JoinParameter.enumJoinType.LeftJoin, False)
                ' Each alias matches a different item column, NumSTPis_inf here and
                ' NumSTCofins_inf below, against Num_st. Left joins keep items that have no
                ' situation row; their CST columns are then null.
                .Joins("STPis").AddJoinCondition(.Joins("ItensNotaFiscal"), _ItensNotaFiscal.Parameters.NumSTPis_inf, WhereParameter.Operand.Igual).JoinColumn = "Num_st"

                .Joins.Add("SituacaoTributaria", "STCofins", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("STCofins").AddJoinCondition(.Joins("ItensNotaFiscal"), _ItensNotaFiscal.Parameters.NumSTCofins_inf, WhereParameter.Operand.Igual).JoinColumn = "Num_st"

                'Monta as informações adicionais para a seção ISSQNtot do DANFE de notas de servico
                Dim strSubQuery As New StringBuilder
                ' The subquery groups all of ItensNotaFiscal by company and note. The outer filter
                ' on Empresa_nf and Num_nf then keeps the one group for this note.
                strSubQuery.AppendFormat(" SELECT {0} AS ISSQNTotEmpresa, {1} AS ISSQNTotNumNf, ", "EmpresaNf_inf", "NumNf_inf")
                ' Each SUM adds a value only for items with CalcImposto_inf = 1; other items add
                ' 0. For example, items (flag 1, total 300, base 250) and (flag 0, total 200, base
                ' 200) give ISSQNTotValTotal 300 and ISSQNTotValDeducoes 50.
                strSubQuery.AppendFormat(" SUM(CASE {0} WHEN 1 THEN {1}       ELSE 0 END) AS ISSQNTotValTotal, ", "CalcImposto_inf", "ValTotServ_inf")
                strSubQuery.AppendFormat(" SUM(CASE {0} WHEN 1 THEN {1}       ELSE 0 END) AS ISSQNTotValBaseISS, ", "CalcImposto_inf", "ValBaseCalculoISS_inf")
                strSubQuery.AppendFormat(" SUM(CASE {0} WHEN 1 THEN {1}       ELSE 0 END) AS ISSQNTotValISS, ", "CalcImposto_inf", "ValISS_inf")
                strSubQuery.AppendFormat(" SUM(CASE {0} WHEN 1 THEN {1}       ELSE 0 END) AS ISSQNTotValPis, ", "CalcImposto_inf", "ValPisDebito_inf")
                strSubQuery.AppendFormat(" SUM(CASE {0} WHEN 1 THEN {1}       ELSE 0 END) AS ISSQNTotValCofins, ", "CalcImposto_inf", "ValCofinsDebito_inf")
                strSubQuery.AppendFormat(" SUM(CASE {0} WHEN 1 THEN {1}       ELSE 0 END) AS ISSQNTotValDesc, ", "CalcImposto_inf", "ValDesconto_inf")
                strSubQuery.AppendFormat(" SUM(CASE {0} WHEN 1 THEN {1}       ELSE 0 END) AS ISSQNTotValISSRetido, ", "CalcImposto_inf", "ValISSRetido_inf")
                strSubQuery.AppendFormat(" SUM(CASE {0} WHEN 1 THEN {1} - {2} ELSE 0 END) AS ISSQNTotValDeducoes ", "CalcImposto_inf", "ValTotServ_inf", "ValBaseCalculoISS_inf")
                strSubQuery.AppendFormat(" FROM ItensNotaFiscal ")
                strSubQuery.AppendFormat(" GROUP BY {0}, {1} ", "EmpresaNf_inf", "NumNf_inf")
                ' Added with the same four-argument form as the address join. The subquery's key
                ' aliases are then matched to the note keys.
                .Joins.Add(strSubQuery.ToString(), "ISSQNTot", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("ISSQNTot").Empresa_nf.JoinColumn = "ISSQNTotEmpresa"
                .Joins("ISSQNTot").Num_nf.JoinColumn = "ISSQNTotNumNf"

                .Where.Empresa_nf.Value = Empresa_nf
                .Where.Num_nf.Value = Num_nf
                ' Load runs the built statement and joins the filter conditions with AND.
                .Query.Load("AND")

                Return .DefaultView

            End With
        Catch ex As Exception
            ' Rethrows the same exception unchanged. This block adds no handling, and every method
            ' below uses the same pattern.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the service interface that NFSeTalledex builds for the municipality. It returns
    ''' Nothing when that interface is Nothing and MunicipioEstaHomologado also reports false.
    ''' Otherwise it returns whatever Municipio holds after that check.
    ''' </summary>
    Public Function CriarInterfaceMunicipio(ByVal Municipio As Fiscal.NFSe.CodigoMunicipioIBGE, Optional ByVal ambienteEmissaoNacional As Boolean = False) As NFSe.Interfaces.IServicoNFSe
        Try

            Dim objNFSeTalledex As New NFSe.NFSeTalledex(Municipio, ambienteEmissaoNacional)
            If objNFSeTalledex.Municipio Is Nothing Then
                If Not objNFSeTalledex.MunicipioEstaHomologado(Municipio) Then
                    Return Nothing
                End If
            End If

            Return objNFSeTalledex.Municipio
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the references recorded for the given note, with each referenced entry note's key,
    ''' series, type, model code and emitter data. The loaded entity is returned, not a recordset.
    ''' References whose entry note, model or emitter address is missing are dropped by the inner
    ''' joins.
    ''' </summary>
    Public Function ConsultarNotaFiscalReferenciada(ByVal EmpresaNF_nfr As Integer, ByVal NumNF_nfr As Integer) As NotaFiscalReferenciada
        Try
            Dim objNotaFiscalReferenciada As New NotaFiscalReferenciada
            With objNotaFiscalReferenciada

                .Query.AddResultColumn("EmpresaNF_nfr")
                .Query.AddResultColumn("NumNF_nfr")
                .Query.AddResultColumn("Num_nfr")
                .Query.AddResultColumn("EntSai_nfr")
                .Query.AddResultColumn("EmpresaNFRef_nfr")
                .Query.AddResultColumn("NumNFRef_nfr")
                .Query.AddResultColumn("ChaveNFe_nfe")
                .Query.AddResultColumn("Especie_nfe")
                .Query.AddResultColumn("DataEmis_nfe")
                .Query.AddResultColumn("Serie_nfe")
                .Query.AddResultColumn("NumNfAux_nfe")
                .Query.AddResultColumn("Tipo_nfe")
                ' Maps Tipo_nfe 0, 1 and 2 to labelled text. The CASE has no ELSE, so any other
                ' value gives null.
                .Query.AddResultExpression("CASE Tipo_nfe WHEN 0 THEN '0 - Estadual' WHEN 1 THEN '1 - Municipal' WHEN 2 THEN '2 - Mista' END", "Tipo_nfeDescricao")

                .Query.AddResultColumn("CodModelo_mnf")

                .Query.AddResultExpression("EnderecoEmitente.InscEstadual", "Emitente_InscrEst_NfEnd")
                .Query.AddResultExpression("EnderecoEmitente.TipoPes", "Emitente_TipoPes_NfEnd")
                .Query.AddResultExpression("EnderecoEmitente.CNPJ", "Emitente_CNPJ_NfEnd")
                .Query.AddResultExpression("EnderecoEmitente.CodIBGE", "Emitente_CodIBGE_NfEnd")

                .Joins.Add("NotasFiscaisEnt", JoinParameter.enumJoinType.InnerJoin)
                .Joins("NotasFiscaisEnt").EmpresaNFRef_nfr.JoinColumn = "Empresa_nfe"
                .Joins("NotasFiscaisEnt").NumNFRef_nfr.JoinColumn = "Num_nfe"

                .Joins.Add("ModeloNF", JoinParameter.enumJoinType.InnerJoin)
                ' ModeloNF is reached through the entry note's NumMnf_nfe, so NotasFiscaisEnt must
                ' be joined before this condition refers to it.
                .Joins("ModeloNF").AddJoinCondition(.Joins("NotasFiscaisEnt"), _NotasFiscaisEnt.Parameters.NumMnf_nfe, WhereParameter.Operand.Igual).JoinColumn = "Num_mnf"

                ' The entry-note address derived table is matched on the reference keys,
                ' EmpresaNFRef_nfr and NumNFRef_nfr, not on the referencing note.
                .Joins.Add(MontaEnderecoNFEntrada(GerNotaFiscalEntrada.TipoEnderecoEntrada.Emitente, -1, -1, -1), "EnderecoEmitente", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EnderecoEmitente").EmpresaNFRef_nfr.JoinColumn = "Empresa_nfee"
                .Joins("EnderecoEmitente").NumNFRef_nfr.JoinColumn = "NumNfe_nfee"

                .Where.EmpresaNF_nfr.Value = EmpresaNF_nfr
                .Where.NumNF_nfr.Value = NumNF_nfr

                .Query.Load("AND")
                Return objNotaFiscalReferenciada
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the authorization rows of the given note together with the name, CPF and type of the
    ''' linked person. Because the Pessoas join is an inner join, rows without a matching person are
    ''' left out.
    ''' </summary>
    Public Function ConsultarAutorizacaoXML(ByVal EmpresaNF_nfax As Integer, ByVal NumNF_nfax As Integer) As NotaFiscalAutorizacaoXML
        Try
            Dim objNotaFiscalAutorizacaoXML As New NotaFiscalAutorizacaoXML

            With objNotaFiscalAutorizacaoXML

                .Query.AddResultColumn("Num_nfax")
                .Query.AddResultColumn("EmpresaNF_nfax")
                .Query.AddResultColumn("NumNF_nfax")
                .Query.AddResultColumn("CodPes_nfax")
                .Query.AddResultColumn("UsrCad_nfax")
                .Query.AddResultColumn("DataCad_nfax")

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").CodPes_nfax.JoinColumn = "Cod_pes"

                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Cpf_pes")
                .Query.AddResultColumn("Tipo_pes")

                .Where.EmpresaNF_nfax.Value = EmpresaNF_nfax
                .Where.NumNF_nfax.Value = NumNF_nfax
                .Query.Load("AND")

                Return objNotaFiscalAutorizacaoXML

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Searches in reverse: it finds NotaFiscalServElet rows whose EmpresaNfSub_nfse and
    ''' NumNfSub_nfse equal the given note. It then returns each such row's own aux number, RPS and
    ''' series, joined from NotasFiscais, under the substitute aliases. If no row points at the
    ''' note, the recordset is empty.
    ''' </summary>
    Public Function BuscaNotaSubstituta(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As UAUADODB.Recordset

        Try
            Dim objNotaFiscalServElet As New NotaFiscalServElet

            With objNotaFiscalServElet

                .Query.AddResultColumn("NumNfAux_nf", "numNotaSubstituida")

                .Query.AddResultExpression("NotasFiscais.NumRPS_nf", "numRpsSubstituido")
                .Query.AddResultExpression("NotasFiscais.Serie_nf", "numSerieSubstituido")

                .Joins.Add("NotasFiscais", JoinParameter.enumJoinType.InnerJoin)
                .Joins("NotasFiscais").Empresa_nfse.JoinColumn = "Empresa_nf"
                .Joins("NotasFiscais").NumNf_nfse.JoinColumn = "Num_nf"

                ' The conditions are added by qualified column name and SQL type instead of the
                ' Where properties, and Load joins them with AND.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NotaFiscalServElet.EmpresaNfSub_nfse", SqlDbType.Int, WhereParameter.Operand.Igual, Empresa_nf)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NotaFiscalServElet.NumNfSub_nfse", SqlDbType.Int, WhereParameter.Operand.Igual, Num_nf)

                .Query.Load("AND")

                Return .DefaultView

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the CodigoCMC_efisc of the company's EmpFiscal row as text.
    ''' </summary>
    Public Function BuscaCMCEmpFiscal(ByVal Empresa_nf As Integer) As String

        Try

            Dim objEmpFiscal As New EmpFiscal

            With objEmpFiscal

                .Query.AddResultColumn("CodigoCMC_efisc", "codigoCMCEmpresa")
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "EmpFiscal.Empresa_efisc", SqlDbType.Int, WhereParameter.Operand.Igual, Empresa_nf)
                .Query.Load("AND") ' Carrega Instrucao Sql.
                ' Both branches return, so only the first row is read. No row, or a null value,
                ' gives an empty string.
                While Not .DefaultView.EOF
                    If IsDBNull(.DefaultView.Fields("codigoCMCEmpresa").Value) Then
                        Return ""
                    Else
                        Return CType(.DefaultView.Fields("codigoCMCEmpresa").Value, String)
                    End If
                End While
                Return ""
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Asks the municipality's service interface which columns to use when grouping a batch. When
    ''' NFSeTalledex finds no interface for the code, it returns a text of two single quotes rather
    ''' than an empty string.
    ''' </summary>
    Public Function BuscaColunaAgrupamentoLote(ByVal CodigoIBGE As Integer, Optional ByVal ambienteEmissaoNFSeNacional As Boolean = False) As String

        Try

            Dim nfse As New NFSe.NFSeTalledex(CodigoIBGE, ambienteEmissaoNFSeNacional)

            If nfse.Municipio IsNot Nothing Then
                Return nfse.Municipio.CamposEspecificosOrdemLote()
            End If

            Return "''"

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
