/*
 * Carries a contract identified by company, project, sale and map, with its operation type and two
 * external references, for the data layer; the Table attribute names RegistroRecebiveisContrato as
 * its table. Equality and hashing cover all seven properties in the same order.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// DTO Para retornar o objeto Contratos com o valor recebido das condições de recebimento.
    /// </summary>
    [Table("RegistroRecebiveisContrato")]
    [DataContract]
    public class ContratoComRecebidaDto : IContratoComRecebidaDto
    {
        public string TipoOperacao { get; set; }
        public string ReferenciaExternaProjeto { get; set; }
        public string ReferenciaExternaContrato { get; set; }

        public int Mapa { get; set; }
        public int Empresa { get; set; }
        public string Obra { get; set; }
        public int Venda { get; set; }

        #region Implementation of Profile IDataBase

        public override bool Equals(object obj)
        {
            return Equals(obj as IContratoComRecebidaDto);
        }

        /// <summary>
        /// Equal when all seven fields match, checked field by field.
        /// </summary>
        public bool Equals(IContratoComRecebidaDto other)
        {
            // The type pattern rejects null and every other IContratoComRecebidaDto
            // implementation, so only this class or a subclass can be equal.
            if (!(other is ContratoComRecebidaDto o))
                return false;
            // Static string.Equals is ordinal and null-safe: two null references match, while null
            // and an empty string do not.
            return string.Equals(TipoOperacao, o.TipoOperacao)
                && string.Equals(ReferenciaExternaProjeto, o.ReferenciaExternaProjeto)
                && string.Equals(ReferenciaExternaContrato, o.ReferenciaExternaContrato)
                && Mapa == o.Mapa
                && Empresa == o.Empresa
                && string.Equals(Obra, o.Obra)
                && Venda == o.Venda;
        }

        /// <summary>
        /// Mirrors the Equals fields so equal instances hash alike; changing a property while the
        /// object sits in a hashed collection breaks lookups.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(TipoOperacao)
                .Hash(ReferenciaExternaProjeto)
                .Hash(ReferenciaExternaContrato)
                .Hash(Mapa)
                .Hash(Empresa)
                .Hash(Obra)
                .Hash(Venda)
                .GetHashCode();
        }

        Type IDataBase.GetType() => GetType();

        #endregion
    }
}
