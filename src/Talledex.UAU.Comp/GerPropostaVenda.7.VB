Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Imports System.Text

Partial Public Class GerPropostaVenda

    Public Function ConsultarPropostaBoleto(ByVal NumProp_ppar As Integer, ByVal usuario As String, ByVal desconsiderarBancoContaUsuarios As Boolean) As Repositorio.PropostaRecebAuto
        Dim entidade As New Repositorio.PropostaRecebAuto
        Dim stb As New StringBuilder
        Dim config As New GerConfiguracoesUAU

        Try
            With entidade
                .Query.AddResultExpression("PropostaRecebAuto.*")
                .Query.AddResultExpression("Boleto.*")

                .Query.AddResultColumn("Empresa_pven", "Empresa_rea")
                .Query.AddResultColumn("Obra_pven", "ObraPrc_Rea")
                .Query.AddResultColumn("NumProp_pven", "NumVendPrc_Rea")
                .Query.AddResultColumn("TipoPpar_rea", "TipoPrc_Rea")
                .Query.AddResultColumn("NumParcPpar_rea", "NumParcPrc_Rea")

                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Nome_pes")

                .Query.AddResultColumn("Data_ppar", "Data_Prc")
                .Query.AddResultColumn("Cpf_pes")
                .Query.AddResultColumn("Tipo_pes")
                .Query.AddResultColumn("Data_ppar", "DataPror_Prc")
                .Query.AddResultExpression("0", " ValorTaxaBol_Prc")
                .Query.AddResultExpression("ISNULL(PesEndereco.Endereco_pend, '') + ' ' + ISNULL(PesEndereco.ComplEndereco_pend, '')", "Endereco_pend")
                .Query.AddResultColumn("NumEnd_pend")
                .Query.AddResultColumn("Bairro_pend")
                .Query.AddResultColumn("Cidade_pend")
                .Query.AddResultColumn("CEP_pend")
                .Query.AddResultColumn("Email_pes")
                .Query.AddResultColumn("NomeFant_Pes")
                .Query.AddResultColumn("StatusBanco_Bol")
                .Query.AddResultExpression("CASE WHEN Boleto.DataEnvioPorEmail_bol IS NULL THEN 0 ELSE 1 END", "BoletoEnviado_bol")
                .Query.AddResultColumn("Descr_pcb")
                .Query.AddResultColumn("NumPcb_pven")
                .Query.AddResultExpression(" ISNULL(DebitoAutomatico, 0)", "DebitoAutomatico")
                .Query.AddResultExpression("CASE WHEN COALESCE(Boleto.IdUnicoIntermediario_bol, 0) > 0 THEN 1 ELSE 0 END", "BoletoIntermediario_bol")


                '------------------------------------------------------------------------------------------------------
                '...fazendo os relacionamentos...
                '------------------------------------------------------------------------------------------------------
                .Joins.Add("PropostaParcela", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PropostaParcela").NumProp_rea.JoinColumn = "NumProp_ppar"
                .Joins("PropostaParcela").TipoPpar_rea.JoinColumn = "Tipo_pPar"
                .Joins("PropostaParcela").NumParcPpar_rea.JoinColumn = "NumParc_ppar"
                .Joins("PropostaParcela").NumParcGerPpar_rea.JoinColumn = "NumParcGer_ppar"

                .Joins.Add("PropostaVenda", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PropostaVenda").NumProp_rea.JoinColumn = "NumProp_pven"

                .Joins.Add("Boleto", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Boleto").SeuNum_rea.JoinColumn = "SeuNum_Bol"
                .Joins("Boleto").Banco_rea.JoinColumn = "Banco_Bol"

                stb.Clear()
                stb.AppendLine(" SELECT BoletoConfirmado.Banco_Bol,  ")
                stb.AppendLine("        BoletoConfirmado.SeuNum_Bol, ")
                stb.AppendLine("        MAX(BoletoConfirmado.Num_Bol) As Num_Bol, ")
                stb.AppendLine("        BoletoConfirmado.OrigemBoleto_bol ")
                stb.AppendLine(" FROM   BoletoConfirmado ")
                stb.AppendLine(" GROUP BY BoletoConfirmado.Banco_Bol,")
                stb.AppendLine("          BoletoConfirmado.SeuNum_Bol, ")
                stb.AppendLine("          BoletoConfirmado.OrigemBoleto_bol ")

                'Propositalmente o valor Max acima é apenas da coluna Num_Bol
                .Joins.Add(stb.ToString(), "BoletoSituacao", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("BoletoSituacao").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"
                .Joins("BoletoSituacao").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
                .Joins("BoletoSituacao").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.OrigemBoleto_bol, WhereParameter.Operand.Equal).JoinColumn = "OrigemBoleto_bol"

                .Joins.Add("BoletoConfirmado", JoinParameter.enumJoinType.LeftJoin)
                .Joins("BoletoConfirmado").AddJoinCondition(.Joins("BoletoSituacao"), Repositorio.BoletoConfirmado.Parameters.SeuNum_Bol, WhereParameter.Operand.Equal).JoinColumn = "SeuNum_Bol"
                .Joins("BoletoConfirmado").AddJoinCondition(.Joins("BoletoSituacao"), Repositorio.BoletoConfirmado.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_Bol"
                .Joins("BoletoConfirmado").AddJoinCondition(.Joins("BoletoSituacao"), Repositorio.BoletoConfirmado.Parameters.Num_Bol, WhereParameter.Operand.Equal).JoinColumn = "Num_Bol"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").AddJoinCondition(.Joins("PropostaVenda"), Repositorio.PropostaVenda.Parameters.Empresa_pven, WhereParameter.Operand.Equal).JoinColumn = "Codigo_emp"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.ClienteVen_Bol, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                stb.Clear()
                stb.AppendLine(" SELECT * FROM PesEndereco WHERE Tipo_pend = 0 ")
                .Joins.Add(stb.ToString(), "PesEndereco", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("PesEndereco").AddJoinCondition(.Joins("Pessoas"), Repositorio.Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "CodPes_pend"

                .Joins.Add("ParametroCobranca", JoinParameter.enumJoinType.LeftJoin)
                .Joins("ParametroCobranca").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.Empresa_bol, WhereParameter.Operand.Equal).JoinColumn = "Empresa_pcb"
                .Joins("ParametroCobranca").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.NumPcb_bol, WhereParameter.Operand.Equal).JoinColumn = "Num_pcb"

                stb.Clear()
                stb.AppendLine(" SELECT empresa AS Banco, ")
                stb.AppendLine("        Convert(TINYINT, obra) As TipoCobranca, ")
                stb.AppendLine("        1 As DebitoAutomatico ")
                stb.AppendLine(" FROM   Fn_ListEmpObr('1|2,341|2,104|5', ',') ")

                .Joins.Add(stb.ToString(), "TipoDebito", JoinParameter.enumJoinType.LeftJoin, True)
                .Joins("TipoDebito").AddJoinCondition(.Joins("ParametroCobranca"), Repositorio.ParametroCobranca.Parameters.NumeroBanco_pcb, WhereParameter.Operand.Equal).JoinColumn = "Banco"
                .Joins("TipoDebito").AddJoinCondition(.Joins("ParametroCobranca"), Repositorio.ParametroCobranca.Parameters.TipoCobrancaCbc_pcb, WhereParameter.Operand.Equal).JoinColumn = "TipoCobranca"

                .Joins.Add("CCorrente", JoinParameter.enumJoinType.LeftJoin)
                .Joins("CCorrente").AddJoinCondition(.Joins("ParametroCobranca"), Repositorio.ParametroCobranca.Parameters.Empresa_pcb, WhereParameter.Operand.Equal).JoinColumn = "Empresa_banco"
                .Joins("CCorrente").AddJoinCondition(.Joins("ParametroCobranca"), Repositorio.ParametroCobranca.Parameters.NumeroBanco_pcb, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"
                .Joins("CCorrente").AddJoinCondition(.Joins("ParametroCobranca"), Repositorio.ParametroCobranca.Parameters.ContaBanco_pcb, WhereParameter.Operand.Equal).JoinColumn = "Conta_banco"

                If (desconsiderarBancoContaUsuarios) Then
                    stb.Clear()
                    stb.AppendLine(" SELECT * FROM BancoContaUsuarios WHERE Usuario_BcoCont = '" & Replace(usuario, "'", "''") & "'")

                    .Joins.Add(stb.ToString(), "BancoContaUsuarios", JoinParameter.enumJoinType.LeftJoin, True)
                    .Joins("BancoContaUsuarios").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.Empresa_bol, WhereParameter.Operand.Equal).JoinColumn = "Empresa_BcoCont"
                    .Joins("BancoContaUsuarios").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.ContaBanco_bol, WhereParameter.Operand.Equal).JoinColumn = "Conta_BcoCont"
                    .Joins("BancoContaUsuarios").AddJoinCondition(.Joins("Boleto"), Repositorio.Boleto.Parameters.Banco_Bol, WhereParameter.Operand.Equal).JoinColumn = "Banco_BcoCont"

                    entidade.Query.AddWhereParemeter(WhereParameter.Conj.AND,
                                       "Conta_BcoCont",
                                       SqlDbType.Int,
                                       WhereParameter.Operand.IS_NOT_NULL,
                                       0)
                End If
                '------------------------------------------------------------------------------------------------------

                Dim proposta As New Repositorio.PropostaVenda
                proposta.Where.NumProp_pven.Operator = WhereParameter.Operand.Equal
                proposta.Where.NumProp_pven.Value = NumProp_ppar
                proposta.Where.NumProp_pven.UseParameter = False

                .Query.AddWhereParemeter(proposta.Where.NumProp_pven)
                .Query.AddOrderBy("Empresa_pven", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NumArq_Bol", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Banco_rea", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("SeuNum_rea", WhereParameter.Dir.ASC)

                .Query.Load("AND")

            End With
            Return entidade
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarPropostaBoletoPorChave(ByVal numRecebAuto As Integer) As Repositorio.PropostaRecebAuto

        Dim entidade As New Repositorio.PropostaRecebAuto()
        Dim sql As String = "SELECT Num_rea, Banco_Rea, SeuNum_Rea, NumParcGerPpar_rea, TipoPpar_rea AS TipoPrc_Rea, "
        sql += "NumParcPpar_rea AS NumParcPrc_Rea, NumProp_rea AS NumVendPrc_Rea, Status_rea "
        sql += "FROM PropostaRecebAuto "
        sql += String.Format("WHERE Num_rea = {0}", numRecebAuto)

        entidade.LoadFromSqlRepository(sql, Nothing)

        Return entidade
    End Function

    Public Function ConsultaQuantidadeDeParcelasPropostaSemBoletos(numProposta As Integer) As Integer
        Dim parcela As New Repositorio.PropostaParcela
        Dim sql As String = String.Format("select * from PropostaParcela 
                        LEFT JOIN PropostaRecebAuto 
                        ON  PropostaParcela.NumProp_ppar = PropostaRecebAuto.NumProp_rea 
                        AND PropostaParcela.NumParc_ppar = PropostaRecebAuto.NumParcPpar_rea 
                        AND PropostaParcela.NumParcGer_ppar = PropostaRecebAuto.NumParcGerPpar_rea 
                        AND PropostaParcela.Tipo_pPar = PropostaRecebAuto.TipoPpar_rea
                        LEFT JOIN PropostaParcelaRecebida
                        ON PropostaParcelaRecebida.NumProp_ppr = PropostaParcela.NumProp_ppar  
                        AND  PropostaParcelaRecebida.NumParc_ppr = PropostaParcela.NumParc_ppar
                        AND  PropostaParcelaRecebida.Tipo_ppr = PropostaParcela.Tipo_pPar 
                        AND  PropostaParcelaRecebida.NumParcGer_ppr = PropostaParcela.NumParcGer_ppar 

                        where NumProp_ppar = {0} 
                        and PropostaRecebAuto.NumProp_rea is null
                        AND PropostaParcelaRecebida.NumParc_ppr IS NULL ", numProposta)

        parcela.LoadFromSqlRepository(sql, Nothing)
        Return parcela.DefaultView.RecordCount
    End Function

    Public Function ConsultarPropostaPix(ByVal numProposta As Integer) As PixTransacaoCobParcelasProposta
        Try
            Dim pixCobParcelasProposta = New PixTransacaoCobParcelasProposta()
            pixCobParcelasProposta.LoadFromSqlRepository(ConsultarCobPixParcelaPropostaAtivoSQL(numProposta), Nothing)

            Return pixCobParcelasProposta
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ConsultarCobPixParcelaPropostaAtivoSQL(ByVal numProposta As Integer) As String
        Try
            Return String.Format("
SELECT PropostaVenda.Empresa_pven
     , PropostaVenda.Obra_pven
     , PropostaVenda.NumProp_pven
     , PropostaParcela.NumParc_ppar
     , PropostaParcela.NumParcGer_ppar
     , PropostaParcela.Tipo_pPar
     , PixTransacaoCobParcelasProposta.*
FROM   PropostaVenda
INNER JOIN  PropostaParcela
   ON  PropostaParcela.NumProp_ppar = PropostaVenda.NumProp_pven
INNER JOIN PixTransacaoCobParcelasProposta
   ON  PixTransacaoCobParcelasProposta.NumProp_Ptcpp    = PropostaParcela.NumProp_ppar
   AND PixTransacaoCobParcelasProposta.NumParc_Ptcpp    = PropostaParcela.NumParc_ppar
   AND PixTransacaoCobParcelasProposta.Tipo_Ptcpp       = PropostaParcela.Tipo_pPar
   AND PixTransacaoCobParcelasProposta.NumParcGer_Ptcpp = PropostaParcela.NumParcGer_ppar
INNER JOIN PixTransacaoCob
   ON  PixTransacaoCob.Id_Ptc = PixTransacaoCobParcelasProposta.IdPtc_Ptcpp
WHERE  PixTransacaoCob.StatusPixCob_Ptc = 1  
   AND PropostaVenda.NumProp_pven = {0};", numProposta)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
