' Builds, without running it, one SQL statement that feeds a slip printout with slip, customer,
' address, company, bank and instant-payment data. Two query builders each put together one half:
' one starts from receipt rows and the other from proposal receipt rows. Each registers its
' computed columns, joins and GROUP BY list, then renders its text with GenerateSQL. The two texts
' are joined with UNION in a StringBuilder, and the union is wrapped as a derived table and
' sorted, either by a fixed column list or by the positions in an ordered key list. Both halves
' use the same key-list filter and the same address subquery object, and their column lists must
' stay in step.
Imports System.Text

Imports Talledex.UAU.DAL


Namespace Boletos
Partial Public Class GerBoleto
    Implements IDisposable

#Region "Métodos para DataSoucer Carta"

#Region "- Querys -"

    ''' <summary>
    ''' Builds and returns the SQL text for the slip printout without running it. One half reads
    ''' slips reached from receipt rows (RecebAuto), the other reads slips reached from sale
    ''' proposals (PropostaRecebAuto). The two halves are joined with UNION and then sorted.
    ''' chaveBancoNossoNumero must not be Nothing, because it is trimmed before any check.
    ''' </summary>
    Public Function ConsultarDadosBoletoSQL(ByVal chaveBancoNossoNumero As String, ByVal chaveBancoNossoNumeroOrdenado As String) As String
        ' Holds the final statement text. Each branch of the ordering choice at the end sets it
        ' before it is returned.
        Dim _query As String
        ' Builder for the receipt half. Every column, join and grouping below is registered on it
        ' before its text is generated and appended to the union.
        Dim _bll As New Global.Talledex.UAU.Repositorio.RecebAuto
        ' Kept apart from the second half's builder, so each half gets its own copy of the
        ' document mask expression.
        Dim _SelectCgcFormat As New StringBuilder
        Dim _SelectCgcFormat2 As New StringBuilder
        ' Reused by both halves. It is rebuilt from the same key list each time, so both halves
        ' embed identical function-call text.
        Dim _sqlBancoNumero As String = String.Empty
        ' Collects the first half's SQL, the UNION keyword and then the second half's SQL, in that
        ' order.
        Dim _joinBolHibr As New StringBuilder
        ' Builder for the proposal half, filled in the same column order as the first half so
        ' UNION lines the columns up by position.
        Dim _baixa As New Global.Talledex.UAU.Repositorio.PropostaRecebAuto
        Dim _rs As New UAUADODB.RecordsetClass


        ' Any failure while building, such as a Nothing key list at the Trim call, leaves the
        ' method through the rethrow below, and no partial text is returned.
        Try
            ' The CNPJ/CPF is formatted in SQL, so the report gets it ready to print. When
            ' TipoInsc_emp is 0 it uses the 11-digit mask, so "12345678901" becomes
            ' "123.456.789-01". Any other value uses the 14-digit mask, so "12345678000190"
            ' becomes "12.345.678/0001-90".
            _SelectCgcFormat.Append("CASE WHEN TipoInsc_emp = 0 THEN ")
            ' SUBSTRING is 1-based. Positions 1, 4, 7 and 10 take 3, 3, 3 and 2 characters,
            ' covering the 11 digits of a stored value with no punctuation.
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,1,3) + '.' + ")
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,4,3) + '.' + ")
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,7,3) + '-' + ")
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,10,2) ")
            _SelectCgcFormat.Append("ELSE ")
            ' Here positions 1, 3, 6, 9 and 13 take 2, 3, 3, 4 and 2 characters, covering 14
            ' digits.
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,1,2) + '.' + ")
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,3,3) + '.' + ")
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,6,3) + '/' + ")
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,9,4) + '-' + ")
            _SelectCgcFormat.Append("SUBSTRING(CGC_emp,13,2) ")
            _SelectCgcFormat.Append("END ")

            ' The report reads the formatted value under CGCForm_emp. CGC_emp and TipoInsc_emp are
            ' read inside the expression, which is why both are listed in the GROUP BY below.
            _bll.Query.AddResultExpression(_SelectCgcFormat.ToString(), "CGCForm_emp")
            ' These columns are aggregated, not grouped, so a slip reached from several receipt
            ' rows still comes out as one row, carrying the smallest value.
            _bll.Query.AddResultExpression("MIN(ObraPrc_Rea)", "ObraPrc_Rea")
            ' MIN gives a single value per group even when the slip's receipt rows differ in these
            ' columns.
            _bll.Query.AddResultExpression("MIN(NumVendPrc_Rea)", "NumVendPrc_Rea")

            'Tabelas de Vendas PROPRIO/INCORPORACAO

            'Boletos
            _bll.Query.AddResultColumn("DataVenc_bol", "DataVenc")

            ' The slip is matched on both parts of its key, number and bank. Later joins look this
            ' entry up by name, so it must be added before them.
            _bll.Joins.Add("Boleto", 1)
            _bll.Joins("Boleto").SeuNum_Rea.JoinColumn = "SeuNum_Bol"
            _bll.Joins("Boleto").Banco_Rea.JoinColumn = "Banco_Bol"

            ' The order of these columns fixes their positions in the UNION. The second half
            ' repeats the same list in the same order, so a column added or moved here must be
            ' added or moved there at the same spot.
            _bll.Joins("Boleto").AddResultColumn("SeuNum_Bol")
            _bll.Joins("Boleto").AddResultColumn("Banco_Bol")
            _bll.Joins("Boleto").AddResultColumn("DataEmis_Bol")
            _bll.Joins("Boleto").AddResultColumn("DataGera_Bol")
            _bll.Joins("Boleto").AddResultColumn("NumArq_Bol")
            _bll.Joins("Boleto").AddResultColumn("LocalPgto_Bol")
            _bll.Joins("Boleto").AddResultColumn("NumDoc_Bol")
            _bll.Joins("Boleto").AddResultColumn("Aceite_Bol")
            _bll.Joins("Boleto").AddResultColumn("Especie_Bol")
            _bll.Joins("Boleto").AddResultColumn("Carteira_Bol")
            _bll.Joins("Boleto").AddResultColumn("EspecieDoc_Bol")
            _bll.Joins("Boleto").AddResultColumn("AgCodCed_Bol")
            _bll.Joins("Boleto").AddResultColumn("NossoNum_Bol")
            _bll.Joins("Boleto").AddResultColumn("ValDesconto_Bol")
            _bll.Joins("Boleto").AddResultColumn("ValDeducao_Bol")
            _bll.Joins("Boleto").AddResultColumn("ValMoraMulta_Bol")
            _bll.Joins("Boleto").AddResultColumn("ValAcrescimo_Bol")
            _bll.Joins("Boleto").AddResultColumn("ValCobrado_Bol")
            _bll.Joins("Boleto").AddResultColumn("ValDoc_Bol")
            _bll.Joins("Boleto").AddResultColumn("Instrucao_Bol")
            _bll.Joins("Boleto").AddResultColumn("CampoLivre_Bol")
            _bll.Joins("Boleto").AddResultColumn("DataCorrecao_Bol")
            _bll.Joins("Boleto").AddResultColumn("UsoBanco_Bol")
            _bll.Joins("Boleto").AddResultColumn("ClienteVen_Bol")
            _bll.Joins("Boleto").AddResultColumn("DataVenc_bol")
            _bll.Joins("Boleto").AddResultColumn("ValDiaAtraso_Bol")
            _bll.Joins("Boleto").AddResultColumn("ValMultaAtraso_Bol")
            _bll.Joins("Boleto").AddResultColumn("BoletoParcial_bol")
            _bll.Joins("Boleto").AddResultColumn("InstrucaoImp_bol")
            _bll.Joins("Boleto").AddResultColumn("LinhaDigitavel_Bol")
            _bll.Joins("Boleto").AddResultColumn("CedenteRemessa_bol")
            _bll.Joins("Boleto").AddResultColumn("Ididc_bol")
            _bll.Joins("Boleto").AddResultColumn("BoletoBase64_bol")
            _bll.Joins("Boleto").AddResultColumn("CodigoDeBarras_Bol")

            'Cliente
            _bll.Joins.Add("Pessoas", 1)
            ' The customer comes from the slip's ClienteVen_Bol, not from the receipt row.
            _bll.Joins("Pessoas").AddJoinCondition(_bll.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.ClienteVen_Bol, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

            'nome/cpf
            _bll.Joins("Pessoas").AddResultColumn("Nome_pes")
            ' Each customer column selected here is also listed in the GROUP BY. Without that
            ' entry, the statement would fail on a non-aggregated column.
            _bll.Joins("Pessoas").AddResultColumn("Tipo_pes")


            ' Cpf_pes and Email_pes come out ungrouped by any formatting, exactly as stored.
            _bll.Joins("Pessoas").AddResultColumn("Cpf_pes")
            _bll.Joins("Pessoas").AddResultColumn("Email_pes")

            ' UseParameter = False writes the value 1 into the SQL text. That text is then
            ' embedded as a joined subquery, which has no place to bind parameters.
            Dim endereco As New Global.Talledex.UAU.Repositorio.PesEndereco()
            ' The same PesEndereco object is used again for the second half, so this filter
            ' decides the address rows for both halves.
            endereco.Where.Tipo_pend.UseParameter = False
            ' Only address rows whose Tipo_pend equals 1 are offered to the join.
            endereco.Where.Tipo_pend.Value = 1
            _bll.Joins.Add( _
                                endereco.Query.GenerateSQL("AND"), "PesEndereco", 2, True)
            ' The address is tied to the customer through Cod_pes, so it follows the customer on
            ' the slip.
            _bll.Joins("PesEndereco").AddJoinCondition(_bll.Joins("Pessoas"), Global.Talledex.UAU.Repositorio._Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"
            ' The address columns are grouped, so a customer with two different type-1 addresses
            ' gives two rows for the same slip, one per address.
            _bll.Joins("PesEndereco").AddResultColumn("Endereco_pend")
            _bll.Joins("PesEndereco").AddResultColumn("ComplEndereco_pend")
            _bll.Joins("PesEndereco").AddResultColumn("NumEnd_pend")
            _bll.Joins("PesEndereco").AddResultColumn("Bairro_pend")
            _bll.Joins("PesEndereco").AddResultColumn("Cidade_pend")
            _bll.Joins("PesEndereco").AddResultColumn("UF_pend")
            _bll.Joins("PesEndereco").AddResultColumn("CEP_pend")

            'Empresa
            _bll.Joins.Add("Empresas", 1)
            ' The company is looked up from the receipt row's Empresa_rea matched to Codigo_emp.
            _bll.Joins("Empresas").Empresa_rea.JoinColumn = "Codigo_emp"
            _bll.Joins("Empresas").AddResultColumn("Codigo_emp")
            _bll.Joins("Empresas").AddResultColumn("Desc_emp")
            _bll.Joins("Empresas").AddResultColumn("Endereco_emp")
            _bll.Joins("Empresas").AddResultColumn("Setor_emp")
            _bll.Joins("Empresas").AddResultColumn("Cidade_emp")
            _bll.Joins("Empresas").AddResultColumn("UF_emp")
            _bll.Joins("Empresas").AddResultColumn("CEP_emp")
            _bll.Joins("Empresas").AddResultColumn("NumEnd_emp")


            'Banco
            _bll.Joins.Add("Bancos", 1)
            ' The bank's check digit is found by matching the receipt row's Banco_Rea to
            ' Numero_banco.
            _bll.Joins("Bancos").Banco_Rea.JoinColumn = "Numero_banco"
            _bll.Joins("Bancos").AddResultColumn("Digito_banco")

            'Banco e Número 
            _sqlBancoNumero = "SELECT * FROM fn_ListBancoSeuNumero('" & chaveBancoNossoNumero.Trim().Replace("'", "''") & "',',')"
            ' Joining on this function's rows limits the result to the listed bank and number
            ' pairs. Both Banco and SeuNumero must match.
            _bll.Joins.Add(_sqlBancoNumero, "BancosSeuNumero", 1, True)
            ' Banco and SeuNumero are the output columns of the key-list function. Quotes in the
            ' key list were doubled when the call text was built, so a key such as 34'1 reaches
            ' the function inside the literal as 34''1.
            _bll.Joins("BancosSeuNumero").AddJoinCondition(_bll.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco"
            _bll.Joins("BancosSeuNumero").AddJoinCondition(_bll.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNumero"

            ' The instant-payment text is looked up by the same bank and number pair as the slip.
            _bll.Joins.Add("BoletoHibrido", 2)
            ' This entry uses join kind 2, like the address subquery, while the other joins use
            ' kind 1.
            _bll.Joins("BoletoHibrido").AddJoinCondition(_bll.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_bhc"
            _bll.Joins("BoletoHibrido").AddJoinCondition(_bll.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNum_bhc"
            _bll.Joins("BoletoHibrido").AddResultColumn("PixCopiaCola_bhc")
            _bll.Joins("BoletoHibrido").AddResultColumn("SeuNum_bhc")

            'GroupBy
            _bll.Query.AddGroupBy("SeuNum_Bol")
            ' SQL Server rejects a selected column that is neither aggregated nor grouped. So
            ' every column added with AddResultColumn in this half needs a matching entry in this
            ' list, and ObraPrc_Rea and NumVendPrc_Rea stay out of it because MIN aggregates them.
            _bll.Query.AddGroupBy("Banco_Bol")
            _bll.Query.AddGroupBy("DataEmis_Bol")
            _bll.Query.AddGroupBy("DataGera_Bol")
            _bll.Query.AddGroupBy("NumArq_Bol")
            _bll.Query.AddGroupBy("LocalPgto_Bol")
            _bll.Query.AddGroupBy("NumDoc_Bol")
            _bll.Query.AddGroupBy("Aceite_Bol")
            _bll.Query.AddGroupBy("Especie_Bol")
            _bll.Query.AddGroupBy("Carteira_Bol")
            _bll.Query.AddGroupBy("EspecieDoc_Bol")
            _bll.Query.AddGroupBy("AgCodCed_Bol")
            _bll.Query.AddGroupBy("NossoNum_Bol")
            _bll.Query.AddGroupBy("ValDesconto_Bol")
            _bll.Query.AddGroupBy("ValDeducao_Bol")
            _bll.Query.AddGroupBy("ValMoraMulta_Bol")
            _bll.Query.AddGroupBy("ValAcrescimo_Bol")
            _bll.Query.AddGroupBy("ValCobrado_Bol")
            _bll.Query.AddGroupBy("ValDoc_Bol")
            _bll.Query.AddGroupBy("Instrucao_Bol")
            _bll.Query.AddGroupBy("LinhaDigitavel_Bol")
            _bll.Query.AddGroupBy("CedenteRemessa_bol")
            _bll.Query.AddGroupBy("CampoLivre_Bol")
            _bll.Query.AddGroupBy("DataCorrecao_Bol")
            _bll.Query.AddGroupBy("UsoBanco_Bol")
            _bll.Query.AddGroupBy("ClienteVen_Bol")
            _bll.Query.AddGroupBy("DataVenc_bol")
            _bll.Query.AddGroupBy("ValDiaAtraso_Bol")
            _bll.Query.AddGroupBy("ValMultaAtraso_Bol")
            _bll.Query.AddGroupBy("BoletoParcial_bol")

            ' The company's code and name are grouped with the company address columns listed
            ' further down.
            _bll.Query.AddGroupBy("Codigo_emp")
            _bll.Query.AddGroupBy("Desc_emp")

            ' Cod_pes is grouped even though it is not selected. This keeps two customers who
            ' share a name in separate rows.
            _bll.Query.AddGroupBy("Cod_pes")
            _bll.Query.AddGroupBy("Nome_pes")

            _bll.Query.AddGroupBy("Endereco_pend")
            _bll.Query.AddGroupBy("ComplEndereco_pend")
            _bll.Query.AddGroupBy("NumEnd_pend")
            _bll.Query.AddGroupBy("Bairro_pend")
            _bll.Query.AddGroupBy("Cidade_pend")
            _bll.Query.AddGroupBy("Tipo_pes")
            _bll.Query.AddGroupBy("UF_pend")
            _bll.Query.AddGroupBy("CEP_pend")
            _bll.Query.AddGroupBy("Cpf_pes")
            _bll.Query.AddGroupBy("Email_pes")

            _bll.Query.AddGroupBy("Digito_banco")
            ' Grouping the raw document and its type lets the CASE mask above read them without
            ' aggregation.
            _bll.Query.AddGroupBy("CGC_emp")
            _bll.Query.AddGroupBy("TipoInsc_emp")
            _bll.Query.AddGroupBy("Endereco_emp")
            _bll.Query.AddGroupBy("Setor_emp")
            _bll.Query.AddGroupBy("Cidade_emp")
            _bll.Query.AddGroupBy("UF_emp")
            _bll.Query.AddGroupBy("CEP_emp")
            _bll.Query.AddGroupBy("NumEnd_emp")
            _bll.Query.AddGroupBy("InstrucaoImp_bol")
            _bll.Query.AddGroupBy("Ididc_bol")
            _bll.Query.AddGroupBy("BoletoBase64_bol")
            _bll.Query.AddGroupBy("CodigoDeBarras_Bol")
            ' The instant-payment text and its number are grouped too, so each distinct
            ' PixCopiaCola_bhc for a slip becomes its own row.
            _bll.Query.AddGroupBy("PixCopiaCola_bhc")
            _bll.Query.AddGroupBy("SeuNum_bhc")

            ' UNION matches columns by position, so both halves must list the same number of
            ' columns in the same order. The first half's aliases name the combined columns, so
            ' proposal rows also appear under ObraPrc_Rea and NumVendPrc_Rea. UNION rather than
            ' UNION ALL drops a row that comes out identical from both halves.
            _joinBolHibr.AppendLine(_bll.Query.GenerateSQL("AND") & vbCrLf & " UNION " & vbCrLf)

            'Tabela de Baixas/Propostas

            _SelectCgcFormat2.Append("CASE WHEN TipoInsc_emp = 0 THEN ")
            ' This builds the same text as the first mask. The two must stay identical so
            ' CGCForm_emp means the same thing in both halves.
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,1,3) + '.' + ")
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,4,3) + '.' + ")
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,7,3) + '-' + ")
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,10,2) ")
            _SelectCgcFormat2.Append("ELSE ")
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,1,2) + '.' + ")
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,3,3) + '.' + ")
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,6,3) + '/' + ")
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,9,4) + '-' + ")
            _SelectCgcFormat2.Append("SUBSTRING(CGC_emp,13,2) ")
            _SelectCgcFormat2.Append("END ")

            ' This is the same document mask as the first half, kept in a separate builder so the
            ' first half's text is left as it is.
            _baixa.Query.AddResultExpression(_SelectCgcFormat2.ToString(), "CGCForm_emp")
            ' Obra_pven and NumProp_rea take the positions of ObraPrc_Rea and NumVendPrc_Rea from
            ' the first half. Their order here must stay aligned with those.
            _baixa.Query.AddResultExpression("MIN(Obra_pven)", "Obra_pven")
            _baixa.Query.AddResultExpression("MIN(NumProp_rea)", "NumProp_rea")


            'Boletos
            _baixa.Query.AddResultColumn("DataVenc_bol", "DataVenc")

            ' Proposal rows reach the company through PropostaVenda, matched on the proposal
            ' number.
            _baixa.Joins.Add("PropostaVenda", 1)
            ' PropostaVenda must be added before the Empresas join, which looks it up by name to
            ' read Empresa_pven.
            _baixa.Joins("PropostaVenda").NumProp_rea.JoinColumn = "NumProp_pven"


            ' As in the first half, the slip is matched on both the number and the bank, here
            ' taken from the proposal receipt row.
            _baixa.Joins.Add("Boleto", 1)
            _baixa.Joins("Boleto").SeuNum_rea.JoinColumn = "SeuNum_Bol"
            _baixa.Joins("Boleto").Banco_rea.JoinColumn = "Banco_Bol"

            ' Same columns in the same order as the first half's slip list, which keeps every
            ' UNION position aligned.
            _baixa.Joins("Boleto").AddResultColumn("SeuNum_Bol")
            _baixa.Joins("Boleto").AddResultColumn("Banco_Bol")
            _baixa.Joins("Boleto").AddResultColumn("DataEmis_Bol")
            _baixa.Joins("Boleto").AddResultColumn("DataGera_Bol")
            _baixa.Joins("Boleto").AddResultColumn("NumArq_Bol")
            _baixa.Joins("Boleto").AddResultColumn("LocalPgto_Bol")
            _baixa.Joins("Boleto").AddResultColumn("NumDoc_Bol")
            _baixa.Joins("Boleto").AddResultColumn("Aceite_Bol")
            _baixa.Joins("Boleto").AddResultColumn("Especie_Bol")
            _baixa.Joins("Boleto").AddResultColumn("Carteira_Bol")
            _baixa.Joins("Boleto").AddResultColumn("EspecieDoc_Bol")
            _baixa.Joins("Boleto").AddResultColumn("AgCodCed_Bol")
            _baixa.Joins("Boleto").AddResultColumn("NossoNum_Bol")
            _baixa.Joins("Boleto").AddResultColumn("ValDesconto_Bol")
            _baixa.Joins("Boleto").AddResultColumn("ValDeducao_Bol")
            _baixa.Joins("Boleto").AddResultColumn("ValMoraMulta_Bol")
            _baixa.Joins("Boleto").AddResultColumn("ValAcrescimo_Bol")
            _baixa.Joins("Boleto").AddResultColumn("ValCobrado_Bol")
            _baixa.Joins("Boleto").AddResultColumn("ValDoc_Bol")
            _baixa.Joins("Boleto").AddResultColumn("Instrucao_Bol")
            _baixa.Joins("Boleto").AddResultColumn("CampoLivre_Bol")
            _baixa.Joins("Boleto").AddResultColumn("DataCorrecao_Bol")
            _baixa.Joins("Boleto").AddResultColumn("UsoBanco_Bol")
            _baixa.Joins("Boleto").AddResultColumn("ClienteVen_Bol")
            _baixa.Joins("Boleto").AddResultColumn("DataVenc_bol")
            _baixa.Joins("Boleto").AddResultColumn("ValDiaAtraso_Bol")
            _baixa.Joins("Boleto").AddResultColumn("ValMultaAtraso_Bol")
            _baixa.Joins("Boleto").AddResultColumn("BoletoParcial_bol")
            _baixa.Joins("Boleto").AddResultColumn("InstrucaoImp_bol")
            _baixa.Joins("Boleto").AddResultColumn("LinhaDigitavel_Bol")
            _baixa.Joins("Boleto").AddResultColumn("CedenteRemessa_bol")
            _baixa.Joins("Boleto").AddResultColumn("Ididc_bol")
            _baixa.Joins("Boleto").AddResultColumn("BoletoBase64_bol")
            _baixa.Joins("Boleto").AddResultColumn("CodigoDeBarras_Bol")

            'Cliente
            _baixa.Joins.Add("Pessoas", 1)
            ' The customer again comes from the slip's ClienteVen_Bol, so a slip shows the same
            ' customer in both halves.
            _baixa.Joins("Pessoas").AddJoinCondition(_baixa.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.ClienteVen_Bol, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

            'nome/cpf
            _baixa.Joins("Pessoas").AddResultColumn("Nome_pes")
            ' Customer columns follow the same order as the first half, between the slip columns
            ' and the address columns.
            _baixa.Joins("Pessoas").AddResultColumn("Tipo_pes")
            _baixa.Joins("Pessoas").AddResultColumn("Cpf_pes")
            _baixa.Joins("Pessoas").AddResultColumn("Email_pes")

            'endereco


            endereco.Where.Tipo_pend.UseParameter = False
            ' This sets the same filter again on the shared object, so the second GenerateSQL call
            ' yields the same subquery text as the first.
            endereco.Where.Tipo_pend.Value = 1
            ' The subquery text is generated afresh here and embedded as a joined derived table
            ' under the same alias as in the first half.
            _baixa.Joins.Add(endereco.Query.GenerateSQL("AND"), "PesEndereco", 2, True)
            _baixa.Joins("PesEndereco").AddJoinCondition(_baixa.Joins("Pessoas"), Global.Talledex.UAU.Repositorio._Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"
            _baixa.Joins("PesEndereco").AddResultColumn("Endereco_pend")
            _baixa.Joins("PesEndereco").AddResultColumn("ComplEndereco_pend")
            _baixa.Joins("PesEndereco").AddResultColumn("NumEnd_pend")
            _baixa.Joins("PesEndereco").AddResultColumn("Bairro_pend")
            _baixa.Joins("PesEndereco").AddResultColumn("Cidade_pend")
            _baixa.Joins("PesEndereco").AddResultColumn("UF_pend")
            _baixa.Joins("PesEndereco").AddResultColumn("CEP_pend")


            'Empresa
            _baixa.Joins.Add("Empresas", 1)
            ' In this half the company comes from the proposal's Empresa_pven, unlike the first
            ' half, which joins on the receipt's Empresa_rea.
            _baixa.Joins("Empresas").AddJoinCondition(_baixa.Joins("PropostaVenda"), Global.Talledex.UAU.Repositorio._PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"
            ' Company columns are listed in the same order as the first half, though the join that
            ' finds the company differs.
            _baixa.Joins("Empresas").AddResultColumn("Codigo_emp")
            _baixa.Joins("Empresas").AddResultColumn("Desc_emp")
            _baixa.Joins("Empresas").AddResultColumn("Endereco_emp")
            _baixa.Joins("Empresas").AddResultColumn("Setor_emp")
            _baixa.Joins("Empresas").AddResultColumn("Cidade_emp")
            _baixa.Joins("Empresas").AddResultColumn("UF_emp")
            _baixa.Joins("Empresas").AddResultColumn("CEP_emp")
            _baixa.Joins("Empresas").AddResultColumn("NumEnd_emp")


            'Banco
            _baixa.Joins.Add("Bancos", 1)
            ' The bank digit is found from this half's Banco_rea matched to Numero_banco.
            _baixa.Joins("Bancos").Banco_rea.JoinColumn = "Numero_banco"
            _baixa.Joins("Bancos").AddResultColumn("Digito_banco")

            'Banco e Número 
            _sqlBancoNumero = "SELECT * FROM fn_ListBancoSeuNumero('" & chaveBancoNossoNumero.Trim().Replace("'", "''") & "',',')"
            ' The same key list filters this half, so both halves cover the same set of slips.
            _baixa.Joins.Add(_sqlBancoNumero, "BancosSeuNumero", 1, True)
            ' The same two-part match as the first half, so a slip appears in this half only if
            ' its bank and number pair is in the key list.
            _baixa.Joins("BancosSeuNumero").AddJoinCondition(_baixa.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco"
            _baixa.Joins("BancosSeuNumero").AddJoinCondition(_baixa.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNumero"

            ' The instant-payment text is looked up the same way as in the first half, by bank and
            ' number.
            _baixa.Joins.Add("BoletoHibrido", 2)
            _baixa.Joins("BoletoHibrido").AddJoinCondition(_baixa.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_bhc"
            _baixa.Joins("BoletoHibrido").AddJoinCondition(_baixa.Joins("Boleto"), Global.Talledex.UAU.Repositorio._Boleto.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNum_bhc"
            _baixa.Joins("BoletoHibrido").AddResultColumn("PixCopiaCola_bhc")
            _baixa.Joins("BoletoHibrido").AddResultColumn("SeuNum_bhc")


            'GroupBy
            _baixa.Query.AddGroupBy("SeuNum_Bol")
            ' This half needs its own complete GROUP BY, matching every column it selects. It
            ' repeats the first half's list exactly.
            _baixa.Query.AddGroupBy("Banco_Bol")
            _baixa.Query.AddGroupBy("DataEmis_Bol")
            _baixa.Query.AddGroupBy("DataGera_Bol")
            _baixa.Query.AddGroupBy("NumArq_Bol")
            _baixa.Query.AddGroupBy("LocalPgto_Bol")
            _baixa.Query.AddGroupBy("NumDoc_Bol")
            _baixa.Query.AddGroupBy("Aceite_Bol")
            _baixa.Query.AddGroupBy("Especie_Bol")
            _baixa.Query.AddGroupBy("Carteira_Bol")
            _baixa.Query.AddGroupBy("EspecieDoc_Bol")
            _baixa.Query.AddGroupBy("AgCodCed_Bol")
            _baixa.Query.AddGroupBy("NossoNum_Bol")
            _baixa.Query.AddGroupBy("ValDesconto_Bol")
            _baixa.Query.AddGroupBy("ValDeducao_Bol")
            _baixa.Query.AddGroupBy("ValMoraMulta_Bol")
            _baixa.Query.AddGroupBy("ValAcrescimo_Bol")
            _baixa.Query.AddGroupBy("ValCobrado_Bol")
            _baixa.Query.AddGroupBy("ValDoc_Bol")
            _baixa.Query.AddGroupBy("Instrucao_Bol")
            _baixa.Query.AddGroupBy("LinhaDigitavel_Bol")
            _baixa.Query.AddGroupBy("CedenteRemessa_bol")
            _baixa.Query.AddGroupBy("CampoLivre_Bol")
            _baixa.Query.AddGroupBy("DataCorrecao_Bol")
            _baixa.Query.AddGroupBy("UsoBanco_Bol")
            _baixa.Query.AddGroupBy("ClienteVen_Bol")
            _baixa.Query.AddGroupBy("DataVenc_bol")
            _baixa.Query.AddGroupBy("ValDiaAtraso_Bol")
            _baixa.Query.AddGroupBy("ValMultaAtraso_Bol")
            _baixa.Query.AddGroupBy("BoletoParcial_bol")

            _baixa.Query.AddGroupBy("Codigo_emp")
            _baixa.Query.AddGroupBy("Desc_emp")

            _baixa.Query.AddGroupBy("Cod_pes")
            _baixa.Query.AddGroupBy("Nome_pes")

            _baixa.Query.AddGroupBy("Endereco_pend")
            _baixa.Query.AddGroupBy("ComplEndereco_pend")
            _baixa.Query.AddGroupBy("NumEnd_pend")
            _baixa.Query.AddGroupBy("Bairro_pend")
            _baixa.Query.AddGroupBy("Cidade_pend")
            _baixa.Query.AddGroupBy("Tipo_pes")
            _baixa.Query.AddGroupBy("UF_pend")
            _baixa.Query.AddGroupBy("CEP_pend")
            _baixa.Query.AddGroupBy("Cpf_pes")
            _baixa.Query.AddGroupBy("Email_pes")

            _baixa.Query.AddGroupBy("Digito_banco")
            _baixa.Query.AddGroupBy("CGC_emp")
            _baixa.Query.AddGroupBy("TipoInsc_emp")
            _baixa.Query.AddGroupBy("Endereco_emp")
            _baixa.Query.AddGroupBy("Setor_emp")
            _baixa.Query.AddGroupBy("Cidade_emp")
            _baixa.Query.AddGroupBy("UF_emp")
            _baixa.Query.AddGroupBy("CEP_emp")
            _baixa.Query.AddGroupBy("NumEnd_emp")
            _baixa.Query.AddGroupBy("InstrucaoImp_bol")
            _baixa.Query.AddGroupBy("Ididc_bol")
            _baixa.Query.AddGroupBy("BoletoBase64_bol")
            _baixa.Query.AddGroupBy("CodigoDeBarras_Bol")
            _baixa.Query.AddGroupBy("PixCopiaCola_bhc")
            _baixa.Query.AddGroupBy("SeuNum_bhc")

            ' No UNION follows this text. The union ends with the second half.
            _joinBolHibr.AppendLine(_baixa.Query.GenerateSQL("AND"))

            'Inserir Ordem
            If (String.IsNullOrWhiteSpace(chaveBancoNossoNumeroOrdenado) OrElse chaveBancoNossoNumero.Length >= chaveBancoNossoNumeroOrdenado.Length) Then
                ' The union is wrapped as TAB so a single ORDER BY sorts the rows from both halves
                ' together.
                _query = "SELECT * FROM(" & _joinBolHibr.ToString() & ") As TAB " &
                                "ORDER BY [Nome_pes] ASC, " &
                                "[DataVenc_bol] ASC, " &
                                "[Codigo_emp] Asc," &
                                "[ObraPrc_Rea] ASC," &
                                "[NumVendPrc_Rea] Asc, " &
                                "[Banco_Bol] ASC"

                ' This branch runs when the ordered list is Nothing, empty or whitespace, or is no
                ' longer than the plain key list. OrElse skips Length when the list is Nothing.
                ' For example, a plain list "341,10" (6 characters) with an ordered list
                ' "341,10,1" (8 characters) goes to the other branch, while an ordered list of 6
                ' characters or fewer stays here. Rows sort by customer name first, then due date,
                ' company, the two MIN columns and finally bank.
                Return _query

            Else
                ' The inner join keeps only slips whose Banco_Bol and SeuNum_Bol appear in the
                ' ordered list, and sorts them by that list's Numero. A slip missing from this
                ' list is dropped, even if the first key list matched it. The key list is not
                ' trimmed here.
                _query = String.Format(vbCrLf & "SELECT * FROM ({0}) As TAB " & vbCrLf &
                                      "INNER JOIN fn_ListEmpObrNum('{1}',',') AS BcoNumOrd" & vbCrLf &
                                      "   ON  BcoNumOrd.Empresa = TAB.Banco_Bol " & vbCrLf &
                                      "   AND BcoNumOrd.Obra    = TAB.SeuNum_Bol" & vbCrLf &
                                      "ORDER BY BcoNumOrd.Numero ",
                                      _joinBolHibr.ToString(),
                                      chaveBancoNossoNumeroOrdenado.Replace("'", "''"))
            End If


            ' Reached only from the ordered branch, since the default branch returns early.
            ' Because of SELECT * on the join, the rows also carry the columns of
            ' fn_ListEmpObrNum, with Empresa matched to Banco_Bol and Obra to SeuNum_Bol.
            Return _query

        Catch ex As Exception

            ' Throw without an argument rethrows with the original stack trace intact.
            Throw

        End Try

    End Function

#End Region

#End Region

End Class
End Namespace
