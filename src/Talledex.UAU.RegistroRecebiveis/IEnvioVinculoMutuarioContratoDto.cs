using System;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de vínculo de mutuario com contrato de venda para realizar a requisição na CERC
    /// </summary>
    public interface IEnvioVinculoMutuarioContratoDto
    {
        /// <summary>
        /// Links a buyer to a contract. It has no tipoOperacao, unlike the other send DTOs.
        /// </summary>
        string referenciaExternaProjeto { get; set; }
        string referenciaExternaContrato { get; set; }
        string cpfCnpj { get; set; }
        string responsavelFinanceiro { get; set; }
        /// <summary>
        /// The buyer's share of the contract.
        /// </summary>
        Decimal percentualAtribuidoCliente { get; set; }
        string idSpe { get; set; }
        int codPes { get; set; }
    }
}
