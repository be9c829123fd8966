/*
 * Routes boleto operations for digital intermediaries to a service built by
 * FactoryServiceIntermediarioDigital, which chooses the service from an intermediary code carried
 * in each request. Most methods follow the same order: create the service, load the request into
 * it with a Configurar method, then call an operation that takes few or no arguments and works on
 * that loaded state. Batch methods build a new service for every item and return one result per
 * input, in input order. The return-processing method reads stored boletos from
 * IntermediarioDigitalRepository, queries each one through ConsultarCobrancaIntermediario and
 * builds a text report of the outcomes.
 */
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobrancas.Services.Fabricas;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Cobranca.Services.Modelos;
using System.Text;

namespace Talledex.UAU.Cobranca.Services.Servicos
{
    /// <summary>
    /// Holds no fields, so each call builds its own services and repository and no state is kept
    /// between calls.
    /// </summary>
    public class CobrancaBoletoIntermediarioService : ICobrancaBoletoService
    {
        public IResultadoIntermediarioDto CredenciarConta(ICredenciamentoContaDto dtoCredenciamento)
        {
            // The service is chosen by dtoCredenciamento.IntermediarioDigital, so the same DTO
            // decides both which service runs and what data it receives.
            IServiceFactoryIntermediario servicoIntermediario = FactoryServiceIntermediarioDigital.CriarServicoCobrancaIntermediarioDigital(dtoCredenciamento.IntermediarioDigital);
            // Configuring must come first, because CredenciarContaParaRecebimento runs on the
            // service instance that was just loaded with this data.
            servicoIntermediario.ConfigurarDadosEnvioCredenciamentoContaRecebimento(dtoCredenciamento);
            return servicoIntermediario.CredenciarContaParaRecebimento(dtoCredenciamento);
        }

        public IEnumerable<IResultadoIntermediarioDto> RegistrarCobranca(IEnumerable<IBoletoGenericoDto> dtoCobrancas)
        {
            List<IResultadoIntermediarioDto> lstRespostas = new List<IResultadoIntermediarioDto>();
            // Every boleto gets its own factory-built service, chosen by the boleto's own
            // CodigoIntermediarioDigital, so one batch can mix intermediaries.
            foreach (IBoletoGenericoDto boleto in dtoCobrancas)
            {
                IResultadoIntermediarioDto resultado = new ResultadoIntermediarioDigital();
                IServiceFactoryIntermediario servicoIntermediario = FactoryServiceIntermediarioDigital.CriarServicoCobrancaIntermediarioDigital(boleto.CodigoIntermediarioDigital);
                servicoIntermediario.ConfigurarDadosEnvioBoleto(boleto);
                // Registrar takes no arguments and works on the boleto loaded just before. The
                // result replaces the placeholder created above, and it is added to the list
                // whether or not it succeeded, so a failing boleto does not stop the loop.
                resultado = servicoIntermediario.Registrar();

                lstRespostas.Add(resultado);
            }
            return lstRespostas;
        }
        public string ConverterLinkBoletoBase64(string url)
        {
            // The whole response body is downloaded into memory and the client is disposed when
            // the block ends. A failed request throws out of this method and returns no Base64
            // text.
            using (WebClient client = new WebClient())
            {
                byte[] bytes = client.DownloadData(url);
                // Encodes the full byte array, so three downloaded bytes become four Base64
                // characters.
                return Convert.ToBase64String(bytes, 0, bytes.Length);
            }
        }
        public string ProcessarRetornoCobrancasIntermediarioProUAU(IConfigRetornoCobrancaDto dtoConfigRetornoCobranca)
        {
            StringBuilder sbResponse = new StringBuilder();
            IntermediarioDigitalRepository repositorioIntermediario = new IntermediarioDigitalRepository();
            List<IResultadoIntermediarioDto> resultados = new List<IResultadoIntermediarioDto>();
            sbResponse.AppendLine("Processamento cobrança intermediário digital:");

            // Each stored boleto is mapped below into a query DTO that carries its own
            // intermediary code and is marked as coming from ProUAU.
            List<Boleto> lstBoletosIntDigital = repositorioIntermediario.ConsultarBoletosIntermediarioDigital<Boleto>();
            // Select runs lazily, so the DTOs are built one at a time as the loop below iterates
            // over them.
            IEnumerable<DTOConsultaCobIntermediario> dtoConsulta = lstBoletosIntDigital.Select(boleto => new DTOConsultaCobIntermediario()
            {
                IdUnicoBoleto = boleto.IdUnicoIntermediario_bol,
                CodigoBanco = boleto.Banco_Bol,
                CodigoEmpresa = boleto.Empresa_bol,
                CodigoPadraoCobranca = boleto.Num_pcbIntermediario,
                LocalOrigemProcessamento = (int)EnLocalOrigemProcessamento.ProUAU,
                SeuNumero = boleto.SeuNum_Bol,
                CodigoIntermediario = boleto.NumIntermediario_idc
            });
            sbResponse.AppendLine("Processando boletos..");
            sbResponse.AppendLine("");
            foreach (DTOConsultaCobIntermediario consulta in dtoConsulta)
            {
                //consulta status cobrança digital
                IResultadoIntermediarioDto resultado = ConsultarCobrancaIntermediario(consulta, dtoConfigRetornoCobranca);
                // A failed query adds two lines to the report, the bank and SeuNumero and then the
                // error notice, and processing moves on to the next boleto.
                if (!resultado.Sucesso)
                {
                    sbResponse.AppendLine(String.Format("Erro ao processar cobrança, Banco:{0}, Número: {1}", consulta.CodigoBanco, consulta.SeuNumero));
                    sbResponse.AppendLine(String.Format("Motivo: {0}", resultado.NotificacaoDeErros));
                }
                else
                {
                    sbResponse.AppendLine(String.Format("Sucesso ao processar cobrança, Banco:{0}, Número: {1}", consulta.CodigoBanco, consulta.SeuNumero));
                    // On success, NotificacaoDeErros is still written, which gives the report a
                    // second line for every boleto either way.
                    sbResponse.AppendLine(String.Format("{0}", resultado.NotificacaoDeErros));

                }
                resultados.Add(resultado);
            }
            // The total counts every boleto read from the repository, whether its query succeeded
            // or failed.
            sbResponse.AppendLine(string.Format("Total: {0} boletos consultados no intermediário digital.", lstBoletosIntDigital.Count));
            ObterCobIntermediarioDigitalRecebidas(resultados);
            return sbResponse.ToString();
        }

