/*
 * Declares queries that each take one companies string and return a list of a DTO interface. It
 * also declares GerarPDF, which builds a string from three strings, and EnviarArquivoBTG, which
 * takes contact details and returns a bool.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace UAU.Recebimentos.Interfaces
{
    public interface IAnaliseCarteira
    {
        /// <summary>
        /// Each query receives the companies as one string, not a list, so callers and
        /// implementations must agree on how several companies are joined into it.
        /// </summary>
        List<ISaldoEmpresaBancoContaDTO> ConsultaSaldoContas(string empresas);

        List<IDreDto> ConsultarDreAnaliseCarteira(string empresas);

        List<IVendasAnaliseCarteiraDTO> ConsultarVendasAnaliseCarteira(string empresas);

        List<IVendasReceberDto> ConsultarReceberAnaliseCarteira(string empresas);

        List<IRecebidasEmpresaObraDto> ConsultarRecebidasAnaliseCarteira(string empresas);

        List<IUnidadesAnaliseCarteiraDTO> ConsultarUnidadesAnaliseCarteira(string empresas);

        List<IMutuariosAnaliseCarteiraDTO> ConsultarMutuariosAnaliseCarteira(string empresas);

        List<IPlanoIndexadorAnaliseCarteiraDTO> ConsultarPlanoIndexadorAnaliseCarteira(string empresas);

        List<ISPEGeralAnaliseCarteiraDTO> ConsultarSPEGeralAnaliseCarteira(string empresas);

        List<ISPEPessoaAnaliseCarteiraDTO> ConsultarSPEPessoaAnaliseCarteira(string empresas);

        string GerarPDF(string empresa, string cnpj, string cidade);

        /// <summary>
        /// Only a bool comes back, so callers learn whether the call succeeded but get no detail
        /// about a failure.
        /// </summary>
        bool EnviarArquivoBTG(string empresas, string nomeCompleto, string telefone, string email, string preferenciaContato, string usuarioUAU, string cnpjEmp);
    }
}
