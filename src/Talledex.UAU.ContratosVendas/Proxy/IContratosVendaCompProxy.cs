/*
 * Proxy contract for sale-contract side operations on comments, attachments, linked occurrences,
 * boletos, SPC, recovery status, unit and sale status, and status history. Most methods identify
 * one installment by empresa, obra, venda, numParc, numParcGer and tipoParc, but the position of
 * these parameters differs between methods.
 */
using System;

namespace Talledex.UAU.ContratosVendas.Proxy
{
    public interface IContratosVendaCompProxy
    {
        void InserirComentario(string chave, string mensagem, DateTime data, string usuario, short empresa);
        /// <summary>
        /// Returns the company through out short empresa, unlike IRenegociacaoProxy.ExcluirAnexos,
        /// which takes it as an optional input.
        /// </summary>
        void ExcluirAnexos(string chave, out short empresa);
        void ExcluirOcorrenciaVinculada(string chave, string usuario, short empresa);
        void AtualizarRespContaTributoParcVenda(short empresa, string obra, int numVen);
        /// <summary>
        /// bytStatusVen, bytStatusUnid and blnAltStatusUnid all come back through out, so every
        /// caller must supply all three variables.
        /// </summary>
        void BuscaStatusVenPerson(short empresa, string obra, int numVenda, bool blnQuitada, bool blnQuitarAluguel, out byte bytStatusVen, out byte bytStatusUnid, out bool blnAltStatusUnid);
        void ExcluiBoleto(string usuario, int tipoBoleto);
        bool ExisteParcelaEnviadaSPC(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParc, long codigoTitular);
        /// <summary>
        /// Here and in AlterarStatusRecuperacao, tipoParc comes before numParcGer, the reverse of
        /// ExisteParcelaEnviadaSPC and AtualizarStatusRecebAuto, so positional calls must follow
        /// each signature.
        /// </summary>
        bool AlterarEtapaAtivaDaRecuperacao(short empresa, string Obra, int venda, int numParc, string tipoParc, int numParcGer, string usuario, string data, string strSQL, bool executar);
        /// <summary>
        /// banco is a long here and in ExcluirTaxaDoBoleto, and the flag is spelled Executar, which
        /// matters for named arguments.
        /// </summary>
        string AtualizarStatusRecebAuto(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParc, long banco, string SeuNumeroBoleto, double valorLiquidoRecebido, double valorDoAcrescimoRecebido, int ocorrenciaExclusao, string usuarioLogado, bool Executar);
        string ExcluirTaxaDoBoleto(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParc, long banco, string SeuNumeroBoleto);
        string AlterarStatusRecuperacao(short empresa, string obra, int venda, int numParc, string tipoParc, int numParcGer, int status, bool executar);
        /// <summary>
        /// executar defaults to false in this method and the next five, so a call that omits it
        /// passes false.
        /// </summary>
        string AlteraStatusUnidVendas(short empresa, string obra, int numVen, int statusUnid, bool executar = false);
        string AlteraStatusUnidVendasRec(short empresa, string obra, int numVen, int statusUnid, bool executar = false);
        /// <summary>
        /// Each Rec variant has exactly the same parameter list as its plain counterpart, so the
        /// compiler cannot catch a call to the wrong one.
        /// </summary>
        string GravarHistoricoUnidVendas(short empresa, string obra, int venda, int ultimoStatus, string usrLogin, int motivoStatus, bool executar = false);
        string GravarHistoricoUnidVendasRec(short empresa, string obra, int venda, int ultimoStatus, string usrLogin, int motivoStatus, bool executar = false);
        string AlterarStatusVendaQuitado(short empresa, string obra, int numVen, int statusUnid, bool executar = false);
        string AlterarStatusVendaNormal(short empresa, string obra, int numVen, int statusUnid, bool executar = false);
    }
}
