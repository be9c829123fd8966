/*
 * Bank-neutral input for creating a PIX charge, pairing company, bank, client and billing-standard
 * codes with calendar, debtor, amount, extra-info and charge-detail parts. The constructor creates
 * each part as its default DTO type, so none starts null, though the interface-typed setters
 * accept other implementations.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class DTOPixGenerico : IDTOPixGenerico, IDisposable
    {
        public DTOPixGenerico()
        {
            Calendario = new DTOCalendario();
            Devedor = new DTODevedor();
            Valor = new DTOValor();
            InfoCobranca = new DTOInfoCobranca();
            InfoAdicional = new List<IInfoAdicional>();
        }

        public int CodigoEmpresa { get; set; }

        public int CodigoBanco { get; set; }

        public int CodigoCliente { get; set; }

        public int CodigoPadraoCobranca { get; set; }

        public int GrupoParcela { get; set; }

        public string CodigoObra { get; set; }

        public string SolicitacaoPagador { get; set; }

        public ICalendario Calendario { get; set; }

        public IDevedor Devedor { get; set; }

        public IValor Valor { get; set; }

        public List<IInfoAdicional> InfoAdicional { get; set; }

        public IInfoCobranca InfoCobranca { get; set; }

        public DateTime DataCalculo { get; set; }

        public byte TipoContrato { get; set; }

        public string SenhaCertificadoA1 { get; set; }

        public void Dispose()
        {
            // Only suppresses finalization; it neither disposes nor clears the parts or the string
            // fields.
            GC.SuppressFinalize(this);
        }
    }
}
