/*
 * Declares the boleto cost calculation and the sending of its results, together with the token
 * response, payload and result shapes it uses. CalculaEconomiaBoleto takes a period, companies and
 * a bank id, EnviarDadosEconomizadorBTG sends an IEnvioDadosBTG whose metadata is an
 * EnvioResultadoEconomizadorDTO, and DesserializaJsonGrupoEconomicoEmpresa turns JSON into a
 * caller-chosen type.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Runtime.Serialization;

namespace Talledex.UAU.ContratosVendas.Interfaces.Economizador
{
    public interface IDtoResultadoCalcEconomizador
    {
        int TBolEmitidos { get; set; }
        int TBolPagos { get; set; }
        int TBolBaixadoNaoPago { get; set; }
        int TBolComMnt { get; set; }
        /// <summary>
        /// TValorTarifa is an int while the tariffs in IEnvioResultadoEconomizadorDTO are float, so
        /// moving one into it needs an explicit cast that drops the fraction.
        /// </summary>
        int TValorTarifa { get; set; }
    }

    public interface IResponseTokenBTG
    {
        [DataMember(Name = "access_token", EmitDefaultValue = false)]
        string access_token { get; set; }
        /// <summary>
        /// expires_in is a string, so the lifetime must be parsed before it can be used as a number
        /// of seconds or compared with time.
        /// </summary>
        [DataMember(Name = "expires_in", EmitDefaultValue = false)]
        string expires_in { get; set; }
        [DataMember(Name = "token_type", EmitDefaultValue = false)]
        string token_type { get; set; }
        [DataMember(Name = "scope", EmitDefaultValue = false)]
        string scope { get; set; }
    }

    public interface IEnvioDadosBTG
    {
        string type { get; set; }
        /// <summary>
        /// metadata is typed as the concrete EnvioResultadoEconomizadorDTO, not
        /// IEnvioResultadoEconomizadorDTO, so implementations must supply that class.
        /// </summary>
        Models.Economizador.EnvioResultadoEconomizadorDTO metadata { get; set; }
    }

    public interface IEnvioResultadoEconomizadorDTO
    {
        /// <summary>
        /// Some names use accented letters, which C# allows in identifiers; all money values are
        /// float, which keeps about seven significant digits.
        /// </summary>
        float TarifaRegistroBoletos { get; set; }
        float TarifaLiquidaçãoBoletos { get; set; }
        float TarifaCancelamentoBoletos { get; set; }
        float TarifaInstruçõesBoletos { get; set; }
        float TarifaManutençãoBoletos { get; set; }
        string Periodo { get; set; }
        string NomeEmpresa { get; set; }
        string CNPJ { get; set; }
        string GrupoEconomico { get; set; }
        string CNPJGrupoEconomico { get; set; }
        string BancoAnalise { get; set; }
        int QtdeBoletosRegistrados { get; set; }
        float CustoBoletosRegistrados { get; set; }
        int QtdeBoletosLiquidados { get; set; }
        float CustoBoletosLiquidados { get; set; }
        int QtdeBoletosCancelados { get; set; }
        float CustoBoletosCancelados { get; set; }
        int QtdeBoletosInstrução { get; set; }
        float CustoBoletosInstrução { get; set; }
        int QtdeBoletosVencidos { get; set; }
        float CustoBoletosVencidos { get; set; }
        float CustoTotalPeriodo { get; set; }
    }

    public interface IResultadoCalcEconomizador
    {
        IResultadoCalcEconomizadorDto CalculaEconomiaBoleto(string dtInicio, string dtFim, string empresas, int idBanco);
        bool EnviarDadosEconomizadorBTG(IEnvioDadosBTG dados);
        /// <summary>
        /// T is unconstrained, so the caller may pick any target type.
        /// </summary>
        T DesserializaJsonGrupoEconomicoEmpresa<T>(string json);
    }

    public interface IEmpresaGrupoEconomico
    {
        string nomeEmpresa { get; set; }
        string cnpjEmpresa { get; set; }
        string cidadeEmpresa { get; set; }
    }
}
