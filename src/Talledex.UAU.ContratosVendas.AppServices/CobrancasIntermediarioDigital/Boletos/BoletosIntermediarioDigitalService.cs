/*
 * Merges boleto records from a digital payment intermediary with the system's own receivable
 * records, after a consult-permission check. A service instance built by a factory supplies both
 * record lists and the collection parameters. For each intermediary boleto, the code copies its
 * fields into a caller-chosen grid type and parses its text amounts and dates. It then takes
 * company, bank and "seu número" from the first local record with the same unique id. The boleto
 * query can then keep only rows with a blank company. The DTO classes below are the concrete types
 * handed to the inner service.
 */
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.CobrancasIntermediarioDigital;
using Talledex.UAU.ContratosVendas.Interfaces.CobrancasIntermediarioDigital.Boletos;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using IBoletosIntermediarioDigital = Talledex.UAU.ContratosVendas.Interfaces.CobrancasIntermediarioDigital.Boletos.IBoletosIntermediarioDigital;

namespace Talledex.UAU.ContratosVendas.AppServices.CobrancasIntermediarioDigital.Boletos
{
    internal class BoletosIntermediarioDigitalService : IBoletosIntermediarioDigitalService
    {
        /// <summary>
        /// Permission program code checked by both query methods; a failed check returns an empty
        /// list instead of throwing.
        /// </summary>
        private const string _ProgramaPermissao = "VEBOLINTDIGI";

        /// <summary>
        /// Created once in the constructor and used by every query, so each call depends on what
        /// the factory registered for the interface.
        /// </summary>
        private IBoletosIntermediarioDigital servico;

        public BoletosIntermediarioDigitalService()
        {
            servico = FabricaServicos.CriarInstanciaObjeto<IBoletosIntermediarioDigital>();
        }

        /// <summary>
        /// Returns one grid row per intermediary boleto, in the order the inner service gives them.
        /// The filter flag is applied here after the merge, not by the inner call. A missing
        /// consult permission returns an empty list.
        /// </summary>
        public List<T> ConsultarBoletosIntermediarioDigital<T>(int empresa, int padraoCob, DateTime data, bool filtrarInconsistencias) where T : class, IGridBoletosIntermediarioDigital
        {
            if (!UAUPermissao.ValidarPermissao(_ProgramaPermissao, Helpers.Sistema.PermissaoAcesso.Consultar))
                return new List<T>();

            // The inner call always receives false for filtering, so it returns every boleto and
            // inconsistent ones are picked out below.
            var listaBoletosAPI = servico.ConsultarBoletosIntermediarioDigital<DtoBoletoPJBank>(empresa, padraoCob, data, false);
            var listaContasRecebidas = servico.ConsultarBoletosUAU<DtoBoletoUAU>();

            var retBoletos = new List<T>();

            // Used only to parse dates. Its "/" date separator matches the fixed pattern, but
            // ToShortDateString below formats with the thread's current culture, not this one.
            var cultureInfo = new CultureInfo("pt-BR");

            for (int i = 0; i < listaBoletosAPI.Count(); i++)
            {
                // Activator.CreateInstance needs a public parameterless constructor. The class
                // constraint does not require one, so a T without one throws at runtime.
                var tempVar = Activator.CreateInstance<T>();

                tempVar.idUnico = listaBoletosAPI[i].id_unico;
                tempVar.idUnicoOriginal = listaBoletosAPI[i].id_unico_original;
                tempVar.nossoNumero = listaBoletosAPI[i].nosso_numero;
                tempVar.nossoNumeroOriginal = listaBoletosAPI[i].nosso_numero_original;
                tempVar.pedidoNumero = listaBoletosAPI[i].pedido_numero;
                tempVar.tokenFacilitador = listaBoletosAPI[i].token_facilitador;
                // Parsed with the invariant culture, so "1234.56" becomes 1234.56. Unlike the
                // amounts below, this one has no empty check: a null string gives 0, while an
                // empty string raises FormatException.
                tempVar.valor = Convert.ToDouble(listaBoletosAPI[i].valor, System.Globalization.CultureInfo.InvariantCulture);
                // Null or empty optional amounts become 0 rather than failing, so a 0 here can
                // mean either "absent" or a real zero.
                if (!string.IsNullOrEmpty(listaBoletosAPI[i].valor_liquido))
                {
                    tempVar.valorLiquido = Convert.ToDouble(listaBoletosAPI[i].valor_liquido, System.Globalization.CultureInfo.InvariantCulture);
                }
                else
                {
                    tempVar.valorLiquido = 0;
                }

                if (!string.IsNullOrEmpty(listaBoletosAPI[i].valor_pago))
                {
                    tempVar.valor_pago = Convert.ToDouble(listaBoletosAPI[i].valor_pago, System.Globalization.CultureInfo.InvariantCulture);
                }
                else
                {
                    tempVar.valor_pago = 0;
                }

                if (!string.IsNullOrEmpty(listaBoletosAPI[i].valor_tarifa))
                {
                    tempVar.valor_tarifa = Convert.ToDouble(listaBoletosAPI[i].valor_tarifa, System.Globalization.CultureInfo.InvariantCulture);
                }
                else
                {
                    tempVar.valor_tarifa = 0;
                }
                
                // Every row built here gets the same fixed origin label.
                tempVar.origem = "PJBank";
                // Dates must match month/day/four-digit-year exactly or ParseExact throws. A null
                // or empty date leaves the property at whatever T's constructor set, unlike the
                // amounts, which are forced to 0.
                if (!string.IsNullOrEmpty(listaBoletosAPI[i].data_vencimento))
                {
                    tempVar.data_vencimento = DateTime.ParseExact(listaBoletosAPI[i].data_vencimento, "MM/dd/yyyy", cultureInfo, DateTimeStyles.AdjustToUniversal).ToShortDateString();
                }

                if(!string.IsNullOrEmpty(listaBoletosAPI[i].data_pagamento))
                {
                    tempVar.data_pagamento = DateTime.ParseExact(listaBoletosAPI[i].data_pagamento, "MM/dd/yyyy", cultureInfo, DateTimeStyles.AdjustToUniversal).ToShortDateString();
                }

                if (!string.IsNullOrEmpty(listaBoletosAPI[i].data_credito))
                {
                    tempVar.data_credito = DateTime.ParseExact(listaBoletosAPI[i].data_credito, "MM/dd/yyyy", cultureInfo, DateTimeStyles.AdjustToUniversal).ToShortDateString();
                }

                tempVar.pagador = listaBoletosAPI[i].pagador;
                tempVar.registro_sistema_bancario = listaBoletosAPI[i].registro_sistema_bancario;
                tempVar.banco_numero = listaBoletosAPI[i].banco_numero;

                // Linear scan per boleto, so the cost grows with the product of both list sizes.
                // Matching uses ordinal string equality, and the break makes the first matching
                // local record win. Two null ids compare equal.
                for (int j = 0; j < listaContasRecebidas.Count(); j++)
                {
                    if ((listaBoletosAPI[i].id_unico == listaContasRecebidas[j].IdUnicoIntermediario_Bol))
                    {
                        tempVar.banco = listaContasRecebidas[j].Banco_Bol;
                        tempVar.empresa = listaContasRecebidas[j].Empresa_Bol;
                        tempVar.seuNumero = listaContasRecebidas[j].SeuNum_Bol;
                        break;
                    }
                }
                retBoletos.Add(tempVar);
            }

            // Keeps only rows whose company trims to empty. Trim is called directly, so every
            // row's empresa must be non-null when filtering is on.
            if (filtrarInconsistencias)
                retBoletos = retBoletos.Where(x => string.IsNullOrEmpty(x.empresa.Trim())).ToList();

            return retBoletos;
        }

