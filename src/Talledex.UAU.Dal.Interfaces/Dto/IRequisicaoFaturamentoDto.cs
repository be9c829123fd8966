/*
 * Describes a requisition with company, obra, number and contract, supplier code, name, document
 * and UF, order number, note, payment days, several byte flags and types, expected delivery and
 * due dates, approval count, freight type, justification data, two precision counts, total and
 * general requisition number.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRequisicaoFaturamentoDto
    {
        /// <summary>
        /// Empresa is a short here, while most other numbers in this contract are int.
        /// </summary>
        short Empresa { get; set; }

        string Obra { get; set; }

        int NumReq { get; set; }

        int Contrato { get; set; }

        int CodFornecedor { get; set; }

        string DescFornecedor { get; set; }

        string DocumentoForn { get; set; }

        string UfFornecedor { get; set; }

        int NumPedReq { get; set; }

        string Observacao { get; set; }

        int DiasPgto { get; set; }

        /// <summary>
        /// The byte flags and types below hold values from 0 to 255.
        /// </summary>
        byte ControleEstoque { get; set; }

        byte AcompEntrega { get; set; }

        /// <summary>
        /// Both dates are non-nullable, so a requisition always carries them.
        /// </summary>
        DateTime DataPrevEntrega { get; set; }

        DateTime DataVencimento { get; set; }

        byte OrigemReq { get; set; }

        byte TipoReq { get; set; }

        int QtdeAprovacao { get; set; }

        byte TipoFreteRequisicao { get; set; }

        int NumJustificativa { get; set; }

        byte TipoJustificativa { get; set; }

        int NumJustPadrao { get; set; }

        string Justificativa { get; set; }

        int QtdeCasaDecQtd { get; set; }

        int QtdeCasaDecPreco { get; set; }

        /// <summary>
        /// TotalRequisicao is a double, and nothing in the contract derives it from other fields.
        /// </summary>
        double TotalRequisicao { get; set; }

        int RequisicaoGeral { get; set; }
    }
}
