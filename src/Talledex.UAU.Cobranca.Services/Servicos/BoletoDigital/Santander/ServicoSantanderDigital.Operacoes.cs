using System;
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.Santander
{
    /// <summary>
    /// Operations of IServiceFactoryBoletoDigital that this bank's integration does not offer (batch
    /// registration, write-off query, value change, payment notice); as for BIB, they are not
    /// supported. The authentication list is cleared as for the other banks.
    /// </summary>
    public partial class ServicoSantanderDigital
    {
        public IResultadoBoletoDigital RegistrarAssincrono(TrinusEmissaoCobrancaAssincrono boletos)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital ConsultarBaixa(long boleto_id, long baixa_id, string agencia = null, string conta_corrente = null, string carteira = null, string nosso_numero = null)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital AlterarValorBoleto(int boleto_id, double valor_corrigido)
        {
            throw new NotSupportedException();
        }

        public TrinusEmissaoCobrancaAssincrono ConfigurarDadosEnvioBoletoLote(IEnumerable<IBoletoGenericoDto> dadosBoletos)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital ConsultarBoletoEmProcessamento(string numeroLote, string seuNumero, out string mensagemErro)
        {
            throw new NotSupportedException();
        }

        public List<ResultadoBoletoDigital> ConsultarLotePendente(string numeroLote, out string mensagemErro)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital NotificarPagamento(string hashId, DateTime dataPagamento, decimal valor, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorAbatimento = 0, decimal valorDesconto = 0)
        {
            throw new NotSupportedException();
        }

        public void LimparListaAutenticacao()
        {
            _listaAutenticacaoSantanderDigital.Clear();
        }
    }
}
