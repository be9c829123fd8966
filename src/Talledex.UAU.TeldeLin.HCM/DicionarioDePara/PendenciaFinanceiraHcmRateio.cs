/*
 * Maps property names to the short column codes of the PendenciaFinanceiraHCMRateio record in the
 * same way as PendenciaFinanceiraHcm: each property returns a private lowercase constant,
 * upper-cased when the flag passed to the constructor is true. The class is internal, so only code
 * in the same assembly can create it. The constructor has no default value, so every caller must
 * choose the casing explicitly. Many codes repeat those of PendenciaFinanceiraHcm, but each class
 * keeps its own copies, so a changed code must be edited in both.
 */
namespace Talledex.UAU.TeldeLin.HCM.DicionarioDePara
{
    internal sealed class PendenciaFinanceiraHcmRateio
    {
        /// <summary>
        /// Set once from the constructor argument and read by every property getter.
        /// </summary>
        private readonly bool upper;
        /// <summary>
        /// Set to "PendenciaFinanceiraHCMRateio" by the constructor and not affected by the upper
        /// flag.
        /// </summary>
        private readonly string _tabela;

        private const string DHIPEN = "dhipen";
        private const string TIPTIT = "tiptit";
        private const string CODFOR = "codfor";
        /// <summary>
        /// Both codrat and ratgps are present here, as in PendenciaFinanceiraHcm; they back
        /// CodigoRateioCentroCusto and CodigoRateio respectively.
        /// </summary>
        private const string CODRAT = "codrat";
        private const string CODCCU = "codccu";
        /// <summary>
        /// Of the two pending-entry maps, only this class has codprj, codfas, valrat and tipcif,
        /// and only PendenciaFinanceiraHcm has numemp, codfil and valtit.
        /// </summary>
        private const string CODPRJ = "codprj";
        private const string CODFAS = "codfas";
        private const string CODRED = "codred";
        private const string CTAFIN = "ctafin";
        private const string TIPTIS = "tiptis";
        private const string CODCIF = "codcif";
        private const string CODTRS = "codtrs";
        private const string SERNFI = "sernfi";
        private const string VNCTIT = "vnctit";
        private const string TIPCOL = "tipcol";
        private const string NUMCAD = "numcad";
        private const string CODCAL = "codcal";
        private const string INIPER = "iniper";
        private const string INIFER = "inifer";
        private const string DATDEM = "datdem";
        private const string CODDEP = "coddep";
        private const string CODSIN = "codsin";
        private const string RATGPS = "ratgps";
        private const string STSOPR = "stsopr";
        private const string TIPAGR = "tipagr";
        private const string CODNTG = "codntg";
        private const string VALRAT = "valrat";
        private const string NUMTIT = "numtit";
        private const string ORIGPS = "origps";
        private const string CODOEM = "codoem";
        private const string DATENT = "datent";
        private const string DATEMI = "datemi";
        private const string MODPAG = "modpag";
        private const string FILSAP = "filsap";
        private const string TIPCIF = "tipcif";
        private const string CODUSU = "codusu";

        public string DataInclusaoPendencia
        {
            // Uses the same conversion as the other class: ToUpperInvariant keeps the result
            // culture-independent, so "dhipen" becomes "DHIPEN" under every culture.
            get => upper ? DHIPEN.ToUpperInvariant() : DHIPEN;
        }

        public string TipoTitulo
        {
            get => upper ? TIPTIT.ToUpperInvariant() : TIPTIT;
        }

        public string CodigoFornecedor
        {
            get => upper ? CODFOR.ToUpperInvariant() : CODFOR;
        }

        /// <summary>
        /// Returns "codrat"; the CodigoRateio property further down returns "ratgps", a separate
        /// column.
        /// </summary>
        public string CodigoRateioCentroCusto
        {
            get => upper ? CODRAT.ToUpperInvariant() : CODRAT;
        }

        public string CodigoCentroCusto
        {
            get => upper ? CODCCU.ToUpperInvariant() : CODCCU;
        }

        public string CodigoProjeto
        {
            get => upper ? CODPRJ.ToUpperInvariant() : CODPRJ;
        }

        public string CodigoFaseProjeto
        {
            get => upper ? CODFAS.ToUpperInvariant() : CODFAS;
        }

        public string CodigoContaContabilReduzida
        {
            get => upper ? CODRED.ToUpperInvariant() : CODRED;
        }

        public string ContaFinanceira
        {
            get => upper ? CTAFIN.ToUpperInvariant() : CTAFIN;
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

        public string TipoColaborador
        {
            get => upper ? TIPCOL.ToUpperInvariant() : TIPCOL;
        }

        /// <summary>
        /// Returns "numcad", matching the column that PessoaComumHcmInfo.CodPessoa returns.
        /// </summary>
        public string CadastroColaboradorTerceiro
        {
            get => upper ? NUMCAD.ToUpperInvariant() : NUMCAD;
        }

        public string CodigoCalculo
        {
            get => upper ? CODCAL.ToUpperInvariant() : CODCAL;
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

        public string CodigoRateio
        {
            get => upper ? RATGPS.ToUpperInvariant() : RATGPS;
        }

        public string Operacao
        {
            get => upper ? STSOPR.ToUpperInvariant() : STSOPR;
        }

        public string TipoAgrupamento
        {
            get => upper ? TIPAGR.ToUpperInvariant() : TIPAGR;
        }

        public string NaturezaGasto
        {
            get => upper ? CODNTG.ToUpperInvariant() : CODNTG;
        }

        /// <summary>
        /// Returns "valrat", the value column of this record; there is no "valtit" here, so a field
        /// list copied from PendenciaFinanceiraHcm must use this name in place of ValorTitulo.
        /// </summary>
        public string ValorRateadoTitulo
        {
            get => upper ? VALRAT.ToUpperInvariant() : VALRAT;
        }

        /// <summary>
        /// NumeroTitulo returns "numtit" here as in PendenciaFinanceiraHcm, so the same property
        /// name addresses the same column in either record.
        /// </summary>
        public string NumeroTitulo
        {
            get => upper ? NUMTIT.ToUpperInvariant() : NUMTIT;
        }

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

        public string FilialErp
        {
            get => upper ? FILSAP.ToUpperInvariant() : FILSAP;
        }

        /// <summary>
        /// Returns "tipcif", which differs from CodigoIntegracaoFinanceira ("codcif") by one
        /// letter; check the constant when editing either.
        /// </summary>
        public string TipoCifInss
        {
            get => upper ? TIPCIF.ToUpperInvariant() : TIPCIF;
        }

        /// <summary>
        /// Usuario maps to "codusu" in both pending-entry classes.
        /// </summary>
        public string Usuario
        {
            get => upper ? CODUSU.ToUpperInvariant() : CODUSU;
        }

        /// <summary>
        /// The parameter shares the field's name, so this.upper is needed to reach the field;
        /// without it, the assignment would only overwrite the parameter and the field would stay
        /// false.
        /// </summary>
        public PendenciaFinanceiraHcmRateio(bool upper)
        {
            this.upper = upper;
            _tabela = "PendenciaFinanceiraHCMRateio";
        }
    }
}
