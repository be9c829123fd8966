/*
 * Converts records from the domain layer into models of the caller's chosen type, and converts
 * models back into DTOs for saving. The records cover sales under financing correction,
 * installment parameters, generated installments, indices and the generation settings. Every model
 * and DTO comes from FabricaServicos.CriarInstanciaObjeto, so a generic T must be resolvable by
 * that factory as well as implement its constraint interface. The domain object carries every
 * query and write. The installment-types service is used only to turn installment type codes into
 * "code - description" labels. Each method reads fresh data, so callers need no particular call
 * order.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.CorrecaoDeFinanciamento.Interfaces;
using Talledex.UAU.ContratosVendas.Interfaces.CorrecaoDeFinanciamento;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.AppServices.CorrecaoDeFinanciamento
{
    public class CorrecaoDeFinanciamentoService : ServicesBase, ICorrecaoDeFinanciamentoService
    {
        private readonly ICorrecaoDeFinanciamento _domain;
        private readonly ITiposDeParcelas _tipoParcelasService;

        /// <summary>
        /// Both collaborators are resolved once, here, and held in readonly fields, so every method
        /// on the instance shares the same domain and installment-types objects.
        /// </summary>
        public CorrecaoDeFinanciamentoService()
        {
            _domain = FabricaServicos.CriarInstanciaObjeto<ICorrecaoDeFinanciamento>();
            _tipoParcelasService = FabricaServicos.CriarInstanciaObjeto<ITiposDeParcelas>();
        }

        public IList<T> ConsultarTiposParcelas<T>()
            where T : class, ITiposParcelasModel
        {
            // ToList materializes the domain result before projecting. Each row becomes a new T
            // that carries only the type code and its description, and an empty domain result
            // yields an empty list.
            return _domain.ConsultarParcelasCorrecaoFinanciamento()
            .ToList().Select(x =>
                {
                    var model = FabricaServicos.CriarInstanciaObjeto<T>();
                    model.codigo = x.Tipo_par;
                    model.descricao = x.Descricao_par;
                    return model;

                }).ToList();
        }


        public List<T> ConsultarVendas<T>(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, string TiposParcelaSelecionadas, Boolean VendasAtualizadasSim, Boolean VendasAtualizadasNao)
            where T : class, IParametrizacaoModel
        {
            // The filters are forwarded unchanged. The format of the company and installment-type
            // selection strings, and how the two boolean flags combine, are decided by the domain
            // query.
            var listagemVendas = _domain.ConsultarVendas(EmpresasSelecionadas, DataInicial, DataFinal, TiposParcelaSelecionadas, VendasAtualizadasSim, VendasAtualizadasNao);
            // Copies the same twelve fields that GravarParametros copies back, so a list read here
            // can be edited and passed straight to GravarParametros.
            return listagemVendas.Select(x =>
            {
                var model = FabricaServicos.CriarInstanciaObjeto<T>();
                model.empresa = x.empresa;
                model.descEmpresa = x.descEmpresa;
                model.obra = x.obra;
                model.descObra = x.descObra;
                model.numvenda = x.numvenda;
                model.cliente = x.cliente;
                model.descCliente = x.descCliente;
                model.dataVenda = x.dataVenda;
                model.atualizado = x.atualizado;
                model.dataAssinatura = x.dataAssinatura;
                model.valorFinanciado = x.valorFinanciado;
                model.valorPreFinanciado = x.valorPreFinanciado;
                return model;

            }).ToList();
        }
        public List<T> ConsultarParametros<T>(int CodigoEmpresa, string CodigoObra, int CodigoVenda, string TipoParcela, Boolean Historico)
            where T : class, IParametrosModel
        {
            var listagemVendas = _domain.ConsultarParametros(CodigoEmpresa, CodigoObra, CodigoVenda, TipoParcela, Historico);
            // The installment types are loaded once per call rather than once per row, so the
            // label lookup inside the projection is an in-memory scan.
            var tiposParcelas = _tipoParcelasService.ListarParcelas();
            return listagemVendas.Select(x =>
            {
                var model = FabricaServicos.CriarInstanciaObjeto<T>();
                model.IDHistorico = x.IdHistorico_pvf;
                // Builds the label from the first matching type. For example, code 3 with
                // description "Financiamento" gives "3 - Financiamento". If no type has the row's
                // code, FirstOrDefault gives null, so tipoParc is null rather than the bare code.
                model.tipoParc = tiposParcelas.Where(t => t.Tipo_par == x.Tipo_Prc).Select(t2 => t2.Tipo_par + " - " +t2.Descricao_par).FirstOrDefault();
                model.numParc = x.NumParc_Prc;
                model.valorParc = x.Valor_Prc;
                model.jurosParc = x.JurosParc_pvf;
                model.frequencia = x.ComoParc_Prc;
                model.reajuste = x.IdxReaj_pvf;
                model.amortizacao = x.AmortParc_pvf;
                model.BegEnd = x.BegEndParc_pvf;
                model.dataParc = x.Data_Prc;
                model.dataPrimeiroJuros = x.DtJurParc_Prc;
                model.dataReajuste = x.DtIdxParc_pvf;
                model.dataSegundoJuros = x.DataSegJuros_Prc;
                model.valorSegundoJuros = x.PorcSegJuros_pvf;
                model.diasCarenciaMulta = x.CarenciaAtraso_pvf;
                model.diasCarenciaCorrecao = x.CarenciaAtrasoCorrecao_pvf;

                model.cobrarJurosProRata = x.CobrarJurosProRata_pvf;
                model.cobrarJurosProRataPrimeiroMes = x.CobrarJurosProRataPrimeiroMes_pvf;
                model.CobrarCorrecao_pvf = x.CobrarCorrecao_pvf;
                model.CobrarJurosAtr_pvf = x.CobrarJurosAtr_pvf;
                model.DtJurosComJuros_pvf = x.DtJurosComJuros_pvf;
                model.CobrarMulta_pvf = x.CobrarMulta_pvf;
                return model;

            }).ToList();
        }

        /// <summary>
        /// Maps each model back to a sales DTO field by field. The domain's string result is
        /// returned unchanged, and its meaning is set by the domain.
        /// </summary>
        public string GravarParametros<T>(List<T> Vendas, string TipoParcela)
            where T : class, IParametrizacaoModel
        {
            var vendas = Vendas.Select(x =>
            {
                var model = FabricaServicos.CriarInstanciaObjeto<IVendasCorrecaoDeFinanciamentoDTO>();
                model.empresa = x.empresa;
                model.descEmpresa = x.descEmpresa;
                model.obra = x.obra;
                model.descObra = x.descObra;
                model.numvenda = x.numvenda;
                model.cliente = x.cliente;
                model.descCliente = x.descCliente;
                model.dataVenda = x.dataVenda;
                model.atualizado = x.atualizado;
                model.dataAssinatura = x.dataAssinatura;
                model.valorFinanciado = x.valorFinanciado;
                model.valorPreFinanciado = x.valorPreFinanciado;
                return model;

            }).ToList();

            return _domain.GravarParametros(vendas, TipoParcela);
        }

        public IList<T> ConsultarIndices<T>()
            where T : class, IIndicesModel
        {
            // Each index row is projected to a T that carries only its code and description.
            return _domain.ConsultarIndices().ToList().Select(x =>
            {
                var model = FabricaServicos.CriarInstanciaObjeto<T>();
                model.Cod_idx = x.Cod_idx;
                model.Descr_idx = x.Descr_idx;
                return model;

            }).ToList();
        }

        /// <summary>
        /// Expands the comma-separated sale keys in item.ListaVendas into DTOs, then sends them
        /// with one shared set of parameters to the domain in a single call.
        /// </summary>
        public void AtualizarParametros<T>(T item)
            where T : class, IAtualizarParametrosModel
        {
            var listaVendas = new List<IVendasCorrecaoDeFinanciamentoDTO>();
            // Each entry must be "empresa-obra-venda". For example, "1-OB01-25,2-OB02-7" yields
            // two DTOs, the first with empresa 1, obra "OB01" and venda 25. An empty string still
            // produces one entry, which makes Int16.Parse throw. An entry with fewer than three
            // parts throws IndexOutOfRangeException, and parts past the third are ignored. A null
            // ListaVendas throws before any DTO is built.
            foreach (var venda in item.ListaVendas.Split(','))
            {

                var codigos = venda.Split('-');
                var vendaModel = FabricaServicos.CriarInstanciaObjeto<IVendasCorrecaoDeFinanciamentoDTO>();

                // Int16.Parse throws FormatException on non-numeric text and OverflowException
                // above 32767. Spaces around the commas are accepted here, because Parse tolerates
                // leading and trailing white space.
                vendaModel.empresa = Int16.Parse(codigos[0]);
                // The obra is kept as text, so it cannot contain '-'. A dash inside it would shift
                // the sale number into codigos[2] and a piece of the obra into codigos[3].
                vendaModel.obra = codigos[1];
                vendaModel.numvenda = Int32.Parse(codigos[2]);
                listaVendas.Add(vendaModel);
            }

            // The parameter values are copied one-to-one, and the parsed sale list takes the place
            // of the original comma-separated string.
            var model = FabricaServicos.CriarInstanciaObjeto<IAtualizarParametrosDto>();
            model.ListaVendas = listaVendas;
            model.CodigoParcela = item.CodigoParcela;
            model.JurosParc = item.JurosParc;

            model.PorcSegJuros = item.PorcSegJuros;
            model.DtIdxParc = item.DtIdxParc;
            model.IdxReaj = item.IdxReaj;
            model.CobrarCorrecao = item.CobrarCorrecao;
            model.CobrarJurosAtraso = item.CobrarJurosAtraso;
            model.CobrarJurosProRata = item.CobrarJurosProRata;
            model.CobrarJurosProRataPrimeiroMes = item.CobrarJurosProRataPrimeiroMes;
            model.DtJurosComJuros = item.DtJurosComJuros;

            model.CobrarMulta = item.CobrarMulta;
            model.CarenciaAtraso = item.CarenciaAtraso;
            model.CarenciaAtrasoCorrecao = item.CarenciaAtrasoCorrecao;
            model.AmortParc = item.AmortParc;
            model.BegEnd = item.BegEnd;

            _domain.AtualizarParametros(model);
        }

        public List<T> ConsultarParcelasGeradas<T>(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, int StatusParcela)
        where T : class, IParcelasFinanciamentoGeradasModel
        {
            // The status parameter is passed to the domain as an int without being checked here.
            var listagemVendas = _domain.ConsultarParcelasGeradas(EmpresasSelecionadas, DataInicial, DataFinal, StatusParcela);
            var tiposParcelas = _tipoParcelasService.ListarParcelas();
            return listagemVendas.Select(x =>
            {
                var model = FabricaServicos.CriarInstanciaObjeto<T>();
                model.Empresa_pfg = x.Empresa_pfg;
                model.descEmpresa = x.descEmpresa;
                model.Obra_pfg = x.Obra_pfg;
                model.descObra = x.descObra;
                model.NumVend_pfg = x.NumVend_pfg;
                model.NumParc_pfg = x.NumParc_pfg;
                model.NumParcGer_pfg = x.NumParcGer_pfg;
                model.cliente = x.cliente;
                model.descCliente = x.descCliente;
                model.Competencia_pfg = x.Competencia_pfg;
                // Uses the same "code - description" lookup as ConsultarParametros. An unknown
                // type code leaves Tipo_pfg null.
                model.Tipo_pfg = tiposParcelas.Where(t => t.Tipo_par == x.Tipo_pfg).Select(t2 => t2.Tipo_par + " - " + t2.Descricao_par).FirstOrDefault();
                model.DataVcto_pfg = x.DataVcto_pfg;
                model.ValorParc_pfg = x.ValorParc_pfg;
                model.Valor_Prc = x.Valor_Prc;
                model.ValorFinAtual_pfg = x.ValorFinAtual_pfg;
                model.DataCad_pfg = x.DataCad_pfg;
                model.DataCalc_pfg = x.DataCalc_pfg;
                model.UsrCad_pfg = x.UsrCad_pfg;
                return model;

            }).ToList();
        }

        /// <summary>
        /// Returns null when the domain has no configuration. The custa types and status list are
        /// still queried first, so those queries run even when nothing is returned.
        /// </summary>
        public T ConsultarConfiguracaoGeracao<T>()
            where T : class, IConfiguracaoGeracaoModel
        {
            var configuracao = _domain.ConsultarConfiguracaoGeracao();
            // Reuses this class's own public query with ICustasTipoModel as T, so the custa type
            // stored on the model is a full code-and-description object.
            var tipoCusta = ConsultarCustasTipo<ICustasTipoModel>();

            // This list comes from ConsultarListaStatusCobranca, a separate domain query from
            // ConsultarStatusCobranca, which ConsultarStatusCobranca<T> below uses.
            var statusCobranca = _domain.ConsultarListaStatusCobranca().Select(x =>
            {
                var model = FabricaServicos.CriarInstanciaObjeto<IStatusCobrancaModel>();
                model.codigo = x.Codigo_stc;
                model.descricao = x.Desc_stc;
                return model;

            }).ToList();


            if (configuracao != null)
            {
                var model = FabricaServicos.CriarInstanciaObjeto<T>();
                model.NumParam_ppf = configuracao.NumParam_ppf;
                // Matches the stored custa code against the loaded list. If no custa type has that
                // code, TipoCusta is null.
                model.TipoCusta = tipoCusta.Where(x => x.codigo == configuracao.TipoCusta_ppf).FirstOrDefault();
                model.DiaVencimento_ppf = configuracao.DiaVencimento_ppf;
                model.Competencia_ppf = configuracao.Competencia_ppf;
                model.PadraoCobrancaObra_ppf = configuracao.PadraoCobrancaObra_ppf;
                // ToList copies the already-built list, so the returned model does not share the
                // local list instance.
                model.StatusCobranca = statusCobranca.ToList();
                return model;
            }

            return null;
        }

        public IList<T> ConsultarCustasTipo<T>()
            where T : class, ICustasTipoModel
        {
            return _domain.ConsultarTiposCustas().ToList().Select(x =>
           {
               var model = FabricaServicos.CriarInstanciaObjeto<T>();
               model.codigo = x.Num_Ctp;
               model.descricao = x.Descr_Ctp;
               return model;

           }).ToList();
        }

        public IList<T> ConsultarStatusCobranca<T>()
           where T : class, IStatusCobrancaModel
        {
            return _domain.ConsultarStatusCobranca().ToList().Select(x =>
           {
               var model = FabricaServicos.CriarInstanciaObjeto<T>();
               model.codigo = x.Codigo_stc;
               model.descricao = x.Desc_stc;
               return model;

           }).ToList();
        }

        /// <summary>
        /// Writes back only the charging default, due day, custa type and status codes.
        /// NumParam_ppf and Competencia_ppf on the incoming model are not copied.
        /// </summary>
        public void AtualizarConfiguracaoGeracao<T>(T configuracao)
           where T : class, IConfiguracaoGeracaoModel
        {
            var model = FabricaServicos.CriarInstanciaObjeto<IParametroParcelaFinanciamento>();
            model.PadraoCobrancaObra_ppf = configuracao.PadraoCobrancaObra_ppf;
            model.DiaVencimento_ppf = configuracao.DiaVencimento_ppf;
            // TipoCusta must be non-null, because its codigo is read without a check.
            model.TipoCusta_ppf = configuracao.TipoCusta.codigo;
            // When configuracao.StatusCobranca is null, this factory-created list is passed to the
            // domain in place of a projection.
            var statusCobranca =FabricaServicos.CriarInstanciaObjeto<List<IStatusCobranca>>();

            if (configuracao.StatusCobranca != null)
            {
                statusCobranca = configuracao.StatusCobranca.Select(x =>
                {
                    var statusCobrancaModel = FabricaServicos.CriarInstanciaObjeto<IStatusCobranca>();
                    // Only the status code is carried over, and the description on the incoming
                    // model is dropped.
                    statusCobrancaModel.Codigo_stc = x.codigo;
                    return statusCobrancaModel;
                }).ToList();
            }

            _domain.AtualizarConfiguracaoGeracao(model, statusCobranca);
        }

        /// <summary>
        /// Returns the domain's success flag as is, and the generation log comes back through the
        /// out parameter in the same call.
        /// </summary>
        public bool GerarParcelas(out string logGeracao)
        {
            return _domain.GerarParcelaCalculadaPorParametros(out logGeracao);
        }
    }
}
