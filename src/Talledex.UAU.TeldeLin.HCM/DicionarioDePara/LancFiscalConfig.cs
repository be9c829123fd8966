/*
 * Supplies the column names of the LancFiscal table. Each name is a lowercase constant or, when
 * the instance is built with upperNames true, its invariant-culture uppercase form. The casing is
 * fixed at construction, and each property recomputes its name on every read.
 */
using System;

namespace Talledex.UAU.TeldeLin.HCM.DicionarioDePara
{
    internal sealed class LancFiscalConfig
    {
        private const string NUM = "num";
        private const string EMPRESA = "empresa";
        private const string DATA = "data";
        private const string VALOR = "valor";
        private const string USR = "usr";
        private const string CONTA = "conta";
        private const string ACAO = "acao";
        private const string OBS = "obs";
        private const string DOC = "doc";
        private const string TIPO = "tipo";
        private const string OBRA = "obra";
        private const string MESFISC = "mesfisc";
        private const string NUMCHEQUE = "numcheque";
        private const string TIPOPROC = "tipoproc";
        private const string CATEGMOVFIN = "categmovfin";
        private const string NUMSEQ = "numseq";
        private const string IDLANC = "idlanc";
        private const string CONTACPARTIDA = "contacpartida";
        private const string ANO = "ano";
        private const string HISTORICO = "historico";
        private const string NUMMSC = "nummsc";
        private const string EMPRESAINVESTIDA = "empresainvestida";
        private const string DATACAD = "datacad";

        /// <summary>
        /// Read-only after construction, so a given instance always returns names in one casing.
        /// </summary>
        private readonly bool upper;
        private readonly string _tabela;

        /// <summary>
        /// upperNames defaults to false, so a default instance yields lowercase names such as
        /// "num"; passing true yields "NUM".
        /// </summary>
        public LancFiscalConfig(bool upperNames = false)
        {
            upper        = upperNames;
            _tabela      = "LancFiscal";
        }

        /// <summary>
        /// ToUpperInvariant keeps the result independent of the current culture, so "num" always
        /// becomes "NUM".
        /// </summary>
        public string IdLancamento => upper ? NUM.ToUpperInvariant() : NUM;
        public string Empresa => upper ? EMPRESA.ToUpperInvariant() : EMPRESA;
        public string Data => upper ? DATA.ToUpperInvariant() : DATA;
        public string Valor => upper ? VALOR.ToUpperInvariant() : VALOR;
        public string Usuario => upper ? USR.ToUpperInvariant() : USR;
        public string Conta => upper ? CONTA.ToUpperInvariant() : CONTA;
        public string Acao => upper ? ACAO.ToUpperInvariant() : ACAO;
        public string Observacao => upper ? OBS.ToUpperInvariant() : OBS;
        public string Documento => upper ? DOC.ToUpperInvariant() : DOC;
        public string Tipo => upper ? TIPO.ToUpperInvariant() : TIPO;
        public string Obra => upper ? OBRA.ToUpperInvariant() : OBRA;
        public string MesFiscal => upper ? MESFISC.ToUpperInvariant() : MESFISC;
        public string NumeroCheque => upper ? NUMCHEQUE.ToUpperInvariant() : NUMCHEQUE;
        public string TipoProcesso => upper ? TIPOPROC.ToUpperInvariant() : TIPOPROC;
        public string CategoriaMovimentoFinanceiro => upper ? CATEGMOVFIN.ToUpperInvariant() : CATEGMOVFIN;
        public string NumeroSequencial => upper ? NUMSEQ.ToUpperInvariant() : NUMSEQ;
        /// <summary>
        /// Distinct from IdLancamento above: this one yields "idlanc" while IdLancamento yields
        /// "num", and the two property names differ only in case, so callers must choose by exact
        /// spelling.
        /// </summary>
        public string IDLancamento => upper ? IDLANC.ToUpperInvariant() : IDLANC;
        public string ContaContabilPartida => upper ? CONTACPARTIDA.ToUpperInvariant() : CONTACPARTIDA;
        public string Ano => upper ? ANO.ToUpperInvariant() : ANO;
        public string Historico => upper ? HISTORICO.ToUpperInvariant() : HISTORICO;
        public string NumeroMsc => upper ? NUMMSC.ToUpperInvariant() : NUMMSC;
        public string EmpresaInvestida => upper ? EMPRESAINVESTIDA.ToUpperInvariant() : EMPRESAINVESTIDA;
        public string DataCadastro => upper ? DATACAD.ToUpperInvariant() : DATACAD;
    }
}
