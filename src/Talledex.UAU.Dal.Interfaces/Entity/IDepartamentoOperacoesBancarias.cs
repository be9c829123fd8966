/*
 * Maps the DepartamentoOperacoesBancarias table; no property carries Key or ExplicitKey, and every
 * column except the int Id_dob and the DateTime DataIniOperacao_dob is a string.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DepartamentoOperacoesBancarias")]
    public interface IDepartamentoOperacoesBancarias : IDataBase
    {
        int Id_dob { get; set; }
        string CodISPB_dob { get; set; }
        string NomeReduzido_dob { get; set; }
        string NumeroCodigo_dob { get; set; }
        string ParticipaCompe_dob { get; set; }
        string AcessoPrincipal_dob { get; set; }
        string NomeExtenso_dob { get; set; }
        DateTime DataIniOperacao_dob { get; set; }
    }
}
