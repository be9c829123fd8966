/*
 * Computes boleto fee totals and prepares, sends and looks up data around them, delegating to an
 * economizer service resolved from the injector when the instance is built. CalculaEconomiaBoleto
 * takes totals for a date range, companies and bank and copies them into a result type the caller
 * chooses. EnviarDadosParaBTG turns a text-formatted summary model into a numeric payload, adds
 * economic-group data and sends it through the service. Both EnviarDadosParaBTG and
 * ObterDadosEmpresa look up the company by the security context's client code and deserialize the
 * returned JSON through the same service.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.Interfaces.Economizador;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.Economizador;
using Talledex.UAU.Cobranca.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.ContratosVendas.AppServices.Ajudantes.Integracao;
using Talledex.UAU.ContratosVendas.Models.Economizador;
using Talledex.UAU.ContratosVendas.Ajudantes;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using IResultadoCalcEconomizador = Talledex.UAU.ContratosVendas.Interfaces.Economizador.IResultadoCalcEconomizador;

namespace Talledex.UAU.ContratosVendas.AppServices.Economizador
{
    internal class ResultadoCalcEconomizadorService : ServicesBase, IResultadoCalcEconomizadorService
    {
        /// <summary>
        /// Resolved once in the constructor; every method here delegates calculation,
        /// deserialization or sending to it.
        /// </summary>
        private IResultadoCalcEconomizador servico;

        public ResultadoCalcEconomizadorService()
        {
            this.servico = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto<IResultadoCalcEconomizador>();
        }

        /// <summary>
        /// T needs a public parameterless constructor. The class constraint does not enforce this,
        /// so Activator.CreateInstance throws at runtime when T lacks one.
        /// </summary>
        public T CalculaEconomiaBoleto<T>(string dtInicio, string dtFim, string empresas, int idBanco) where T : class, Talledex.UAU.ContratosVendas.AppServices.Interfaces.Economizador.IResultadoCalcEconomizador
        {
            var resultado = servico.CalculaEconomiaBoleto(dtInicio, dtFim, empresas, idBanco);

            var entidadeDocumento = Activator.CreateInstance<T>();

            // The service's result and T are different interface types, so the six totals are
            // copied member by member.
            entidadeDocumento.TBolEmitidos = resultado.TBolEmitidos;
            entidadeDocumento.TBolPagos = resultado.TBolPagos;
            entidadeDocumento.TBolCancelados = resultado.TBolCancelados;
            entidadeDocumento.TBolComInst = resultado.TBolComInst;
            entidadeDocumento.TBolComMnt = resultado.TBolComMnt;
            entidadeDocumento.TValorTarifa = resultado.TValorTarifa;

            return entidadeDocumento;
        }

        public bool EnviarDadosParaBTG(IResumoEconomizadorBoletoModel resumoEconomizador, string cnpj, string nomeEmpresa)
        {
            EnvioResultadoEconomizadorDTO resEconomizaador = new EnvioResultadoEconomizadorDTO();
            resEconomizaador.TarifaRegistroBoletos = resumoEconomizador.TarifaBoletosEmitidos;
            resEconomizaador.TarifaLiquidaçãoBoletos = resumoEconomizador.TarifaBoletosPagos;
            resEconomizaador.TarifaCancelamentoBoletos = resumoEconomizador.TarifaBoletosCancelados;
            resEconomizaador.TarifaInstruçõesBoletos = resumoEconomizador.TarifaBoletosComInstrucao;
            resEconomizaador.TarifaManutençãoBoletos = resumoEconomizador.TarifaBoletosComMnt;
            resEconomizaador.Periodo = resumoEconomizador.PeriodoDescricao;
            resEconomizaador.NomeEmpresa = nomeEmpresa;
            resEconomizaador.CNPJ = cnpj;
            resEconomizaador.BancoAnalise = resumoEconomizador.Banco;
            // Counts go through int.Parse, so a non-numeric count throws FormatException and the
            // send never happens.
            resEconomizaador.QtdeBoletosRegistrados = int.Parse(resumoEconomizador.BoletosEmitidos);
            // Currency text has its "R$" prefix removed and is then parsed with float.Parse in the
            // current culture. For example, "R$ 1.234,50" becomes "1.234,50", which gives 1234.5
            // under a culture that uses a comma as the decimal separator.
            resEconomizaador.CustoBoletosRegistrados = float.Parse(resumoEconomizador.CustoBoletosEmitidos.Replace("R$","").Trim());
            resEconomizaador.QtdeBoletosLiquidados = int.Parse(resumoEconomizador.BoletosPagos);
            resEconomizaador.CustoBoletosLiquidados = float.Parse(resumoEconomizador.CustoBoletosPagos.Replace("R$", "").Trim());
            resEconomizaador.QtdeBoletosCancelados = int.Parse(resumoEconomizador.BoletosCancelados);
            resEconomizaador.CustoBoletosCancelados = float.Parse(resumoEconomizador.CustoBoletosCancelados.Replace("R$", "").Trim());
            resEconomizaador.QtdeBoletosInstrução = int.Parse(resumoEconomizador.BoletosComInstrucao);
            resEconomizaador.CustoBoletosInstrução = float.Parse(resumoEconomizador.CustoBoletosComInstrucao.Replace("R$", "").Trim());
            // The BoletosComMnt and CustoBoletosComMnt values fill the Vencidos fields of the
            // payload.
            resEconomizaador.QtdeBoletosVencidos = int.Parse(resumoEconomizador.BoletosComMnt);
            resEconomizaador.CustoBoletosVencidos = float.Parse(resumoEconomizador.CustoBoletosComMnt.Replace("R$", "").Trim());
            resEconomizaador.CustoTotalPeriodo = float.Parse(resumoEconomizador.CustoTotalTarifasBoletos.Replace("R$", "").Trim());

            //CONSULTA GRUPO ECONOMICO NO CADASTRO DA EMPRESA
            SuporteNet_Empresa.Empresa objEmpresa = new SuporteNet_Empresa.Empresa();

            // The client code from the security context must be numeric, or int.Parse throws here.
            string retornoObjEmpresa = objEmpresa.ConsultarCNPJEmpresa(int.Parse(ContextoSeguranca.CodigoCliente));
            // A blank or whitespace-only lookup result sends empty strings for the economic-group
            // name and CNPJ.
            if (String.IsNullOrEmpty(retornoObjEmpresa.Trim()))
            {
                resEconomizaador.GrupoEconomico = "";
                resEconomizaador.CNPJGrupoEconomico = "";
            }
            else
            {
                // The deserialized company's nomeEmpresa and cnpjEmpresa become the economic-group
                // name and CNPJ.
                var resGrupoEconomico = servico.DesserializaJsonGrupoEconomicoEmpresa<EmpresaGrupoEconomico>(retornoObjEmpresa);
                resEconomizaador.GrupoEconomico = resGrupoEconomico.nomeEmpresa;
                resEconomizaador.CNPJGrupoEconomico = resGrupoEconomico.cnpjEmpresa;
            }

            // The payload is wrapped with a fixed type tag, and the service's boolean result is
            // returned unchanged.
            var objEnvBTG = new EnvioDadosBTG();
            objEnvBTG.type = "talledex:vendas:economizador";
            objEnvBTG.metadata = resEconomizaador;

            return servico.EnviarDadosEconomizadorBTG((IEnvioDadosBTG)objEnvBTG);
        }

        /// <summary>
        /// Returns four strings in a fixed order: name, CNPJ, city and client code. When the lookup
        /// is blank, the first three are whatever a new EmpresaGrupoEconomico holds.
        /// </summary>
        public List<string> ObterDadosEmpresa()
        {
            SuporteNet_Empresa.Empresa objEmpresa = new SuporteNet_Empresa.Empresa();
            string retornoObjEmpresa = objEmpresa.ConsultarCNPJEmpresa(int.Parse(ContextoSeguranca.CodigoCliente));

            EmpresaGrupoEconomico resDados = new EmpresaGrupoEconomico();
            if (!String.IsNullOrEmpty(retornoObjEmpresa.Trim()))
            {
                resDados = servico.DesserializaJsonGrupoEconomicoEmpresa<EmpresaGrupoEconomico>(retornoObjEmpresa);
            }
            return new List<string>() { resDados.nomeEmpresa, resDados.cnpjEmpresa, resDados.cidadeEmpresa, ContextoSeguranca.CodigoCliente };
        }
    }
}
