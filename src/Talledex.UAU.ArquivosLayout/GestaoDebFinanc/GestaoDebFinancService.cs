/*
 * Manages file layout configurations: listing structure types, querying stored configurations,
 * inserting, altering and deleting them, and a fixed catalogue of debt-management fields. Each
 * data method opens its own SQL unit of work, resolves IConfiguracaoArquivoService from it and
 * maps between the DAL row (the _cfga columns) and IConfiguracaoArquivoDTO. Field mappings are
 * stored as a JSON array in Valor_cfga: writes serialize Campos, and reads deserialize it only
 * when the requested structure type is GestaoDebFinanc. Writes wrap the single DAL call between
 * Begin and Commit on the unit.
 */
using Talledex.UAU.ArquivosLayout.DTOs;
using Talledex.UAU.ArquivosLayout.Enums;
using Talledex.UAU.ArquivosLayout.Helpers;
using Talledex.UAU.ArquivosLayout.Interfaces;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Injector.Clientes;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ArquivosLayout.GestaoDebFinanc
{
    public partial class GestaoDebFinancService : IGestaoDebFinancService
    {
        /// <summary>
        /// Retorna a lista para preenchimento do dropdown de Tipos de estruturas
        /// </summary>
        public List<ITipoEstrutura> CarregarListaTipoEstrutura()
        {
            // The list is built in the other part of this partial class.
            return PreencherListaTipoEstrutura();
        }

        /// <summary>
        /// Retorna as configurações já atribuidas
        /// </summary>
        public List<IConfiguracaoArquivoDTO> ConsultarConfiguracoes(short tipoEstrutura, short tipoArquivo, byte status)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unit.NewService<Talledex.UAU.Dal.Contracts.Services.IConfiguracaoArquivoService>();

                var response = FabricaServicos.CriarInstanciaObjeto<List<IConfiguracaoArquivoDTO>>();

                var consulta = service.ConsultarConfiguracaoArquivo(tipoEstrutura, tipoArquivo, status);

                // An empty result gives a new empty list rather than null, so callers can always
                // enumerate.
                if (consulta == null || consulta.Count() == 0)
                    return new List<IConfiguracaoArquivoDTO>();

                // ToList runs inside the using block, so every row is mapped while the unit of
                // work is still open.
                return consulta.Select(c =>
                {
                    var itemConsulta = FabricaServicos.CriarInstanciaObjeto<IConfiguracaoArquivoDTO>();

                    itemConsulta.Id = c.Id_cfga;
                    itemConsulta.Descricao = c.Descricao_cfga;
                    itemConsulta.TipoEstrutura = (byte)c.TipoEstrutura_cfga;
                    itemConsulta.TipoArquivo = (byte)c.TipoArquivo_cfga;
                    itemConsulta.UtilizaControle = c.UtilizaControle_cfga;

                    // The test uses the tipoEstrutura argument, not the row's own
                    // TipoEstrutura_cfga; for any other argument Campos is not assigned.
                    if (tipoEstrutura == (short)eTipoEstrutura.GestaoDebFinanc)
                    {
                        // Null or empty Valor_cfga yields an empty field list; malformed JSON
                        // throws from the deserializer.
                        var campos = string.IsNullOrEmpty(c.Valor_cfga) ? null : JsonConvert.DeserializeObject<List<CamposGestaoDebFinancDTO>>(c.Valor_cfga);
                        // Example: Valor_cfga holding [{"CampoUau":"Nome
                        // Mutuário","CampoArquivo":"NO_MUTUARIO","Posicao":"3"}] yields one
                        // mapping with Posicao "3" and Controle null; stored text "null"
                        // deserializes to null and becomes an empty list.
                        itemConsulta.Campos = (campos ?? new List<CamposGestaoDebFinancDTO>()).Select(cfg =>
                        {
                            // Only the four persisted properties are copied; Error is left as the
                            // new instance has it.
                            var camposReturn = FabricaServicos.CriarInstanciaObjeto<ICamposGestaoDebFinancDTO>();
                                camposReturn.CampoUau = cfg.CampoUau;
                                camposReturn.CampoArquivo = cfg.CampoArquivo;
                                camposReturn.Posicao = cfg.Posicao;
                                camposReturn.Controle = cfg.Controle;
                            return camposReturn;
                        }).ToList();
                    }

                    itemConsulta.Banco = c.Banco_cfga;
                    itemConsulta.DtCadastro = c.DataCad_cfga;
                    itemConsulta.UsrCadastro = c.UsrCad_cfga;
                    itemConsulta.DtAlteracao = c.DataAlt_cfga;
                    itemConsulta.UsrAlteracao = c.UsrAlt_cfga;
                    itemConsulta.Status = c.Ativo_cfga;
                    return itemConsulta;
                }).ToList();
            }
        }

        /// <summary>
        /// Insere uma nova configuração de arquivo
        /// </summary>
        public int InserirConfiguracao<T>(T value) where T : class, IConfiguracaoArquivoDTO
        {
            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = unit.NewService<Talledex.UAU.Dal.Contracts.Services.IConfiguracaoArquivoService>();
                    // Fresh DAL row; Id_cfga is not set here, the insert call handles the new row.
                    var inserirConfiguracao = service.ConfiguracaoArquivoCreateNew();

                    inserirConfiguracao.Descricao_cfga = value.Descricao;
                    inserirConfiguracao.TipoEstrutura_cfga = value.TipoEstrutura;
                    inserirConfiguracao.TipoArquivo_cfga = value.TipoArquivo;
                    inserirConfiguracao.UtilizaControle_cfga = value.UtilizaControle;
                    // Fixed constant; value.Banco is ignored on insert.
                    inserirConfiguracao.Banco_cfga = 104;

                    // With null Campos, Valor_cfga is left unset and ConsultarConfiguracoes lists
                    // this row with an empty field list.
                    if (value.Campos != null)
                    {
                        // The as cast gives null unless Campos is a
                        // List<ICamposGestaoDebFinancDTO>; a List<CamposGestaoDebFinancDTO> is not
                        // one, and SerializeObject(null) stores the text "null".
                        var valoresCampos = value.Campos as List<ICamposGestaoDebFinancDTO>;
                        inserirConfiguracao.Valor_cfga = JsonConvert.SerializeObject(valoresCampos);
                    }

                    inserirConfiguracao.DataCad_cfga = value.DtCadastro;
                    inserirConfiguracao.UsrCad_cfga = value.UsrCadastro;
                    inserirConfiguracao.DataAlt_cfga = value.DtAlteracao;
                    inserirConfiguracao.UsrAlt_cfga = value.UsrAlteracao;
                    inserirConfiguracao.Ativo_cfga = value.Status;

                    // Begin comes after the row is built, so only the insert runs inside the
                    // transaction; its result is cast to int and returned.
                    unit.Begin();
                    int retorno = (int)service.InserirConfiguracaoArquivo(inserirConfiguracao);
                    unit.Commit();

                    return retorno;
                }
            }
            catch (Exception)
            {
                // Rethrows unchanged, keeping the original stack trace.
                throw;
            }
        }

        /// <summary>
        /// Altera uma configuração de arquivo
        /// </summary>
        public void AlterarConfiguracao<T>(T value) where T : class, IConfiguracaoArquivoDTO           
        {
            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = unit.NewService<Talledex.UAU.Dal.Contracts.Services.IConfiguracaoArquivoService>();
                    // Row written back is this fresh object, not configEncontrada; the lookup only
                    // confirms the Id exists, so every column except the Id comes from value.
                    var alterarConfiguracao = service.ConfiguracaoArquivoCreateNew();
                    var configEncontrada = service.ConsultarConfiguracaoArquivoPorId(value.Id);

                    // A missing row (null or Id 0) returns silently with no write, so the caller
                    // cannot tell an update from a no-op.
                    if (configEncontrada == null || configEncontrada.Id_cfga == 0)
                        return;

                    alterarConfiguracao.Id_cfga = configEncontrada.Id_cfga;
                    alterarConfiguracao.Descricao_cfga = value.Descricao;
                    alterarConfiguracao.TipoEstrutura_cfga = value.TipoEstrutura;
                    alterarConfiguracao.TipoArquivo_cfga = value.TipoArquivo;
                    alterarConfiguracao.UtilizaControle_cfga = value.UtilizaControle;
                    // Same fixed constant as on insert; value.Banco is ignored.
                    alterarConfiguracao.Banco_cfga = 104;

                    // With null Campos, Valor_cfga keeps whatever ConfiguracaoArquivoCreateNew
                    // gives; the stored mappings from configEncontrada are not carried over.
                    if (value.Campos != null)
                    {
                        var valoresCampos = value.Campos as List<ICamposGestaoDebFinancDTO>;
                        alterarConfiguracao.Valor_cfga = JsonConvert.SerializeObject(valoresCampos);
                    }

                    // Creation date and user also come from value, so the caller must send the
                    // original ones to keep them.
                    alterarConfiguracao.DataCad_cfga = value.DtCadastro;
                    alterarConfiguracao.UsrCad_cfga = value.UsrCadastro;
                    alterarConfiguracao.DataAlt_cfga = value.DtAlteracao;
                    alterarConfiguracao.UsrAlt_cfga = value.UsrAlteracao;
                    alterarConfiguracao.Ativo_cfga = value.Status;

                    unit.Begin();
                    service.AlterarConfiguracaoArquivo(alterarConfiguracao);
                    unit.Commit();
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Exclui uma configuração de arquivo
        /// </summary>
        public bool ExcluirConfiguracao(long id)
        {
            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = unit.NewService<Talledex.UAU.Dal.Contracts.Services.IConfiguracaoArquivoService>();
                    // The fetched row is the object handed to the delete call.
                    var consultaConfiguracaoCampos = service.ConsultarConfiguracaoArquivoPorId(id);

                    // Returns false when nothing matches the id and true after the commit; DAL
                    // failures propagate through the rethrow.
                    if (consultaConfiguracaoCampos == null || consultaConfiguracaoCampos.Id_cfga == 0)
                        return false;

                    unit.Begin();
                    service.ExcluirConfiguracaoArquivo(consultaConfiguracaoCampos);
                    unit.Commit();

                    return true;
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Fixed catalogue of mappable fields, not read from the database; each call builds a new
        /// list.
        /// </summary>
        public List<ICamposGestaoDebFinancDTO> ConsultarCamposGestaoDebFinanc()
        {
            var response = new List<ICamposGestaoDebFinancDTO>();

            // Each entry pairs a display name with a file column; Posicao and Controle stay null
            // for the caller to fill.
            response.Add(new CamposGestaoDebFinancDTO("CNPJ Entidade Organizadora", "NU_CNPJ_AGRUPADOR"));
            response.Add(new CamposGestaoDebFinancDTO("CNPJ construtora", "NU_CNPJ_CONSTRUTORA"));
            response.Add(new CamposGestaoDebFinancDTO("Código APF", "NU_APF"));
            response.Add(new CamposGestaoDebFinancDTO("Nome Empreendimento", "NO_EMPREENDIMENTO"));
            response.Add(new CamposGestaoDebFinancDTO("CPF/CNPJ Mutuário", "NU_CPF_CNPJ_MUTUARIO"));
            response.Add(new CamposGestaoDebFinancDTO("Nome Mutuário", "NO_MUTUARIO"));
            response.Add(new CamposGestaoDebFinancDTO("Número Contrato", "NU_CONTRATO"));
            response.Add(new CamposGestaoDebFinancDTO("Data de Vencimento", "DT_VENCIMENTO"));
            response.Add(new CamposGestaoDebFinancDTO("Data de Pagamento", "DT_PAGAMENTO"));
            response.Add(new CamposGestaoDebFinancDTO("Data de Lancamento", "DT_REMESSA"));
            response.Add(new CamposGestaoDebFinancDTO("Valor da Parcela", "VR_PAGO"));
            response.Add(new CamposGestaoDebFinancDTO("Conta", "NU_CONTA_CORRENTE"));
            response.Add(new CamposGestaoDebFinancDTO("Dígito conta", "NU_CONTA_CORRENTE"));
            response.Add(new CamposGestaoDebFinancDTO("Operação", "NO_OPERACAO"));

            return response;
        }
    }
}
