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
    /// Maps to table CurvaObraPercentual, one planned percentage per company, work and month, keyed
    /// by Id_cop. Percent_cop is documented on a 0 to 100 scale, unlike the history table's 0 to 1
    /// scale.
    /// </summary>
    [DataContract]
    [Table("CurvaObraPercentual")]
    public class ConstructionCurvePercent : IEquatable<IConstructionCurvePercent>, IConstructionCurvePercent
    {
        /// <summary>
        /// Id unico referenciando as técnicas planilhadas
        /// </summary>
        [Key]
        [DataMember(Name = "Id_cop")]
        public Int32 Id_cop { get; set; }

        /// <summary>
        /// Empresa da Obra
        /// </summary>
        [DataMember(Name = "Empresa_cop")]
        public Int32 Empresa_cop { get; set; }

        /// <summary>
        /// Obra
        /// </summary>
        [DataMember(Name = "Obra_cop")]
        public String Obra_cop { get; set; }

        /// <summary>
        /// Mes da Planilha
        /// </summary>
        [DataMember(Name = "Mes_cop")]
        public DateTime Mes_cop { get; set; }

        /// <summary>
        /// Porcentagem da planilha (0-100)
        /// </summary>
        [DataMember(Name = "Percent_cop")]
        public Decimal Percent_cop { get; set; }

        /// <summary>
        /// Data de Cadastro ou atualização do Registro
        /// </summary>
        [DataMember(Name = "DataCad_cop")]
        public DateTime DataCad_cop { get; set; }

        /// <summary>
        /// Usuario respnsavel pela termnica planilha
        /// </summary>
        [DataMember(Name = "UsrCad_cop")]
        public String UsrCad_cop { get; set; }

        /// <inheritdoc/>
        public override Boolean Equals(Object obj) => Equals(obj as IConstructionCurvePercent);

        /// <inheritdoc/>
        public Boolean Equals(IConstructionCurvePercent other) => !(other is null)
            && Id_cop == other.Id_cop && Empresa_cop == other.Empresa_cop && Obra_cop == other.Obra_cop
            && Mes_cop == other.Mes_cop && Percent_cop == other.Percent_cop && DataCad_cop == other.DataCad_cop
            && UsrCad_cop == other.UsrCad_cop;

        /// <inheritdoc/>
        public override Int32 GetHashCode()
            => HashCode.Start
            .Hash(Id_cop)
            .Hash(Empresa_cop)
            .Hash(Obra_cop)
            .Hash(Mes_cop)
            .Hash(Percent_cop)
            .Hash(DataCad_cop)
            .Hash(UsrCad_cop);

        /// <summary>
        /// Builds a JSON-like text for display and logging. Obra_cop, Mes_cop, Percent_cop,
        /// DataCad_cop and UsrCad_cop are quoted; Id_cop and Empresa_cop are not.
        /// </summary>
        public override String ToString()
        {
            // StringBuilder avoids a new string for each of the eight appends.
            var rep = new StringBuilder();
            // Mes_cop keeps only month and year, e.g. March 2024 gives "03/2024". Percent_cop
            // always shows six decimals, e.g. 12.5 gives "12.500000". The date separator and
            // decimal separator come from the current culture.
            rep.Append("{")
                .AppendFormat("\"Id_cop\":{0}", Id_cop)
                .AppendFormat(",\"Empresa_cop\":{0}", Empresa_cop)
                .AppendFormat(",\"Obra_cop\":\"{0}\"", Obra_cop)
                .AppendFormat(",\"Mes_cop\":\"{0}\"", Mes_cop.ToString("MM/yyyy"))
                .AppendFormat(",\"Percent_cop\":\"{0}\"", Percent_cop.ToString("F6"))
                .AppendFormat(",\"DataCad_cop\":\"{0}\"", DataCad_cop.ToString("dd/MM/yyyy"))
                .AppendFormat(",\"UsrCad_cop\":\"{0}\"", UsrCad_cop)
                .Append("}");
            // A null Obra_cop or UsrCad_cop is written as empty text, not as null.
            return rep.ToString();
        }
    }
}