        /// <summary>
        /// Same permission rule as above. It then copies each parameter DTO field by field into a
        /// new T, keeping the inner service's order.
        /// </summary>
        public List<T> ConsultarParametroCobrancaIntermediarioDigital<T>() where T : class, IParametroCobrancaBoletosIntermediarioDigital
        {
            if (!UAUPermissao.ValidarPermissao(_ProgramaPermissao, Helpers.Sistema.PermissaoAcesso.Consultar))
                return new List<T>();

            return servico.ConsultarParametroCobrancaIntermediarioDigital<DtoParametroCobrancaIntermediarioDigital>()
                .Select(x => {
                    var tempVar = Activator.CreateInstance<T>();
                    tempVar.Empresa_pcb = x.Empresa_pcb;
                    tempVar.Num_pcb = x.Num_pcb;
                    tempVar.Descr_pcb = x.Descr_pcb;
                    tempVar.NumeroBanco_pcb = x.NumeroBanco_pcb;
                    tempVar.ContaBanco_pcb = x.ContaBanco_pcb;
                    tempVar.BancoCbc_pcb = x.BancoCbc_pcb;
                    tempVar.TipoCobrancaCbc_pcb = x.TipoCobrancaCbc_pcb;
                    tempVar.CarteiraCbc_pcb = x.CarteiraCbc_pcb;
                    tempVar.UsrCad_pcb = x.UsrCad_pcb;
                    tempVar.DataCad_pcb = x.DataCad_pcb;
                    return tempVar;
                }).ToList();
        }
    }

    /// <summary>
    /// Intermediary boleto as received, with amounts and dates kept as text; the query above
    /// converts them.
    /// </summary>
    public class DtoBoletoPJBank : IDtoBoletoPJBank
    {
        public string valor { get; set; }
        public string nosso_numero { get; set; }
        public string nosso_numero_original { get; set; }
        public string id_unico { get; set; }
        public string id_unico_original { get; set; }
        public string pedido_numero { get; set; }
        public string banco_numero { get; set; }
        public string token_facilitador { get; set; }
        public string valor_liquido { get; set; }
        public string data_vencimento { get; set; }
        public string data_pagamento { get; set; }
        public string data_credito { get; set; }
        public string pagador { get; set; }
        public string registro_sistema_bancario { get; set; }
        public string valor_pago { get; set; }
        public string valor_tarifa { get; set; }
    }

    /// <summary>
    /// Local receivable record. IdUnicoIntermediario_Bol is the join key compared against the
    /// boleto's id_unico.
    /// </summary>
    public class DtoBoletoUAU : IDtoBoletoUAU
    {
        public string Empresa_Bol { get; set; }
        public string SeuNum_Bol { get; set; }
        public string Banco_Bol { get; set; }
        public string IdUnicoIntermediario_Bol { get; set; }
    }
    /// <summary>
    /// Concrete type passed to the inner parameter query, with the same fields that are copied into
    /// the caller's type.
    /// </summary>
    public class DtoParametroCobrancaIntermediarioDigital : IDtoParametroCobrancaIntermediarioDigital
    {
        public int Empresa_pcb { get; set; }
        public int Num_pcb { get; set; }
        public string Descr_pcb { get; set; }
        public int NumeroBanco_pcb { get; set; }
        public string ContaBanco_pcb { get; set; }
        public int BancoCbc_pcb { get; set; }
        public int TipoCobrancaCbc_pcb { get; set; }
        public string CarteiraCbc_pcb { get; set; }
        public string UsrCad_pcb { get; set; }
        public DateTime DataCad_pcb { get; set; }
    }
}
