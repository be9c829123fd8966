/*
 * Maps readable property names to the short column codes of the PendenciaFinanceiraHCM record, so
 * callers can build or read field lists without hard-coding the codes. Each property returns one
 * private lowercase constant, or that constant upper-cased when the instance was created with
 * upperNames set. The flag is fixed at construction, so every name from one instance has the same
 * casing. No property touches data or keeps other state, and the properties can be read in any
 * order.
 */
namespace Talledex.UAU.TeldeLin.HCM.DicionarioDePara
{
    public sealed class PendenciaFinanceiraHcm
    {
        /// <summary>
        /// Chosen once in the constructor and read by every property getter: with true, "dhipen"
        /// comes back as "DHIPEN", and with false it comes back as "dhipen".
        /// </summary>
        private readonly bool upper;
        /// <summary>
        /// Holds the record name "PendenciaFinanceiraHCM", set by the constructor; unlike the
        /// column names, it is never case-converted by the upper flag.
        /// </summary>
        private readonly string _tabela;

        /// <summary>
        /// Column codes are stored lowercase only, and the properties build the upper-case forms on
        /// demand, so a changed code needs editing in just this one spelling.
        /// </summary>
        private const string DHIPEN = "dhipen";
        private const string NUMEMP = "numemp";
        private const string CODFIL = "codfil";
        private const string TIPTIT = "tiptit";
        private const string CODFOR = "codfor";
        private const string TIPTIS = "tiptis";
        private const string CODCIF = "codcif";
        private const string CODTRS = "codtrs";
        private const string SERNFI = "sernfi";
        private const string VNCTIT = "vnctit";
        private const string VALTIT = "valtit";
        private const string TIPCOL = "tipcol";
        private const string NUMCAD = "numcad";
        private const string CODCAL = "codcal";
        private const string TIPCAL = "tipcal";
        private const string INIPER = "iniper";
        private const string INIFER = "inifer";
        private const string DATDEM = "datdem";
        private const string CODDEP = "coddep";
        private const string CODSIN = "codsin";
        private const string RATGPS = "ratgps";
        private const string OBSTIT = "obstit";
        private const string STSOPR = "stsopr";
        private const string TIPAGR = "tipagr";
        private const string CODRED = "codred";
        private const string CTAFIN = "ctafin";
        private const string CODNTG = "codntg";
        private const string CODCCU = "codccu";
        private const string CODRAT = "codrat";
        private const string ORIGPS = "origps";
        private const string CODOEM = "codoem";
        private const string DATENT = "datent";
        private const string DATEMI = "datemi";
        private const string MODPAG = "modpag";
        private const string FILSAP = "filsap";
        private const string GRUCON = "grucon";
        private const string CODREC = "codrec";
        private const string TITTER = "titter";
        private const string CODUSU = "codusu";
        private const string CODBAN = "codban";
        private const string CODAGE = "codage";
        private const string NUMTIT = "numtit";
        private const string IDPROC = "idproc";
        private const string TIPOPE = "tipope";

        public string DataInclusaoPendencia
        {
            // ToUpperInvariant keeps the result independent of the current culture; for example,
            // "tiptit" always becomes "TIPTIT", even under a culture whose upper-case form of 'i'
            // is a dotted letter.
            get => upper ? DHIPEN.ToUpperInvariant() : DHIPEN;
        }

        public string NumeroEmpresa
        {
            get => upper ? NUMEMP.ToUpperInvariant() : NUMEMP;
        }

        public string CodigoFilial
        {
            get => upper ? CODFIL.ToUpperInvariant() : CODFIL;
        }

        public string TipoTitulo
        {
            get => upper ? TIPTIT.ToUpperInvariant() : TIPTIT;
        }

        public string CodigoFornecedor
        {
            get => upper ? CODFOR.ToUpperInvariant() : CODFOR;
        }

        public string TipoTituloErp
        {
            get => upper ? TIPTIS.ToUpperInvariant() : TIPTIS;
        }

        public string CodigoIntegracaoFinanceira
        {
            get => upper ? CODCIF.ToUpperInvariant() : CODCIF;
        }

        public string CodigoTransacao
        {
            get => upper ? CODTRS.ToUpperInvariant() : CODTRS;
        }

        public string SerieNotaFiscalErp
        {
            get => upper ? SERNFI.ToUpperInvariant() : SERNFI;
        }

        public string VencimentoTitulo
        {
            get => upper ? VNCTIT.ToUpperInvariant() : VNCTIT;
        }

        /// <summary>
        /// Returns "valtit"; PendenciaFinanceiraHcmRateio has no such column and uses "valrat" for
        /// its value, so the two records name their value columns differently.
        /// </summary>
        public string ValorTitulo
        {
            get => upper ? VALTIT.ToUpperInvariant() : VALTIT;
        }

        public string TipoColaborador
        {
            get => upper ? TIPCOL.ToUpperInvariant() : TIPCOL;
        }

        /// <summary>
        /// Returns "numcad", the same column code that PessoaComumHcmInfo.CodPessoa returns.
        /// </summary>
        public string CadastroColaboradorTerceiro
        {
            get => upper ? NUMCAD.ToUpperInvariant() : NUMCAD;
        }

