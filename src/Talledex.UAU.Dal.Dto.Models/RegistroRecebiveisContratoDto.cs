using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Receivables registration for a sales contract. It stores the request and response payloads
    /// together with the sale keys.
    /// </summary>
    [DataContract]
    public class RegistroRecebiveisContratoDto : IEquatable<IRegistroRecebiveisContratoDto>, IRegistroRecebiveisContratoDto
    {
        #region Properties
        public int Num_rcc { get; set; }
        public string RefExtEmpreendimento_rrc { get; set; }
        public string RefExtContrato_rrc { get; set; }
        public DateTime DataCad_rrc { get; set; }
        public string UserCad_rrc { get; set; }
        public string TipoOperacao_rrc { get; set; }
        public string PayloadBody_rrc { get; set; }
        public string PayloadResponse_rrc { get; set; }
        public string PayloadBodyCompleto_rrc { get; set; }
        public int Empresa_rrc { get; set; }
        public string Obra_rrc { get; set; }
        public int NumVenda_rrc { get; set; }
        public int NumVendaHist_rrc { get; set; }
        public decimal ValTotDistrato_vdd { get; set; }
        public DateTime DataAssinatura_vdd { get; set; }
        public int NumMapa_mce { get; set; }
        public DateTime DataCancel_Vrec { get; set; }
        public string Desc_cd { get; set; }
        #endregion

        #region Override/Interface

        /// <summary>
        /// Comparador de igualdade
        /// </summary>
        /// <param name="other">Outro objeto</param>
        /// <returns>True ou false indicando se for igual</returns>
        public bool Equals(IRegistroRecebiveisContratoDto other)
        {
            // Null, or an object that does not implement the interface, is never equal.
            if (other == null)
            {
                return false;
            }

            // Two instances count as equal when every field hashed in GetHashCode matches.
            return Num_rcc == other.Num_rcc
                && RefExtEmpreendimento_rrc == other.RefExtEmpreendimento_rrc
                && RefExtContrato_rrc == other.RefExtContrato_rrc
                && DataCad_rrc == other.DataCad_rrc
                && UserCad_rrc == other.UserCad_rrc
                && TipoOperacao_rrc == other.TipoOperacao_rrc
                && PayloadBody_rrc == other.PayloadBody_rrc
                && PayloadResponse_rrc == other.PayloadResponse_rrc
                && PayloadBodyCompleto_rrc == other.PayloadBodyCompleto_rrc
                && Empresa_rrc == other.Empresa_rrc
                && Obra_rrc == other.Obra_rrc
                && NumVenda_rrc == other.NumVenda_rrc
                && NumVendaHist_rrc == other.NumVendaHist_rrc
                && ValTotDistrato_vdd == other.ValTotDistrato_vdd
                && DataAssinatura_vdd == other.DataAssinatura_vdd
                && NumMapa_mce == other.NumMapa_mce
                && DataCancel_Vrec == other.DataCancel_Vrec
                && Desc_cd == other.Desc_cd;
        }

        Type IDataBase.GetType()
        {
            return this.GetType();
        }
        #endregion

        #region Override Base
        /// <summary>
        /// Comparador de igualdade herdado do object
        /// </summary>
        /// <param name="obj">Objeto a ser comparado</param>
        /// <returns>True ou false caso igual</returns>
        public override bool Equals(object obj)
        {
            // The as cast turns a foreign type into null, and null compares false.
            return this.Equals(obj as IRegistroRecebiveisContratoDto);
        }

        /// <summary>
        /// Hashcode da classe a partir de seus atributos
        /// </summary>
        /// <returns>retorna o hashcode da classe</returns>
        public override int GetHashCode()
        {
            // Every property takes part in the hash, including the payload strings. Adding a
            // property without adding it here and to Equals leaves it out of both the hash and
            // equality.
            var hash = HashCode.Start
                .Hash(Num_rcc)
                .Hash(RefExtEmpreendimento_rrc)
                .Hash(RefExtContrato_rrc)
                .Hash(DataCad_rrc)
                .Hash(UserCad_rrc)
                .Hash(TipoOperacao_rrc)
                .Hash(PayloadBody_rrc)
                .Hash(PayloadResponse_rrc)
                .Hash(PayloadBodyCompleto_rrc)
                .Hash(Empresa_rrc)
                .Hash(Obra_rrc)
                .Hash(NumVenda_rrc)
                .Hash(NumVendaHist_rrc)
                .Hash(ValTotDistrato_vdd)
                .Hash(DataAssinatura_vdd)
                .Hash(NumMapa_mce)
                .Hash(DataCancel_Vrec)
                .Hash(Desc_cd);

            return hash;
        }
        #endregion
    }
}
