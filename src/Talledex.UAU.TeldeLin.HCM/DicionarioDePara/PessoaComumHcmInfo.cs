/*
 * Base for the name maps of person records: it holds the upper flag, the column codes that
 * employee and dependent records share, and two table names that a subclass fills in. Shared
 * properties return a lowercase code, upper-cased when the flag is set. Nome, Cep, RuaEnd and
 * CodEstadoEnd are abstract because their codes differ per record. Subclasses also decide which
 * names belong to the person table and which to the complement table through GetNamesPessoa and
 * GetNamesComplemento.
 */
namespace Talledex.UAU.TeldeLin.HCM.DicionarioDePara
{
    public abstract class PessoaComumHcmInfo
    {
        /// <summary>
        /// Protected so that subclass properties apply the same casing rule; it is fixed by the
        /// constructor.
        /// </summary>
        protected readonly bool upper;

        /// <summary>
        /// Protected constants let subclasses list these codes without declaring them again.
        /// </summary>
        protected const string NUMEMP = "numemp";
        protected const string NUMCAD = "numcad";
        protected const string TIPCOL = "tipcol";
        protected const string NUMCPF = "numcpf";
        protected const string DATNAS = "datnas";
        protected const string ESTCIV = "estciv";
        protected const string TIPSEX = "tipsex";

        protected const string CODBAN = "codban";
        protected const string CODAGE = "codage";
        protected const string TPCTBA = "tpctba";
        protected const string CONBAN = "conban";
        protected const string DIGBAN = "digban";

        protected const string NUMTEL = "numtel";
        protected const string DDDTEL = "dddtel";

        protected const string ESTNAS = "estnas";

        protected const string TPCPIX = "tpcpix";
        protected const string CHVPIX = "chvpix";

        protected const string CODCID = "codcid";
        protected const string CODBAI = "codbai";

        /// <summary>
        /// Left null by this class and assigned in each subclass constructor, which runs after the
        /// base constructor; a subclass that never assigns it would make GetTabelaPessoa return
        /// null.
        /// </summary>
        protected string TabelaPessoa;

        /// <summary>
        /// Set the same way as TabelaPessoa; table names are not changed by the upper flag.
        /// </summary>
        protected string TabelaComplemento;

        public string CodEmpresa
        {
            get => upper ? NUMEMP.ToUpperInvariant() : NUMEMP;
        }

        public string TipoColaborador
        {
            get => upper ? TIPCOL.ToUpperInvariant() : TIPCOL;
        }

        public string CodPessoa
        {
            get => upper ? NUMCAD.ToUpperInvariant() : NUMCAD;
        }

        public abstract string Nome { get; }
        public string Cpf
        {
            get => upper ? NUMCPF.ToUpperInvariant() : NUMCPF;
        }
        public string DataNascimento
        {
            get => upper ? DATNAS.ToUpperInvariant() : DATNAS;
        }
        public string EstadoCivil
        {
            get => upper ? ESTCIV.ToUpperInvariant() : ESTCIV;
        }
        public string Sexo
        {
            get => upper ? TIPSEX.ToUpperInvariant() : TIPSEX;
        }

        public string CodBanco
        {
            get => upper ? CODBAN.ToUpperInvariant() : CODBAN;
        }
        public string AgenciaBanco
        {
            get => upper ? CODAGE.ToUpperInvariant() : CODAGE;
        }
        public string TipoContaBanco
        {
            get => upper ? TPCTBA.ToUpperInvariant() : TPCTBA;
        }
        public string ContaBanco
        {
            get => upper ? CONBAN.ToUpperInvariant() : CONBAN;
        }
        public string DigitoContaBanco
        {
            get => upper ? DIGBAN.ToUpperInvariant() : DIGBAN;
        }

        public string NumeroTelefone
        {
            get => upper ? NUMTEL.ToUpperInvariant() : NUMTEL;
        }
        public string DDDTelefone
        {
            get => upper ? DDDTEL.ToUpperInvariant() : DDDTEL;
        }

        public string EstadoNascimento
        {
            get => upper ? ESTNAS.ToUpperInvariant() : ESTNAS;
        }

        public string TipoChavePix
        {
            get => upper ? TPCPIX.ToUpperInvariant() : TPCPIX;
        }
        public string ChavePix
        {
            get => upper ? CHVPIX.ToUpperInvariant() : CHVPIX;
        }

        /// <summary>Field names of a PIX entry: its key value and key type.</summary>
        public string[] ChavePIX_Valor_Tipo
        {
            // A new array is built on each read, so a caller can change the returned array without
            // affecting later reads.
            get => new[] { ChavePix, TipoChavePix };
        }

        /// <summary>Field names of a bank account entry: bank, agency, account type, number and check digit.</summary>
        public string[] ChaveContaBanco_Valor_Agencia
        {
            // This order puts TipoContaBanco third, before ContaBanco, while both subclasses list
            // the bank fields as bank, agency, account, digit, type.
            get => new[] { CodBanco, AgenciaBanco, TipoContaBanco, ContaBanco, DigitoContaBanco };
        }

        public abstract string Cep { get; }

        public string CodCidade
        {
            get => upper ? CODCID.ToUpperInvariant() : CODCID;
        }

        public string CodBairro
        {
            get => upper ? CODBAI.ToUpperInvariant() : CODBAI;
        }

        public abstract string RuaEnd { get; }

        public abstract string CodEstadoEnd { get; }

        /// <summary>
        /// Protected, so only subclasses call it; they assign their table names after it returns.
        /// </summary>
        protected PessoaComumHcmInfo(bool upperNames = false)
        {
            upper = upperNames;
        }

        public string GetTabelaPessoa()
        {
            return TabelaPessoa;
        }

        public string GetTabelaComplemento()
        {
            return TabelaComplemento;
        }

        /// <summary>
        /// Each subclass returns a new array in a fixed order, and any caller that pairs names with
        /// values by position relies on that order.
        /// </summary>
        public abstract string[] GetNamesPessoa();
        public abstract string[] GetNamesComplemento();
    }
}
