/*
 * Exposes a permission check and billing-pattern reads on top of an IRecebiveisService that the
 * constructor obtains from FabricaServicos. ValidarPermissaoParaAprovacao forwards a caller-chosen
 * permission to that service and returns its outcome and message. ObterPadroesCobranca fetches the
 * rows for a company and pattern number and copies each one into a new instance of the caller's
 * type T, so callers receive their own model rather than the service's objects.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.AppServices.Recebiveis.PadraoCobranca
{
    public class PadraoCobrancaService : ServicesBase
    {
        private global::Talledex.UAU.ContratosVendas.Manutencao.Renegociacao.Interfaces.IRecebiveisService padraoCobranca;
        public PadraoCobrancaService()
        {
            padraoCobranca = FabricaServicos.CriarInstanciaObjeto<global::Talledex.UAU.ContratosVendas.Manutencao.Renegociacao.Interfaces.IRecebiveisService>();
        }

        public bool ValidarPermissaoParaAprovacao(PermissaoAcesso tipoPermissao, out string mensagemRetorno)
        {
            var mensagem = string.Empty;

            // Unlike the renegotiation check, no company or obra is sent; only the permission kind
            // reaches the service. The message is forwarded whether or not the check passes.
            if (!padraoCobranca.ValidarPermissoes(tipoPermissao, out mensagem))
            {
                mensagemRetorno = mensagem;
                return false;
            }

            mensagemRetorno = mensagem;
            return true;
           
        }

        /// <summary>
        /// Método para obter padrões de cobrança
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="codigoEmpresa"></param>
        /// <param name="numPadraoCobranca"></param>
        /// <returns></returns>
        public List<T> ObterPadroesCobranca<T>(short codigoEmpresa, int numPadraoCobranca) where T : IRetornoDadosPadraoCobranca
        {
            // ToList runs the query at once, so the service is called and every row is converted
            // before the method returns; an empty result gives an empty list.
            return padraoCobranca.ObterPadroesCobranca(codigoEmpresa, numPadraoCobranca)
                .Select(x =>
                {
                    // T has no new() constraint, so a type without a public parameterless
                    // constructor fails only at run time, with an exception from Activator. This
                    // local shares the field's name and hides it inside the lambda; the outer call
                    // still uses the field.
                    T padraoCobranca = System.Activator.CreateInstance<T>();

                    padraoCobranca.Agencia = x.Agencia;
                    padraoCobranca.BoletoHibrido = x.BoletoHibrido;
                    padraoCobranca.Carteira = x.Carteira;
                    padraoCobranca.Cnpj = x.Cnpj;
                    padraoCobranca.CodBanco = x.CodBanco;
                    padraoCobranca.CodigoEmpresa = x.CodigoEmpresa;
                    padraoCobranca.Conta = x.Conta;
                    padraoCobranca.DescBanco = x.DescBanco;
                    padraoCobranca.DescConta = x.DescConta;
                    padraoCobranca.DescPadraoCobranca = x.DescPadraoCobranca;
                    padraoCobranca.DescricaoEmpresa = x.DescricaoEmpresa;
                    padraoCobranca.DescTipoCobranca = x.DescTipoCobranca;
                    padraoCobranca.ImprimirBoleto = x.ImprimirBoleto;
                    padraoCobranca.IntermediarioDigital = x.IntermediarioDigital;
                    padraoCobranca.NumPadraoCobranca = x.NumPadraoCobranca;
                    padraoCobranca.Status = x.Status;
                    padraoCobranca.TipoCobranca = x.TipoCobranca;
                    padraoCobranca.UsaPix = x.UsaPix;

                    return padraoCobranca;
                })
                .ToList();
        }
    }
}
