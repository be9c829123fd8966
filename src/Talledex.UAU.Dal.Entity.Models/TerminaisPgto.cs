using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Classe Terminais para Pagamento
    /// </summary>
    [DataContract]
    [Table("TerminaisPgto")]
    public class TerminaisPgto : ITerminaisPgto
    {
        /// <summary>
        /// Número do Terminal
        /// </summary>
        [Key]
        [DataMember(Name = "Num_ter")]
        public int Num_ter
        {
            // Num_ter is the only Key column, so Dapper finds the table row by this number alone.
            get; set;
        }

        /// <summary>
        /// Número da Estação
        /// </summary>
        [DataMember(Name = "NumEst_ter")]
        public Int16 NumEst_ter
        {
            get; set;
        }

        /// <summary>
        /// Código do Terminal
        /// </summary>
        [DataMember(Name = "CodTerminal_ter")]
        public String CodTerminal_ter
        {
            get; set;
        }

        /// <summary>
        /// Descrição
        /// </summary>
        [DataMember(Name = "Descr_ter")]
        public String Descr_ter
        {
            get; set;
        }

        /// <summary>
        /// Ativo/Inativo
        /// </summary>
        [DataMember(Name = "AtInat_ter")]
        public Boolean AtInat_ter
        {
            // Maps the active/inactive column as a non-nullable bool, so a row that has NULL in
            // this column cannot be read into this property.
            get; set;
        }

        /// <summary>
        /// Data da Última Alteração
        /// </summary>
        [DataMember(Name = "DataCad_ter")]
        public DateTime DataCad_ter
        {
            // DateTime is not nullable here. A new instance keeps DateTime.MinValue until a value
            // is set.
            get; set;
        }

        /// <summary>
        /// Usuario de Cadastro
        /// </summary>
        [DataMember(Name = "UsrCad_ter")]
        public String UsrCad_ter
        {
            get; set;
        }

        /// <summary>
        /// Empresa Local Fisica Terminal
        /// </summary>
        [DataMember(Name = "EmpLocacaoFisica_ter")]
        public Int16 EmpLocacaoFisica_ter
        {
            get; set;
        }
    }
}
