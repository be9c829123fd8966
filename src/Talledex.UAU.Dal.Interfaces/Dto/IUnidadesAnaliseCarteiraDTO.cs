/*
 * Declares a row shape for unit-level sale data. Its numeric fields are double rather than
 * decimal, and DataEntregaChaves is the only nullable value member, so a missing date arrives as
 * null rather than a default date.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IUnidadesAnaliseCarteiraDTO : IDataBase
    {
        string ChaveVenda { get; set; }
        int CodPerson_Itv { get; set; }
        int Contrato_Itv { get; set; }
        double PorcentComissao_itv { get; set; }
        double PrecoProc_Itv { get; set; }
        double Produto_Itv { get; set; }
        string Descricao_psc { get; set; }
        double Qtde_Itv { get; set; }
        double ValComissaoDir_Itv { get; set; }
        string Identificador_unid { get; set; }
        DateTime? DataEntregaChaves { get; set; }
        string Descr_status { get; set; }
        /// <summary>
        /// UnidadeVendidaDacao_unid is a bool, unlike the byte flags that several of these
        /// interfaces use.
        /// </summary>
        bool UnidadeVendidaDacao_unid { get; set; }
        double FracaoIdeal_unid { get; set; }
        double FracaoIdealDecimal_unid { get; set; }
    }
}
