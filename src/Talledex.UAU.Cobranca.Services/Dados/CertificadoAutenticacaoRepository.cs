/*
 * Stores a PIX billing certificate, its token, user and secret on the existing parameter row
 * matched by company and billing pattern. Both methods reuse one repository object and one row
 * buffer held as fields. Neither method inserts a row: with no match they return a result whose
 * Sucesso stays false, and otherwise they write the row back and report success.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;

using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.DAL;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobranca.Services.Dados
{
	public class CertificadoAutenticacaoRepository
	{
		private PixParametroCob _repo;
		private PixParametroCobInfo _info;

		public CertificadoAutenticacaoRepository()
		{
			_repo = new PixParametroCob();
			_info = new PixParametroCobInfo();
		}

		public IResultado GravarCertificado(short empresa, int padraoCobranca, string certificate, string token, string UsrCad, string secret)
		{
			var resultado = new Talledex.UAU.Cobrancas.Services.Modelos.Resultado();
			resultado.Sucesso = false;

			_repo.Where.Empresa_Ppc.Value = empresa;
			_repo.Where.Num_Ppc.Value = padraoCobranca;
			_repo.Query.Load("AND");

			if (_repo.RowCount == 0)
				return resultado;
			
			_info = _repo.GetInfoData();

			_info.CertificadoDigitalP12_Ppc = certificate;
			_info.UsrCadCertificado_Ppc = UsrCad;
			_info.TokenCertificado_Ppc = token;
			// Only this method stamps the creation date; AtualizarCertificado keeps the stored one
			// and refreshes just the update date.
			_info.DataCriacaoCert_Ppc = System.DateTime.Now;
			_info.YourClientSecret_Ppc = secret;
			_info.DataAtualizacaoCert_Ppc = System.DateTime.Now;

			_repo.Alter(_info);
			resultado.Sucesso = true;

			return resultado;
		}
		public IResultado AtualizarCertificado(short empresa, int padraoCobranca, string certificate, string token, string UsrCad, string secret)
		{
			var resultado = new Talledex.UAU.Cobrancas.Services.Modelos.Resultado();
			resultado.Sucesso = false;

			_repo.Where.Empresa_Ppc.Value = empresa;
			_repo.Where.Num_Ppc.Value = padraoCobranca;
			_repo.Query.Load("AND");

			// Zero rows means nothing is written and the false result is returned.
			if (_repo.RowCount == 0)
				return resultado;

			_info = _repo.GetInfoData();

			_info.CertificadoDigitalP12_Ppc = certificate;
			_info.UsrCadCertificado_Ppc = UsrCad;
			_info.TokenCertificado_Ppc = token;
			_info.YourClientSecret_Ppc = secret;
			_info.DataAtualizacaoCert_Ppc = System.DateTime.Now;

			_repo.Alter(_info);
			resultado.Sucesso = true;

			return resultado;
		}
	}
}
