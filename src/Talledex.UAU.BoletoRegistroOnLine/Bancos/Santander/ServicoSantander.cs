/*
 * Registers one boleto through SantanderService and turns the service's answer into an IRetorno.
 * The constructor builds the BoletoSantander from the generic boleto and creates the service with
 * a certificate, environment and station taken from ConfigBanco. EnviarBoleto sends the boleto
 * with the NSU, copies status, barcode, digitable line, NossoNumero and error texts into the
 * shared _retorno, and writes the sent data to a file. Failures while sending are reported in
 * _retorno rather than thrown.
 */
using System;
using System.Security.Cryptography.X509Certificates;
using Talledex.UAU.BoletoRegistroOnLine.Bibliotecas;
using Talledex.UAU.BoletoRegistroOnLine.Enum;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Servicos;
using Talledex.UAU.BoletoRegistroOnLine.Registros.Interface;
using Talledex.UAU.BoletoRegistroOnLine.Retornos;
using Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface;
using ServicosWebservice;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander
{
    public class ServicoSantander : ServicoBoleto
    {
        private SantanderService _service;
        private IRetorno _retorno;
        private IBoletoGenerico _boletoGenerico;
        private BoletoSantander _boleto;

        public ServicoSantander(IBoletoGenerico boletoGenerico)
        {
            _retorno = new Retorno();
            _boletoGenerico = boletoGenerico;
            _boleto = new BoletoSantander(boletoGenerico);

            // _boletoGenerico must be assigned before this line because ObterCertificado reads it.
            // TipoAmbiente is parsed by enum member name, and a value with no matching member
            // throws here, outside EnviarBoleto's error handling.
            _service = new SantanderService(ObterCertificado(), (Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor.Ambiente)System.Enum.Parse(typeof(Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor.Ambiente), boletoGenerico.TipoAmbiente), boletoGenerico.ConfigBanco["ESTACAO"].ToString());
        }

        public override IRetorno EnviarBoleto()
        {
            try
            {
                var nsu = _boletoGenerico.ConfigBanco["NSU"].ToString();
                var respostaRetorno = _service.RegistrarBoleto(_boleto, nsu);

                // TraduzirRetorno fills and returns the same _retorno instance, so messages added
                // before a later exception stay in it.
                _retorno = TraduzirRetorno(respostaRetorno);
                // Runs only when registration and translation succeed. After an exception no file
                // is written and no file name is recorded.
                GravarArquivoFisico();
            }
            catch (Exception e)
            {
                _retorno.Mensagens.AppendLine(e.Message);
                // Erro overrides any status already copied from the response.
                _retorno.StatusRegistro = (int)BoletoStatusRegistro.Erro;
            }

            return _retorno;
        }

        protected override object GetBoleto()
        {
            return _boleto;
        }

        protected override string GetSoapAction()
        {
            throw new NotImplementedException();
        }

        protected override string SerializarBoleto()
        {
            return SerializarXML();
        }

        protected override IRetorno TraduzirRetorno(ServicosWebservice.RespostaServicosWeb resposta)
        {
            throw new NotImplementedException();
        }

        private IRetorno TraduzirRetorno(RetornoTitulo respostaRetorno)
        {
            _retorno.StatusRegistro = TraduzirStatusRegistro(respostaRetorno.Situacao);
            _retorno.CodigoBarra = respostaRetorno.CodigoBarras;
            _retorno.LinhaDigitavel = respostaRetorno.LinhaDigitavel;
            _retorno.NossoNumero = respostaRetorno.NossoNumero;

            foreach (var erro in respostaRetorno.DescricaoErro)
            {
                _retorno.Mensagens.AppendLine(erro);
            }

            return _retorno;
        }

        protected override int TraduzirStatusRegistro(string codigo)
        {
            switch (codigo)
            {
                // "00" maps to 6, and any other code is parsed as an integer, so "03" gives 3. A
                // non-numeric code throws, and EnviarBoleto turns that into an Erro status.
                case "00": return 6;

                default: return int.Parse(codigo);
            }
        }

        protected override string Url()
        {
            return _boletoGenerico.Url;
        }

        private void GravarArquivoFisico()
        {
            var texto = $" DADOS DO BOLETO: \n {_service.DadosBoletoEnviado} \n DADOS DO TICKET: \n {_service.TicketEnviado}";
            Arquivo.Salvar(_boletoGenerico.Arquivo.Nome + "_" + _boletoGenerico.NossoNumero, "XML", _boletoGenerico.Arquivo.Caminho, texto);
            // The recorded name is the saved name plus ".XML": Nome "rem" and NossoNumero "123"
            // give "rem_123.XML".
            _retorno.NomeArquivo = _boletoGenerico.Arquivo.Nome + "_" + _boletoGenerico.NossoNumero + ".XML";
        }

        private X509Certificate2 ObterCertificado()
        {
            var certificado = new X509Certificate2();

            // Without CERTBASE64 an empty certificate is returned. A missing CERTSENHA imports
            // with an empty password.
            if (_boletoGenerico.ConfigBanco.ContainsKey("CERTBASE64"))
            {
                var certificadoBase64 = Convert.FromBase64String(_boletoGenerico.ConfigBanco["CERTBASE64"].ToString());
                var senhaCertificado = string.Empty;
                if (_boletoGenerico.ConfigBanco.ContainsKey("CERTSENHA"))
                    senhaCertificado = _boletoGenerico.ConfigBanco["CERTSENHA"].ToString();
                certificado.Import(certificadoBase64, senhaCertificado, X509KeyStorageFlags.DefaultKeySet);
            }

            return certificado;
        }
    }
}
