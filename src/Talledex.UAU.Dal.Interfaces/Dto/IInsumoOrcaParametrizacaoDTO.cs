/*
 * Parametrizacao of one insumo inside a budget, keyed by company, obra, CodOrcamento and insumo.
 * It holds grouping, control, delivery, purchase and use days, purchase count and frequency, and
 * payment settings, plus coefficient, planned quantity, charge, team production and a calculation
 * flag.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IInsumoOrcaParametrizacaoDTO
    {
        int Id { get; set; }
        Int16 Empresa { get; set; }
        string Obra { get; set; }
        Int32 CodOrcamento { get; set; }
        string Insumo { get; set; }
        string DescricaoInsumo { get; set; }
        string Unidade { get; set; }
        Byte Grupo { get; set; }
        /// <summary>
        /// From here several byte, Int16 and double fields are nullable, so each may be null.
        /// </summary>
        Byte? Controle { get; set; }
        Int16? DiasEntrega { get; set; }
        Int16? DiasCompra { get; set; }
        Int16? DiasUtilizacao { get; set; }
        Int16? NumCompras { get; set; }
        string FrequenciaCompras { get; set; }
        double? PrecoPag { get; set; }
        Int16? NumPagamento { get; set; }
        Byte PagamentoSobre { get; set; }
        string ComoPagar { get; set; }
        int IDCinsOrca { get; set; }
        double CoeficienteIns { get; set; }
        double QuantidaPla { get; set; }
        Byte Encargo { get; set; }
        double ProdEquipe { get; set; }
        /// <summary>
        /// CalcularOrc is a plain bool and Tipo after it is a nullable byte.
        /// </summary>
        bool CalcularOrc { get; set; }
        Byte? Tipo { get; set; }
    }
}
