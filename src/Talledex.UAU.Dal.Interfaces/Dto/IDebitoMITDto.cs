/*
 * Row shape extending IDataBase for one debito: payment codes and periodicity, a tax type code,
 * the tributo value, competence and due dates, and company with description. It also holds a
 * person code, a nominal name and an SCP identifier.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{

    public interface IDebitoMITDto: IDataBase
    {
        string CodPgto_tri { get; set; }
        string CodPgtoVariacao_tri { get; set; }
        string Periodicidade_tri { get; set; }
        byte TipoImposto_tri { get; set; }
        string Ident_tri { get; set; }
        /// <summary>
        /// ValTributo_tri is decimal, so the amount keeps exact decimal digits instead of a binary
        /// double.
        /// </summary>
        decimal ValTributo_tri { get; set; }
        byte DebitoScpInc_tri { get; set; }
        System.DateTime DataComp_tri { get; set; }
        short Empresa_tri { get; set; }
        string Desc_emp { get; set; }
        int Num_tri { get; set; }
        System.DateTime DataVenc_tri { get; set; }
        int Cod_pes { get; set; }
        string Nominal_tri { get; set; }
        string IdentificadorSCP_efisc { get; set; }

    }
}
