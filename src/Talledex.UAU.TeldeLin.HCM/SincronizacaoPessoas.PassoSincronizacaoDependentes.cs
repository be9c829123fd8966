using Talledex.UAU.TeldeLin.HCM.AuxCalculo;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.DicionarioDePara;
using Talledex.UAU.TeldeLin.HCM.Enum;
using Talledex.UAU.TeldeLin.HCM.ExtensoesNamespace;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using Talledex.UAU.TeldeLin.Senior.UsuariosHcm;
using System;
using System.Collections.Generic;
using System.Linq;
using ParesDicionario = System.Collections.Generic.Dictionary<string, string>;

namespace Talledex.UAU.TeldeLin.HCM
{
    internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
    {
#if false // repeats the field declared in SincronizacaoPessoas.cs
        Dictionary<int, bool> EmpresasHist;
#endif

        /// <summary>
        /// Executa a ação do 3º passo da sincronização que é a alteração dos registros no UAU
        /// </summary>
        /// <param name="ListaItens"></param>
        private void ExecutePassoSincronizacaoDep(Dictionary<ChaveDepHCM, integracoesConsultarPendenciasOutOcorrencia> ListaItens)
        {
            // Keys that fail are collected here and removed only after the loop, because removing
            // entries from ListaItens while enumerating it would invalidate the foreach
            // enumerator.
            List<ChaveDepHCM> ListaChavesApagar = new List<ChaveDepHCM>();

            foreach (var element in ListaItens)
            {
                // Entries with no fields are skipped and stay in ListaItens; only failures on
                // entries that do have fields are queued for removal.
                if (element.Value.campo.Any())
                {
                    try
                    {
                        ParesDicionario dicionarioCampos;
                        DeHcmParaUau DeParaFunc = new DeHcmParaUau("Cod_pes");
                        DeHcmParaUau DeParaInsInt = new DeHcmParaUau("Cod_pes");
                        PessoaDepHcmInfo InfoRegra = new PessoaDepHcmInfo(true);
                        bool UpdFoiProcessado = false;
                        string msgAplica = string.Empty;
                        string msgErro;
                        int qdeCharMsg;
                        bool ExisteTabVinculo = true;

                        // A false return skips the item without queuing it for removal. The out
                        // flag decides below whether the person is updated through DeParaFunc or
                        // first created through DeParaInsInt.
                        if (!GerenciarTabVinculoDep(element.Value, element.Key, out ExisteTabVinculo))
                        {
                            continue;
                        }

                        // ToDictionary throws ArgumentException on a repeated field name; the
                        // first catch logs that and drops the item.
                        dicionarioCampos = element.Value.campo.ToDictionary(c => c.nome, c => c.valor);

                        // Calculated values must be added before any mapping is configured or any
                        // key such as InfoRegra.Nome is looked up, since later steps may read
                        // them.
                        IncluaValoresCalculadosDep(dicionarioCampos);

                        if (ExisteTabVinculo)
                        {
                            ConfiguracaoDeParaHcm.ConfigureDadosPessoaisDep(DeParaFunc);
                        }
                        else
                        {
                            ConfiguracaoDeParaHcm.ConfigureDadosPessoaisDep(DeParaInsInt);
                            // The person is inserted first and the link table is then read again,
                            // so the inserted person is linked before the address, phone and bank
                            // steps look it up by Cod_pes.
                            msgAplica = DeParaInsInt.ExecuteInclusãoPorImportacao(usrAtual, dicionarioCampos);
                            var qtdCamposAntes = element.Value.campo.Count;
                            GerenciarTabVinculoDep(element.Value, element.Key, out ExisteTabVinculo);
                            // The fields the reload appended, such as the new Cod_pes and
                            // CodFunc_Dep, and the zCustomExecutar_ fields are set again only on
                            // this path, so a key already present takes the reloaded value.
                            foreach (var campoTrat in element.Value.campo.Where((x, indice) => indice >= qtdCamposAntes || x.nome.StartsWith("zCustomExecutar_")))
                            {
                                dicionarioCampos[campoTrat.nome] = campoTrat.valor;
                            }
                        }

                        // Every later lookup reads Cod_pes; without it the item is logged and
                        // dropped instead of failing with KeyNotFoundException further down.
                        if (!dicionarioCampos.ContainsKey("Cod_pes"))
                        {
                            msgAplica += "\r\n\t - " + "Não foi possível obter código da pessoa";

                            if (dicionarioCampos.ContainsKey(InfoRegra.Nome) && dicionarioCampos.ContainsKey(InfoRegra.Cpf))
                            {
                                // The name and CPF are both present here, so the message can name
                                // the person.
                                AddLog("Não foi possível realizar importação da pessoa " + dicionarioCampos[InfoRegra.Nome] + " do CPF " + dicionarioCampos[InfoRegra.Cpf] + "\r\n\t" +
                                    msgAplica, true);
                            }
                            else
                            {
                                AddLog(string.Format("Não foi possível realizar importação da pessoa referente ao dependente {3} do registro de  empresa = {0}, tipo = {1}, código = {2} no HCM",
                                    element.Key.NumEmp, GetDescricaoTipoPessoa(element.Key.TipCol), element.Key.NumCad, element.Key.NumDep), true);
                            }

                            ListaChavesApagar.Add(element.Key);

                            continue;
                        }

                        msgErro = "";
                        if (dicionarioCampos.ContainsKey(InfoRegra.Nome) && dicionarioCampos.ContainsKey(InfoRegra.Cpf))
                        {
                            msgErro = "Não foi possível realizar importação da pessoa " + dicionarioCampos[InfoRegra.Nome] + " do CPF " + dicionarioCampos[InfoRegra.Cpf];
                        }
                        else
                        {
                            msgErro = string.Format("Não foi possível realizar importação da pessoa de registro de empresa = {0}, tipo = {1}, código = {2} no HCM", element.Key.NumEmp, GetDescricaoTipoPessoa(element.Key.TipCol), element.Key.NumCad);
                        }

                        // The message length is taken here so that any appended "\r\n\t - ..."
                        // error can later be detected by comparing lengths. For example, a
                        // 60-character base plus a UF error makes it longer, and the item is
                        // dropped.
                        qdeCharMsg = msgErro.Count();

                        if (dicionarioCampos.ContainsKey(InfoRegra.Cep) && !string.IsNullOrWhiteSpace(dicionarioCampos[InfoRegra.Cep]))
                        {
                            // Each block picks the updater when a matching row already exists and
                            // the inserter otherwise. The address only counts as existing with
                            // Tipo_pend = 0.
                            ConfiguracaoDeParaHcm.ConfigureEnderecoDep(PossuiItem("PesEndereco", "CodPes_pend", dicionarioCampos["Cod_pes"], "AND Tipo_pend = 0") ? DeParaFunc : DeParaInsInt);
                        }

                        // If the birth state is not found, the physical-person data is not
                        // configured and the item is later dropped. A record without that key is
                        // configured normally.
                        if (dicionarioCampos.ContainsKey(InfoRegra.EstadoNascimento) && !PossuiItem("CadastroUF", "Desc_uf", dicionarioCampos[InfoRegra.EstadoNascimento], ""))
                        {
                            msgErro += "\r\n\t - Não foi possível encontrar UF de nascimento no UAU.";
                        }
                        else
                        {
                            ConfiguracaoDeParaHcm.ConfigurePessoaFisicaDep(PossuiItem("PesFis", "Cod_pf", dicionarioCampos["Cod_pes"], "") ? DeParaFunc : DeParaInsInt);
                        }

                        if (dicionarioCampos.ContainsKey(InfoRegra.NumeroTelefone) && !string.IsNullOrWhiteSpace(dicionarioCampos[InfoRegra.NumeroTelefone]))
                        {
                            // Exactly one matching phone means it can be updated in place. Zero
                            // matches, or two or more (for example, a different principal phone
                            // plus the same number), first clear the default phone and then match
                            // on number alone. This needs the Principal_tel and DDD keys whenever
                            // a phone number is present.
                            if (ContaItemExistente("PesTel", "Pes_tel", dicionarioCampos["Cod_pes"], "AND (Principal_tel = " + LiteralSql(dicionarioCampos["Principal_tel"]) + " OR (ddd_tel = " + LiteralSql(dicionarioCampos[InfoRegra.DDDTelefone]) + " AND fone_tel = " + LiteralSql(dicionarioCampos[InfoRegra.NumeroTelefone]) + "))") == 1)
                            {
                                if (PossuiItem("PesTel", "Pes_tel", dicionarioCampos["Cod_pes"], "AND Principal_tel = " + LiteralSql(dicionarioCampos["Principal_tel"])))
                                {
                                    ConfiguracaoDeParaHcm.ConfigureTelefoneDep(DeParaFunc, false);
                                }
                                else
                                {
                                    ConfiguracaoDeParaHcm.ConfigureTelefoneDep(DeParaFunc, true);
                                }
                            }
                            else
                            {
                                LimpaPadraoTelefone(dicionarioCampos["Cod_pes"]);
                                if (PossuiItem("PesTel", "Pes_tel", dicionarioCampos["Cod_pes"], "AND ddd_tel = " + LiteralSql(dicionarioCampos[InfoRegra.DDDTelefone]) + " AND fone_tel = " + LiteralSql(dicionarioCampos[InfoRegra.NumeroTelefone])))
                                {
                                    ConfiguracaoDeParaHcm.ConfigureTelefoneDep(DeParaFunc, true);
                                }
                                else
                                {
                                    ConfiguracaoDeParaHcm.ConfigureTelefoneDep(DeParaInsInt, false);
                                }
                            }
                        }
                        else if (dicionarioCampos.ContainsKey(InfoRegra.NumeroTelefone) && string.IsNullOrWhiteSpace(dicionarioCampos[InfoRegra.NumeroTelefone]))
                        {
                            DeleteTelefone(dicionarioCampos["Cod_pes"]);
                        }

                        // int.Parse throws FormatException on a non-numeric NumEmp, which the
                        // general catch logs. Companies marked true use the suffixed multi-account
                        // and multi-key fields; all others use the single-account path.
                        if (EmpresasHist.ContainsKey(int.Parse(element.Key.NumEmp)) && EmpresasHist[int.Parse(element.Key.NumEmp)])
                        {
                            // On this path errors are checked before anything is written, so the
                            // person data is not committed when the record is rejected.
                            if (qdeCharMsg != msgErro.Count())
                            {
                                AddLog(msgErro, true);
                                ListaChavesApagar.Add(element.Key);
                                continue;
                            }

                            // Both scripts run here so the person exists before the bank and key
                            // mappings are added. UpdFoiProcessado then tells the final execution
                            // that this part is already done.
                            DeParaInsInt.ExecutarScriptInsert(dicionarioCampos);
                            DeParaFunc.ExecutarScriptAlteracao(dicionarioCampos);
                            UpdFoiProcessado = true;

                            var nomeCampos = dicionarioCampos.Keys.Where(x => x.StartsWith("Conta_pcb_"));

                            if (nomeCampos.Any())
                            {
                                // Suffixes group the fields, for example Conta_pcb_1 and
                                // Conta_pcb_2 give groups "1" and "2". For each group the code
                                // expects matching CodBanco_<suffix> keys.
                                var filtroCamposSep = nomeCampos.GroupBy(c => c.Replace("Conta_pcb_", ""));
                                bool Conta_pcbDefinido = false;
                                bool Conta_pcbDefinidoInsert = false;

                                foreach (var campoSep in filtroCamposSep)
                                {
                                    // This runs once per group, not once per person, so every
                                    // group clears the default again.
                                    LimpaPadraoContas(dicionarioCampos["Cod_pes"]);
                                    var CampoConta_pcb = "Conta_pcb_" + campoSep.Key;
                                    var CampoBanco = InfoRegra.CodBanco + "_" + campoSep.Key;

                                    if (
                                        dicionarioCampos.ContainsKey(CampoConta_pcb) && !string.IsNullOrWhiteSpace(dicionarioCampos[CampoConta_pcb]) && dicionarioCampos[CampoConta_pcb] != "0"
                                        &&
                                        dicionarioCampos.ContainsKey(CampoBanco) && !string.IsNullOrWhiteSpace(dicionarioCampos[CampoBanco]) && dicionarioCampos[CampoBanco] != "0"
                                        )
                                    {
                                        if (!PossuiItem("Bancos", "Numero_banco", dicionarioCampos[CampoBanco], ""))
                                        {
                                            msgErro += "\r\n\t - Não foi possível encontrar banco " + dicionarioCampos[CampoBanco] + " do HCM na base UAU.";
                                        }

                                        // The flags make each mapper configure the bank mapping at
                                        // most once per person, however many valid accounts there
                                        // are. A bank not found still configures the mapping, and
                                        // the error rejects the item only at line 268.
                                        if (!Conta_pcbDefinido)
                                        {
                                            ConfiguracaoDeParaHcm.ConfigurePesBancoDep(DeParaFunc, true);
                                            Conta_pcbDefinido = true;
                                        }

                                        if (!Conta_pcbDefinidoInsert)
                                        {
                                            ConfiguracaoDeParaHcm.ConfigurePesBancoDep(DeParaInsInt, true);
                                            Conta_pcbDefinidoInsert = true;
                                        }
                                    }
                                }
                            }

                            nomeCampos = dicionarioCampos.Keys.Where(x => x.StartsWith("CHVPIX_"));

                            if (nomeCampos.Any())
                            {
                                // Existing keys are deactivated as soon as any CHVPIX_ field
                                // appears, even if no group then passes the type check.
                                InativeItensPix(dicionarioCampos["Cod_pes"]);
                                var filtroCamposSep = nomeCampos.GroupBy(c => c.Replace("CHVPIX_", ""));
                                bool chavePixDefinido = false;
                                bool chavePixDefinidoInsert = false;

                                foreach (var campoSep in filtroCamposSep)
                                {
                                    var CampoTPChvPix = InfoRegra.TipoChavePix + "_" + campoSep.Key;
                                    var CampoChvPix = "CHVPIX_" + campoSep.Key;

                                    // Key types "0" and "5" and blank types are not imported, and
                                    // a key field must also be present.
                                    if (dicionarioCampos.ContainsKey(CampoTPChvPix) && !string.IsNullOrWhiteSpace(dicionarioCampos[CampoTPChvPix]) && dicionarioCampos[CampoTPChvPix] != "0" && dicionarioCampos[CampoTPChvPix] != "5" &&
                                        dicionarioCampos.ContainsKey(CampoChvPix))
                                    {
                                        if (!chavePixDefinido)
                                        {
                                            ConfiguracaoDeParaHcm.ConfigureChavePixDep(DeParaFunc);
                                            chavePixDefinido = true;
                                        }

                                        if (!chavePixDefinidoInsert)
                                        {
                                            ConfiguracaoDeParaHcm.ConfigureChavePixDep(DeParaInsInt);
                                            chavePixDefinidoInsert = true;
                                        }
                                    }
                                }
                            }
                        }
                        else
                        {
                            if (
                                dicionarioCampos.ContainsKey(InfoRegra.ContaBanco) && !string.IsNullOrWhiteSpace(dicionarioCampos[InfoRegra.ContaBanco]) && dicionarioCampos[InfoRegra.ContaBanco] != "0")
                            {
                                if (!PossuiItem("Bancos", "Numero_banco", dicionarioCampos[InfoRegra.CodBanco], ""))
                                {
                                    msgErro += "\r\n\t - Não foi possível encontrar banco " + dicionarioCampos[InfoRegra.CodBanco] + " do HCM na base UAU.";
                                }

                                var nrRegBancos = ContaItemExistente("PesBanco", "Pes_pcb", dicionarioCampos["Cod_pes"], "");
                                bool possuiContaAtual = PossuiItem("PesBanco", "Pes_pcb", dicionarioCampos["Cod_pes"], "AND Banco_pcb = " + LiteralSql(dicionarioCampos[InfoRegra.CodBanco]) + " AND Agencia_pcb = " + LiteralSql(dicionarioCampos[InfoRegra.AgenciaBanco]) + " AND Conta_pcb = " + LiteralSql(dicionarioCampos["Conta_pcb"]));

                                // A different default account is cleared before choosing whether
                                // to insert or update.
                                if (PossuiItem("PesBanco", "Pes_pcb", dicionarioCampos["Cod_pes"], "AND Padrao_pcb = 1 AND NOT (Banco_pcb = " + LiteralSql(dicionarioCampos[InfoRegra.CodBanco]) + " AND Agencia_pcb = " + LiteralSql(dicionarioCampos[InfoRegra.AgenciaBanco]) + " AND Conta_pcb = " + LiteralSql(dicionarioCampos["Conta_pcb"]) + ")"))
                                {
                                    LimpaPadraoContas(dicionarioCampos["Cod_pes"]);
                                }

                                // With no accounts, or several accounts and none matching, a new
                                // account is inserted. The else-if covers exactly one account, or
                                // a matching one; the non-short-circuit | evaluates both sides.
                                if (nrRegBancos == 0 || nrRegBancos > 1 && !possuiContaAtual)
                                {
                                    ConfiguracaoDeParaHcm.ConfigurePesBancoDep(DeParaInsInt, false);
                                }
                                else if (nrRegBancos == 1 | possuiContaAtual)
                                {
                                    ConfiguracaoDeParaHcm.ConfigurePesBancoDep(DeParaFunc, possuiContaAtual);
                                }
                            }

                            if (dicionarioCampos.ContainsKey(InfoRegra.TipoChavePix) && !string.IsNullOrWhiteSpace(dicionarioCampos[InfoRegra.TipoChavePix]) && dicionarioCampos[InfoRegra.TipoChavePix] != "0" && dicionarioCampos[InfoRegra.TipoChavePix] != "5" &&
                                dicionarioCampos.ContainsKey(InfoRegra.ChavePix))
                            {
                                ConfiguracaoDeParaHcm.ConfigureChavePix(PossuiItem("PessoaChavePix", "CodPes_pespix", dicionarioCampos["Cod_pes"], "AND TipoChave_pespix = " + LiteralSql(dicionarioCampos[InfoRegra.TipoChavePix])) ? DeParaFunc : DeParaInsInt);
                            }
                        }

                        // Any error appended since line 101 drops the item before the final
                        // scripts run.
                        if (qdeCharMsg != msgErro.Count())
                        {
                            AddLog(msgErro, true);
                            ListaChavesApagar.Add(element.Key);
                            continue;
                        }

                        // The second argument tells the scripts that the company-history path has
                        // already executed them once.
                        DeParaFunc.ExecutarScriptAlteracao(dicionarioCampos, UpdFoiProcessado);
                        DeParaInsInt.ExecutarScriptInsert(dicionarioCampos, UpdFoiProcessado);
                        UpdFoiProcessado = false;

                    }
                    catch (ArgumentException ex)
                    {
                        AddLog(ex.Message, true);
                        ListaChavesApagar.Add(element.Key);
                    }
                    catch (Exception ex)
                    {
                        var msg = string.Format("Não foi possível processar as informações do dependente {3} do registro de empresa = {0}, tipo = {1}, código = {2} no HCM",
                            element.Key.NumEmp, GetDescricaoTipoPessoa(element.Key.TipCol), element.Key.NumCad, element.Key.NumDep);
                        msg += "\r\n\tErro: " + ex.Message + " - " + ex.Source;
                        if (ex.InnerException != null)
                        {
                            msg += "\r\n\tInnerException: " + ex.InnerException.Message;
                        }
                        AddLog(msg, true);
                        ListaChavesApagar.Add(element.Key);
                    }
                }
            }

            foreach (var element in ListaChavesApagar)
            {
                ListaItens.Remove(element);
            }
        }

        /// <summary>
        /// Converte o valor em literal SQL, escapando aspas simples
        /// </summary>
        private static string LiteralSql(string valor)
        {
            // A null value becomes the unquoted NULL keyword. Doubling quotes keeps values such as
            // O'Neil from ending the literal, for example 'O''Neil'.
            return valor == null ? "NULL" : "'" + valor.Replace("'", "''") + "'";
        }
    }
}
