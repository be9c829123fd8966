/*
 * Connects the layout library's financial-management service to application models: it reads
 * structure types, file configurations and field lists and maps each DTO into a model type T
 * chosen by the caller, then maps models back into DTOs for insert and update. The only state is
 * _gestaoDebFinancService, which the constructor resolves through FabricaServicos and which every
 * data method uses. BuscarTipoEstrutura and BuscarTipoArquivo build their lists from enums and
 * never touch that service. Each catch block rethrows the exception unchanged, so callers see the
 * original error.
 */
using Talledex.UAU.ArquivosLayout.Enums;
using Talledex.UAU.ArquivosLayout.Helpers;
using Talledex.UAU.ArquivosLayout.Interfaces;
using Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo.Interfaces;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo
{
    public class ConfiguracaoArquivoAppService : IConfiguracaoArquivoAppService
    {
        /// <summary>
        /// Resolved once per instance, so all calls on one instance go through the same service
        /// object.
        /// </summary>
        private readonly Talledex.UAU.ArquivosLayout.Interfaces.IGestaoDebFinancService _gestaoDebFinancService;
        public ConfiguracaoArquivoAppService()
        {
            _gestaoDebFinancService = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ArquivosLayout.Interfaces.IGestaoDebFinancService>();
        }
        #region OTIMIZAÇÃO
        public Interfaces.ICamposConfiguracaoArquivoModel CamposCreateNew()
        {
            // Lets callers obtain a field model without knowing its concrete type, for example to
            // fill CamposInput before saving.
            return FabricaServicos.CriarInstanciaObjeto<Interfaces.ICamposConfiguracaoArquivoModel>();
        }
        #endregion
        #region TIPO ESTRUTURA [GET]
        /// <summary>
        /// CarregarListaTipoEstrutura [GET]:
        /// </summary>
        public List<T> CarregarListaTipoEstrutura<T>() where T : class, Interfaces.IConfiguracaoArquivoModel
        {
            try
            {
                List<ArquivosLayout.Interfaces.ITipoEstrutura> lista = _gestaoDebFinancService.CarregarListaTipoEstrutura();

                // A null result from the service becomes an empty list, so callers never receive
                // null; only Codigo, Modulo and Tela are copied into each model.
                return lista == null ? new List<T>() : lista.Select<ITipoEstrutura, T>(e =>
                 {
                     var model = Activator.CreateInstance<T>();
                     model.Codigo = e.Codigo;
                     model.Modulo = e.Modulo;
                     model.Tela = e.Tela;
                     return model;
                 })
                        .ToList();

            }
            catch (Exception)
            {
                // A bare throw keeps the original stack trace, so this catch adds nothing beyond
                // passing the error on.
                throw;
            }
        }
        #endregion

        #region CONFIGURAÇÃO [GET]
        /// <summary>
        /// BuscarConfiguracoesArquivo [GET]
        /// </summary>
        /// <param name="status">0 Inativo / 1 Ativo</param>
        public List<T> BuscarConfiguracoesArquivo<T>(byte tipoEstrutura, byte tipoArquivo, byte status) where T : class, Interfaces.IGestaoDebFinancModel
        {
            try
            {
                var modelAppService = FabricaServicos.CriarInstanciaObjeto<List<T>>();

                // The three filter bytes go to the service unchanged; status follows the 0
                // inactive / 1 active convention from the summary.
                var configuracoesAppService = _gestaoDebFinancService.ConsultarConfiguracoes(tipoEstrutura, tipoArquivo, status);

                // Null and empty results both produce a new empty list rather than null.
                if (configuracoesAppService == null || configuracoesAppService.Count == 0)
                {
                    return new List<T>();
                }

                return configuracoesAppService.Select(c =>
               {
                   var model = Activator.CreateInstance<T>();
                   model.Codigo = c.Id;
                   model.Descricao = c.Descricao;
                   model.TipoEstrutura = c.TipoEstrutura;
                   model.TipoArquivo = c.TipoArquivo;
                   model.UtilizaControle = c.UtilizaControle;
                   if (c.Campos != null)
                   {
                       // The direct cast requires Campos to be a List of
                       // ICamposGestaoDebFinancDTO; any other runtime type throws
                       // InvalidCastException, which reaches the caller. When Campos is null,
                       // model.Campos keeps whatever T's constructor gave it.
                       var campos = (List<Talledex.UAU.ArquivosLayout.Interfaces.ICamposGestaoDebFinancDTO>)c.Campos;
                       model.Campos = campos.Select(cfg =>
                    {
                        var x = FabricaServicos.CriarInstanciaObjeto<ICamposConfiguracaoArquivoModel>();
                        x.CampoUau = cfg.CampoUau;
                        x.CampoArquivo = cfg.CampoArquivo;
                        x.Posicao = cfg.Posicao;
                        x.Controle = cfg.Controle;
                        return x;
                    }).ToList();
                   }
                   model.Banco = c.Banco;
                   model.DtCadastro = c.DtCadastro;
                   model.UsrCadastro = c.UsrCadastro;
                   model.DtAlteracao = c.DtAlteracao;
                   model.UsrAlteracao = c.UsrAlteracao;
                   model.Status = c.Status;
                   // Any status other than 0 inverts to 0: Status 0 gives StatusInvertido 1, and
                   // Status 1 or 2 gives 0.
                   model.StatusInvertido = c.Status == 0x00 ? (byte)0x01 : (byte)0x00;
                   return model;
               })
                     .ToList();

            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion

        /// <summary>
        /// CAMPOS:
        /// </summary>
        public List<T> ConsultarCamposGestaoDebFinanc<T>() where T : class, Interfaces.ICamposConfiguracaoArquivoModel
        {
            try
            {
                var camposAppService = _gestaoDebFinancService.ConsultarCamposGestaoDebFinanc();

                // Only null needs a guard here, because an empty sequence already maps to an empty
                // list.
                if (camposAppService == null)
                {
                    return new List<T>();
                }

                return camposAppService.Select(c =>
                {
                    var model = Activator.CreateInstance<T>();
                    model.CampoUau = c.CampoUau;
                    model.CampoArquivo = c.CampoArquivo;
                    model.Controle = c.Controle;
                    model.Posicao = c.Posicao;
                    return model;
                })
                     .ToList();

            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// BuscarTipoEstrutura:
        /// </summary>
        public List<T> BuscarTipoEstrutura<T>() where T : class, Interfaces.IConfiguracaoPopUpModel
        {
            try
            {
                // Each enum entry arrives with its value as a string key; int.Parse throws
                // FormatException on a non-numeric key. Models are built for every entry before
                // the filter, then only entries whose value is 0 are kept.
                return SistemaHelper.GetEnumValorEDescricao<eTipoEstrutura>().ToList()
                    .Select(s =>
                    {
                        var model = FabricaServicos.CriarInstanciaObjeto<T>();
                        model.Id = int.Parse(s.Key);
                        model.Descricao = s.Value;
                        return model;
                    })
                    .Where(o => o.Id == 0)
                    .OrderBy(o => o.Id)
                    .ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// BuscarTipoArquivo:
        /// </summary>
        public List<T> BuscarTipoArquivo<T>() where T : class, Interfaces.IConfiguracaoPopUpModel
        {
            try
            {
                return SistemaHelper.GetEnumValorEDescricao<eTipoArquivo>().ToList()
                    .Select(s =>
                    {
                        var model = FabricaServicos.CriarInstanciaObjeto<T>();
                        model.Id = int.Parse(s.Key);
                        model.Descricao = s.Value;
                        return model;
                    })
                    .Where(o => o.Id == 0 || o.Id == 1)
                    .OrderBy(o => o.Id)
                    .ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
        #region [POST] - GRAVAR

        /// <summary>
        /// GRAVAR:
        /// </summary>
        public int GravarConfiguracao<T>(T value) where T : class, Interfaces.IGestaoDebFinancModel
        {
            try
            {
                // The model's Codigo becomes the DTO's Id; every other scalar field is copied
                // under the same name.
                var dto = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ArquivosLayout.Interfaces.IConfiguracaoArquivoDTO>();
                dto.Id = value.Codigo;
                dto.Descricao = value.Descricao;
                dto.TipoEstrutura = value.TipoEstrutura;
                dto.TipoArquivo = value.TipoArquivo;
                dto.UtilizaControle = value.UtilizaControle;
                if (value.CamposInput != null)
                {
                    // CamposInput must be a List of ICamposConfiguracaoArquivoModel; for any other
                    // type, as yields null and Select throws ArgumentNullException. When
                    // CamposInput is null, dto.Campos is left unset.
                    var campos = value.CamposInput as List<Interfaces.ICamposConfiguracaoArquivoModel>;
                    dto.Campos = campos.Select(c =>
                     {
                         var x = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ArquivosLayout.Interfaces.ICamposGestaoDebFinancDTO>();
                         x.CampoUau = c.CampoUau;
                         x.CampoArquivo = c.CampoArquivo;
                         x.Posicao = c.Posicao;
                         x.Controle = c.Controle;
                         return x;
                     }).ToList();
                }
                dto.Banco = value.Banco;
                dto.DtCadastro = value.DtCadastro;
                dto.UsrCadastro = value.UsrCadastro;
                dto.DtAlteracao = value.DtAlteracao;
                dto.UsrAlteracao = value.UsrAlteracao;
                dto.Status = value.Status;

                // The integer returned by the service's insert is passed to the caller unchanged.
                return _gestaoDebFinancService.InserirConfiguracao<Talledex.UAU.ArquivosLayout.Interfaces.IConfiguracaoArquivoDTO>(dto);
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion

        #region [POST] - ATUALIZAR
        /// <summary>
        /// ATUALIZAR:
        /// </summary>
        public void AtualizarConfiguracao<T>(T value) where T : class, Interfaces.IGestaoDebFinancModel
        {
            try
            {
                // This mapping matches GravarConfiguracao field by field, so a change to the field
                // mapping must be made in both methods.
                var dto = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ArquivosLayout.Interfaces.IConfiguracaoArquivoDTO>();
                dto.Id = value.Codigo;
                dto.Descricao = value.Descricao;
                dto.TipoEstrutura = value.TipoEstrutura;
                dto.TipoArquivo = value.TipoArquivo;
                dto.UtilizaControle = value.UtilizaControle;
                if (value.CamposInput != null)
                {
                    var campos = value.CamposInput as List<Interfaces.ICamposConfiguracaoArquivoModel>;
                    dto.Campos = campos.Select(c =>
                    {
                        var x = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ArquivosLayout.Interfaces.ICamposGestaoDebFinancDTO>();
                        x.CampoUau = c.CampoUau;
                        x.CampoArquivo = c.CampoArquivo;
                        x.Posicao = c.Posicao;
                        x.Controle = c.Controle;
                        return x;
                    }).ToList();
                }
                dto.Banco = value.Banco;
                dto.DtCadastro = value.DtCadastro;
                dto.UsrCadastro = value.UsrCadastro;
                dto.DtAlteracao = value.DtAlteracao;
                dto.UsrAlteracao = value.UsrAlteracao;
                dto.Status = value.Status;
                // No result comes back; a failed update shows only as an exception.
                _gestaoDebFinancService.AlterarConfiguracao<Talledex.UAU.ArquivosLayout.Interfaces.IConfiguracaoArquivoDTO>(dto);
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion
        #region [POST] - EXCLUIR
        /// <summary>
        /// EXCLUIR:
        /// </summary>
        public bool ExcluirConfiguracao(long id)
        {
            try
            {
                // The service's boolean is returned unchanged.
                return _gestaoDebFinancService.ExcluirConfiguracao(id);
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion
    }
}
