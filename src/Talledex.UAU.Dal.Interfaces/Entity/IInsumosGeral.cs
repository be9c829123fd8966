/*
 * Maps InsumosGeral rows keyed by the string Cod_ins, which is marked ExplicitKey.
 */
using Talledex.UAU.Dal.Dapper.Attributes;



namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("InsumosGeral")]
    public interface IInsumosGeral : IDataBase
    {
        [ExplicitKey]
        string Cod_ins { get; set; }

        string Descr_ins { get; set; }

        /// <summary>
        /// Unidade is typed as IUnidInsumoGeral and sits beside the string column Unid_ins.
        /// </summary>
        IUnidInsumoGeral Unidade { get; set; }
        
        string Unid_ins { get; set; }

        short? Tipo_ins { get; set; }

        string CategMovFin_ins { get; set; }

        string Cap_ins { get; set; }

        /// <summary>
        /// AtInat_ins is an int and Conf_ins is a bool.
        /// </summary>
        int AtInat_ins { get; set; }

        bool Conf_ins { get; set; }

        /// <summary>
        /// Preco_ins is a double, so prices are stored as binary floating point.
        /// </summary>
        double Preco_ins { get; set; }

        int G1G2_ins { get; set; }
    }
}
