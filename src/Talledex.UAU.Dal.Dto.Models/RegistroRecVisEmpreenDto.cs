/*
 * Holds one record that links a map configuration to an enterprise and gives it value equality.
 * Equals and GetHashCode cover the same eight properties, so two instances with matching values
 * compare equal and hash alike. A property added to one of the two must be added to the other, or
 * hash-based collections will misbehave.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    [DataContract]
    public class RegistroRecVisEmpreenDto : IRegistroRecVisEmpreenDto
    {
        public int IdMapaConfigEmp { get ; set; }
        public string DescricaoMapa { get ; set ; }
        public string CnpjEmpreendimento { get ; set ; }
        public string NomeComercial { get ; set ; }
        /// <summary>
        /// Equality on this DateTime compares ticks only and ignores Kind, so a UTC value and a
        /// local value with the same ticks count as equal.
        /// </summary>
        public DateTime DtUltimaManutencao { get ; set ; }
        public int StatusTransmissao { get ; set ; }
        public string PayloadBodyCompleto { get ; set ; }
        public string ReferenciaExtEmpreendimento { get ; set ; }

       
        /// <summary>
        /// The as cast turns any object that does not implement IRegistroRecVisEmpreenDto into
        /// null, and the typed overload then returns false.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IRegistroRecVisEmpreenDto);

        /// <summary>
        /// Equality compares, field by field, every property hashed in GetHashCode.
        /// </summary>
        public bool Equals(IRegistroRecVisEmpreenDto other)
        {
            // A null argument is never equal, which also covers the failed cast from
            // Equals(object).
            if (other == null) return false;
            return IdMapaConfigEmp == other.IdMapaConfigEmp
                && DescricaoMapa == other.DescricaoMapa
                && CnpjEmpreendimento == other.CnpjEmpreendimento
                && NomeComercial == other.NomeComercial
                && DtUltimaManutencao == other.DtUltimaManutencao
                && StatusTransmissao == other.StatusTransmissao
                && PayloadBodyCompleto == other.PayloadBodyCompleto
                && ReferenciaExtEmpreendimento == other.ReferenciaExtEmpreendimento;
        }

        /// <summary>
        /// Chains the helper's Hash calls over exactly the properties that Equals compares.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
        .Hash(IdMapaConfigEmp)
        .Hash(DescricaoMapa)
        .Hash(CnpjEmpreendimento)
        .Hash(NomeComercial)
        .Hash(DtUltimaManutencao)
        .Hash(StatusTransmissao)
        .Hash(PayloadBodyCompleto)
        .Hash(ReferenciaExtEmpreendimento);

        /// <summary>
        /// Explicit IDataBase implementation that returns the runtime type, so callers using the
        /// interface see the concrete class.
        /// </summary>
        Type IDataBase.GetType() => this.GetType();

        
    }
}
