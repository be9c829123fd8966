/*
 * Supplies the employee record's column names on top of PessoaComumHcmInfo, with table R034FUN for
 * person data and R034CPL for the complement. It adds codes used only by employees, such as a
 * second phone and the address fields, and fills in the abstract members. Unlike the dependent
 * map, it lists the bank and PIX names with the person table, and the key columns lead that list.
 */
namespace Talledex.UAU.TeldeLin.HCM.DicionarioDePara
{
    public sealed class PessoaFuncHcmInfo : PessoaComumHcmInfo
    {
        private const string APEFUN = "apefun";
        private const string EMAPAR = "emapar";

        private const string NOMFUN = "nomfun";
        private const string NUMRAM = "numram";

        private const string NMTEL2 = "nmtel2";
        private const string NMDDD2 = "nmddd2";
        private const string NMRAM2 = "nmram2";

        private const string CODNAC = "codnac";

        private const string CCINAS = "ccinas";

        private const string CODEST = "codest";
        private const string ENDRUA = "endrua";
        private const string ENDCPL = "endcpl";
        private const string ENDCEP = "endcep";

        public override string Nome
        {
            get => upper ? NOMFUN.ToUpperInvariant() : NOMFUN;
        }

        public string Apelido
        {
            get => upper ? APEFUN.ToUpperInvariant() : APEFUN;
        }

        public string EmailParticular
        {
            get => upper ? EMAPAR.ToUpperInvariant() : EMAPAR;
        }

        public string RamalTelefone
        {
            get => upper ? NUMRAM.ToUpperInvariant() : NUMRAM;
        }

        public string NumeroTelefone2
        {
            get => upper ? NMTEL2.ToUpperInvariant() : NMTEL2;
        }
        public string DDDTelefone2
        {
            get => upper ? NMDDD2.ToUpperInvariant() : NMDDD2;
        }
        public string RamalTelefone2
        {
            get => upper ? NMRAM2.ToUpperInvariant() : NMRAM2;
        }

        public string Nacionalidade
        {
            get => upper ? CODNAC.ToUpperInvariant() : CODNAC;
        }

        /// <summary>
        /// Returns "ccinas"; PessoaDepHcmInfo has a property of the same name that returns
        /// "locnas", and neither is declared in the base class, so each can be read only through
        /// its concrete type.
        /// </summary>
        public string CidadeNascimento
        {
            get => upper ? CCINAS.ToUpperInvariant() : CCINAS;
        }

        public override string CodEstadoEnd
        {
            get => upper ? CODEST.ToUpperInvariant() : CODEST;
        }

        public override string RuaEnd
        {
            get => upper ? ENDRUA.ToUpperInvariant() : ENDRUA;
        }

        public string CepEnd
        {
            get => upper ? ENDCEP.ToUpperInvariant() : ENDCEP;
        }

        public string ComplementoEnd
        {
            get => upper ? ENDCPL.ToUpperInvariant() : ENDCPL;
        }

        public override string Cep
        {
            // Delegates to CepEnd, so both return "endcep" with the same casing.
            get => CepEnd;
        }

        public PessoaFuncHcmInfo(bool upperNames = false) : base(upperNames)
        {
            TabelaPessoa = "R034FUN";
            TabelaComplemento = "R034CPL";
        }
        public override string[] GetNamesComplemento()
        {
            // The second phone is listed as number, DDD, extension, while the first phone lists
            // DDD before number; birth city and state belong to this list, not the person list.
            return new string[]
            {
                EmailParticular,
                DDDTelefone,
                NumeroTelefone,
                RamalTelefone,
                NumeroTelefone2,
                DDDTelefone2,
                RamalTelefone2,
                CidadeNascimento,
                EstadoNascimento
            };
        }

        public override string[] GetNamesPessoa()
        {
            // Seventeen names, starting with the three key columns TipoColaborador, CodEmpresa and
            // CodPessoa; the address names RuaEnd, CepEnd, ComplementoEnd and CodEstadoEnd appear
            // in neither list.
            return new string[]
            {
                TipoColaborador,
                CodEmpresa,
                CodPessoa,
                Nome,
                Cpf,
                DataNascimento,
                Apelido,
                EstadoCivil,
                Sexo,
                Nacionalidade,
                CodBanco,
                AgenciaBanco,
                ContaBanco,
                DigitoContaBanco,
                TipoContaBanco,
                TipoChavePix,
                ChavePix
            };
        }
    }
}
