/*
 * Holds a billing parameter row keyed by company, project, bank, agency, account and NumeroPadrao,
 * with description fields and Carteira. GetHashCode and the typed Equals cover the same ten
 * properties in the same order. Equals(object) forwards through an as cast, so an object that
 * doesn't implement the interface yields false.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ParametroCobrancaTipoParcDto : IEquatable<IParametroCobrancaTipoParcDto>, IParametroCobrancaTipoParcDto
    {
        public int EmpresaBD { get; set; }
        public string DescricaoEmpresa { get; set; }
        public string Obra { get; set; }
        public string DescricaoObra { get; set; }
        /// <summary>
        /// Nullable: Equals treats two null banks as equal and a null bank as different from any
        /// number, so null against 1 is false.
        /// </summary>
        public Nullable<int> Banco { get; set; }
        public string NumeroAgencia { get; set; }
        public string Conta { get; set; }
        public string Descricao { get; set; }
        public int NumeroPadrao { get; set; }
        public string Carteira { get; set; }

        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(EmpresaBD)
                        .Hash(DescricaoEmpresa)
                        .Hash(Obra)
                        .Hash(DescricaoObra)
                        .Hash(Banco)
                        .Hash(NumeroAgencia)
                        .Hash(Conta)
                        .Hash(Descricao)
                        .Hash(NumeroPadrao)
                        .Hash(Carteira);
        }

        public override bool Equals(object obj)
        {
            return Equals(obj as IParametroCobrancaTipoParcDto);
        }

        /// <summary>
        /// Null other is rejected first. Otherwise all ten fields hashed above are compared.
        /// </summary>
        public bool Equals(IParametroCobrancaTipoParcDto other)
        {
            if (other == null)
            {
                return false;
            }
            // Strings compare with ordinal ==, so case and trailing spaces count, and "0001"
            // differs from "0001 ".
            return EmpresaBD == other.EmpresaBD
                && DescricaoEmpresa == other.DescricaoEmpresa
                && Obra == other.Obra
                && DescricaoObra == other.DescricaoObra
                && Banco == other.Banco
                && NumeroAgencia == other.NumeroAgencia
                && Conta == other.Conta
                && Descricao == other.Descricao
                && NumeroPadrao == other.NumeroPadrao
                && Carteira == other.Carteira;
        }
    }
}