        /// <summary>
        /// Counts the results that are not null and have Sucesso set. For example, a list of one
        /// null result, two successes and one failure gives 2.
        /// </summary>
        private int ObterCobIntermediarioDigitalRecebidas(List<IResultadoIntermediarioDto> resultados)
        {
            int count = 0;
            foreach (var resultado in resultados)
            {
                if (resultado is null)
                    continue;
                if (resultado.Sucesso)
                    count++;
            }
            return count;
        }

        public IBoletoIntermediarioDigitalDto CarregarInformacoesCredenciamento(ICredenciamentoContaDto dtoCredenciamento)
        {
            // Only selects the service and asks it for the credentialing information, with no
            // separate configuration step.
            IServiceFactoryIntermediario servicoIntermediario = FactoryServiceIntermediarioDigital.CriarServicoCobrancaIntermediarioDigital(dtoCredenciamento.IntermediarioDigital);
            return servicoIntermediario.CarregarInformacoesCredenciamento(dtoCredenciamento);
        }
        public IResultadoIntermediarioDto ConsultarCobrancaIntermediario(IConsultaCobIntermediarioDto consulta, IConfigRetornoCobrancaDto configRetornoCobranca)
        {
            // Configuring before the query is required, because
            // ConsultarCobrancaIntermediarioDigital receives only the return configuration and
            // reads the boleto data from the loaded service.
            IServiceFactoryIntermediario servicoFactory = FactoryServiceIntermediarioDigital.CriarServicoCobrancaIntermediarioDigital(consulta.CodigoIntermediario);
            servicoFactory.ConfigurarDadosConsultaBoleto(consulta);
            return servicoFactory.ConsultarCobrancaIntermediarioDigital(configRetornoCobranca);
        }
        public IEnumerable<IResultadoIntermediarioDto> CancelarIntermediario(IEnumerable<ICancelamentoIntermediarioDto> dtoBoletos)
        {
            List<IResultadoIntermediarioDto> lstRespostas = new List<IResultadoIntermediarioDto>();
            foreach (ICancelamentoIntermediarioDto boleto in dtoBoletos)
            {
                IResultadoIntermediarioDto resultado = new ResultadoIntermediarioDigital();
                // The service is chosen per boleto by numeroIntermediario, and the boleto's order,
                // company, billing pattern, SeuNumero and bank are passed directly to the cancel
                // call.
                IServiceFactoryIntermediario servicoFactory = FactoryServiceIntermediarioDigital.CriarServicoCobrancaIntermediarioDigital(boleto.numeroIntermediario);
                resultado = servicoFactory.CancelarBoletoIntermediario(boleto.pedidoNumero, boleto.empresa, boleto.padraoCobranca, boleto.seuNumero, boleto.banco);
                lstRespostas.Add(resultado);
            }
            return lstRespostas;
        }

