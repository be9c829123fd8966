using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    /// <summary>
    /// Interface para Serviços de Gerenciamento de Custas
    /// </summary>
    public interface IGerenciamentoCustasService
    {
        /// <summary>
        /// Busca se existe configuração de parcela no banco
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <returns>retornará true caso verdade e false para negação</returns>
        bool RetornaConfigParcelaBanco(short empresa);

        /// <summary>
        /// Verifica se a venda da parcela de custas possui recebidas
        /// </summary>
        /// <param name="empresa">empresa da obra</param>
        /// <param name="obra">nome da obra</param>
        /// <param name="venda">código da venda</param>
        /// <returns>retorna true caso exista e false caso não exista</returns>
        bool RetornaParcelaCustasRecebidasExiste(short empresa, string obra, int venda);


        /// <summary>
        /// Verifica se a venda já existe em vendas_recebidas.
        /// </summary>
        /// <param name="empresa">empresa da obra</param>
        /// <param name="obra">nome da obra</param>
        /// <param name="venda">código da venda</param>
        /// <returns>retorna true caso exista e false caso não exista</returns>
        bool RetornarVendasRecebidas(short empresa, string obra, int venda);

        /// <summary>
        /// Retorna o tipo da venda
        /// </summary>
        /// <param name="empresa">empresa da obra</param>
        /// <param name="obra">nome da obra</param>
        /// <param name="venda">código da venda</param>
        int RetornarTipoVenda(short empresa, string obra, int venda);

        /// <summary>
        /// Executa um query dinamica
        /// </summary>
        bool ExecutaQuery(string strQuery);

        /// <summary>
        /// Incluir os dados de venda recebida
        /// </summary>
        void IncluirDadosVendaRecebida(short empresa, string Obra, int venda);

        /// <summary>
        /// Retorna os dados de comentarios da venda
        /// </summary>
        List<object> ConsultarDadosComentarioVenda(short empresa, string Obra, int venda, int numeroParcela, int numeroGeralParcela);

        /// <summary>
        /// Exclui o processo de pagamento da custa
        /// </summary>
        bool ExcluirProcessoPagamentoCusta(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParcela);

        /// <summary>
        /// Excluir o desconto da parcela da custa
        /// </summary>
        bool ExcluirDescontoParcelaCusta(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParcela);

        /// <summary>
        /// Excluir os registros de prorrogações da parcela da custa
        /// </summary>
        bool ExlcuirProrrogacoes(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParcela);

        /// <summary>
        /// Incluir os dados na tabela Vendas Recebidas
        /// </summary>
        void IncluirVendasRecebidas(IVendas vendas);

        /// <summary>
        /// Retorna os dados da tabela vendas
        /// </summary>
        IVendas RetornarVendas(short empresa, string obra, int venda);

        /// <summary>
        /// Incluir os dados na tabela Vendas_Clientes_Recebidas
        /// </summary>
        void IncluirVendasRecebidasClientes(IVendaClientes vendaClientes);

        /// <summary>
        /// Retorna os dados da tabela vendas_clientes
        /// </summary>
        IVendaClientes RetornarVendaCliente(short empresa, string obra, int venda);

        /// <summary>
        /// Incluir os dados na tabela Vendas_Log_Parc_Recebida
        /// </summary>
        void IncluirVendasRecebidasLogParc(IVendasLogParc vendLogParc);

        /// <summary>
        /// Retorna os dados da tabela vendas_log_parc
        /// </summary>
        IVendasLogParc RetornarVendasLogParc(short empresa, string obra, int venda);

        /// <summary>
        /// Incluir os dados na tabela Itens_Venda_Recebidas
        /// </summary>
        void IncluirItensRecebidas(IItensVenda itensVenda);

        /// <summary>
        /// Retorna os dados da tabela itens_venda
        /// </summary>
        IItensVenda RetornarItensVenda(short empresa, string obra, int venda);

        /// <summary>
        /// Retorna os dados de Status da venda
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <param name="obra">Nome da Obra</param>
        /// <param name="numVenda">Número de identificação da venda</param>
        /// <returns>Retorna uma string com o status da venda</returns>
        string ConsultarStatusVenda(short empresa, string obra, int numVenda);

        /// <summary>
        /// Retorna os itens que fez parte da personalização
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <param name="obra">Nome da Obra</param>
        /// <param name="numVenda">Número de identificação da venda</param>
        /// <returns>Retorna uma lista com os dados de Unidades Personalizadas</returns>
        IEnumerable<IUnidadePer> ConsultarStatusPersonalizacao(short empresa, string obra, int numVenda);

        /// <summary>
        /// Verifica se existe Acerto Final para a Venda.
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <param name="obra">Nome da Obra</param>
        /// <param name="numVenda">Número de identificação da venda</param>
        /// <returns>Retorna um string com a quantidade de acerto Parc na Venda</returns>
        string VerificarSePossuiAcertoFinal(short empresa, string obra, int numVenda);

        /// <summary>
        /// Verifica se existe Acerto Final para a Venda.
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <param name="obra">Nome da Obra</param>
        /// <param name="numVenda">Número de identificação da venda</param>
        /// <returns>Retorna a Quantidade de Parcelas Acerto Final</returns>
        string VerificarSePossuiParcelaAcertoFinal(short empresa, string obra, int numVenda);

        /// <summary>
        /// Busca a data da venda de acordo com empresa, obra e venda
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <param name="obra">Nome da Obra</param>
        /// <param name="numVenda">Número de identificação da venda</param>
        /// <returns>Retorna a Data da venda de acordo com código passado no parametro</returns>
        string RetornaDataVenda(byte bytTipoData, short empresa, string obra, int numVenda);

        /// <summary>
        /// Verifica se uma determinada venda possui data de cadastro maior
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <param name="obra">Nome da Obra</param>
        /// <param name="numVenda">Número de identificação da venda</param>
        /// <param name="produto">Produto da unidade</param>
        /// <param name="codPerson">Número da unidade (personalização) no produto</param>
        /// <param name="strDtCadVen">Data de cadastro da venda</param>
        bool ConsultaVendaComDataCadastroMaior(short empresa, string obra, int numVenda, long produto, long codPerson, string strDtCadVen);

        /// <summary>
        /// Consulta os Itens da Venda e os Itens que fizeram parte na Athualização Monetária em vendas recebidas
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <param name="obra">Nome da Obra</param>
        /// <param name="numVenda">Número de identificação da venda</param>
        /// <returns>Retorna uma lista com os dados das Vendas</returns>
        IEnumerable<IUnidadePer> ConsultarItensVendaItensRecebidas(short empresa, string obra, int numVenda);

        /// <summary>
        /// Consulta as configurações de empresa no Config
        /// </summary>
        /// <param name="empresa">Empresa da obra</param>
        /// <param name="Configuracao_cfg">Parametro para consulta no Config</param>
        /// <returns>Retorna o valor da configuração</returns>
        string ConsultaConfigEmpresa(short empresa, string Configuracao_cfg);

        /// <summary>
        /// Gera update e executa para atualizar a data da conta_receber
        /// </summary>
        void AtualizarContaTributoParcela(short empresa, int produto, int NumPers, DateTime dtDataBase);

        /// <summary>
        /// Exclui as referidas Parcelas de contas a Receber do tipo custas.
        /// </summary>
        void DeleteContasReceber(short empresa, string obra, int numVenda, int numParcela, int numParcelaGeral);

        /// <summary>
        /// Retorna se existe custa a receber para determinada venda
        /// </summary>
        bool VerificaSeAhCustaExiste(short empresa, string obra, int numVenda, int numParcela, int numParcelaGeral);

        /// <summary>
        /// Retorna se existe custa a receber para determinada venda
        /// </summary>
        bool VerificaSeAhCustaFoiRecebida(short empresa, string obra, int numVenda, int numParcela, int numParcelaGeral);
    }
}
