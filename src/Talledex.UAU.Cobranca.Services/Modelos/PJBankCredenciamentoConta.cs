using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Onboarding request for a company account at PJBank. Property names are lower case with
    /// underscores, so they can line up with the request's JSON keys when serialized by name.
    /// </summary>
    public class PJBankCredenciamentoConta : IBoletoIntermediarioDigitalDto, IDisposable
    {
        /// <summary>
        /// Nome da empresa a ser credenciada.
        /// </summary>
        public string? nome_empresa { get; set; }

        /// <summary>
        /// Nome fantasia da empresa a ser credenciada.
        /// </summary>
        public string? nome_fantasia { get; set; }

        /// <summary>
        /// Numero da conta a receber os repasses, atenção: Só é necessário caso o repasse seja manual
        /// </summary>
        public string? conta_repasse { get; set; }

        /// <summary>
        /// Agencia da conta a receber os repasses, apenas caso manual, é necessário caso a instituição de repasses seja a caixa econômica
        /// </summary>
        public string? agencia_repasse { get; set; }

        /// <summary>
        /// Instituição que gerará as contas de repasse e os repasses, atualmente existem apenas 2 opções:
        // Caixa Econômica ou Paraná Banco.
        // Ambas as instituições possuem a opção automática ou manual de repasses;
        // Caso a instituição selecionada for “Caixa Econômica”, ela gerará contas de repasse para o
        // lojista, que é creditado automaticamente D+1 das baixas dos boletos.
        // Para escolher o Paraná Banco como instituição de repasse, pode ser utilizado o modelo
        // manual ou automático;
        // Caso seja escolhida a opção manual, e não informada um conta para repassar
        // automaticamente todas as baixas serão acumuladas em uma conta“virtual”(Carteira) do
        // PJBank deo lojista. Esta carteira poderá ser consultada na area do lojista
        // acessando o menu Tela Inicial;
        // Caso seja escolhida a opção automática, e informada a conta para o repasse, ela será criada
        //      no Paraná Banco. O repasse será efetuado diariamente D+1 da baixa;
        /// </summary>
        public string? banco_repasse { get; set; }

        /// <summary>
        /// corrente(1) ou poupança(0).
        /// </summary>
        public string? tipo_conta_repasse { get; set; }
        
        /// <summary>
        /// CNPJ da empresa a ser credenciada.
        /// </summary>
        public string? cnpj { get; set; }

        /// <summary>
        /// DDD empresa a ser credenciada.
        /// </summary>
        public string? ddd { get; set; }

        /// <summary>
        /// Telefone empresa a ser credenciada.
        /// </summary>
        public string? telefone { get; set; }

        /// <summary>
        /// Email da empresa a ser credenciada.
        /// </summary>
        public string? email { get; set; }

        /// <summary>
        /// Endereco da empresa a ser credenciada.
        /// </summary>
        public string? endereco { get; set; }

        /// <summary>
        /// Bairro da empresa a ser credenciada.
        /// </summary>
        public string? bairro { get; set; }

        /// <summary>
        /// Cidade da empresa a ser credenciada.
        /// </summary>
        public string? cidade { get; set; }
        
        /// <summary>
        /// Unidade da empresa a ser credenciada.
        /// </summary>
        public string? estado { get; set; }

        /// <summary>
        /// Cep da empresa a ser credenciada.
        /// </summary>
        public string? cep { get; set; }
        
        /// <summary>
        /// Agencia da empresa a ser credenciada.
        /// </summary>
        public string? agencia { get; set; }

        /// <summary>
        /// Ticket médio da empresa a ser credenciada.
        /// </summary>
        public double? ticket_medio { get; set; }

        /// <summary>
        /// Faturamento médio da empresa a ser credenciada.
        /// </summary>
        public double? faturamento_mensal { get; set; }

        /// <summary>
        /// Site da empresa a ser credenciada.
        /// </summary>
        public string? site { get; set; }

        /// <summary>
        /// Tarifa de cada baixa por boleto descontado na cobrança.
        /// </summary>
        public double? tarifa { get; set; }

        /// <summary>
        /// Holds no unmanaged resources. Dispose only suppresses finalization and is safe to
        /// repeat.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
