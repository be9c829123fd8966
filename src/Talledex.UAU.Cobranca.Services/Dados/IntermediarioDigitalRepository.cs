/*
 * Persists digital intermediaries with their credentials, reads intermediaries and the bills
 * linked to them, and settles a bill paid through an intermediary. Adicionar and Processar each
 * open the thread's transaction and commit or roll it back themselves, turning any exception into
 * a failed result instead of throwing. ObterPorId loads a bill with its instalments so that
 * Processar can hand it to the injected receiving service, which does the actual settlement.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.DAL;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Repositorio;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Text;
using Boleto = Talledex.UAU.Cobrancas.Services.Dominios.Boleto;
using IntermediarioDigitalCob = Talledex.UAU.Cobrancas.Services.Dominios.IntermediarioDigitalCob;

namespace Talledex.UAU.Cobranca.Services.Dados
{
	public class IntermediarioDigitalRepository : IIntermediarioDigitalRepository
	{
		/// <summary>
		/// Reassigned at the start of Adicionar and read again in its catch block; Processar uses
		/// its own local result instead.
		/// </summary>
		private IResultadoIntermediarioDto resultado;
		private readonly Repositorio.IntermediarioDigitalCob intermediarioDigital;
		private readonly IntermediarioDigitalCobCredenciamento credencialIntermediario;
		private IReceberCobranca receberCobranca;
		public IntermediarioDigitalRepository()
		{
			intermediarioDigital = new Repositorio.IntermediarioDigitalCob();
			credencialIntermediario = new IntermediarioDigitalCobCredenciamento();
			resultado = new ResultadoIntermediarioDigital();
			receberCobranca = FabricaServicos.CriarInstanciaObjeto<IReceberCobranca>();
		}
		
		public IResultadoIntermediarioDto Adicionar(IntermediarioDigitalCob intermediario)
		{
			var _transaction = TransactionMgr.ThreadTransactionMgr();
			try
			{
				resultado = new ResultadoIntermediarioDigital();
				resultado.Sucesso = true;
				_transaction.BeginTransaction();

				// A positive number from Insert is taken as the new intermediary's id. Otherwise
				// no credentials are added, yet the transaction still commits and the result stays
				// successful.
				int numeroIntermediario = intermediarioDigital.Insert(intermediario);

				if (numeroIntermediario > 0)
				{
					foreach (var credencial in intermediario.Credenciais)
					{
						// Each credential is linked to the new id before insertion inside the same
						// transaction, so a failing credential rolls back the intermediary too.
						credencial.Id_idc = numeroIntermediario;
						AdicionarCredencial(credencial);
					}
				}
				_transaction.CommitTransaction();

				return resultado;
			}
			catch (Exception ex)
			{
				// Errors here go to Mensagens, while Processar writes to NotificacaoDeErros.
				_transaction.RollbackTransaction();

				resultado.Sucesso = false;
				resultado.Mensagens.AppendLine(ex.Message);

				return resultado;
			}
		}
		public void AdicionarCredencial(IntermediarioDigitalCredencial credencial)
		{
			credencialIntermediario.Insert(credencial);
		}

		public IntermediarioDigitalCob ConsultarIntermediarioDigital(int codigoIntermediario)
		{
			// Loads the single row by id into the shared repository object and returns its current
			// data cast to the domain type; the as cast yields null when the data is not that
			// type.
			var queryString = $"SELECT Id_idc, Empresa_pcb, Num_pcb FROM IntermediarioDigitalCob WHERE Id_idc = {codigoIntermediario}";
			ListDictionary SearchParams = null;
			this.intermediarioDigital.LoadFromSqlRepository(queryString.ToString(), ref SearchParams);

			return intermediarioDigital.GetInfoData() as IntermediarioDigitalCob;
			
		}

		public List<T> ConsultarBoletosIntermediarioDigital<T>()
		{
			var boletoService = new SqlClientEntity();

			// Only bills with a non-null intermediary id are returned, joined to their
			// intermediary to add its company and billing pattern; the pattern number comes back
			// under the alias Num_pcbIntermediario.
			var sql = new StringBuilder()
				.AppendLine(" SELECT SeuNum_Bol, Banco_Bol, Ididc_bol,  IdUnicoIntermediario_bol, NossoNum_Bol, ")
				.AppendLine(" IntermediarioDigitalCob.Empresa_pcb, IntermediarioDigitalCob.Num_pcb AS Num_pcbIntermediario, Empresa_bol ")
				.AppendLine(" FROM   Boleto")
				.AppendLine(" INNER JOIN IntermediarioDigitalCob")
				.AppendLine("   ON  Boleto.Ididc_bol = IntermediarioDigitalCob.Id_idc ")
				.AppendLine(" WHERE  Ididc_bol IS NOT NULL ");

			ListDictionary SearchParams = null;

			boletoService.LoadFromSqlRepository(sql.ToString(), ref SearchParams);

			return boletoService.GetToList<T>();
		}

		public void Dispose()
		{
			GC.SuppressFinalize(this);
		}

		public Boleto ObterPorId(long SeuNumero, int banco)
		{
			var boletoRepo = new Repositorio.Boleto();
			boletoRepo.Where.SeuNum_Bol.Value = SeuNumero;
			boletoRepo.Where.Banco_Bol.Value = banco;
			boletoRepo.Query.Load("AND");

			var boleto = new Boleto();

			// Returns null when no bill matches number and bank.
			boleto = boletoRepo.GetToItem<Boleto>(null);
			if (boleto == null)
				return boleto;

			// Origin 0 loads instalments from RecebAuto into Parcelas; any other origin loads
			// proposal instalments into ParcelasProposta, leaving the other list unset.
			if (boleto.OrigemBoleto_bol == 0)
			{
				var recebAuto = new RecebAuto();
				recebAuto.Where.SeuNum_Rea.Value = boleto.SeuNum_Bol;
				recebAuto.Where.Banco_Rea.Value = boleto.Banco_Bol;
				recebAuto.Query.Load("AND");
				boleto.Parcelas = recebAuto.GetToList<RecebAutoInfo>();
			}
			else
			{
				var propostaRecebAuto = new PropostaRecebAuto();
				propostaRecebAuto.Where.SeuNum_rea.Value = boleto.SeuNum_Bol;
				propostaRecebAuto.Where.Banco_rea.Value = boleto.Banco_Bol;
				propostaRecebAuto.Query.Load("AND");
				boleto.ParcelasProposta = propostaRecebAuto.GetToList<PropostaRecebAutoInfo>();
			}

			return boleto;
		}

		#region Baixar Boleto

		public IResultadoIntermediarioDto Processar(Boleto boleto, IntermediarioDigitalCobInfo intermediarioDigital, IConfigRetornoCobrancaDto configRetornoCobranca)
		{
			IResultadoIntermediarioDto resultado = new ResultadoIntermediarioDigital();
			var _transaction = TransactionMgr.ThreadTransactionMgr();

			try
			{
				_transaction.BeginTransaction();
				resultado = ReceberPagamentoCobrancaBoleto(boleto, intermediarioDigital, configRetornoCobranca);
				// A false result from the receiving service rolls back just as an exception does,
				// so partial writes are undone.
				if (resultado.Sucesso)
				{
					_transaction.CommitTransaction();
				}
				else
				{
					_transaction.RollbackTransaction();
				}
				return resultado;
			}
			catch (Exception ex)
			{
				_transaction.RollbackTransaction();

				resultado.Sucesso = false;
				resultado.NotificacaoDeErros.AppendLine(ex.Message ?? "");
				resultado.NotificacaoDeErros.AppendLine("StackTrace: " + ex.StackTrace);

				return resultado;
            }
        }
		public IResultadoIntermediarioDto ReceberPagamentoCobrancaBoleto(Boleto transacao, Repositorio.IntermediarioDigitalCobInfo intermediarioDigital, IConfigRetornoCobrancaDto configRetornoCobranca)
		{
			// The bill is passed as both of the first two arguments, together with both instalment
			// lists; ObterPorId fills only one of them.
			return receberCobranca.RealizarRecebimentoBoletoIntermediario(transacao, transacao, intermediarioDigital, 
				configRetornoCobranca, transacao.Parcelas, transacao.ParcelasProposta);
		}

		#endregion

	}
}