        public IEnumerable<IRetornoBoletoIntermediarioDto> ConsultarBoletosPeriodoIntermediarioDigital(int empresa, int padraoCob, string dataInicial, string dataFinal, bool buscarPago)
        {
            DTOConsultaCobIntermediario consulta = new DTOConsultaCobIntermediario();
            // The intermediary code is fixed at zero, so the factory chooses its service from that
            // value and not from any argument. Only the company and billing pattern are set on the
            // query.
            consulta.CodigoIntermediario = 0;
            consulta.CodigoPadraoCobranca = padraoCob;
            consulta.CodigoEmpresa = empresa;
            IServiceFactoryIntermediario servicoFactory = FactoryServiceIntermediarioDigital.CriarServicoCobrancaIntermediarioDigital(consulta.CodigoIntermediario);
            servicoFactory.ConfigurarDadosConsultaBoleto(consulta);
            // The date strings and the paid flag are passed through unchanged, so the caller
            // supplies them in the format the service expects.
            return servicoFactory.ConsultarBoletosIntermediarioDigital(dataInicial, dataFinal, buscarPago);
        }
        public IEnumerable<IRetornoBoletoIntermediarioDto> ConsultarPagamentosIntermediarioDigital(short empresa, int padraoCobranca, short codigoIntermediario, bool buscarPago, DateTime dataInicial, DateTime dataFinal)
        {
            IServiceFactoryIntermediario servicoFactory = FactoryServiceIntermediarioDigital.CriarServicoCobrancaIntermediarioDigital(codigoIntermediario);
            IConsultaCobIntermediarioDto consulta = new DTOConsultaCobIntermediario()
            {
                CodigoEmpresa = empresa,
                CodigoIntermediario = codigoIntermediario,
                CodigoPadraoCobranca = padraoCobranca
            };

            servicoFactory.ConfigurarDadosConsultaBoleto(consulta);
            // Dates are formatted month first, then day, then a four-digit year. In .NET format
            // strings "/" is the culture's date separator, so the text produced depends on the
            // current culture. The paid flag sent to the service is always true here.
            return servicoFactory.ConsultarBoletosIntermediarioDigital(dataInicial.ToString("MM/dd/yyyy"), dataFinal.ToString("MM/dd/yyyy"), true);

        }
        public IEnumerable<IRetornoBoletoIntermediarioDto> ConsultarBoletosSemQrCode(int empresa, int padraoCobranca, short codigoIntermediario, bool buscarPago, DateTime dataInicial, DateTime dataFinal)
        {
            IServiceFactoryIntermediario servicoFactory = FactoryServiceIntermediarioDigital.CriarServicoCobrancaIntermediarioDigital(codigoIntermediario);
            IConsultaCobIntermediarioDto consulta = new DTOConsultaCobIntermediario()
            {
                CodigoEmpresa = empresa,
                CodigoIntermediario = codigoIntermediario,
                CodigoPadraoCobranca = padraoCobranca
            };

            servicoFactory.ConfigurarDadosConsultaBoleto(consulta);
            // Same query as ConsultarPagamentosIntermediarioDigital, except that the paid flag
            // sent to the service is always false.
            return servicoFactory.ConsultarBoletosIntermediarioDigital(dataInicial.ToString("MM/dd/yyyy"), dataFinal.ToString("MM/dd/yyyy"), false);
        }

    }
}
