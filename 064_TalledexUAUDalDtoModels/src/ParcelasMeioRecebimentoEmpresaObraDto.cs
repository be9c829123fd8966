using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Link between an instalment type, a means of receipt and a company and project.
    /// </summary>
    public class ParcelasMeioRecebimentoEmpresaObraDto : IEquatable<IParcelasMeioRecebimentoEmpresaObraDto>, IParcelasMeioRecebimentoEmpresaObraDto
    {
        public int Num_Pmr { get; set; }
        public int NumMdr_Pmr { get; set; }
        public string DescricaoMeioRecebimento { get; set; }
        public string TipoPar_Pmr { get; set; }
        public int Empresa_Pmr { get; set; }
        public string DescricaoEmpresa { get; set; }
        public string Obra_Pmr { get; set; }
        public string DescricaoObra { get; set; }
        public string UsrCad_Pmr { get; set; }
        public DateTime DataCad_Pmr { get; set; }

        /// <summary>
        /// DataCad_Pmr is a full DateTime, so two rows that differ only in registration time hash
        /// differently.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(Num_Pmr)
                        .Hash(NumMdr_Pmr)
                        .Hash(DescricaoMeioRecebimento)
                        .Hash(TipoPar_Pmr)
                        .Hash(Empresa_Pmr)
                        .Hash(DescricaoEmpresa)
                        .Hash(Obra_Pmr)
                        .Hash(DescricaoObra)
                        .Hash(UsrCad_Pmr)
                        .Hash(DataCad_Pmr);
        }

        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelasMeioRecebimentoEmpresaObraDto);
        }

        /// <summary>
        /// Null other gives false. Otherwise only the hash codes are compared.
        /// </summary>
        public bool Equals(IParcelasMeioRecebimentoEmpresaObraDto other)
        {
            if (other == null)
            {
                return false;
            }
            return this.GetHashCode() == ((IDataBase)other).GetHashCode();
        }
    }
}