        public string CodigoCalculo
        {
            get => upper ? CODCAL.ToUpperInvariant() : CODCAL;
        }

        public string TipoCalculo
        {
            get => upper ? TIPCAL.ToUpperInvariant() : TIPCAL;
        }

        public string DataInicioPeriodo
        {
            get => upper ? INIPER.ToUpperInvariant() : INIPER;
        }

        public string DataInicioFerias
        {
            get => upper ? INIFER.ToUpperInvariant() : INIFER;
        }

        public string DataDemissao
        {
            get => upper ? DATDEM.ToUpperInvariant() : DATDEM;
        }

        public string CodigoDependente
        {
            get => upper ? CODDEP.ToUpperInvariant() : CODDEP;
        }

        public string CodigoSindicato
        {
            get => upper ? CODSIN.ToUpperInvariant() : CODSIN;
        }

        /// <summary>
        /// Returns "ratgps", a different column from CodigoRateioCentroCusto, which returns
        /// "codrat"; swapping the two in a field list would address the wrong column.
        /// </summary>
        public string CodigoRateio
        {
            get => upper ? RATGPS.ToUpperInvariant() : RATGPS;
        }

        public string ObservacaoTitulo
        {
            get => upper ? OBSTIT.ToUpperInvariant() : OBSTIT;
        }

        /// <summary>
        /// Returns "stsopr", which is distinct from TipoOperacao ("tipope"); both names exist on
        /// this class.
        /// </summary>
        public string Operacao
        {
            get => upper ? STSOPR.ToUpperInvariant() : STSOPR;
        }

        public string TipoAgrupamento
        {
            get => upper ? TIPAGR.ToUpperInvariant() : TIPAGR;
        }

        public string CodigoContaContabilReduzida
        {
            get => upper ? CODRED.ToUpperInvariant() : CODRED;
        }

        public string ContaFinanceira
        {
            get => upper ? CTAFIN.ToUpperInvariant() : CTAFIN;
        }

        public string NaturezaGasto
        {
            get => upper ? CODNTG.ToUpperInvariant() : CODNTG;
        }

        public string CodigoCentroCusto
        {
            get => upper ? CODCCU.ToUpperInvariant() : CODCCU;
        }

        public string CodigoRateioCentroCusto
        {
            get => upper ? CODRAT.ToUpperInvariant() : CODRAT;
        }

        /// <summary>
        /// Returns "origps", so match columns by the constant, not by the property name.
        /// </summary>
        public string CodigoOrigem
        {
            get => upper ? ORIGPS.ToUpperInvariant() : ORIGPS;
        }

        public string CodigoOutraEmpresa
        {
            get => upper ? CODOEM.ToUpperInvariant() : CODOEM;
        }

        public string DataEntradaTitulo
        {
            get => upper ? DATENT.ToUpperInvariant() : DATENT;
        }

        public string DataEmissaoTitulo
        {
            get => upper ? DATEMI.ToUpperInvariant() : DATEMI;
        }

        public string AgruparModoPagamentoSalario
        {
            get => upper ? MODPAG.ToUpperInvariant() : MODPAG;
        }

        /// <summary>
        /// FilialErp ("filsap") and CodigoFilial ("codfil") are separate columns of the same
        /// record.
        /// </summary>
        public string FilialErp
        {
            get => upper ? FILSAP.ToUpperInvariant() : FILSAP;
        }

        public string CodigoGrupoContasReceberPagar
        {
            get => upper ? GRUCON.ToUpperInvariant() : GRUCON;
        }

        public string CodigoRecolhimentoDARF
        {
            get => upper ? CODREC.ToUpperInvariant() : CODREC;
        }

        /// <summary>
        /// Returns "titter"; NumeroTitulo below returns "numtit", so the two title numbers are
        /// separate columns.
        /// </summary>
        public string NumeroRPCI
        {
            get => upper ? TITTER.ToUpperInvariant() : TITTER;
        }

        public string Usuario
        {
            get => upper ? CODUSU.ToUpperInvariant() : CODUSU;
        }

        public string CodigoBanco
        {
            get => upper ? CODBAN.ToUpperInvariant() : CODBAN;
        }

        public string CodigoAgencia
        {
            get => upper ? CODAGE.ToUpperInvariant() : CODAGE;
        }

        public string NumeroTitulo
        {
            get => upper ? NUMTIT.ToUpperInvariant() : NUMTIT;
        }

        public string IDProcesso
        {
            get => upper ? IDPROC.ToUpperInvariant() : IDPROC;
        }

        /// <summary>
        /// TipoOperacao ("tipope") and IDProcesso ("idproc") have no counterpart in
        /// PendenciaFinanceiraHcmRateio.
        /// </summary>
        public string TipoOperacao
        {
            get => upper ? TIPOPE.ToUpperInvariant() : TIPOPE;
        }

        /// <summary>
        /// upperNames defaults to false, so new PendenciaFinanceiraHcm() yields lowercase names;
        /// the casing cannot change afterwards because the field is readonly.
        /// </summary>
        public PendenciaFinanceiraHcm(bool upperNames = false)
        {
            upper = upperNames;
            _tabela = "PendenciaFinanceiraHCM";
        }
    }
}
