' Loads payment-slip data for printing from a comma-separated list of bank and slip-number keys,
' returning it either as an ADO recordset or as a DataTable. Each method creates its own RecebAuto
' and sends plain text SQL through its LoadSqlRecordset, so no state is shared between calls and
' no call order is required. The first method writes its own UNION query over instalment
' receivables and sale-proposal receivables. It filters both by joining them against the key list
' as expanded by fn_ListBancoSeuNumero. The second takes its query text from
' ConsultarDadosBoletoSQL and converts the result with MetodosGerais.RetornaDataTable. Both catch
' any exception and rethrow it, so every failure reaches the caller.
#Region " Imports "
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Seguranca
Imports Talledex.Utils.Excel
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Enum
Imports System.ServiceModel
Imports AppInfra.Infra.Helper
Imports Talledex.UAU.Infra.WebServices
Imports Talledex.UAU.ApiClient.Core.WebApi

#End Region

Namespace Boletos
Partial Public Class GerBoleto
#Region " Declaration Part "

#End Region

#Region " Methods "

    ''' <summary>
    ''' Reads one row per payment slip for a comma-separated list of bank and slip-number keys. It
    ''' covers slips from both instalments and sale proposals, sorted for booklet printing.
    ''' </summary>
    Public Function ConsultarDadosCarneChaveBoleto(ByVal chaveBancoNossoNumero As String) As UAUADODB.Recordset

        ' Holds the combined result. Payer address columns are null when the payer has no
        ' Tipo_pend 1 address, and PixCopiaCola_bhc and SeuNum_bhc are null for slips with no
        ' BoletoHibrido row, because both are LEFT JOINs. Every other join is inner, so a slip
        ' whose payer, company or bank row is missing is left out entirely. UNION, not UNION ALL,
        ' also drops any row that comes out identical in both branches.
        Dim rsDadosCarne As UAUADODB.Recordset
        ' Used only to run the text query, with Nothing as the second argument. A key that matches
        ' no Boleto row adds nothing to the result, because each branch inner-joins the expanded
        ' key list on both bank and slip number.
        Dim recebAuto As New RecebAuto
        ' In the query, CGCForm_emp punctuates the raw CGC_emp according to TipoInsc_emp. A value
        ' of 0 gives the 3.3.3-2 layout and anything else gives the 2.3.3/4-2 layout, so the
        ' 14-character value 12345678000195 becomes 12.345.678/0001-95. Rows are grouped per slip,
        ' so several receivable rows pointing at one slip collapse into one row. The project and
        ' sale columns are each taken with their own MIN, so a slip linked to sales 10 and 12
        ' reports 10. The proposal branch takes the company from PropostaVenda.Empresa_pven, while
        ' the instalment branch takes it from RecebAuto.Empresa_rea.
        Try
            ' Single quotes are doubled because the key list is placed inside a T-SQL string
            ' literal. Without this, a quote in the input would end the literal early and change
            ' the statement.
            Dim chaveBancoNossoNumeroSql As String = Replace(chaveBancoNossoNumero, "'", "''")
            ' The outer SELECT * wraps the UNION so the ORDER BY sorts the combined rows. Output
            ' column names come from the first branch only, so the proposal branch's Obra_pven and
            ' NumProp_rea come out as ObraPrc_Rea and NumVendPrc_Rea, and both branches are sorted
            ' by them. Both branches must keep the same column count, order and types. Any column
            ' added to one SELECT must go into the other, and into both GROUP BY lists unless it
            ' is aggregated.
            Dim SQL As String = $"SELECT * FROM(SELECT DataVenc_bol AS [DataVenc],
                                    CASE
                                    WHEN TipoInsc_emp = 0 THEN
                                    SUBSTRING(CGC_emp,1,3) + '.' + SUBSTRING(CGC_emp,4,3) + '.' + SUBSTRING(CGC_emp,7,3) + '-' + SUBSTRING(CGC_emp,10,2)
                                    ELSE SUBSTRING(CGC_emp,1,2) + '.' + SUBSTRING(CGC_emp,3,3) + '.' + SUBSTRING(CGC_emp,6,3) + '/' + SUBSTRING(CGC_emp,9,4) + '-' + SUBSTRING(CGC_emp,13,2)
                                    END AS [CGCForm_emp],MIN(ObraPrc_Rea) AS [ObraPrc_Rea],MIN(NumVendPrc_Rea) AS [NumVendPrc_Rea],[Boleto].[SeuNum_Bol],[Boleto].[Banco_Bol],[Boleto].[DataEmis_Bol],[Boleto].[DataGera_Bol],[Boleto].[NumArq_Bol],[Boleto].[LocalPgto_Bol],[Boleto].[NumDoc_Bol],[Boleto].[Aceite_Bol],[Boleto].[Especie_Bol],[Boleto].[Carteira_Bol],[Boleto].[EspecieDoc_Bol],[Boleto].[AgCodCed_Bol],[Boleto].[NossoNum_Bol],[Boleto].[ValDesconto_Bol],[Boleto].[ValDeducao_Bol],[Boleto].[ValMoraMulta_Bol],[Boleto].[ValAcrescimo_Bol],[Boleto].[ValCobrado_Bol],[Boleto].[ValDoc_Bol],[Boleto].[Instrucao_Bol],[Boleto].[CampoLivre_Bol],[Boleto].[DataCorrecao_Bol],[Boleto].[UsoBanco_Bol],[Boleto].[ClienteVen_Bol],[Boleto].[DataVenc_bol],[Boleto].[ValDiaAtraso_Bol],[Boleto].[ValMultaAtraso_Bol],[Boleto].[BoletoParcial_bol],[Boleto].[InstrucaoImp_bol],[Boleto].[LinhaDigitavel_Bol],[Boleto].[CedenteRemessa_bol],[Boleto].[Ididc_bol],[Boleto].[BoletoBase64_bol],[Boleto].[CodigoDeBarras_Bol], [Boleto].[NumPcb_bol], [Boleto].[IdUnicoCancelamento_bol], [Pessoas].[Nome_pes],[Pessoas].[Tipo_pes],[Pessoas].[Cpf_pes],[Pessoas].[Email_pes],[PesEndereco].[Endereco_pend],[PesEndereco].[ComplEndereco_pend],[PesEndereco].[NumEnd_pend],[PesEndereco].[Bairro_pend],[PesEndereco].[Cidade_pend],[PesEndereco].[UF_pend],[PesEndereco].[CEP_pend],[Empresas].[Codigo_emp],[Empresas].[Desc_emp],[Empresas].[Endereco_emp],[Empresas].[Setor_emp],[Empresas].[Cidade_emp],[Empresas].[UF_emp],[Empresas].[CEP_emp],[Empresas].[NumEnd_emp],[Bancos].[Digito_banco],[BoletoHibrido].[PixCopiaCola_bhc],[BoletoHibrido].[SeuNum_bhc]
                                    FROM RecebAuto
                                INNER JOIN [Boleto] AS [Boleto]
                                    ON [RecebAuto].[SeuNum_Rea] = [Boleto].[SeuNum_Bol]
                                        AND [RecebAuto].[Banco_Rea] = [Boleto].[Banco_Bol]
                                INNER JOIN [Pessoas] 
                                 AS [Pessoas]
                                    ON [Boleto].[ClienteVen_Bol] = [Pessoas].[Cod_pes]
                                LEFT JOIN (SELECT PesEndereco.*
                                    FROM PesEndereco
                                    WHERE [PesEndereco].[Tipo_pend] = 1 ) AS [PesEndereco]
                                    ON [Pessoas].[Cod_pes] = [PesEndereco].[CodPes_pend]
                                INNER JOIN [Empresas] AS [Empresas]
                                    ON [RecebAuto].[Empresa_rea] = [Empresas].[Codigo_emp]
                                INNER JOIN [Bancos] AS [Bancos]
                                    ON [RecebAuto].[Banco_Rea] = [Bancos].[Numero_banco]
                                INNER JOIN (SELECT *
                                    FROM fn_ListBancoSeuNumero('{chaveBancoNossoNumeroSql}',',')) AS [BancosSeuNumero]
                                    ON [Boleto].[Banco_Bol] = [BancosSeuNumero].[Banco]
                                        AND [Boleto].[SeuNum_Bol] = [BancosSeuNumero].[SeuNumero]
                                LEFT JOIN [BoletoHibrido] AS [BoletoHibrido]
                                    ON [Boleto].[Banco_Bol] = [BoletoHibrido].[Banco_bhc]
                                        AND [Boleto].[SeuNum_Bol] = [BoletoHibrido].[SeuNum_bhc]
                                    GROUP BY  [SeuNum_Bol], [Banco_Bol], [DataEmis_Bol], [DataGera_Bol], [NumPcb_bol], [IdUnicoCancelamento_bol], [NumArq_Bol], [LocalPgto_Bol], [NumDoc_Bol], [Aceite_Bol], [Especie_Bol], [Carteira_Bol], [EspecieDoc_Bol], [AgCodCed_Bol], [NossoNum_Bol], [ValDesconto_Bol], [ValDeducao_Bol], [ValMoraMulta_Bol], [ValAcrescimo_Bol], [ValCobrado_Bol], [ValDoc_Bol], [Instrucao_Bol], [LinhaDigitavel_Bol], [CedenteRemessa_bol], [CampoLivre_Bol], [DataCorrecao_Bol], [UsoBanco_Bol], [ClienteVen_Bol], [DataVenc_bol], [ValDiaAtraso_Bol], [ValMultaAtraso_Bol], [BoletoParcial_bol], [Codigo_emp], [Desc_emp], [Cod_pes], [Nome_pes], [Endereco_pend], [ComplEndereco_pend], [NumEnd_pend], [Bairro_pend], [Cidade_pend], [Tipo_pes], [UF_pend], [CEP_pend], [Cpf_pes], [Email_pes], [Digito_banco], [CGC_emp], [TipoInsc_emp], [Endereco_emp], [Setor_emp], [Cidade_emp], [UF_emp], [CEP_emp], [NumEnd_emp], [InstrucaoImp_bol], [Ididc_bol], [BoletoBase64_bol], [CodigoDeBarras_Bol], [PixCopiaCola_bhc], [SeuNum_bhc]
                                UNION
                                SELECT DataVenc_bol AS [DataVenc],
                                    CASE
                                    WHEN TipoInsc_emp = 0 THEN
                                    SUBSTRING(CGC_emp,1,3) + '.' + SUBSTRING(CGC_emp,4,3) + '.' + SUBSTRING(CGC_emp,7,3) + '-' + SUBSTRING(CGC_emp,10,2)
                                    ELSE SUBSTRING(CGC_emp,1,2) +
                                 '.' + SUBSTRING(CGC_emp,3,3) + '.' + SUBSTRING(CGC_emp,6,3) + '/' + SUBSTRING(CGC_emp,9,4) + '-' + SUBSTRING(CGC_emp,13,2)
                                    END AS [CGCForm_emp],MIN(Obra_pven) AS [Obra_pven],MIN(NumProp_rea) AS [NumProp_rea],[Boleto].[SeuNum_Bol],[Boleto].[Banco_Bol],[Boleto].[DataEmis_Bol],[Boleto].[DataGera_Bol],[Boleto].[NumArq_Bol],[Boleto].[LocalPgto_Bol],[Boleto].[NumDoc_Bol],[Boleto].[Aceite_Bol],[Boleto].[Especie_Bol],[Boleto].[Carteira_Bol],[Boleto].[EspecieDoc_Bol],[Boleto].[AgCodCed_Bol],[Boleto].[NossoNum_Bol],[Boleto].[ValDesconto_Bol],[Boleto].[ValDeducao_Bol],[Boleto].[ValMoraMulta_Bol],[Boleto].[ValAcrescimo_Bol],[Boleto].[ValCobrado_Bol],[Boleto].[ValDoc_Bol],[Boleto].[Instrucao_Bol],[Boleto].[CampoLivre_Bol],[Boleto].[DataCorrecao_Bol],[Boleto].[UsoBanco_Bol],[Boleto].[ClienteVen_Bol],[Boleto].[DataVenc_bol],[Boleto].[ValDiaAtraso_Bol],[Boleto].[ValMultaAtraso_Bol],[Boleto].[BoletoParcial_bol],[Boleto].[InstrucaoImp_bol],[Boleto].[LinhaDigitavel_Bol],[Boleto].[CedenteRemessa_bol],[Boleto].[Ididc_bol],[Boleto].[BoletoBase64_bol],[Boleto].[CodigoDeBarras_Bol], [Boleto].[NumPcb_bol], [Boleto].[IdUnicoCancelamento_bol],[Pessoas].[Nome_pes],[Pessoas].[Tipo_pes],[Pessoas].[Cpf_pes],[Pessoas].[Email_pes],[PesEndereco].[Endereco_pend],[PesEndereco].[ComplEndereco_pend],[PesEndereco].[NumEnd_pend],[PesEndereco].[Bairro_pend],[PesEndereco].[Cidade_pend],[PesEndereco].[UF_pend],[PesEndereco].[CEP_pend],[Empresas].[Codigo_emp],[Empresas].[Desc_emp],[Empresas].[Endereco_emp],[Empresas].[Setor_emp],[Empresas].[Cidade_emp],[Empresas].[UF_emp],[Empresas].[CEP_emp],[Empresas].[NumEnd_emp],[Bancos].[Digito_banco],[BoletoHibrido].[PixCopiaCola_bhc],[BoletoHibrido].[SeuNum_bhc]
                                    FROM PropostaRecebAuto
                                INNER JOIN [PropostaVenda] AS [PropostaVenda]
                                    ON [PropostaRecebAuto].[NumProp_rea] = [PropostaVenda].[NumProp_pven]
                                INNER JOIN [Boleto] AS [Boleto]
                                    ON [PropostaRecebAuto].[SeuNum_rea] = [Boleto].[SeuNum_Bol]
                                        AND [PropostaRecebAuto].[Banco_rea] = [Boleto].[Banco_Bol]
                                INNER JOIN [Pessoas] AS [Pessoas]
                                    ON [Boleto].[ClienteVen_Bol] = [Pessoas].[Cod_pes]
                                LEFT JOIN (SELECT PesEndereco.*
                                    FROM PesEndereco
                                    WHERE [PesEndereco].[Tipo_pend] = 1 ) AS [PesEndereco]
                                    ON [Pessoas].[Cod_pes] = [PesEndereco].[CodPes_pend]
                                INNER JOIN [Empresas] AS [Empresas]
                                    ON [PropostaVenda].[Empresa_pven] = [Empresas].[Codigo_emp]
                                INNER JOIN [Bancos] AS [Bancos]
                                    ON [PropostaRecebAuto].[Banco_rea] = [Bancos].[Numero_banco]
                                INNER JOIN (SELECT *
                                    FROM fn_ListBancoSeuNumero('{chaveBancoNossoNumeroSql}',',')) AS [BancosSeuNumero]
                                    ON [Boleto].[Banco_Bol] = [BancosSeuNumero].[Banco]
                                        AND [Boleto].[SeuNum_Bol] = [BancosSeuNumero].[SeuNumero]
                                LEFT JOIN [BoletoHibrido] AS [BoletoHibrido]
                                    ON [Boleto].[Banco_Bol] = [BoletoHibrido].[Banco_bhc]
                                        AND [Boleto].[SeuNum_Bol] = [BoletoHibrido].[SeuNum_bhc]
                                    GROUP BY  [SeuNum_Bol], [Banco_Bol], [DataEmis_Bol], [DataGera_Bol], [NumPcb_bol], [IdUnicoCancelamento_bol], [NumArq_Bol], [LocalPgto_Bol], [NumDoc_Bol], [Aceite_Bol], [Especie_Bol], [Carteira_Bol], [EspecieDoc_Bol], [AgCodCed_Bol], [NossoNum_Bol], [ValDesconto_Bol], [ValDeducao_Bol], [ValMoraMulta_Bol], [ValAcrescimo_Bol], [ValCobrado_Bol], [ValDoc_Bol], [Instrucao_Bol], [LinhaDigitavel_Bol], [CedenteRemessa_bol], [CampoLivre_Bol], [DataCorrecao_Bol], [UsoBanco_Bol], [ClienteVen_Bol], [DataVenc_bol], [ValDiaAtraso_Bol], [ValMultaAtraso_Bol], [BoletoParcial_bol], [Codigo_emp], [Desc_emp], [Cod_pes], [Nome_pes], [Endereco_pend], [ComplEndereco_pend], [NumEnd_pend], [Bairro_pend], [Cidade_pend], [Tipo_pes], [UF_pend], [CEP_pend], [Cpf_pes], [Email_pes], [Digito_banco], [CGC_emp], [TipoInsc_emp], [Endereco_emp], [Setor_emp], [Cidade_emp], [UF_emp], [CEP_emp], [NumEnd_emp], [InstrucaoImp_bol], [Ididc_bol], [BoletoBase64_bol], [CodigoDeBarras_Bol], [PixCopiaCola_bhc], [SeuNum_bhc]) AS TAB
                                ORDER BY  [Nome_pes] ASC, [DataVenc_bol] ASC, [Codigo_emp] Asc,[ObraPrc_Rea] ASC,[NumVendPrc_Rea] Asc, [Banco_Bol] ASC"

            ' The statement is sent as plain text with no parameter object, so the key list
            ' reaches the server only through the string built above.
            rsDadosCarne = recebAuto.LoadSqlRecordset(SQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            ' Throw ex rethrows the caught exception with its type unchanged. However, .NET
            ' restarts its stack trace at this statement, so a logged trace points here rather
            ' than inside LoadSqlRecordset or the database call.
            Throw ex
        End Try

        ' Reached only when the query succeeded, since any failure is rethrown above.
        Return rsDadosCarne
    End Function

    ''' <summary>
    ''' Returns the same kind of slip data as a DataTable. The query text comes from
    ''' ConsultarDadosBoletoSQL, built from both key lists.
    ''' </summary>
    Public Function ConsultarDadosBoletoDataTable(ByVal chaveBancoNossoNumero As String, ByVal chaveBancoNossoNumeroOrdenado As String) As DataTable

        ' Created on each call, as in ConsultarDadosCarneChaveBoleto, so this method keeps nothing
        ' between calls and depends on nothing left by the other method.
        Dim recebAuto As New RecebAuto
        ' This first instance only fills the variable until the query runs. On success it is
        ' replaced by the recordset that LoadSqlRecordset returns, and only that returned
        ' recordset is converted.
        Dim rsDadosBoleto As New UAUADODB.RecordsetClass

        ' Both key strings go to ConsultarDadosBoletoSQL exactly as received. This method neither
        ' splits, reorders nor doubles quotes in them, and it uses the ordered list for nothing
        ' else.
        Try
            ' The recordset is converted before returning, so callers never receive the ADO object
            ' itself.
            rsDadosBoleto = recebAuto.LoadSqlRecordset(ConsultarDadosBoletoSQL(chaveBancoNossoNumero, chaveBancoNossoNumeroOrdenado), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            ' The conversion runs inside the same Try as the query, so a failure while loading or
            ' while building the DataTable reaches the same handler and is rethrown. The caller
            ' gets the table only when both steps succeed.
            Return MetodosGerais.RetornaDataTable(rsDadosBoleto)
        Catch ex As Exception
            ' No Return follows End Try. The function therefore either returns the converted table
            ' from inside the Try or ends with this rethrow, which resets the stack trace in the
            ' same way as the handler in ConsultarDadosCarneChaveBoleto.
            Throw ex
        End Try

    End Function
#End Region

End Class
End Namespace
