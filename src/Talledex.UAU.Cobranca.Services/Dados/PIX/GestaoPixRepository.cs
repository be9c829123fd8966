using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.DAL;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Repositorio;
using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.Collections.Specialized;

namespace Talledex.UAU.Cobranca.Services.Dados.PIX
{
    public class GestaoPixRepository
    {
        /// <summary>
        /// Consulta o DataSet de dados do PIX e retorna os dados convertidos em uma lista de uma entidade de transação PIX.
        /// </summary>
        /// <typeparam name="T">Entidade de transação PIX que será usada para transportar os dados consultados.</typeparam>
        /// <param name="Empresa">Código da empresa na qual está vinculada a transação PIX.</param>
        /// <param name="DataInicio">Data de início de consulta dos dados.</param>
        /// <param name="DataFinal">Data final de consulta dos dados.</param>
        /// <param name="status">Status das transações PIX que serão consultadas.</param>
        /// <returns>Uma lista da entidade de transação PIX, com os dados convertidos (T).</returns>
        public List<T> ConsultarDadosPIXCobranca<T>(string Empresa, DateTime DataInicio, DateTime DataFinal, string status)
        {
            // Reads the general setting WPermissaoContaParcela. Only the value "SIM", in any
            // letter case, turns on the bank-account permission filter below. A missing row leaves
            // the string empty, so the filter is off.
            ConfigGerais configGerais = new ConfigGerais();
            configGerais.Query.AddResultColumn("Valor_cfg");
            configGerais.Where.Item_cfg.Value = "ConfGeral";
            configGerais.Where.Configuracao_cfg.Value = "WPermissaoContaParcela";
            configGerais.Query.Load("AND");
            string configuracao = string.Empty;
            if (configGerais.RowCount > 0)
            {
                configuracao = configGerais.GetColumn("Valor_cfg").ToString();
            }
            // A DataFinal left at its default means there is no upper bound. It only matters when
            // DataInicio is set, because that is the only place DataFinal is used.
            if (DataFinal == DateTime.MinValue)
            {
                DataFinal = DateTime.MaxValue;
            }

            SqlClientEntity Pix = new SqlClientEntity();

            string usuarioLogado = ContextoSeguranca.UsuarioUAU;

            StringBuilder SQL = new StringBuilder()
            .AppendLine("SELECT DISTINCT ")
            .AppendLine("       T.Id_Ptc, T.Txid_Ptc ,T.NumRevisao_Ptc ,T.EmpresaPixEmissor_ptc ,T.BancoPixEmissor_ptc ,T.ContaPixEmissor_ptc")
            .AppendLine("      ,T.ChavePixEmissor_ptc ,T.UsrCad_ptc ,T.DataCriacao_ptc ,T.StatusPixCob_Ptc ,T.UrlPayloadLocation_Ptc ,T.JsonRegistro_Ptc ,T.Endtoendid_Ptc")
            .AppendLine("      ,T.ValorPago_Ptc ,T.DataHoraPagamento_Ptc ,T.InfoPagador_Ptc ,T.CpfCnpjPagador_Ptc ,T.NomePagador_Ptc ,T.DataCancelamento_Ptc ,T.UsrCancelamento_Ptc")
            .AppendLine("      ,T.DataVencimento_Ptc ,T.ExpiracaoSegundos_Ptc ,T.ClienteVen_Ptc ,T.DataCriacaoShort_Ptc ,T.QRCodeBase64_Ptc ,T.ValorTotalCob_Ptc ,T.NumPadraoCob_Ptc")
            .AppendLine("      ,T.DescricaoInfoAdicionais_Ptc ,T.PixCopiaCola_Ptc ,T.JsonRetornoPagamento_Ptc ,T.DataCalculo_Ptc, T.TipoTransacao_Ptc ")
            .AppendLine("FROM   PixTransacaoCob T");
            // With the setting on, charges whose emitting company and charge pattern have no
            // matching ParametroCobranca row drop out through the inner join. The left joins pull
            // in the logged-in user's BancoContaUsuarios row for the charge's bank account, if the
            // user has one.
            if (configuracao.ToUpper() == "SIM")
            {
                SQL.AppendLine("             INNER JOIN ParametroCobranca")
                .AppendLine("           ON T.EmpresaPixEmissor_ptc = ParametroCobranca.Empresa_pcb")
                .AppendLine("       AND T.NumPadraoCob_Ptc = ParametroCobranca.Num_pcb")
                .AppendLine("       LEFT JOIN CCorrente")
                .AppendLine("           ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb")
                .AppendLine("           AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb")
                .AppendLine("           AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb")
                .AppendLine("       LEFT JOIN BancoContaUsuarios")
                .AppendLine("       ON  BancoContaUsuarios.Empresa_BcoCont = ParametroCobranca.Empresa_pcb")
                .AppendLine("       AND BancoContaUsuarios.Conta_BcoCont = ParametroCobranca.ContaBanco_pcb")
                .AppendLine("       AND BancoContaUsuarios.Banco_BcoCont = ParametroCobranca.NumeroBanco_pcb")
                .AppendLine($"       AND BancoContaUsuarios.Usuario_BcoCont = '{EscaparValor(usuarioLogado)}'");
            }


            //Condições
            StringBuilder Where = new StringBuilder();

            if (Empresa != "")
            {
               // Empresa may hold several comma-separated codes, such as "1,2". Each code must
               // parse as a long, or the call throws before any query runs.
               Where.Append($"EmpresaPixEmissor_ptc in ({MontarListaNumerica(Empresa)}) AND ");
            }

            if (DataInicio != DateTime.MinValue)
            {
                // The time of day in both dates is ignored. The range runs from 00:00:00 on the
                // start day to 23:59:59 on the end day. An open end becomes 9999/12/31 23:59:59.
                Where.Append($"DataCriacao_ptc BETWEEN  '{DataInicio.ToString("yyyy/MM/dd 00:00:00")}' and '{DataFinal.ToString("yyyy/MM/dd 23:59:59")}' AND ");
            }

            if (!string.IsNullOrEmpty(status))
            {
                // Status may also be a comma-separated list of numeric codes. An empty or null
                // status leaves status out of the filter.
                Where.Append($"StatusPixCob_Ptc IN ({MontarListaNumerica(status)}) AND ");
            }


            if (configuracao.ToUpper() == "SIM")
            {
                // Keeps only rows where the left join found nothing. Any charge whose bank account
                // has a BancoContaUsuarios row for the logged-in user is excluded from the list.
                Where.Append("BancoContaUsuarios.Conta_BcoCont IS NULL AND ");
            }

            if (!string.IsNullOrEmpty(Where.ToString()))
            {
                // Every condition ends in "AND " (four characters), so removing the last four
                // strips the trailing connector. For example, "A AND B AND " becomes "A AND B ",
                // with the final space removed along with "AND".
                SQL.AppendLine($"WHERE {Where.Remove(Where.Length - 4, 4)}");
            }

            ListDictionary parameter = null;

            // No parameters are passed, so every value is written into the SQL text itself. Text
            // values go through EscaparValor or MontarListaTexto, and numeric lists go through
            // MontarListaNumerica.
            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta o DataSet para dar um detalhamento do TXID
        /// </summary>
        /// <param name="TXID">Dado de busca da transação PIX.</param>
        /// <returns>Uma lista da entidade de transação PIX </returns>
        public List<T> ConsultaDadosPIXVisualizacao<T>(string TXID)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // TXID may carry several comma-separated ids. The left joins keep a charge even when
            // it has no PIX parameter or e-mail pattern; the e-mail columns then come back null.
            StringBuilder SQL = new StringBuilder()
                .AppendLine("SELECT Txid_ptc ,PixCopiaCola_Ptc ,Email_pes, nome_pes, NumPadraoCob_Ptc")
                .AppendLine("      ,AssuntoPadrao_cpe ,CorpoEmailPadrao_cpe ,TipoEmail_cpe")
                .AppendLine("      ,EmailRemetenteCorp_cpe ,EmailCco_cpe ,EmailCc_cpe, NumPadraoEmail_Ppc")
                .AppendLine("FROM   PixTransacaoCob")
                .AppendLine("	  INNER JOIN Pessoas ON Pessoas.cod_pes = PixTransacaoCob.ClienteVen_Ptc")
                .AppendLine("       INNER JOIN ParametroCobranca ON  ParametroCobranca.Num_pcb = PixTransacaoCob.NumPadraoCob_Ptc")
                .AppendLine("                  AND ParametroCobranca.Empresa_pcb = PixTransacaoCob.EmpresaPixEmissor_ptc")
                .AppendLine("       LEFT  JOIN PixParametroCob ON  PixParametroCob.Empresa_Ppc = ParametroCobranca.Empresa_pcb")
                .AppendLine("                  AND PixParametroCob.Num_Ppc = ParametroCobranca.Num_pcb")
                .AppendLine("       LEFT  JOIN ConfigPadraoEmail ON  ConfigPadraoEmail.Num_cpe = PixParametroCob.NumPadraoEmail_Ppc")
                .AppendLine($"WHERE  Txid_Ptc IN ({MontarListaTexto(TXID)})");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta o DataSet do pagador
        /// </summary>
        /// <param name="TXID">Dado de busca da transação PIX.</param>
        /// <returns>A lista da entidade de transação PIX </returns>
        public List<T> ConsultaDadosPagadorRelatorio<T>(string TXID)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // Inner join on Pessoas, so a charge whose client has no Pessoas row returns an empty
            // list.
            StringBuilder SQL = new StringBuilder()
                .AppendLine(" SELECT PixTransacaoCob.ClienteVen_Ptc, pessoas.nome_pes, pessoas.cpf_pes ")
                .AppendLine(" FROM PixTransacaoCob")
                .AppendLine(" INNER JOIN Pessoas ON")
                .AppendLine("      PixTransacaoCob.ClienteVen_Ptc = Pessoas.cod_pes")
                .AppendLine(" WHERE")
                .AppendLine($"      PixTransacaoCob.Txid_Ptc = '{EscaparValor(TXID)}'");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta o DataSet do recebedor
        /// </summary>
        /// <param name="TXID">Dado de busca da transação PIX.</param>
        /// <returns>A lista da entidade de transação PIX </returns>
        public List<T> ConsultaDadosRecebedorRelatorio<T>(string TXID)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // Both joins are inner joins. A charge without a matching company, or without a
            // PixParametroCob row for its company and pattern, returns nothing.
            StringBuilder SQL = new StringBuilder()
                .AppendLine(" SELECT PixTransacaoCob.ChavePixEmissor_ptc, PixTransacaoCob.BancoPixEmissor_ptc,")
                .AppendLine("   PixTransacaoCob.EmpresaPixEmissor_ptc, Empresas.Desc_emp, Empresas.CGC_emp,")
                .AppendLine("   PixParametroCob.CorFonteCobImpressa_Ppc, PixParametroCob.CorFundoCobImpressa_Ppc,")
                .AppendLine("   PixParametroCob.LogoBase64_Ppc, PixTransacaoCob.Endtoendid_Ptc, PixParametroCob.YourClientId_Ppc")
                .AppendLine(" FROM PixTransacaoCob")
                .AppendLine("   INNER JOIN Empresas ON")
                .AppendLine("       PixTransacaoCob.EmpresaPixEmissor_ptc = Empresas.Codigo_emp")
                .AppendLine("   INNER JOIN PixParametroCob ON")
                .AppendLine("       PixTransacaoCob.EmpresaPixEmissor_ptc = PixParametroCob.Empresa_Ppc and")
                .AppendLine("       PixTransacaoCOb.NumPadraoCob_Ptc = PixParametroCob.Num_Ppc")
                .AppendLine($" WHERE PixTransacaoCob.Txid_Ptc = '{EscaparValor(TXID)}'");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta o DataSet da cobrança
        /// </summary>
        /// <param name="TXID">Dado de busca da transação PIX.</param>
        /// <returns>A lista da entidade de transação PIX </returns>
        public List<T> ConsultaDadosCobrancaRelatorio<T>(string TXID)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            StringBuilder SQL = new StringBuilder()
                .AppendLine(" SELECT PixTransacaoCob.Txid_ptc, PixTransacaoCob.PixCopiaCola_Ptc, PixTransacaoCob.QRCodeBase64_Ptc,")
                .AppendLine("   PixTransacaoCob.ValorTotalCob_Ptc, PixTransacaoCob.DataVencimento_Ptc, PixTransacaoCob.DescricaoInfoAdicionais_Ptc")
                .AppendLine(" FROM PixTransacaoCob")
                .AppendLine($" WHERE PixTransacaoCob.Txid_Ptc = '{EscaparValor(TXID)}'");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta o DataSet Simples
        /// </summary>
        /// <param name="TXID">Dado de busca da transação PIX.</param>
        /// <returns>A lista da entidade de transação PIX </returns>
        public List<T> ConsultaDadosBoletoAssuntoEmail<T>(string TXID)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // The first branch covers charges tied to sales-proposal instalments and the second
            // covers ordinary sale instalments, both renamed to Obra_ven and Num_ven. UNION
            // removes duplicate rows. A charge with no linked instalment of either kind is not
            // returned.
            StringBuilder SQL = new StringBuilder()
                .AppendLine("SELECT PixTransacaoCob.Id_Ptc, PixTransacaoCob.Txid_Ptc, PixTransacaoCob.DataVencimento_Ptc, PixTransacaoCob.ValorTotalCob_Ptc, ")
                .AppendLine("   Empresas.Desc_emp, Pessoas.nome_pes, PropostaVenda.Obra_pven AS Obra_ven, PixTransacaoCobParcelasProposta.NumProp_Ptcpp AS Num_ven ")
                .AppendLine("FROM PixTransacaoCob ")
                .AppendLine("INNER JOIN Pessoas ")
                .AppendLine("   ON PixTransacaoCob.ClienteVen_Ptc = Pessoas.cod_pes ")
                .AppendLine("INNER JOIN Empresas ")
                .AppendLine("   ON PixTransacaoCob.EmpresaPixEmissor_ptc = Empresas.Codigo_emp ")
                .AppendLine("INNER JOIN PixTransacaoCobParcelasProposta ")
                .AppendLine("   ON  PixTransacaoCob.Id_Ptc = PixTransacaoCobParcelasProposta.IdPtc_Ptcpp ")
                .AppendLine("INNER JOIN PropostaVenda ")
                .AppendLine("   ON  PropostaVenda.NumProp_pven = PixTransacaoCobParcelasProposta.NumProp_Ptcpp ")
                .AppendLine($"WHERE PixTransacaoCob.Txid_Ptc in ({MontarListaTexto(TXID)})")
                .AppendLine("UNION ")
                .AppendLine("SELECT PixTransacaoCob.Id_Ptc, PixTransacaoCob.Txid_Ptc, PixTransacaoCob.DataVencimento_Ptc, PixTransacaoCob.ValorTotalCob_Ptc, ")
                .AppendLine("    Empresas.Desc_emp, Pessoas.nome_pes, PixTransacaoCobParcelas.Obra_Ptcp AS Obra_ven, PixTransacaoCobParcelas.NumVend_Ptcp AS Num_ven ")
                .AppendLine("FROM PixTransacaoCob ")
                .AppendLine("INNER JOIN Pessoas ")
                .AppendLine("   ON PixTransacaoCob.ClienteVen_Ptc = Pessoas.cod_pes ")
                .AppendLine("INNER JOIN Empresas ")
                .AppendLine("   ON PixTransacaoCob.EmpresaPixEmissor_ptc = Empresas.Codigo_emp ")
                .AppendLine("INNER JOIN PixTransacaoCobParcelas ")
                .AppendLine("   ON PixTransacaoCob.Id_Ptc = PixTransacaoCobParcelas.Id_Ptc ")
                .AppendLine($"WHERE PixTransacaoCob.Txid_Ptc in ({MontarListaTexto(TXID)})");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta o DataSet Simples
        /// </summary>
        /// <param name="TXID">Dado de busca da transação PIX.</param>
        /// <returns>A lista da entidade de transação PIX </returns>
        public List<T> ConsultaDadosMensagemPix<T>(string TXID)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // Unlike the e-mail subject query, this one needs no instalments: only the client and
            // the company must exist.
            StringBuilder SQL = new StringBuilder()
                .AppendLine("SELECT PixTransacaoCob.Id_Ptc, PixTransacaoCob.Txid_Ptc, PixTransacaoCob.DataVencimento_Ptc, PixTransacaoCob.ValorTotalCob_Ptc, ")
                .AppendLine("   PixTransacaoCob.EmpresaPixEmissor_ptc, Empresas.Desc_emp, Pessoas.nome_pes, PixTransacaoCob.DescricaoInfoAdicionais_Ptc, ")
                .AppendLine("   PixTransacaoCob.PixCopiaCola_Ptc")
                .AppendLine("FROM PixTransacaoCob ")
                .AppendLine("INNER JOIN Pessoas ")
                .AppendLine("   ON PixTransacaoCob.ClienteVen_Ptc = Pessoas.cod_pes ")
                .AppendLine("INNER JOIN Empresas ")
                .AppendLine("   ON PixTransacaoCob.EmpresaPixEmissor_ptc = Empresas.Codigo_emp ")
                .AppendLine($"WHERE PixTransacaoCob.Txid_Ptc in ({MontarListaTexto(TXID)})");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta o DataSet de dados das parcelas de transações PIX passando o ID da transação desejada.
        /// </summary>
        /// <param name="transacoes">ID que será usado como dado de busca para retornar a transação PIX e suas respectivas parcelas.</param>
        /// <returns>Uma lista da entidade de transação e parcelas PIX</returns>
        public List<T> ConsultarParcelasTransacaoPix<T>(int transacoes)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // Inner join, so a transaction with no rows in PixTransacaoCobParcelas gives an empty
            // list. There is one row per instalment.
            StringBuilder SQL = new StringBuilder()
                .AppendLine("SELECT PixTransacaoCob.Id_Ptc ,Obra_Ptcp ,NumVend_Ptcp ,NumParc_Ptcp ,Tipo_Ptcp ,NumParcGer_Ptcp ,Empresa_Ptcp ,DataVencimento_Ptcp ,ValorParcela_Ptcp, ValorAcrecimo_Ptcp, ValorDesconto_Ptcp, Txid_Ptc, Antecipacao_Ptcp")
                .AppendLine("FROM   PixTransacaoCob ")
                .AppendLine("INNER JOIN  PixTransacaoCobParcelas ON PixTransacaoCob.Id_Ptc = PixTransacaoCobParcelas.Id_Ptc")
                .AppendLine($"WHERE  PixTransacaoCob.Id_Ptc = {transacoes}");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta o DataSet de dados das parcelas de transações PIX de proposta passando o ID da transação desejada.
        /// </summary>
        /// <param name="transacao">ID que será usado como dado de busca para retornar a transação PIX e suas respectivas parcelas de proposta.</param>
        /// <returns>Uma lista da entidade de transação e parcelas das propostas PIX</returns>
        public List<T> ConsultarParcelasPropostaTransacaoPix<T>(long transacao)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // Only proposal instalments whose proposal exists in PropostaVenda are returned.
            StringBuilder SQL = new StringBuilder()
                .AppendLine("SELECT PixTransacaoCobParcelasProposta.id_Ptcpp, PixTransacaoCobParcelasProposta.IdPtc_Ptcpp, PixTransacaoCobParcelasProposta.NumProp_Ptcpp, PixTransacaoCobParcelasProposta.NumParc_Ptcpp, ")
                .AppendLine(" PixTransacaoCobParcelasProposta.Tipo_Ptcpp, PixTransacaoCobParcelasProposta.NumParcGer_Ptcpp, PixTransacaoCobParcelasProposta.Empresa_Ptcpp, PixTransacaoCobParcelasProposta.DataVencimento_Ptcpp, ")
                .AppendLine(" PixTransacaoCobParcelasProposta.ValorParcela_Ptcpp, PixTransacaoCobParcelasProposta.Antecipacao_Ptcpp, PixTransacaoCobParcelasProposta.ValorAcrescimo_Ptcpp, PixTransacaoCobParcelasProposta.ValorDesconto_Ptcpp, ")
                .AppendLine(" PropostaVenda.Obra_pven, PixTransacaoCob.Id_Ptc, PixTransacaoCob.Txid_Ptc")
                .AppendLine("FROM   PixTransacaoCobParcelasProposta ")
                .AppendLine("INNER JOIN PixTransacaoCob ON  PixTransacaoCob.Id_Ptc = PixTransacaoCobParcelasProposta.IdPtc_Ptcpp ")
                .AppendLine("INNER JOIN PropostaVenda ON  PropostaVenda.NumProp_pven = PixTransacaoCobParcelasProposta.NumProp_Ptcpp ")
                .AppendLine($"WHERE  Id_Ptc = {transacao}");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Recupera os tipos de parcelas cadastrados no sistema.
        /// </summary>
        /// <typeparam name="T">
        /// Entidade usada para fazer a conversão dos dados vindos do banco para montar a 
        /// lista de dados.
        /// </typeparam>
        /// <returns>Uma lista da entidade que foi colocada no parâmetro de método.</returns>
        public List<T> BuscaTiposParcelas<T>()

        {


            SqlClientEntity Pix = new SqlClientEntity();


            StringBuilder SQL = new StringBuilder()

                .AppendLine("SELECT Parcelas.Tipo_par, Parcelas.Descricao_par FROM Parcelas");


            ListDictionary parameter = null;


            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);

            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Recupera os tipos de status de cobrança PIX cadastrados no sistema.
        /// </summary>
        /// <typeparam name="T">
        /// Entidade usada para fazer a conversão dos dados vindos do banco para montar a 
        /// lista de dados.
        /// </typeparam>
        /// <returns>Uma lista da entidade que foi colocada no parâmetro de método.</returns>
        public List<T> BuscaTiposStatusPIX<T>()

        {


            SqlClientEntity Pix = new SqlClientEntity();


            StringBuilder SQL = new StringBuilder()

                .AppendLine("select PixStatusCob.Id_Pixsc, PixStatusCob.Descricao_Pixsc from PixStatusCob");


            ListDictionary parameter = null;


            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);

            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Método definido para alterar o status da transação pix para ser baixado, desde que o status seja ATIVA (Status = 1)
        /// </summary>
        /// <param name="novoStatus">Vai ser o novo status que será alterado do PIX</param>
        /// <param name="tipoBusca">Tipo da busca, caso a busca seja de dados de obra e número de venda, este parâmetro deverá ser "0", caos envie do txid como parâmetros, enviar "1"</param>
        /// <param name="obra">valor da obra que será utilizada na busca caso seja necessária</param>
        /// <param name="numeroVenda">valor da venda que será utilizada na busca caso seja necessária</param>
        /// <param name="empresa">valor da empresa que será utilizada na busca caso seja necessária</param>
        /// <param name="TXID">valor do TXID que será utilizada na busca caso seja necessária</param>
        /// <returns>Verdadeiro caso a alteração seja executada sem erros, e falso caso ocorra algum erro</returns>
        public bool AlterarStatusPix(int novoStatus, int tipoBusca, string obra = null, int numeroVenda = 0, int empresa = 0, string TXID = null)
        {
            try
            {
                SqlClientEntity Pix = new SqlClientEntity();

                string usuarioLogado = ContextoSeguranca.UsuarioUAU;

                // The cancellation user and date are stamped with whatever novoStatus is given,
                // not only when cancelling.
                StringBuilder SQL = new StringBuilder()
                .AppendLine("UPDATE PixTransacaoCob ")

                //Novo status que será alterado do PIX
                .AppendLine($"  SET PixTransacaoCob.StatusPixCob_Ptc = {novoStatus}, ")
                .AppendLine($"  PixTransacaoCob.UsrCancelamento_Ptc = '{EscaparValor(usuarioLogado)}',")
                .AppendLine($"  PixTransacaoCob.DataCancelamento_Ptc = GETDATE()")
                .AppendLine("FROM PixTransacaoCob ");

                // tipoBusca 0 selects by sale instalment (construction work, sale number,
                // company), so every active charge linked to any instalment of that sale is
                // updated. tipoBusca 1 selects by a comma-separated TXID list.
                if (tipoBusca == 0)
                {
                    SQL.AppendLine("INNER JOIN PixTransacaoCobParcelas")
                    .AppendLine("ON PixtransacaoCob.Id_Ptc = PixTransacaoCobParcelas.Id_Ptc ")

                    .AppendLine($"WHERE PixTransacaoCobParcelas.Obra_Ptcp = '{EscaparValor(obra)}'")
                    .AppendLine($"  AND PixTransacaoCobParcelas.NumVend_Ptcp = {numeroVenda}")
                    .AppendLine($"  AND PixTransacaoCobParcelas.Empresa_Ptcp = {empresa}")
                    ;
                }
                else if (tipoBusca == 1)
                {
                    SQL.AppendLine($"WHERE PixTransacaoCob.Txid_Ptc IN ({MontarListaTexto(TXID)}) ");
                }


                //Restrição do status que deverá ser alterado
                SQL.AppendLine("AND PixTransacaoCob.StatusPixCob_Ptc = 1");


                //Chamada Query
                ListDictionary param = null;
                int linhasAfetadas = 0;
                // The affected row count is not checked. A match on zero rows still returns true.
                Pix.ExecuteSql(SQL.ToString(), ref param, UAUADODB.CommandTypeEnum.adCmdText, ref linhasAfetadas);

                return true;
            }
            catch (Exception ex)
            {
                // Any failure, whether building the SQL or running it, is reported only as false.
                // The exception detail is not kept.
                return false;
            }
        }

        /// <summary>
        /// Verificar se existe algum PIX cobrança ativa primeiro para realizar a baixa da parcela, caso não exista PIX Cobrança ativa, seguir o método normal de baixa e renegociação
        /// </summary>
        /// <typeparam name="T">Entidade de transação PIX usada para transportar os dados consultados.</typeparam>
        /// <param name="obra">Dado que será usado para executar a operação de busca.</param>
        /// <param name="numeroVenda">Dado que será usado para executar a operação de busca.</param>
        /// <param name="empresa">Dado que será usado para executar a operação de busca.</param>
        /// <param name="numeroParcela">Dado que será usado para executar a operação de busca.</param>
        /// <param name="tipoParcela">Dado que será usado para executar a operação de busca.</param>
        /// <param name="numParcGer">Dado que será usado para executar a operação de busca.</param>
        /// <returns>Uma lista da entidade de transação PIX</returns>
        public List<T> VerificaPixParcelas<T>(string obra, int numeroVenda, int empresa, int numeroParcela, string tipoParcela, int numParcGer)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // All six keys identify a single instalment. Only charges still active (status 1) are
            // returned, so an empty list means the normal settlement path applies.
            StringBuilder SQL = new StringBuilder()
            .AppendLine("SELECT * FROM PixTransacaoCob ")
            .AppendLine("INNER JOIN PixTransacaoCobParcelas ON")
            .AppendLine("       PixTransacaoCob.Id_Ptc = PixTransacaoCobParcelas.id_ptc")
            .AppendLine($"WHERE PixTransacaoCobParcelas.NumVend_Ptcp = {numeroVenda} and ")
            .AppendLine($"      PixTransacaoCobParcelas.NumParc_Ptcp = {numeroParcela} and ")
            .AppendLine($"      PixTransacaoCobParcelas.NumParcGer_Ptcp = {numParcGer} and ")
            .AppendLine($"      PixTransacaoCobParcelas.Obra_Ptcp = '{EscaparValor(obra)}' and ")
            .AppendLine($"      PixTransacaoCobParcelas.Empresa_Ptcp = {empresa} and ")
            .AppendLine($"      PixTransacaoCobParcelas.Tipo_Ptcp = '{EscaparValor(tipoParcela)}' and ")
            .AppendLine("       PixTransacaoCob.StatusPixCob_Ptc = 1");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Verificar se existe algum PIX cobrança ativa primeiro para realizar a baixa da parcela, caso não exista PIX Cobrança ativa, seguir o método normal de baixa e renegociação
        /// </summary>
        /// <typeparam name="T">Entidade de transação PIX usada para transportar os dados consultados.</typeparam>
        /// <param name="numeroProposta">Dado que será usado para executar a operação de busca.</param>
        /// <param name="numeroParcela">Dado que será usado para executar a operação de busca.</param>
        /// <param name="tipoParcela">Dado que será usado para executar a operação de busca.</param>
        /// <param name="numeroParcelaGeral">Dado que será usado para executar a operação de busca.</param>
        /// <returns>Uma lista da entidade de transação PIX</returns>
        public List<T> VerificaPixParcelasProposta<T>(int numeroProposta, int numeroParcela, string tipoParcela, int numeroParcelaGeral)
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // Same check as VerificaPixParcelas, but for proposal instalments keyed by proposal,
            // instalment number, type and general instalment number.
            StringBuilder SQL = new StringBuilder()
            .AppendLine("SELECT * FROM PixTransacaoCob ")
            .AppendLine("INNER JOIN PixTransacaoCobParcelasProposta ON")
            .AppendLine("       PixTransacaoCobParcelasProposta.IdPtc_Ptcpp = PixTransacaoCob.Id_Ptc ")
            .AppendLine($"WHERE PixTransacaoCobParcelasProposta.NumProp_Ptcpp = {numeroProposta} and ")
            .AppendLine($"      PixTransacaoCobParcelasProposta.NumParc_Ptcpp = {numeroParcela} and ")
            .AppendLine($"      PixTransacaoCobParcelasProposta.Tipo_Ptcpp = '{EscaparValor(tipoParcela)}' and ")
            .AppendLine($"      PixTransacaoCobParcelasProposta.NumParcGer_Ptcpp = {numeroParcelaGeral} and ")
            .AppendLine("       PixTransacaoCob.StatusPixCob_Ptc = 1");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Consulta as cobranças PIX que estão com a situação ATIVA, para que se possa validar o vencimento
        /// de cada uma delas.
        /// </summary>
        /// <typeparam name="T">Entidade utilizada para fazer a tranferência dos dados vindos da busca do SQL, para a Lista</typeparam>
        /// <returns>Lista de transações PIX</returns>
        public List<T> ConsultarCobrancasPixVencidas<T>()
        {
            SqlClientEntity Pix = new SqlClientEntity();

            // Active charges are matched through the status table's StatusBacen_Pixsc text
            // 'ATIVA', not through the numeric status id 1 used elsewhere in this class.
            StringBuilder SQL = new StringBuilder()
                .AppendLine($" SELECT PixTransacaoCob.Id_Ptc, Txid_Ptc,DataCriacao_ptc, ")
                .AppendLine($" StatusPixCob_Ptc, Descricao_Pixsc,")
                .AppendLine($" EmpresaPixEmissor_ptc, BancoPixEmissor_ptc , NumPadraoCob_Ptc")
                .AppendLine($" FROM   PixTransacaoCob")
                .AppendLine($" INNER JOIN PixStatusCob ON PixTransacaoCob.StatusPixCob_Ptc = PixStatusCob.Id_Pixsc")
                .AppendLine($" WHERE StatusBacen_Pixsc = 'ATIVA'");

            ListDictionary parameter = null;

            Pix.LoadFromSqlRepository(SQL.ToString(), ref parameter);
            return Pix.GetToList<T>();
        }

        /// <summary>
        /// Vai trazer o usuario do email padrão que será utilizado no envio do email de cobrança PIX
        /// </summary>
        /// <param name="padraoCobranca">Número do padrão de email</param>
        /// <returns>O usuário do email padrão, ou vazio caso não exista</returns>
        public string RetornarUsuarioEmailPadraoCobranca(int padraoCobranca)
        {
            ConfigPadraoEmail _configPadraoEmail = new ConfigPadraoEmail();
            // The user variable is VARCHAR(8), so SQL Server cuts a longer user name to eight
            // characters when the value is assigned.
            StringBuilder SQL = new StringBuilder()
                .AppendLine($"DECLARE @NumperoPadrao AS INT; DECLARE @UsuarioLogado AS VARCHAR(8)")
                .AppendLine($"SET @NumperoPadrao = {padraoCobranca}")
                .AppendLine($"SET @UsuarioLogado = '{EscaparValor(ContextoSeguranca.UsuarioUAU)}'")
                .AppendLine($"SELECT UsrPermEmailCorporativo.Usr_upec [Usuario]")
                .AppendLine($"FROM   ConfigPadraoEmail")
                .AppendLine($"       INNER JOIN EmailCorporativo ON  EmailCorporativo.EmailRemetente_EmailCorp = ConfigPadraoEmail.EmailRemetenteCorp_cpe")
                .AppendLine($"       INNER JOIN UsrPermEmailCorporativo ON  UsrPermEmailCorporativo.EmailRemetente_upec = EmailCorporativo.EmailRemetente_EmailCorp")
                .AppendLine($"       LEFT  JOIN UsuarioEmail ON  EmailCorporativo.ServidorSMTP_EmailCorp = UsuarioEmail.ServidorSmtp_UsrEmail")
                .AppendLine($"              AND EmailCorporativo.UsuarioSMTP_EmailCorp = UsuarioEmail.UsuarioSMTP_UsrEmail")
                .AppendLine($"WHERE  ConfigPadraoEmail.Num_cpe = @NumperoPadrao")
                .AppendLine($"       AND UsrPermEmailCorporativo.Usr_upec = @UsuarioLogado");

            ListDictionary parameter = null;
            _configPadraoEmail.LoadFromSqlRepository(SQL.ToString(), ref parameter);

            if (_configPadraoEmail.RowCount > 0)
            {
                // Only the first row's value is read. Several matching rows, for example through
                // UsuarioEmail, give the same user.
                return _configPadraoEmail.GetColumn("Usuario").ToString();
            }

            return string.Empty;
        }

        /// <summary>
        /// Duplica as aspas simples de um valor de texto para que possa ser usado dentro de um literal SQL.
        /// </summary>
        /// <param name="valor">Valor de texto que será usado na consulta.</param>
        /// <returns>O valor com as aspas simples duplicadas.</returns>
        private static string EscaparValor(string valor)
        {
            // A null value returns null. Inside an interpolated literal that yields '', an empty
            // SQL string.
            return valor?.Replace("'", "''");
        }

        /// <summary>
        /// Monta uma lista de literais de texto SQL a partir de valores separados por vírgula.
        /// </summary>
        /// <param name="valores">Valores separados por vírgula, com ou sem aspas simples.</param>
        /// <returns>A lista de literais de texto para uso em uma cláusula IN.</returns>
        private static string MontarListaTexto(string valores)
        {
            // Quotes around each item are stripped and then re-added, so "a,b" and "'a','b'"
            // produce the same list: 'a','b'. A null or empty input produces the single item '',
            // which matches no id.
            return string.Join(",", (valores ?? string.Empty).Split(',')
                .Select(v => $"'{EscaparValor(v.Trim().Trim('\''))}'"));
        }

        /// <summary>
        /// Monta uma lista de valores numéricos SQL a partir de valores separados por vírgula.
        /// </summary>
        /// <param name="valores">Valores numéricos separados por vírgula.</param>
        /// <returns>A lista de valores numéricos para uso em uma cláusula IN.</returns>
        private static string MontarListaNumerica(string valores)
        {
            // Each item is re-rendered from a parsed long, so only digits and a sign reach the
            // SQL. For example, " '12' " becomes 12. A null, empty or non-numeric item throws.
            return string.Join(",", valores.Split(',')
                .Select(v => long.Parse(v.Trim().Trim('\'')).ToString()));
        }
    }
}
