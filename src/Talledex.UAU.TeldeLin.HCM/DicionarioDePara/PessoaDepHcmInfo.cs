/*
 * Supplies the dependent record's column names on top of PessoaComumHcmInfo, with table R036DEP
 * for person data and R036PJU for the complement. It adds codes used only by dependents and fills
 * in the abstract members. It then groups names into two fixed lists: personal data in
 * GetNamesPessoa, and phone, bank and PIX fields in GetNamesComplemento.
 */
namespace Talledex.UAU.TeldeLin.HCM.DicionarioDePara
{
    public sealed class PessoaDepHcmInfo : PessoaComumHcmInfo
    {
        private const string LOCNAS = "locnas";

        /// <summary>
        /// The constant is named NUMDEP but holds "coddep", which is what CodDependente returns.
        /// </summary>
        private const string NUMDEP = "coddep";
        private const string NOMDEP = "nomdep";

        private const string PAINAS = "painas";

        private const string GRAPAR = "grapar";
        private const string NOMCAR = "nomcar";
        private const string NUMLIV = "numliv";
        private const string NUMFOL = "numfol";
        private const string NUMREG = "numreg";

        private const string CODCEP = "codcep";
        private const string RUADEP = "ruadep";

        private const string DATINV = "datinv";
        private const string TIPDEP = "tipdep";

        public string CodDependente
        {
            get => upper ? NUMDEP.ToUpperInvariant() : NUMDEP;
        }

        public override string Nome
        {
            get => upper ? NOMDEP.ToUpperInvariant() : NOMDEP;
        }

        public string PaisNascimento
        {
            get => upper ? PAINAS.ToUpperInvariant() : PAINAS;
        }

        public string CidadeNascimento
        {
            get => upper ? LOCNAS.ToUpperInvariant() : LOCNAS;
        }

        public string GrauParentesco
        {
            get => upper ? GRAPAR.ToUpperInvariant() : GRAPAR;
        }

        public string NomeCartorio
        {
            get => upper ? NOMCAR.ToUpperInvariant() : NOMCAR;
        }

        public string LivroCertidao
        {
            get => upper ? NUMLIV.ToUpperInvariant() : NUMLIV;
        }

        public string NumFolha
        {
            get => upper ? NUMFOL.ToUpperInvariant() : NUMFOL;
        }

        public string NumRegistro
        {
            get => upper ? NUMREG.ToUpperInvariant() : NUMREG;
        }

        public override string Cep
        {
            get => upper ? CODCEP.ToUpperInvariant() : CODCEP;
        }

        public string Rua
        {
            get => upper ? RUADEP.ToUpperInvariant() : RUADEP;
        }

        public string DataInvalidez
        {
            get => upper ? DATINV.ToUpperInvariant() : DATINV;
        }

        public string TipoDependente
        {
            get => upper ? TIPDEP.ToUpperInvariant() : TIPDEP;
        }

        public override string CodEstadoEnd
        {
            // Returns the fixed text "UF_pend" with no case conversion, so it stays as written
            // even when the upper flag is set.
            get => "UF_pend";
        }

        public override string RuaEnd
        {
            // Delegates to Rua, so RuaEnd follows the same upper flag and returns "ruadep" or
            // "RUADEP".
            get => Rua;
        }

        public PessoaDepHcmInfo(bool upperNames = false) : base(upperNames)
        {
            TabelaPessoa = "R036DEP";
            TabelaComplemento = "R036PJU";
        }

        public override string[] GetNamesComplemento()
        {
            // Nine names, bank and PIX included; the bank fields run bank, agency, account, digit,
            // type, while ChaveContaBanco_Valor_Agencia puts the type third.
            return new string[]
            {
                DDDTelefone,
                NumeroTelefone,
                CodBanco,
                AgenciaBanco,
                ContaBanco,
                DigitoContaBanco,
                TipoContaBanco,
                TipoChavePix,
                ChavePix
            };
        }

        public override string[] GetNamesPessoa()
        {
            // Eight names with none of the key columns CodEmpresa, TipoColaborador, CodPessoa or
            // CodDependente, so keys have to be added separately; CidadeNascimento here is
            // "locnas", not the "ccinas" of the employee class.
            return new string[]
            {
                Nome,
                Cpf,
                DataNascimento,
                EstadoCivil,
                Sexo,
                PaisNascimento,
                CidadeNascimento,
                EstadoNascimento
            };
        }
    }
}
