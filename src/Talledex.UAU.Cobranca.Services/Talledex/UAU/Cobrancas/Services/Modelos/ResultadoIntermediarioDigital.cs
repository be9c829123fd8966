/*
 * Result of a digital intermediary charge exposed as IResultadoIntermediarioDto, holding success,
 * code and status together with the slip's identifiers, link, typeable line, barcode, base64 file
 * and a QR code string; the constructor creates both StringBuilder logs empty.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Text;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class ResultadoIntermediarioDigital : IResultadoIntermediarioDto, IDisposable
    {
        public bool Sucesso { get; set; }

        public StringBuilder Mensagens { get; set; }

        public StringBuilder NotificacaoDeErros { get; set; }

        public int Codigo { get; set; }

        public string status { get; set; }

        public string nossonumero { get; set; }

        /// <summary>
        /// Here id_unico is a string, whereas ResultadoBoletoDigital stores its id_unico as an int.
        /// </summary>
        public string id_unico { get; set; }

        public string linkBoleto { get; set; }

        public string linhaDigitavel { get; set; }

        public string banco_numero { get; set; }

        public string boleto_base64 { get; set; }

        public int codigo_intermediario { get; set; }

        public string codigo_de_barras { get; set; }

        public string qrcode { get; set; }

        public ResultadoIntermediarioDigital()
        {
            Mensagens = new StringBuilder();
            NotificacaoDeErros = new StringBuilder();
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
