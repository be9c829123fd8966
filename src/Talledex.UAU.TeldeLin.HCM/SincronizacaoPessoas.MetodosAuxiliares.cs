/*
 * Helpers for the HCM people sync that resolve addresses, reset or remove a person's local bank,
 * phone and PIX rows, and rebuild a dependent's HCM rows as pending updates. BuscaLogradouro reads
 * a city from cidadesCache or ObtenhaTuplaCidade, queries local address tables by postal code,
 * picks one row, and writes it back into the caller's field dictionary under "_pend" keys. The
 * four single-statement methods each open, begin and commit their own unit of work, so each change
 * is committed apart from the others. ObtemDependenteNaoSincronizado queries two HCM tables,
 * converts their rows with ObtemPendenciasFromTabela and merges them through DistribuirPendDep.
 */
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.TeldeLin.Helpers;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Classes.Enum;
using Talledex.UAU.TeldeLin.HCM.DicionarioDePara;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Webservice;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Linq.Expressions;
using System.Text;
using UAU.Talledex.IntegracaoHCM.Helper;

namespace Talledex.UAU.TeldeLin.HCM
{
    internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
    {
        #region MÉTODOS PRIVADOS
        /// <summary>
        /// Fills address keys in dicionario in place from the postal code, the HCM city code and
        /// the street already in the dictionary. It returns nothing; callers read the added
        /// "NumBrr_pend", "Bairro_pend", "NumLogr_pend", "NumCid_pend" and "Cidade_pend" keys and
        /// the overwritten street and state keys.
        /// </summary>
        private void BuscaLogradouro(string cep, PessoaComumHcmInfo arrChavesDicionario, IDictionary<string, string> dicionario)
        {
            (int NumCid, string Desc, string Cidade, string SiglaUF)? cidade = null;
            PesEndereco enderecoFirst = null;
            List<PesEndereco> enderecos = new List<PesEndereco>();

            // The city tuple is looked up only when the HCM city code key is present; otherwise
            // cidade stays null and the city filter below is skipped.
            if (dicionario.ContainsKey(arrChavesDicionario.CodCidade))
            {
                // The cache is matched on the tuple's Desc element against the HCM city code
                // value. Single throws if two cached tuples share that value, so a tuple is added
                // only after a cache miss.
                if (cidadesCache.Exists(y => y.Item2 == dicionario[arrChavesDicionario.CodCidade]))
                    cidade = cidadesCache.Single(x => x.Item2 == dicionario[arrChavesDicionario.CodCidade]);
                else
                {
                    // A null result is not cached, so the same code is looked up again on the next
                    // call.
                    cidade = ObtenhaTuplaCidade(dicionario[arrChavesDicionario.CodCidade]);
                    if (cidade != null)
                        cidadesCache.Add(cidade.Value);
                }
            }

            // Doubling single quotes lets the postal code sit inside the quoted SQL literal below;
            // a null cep gives an empty literal.
            var cepSeguro = cep?.Replace("'", "''");
            var query = $@" SELECT
                                        dbo.Logradouro.Num_logr As NumLogr_pend,
                                        dbo.Logradouro.Desc_Logr As Endereco_pend,
                                        dbo.Logradouro.CEP_Logr As CEP_pend,
                                        dbo.Logradouro.SiglaCaixa_logr,
                                        dbo.LogBairro.NumBrr_logBrr As NumBrr_pend,
                                        dbo.Bairro.Desc_brr As Bairro_pend,
                                        dbo.Cidades.Num_cid AS NumCid_pend,
                                        dbo.Cidades.Desc_cid As Cidade_pend,
                                        dbo.Cidades.DescUF_cid As UF_pend
                                    FROM 
                                        dbo.Logradouro
                                        LEFT JOIN dbo.LogBairro ON dbo.LogBairro.NumLogr_logBrr = dbo.Logradouro.Num_logr
                                        LEFT JOIN dbo.Bairro ON dbo.Bairro.Num_brr = dbo.LogBairro.NumBrr_logBrr
                                        LEFT JOIN dbo.Cidades ON dbo.Cidades.Num_cid = dbo.Bairro.NumCid_brr
                                WHERE 
                                    dbo.Logradouro.CEP_Logr = '{cepSeguro}'";


            // The read runs in its own unit of work without Begin/Commit, because it only selects.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                enderecos = uow.NewService<IIntegracaoWebserviceHCMService>().ExecuteSelectObj<PesEndereco>(query).ToList();
            }

            // Guarantees the key exists so the indexer assignment further down cannot fail for a
            // missing key.
            if (!dicionario.ContainsKey("Cidade_pend"))
                dicionario.Add("Cidade_pend", string.Empty);

            // The state is filled from the resolved city only when HCM supplied no state key; an
            // existing state value is left as it is.
            if (!dicionario.ContainsKey(arrChavesDicionario.CodEstadoEnd))
            {
                dicionario.Add(arrChavesDicionario.CodEstadoEnd, string.Empty);
                if (cidade != null)
                    dicionario[arrChavesDicionario.CodEstadoEnd] = cidade.Value.SiglaUF;
            }

            if (enderecos != null)
            {
                // Captured before filtering, so a postal code with exactly one local row is
                // accepted even without a street match, as long as the state and city checks pass.
                var resultadoUnico = enderecos.Count == 1;
                // The first row passing the checks wins. Example: two rows for the postal code,
                // dictionary state "SP" and street "Rua Sao Joao"; a row in another state is
                // rejected, and a row whose description upper-cased and without accents contains
                // "RUA SAO JOAO" is returned.
                enderecoFirst = enderecos.FirstOrDefault(x =>
                {
                    // An empty or blank state in the dictionary disables the state filter instead
                    // of rejecting every row.
                    if (!string.IsNullOrWhiteSpace(dicionario[arrChavesDicionario.CodEstadoEnd]) && x.UF_pend != dicionario[arrChavesDicionario.CodEstadoEnd])
                        return false;

                    if (cidade != null)
                        if (x.NumCid_pend != cidade.Value.NumCid)
                            return false;

                    // The match is a substring test on upper-case text with accents removed, so
                    // "Rua São João 100" matches the street "rua sao joao".
                    if (dicionario.ContainsKey(arrChavesDicionario.RuaEnd) && !string.IsNullOrWhiteSpace(dicionario[arrChavesDicionario.RuaEnd]) && x.Endereco_pend != null && RemoverAcentos(x.Endereco_pend.ToUpper()).Contains(RemoverAcentos(dicionario[arrChavesDicionario.RuaEnd].ToUpper())))
                        return true;

                    // A row with no street description is accepted as a generic postal-code
                    // record.
                    if (string.IsNullOrWhiteSpace(x.Endereco_pend) || resultadoUnico)
                        return true;

                    return false;
                });

                // When no local row matched and ApenasEnderecoSelecionado is false, an address is
                // built from the HCM data instead of reporting failure.
                if (enderecoFirst == null && !ApenasEnderecoSelecionado)
                {
                    enderecoFirst = new PesEndereco();
                    enderecoFirst.CEP_pend = cep;
                    if (cidade != null)
                    {
                        enderecoFirst.NumCid_pend = cidade.Value.NumCid;
                        enderecoFirst.Cidade_pend = cidade.Value.Cidade;
                        enderecoFirst.UF_pend = cidade.Value.SiglaUF;
                    }
                    else
                    {
                        // Without a resolved city, the state comes from the dictionary, which
                        // already holds the key because of the step above.
                        enderecoFirst.UF_pend = dicionario[arrChavesDicionario.CodEstadoEnd];
                    }

                    // The neighbourhood is requested from HCM only when both the neighbourhood and
                    // city codes are present and neither is "0".
                    if (dicionario.ContainsKey(arrChavesDicionario.CodBairro) && dicionario[arrChavesDicionario.CodBairro] != "0"
                        && dicionario.ContainsKey(arrChavesDicionario.CodCidade) && dicionario[arrChavesDicionario.CodCidade] != "0")
                    {
                        // Table R074BAI is filtered by the neighbourhood code and the city code;
                        // lookup problems are passed to AddLogInconsistenciaPreenchida.
                        var tabelaBairro = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
                        {
                            consulta = new integracoesConsultarTabelasInConsulta[]{
                                        new integracoesConsultarTabelasInConsulta(){
                                            campos  = "NOMBAI" ,
                                            tabela  = "R074BAI"     ,
                                            filtro = new integracoesConsultarTabelasInConsultaFiltro[]{
                                                new integracoesConsultarTabelasInConsultaFiltro(){
                                                    campo  = arrChavesDicionario.CodBairro ,
                                                    condicao = "=" ,
                                                    valor  = dicionario[arrChavesDicionario.CodBairro]},
                                                new integracoesConsultarTabelasInConsultaFiltro(){
                                                    campo  = arrChavesDicionario.CodCidade ,
                                                    condicao = "=" ,
                                                    valor  = dicionario[arrChavesDicionario.CodCidade]}}}},
                        }, x => AddLogInconsistenciaPreenchida(x));
                        // The null-conditional chain leaves Bairro_pend null when HCM returns no
                        // occurrence, no result or no field.
                        enderecoFirst.Bairro_pend = tabelaBairro.ocorrencia.FirstOrDefault()?.resultado?.FirstOrDefault()?.campo?.FirstOrDefault()?.valor;
                    }
                    enderecoFirst.Endereco_pend = dicionario[arrChavesDicionario.RuaEnd];
                }
            }

