/*
 * Static checks for billing input: a fixed list of accepted bank codes, primary-key existence
 * lookups for billing standard, company and Obras records, comparisons with today's date, and a
 * sales-history check delegated to a service resolved from FabricaServicos.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobranca.Services.Dados.Statics
{
    public static class SuporteValidation
    {
        /// <summary>
        /// Only the dictionary keys are checked, so 341, 756, 237 and 246 are the codes that pass.
        /// </summary>
        public static bool ValidarInstituicaoBancaria(int codigo)
        {
            var instituicoesBancarias = new Dictionary<int, string>()
            {
                { 341, "Banco Itaú" }, { 756, "Sicoob" }, { 237, "Banco Bradesco" }, { 246, "Banco ABC" }
            };

            return instituicoesBancarias.ContainsKey(codigo);
        }

        /// <summary>
        /// The company is cast to short, which in the default unchecked context wraps 32768 to
        /// -32768, so such a value cannot match.
        /// </summary>
        public static bool ValidarPadraoCobranca(int codigo, int empresa)
        {
            using (var bancoPadrao = new PixParametroCob())
            {
                return bancoPadrao.LoadByPrimaryKey((short)empresa, codigo);
            }
        }

        public static bool ValidarEmpresa(int empresa)
        {
            using (var ctx = new Empresas())
            {
                return ctx.LoadByPrimaryKey((short)empresa);
            }
        }

        public static bool ValidarObra(string obra, int empresa)
        {
            using (var ctx = new Obras())
            {
                return ctx.LoadByPrimaryKey(obra, (short)empresa);
            }
        }

        public static bool ValidarVenda(int venda, int empresa, string obra)
        {
            return true;
        }

        /// <summary>
        /// Compares with midnight today, so today at 10:00 is false here but true in
        /// DataMaiorOuIgualDataAtual.
        /// </summary>
        public static bool DataMenorOuIgualDataAtual(DateTime data)
        {
            return data <= DateTime.Now.Date;
        }

        public static bool DataMaiorOuIgualDataAtual(DateTime data)
        {
            return data >= DateTime.Now.Date;
        }

        /// <summary>
        /// Passes tipoValidacao ahead of isBoleto in the service call, the reverse of this method's
        /// own parameter order.
        /// </summary>
        public static bool ValidarHistoricoVendaPix(int empresa, string obra, int venda, bool isBoleto, int tipoValidacao, string tipoParcela, int parcela, int parcelaGeral)
        {
            var service = FabricaServicos.CriarInstanciaObjeto<IHistoricoVendaValidation>();
            return service.ValidarHistoricoVenda(empresa, obra, venda, tipoValidacao, isBoleto, tipoParcela, parcela, parcelaGeral);
        }
    }
}
