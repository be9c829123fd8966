/*
 * Represents one digital boleto payment record: identifiers, barcode, processing institutions, net
 * amount, account and timestamps. BoletosPagos holds a list of records of this same type, so one
 * instance can carry its paid boletos nested inside it. collectionId, correlationId and externalId
 * are plain strings.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class RespostaCobrancaBoletoDigital
    {
        public long id { get; set; }

        public long upload_id { get; set; }

        public long boleto_id { get; set; }

        public string codigo_de_barras { get; set; }

        public string tipo_de_captura { get; set; }

        public string agencia_remetente { get; set; }

        /// <summary>
        /// When left unset, these DateTime fields hold DateTime.MinValue rather than null.
        /// </summary>
        public DateTime data_de_movimentacao { get; set; }

        public string centro_processador { get; set; }

        public double valor_liquido { get; set; }

        public string ispb_instituicao_recebedora { get; set; }

        public string ispb_instituicao_favorecida { get; set; }

        public string tipo_de_documento { get; set; }

        public DateTime criado_em { get; set; }

        public DateTime atualizado_em { get; set; }

        public string conta_bancaria { get; set; }

        public string nosso_numero { get; set; }

        public string uso_da_empresa { get; set; }

        public List<RespostaCobrancaBoletoDigital> BoletosPagos { get; set; }

        public int banco { get; set; }

        public DateTime data_conciliacao { get; set; }

        public string collectionId { get; set; }

        public string correlationId { get; set; }

        public string externalId { get; set; }
    }
}
