/*
 * Describes a company's accreditation with Socinal: names, transfer account and bank, tax ID,
 * contact, address and site. ticket_medio, faturamento_mensal and tarifa are nullable, so an unset
 * figure stays distinct from zero. The type implements IBoletoSocinal and holds no resources, so
 * Dispose only suppresses finalization.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class SocinalCredenciamentoConta : IBoletoSocinal
    {
        public string nome_empresa { get; set; }

        public string nome_fantasia { get; set; }

        public string conta_repasse { get; set; }

        public string agencia_repasse { get; set; }

        public string banco_repasse { get; set; }

        public string tipo_conta_repasse { get; set; }

        public string cnpj { get; set; }

        public string ddd { get; set; }

        public string telefone { get; set; }

        public string email { get; set; }

        public string endereco { get; set; }

        public string bairro { get; set; }

        public string cidade { get; set; }

        public string estado { get; set; }

        public string cep { get; set; }

        public string agencia { get; set; }

        public double? ticket_medio { get; set; }

        public double? faturamento_mensal { get; set; }

        public string site { get; set; }

        public double? tarifa { get; set; }
        
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