            // Zero numeric ids are skipped, so a synthesized address adds no NumBrr_pend or
            // NumLogr_pend key, and NumCid_pend only when a city was resolved.
            if (enderecoFirst != null)
            {
                if (enderecoFirst.NumBrr_pend != 0)
                    dicionario.Add("NumBrr_pend", enderecoFirst.NumBrr_pend.ToString());
                dicionario.Add("Bairro_pend", enderecoFirst.Bairro_pend);

                if (enderecoFirst.NumLogr_pend != 0)
                    dicionario.Add("NumLogr_pend", enderecoFirst.NumLogr_pend.ToString());

                // The street key is overwritten with the chosen row's description, replacing the
                // HCM text with the local one.
                dicionario[arrChavesDicionario.RuaEnd] = enderecoFirst.Endereco_pend;

                if (enderecoFirst.NumCid_pend != 0)
                    dicionario.Add("NumCid_pend", enderecoFirst.NumCid_pend.ToString());
                dicionario["Cidade_pend"] = enderecoFirst.Cidade_pend;

                // A blank UF keeps the state already in the dictionary.
                if (!string.IsNullOrWhiteSpace(enderecoFirst.UF_pend))
                    dicionario[arrChavesDicionario.CodEstadoEnd] = enderecoFirst.UF_pend.ToString();
            }
            else if (ApenasEnderecoSelecionado)
            {
                // Adds the dependent code and name to the log message only when the dictionary
                // holds CODDEP.
                var dependente = dicionario.ContainsKey("CODDEP") ? " do dependente " + dicionario["CODDEP"] + " - " + dicionario[arrChavesDicionario.Nome] : string.Empty;
                AddLog($"Não foi possível encontrar as informações de endereço{dependente} do colaborador de empresa = {dicionario[arrChavesDicionario.CodEmpresa]}, tipo = {GetDescricaoTipoPessoa(dicionario["TIPCOL"])}, código = {dicionario[arrChavesDicionario.CodPessoa]} no HCM", true);
                // Removing the postal code key leaves this person's dictionary without a CEP after
                // the failure is logged.
                dicionario.Remove(arrChavesDicionario.Cep);
                return;
            }
        }

        /// <summary>
        /// Clears the default flag on every bank account of the person, inside one committed unit
        /// of work.
        /// </summary>
        private void LimpaPadraoContas(string numPes)
        {
            var queryUpdate = @"UPDATE PesBanco
                            SET Padrao_pcb = 0
                        WHERE 
                            Pes_pcb = @numPes";

            // The parameter value is passed as a string and bound to @numPes in the statement.
            var dic = new Dictionary<string, string>
            {
                { "@numPes", numPes }
            };

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var r005carService = uow.NewService<IIntegracaoWebserviceHCMService>();

                uow.Begin();
                r005carService.ExecuteScriptSincronismo(queryUpdate, dic);
                uow.Commit();
            }
        }
        /// <summary>
        /// Clears the main-phone flag on every phone row of the person.
        /// </summary>
        private void LimpaPadraoTelefone(string numPes)
        {
            var queryUpdate = @"UPDATE PesTel
                            SET Principal_tel = 0
                        WHERE 
                            Pes_tel = @numPes";

            var dic = new Dictionary<string, string>
            {
                { "@numPes", numPes }
            };

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var r005carService = uow.NewService<IIntegracaoWebserviceHCMService>();

                uow.Begin();
                r005carService.ExecuteScriptSincronismo(queryUpdate, dic);
                uow.Commit();
            }
        }
        /// <summary>
        /// Deletes every phone row of the person; the deletion is committed as soon as this call
        /// returns.
        /// </summary>
        private void DeleteTelefone(string numPes)
        {
            var queryDelete = @"DELETE FROM PesTel
                        WHERE 
                            Pes_tel = @numPes";

            var dic = new Dictionary<string, string>
            {
                { "@numPes", numPes }
            };

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var r005carService = uow.NewService<IIntegracaoWebserviceHCMService>();

                uow.Begin();
                r005carService.ExecuteScriptSincronismo(queryDelete, dic);
                uow.Commit();
            }
        }
        /// <summary>
        /// Sets the active/inactive flag to 1 on every PIX key row of the person.
        /// </summary>
        private void InativeItensPix(string numPes)
        {
            var queryUpdate = @"UPDATE PessoaChavePix
                            SET atinat_pespix = 1
                        WHERE 
                            CodPes_pespix = @numPes";

            var dic = new Dictionary<string, string>
            {
                { "@numPes", numPes }
            };

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var r005carService = uow.NewService<IIntegracaoWebserviceHCMService>();

                uow.Begin();
                r005carService.ExecuteScriptSincronismo(queryUpdate, dic);
                uow.Commit();
            }
        }

        /// <summary>
        /// Maps the HCM person-type code to a label wrapped in single quotes for log text. Example:
        /// "2" gives "'2 - Terceiro'"; any other value, such as "7", comes back unchanged and
        /// unquoted.
        /// </summary>
        private string GetDescricaoTipoPessoa(string numTipo)
        {
            switch (numTipo)
            {
                case "1":
                    return @"'1 - Colaborador'";
                case "2":
                    return @"'2 - Terceiro'";
                case "3":
                    return @"'3 - Parceiro'";
                default:
                    return numTipo;
            }
        }

        /// <summary>
        /// Removes diacritics. Example: "José" decomposes in FormD into "e" plus a combining acute
        /// accent; the accent is a NonSpacingMark and is skipped, giving "Jose". A null argument
        /// throws on Normalize.
        /// </summary>
        private string RemoverAcentos(string texto)
        {
            string textoNormalizado = texto.Normalize(NormalizationForm.FormD);
            StringBuilder sb = new StringBuilder();

            for (int i = 0; i < textoNormalizado.Length; i++)
            {
                UnicodeCategory uc = CharUnicodeInfo.GetUnicodeCategory(textoNormalizado[i]);
                if (uc != UnicodeCategory.NonSpacingMark)
                    sb.Append(textoNormalizado[i]);

            }

            return sb.ToString();
        }

        /// <summary>
        /// Reads one dependent, identified by company, person type, registration number and
        /// dependent number, from the person table and the complement table. It returns the merged
        /// rows as pending updates that carry idPen.
        /// </summary>
        private IEnumerable<integracoesConsultarPendenciasOutOcorrencia> ObtemDependenteNaoSincronizado(int numEmp, int tipcol, int numcad, int NumDep, string idPen)
        {
            try
            {
                Dictionary<ChaveDepHCM, integracoesConsultarPendenciasOutOcorrencia> retorno = new Dictionary<ChaveDepHCM, integracoesConsultarPendenciasOutOcorrencia>();
                Dictionary<ChaveDepHCM, string> tabelasRetornadas = new Dictionary<ChaveDepHCM, string>();

                var arrChavesDicionario = new PessoaDepHcmInfo(false);

                var retornoTabela = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
                {
                    consulta = new integracoesConsultarTabelasInConsulta[]{
                                    new integracoesConsultarTabelasInConsulta(){
                                        tabela  = arrChavesDicionario.GetTabelaPessoa()     ,
                                        filtro = new integracoesConsultarTabelasInConsultaFiltro[]{
                                            new integracoesConsultarTabelasInConsultaFiltro(){
                                                campo  = arrChavesDicionario.CodEmpresa ,
                                                condicao = "=" ,
                                                valor  = numEmp.ToString()},
                                            new integracoesConsultarTabelasInConsultaFiltro(){
                                                campo  = arrChavesDicionario.TipoColaborador ,
                                                condicao = "=" ,
                                                valor  = tipcol.ToString()},
                                            new integracoesConsultarTabelasInConsultaFiltro(){
                                                campo  = arrChavesDicionario.CodPessoa ,
                                                condicao = "=" ,
                                                valor  = numcad.ToString()},
                                            new integracoesConsultarTabelasInConsultaFiltro(){
                                                campo  = arrChavesDicionario.CodDependente ,
                                                condicao = "=" ,
                                                valor  = NumDep.ToString()}}}},
                }, x => AddLogInconsistenciaPreenchida(x));
                var pend = ObtemPendenciasFromTabela(retornoTabela);

                // Both reads go into the same retorno and tabelasRetornadas, so DistribuirPendDep
                // can combine rows from the two tables under one dependent key.
                DistribuirPendDep(retorno, tabelasRetornadas, pend.ToArray(), false);

                var retornoTabela2 = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
                {
                    consulta = new integracoesConsultarTabelasInConsulta[]{
                                    new integracoesConsultarTabelasInConsulta(){
                                        tabela  = arrChavesDicionario.GetTabelaComplemento()     ,
                                        filtro = new integracoesConsultarTabelasInConsultaFiltro[]{
                                            new integracoesConsultarTabelasInConsultaFiltro(){
                                                campo  = arrChavesDicionario.CodEmpresa ,
                                                condicao = "=" ,
                                                valor  = numEmp.ToString()},
                                            new integracoesConsultarTabelasInConsultaFiltro(){
                                                campo  = arrChavesDicionario.TipoColaborador ,
                                                condicao = "=" ,
                                                valor  = tipcol.ToString()},
                                            new integracoesConsultarTabelasInConsultaFiltro(){
                                                campo  = arrChavesDicionario.CodPessoa ,
                                                condicao = "=" ,
                                                valor  = numcad.ToString()},
                                            new integracoesConsultarTabelasInConsultaFiltro(){
                                                campo  = arrChavesDicionario.CodDependente ,
                                                condicao = "=" ,
                                                valor  = NumDep.ToString()}}}},
                }, x => AddLogInconsistenciaPreenchida(x));
                var pend2 = ObtemPendenciasFromTabela(retornoTabela2);

                DistribuirPendDep(retorno, tabelasRetornadas, pend2.ToArray(), false);
                // Only the first merged value receives the pending id; First throws when neither
                // table returned a row.
                retorno.Values.First().id = idPen;
                foreach (var item in retorno.Values)
                {
                    // Fields flagged by CampoTabelaTrataLista for tables R036CPJ and R036PIX, with
                    // the third argument true, are removed from every merged occurrence before
                    // returning.
                    item.campo.RemoveAll(y => CampoTabelaTrataLista("R036CPJ", y.nome, true) ||
                                              CampoTabelaTrataLista("R036PIX", y.nome, true));
                }
                // Occurrences whose PENJUD field is "N" are dropped. The filter is lazy and runs
                // when the caller enumerates the result.
                return retorno.Values.Where(x => x.campo.FirstOrDefault(y => y.nome == "PENJUD").valor != "N");
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Turns each table occurrence into an update ("U") occurrence with an empty id. The fields
        /// of all its result rows are flattened into one list, in row order.
        /// </summary>
        private IEnumerable<integracoesConsultarPendenciasOutOcorrencia> ObtemPendenciasFromTabela(integracoesConsultarTabelasOut retornoTabela)
        {


            // The Select is deferred, so DateTime.Now is read when the sequence is enumerated; the
            // caller's ToArray fixes the timestamp.
            return retornoTabela.ocorrencia
               .Select(x => new integracoesConsultarPendenciasOutOcorrencia()
               {
                   tabela = x.tabela,
                   operacao = "U",
                   dataHora = DateTime.Now.ToString(),
                   id = "",
                   campo = x.resultado.SelectMany(y => y.campo).Select(y => new integracoesConsultarPendenciasOutOcorrenciaCampo()
                   {
                       nome = y.nome,
                       valor = y.valor
                   }).ToList()
               });

        }

        /// <summary>
        /// The four wrappers below pass a fixed table name with false as the third argument to
        /// CampoTabelaTrataLista.
        /// </summary>
        private bool CampoTrataListaCpj(string campo)
        {
            return CampoTabelaTrataLista("R036CPJ", campo, false);
        }

        private bool CampoTrataListaPixDependente(string campo)
        {
            return CampoTabelaTrataLista("R036PIX", campo, false);
        }

        private bool CampoTrataListaCon(string campo)
        {
            return CampoTabelaTrataLista("R034CON", campo, false);
        }

        private bool CampoTrataListaPix(string campo)
        {
            return CampoTabelaTrataLista("R034PIX", campo, false);
        }
        #endregion
    }
}
