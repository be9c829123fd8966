/*
 * Holds one row of the CurvaObraPercentualHist table: a month's percentage for a company and obra,
 * with its own key Id_coph and the IdCop_coph value of the record it refers to. Equals and
 * GetHashCode cover the same eight properties in the same order, so instances behave consistently
 * in sets and dictionaries. ToString renders an instance as JSON-like text for display.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;
using System.Text;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Equality includes Id_coph, so two history rows that carry the same IdCop_coph and data but
    /// different Id_coph values are unequal.
    /// </summary>
    [DataContract]
    [Table("CurvaObraPercentualHist")]
    public class ConstructionCurvePercentHistory : IEquatable<IConstructionCurvePercentHistory>, IConstructionCurvePercentHistory
    {
        /// <summary>
        /// Id Unico da tabela
        /// </summary>
        [Key]
        [DataMember(Name = "Id_coph")]
        public Int32 Id_coph { get; set; }
        
        /// <summary>
        /// IdCop da tabela de referencia principal de onde esse registro veio.
        /// </summary>
        [DataMember(Name = "IdCop_coph")]
        public Int32 IdCop_coph { get; set; }

        /// <summary>
        /// Empresa da Obra
        /// </summary>
        [DataMember(Name = "Empresa_coph")]
        public Int32 Empresa_coph { get; set; }

        /// <summary>
        /// Obra
        /// </summary>
        [DataMember(Name = "Obra_coph")]
        public String Obra_coph { get; set; }

        /// <summary>
        /// Mês da planilha 
        /// </summary>
        [DataMember(Name = "Mes_coph")]
        public DateTime Mes_coph { get; set; }

        /// <summary>
        /// Porcentagem da planilha (0-1) ex: (0.2565654445)
        /// </summary>
        [DataMember(Name = "Percent_coph")]
        public Decimal Percent_coph { get; set; }

        /// <summary>
        /// Data de registro dessa planilha histórica
        /// </summary>
        [DataMember(Name = "DataCad_coph")]
        public DateTime DataCad_coph { get; set; }

        /// <summary>
        /// Usuario responsavel por essa planilha histórica
        /// </summary>
        [DataMember(Name = "UsrCad_coph")]
        public String UsrCad_coph { get; set; }

        /// <inheritdoc/>
        public override Boolean Equals(Object obj) => Equals(obj as IConstructionCurvePercentHistory);

        /// <inheritdoc/>
        public Boolean Equals(IConstructionCurvePercentHistory other) => !(other is null)
            && Id_coph == other.Id_coph && IdCop_coph == other.IdCop_coph && Empresa_coph == other.Empresa_coph
            && Obra_coph == other.Obra_coph && Mes_coph == other.Mes_coph && Percent_coph == other.Percent_coph
            && DataCad_coph == other.DataCad_coph && UsrCad_coph == other.UsrCad_coph;

        /// <inheritdoc/>
        public override Int32 GetHashCode()
            => HashCode.Start
            .Hash(Id_coph)
            .Hash(IdCop_coph)
            .Hash(Empresa_coph)
            .Hash(Obra_coph)
            .Hash(Mes_coph)
            .Hash(Percent_coph)
            .Hash(DataCad_coph)
            .Hash(UsrCad_coph);

        /// <summary>
        /// Builds the text field by field with the current culture's formatting, so the decimal and
        /// date separators can differ between machines.
        /// </summary>
        public override String ToString()
        {
            var rep = new StringBuilder();
            // The three integer fields are unquoted; the rest, including Percent_coph, are quoted.
            // Mes_coph keeps only month and year, and DataCad_coph drops the time. F6 rounds
            // Percent_coph to six decimals, so 0.2565654445 prints as 0.256565. A null string
            // property prints as an empty pair of quotes.
            rep.Append("{")
                .AppendFormat("\"Id_coph\":{0}", Id_coph)
                .AppendFormat(",\"IdCop_coph\":{0}", IdCop_coph)
                .AppendFormat(",\"Empresa_coph\":{0}", Empresa_coph)
                .AppendFormat(",\"Obra_coph\":\"{0}\"", Obra_coph)
                .AppendFormat(",\"Mes_coph\":\"{0}\"", Mes_coph.ToString("MM/yyyy"))
                .AppendFormat(",\"Percent_coph\":\"{0}\"", Percent_coph.ToString("F6"))
                .AppendFormat(",\"DataCad_coph\":\"{0}\"", DataCad_coph.ToString("dd/MM/yyyy"))
                .AppendFormat(",\"UsrCad_coph\":\"{0}\"", UsrCad_coph)
                .Append("}");
            return rep.ToString();
        }
    }
}
