' Reads boleto data from the database and formats boleto values for GerBoleto. The largest method
' builds one query that merges pending proposal boletos with confirmed ones for remittance-file
' generation. Smaller queries list the fixed remittance tags, read a boleto's origin, test whether
' a sale has a boleto fee and find the latest dated parcel with its anticipation values.
' MontaMensagemAntecipacaoTestar wraps one sale in a list, passes it to
' ConsultaUltimaParcelaReajustada and copies four of the returned columns into ByRef strings.
' Three private string helpers compute a mod-10 check digit, cut the text after a hyphen and lay
' out a digit line in printed groups.
Option Explicit On

Imports System.Linq
Imports System.Text
Imports System.Web
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Utils = Talledex.UAU.Interfaces.Infra.Utils

Namespace Boletos
Partial Public Class GerBoleto

    ''' <summary>
    ''' Returns proposal boletos for a remittance file as one recordset. The first branch reads
    ''' PropostaRecebAuto with Boleto, and the second reads PropostaRecebAutoConfirmado with
    ''' BoletoConfirmado. Each WHERE argument is spliced verbatim inside its own branch, so it must
    ''' be a complete, non-empty SQL predicate written against that branch's table names. An empty
    ''' string leaves "WHERE )" and the query fails. Column names in the result are those of the
    ''' first branch.
    ''' </summary>
    Public Function BoletosPropostaParaEnvioArquivo(strWhereBoletos As String, strWhereBoletosConf As String) As Recordset
        Dim strSql As New StringBuilder

        Dim rvtApoio As Recordset = Nothing
        Dim rvtApoioAux As Recordset = Nothing
        ' Used only as the object that executes the finished SQL text.
        Dim propostaRecebAuto As New PropostaRecebAuto
        Try
            strSql.Append(" SELECT * FROM (SELECT")
            ' Both branches must list the same number of columns in the same order, because UNION
            ' pairs columns by position. Adding or moving a column here needs the same change in
            ' the second SELECT and in both GROUP BY lists. When Data_ppar is null, the boleto due
            ' date fills Data_Prc.
            strSql.Append("	PropostaVenda.Obra_pven   AS Obra_prc, PropostaVenda.NumProp_pven AS NumVend_prc, PropostaRecebAuto.NumParcPpar_Rea AS NumParc_prc, COALESCE(PropostaParcela.Data_ppar, Boleto.DataVenc_Bol) AS Data_Prc ")
            strSql.Append("  , Boleto.DataVenc_Bol AS DataPror_Prc, PropostaRecebAuto.ValorPar_Rea  AS Valor_Prc, PropostaVenda.Empresa_pven   AS Empresa_Prc, PropostaRecebAuto.Status_Rea    AS Status_Prc ")
            strSql.Append("  , PropostaRecebAuto.TipoPpar_Rea   AS Tipo_Prc, COALESCE(PropostaParcela.Origem_ppar, PropostaRecebAuto.NumParcGerPpar_Rea) AS Origem_Prc, COALESCE(PropostaParcela.TotParc_ppar, PropostaRecebAuto.NumParcPpar_Rea) AS TotParc_Prc ")
            strSql.Append("  , PropostaRecebAuto.NumParcGerPpar_Rea AS NumParcGer_Prc, 0 AS OrigemCusta_Prc, Boleto.NumPcb_bol AS NumPcb_prc, NULL AS Obs_prc ")
            strSql.Append("  , Boleto.ClienteVen_Bol AS Cliente_CVen ")
            ' The literal 'E', the zeros and the NULL columns fill columns this source has no
            ' value for. multa_Ven is the proposal's stored fine divided by 100, and a null fine
            ' is read as 0.
            strSql.Append("  , 'E' AS IntExt_Ven, COALESCE((PropostaVenda.multa_pven/100), 0)  AS multa_Ven, COALESCE(PropostaVenda.Juros_pven, 0) AS Juros_Ven ")
            strSql.Append("  , NULL As Empresa_vvc, NULL As Obra_vvc, NULL As NumVend_vvc ")
            strSql.Append("  , Boleto.SeuNum_Bol, Boleto.Banco_Bol, Boleto.ContaBanco_Bol, Boleto.AgCodCed_Bol ")
            strSql.Append("  , Boleto.DataVenc_Bol, Boleto.Instrucao_Bol, Boleto.ValDiaAtraso_Bol ")
            strSql.Append("  , Boleto.ValDoc_Bol, Boleto.ValMultaAtraso_Bol, Boleto.DataEmis_Bol, Boleto.NossoNum_Bol, Boleto.DataGera_Bol ")
            strSql.Append("  , Boleto.Convenio_bol, Boleto.Agencia_bol, Boleto.TipoInsc_bol, Boleto.CGC_bol, Boleto.EnviaPorEmail_bol ")
            strSql.Append("  , PropostaVenda.Empresa_pven AS Empresa_rea, PropostaRecebAuto.NumParcGerPpar_rea As NumParcGerPrc_Rea, PropostaRecebAuto.NumParcPpar_rea As NumParcPrc_Rea ")
            strSql.Append("  , PropostaRecebAuto.Agrupado_Rea, PropostaRecebAuto.ValDescontoCondicional_Rea, PropostaRecebAuto.DataLimiteDescCond_Rea ")
            strSql.Append("  , CobrancaCarteira.ImprimeBol_Cbc, CobrancaCarteira.StatusArquivo_Cbc, CobrancaCarteira.StatusImpres_Cbc ")
            strSql.Append("  , ParametroCobranca.Num_Pcb, ParametroCobranca.NumeroBanco_Pcb, ParametroCobranca.ContaBanco_Pcb ")
            strSql.Append("  , ParametroCobranca.CarteiraCbc_Pcb, ParametroCobranca.GeraArqAux_Pcb, ParametroCobranca.NumMensMbl_Pcb, ParametroCobranca.Config01_Pcb ")
            strSql.Append("  , PesEndereco.NumEnd_pend, PesEndereco.CEP_pend, PesEndereco.Bairro_pend, PesEndereco.Cidade_pend, PesEndereco.UF_pend ")
            strSql.Append("  , Pessoas.nome_Pes, Pessoas.tipo_Pes, Pessoas.cpf_Pes ")
            strSql.Append("  , Empresas.Desc_Emp ")
            ' Nulls become empty strings before the two parts are joined with a space. A missing
            ' complement therefore gives a trailing space, and a person with no main address row
            ' gives a single space rather than NULL.
            strSql.Append("  , ISNULL(PesEndereco.Endereco_pend, '') + ' ' + ISNULL(PesEndereco.ComplEndereco_pend, '') AS Endereco_pend ")
            strSql.Append("            FROM   PropostaRecebAuto ")
            strSql.Append("                   INNER JOIN Boleto ")
            ' Pending boletos match their receivable row on SeuNum and bank only; the confirmed
            ' branch also matches the boleto number.
            strSql.Append("                        ON  Boleto.SeuNum_Bol = PropostaRecebAuto.SeuNum_Rea ")
            strSql.Append("                        AND Boleto.Banco_Bol = PropostaRecebAuto.Banco_Rea ")
            strSql.Append("                   INNER JOIN PropostaParcela ")
            strSql.Append("                        ON  PropostaParcela.NumProp_ppar = PropostaRecebAuto.NumProp_rea ")
            strSql.Append("                        AND PropostaParcela.Tipo_pPar = PropostaRecebAuto.TipoPpar_rea ")
            strSql.Append("                        AND PropostaParcela.NumParc_ppar = PropostaRecebAuto.NumParcPpar_rea ")
            strSql.Append("                        AND PropostaParcela.NumParcGer_ppar = PropostaRecebAuto.NumParcGerPpar_rea ")
            strSql.Append("                   INNER JOIN PropostaVenda  ")
            strSql.Append(" 						ON PropostaVenda.NumProp_pven = PropostaParcela.NumProp_ppar ")
            ' No PropostaClientes column is selected. Any extra matching client row repeats the
            ' result row, which the GROUP BY below folds back into one.
            strSql.Append("                   LEFT JOIN PropostaClientes ")
            strSql.Append("                        ON  PropostaVenda.NumProp_pven = PropostaClientes.NumProp_pcli ")
            strSql.Append("                        AND PropostaVenda.NumPptCliente_pven = PropostaClientes.NumPptCliente_pcli ")
            strSql.Append("                   INNER JOIN Pessoas ")
            strSql.Append("                        ON  Pessoas.cod_pes = Boleto.ClienteVen_Bol ")
            strSql.Append("                   LEFT JOIN PesEndereco ")
            strSql.Append("                        ON  PesEndereco.CodPes_pend = Pessoas.Cod_pes ")
            strSql.Append("                        AND PesEndereco.Tipo_pend = 0 /* ENDEREÇO PRINCIPAL */ ")
            ' ParametroCobranca is a LEFT JOIN, but the INNER JOIN to CobrancaCarteira compares
            ' its columns. A boleto with no matching ParametroCobranca row is therefore dropped
            ' from the result.
            strSql.Append("                   LEFT JOIN ParametroCobranca ")
            strSql.Append("                        ON  ParametroCobranca.Empresa_pcb = Boleto.Empresa_bol ")
            strSql.Append("                        AND ParametroCobranca.Num_pcb = Boleto.NumPcb_bol ")
            strSql.Append("                   INNER JOIN CobrancaCarteira ")
            strSql.Append("                        ON  CobrancaCarteira.Banco_cbc = ParametroCobranca.BancoCbc_pcb ")
            strSql.Append("                        AND CobrancaCarteira.TipoCobranca_cbc = ParametroCobranca.TipoCobrancaCbc_pcb ")
            strSql.Append("                        AND CobrancaCarteira.Carteira_cbc = ParametroCobranca.CarteiraCbc_pcb ")
            strSql.Append("                   INNER JOIN Empresas ")
            strSql.Append("                        ON  Empresas.Codigo_emp = PropostaVenda.Empresa_pven ")
            strSql.Append(" WHERE " & strWhereBoletos & " ) AS PropostaRecebAuto ")
            ' Grouping by every selected column, with no aggregate, works as DISTINCT and removes
            ' rows duplicated by the joins.
            strSql.Append(" GROUP BY ")
            strSql.Append(" Obra_prc, NumVend_prc, NumParc_prc, Data_Prc, DataPror_Prc, ")
            strSql.Append(" Valor_Prc, Empresa_Prc, Status_Prc, Tipo_Prc, Origem_Prc, ")
            strSql.Append(" TotParc_Prc, NumParcGer_Prc, OrigemCusta_Prc, NumPcb_prc, Obs_Prc, ")
            strSql.Append(" Cliente_CVen, IntExt_Ven, multa_Ven, Juros_Ven, Empresa_vvc, ")
            strSql.Append(" Obra_vvc, NumVend_vvc, SeuNum_Bol, Banco_Bol, ContaBanco_Bol, ")
            strSql.Append(" AgCodCed_Bol, DataVenc_Bol, Instrucao_Bol, ValDiaAtraso_Bol, ")
            strSql.Append(" ValDoc_Bol, ValMultaAtraso_Bol, DataEmis_Bol, NossoNum_Bol, ")
            strSql.Append(" DataGera_Bol, Convenio_bol, Agencia_bol, TipoInsc_bol, CGC_bol, EnviaPorEmail_bol, ")
            strSql.Append(" Empresa_rea, NumParcGerPrc_Rea, NumParcPrc_Rea, ")
            strSql.Append(" Agrupado_Rea, ValDescontoCondicional_Rea, DataLimiteDescCond_Rea, ")
            strSql.Append(" ImprimeBol_Cbc, StatusArquivo_Cbc, StatusImpres_Cbc, Num_Pcb, ")
            strSql.Append(" NumeroBanco_Pcb, ContaBanco_Pcb, CarteiraCbc_Pcb, GeraArqAux_Pcb, ")
            strSql.Append(" NumMensMbl_Pcb, Config01_Pcb, NumEnd_pend, CEP_pend, Bairro_pend, ")
            strSql.Append(" Cidade_pend, UF_pend, nome_Pes, tipo_Pes, cpf_Pes, Desc_Emp, Endereco_pend ")
            ' UNION, unlike UNION ALL, also drops any row that is identical in both branches.
            strSql.Append(" UNION ")
            strSql.Append(" SELECT * FROM (SELECT ")
            strSql.Append("	PropostaVenda.Obra_pven AS Obra_Rec, PropostaVenda.NumProp_pven AS NumVend_Rec, PropostaRecebAutoConfirmado.NumParcPpar_Rea AS NumParc_Rec ")
            ' Unlike the first branch, the extension date here is the parcel date with the boleto
            ' due date as fallback, rather than the boleto due date itself.
            strSql.Append("  , COALESCE(PropostaParcela.Data_ppar, BoletoConfirmado.DataVenc_Bol) AS DtParc_Rec, COALESCE(PropostaParcela.Data_ppar, BoletoConfirmado.DataVenc_Bol) AS DataPror_Rec  ")
            strSql.Append("  , PropostaRecebAutoConfirmado.ValorPar_rea AS Valor_Rec, PropostaVenda.Empresa_pven AS Empresa_Rec, PropostaRecebAutoConfirmado.Status_Rea AS Status_Rec ")
            strSql.Append("  , PropostaRecebAutoConfirmado.TipoPpar_Rea AS Tipo_Rec, COALESCE(PropostaParcela.Origem_ppar, PropostaRecebAutoConfirmado.NumParcGerPpar_Rea) AS OrigParc_Rec  ")
            strSql.Append("  , COALESCE(PropostaParcela.TotParc_ppar, PropostaRecebAutoConfirmado.NumParcPpar_Rea) AS TotParc_Rec, PropostaRecebAutoConfirmado.NumParcGerPpar_Rea AS NumParcGer_Rec ")
            strSql.Append("  , 0 AS OrigemCusta_Rec, BoletoConfirmado.NumPcb_bol AS NumPcb_Rec, NULL AS Obs_rec ")
            strSql.Append("  , BoletoConfirmado.ClienteVen_Bol AS Cliente_CVen ")
            strSql.Append("  , 'E' AS IntExt_Ven, COALESCE((PropostaVenda.Multa_pven/100), 0) AS multa_Ven, COALESCE(PropostaVenda.Juros_pven, 0) AS Juros_Ven ")
            strSql.Append("  , NULL AS Empresa_vvc, NULL AS Obra_vvc, NULL AS NumVend_vvc ")
            strSql.Append("  , BoletoConfirmado.SeuNum_Bol, BoletoConfirmado.Banco_Bol, BoletoConfirmado.ContaBanco_Bol, BoletoConfirmado.AgCodCed_Bol ")
            strSql.Append("  , BoletoConfirmado.DataVenc_Bol, BoletoConfirmado.Instrucao_Bol, BoletoConfirmado.ValDiaAtraso_Bol, BoletoConfirmado.ValDoc_Bol ")
            strSql.Append("  , BoletoConfirmado.ValMultaAtraso_Bol, BoletoConfirmado.DataEmis_Bol, BoletoConfirmado.NossoNum_Bol, BoletoConfirmado.DataGera_Bol  ")
            strSql.Append("  , BoletoConfirmado.Convenio_bol, BoletoConfirmado.Agencia_bol, BoletoConfirmado.TipoInsc_bol, BoletoConfirmado.CGC_bol  ")
            strSql.Append("  , BoletoCOnfirmado.EnviaPorEmail_bol ")
            strSql.Append("  , PropostaVenda.Empresa_pven As Empresa_rea, PropostaRecebAutoConfirmado.NumParcGerPpar_Rea As NumParcGerPrc_Rea ")
            strSql.Append("  , PropostaRecebAutoConfirmado.NumParcPpar_Rea As NumParcPrc_Rea, PropostaRecebAutoConfirmado.Agrupado_Rea ")
            strSql.Append("  , PropostaRecebAutoConfirmado.ValDescontoCondicional_Rea, PropostaRecebAutoConfirmado.DataLimiteDescCond_rea ")
            strSql.Append("  , CobrancaCarteira.ImprimeBol_Cbc, CobrancaCarteira.StatusArquivo_Cbc, CobrancaCarteira.StatusImpres_Cbc ")
            strSql.Append("  , ParametroCobranca.Num_Pcb, ParametroCobranca.NumeroBanco_Pcb, ParametroCobranca.ContaBanco_Pcb ")
            strSql.Append("  , ParametroCobranca.CarteiraCbc_Pcb, ParametroCobranca.GeraArqAux_Pcb, ParametroCobranca.NumMensMbl_Pcb ")
            strSql.Append("  , ParametroCobranca.Config01_Pcb ")
            strSql.Append("  , PesEndereco.NumEnd_pend, PesEndereco.CEP_pend, PesEndereco.Bairro_pend, PesEndereco.Cidade_pend ")
            strSql.Append("  , PesEndereco.UF_pend, Pessoas.nome_Pes, Pessoas.tipo_Pes, Pessoas.cpf_Pes ")
            strSql.Append("  , Empresas.Desc_Emp ")
            strSql.Append("  , ISNULL(PesEndereco.Endereco_pend, '') + ' ' + ISNULL(PesEndereco.ComplEndereco_pend, '') AS Endereco_pend ")
            strSql.Append("           FROM   PropostaRecebAutoConfirmado ")
            strSql.Append("                  INNER JOIN BoletoConfirmado ")
            strSql.Append("                       ON  BoletoConfirmado.SeuNum_Bol = PropostaRecebAutoConfirmado.SeuNum_Rea ")
            strSql.Append("                       AND BoletoConfirmado.Banco_Bol = PropostaRecebAutoConfirmado.Banco_Rea ")
            ' BoletoConfirmado can hold several rows per SeuNum and bank, so the receivable row's
            ' NumBol_Rea picks the exact one.
            strSql.Append("                       AND BoletoConfirmado.Num_Bol = PropostaRecebAutoConfirmado.NumBol_Rea ")
            strSql.Append("                  INNER JOIN PropostaParcela ")
            strSql.Append("                       ON  PropostaParcela.NumProp_ppar = PropostaRecebAutoConfirmado.NumProp_rea ")
            strSql.Append("                       AND PropostaParcela.Tipo_pPar = PropostaRecebAutoConfirmado.TipoPpar_rea ")
            strSql.Append("                       AND PropostaParcela.NumParc_ppar = PropostaRecebAutoConfirmado.NumParcPpar_rea ")
            strSql.Append("                       AND PropostaParcela.NumParcGer_ppar = PropostaRecebAutoConfirmado.NumParcGerPpar_rea ")
            strSql.Append("                  INNER JOIN PropostaVenda  ")
            strSql.Append("						ON PropostaVenda.NumProp_pven = PropostaParcela.NumProp_ppar ")
            strSql.Append("                  LEFT JOIN PropostaClientes ")
            strSql.Append("                       ON  PropostaVenda.NumProp_pven = PropostaClientes.NumProp_pcli  ")
            strSql.Append("                       AND PropostaVenda.NumPptCliente_pven = PropostaClientes.NumPptCliente_pcli ")
            strSql.Append("                  INNER JOIN Pessoas ")
            strSql.Append("                       ON  Pessoas.cod_pes = BoletoConfirmado.ClienteVen_Bol ")
            strSql.Append("                  LEFT JOIN PesEndereco ")
            strSql.Append("                       ON  PesEndereco.CodPes_pend = Pessoas.Cod_pes ")
            strSql.Append("                       AND PesEndereco.Tipo_pend = 0 /* ENDEREÇO PRINCIPAL */ ")
            strSql.Append("                  LEFT JOIN ParametroCobranca ")
            strSql.Append("                       ON  ParametroCobranca.Empresa_pcb = BoletoConfirmado.Empresa_bol ")
            strSql.Append("                       AND ParametroCobranca.Num_pcb = BoletoConfirmado.NumPcb_bol ")
            strSql.Append("                  INNER JOIN CobrancaCarteira ")
            strSql.Append("                       ON  CobrancaCarteira.Banco_cbc = ParametroCobranca.BancoCbc_pcb ")
            strSql.Append("                       AND CobrancaCarteira.TipoCobranca_cbc = ParametroCobranca.TipoCobrancaCbc_pcb ")
            strSql.Append("                       AND CobrancaCarteira.Carteira_cbc = ParametroCobranca.CarteiraCbc_pcb ")
            strSql.Append("                  INNER JOIN Empresas ")
            strSql.Append("                       ON  Empresas.Codigo_emp = PropostaVenda.Empresa_pven ")
            ' strWhereBoletosConf must use the BoletoConfirmado and PropostaRecebAutoConfirmado
            ' names, since Boleto and PropostaRecebAuto are not in scope in this branch.
            strSql.Append(" WHERE " & strWhereBoletosConf & " ) AS PropostaRecebAutoConfirmado ")
            strSql.Append(" GROUP BY ")
            strSql.Append(" Obra_Rec, NumVend_Rec, NumParc_Rec, DtParc_Rec, DataPror_Rec, ")
            strSql.Append(" Valor_Rec, Empresa_Rec, Status_Rec, Tipo_Rec, OrigParc_Rec, ")
            strSql.Append(" TotParc_Rec, NumParcGer_Rec, OrigemCusta_Rec, NumPcb_Rec, Obs_rec, ")
            strSql.Append(" Cliente_CVen, IntExt_Ven, multa_Ven, Juros_Ven, Empresa_vvc, ")
            strSql.Append(" Obra_vvc, NumVend_vvc, SeuNum_Bol, Banco_Bol, ContaBanco_Bol, ")
            strSql.Append(" AgCodCed_Bol, DataVenc_Bol, Instrucao_Bol, ValDiaAtraso_Bol, ")
            strSql.Append(" ValDoc_Bol, ValMultaAtraso_Bol, DataEmis_Bol, NossoNum_Bol, ")
            strSql.Append(" DataGera_Bol, Convenio_bol, Agencia_bol, TipoInsc_bol, CGC_bol, EnviaPorEmail_bol, ")
            strSql.Append(" Empresa_rea, NumParcGerPrc_Rea, NumParcPrc_Rea, ")
            strSql.Append(" Agrupado_Rea, ValDescontoCondicional_Rea, DataLimiteDescCond_Rea, ")
            strSql.Append(" ImprimeBol_Cbc, StatusArquivo_Cbc, StatusImpres_Cbc, Num_Pcb, ")
            strSql.Append(" NumeroBanco_Pcb, ContaBanco_Pcb, CarteiraCbc_Pcb, GeraArqAux_Pcb, ")
            strSql.Append(" NumMensMbl_Pcb, Config01_Pcb, NumEnd_pend, CEP_pend, Bairro_pend, ")
            strSql.Append(" Cidade_pend, UF_pend, nome_Pes, tipo_Pes, cpf_Pes, Desc_Emp, Endereco_pend ")
            ' This ORDER BY applies to the whole union. It uses names present in both branches and
            ' orders rows by company, then charging parameter number, then Agrupado_Rea.
            strSql.Append(" ORDER BY Empresa_rea, Num_pcb, Agrupado_Rea ASC")

            rvtApoio = propostaRecebAuto.LoadSqlRecordset(strSql.ToString)

            Return rvtApoio

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace kept, so
            ' the Try adds no handling.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the seven placeholder tags a remittance layout can contain, one per row, without
    ''' reading any table. Descricao holds each tag's character count; for example,
    ''' '&lt;Banco[]&gt;' gives 9 and '&lt;DigitoConta[]&gt;' gives 15.
    ''' </summary>
    Public Function ConsultarTagsFixasArquivoRemessa() As Recordset

        Dim boleto As New Boleto
        Dim sql As New StringBuilderVB6
        With sql
            .Append("SELECT [Tags], Len([Tags]) As Descricao FROM   (")
            ' Every literal is cast to the same VARCHAR(20) because UNPIVOT requires all listed
            ' columns to share one type and length. The longest tag, '<DigitoAgencia[]>', has 17
            ' characters and fits.
            .AppendLine("SELECT CAST('<Banco[]>' AS VARCHAR(20)) AS A, CAST('<Conta[]>' AS VARCHAR(20)) AS B,")
            .AppendLine("CAST('<DigitoConta[]>' AS VARCHAR(20)) AS C, CAST('<Agencia[]>' AS VARCHAR(20)) AS D,")
            .AppendLine("CAST('<DigitoAgencia[]>' AS VARCHAR(20)) AS E, CAST('<Data[]>' AS VARCHAR(20)) AS F,")
            .AppendLine("CAST('<Contador[]>' AS VARCHAR(20)) AS G) AS p ")
            ' UNPIVOT turns the single row of columns A to G into seven rows, with the column
            ' letter in Valor and the tag in Tags. Only Tags is selected above.
            .AppendLine("UNPIVOT([Tags] FOR [Valor] IN (A, B, C, D, E, F, G)) AS Z")
        End With

        Return boleto.LoadSqlRecordset(sql.RetornaString, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns OrigemBoleto_bol for the boleto with this bank and SeuNum, or 0 when none exists. A
    ''' caller cannot tell a missing boleto from one stored with origin 0.
    ''' </summary>
    Public Function RetornarOrigemBoleto(ByVal banco As Int16, ByVal seuNumero As String) As Byte
        ''Entidades
        Dim boleto As New Boleto

        ' Int64.Parse throws on an empty or non-numeric seuNumero before any query runs.
        boleto.LoadByPrimaryKey(banco, System.Int64.Parse(seuNumero))

        If boleto.DefaultView.EOF Then
            Return 0
        End If

        Return boleto.OrigemBoleto_bol

    End Function

    ''' <summary>
    ''' Computes a mod-10 check digit. Digits are taken from right to left and multiplied by 2, 1,
    ''' 2, 1 and so on. A product of 10 or more contributes the sum of its two digits. With r as the
    ''' total's remainder by 10, the result is "0" when r is 0, otherwise 10 - r. For "12": 2*2=4,
    ''' 1*1=1, total 5, result 5. For "19": 9*2=18 gives 1+8=9, plus 1, total 10, result "0". An
    ''' empty string gives "0".
    ''' </summary>
    Private Function ValidaDac(strDac As String) As String
        Dim i As Integer
        Dim Multiplicador As Boolean = True
        Dim produto As Integer
        Dim strSoma As Integer = 0
        Dim strResultado As Integer

        'Formata o campo DAC
        i = Len(strDac)
        ' Mid returns a one-character string that is converted to a number implicitly, so a
        ' non-digit character raises a conversion exception.
        Do While i >= 1

            'Inicialmente faz a multiplicação do campo,
            'alternadamente por 2 e 1
            produto = Mid(strDac, i, 1) * IIf(Multiplicador, 2, 1)
            ' The largest possible product is 9*2=18, so a product of 10 or more always has
            ' exactly two digits to add.
            If produto >= 10 Then
                'Soma os algarismos do produto caso produto >= 10
                strSoma = strSoma + Val(Mid(produto, 1, 1)) + Val(Mid(produto, 2, 1))
            Else
                'Soma o produto caso produto < 10
                strSoma = strSoma + produto
            End If
            'Alterna o multiplicador
            Multiplicador = Not Multiplicador
            i = i - 1
        Loop
        'Verifica o resto da divisão de strSoma
        strResultado = strSoma Mod 10
        'Devolve resultado em DAC
        ValidaDac = IIf(strResultado = 0, "0", 10 - strResultado)
    End Function

    ''' <summary>
    ''' Trims the account text and returns everything before the first hyphen, or the whole trimmed
    ''' text when there is no hyphen. For example, " 12345-6 " gives "12345", and "-6" gives an
    ''' empty string.
    ''' </summary>
    Private Function RetiraDV(strConta As String, bytTipo As Byte) As String

        strConta = Trim(strConta)
        If InStr(strConta, "-") = 0 Then
            RetiraDV = strConta
        Else
            RetiraDV = Left(strConta, InStr(strConta, "-") - 1)
        End If

    End Function

    ''' <summary>
    ''' Splits the text at positions 1-5, 6-10, 11-15, 16-21, 22-26, 27-32, 33 and 34-47, joined by
    ''' a dot inside each pair and spaces between groups. Mid returns empty text past the end, so a
    ''' shorter input still gets every dot and space, with short or empty groups.
    ''' </summary>
    Private Function FormatarLinhaDigitavel(x As String) As String
        FormatarLinhaDigitavel = Mid(x, 1, 5) & "." & Mid(x, 6, 5) & " " & Mid(x, 11, 5) & "." & Mid(x, 16, 6) & " " & Mid(x, 22, 5) & "." & Mid(x, 27, 6) & " " & Mid(x, 33, 1) & " " & Mid(x, 34, 14)
    End Function

    ''' <summary>
    ''' Returns True when at least one TaxaBoleto row exists for this empresa, obra and venda.
    ''' </summary>
    Public Function VerificaSeVendaPossuiTaxaBoleto(empresa As Int32, obra As String, venda As Int32) As Boolean

        Try
            Dim taxaBoleto As New TaxaBoleto
            taxaBoleto.Where.Empresa_Txb.Operator = WhereParameter.Operand.Equal
            taxaBoleto.Where.Empresa_Txb.Value = empresa

            taxaBoleto.Where.ObraVen_Txb.Operator = WhereParameter.Operand.Equal
            taxaBoleto.Where.ObraVen_Txb.Value = obra

            taxaBoleto.Where.NumVen_Txb.Operator = WhereParameter.Operand.Equal
            taxaBoleto.Where.NumVen_Txb.Value = venda

            ' The "AND" argument combines the three equality filters set above.
            taxaBoleto.Query.Load("AND")

            Return Not taxaBoleto.DefaultView.EOF

        Catch ex As Exception
            Throw
        End Try

    End Function

    'Coleta dados da ultima parcela que foi sofrida repactuação
    'Para gerar a legenda (Msg) de antecipação de parcela, para boletos do tipo parceladora
    Public Function ConsultaUltimaParcelaReajustada(listaDeVendas As DTOListaVendasDoBoleto) As Recordset

        ' Returns at most one row: the parcel of any listed sale with the latest ContasReceber
        ' date, ties broken by the higher NumParcGer and then NumParc, together with its
        ' anticipation values. An empty list returns Nothing without querying.
        Try

            Dim cr As New ContasReceberCalc

            Dim strSQL As String = String.Empty
            Dim rvtApoio As New Recordset
            Dim strWhereVenda As New StringBuilder

            Dim condicaoWhereVenda As String = String.Empty

            If listaDeVendas.Count = 0 Then
                Return Nothing
            Else

                For Each venda As VendasDoBoleto In listaDeVendas.ListaVendasDoBoleto
                    ' Each sale adds a parenthesised block ending in ") OR" plus a line break, so
                    ' several sales form an OR chain. For example, venda 10, empresa 1 and obra AB
                    ' become (NumVend_crc = 10 AND Empresa_crc = 1 And Obra_crc = 'AB') OR.
                    strWhereVenda.AppendLine(" (ContasReceberCalc.NumVend_crc = " & venda.venda)
                    strWhereVenda.AppendLine("AND ContasReceberCalc.Empresa_crc = " & venda.empresa)
                    ' Single quotes in the obra code are doubled so the value stays inside its SQL
                    ' string literal.
                    strWhereVenda.AppendLine("And ContasReceberCalc.Obra_crc = '" & Replace(venda.obra, "'", "''") & "') OR")
                Next
                ' The two cuts remove the two-character line break added by AppendLine and then
                ' the final "OR", leaving the chain ending in ") ". This depends on the last block
                ' ending exactly in ") OR" plus that line break.
                condicaoWhereVenda = Left(strWhereVenda.ToString(), strWhereVenda.ToString().Length - 2)
                condicaoWhereVenda = Left(condicaoWhereVenda, condicaoWhereVenda.Length - 2)

                ' DescontoAntecipacao is the plain parcel value minus the anticipated value; for
                ' example, 1000 - 950 = 50. If either column is null, the difference is null and
                ' ISNULL turns it into 0, independently of the separate ISNULLs on each value.
                strSQL = String.Format("SELECT TOP 1 NumParc_crc,
                    NumParcGer_crc,
                    Data_Prc, NumVend_crc, ContasReceberCalc.Tipo_crc, ContasReceberCalc.Empresa_crc, ContasReceberCalc.Obra_crc,
                    ISNULL(ContasReceberCalc.ValParcela_crc, 0) AS ValParcela_crc,
                    ISNULL(ContasReceberCalc.ValParcelaAntec_crc,0) AS ValParcelaAntec_crc,
                    ISNULL(ContasReceberCalc.ValParcela_crc - ContasReceberCalc.ValParcelaAntec_crc, 0) AS DescontoAntecipacao,
                    ISNULL(ContasReceberCalc.DataCalc_crc,0) AS DataCalc_crc
                    FROM   ContasReceberCalc
                           INNER JOIN ContasReceber
                                ON  ContasReceber.Empresa_prc = ContasReceberCalc.Empresa_crc
                                AND ContasReceber.Obra_Prc = ContasReceberCalc.Obra_crc
                                AND ContasReceber.NumVend_prc = ContasReceberCalc.NumVend_crc
                                AND ContasReceber.NumParc_Prc = ContasReceberCalc.NumParc_crc
                                AND ContasReceber.Tipo_Prc = ContasReceberCalc.Tipo_crc
                                AND ContasReceber.NumParcGer_Prc = ContasReceberCalc.NumParcGer_crc
                    WHERE  {0}
                    ORDER BY ContasReceber.Data_Prc DESC, ContasReceber.NumParcGer_Prc DESC, ContasReceber.NumParc_Prc DESC", condicaoWhereVenda)

                Return cr.LoadSqlRecordset(strSQL.ToString)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    'Metodo utilizado para criar variaveis auxiliares indicando
    'a informacao se venda possui ou nao antecipação
    Public Sub MontaMensagemAntecipacaoTestar(codEmpresa As Int32, codObra As String, numVenda As Int32, ByRef valorUltimaParc As String, ByRef valorAntecipadoUltimaParcela As String, ByRef valorDescontoUltimaParcela As String, ByRef dataCalculoAntecipacao As String)

        ' Fills the four ByRef strings from the latest parcel with anticipation data for a single
        ' sale. When no row comes back, the arguments keep whatever values the caller passed in.
        Try


            'parametros auxiliares na montagem da parcela 
            Dim listaVendas As New VendasDoBoleto
            Dim lista As New DTOListaVendasDoBoleto
            Dim rvtApoio As New Recordset

            listaVendas.empresa = codEmpresa
            listaVendas.obra = codObra
            listaVendas.venda = numVenda
            lista.AdicionarParcela(listaVendas)

            ' Chamada do método adicionado em “GerBoleto.vb”, retornando um Recordset único
            rvtApoio = ConsultaUltimaParcelaReajustada(lista)
            If rvtApoio.RecordCount > 0 Then

                ' CStr converts each field to text using the current culture, so decimal values
                ' and the date are formatted by local settings.
                valorAntecipadoUltimaParcela = CStr(rvtApoio.Fields("ValParcelaAntec_crc").Value)
                valorUltimaParc = CStr(rvtApoio.Fields("ValParcela_crc").Value)
                valorDescontoUltimaParcela = CStr(rvtApoio.Fields("DescontoAntecipacao").Value)
                dataCalculoAntecipacao = CStr(rvtApoio.Fields("DataCalc_crc").Value)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
End Namespace
