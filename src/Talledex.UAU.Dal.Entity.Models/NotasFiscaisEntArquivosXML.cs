/*
 * Holds one row of the NotasFiscaisEntArquivosXML table as a serializable entity: the Table and
 * Key attributes tie the class and its identifier to that table, and the DataMember names fix the
 * serialized field names. GetHashCode and the typed Equals both work over the same seven
 * properties, so equal instances hash alike, and ToString gives a JSON-like summary that leaves
 * out the XML bytes.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("NotasFiscaisEntArquivosXML")]
    public class NotasFiscaisEntArquivosXML : INotasFiscaisEntArquivosXML, IEquatable<INotasFiscaisEntArquivosXML>
    {
        [DataMember(Name = "Identificador_nfe")]
        [Key]
        public Int32 Identificador_nfe { get; set; }
        
        [DataMember(Name = "TipoArquivo_nfe")]
        public Int32 TipoArquivo_nfe { get; set; }
        
        [DataMember(Name = "Chave_nfe")]
        public String Chave_nfe { get; set; }
        
        /// <summary>
        /// Raw XML content as bytes, which ToString does not print.
        /// </summary>
        [DataMember(Name = "ArquivoXML_nfe")]
        public Byte[] ArquivoXML_nfe { get; set; }
        
        [DataMember(Name = "DataCad_nfe")]
        public DateTime DataCad_nfe { get; set; }
        
        [DataMember(Name = "Status_nfe")]
        public Byte Status_nfe { get; set; }
        
        [DataMember(Name = "CNPJDestinatario_nfe")]
        public String CNPJDestinatario_nfe { get; set; }
        
        public override Int32 GetHashCode()
        {
            // Each Hash call folds one value into the running code and returns the new code, so
            // the result depends on this order; the steps must keep covering exactly the
            // properties Equals compares.
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(this.Identificador_nfe);
            hashCode = hashCode.Hash(this.TipoArquivo_nfe);
            hashCode = hashCode.Hash(this.Chave_nfe);
            hashCode = hashCode.Hash(this.ArquivoXML_nfe);
            hashCode = hashCode.Hash(this.DataCad_nfe);
            hashCode = hashCode.Hash(this.Status_nfe);
            hashCode = hashCode.Hash(this.CNPJDestinatario_nfe);
            return hashCode;
        }
        
        public override Boolean Equals(Object obj)
        {
            // Any INotasFiscaisEntArquivosXML implementation with the same values can match; other
            // types and null arrive as null and give false.
            return this.Equals(obj as INotasFiscaisEntArquivosXML);
        }
        
        /// <summary>
        /// Equality compares exactly the columns hashed in GetHashCode. The XML byte array is
        /// compared with object.Equals, as it is hashed, so it matches only the same array
        /// instance, not an array with the same contents.
        /// </summary>
        public Boolean Equals(INotasFiscaisEntArquivosXML other)
        {
            if (other is null)
                return false;
            // String == compares contents; DateTime == compares ticks only, so dates differing
            // just in Kind count as equal.
            return this.Identificador_nfe == other.Identificador_nfe
                && this.TipoArquivo_nfe == other.TipoArquivo_nfe
                && this.Chave_nfe == other.Chave_nfe
                && object.Equals(this.ArquivoXML_nfe, other.ArquivoXML_nfe)
                && this.DataCad_nfe == other.DataCad_nfe
                && this.Status_nfe == other.Status_nfe
                && this.CNPJDestinatario_nfe == other.CNPJDestinatario_nfe;
        }
        
        public override String ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("{")
                .AppendFormat("\"Identificador_nfe\":{0}",this.Identificador_nfe)
                .AppendFormat(",\"TipoArquivo_nfe\":{0}",this.TipoArquivo_nfe)
                .AppendFormat(",\"Chave_nfe\":\"{0}\"",this.Chave_nfe)
                .AppendFormat(",\"DataCad_nfe\":\"{0}\"",this.DataCad_nfe)
                .AppendFormat(",\"Status_nfe\":{0}",this.Status_nfe)
                .AppendFormat(",\"CNPJDestinatario_nfe\":\"{0}\"",this.CNPJDestinatario_nfe)
                .Append("}");
            
            return sb.ToString();
        }
        
        /// <summary>
        /// Inside this explicit implementation, this.GetType() binds to Object.GetType, so it
        /// returns the runtime type rather than calling itself.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
