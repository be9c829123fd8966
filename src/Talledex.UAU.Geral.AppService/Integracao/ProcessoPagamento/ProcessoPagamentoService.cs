/*
 * Sits between the HCM payment-process screens and a domain object obtained from the service
 * factory, converting domain entities into caller-supplied generic model types and back.
 * ValideItem checks delete, insert or update permission against one program code, then checks the
 * process's field rules and returns the first failing message. The read methods (processes,
 * suppliers, compositions, tax codes, inputs) map entity lists into models, and loading processes
 * also fetches each row's linked input. The write methods build a fresh entity through
 * GetObjetoParaPersistencia and hand it to the domain for insert, or for update after the key is
 * copied, with byte flags mapped to booleans by BoolParaByte and ByteParaBool.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Geral.AppService.Enumeradores;
using Talledex.UAU.Geral.AppService.Integracao.HCM.Interface;
using Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface;
using Talledex.UAU.Geral.AppService.Integracao.ProcessoPagamento.Interfaces;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Geral.AppService.Integracao.ProcessoPagamento
{
    public class ProcessoPagamentoService : ServicesBase, IProcessoPagamentoService
    {
        /// <summary>
        /// Single domain instance created in the constructor; every read, write, lookup and delete
        /// in this class goes through it.
        /// </summary>
        private readonly Talledex.UAU.IntegracaoHCMConfig.Interfaces.ProcessoPagamento.IProcessoPagamento dominio;

        /// <summary>
        /// Program code passed to all three permission checks in ValideItem, so delete, insert and
        /// update rights are all judged against this one entry.
        /// </summary>
        private const string PROGRAMA_MANUTENCAO = "GEPROCPAGTOHCM";

        /// <summary>
        /// Asks the service factory for the domain implementation with an empty argument array.
        /// </summary>
        public ProcessoPagamentoService() =>
            this.dominio = Talledex.UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.IntegracaoHCMConfig.Interfaces.ProcessoPagamento.IProcessoPagamento>(Array.Empty<object>());

        /// <summary>
        /// Returns an error text, where the first failing check wins and later rules are not
        /// evaluated; with exclusao set only the delete permission is checked.
        /// </summary>
        public string ValideItem(IProcessoPagamentoModel processo, bool exclusao = false)
        {
            string error;
            // The explicit cast throws if CodCifHCM_iph has no value, and it runs before any
            // permission check, so callers must supply a CIF even when validating a deletion.
            var codCifHCM_iph = (short)processo.CodCifHCM_iph;

            if (exclusao)
            {
                // Valida permissão pra executar exclusão.
                UAUPermissao.ValidarPermissaoSemAlerta(ProcessoPagamentoService.PROGRAMA_MANUTENCAO, Helpers.Sistema.PermissaoAcesso.Excluir, out error);
                // The delete branch returns the permission's out message whether the check passed
                // or failed, skipping every field rule below.
                return error;
            }

            // A Num_iph of 0 marks a record not yet saved, so insert permission applies; any other
            // number is treated as an existing record and needs update permission.
            if (processo.Num_iph == 0)
            {
                // Valida permissão pra executar inclusão.
                if (!UAUPermissao.ValidarPermissaoSemAlerta(ProcessoPagamentoService.PROGRAMA_MANUTENCAO, Helpers.Sistema.PermissaoAcesso.Incluir, out error))
                    return error;
            }
            else
            {
                // Valida permissão pra executar alteração.
                if (!UAUPermissao.ValidarPermissaoSemAlerta(ProcessoPagamentoService.PROGRAMA_MANUTENCAO, Helpers.Sistema.PermissaoAcesso.Alterar, out error))
                    return error;
            }

            // The current process number is passed along with the CIF, so the domain can tell this
            // record apart from another one that already uses the same CIF.
            if (ExisteCIF(processo.Num_iph, codCIF: codCifHCM_iph))
                return "Já existe parametrização de processo para o CIF informado";

            if (processo.GerarDocFiscal_iph)
            {
                // error is reused here as the shared start of both messages below; each missing
                // field appends its own ending to it.
                error = "Quando o valor de 'criar doc. fiscal' é \"Sim\" o preenchimento de";
                if (string.IsNullOrEmpty(processo.EspecieDoc_iph))
                {
                    return error + "'Espécie' é obrigatório.";
                }

                if (!processo.DtDocFiscal_iph.HasValue)
                {
                    return error + "'Dt. Doc. fiscal' é obrigatório.";
                }

                // Clears the reused prefix; without this, a valid item with the fiscal-document
                // flag set would return the prefix from the final return as if it were an error.
                error = string.Empty;
            }

            if(processo.ProcServico_iph)
            {
                //Valida serviço do processo.
                if(string.IsNullOrEmpty(processo.ComposicaoSelected?.Cod_comp))
                {
                    return "Informe o serviço do processo.";
                }
            }

            // A service process must not also carry an input, because a service process is
            // identified by its composition checked just above.
            if (processo.ProcServico_iph && processo.InsumoProcesso != null)
            {
                return "Caso 'Processo de serviço' seja verdadeiro o campo 'Insumo do processo' não deverá possuir valor.";
            }

            if (processo.AgruparProcesso_iph)
            {
                // A grouped process needs a supplier with a positive code; a selected supplier
                // whose Cod_pes is 0 or less is rejected the same as none.
                if (processo.FornecedorProcAgrupadoSelected == null || !(processo.FornecedorProcAgrupadoSelected.Cod_pes > 0))
                {
                    return "Informe o fornecedor do processo agrupado.";
                }
            }

            if (processo.TipoFornecedor_iph == EnumTipoFornecedor.FORNECEDOR_PREFIXADO)
            {
                if (processo.FornecedorSelected == null)
                {
                    return "O campo 'Fornecedor' é obrigatório quando o tipo de fornecedor é 'Fornecedor Pré-fixado'.";
                }
            }


            // Returns whatever error holds at this point: the out value from the insert or update
            // permission check, or string.Empty when the fiscal-document block reset it.
            return error;
        }

        /// <summary>
        /// T is the process model, R the supplier model, Z the composition, X the tax-code holder
        /// and Y the input model; each entity is converted by ConvertToModelProcessosPagamento.
        /// </summary>
        public List<T> BuscarProcessosPagamento<T, R, Z, X, Y>() where T : class, IProcessoPagamentoModel, new()
                                                                 where R : class, IPessoasProcessoPagamento, new()
                                                                 where Z : class, IComposicaoAtivaModel, new()
                                                                 where X : class, IObjCodigoDescricao, new()
                                                                 where Y : class, IInsumosGeralObraHcmModel, new()
        {
            List<T> modelView = new List<T>();
            IEnumerable<IIntegracaoProcessoPagtoHCM> entitiyList = dominio.BuscarProcessosPagamento();

            // A null or empty result from the domain yields an empty list, never null.
            if (entitiyList != null && entitiyList.Any())
            {
                modelView.AddRange(from x in entitiyList
                                   select ConvertToModelProcessosPagamento<T, R, Z, X, Y>(x));
            }

            return modelView;
        }

        /// <summary>
        /// Inserts a new record built by GetObjetoParaPersistencia; the key is left as CreateNew
        /// produced it, and the domain's int result is passed back unchanged.
        /// </summary>
        public int GravarProcessosPagamento<T>(T value) where T : class, IProcessoPagamentoModel
        {
            return dominio.GravarProcessosPagamento(GetObjetoParaPersistencia(value));
        }

        /// <summary>
        /// Stores a flag as 1 or 0 in the byte columns of the entity.
        /// </summary>
        public static byte BoolParaByte(bool valor)
        {
            return (byte)(valor ? 1 : 0);
        }

        /// <summary>
        /// Only 1 reads as true; any other byte, such as 2, reads as false.
        /// </summary>
        public static bool ByteParaBool(byte valor)
        {
            return valor == 1;
        }

        public int AtualizarProcessoPagamento<T>(T value) where T : class, IProcessoPagamentoModel
        {
            IIntegracaoProcessoPagtoHCM entity = GetObjetoParaPersistencia(value);
            // GetObjetoParaPersistencia does not copy the key, so it is set here to point the
            // update at the existing row; without it the update would use whatever key CreateNew
            // produced.
            entity.Num_iph = value.Num_iph;

            return dominio.AtualizarProcessoPagamento(entity);
        }

        public List<T> BuscarFornecedores<T>() where T : class, IPessoasProcessoPagamento, new()
        {
            List<T> modelView = new List<T>();
            IEnumerable<IPessoas> entitiyList = dominio.BuscarFornecedores();

            // Same empty-list guard as the process list, so the caller never receives null.
            if (entitiyList != null && entitiyList.Any())
            {
                modelView.AddRange(from x in entitiyList
                                   select ConvertToModelFornecedor<T>(x));
            }

            return modelView;
        }

        private T ConvertToModelFornecedor<T>(IPessoas entity) where T : class, IPessoasProcessoPagamento, new()
        {
            T modelView = new T();
            modelView.Cod_pes = entity.Cod_pes;
            modelView.Nome_pes = entity.Nome_pes;
            modelView.TipoPes_descr = GetTipoPessoa(entity.Tipo_pes);

            return modelView;
        }

        /// <summary>
        /// Builds the person-type label, for example 0 gives "0 - Física" and 1 gives "1 -
        /// Jurídica"; null or any other value gives an empty string.
        /// </summary>
        private string GetTipoPessoa(byte? tipoPes)
        {
            if (tipoPes.HasValue)
            {
                switch (tipoPes.GetValueOrDefault())
                {
                    case 0:
                        return tipoPes.ToString() + " - Física";

                    case 1:
                        return tipoPes.ToString() + " - Jurídica";
                }
            }

            return string.Empty;
        }

        /// <summary>
        /// Copies the stored columns into a new T, builds nested supplier, composition and tax-code
        /// models only when their keys are present, and makes one extra domain lookup per row when
        /// an input code is stored.
        /// </summary>
        private T ConvertToModelProcessosPagamento<T, R, Z, X, Y>(IIntegracaoProcessoPagtoHCM entity) where T : class, IProcessoPagamentoModel, new()
                                                                 where R : class, IPessoasProcessoPagamento, new()
                                                                 where Z : class, IComposicaoAtivaModel, new()
                                                                 where X : class, IObjCodigoDescricao, new()
                                                                 where Y : class, IInsumosGeralObraHcmModel, new()
        {
            // Display texts join code and name, for example supplier 15 named "Fornecedor A"
            // becomes "15 - Fornecedor A"; a code of 0 or less or an empty name gives an empty
            // string.
            T modelView = new T
            {
                Num_iph = entity.Num_iph,
                CodCifHCM_iph = entity.CodCifHCM_iph,
                CodComp_iph = entity.CodComp_iph,
                CodFornDescricao = entity != null && entity.CodForn_iph > 0 && !string.IsNullOrEmpty(entity.Nome_pes) ? (entity.CodForn_iph.ToString() + " - " + entity.Nome_pes) : string.Empty,
                DtAlteracao_iph = entity.DtAlteracao_iph,
                DtDocFiscal_iph = entity.DtDocFiscal_iph,
                EspecieDoc_iph = entity.EspecieDoc_iph,
                GerarDocFiscal_iph = entity.GerarDocFiscal_iph,
                UsrAlteracao_iph = entity.UsrAlteracao_iph,
                TipoFornecedor_iph = (EnumTipoFornecedor)entity.TipoFornecedor_iph,
                Encargo_iph = ByteParaBool(entity.Encargo_iph),
                AgruparComOutrosCIF_iph = ByteParaBool(entity.AgruparComOutrosCIF_iph),
                AgruparProcesso_iph = ByteParaBool(entity.AgruparProcesso_iph),
                ProcServico_iph = ByteParaBool(entity.ProcServico_iph),
                Descr_comp = entity.Descr_comp,
                NomeFornProcAgrupado = entity != null && entity.CodFornProcAgrupado_iph > 0 && !string.IsNullOrEmpty(entity.NomeFornProcAgrupado) ? (entity.CodFornProcAgrupado_iph.ToString() + " - " + entity.NomeFornProcAgrupado) : string.Empty,
                FornecedorSelected = entity != null && entity.CodForn_iph > 0 ? new R
                {
                    Cod_pes = entity.CodForn_iph,
                    Nome_pes = entity.Nome_pes,
                    TipoPes_descr = GetTipoPessoa(entity.Tipo_pes)
                } : default(R),
                FornecedorProcAgrupadoSelected = entity != null && entity.CodFornProcAgrupado_iph > 0 ? new R
                {
                    Cod_pes = entity.CodFornProcAgrupado_iph,
                    Nome_pes = entity.NomeFornProcAgrupado,
                    TipoPes_descr = GetTipoPessoa(entity.tipoPes_agrupado)
                } : default(R),
                ComposicaoSelected = string.IsNullOrEmpty(entity?.CodComp_iph) ? default(Z) : new Z
                {
                    Cod_comp = entity.CodComp_iph,
                    CodigoCsrf_csf = entity.CodigoCsrf_csf,
                    Descr_comp = entity.Descr_comp,
                    Descr_csf = entity.Descr_csf,
                    NumCsf_comp = entity.NumCsf_comp,
                    Unid_comp = entity.Unid_comp
                },
                CodReceita = !entity.NumCimp_iph.HasValue ? default(X) : new X { Identificador = entity.NumCimp_iph.Value },
                TipoImposto = -1
            };

            // TipoImposto starts at -1 and keeps that value unless the process is flagged as an
            // encargo, so the stored tax type only shows for encargo processes.
            if (modelView.Encargo_iph)
            {
                modelView.TipoImposto = entity.TipoImposto_iph;
            }

            // The stored input code is resolved through the domain; if the lookup returns null,
            // InsumoProcesso stays unset.
            if (!string.IsNullOrEmpty(entity.CodIns_iph))
            {
                IInsumosGeral insumoGeral = dominio.BuscarInsumoGeral(entity.CodIns_iph);

                if (insumoGeral != null)
                {
                    modelView.InsumoProcesso = new Y
                    {
                        Cod_ins = insumoGeral.Cod_ins,
                        CategMovFin_ins = insumoGeral.CategMovFin_ins,
                        Descr_ins = insumoGeral.Descr_ins,
                        Tipo_ins = insumoGeral.Tipo_ins == null ? default(EnumTipoInsumo?) : (EnumTipoInsumo)insumoGeral.Tipo_ins.GetValueOrDefault(),
                        unid_ins = insumoGeral.Unid_ins,
                        Cap_ins = insumoGeral.Cap_ins
                    };

                    // The unit code comes from the related unit when one is loaded, otherwise it
                    // falls back to the input's own unit text.
                    if(insumoGeral.Unidade != null)
                    {
                        modelView.InsumoProcesso.CodUn_UnIns = insumoGeral.Unidade.CodUn_UnIns;
                    }
                    else
                    {
                        modelView.InsumoProcesso.CodUn_UnIns = insumoGeral.Unid_ins;
                    }
                }
            }

            return modelView;
        }

        /// <summary>
        /// Passes straight to the domain; ValideItem calls it before the field rules.
        /// </summary>
        public bool ExisteCIF(int numProc, short codCIF) => dominio.ExisteCIF(numProc, codCIF);

        /// <summary>
        /// Passes straight to the domain and returns its int result.
        /// </summary>
        public int DeleteProcessoIntegracao(int idProcessoIntegracao) => dominio.DeleteProcessoIntegracao(idProcessoIntegracao);

        public IEnumerable<T> BuscarComposicoesAtivas<T>() where T : class, IComposicaoAtivaModel, new()
        {
            IEnumerable<IComposicoes> entityList = dominio.BuscarComposicoesAtivas();

            // The result is built into a list, and a null from the domain becomes an empty list.
            return entityList?.Select(x => ConvertToModelComposicoesAtivas<T>(x))
                   .ToList() ?? new List<T>();
        }

        /// <summary>
        /// value selects the tax-code type passed to the domain; each code is mapped to Codigo,
        /// Descricao and Identificador.
        /// </summary>
        public IEnumerable<T> BuscarCodImposto<T>(int value) where T : class, IObjCodigoDescricao, new()
        {
            IEnumerable<ICodigoImposto> entityList = dominio.BuscarCodigoImpostoPorTipo(value);

            // The mapping runs lazily on enumeration; unlike the other lists, a null from the
            // domain is returned as null rather than as an empty sequence.
            return entityList?.Select(x =>
            {
                T modelView = new T
                {
                    Codigo = x.CodImposto_Cimp,
                    Descricao = x.Descr_Cimp,
                    Identificador = x.Num_Cimp
                };

                return modelView;
            }) ?? default(IEnumerable<T>);
        }

        /// <summary>
        /// Reads the fiscal service code through CodigoServicoFiscal, so every composition the
        /// domain returns must have it loaded or this throws.
        /// </summary>
        private T ConvertToModelComposicoesAtivas<T>(IComposicoes entity) where T : class, IComposicaoAtivaModel, new()
        {
            T modelView = new T
            {
                Cod_comp = entity.Cod_comp,
                Descr_comp = entity.Descr_comp,
                Unid_comp = entity.Unid_comp,
                NumCsf_comp = entity.NumCsf_comp,
                CodigoCsrf_csf = entity.CodigoServicoFiscal.CodigoCsrf_csf,
                Descr_csf = entity.CodigoServicoFiscal.Descr_csf
            };

            return modelView;
        }

        /// <summary>
        /// Builds a new entity from the model for both insert and update; nested selections are
        /// reduced to their codes, and a missing selection stores null.
        /// </summary>
        private IIntegracaoProcessoPagtoHCM GetObjetoParaPersistencia<T>(T value) where T : class, IProcessoPagamentoModel
        {
            IIntegracaoProcessoPagtoHCM entity = dominio.CreateNew();

            // Both this and the supplier-type cast below use Value, so a model without a CIF or
            // supplier type throws here instead of being saved.
            entity.CodCifHCM_iph = (short)value.CodCifHCM_iph.Value;
            entity.CodForn_iph = value.FornecedorSelected?.Cod_pes;
            entity.GerarDocFiscal_iph = value.GerarDocFiscal_iph;
            entity.EspecieDoc_iph = value.EspecieDoc_iph;
            entity.DtDocFiscal_iph = value.DtDocFiscal_iph;
            entity.UsrAlteracao_iph = value.UsrAlteracao_iph;
            entity.DtAlteracao_iph = value.DtAlteracao_iph;
            entity.TipoFornecedor_iph = (byte)value.TipoFornecedor_iph.Value;
            entity.ProcServico_iph = BoolParaByte(value.ProcServico_iph);
            entity.CodComp_iph = value.ComposicaoSelected?.Cod_comp;
            entity.CodIns_iph = value.InsumoProcesso?.Cod_ins;
            entity.Encargo_iph = BoolParaByte(value.Encargo_iph);
            entity.AgruparProcesso_iph = BoolParaByte(value.AgruparProcesso_iph);
            entity.AgruparComOutrosCIF_iph = BoolParaByte(value.AgruparComOutrosCIF_iph);
            entity.CodFornProcAgrupado_iph = value.FornecedorProcAgrupadoSelected?.Cod_pes;
            // An item whose TipoImposto is still at -1 (the "none chosen" value set on load)
            // stores null; any other value is stored as is.
            entity.TipoImposto_iph = (value.TipoImposto == -1) ? default(int?) : value.TipoImposto;
            // The tax code is stored by its Identificador, the same field BuscarCodImposto fills
            // from Num_Cimp, and a null CodReceita stores null.
            entity.NumCimp_iph = value.CodReceita == null ? default(int?) : value.CodReceita.Identificador;

            return entity;
        }

        /// <summary>
        /// Lists the inputs for the given user, taking the unit code from the related unit when
        /// present and from the input's own unit text otherwise.
        /// </summary>
        public IEnumerable<T> BuscarInsumos<T>(string usuario) where T : class, IInsumosGeralObraHcmModel, new()
        {
            var entityList = dominio.BuscarInsumosGeral(usuario);

            // The projection is lazy, so each enumeration runs the mapping again over the domain's
            // sequence.
            return entityList.Select(x =>
            {
                T modelView = new T
                {
                    Cod_ins = x.Cod_ins,
                    CategMovFin_ins = x.CategMovFin_ins,
                    Descr_ins = x.Descr_ins,
                    Tipo_ins = x.Tipo_ins == null ? default(EnumTipoInsumo?) : (EnumTipoInsumo)x.Tipo_ins.GetValueOrDefault(),
                    unid_ins = x.Unid_ins,
                    Cap_ins = x.Cap_ins,
                    CodUn_UnIns = x.Unidade == null ? x.Unid_ins : x.Unidade.CodUn_UnIns
                };

                return modelView;
            });
        }
    }
}
