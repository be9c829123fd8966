/*
 * Pushes pending HCM employee records into the UAU person tables, and normalizes dependent records
 * and SQL literals on the way. ExecutePassoSincronizacaoFunc turns each record's fields into a
 * name-to-value dictionary and makes sure it has a Cod_pes. It then probes the existing rows for
 * each section (address, natural person, phones, bank accounts, PIX keys) to decide whether that
 * section is configured on the alteration object or on the insert object. Both objects then run
 * their scripts against the same dictionary. Records that fail are logged and removed from the
 * caller's dictionary only after the loop, so the caller is left with records that succeeded or
 * were skipped.
 */
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.DicionarioDePara;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Sincronizacao.SincronizaçãoPessoas;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using UAU.IntegracaoHCMConfig.Classes;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using UAU.Dal.Interfaces;
using UAU.IntegracaoHCMConfig.HCM.SincronizacaoPessoas;
using UAU.Helpers;

namespace Talledex.UAU.TeldeLin.HCM
{
    internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
    {
        /// <summary>
        /// The input dictionary is modified in place: failed keys are removed, while keys that
        /// succeed or that GerenciarTabVinculo rejects stay in it.
        /// </summary>
        private void ExecutePassoSincronizacaoFunc(Dictionary<ChaveFuncHCM, integracoesConsultarPendenciasOutOcorrencia> ListaItens)
        {
            // Failed keys are collected here and removed after the loop, because removing entries
            // from a Dictionary while enumerating it makes the enumerator throw
            // InvalidOperationException.
            var itensARemover = new List<ChaveFuncHCM>();
            // A single instance is shared by every record and supplies the dictionary key names
            // (Nome, Cpf, CepEnd, phone and bank fields) used in the lookups below.
            var pessoaInfo = new PessoaFuncHcmInfo(true);
            foreach (var item in ListaItens)
            {
                if (item.Value.campo.Any())
                {
                    try
                    {
                        //validações de negócio
                        //Montar campos para criar registro
                        var dicionarioCampos = new Dictionary<string, string>();
                        // Each record gets two script builders for the same key. Sections
                        // configured on keyPessoa become alteration scripts, and sections
                        // configured on keyPessoaInsert become insert scripts; each section below
                        // picks one by probing the database.
                        var keyPessoa = new DeHcmParaUau("Cod_pes");
                        var keyPessoaInsert = new DeHcmParaUau("Cod_pes");
                        var retorno = string.Empty;
                        var update = true;
                        var isAlteracao = false;

                        // When GerenciarTabVinculo returns false, the record is skipped without a
                        // log and without being removed. Its out flag tells an existing link
                        // (update) apart from a person that must first be created.
                        if (!GerenciarTabVinculo(item.Value, item.Key, out update))
                        {
                            continue;
                        }
                        if (update)
                        {
                            ConfiguracaoDeParaHcm.ConfigureDadosPessoais(keyPessoa);
                            // ToDictionary throws ArgumentException if two fields share a name;
                            // the first catch block below handles that by logging the record and
                            // removing it.
                            dicionarioCampos = item.Value.campo.ToDictionary(x => x.nome, x => x.valor);
                            IncluaValoresCalculadosFunc(dicionarioCampos);
                        }
                        else
                        {
                            ConfiguracaoDeParaHcm.ConfigureDadosPessoais(keyPessoaInsert);
                            dicionarioCampos = item.Value.campo.ToDictionary(x => x.nome, x => x.valor);
                            IncluaValoresCalculadosFunc(dicionarioCampos);
                            // The person is created first, and the returned text is kept so it can
                            // be appended to the failure message if no Cod_pes is obtained
                            // afterwards.
                            retorno = keyPessoaInsert.ExecuteInclusãoPorImportacao(usrAtual, dicionarioCampos);

                            // Cod_pes is left out of the copy, so any Cod_pes that exists after
                            // the second GerenciarTabVinculo call comes from that call, now that
                            // the person exists.
                            var AuxIten = new integracoesConsultarPendenciasOutOcorrencia
                            {
                                campo = item.Value.campo.Where(x => x.nome != "Cod_pes").Select(x => x).ToList(),
                                id = item.Value.id
                            };
                            GerenciarTabVinculo(AuxIten, item.Key, out update);
                            // Only the fields the second call added, such as the new Cod_pes, are
                            // merged; values already converted by IncluaValoresCalculadosFunc are
                            // kept.
                            foreach (var campo in AuxIten.campo.Where(x => x.nome == "Cod_pes" || !item.Value.campo.Exists(y => y.nome == x.nome)))
                                dicionarioCampos[campo.nome] = campo.valor;
                        }
                        // Every later probe and script keys on Cod_pes, so a record without it is
                        // logged, with name and CPF when both are present, and then dropped.
                        if (!dicionarioCampos.ContainsKey("Cod_pes"))
                        {
                            retorno += "\r\n\t - Não foi possível obter código da pessoa";
                            if (dicionarioCampos.ContainsKey(pessoaInfo.Nome) && dicionarioCampos.ContainsKey(pessoaInfo.Cpf))
                                AddLog($"Não foi possível realizar importação da pessoa { dicionarioCampos[pessoaInfo.Nome] } do CPF { dicionarioCampos[pessoaInfo.Cpf] }\r\n\t{retorno}", true, false, false);
                            else
                                AddLog($"Não foi possível realizar importação da pessoa referente ao registro de empresa = {item.Key.NumEmp}, tipo = {GetDescricaoTipoPessoa(item.Key.TipCol)}, código = {item.Key.NumCad} no HCM \r\n\t{retorno}", true, false, false);
                            itensARemover.Add(item.Key);
                            continue;
                        }
                        // The address section is configured only when a non-blank CEP is present.
                        // It is an alteration when a PesEndereco row with Tipo_pend = 0 already
                        // exists for the person, and an insert otherwise.
                        if (dicionarioCampos.ContainsKey(pessoaInfo.CepEnd) && !string.IsNullOrWhiteSpace(dicionarioCampos[pessoaInfo.CepEnd]))
                            ConfiguracaoDeParaHcm.ConfigureEndereco(PossuiItem("PesEndereco", "CodPes_pend", dicionarioCampos["Cod_pes"], "AND Tipo_pend = 0") ? keyPessoa : keyPessoaInsert);

                        var errorLog = string.Empty;

                        if (dicionarioCampos.ContainsKey(pessoaInfo.Nome) && dicionarioCampos.ContainsKey(pessoaInfo.Cpf))
                            errorLog = $"Não foi possível realizar importação da pessoa {dicionarioCampos[pessoaInfo.Nome]} do CPF {dicionarioCampos[pessoaInfo.Cpf]}";
                        else
                            errorLog = $"Não foi possível realizar importação da pessoa de registro de empresa = {item.Key.NumEmp}, tipo = {GetDescricaoTipoPessoa(item.Key.TipCol)}, código = {item.Key.NumCad} no HCM";

                        // The length of the base message is recorded so that later checks can
                        // detect whether any error line was appended. A length that differs at the
                        // error checks means at least one validation failed.
                        int lenght = errorLog.Count();

                        // A birth state that is missing from CadastroUF only appends an error, so
                        // the record is rejected at the next error check rather than immediately.
                        if (dicionarioCampos.ContainsKey(pessoaInfo.EstadoNascimento) && !PossuiItem("CadastroUF", "Desc_uf", dicionarioCampos[pessoaInfo.EstadoNascimento], ""))
                            errorLog += "\r\n\t - Não foi possível encontrar UF de nascimento no UAU.";

                        // Unlike the address, the natural-person section is always configured,
                        // choosing alteration when a PesFis row exists for Cod_pes.
                        ConfiguracaoDeParaHcm.ConfigurePessoaFisica(PossuiItem("PesFis", "Cod_pf", dicionarioCampos["Cod_pes"], "") ? keyPessoa : keyPessoaInsert);

                        if (dicionarioCampos.ContainsKey(pessoaInfo.NumeroTelefone) && !string.IsNullOrWhiteSpace(dicionarioCampos[pessoaInfo.NumeroTelefone])) {
                             // Counts phone rows that either have the same Principal_tel flag or
                             // the same DDD and number. Exactly one match is updated in place.
                             // With zero or several matches, the default phones are cleared and
                             // the number is matched by DDD and number alone. This lookup needs
                             // Principal_tel in the dictionary, and NumeroSql throws on a
                             // non-integer value.
                             if (ContaItemExistente("PesTel", "Pes_tel", dicionarioCampos["Cod_pes"], $"AND (Principal_tel = {NumeroSql(dicionarioCampos["Principal_tel"])} OR (ddd_tel = '{TextoSql(dicionarioCampos[pessoaInfo.DDDTelefone])}' AND fone_tel = '{TextoSql(dicionarioCampos[pessoaInfo.NumeroTelefone])}'))") == 1)
                            {
                                // The single matching row is updated with false when it carries
                                // the same Principal_tel value, and with true when it matched only
                                // on DDD and number.
                                if (PossuiItem("PesTel", "Pes_tel", dicionarioCampos["Cod_pes"], $"AND Principal_tel = {NumeroSql(dicionarioCampos["Principal_tel"])}"))
                                    ConfiguracaoDeParaHcm.ConfigureTelefonePrincipal(keyPessoa, false);
                                else
                                    ConfiguracaoDeParaHcm.ConfigureTelefonePrincipal(keyPessoa, true);
                            }
                            else
                            {
                                // Clears the default flag on the person's phones before either
                                // reusing a row with the same DDD and number (update, true) or
                                // inserting a new one (insert, false).
                                LimpaPadraoTelefone(dicionarioCampos["Cod_pes"]);
                                if (PossuiItem("PesTel", "Pes_tel", dicionarioCampos["Cod_pes"], $"AND ddd_tel = '{TextoSql(dicionarioCampos[pessoaInfo.DDDTelefone])}' AND fone_tel = '{TextoSql(dicionarioCampos[pessoaInfo.NumeroTelefone])}'"))
                                    ConfiguracaoDeParaHcm.ConfigureTelefonePrincipal(keyPessoa, true);
                                else
                                    ConfiguracaoDeParaHcm.ConfigureTelefonePrincipal(keyPessoaInsert, false);

                            }

                        }
                        else if (dicionarioCampos.ContainsKey(pessoaInfo.NumeroTelefone) && string.IsNullOrWhiteSpace(dicionarioCampos[pessoaInfo.NumeroTelefone]))
                        {
                            // A phone field that is present but blank clears the default flags.
                            // All phones are deleted only when the second phone is also blank;
                            // this reads NumeroTelefone2, which must then be present in the
                            // dictionary.
                            LimpaPadraoTelefone(dicionarioCampos["Cod_pes"]);

                            // This branch is not reached when the phone key is absent altogether;
                            // in that case the existing phones are left untouched.
                            if (string.IsNullOrWhiteSpace(dicionarioCampos[pessoaInfo.NumeroTelefone2]))
                                DeleteTelefone(dicionarioCampos["Cod_pes"]);
                        }
                        // int.Parse throws FormatException on a non-numeric NumEmp, and the
                        // generic catch block handles that. Companies flagged true in EmpresasHist
                        // take the multi-account and multi-PIX path; all others take the
                        // single-account path.
                        if (EmpresasHist.ContainsKey(int.Parse(item.Key.NumEmp)) && EmpresasHist[int.Parse(item.Key.NumEmp)])
                        {
                            // In this path, errors found so far stop the record before any script
                            // runs. The bank check below can still add errors after the scripts
                            // run here, and those errors are caught by the later error check.
                            if (lenght != errorLog.Count())
                            {
                                AddLog(errorLog, true, false, false);
                                itensARemover.Add(item.Key);
                                continue;
                            }
                            // Insert runs before alteration here, and isAlteracao is then set to
                            // true so that the common script calls further down receive true for
                            // this path.
                            keyPessoaInsert.ExecutarScriptInsert(dicionarioCampos, false);
                            keyPessoa.ExecutarScriptAlteracao(dicionarioCampos, false);
                            isAlteracao = true;

                            // Account fields are numbered by suffix. For example, Conta_pcb_1 and
                            // Conta_pcb_2 describe two accounts, whose bank and agency fields use
                            // the same suffix.
                            var KeysBanco = dicionarioCampos.Keys.Where(kb => kb.StartsWith("Conta_pcb_"));
                            if (KeysBanco.Any())
                            {
                                LimpaPadraoContas(dicionarioCampos["Cod_pes"]);

                                // Splitting on '_' takes the third segment as the account index:
                                // "Conta_pcb_2" gives "2". A key with no third segment throws
                                // IndexOutOfRangeException, which the generic catch block handles.
                                var groupedCampoBanco = KeysBanco.GroupBy(kb => kb.Split('_')[2]);
                                bool atualizaBanco = false;
                                bool atualizaBancoHist = false;

                                // The flags make ConfigurePesBanco run at most once per builder,
                                // on both builders, however many valid accounts there are. An
                                // account counts as valid only when both its account number and
                                // its bank code are non-blank and not "0".
                                foreach (var detailGroup in groupedCampoBanco)
                                {
                                    string propConta = $"Conta_pcb_{detailGroup.Key}";
                                    string propCodBanco = $"{pessoaInfo.CodBanco}_{detailGroup.Key}";
                                    string propCodAgencia = $"{pessoaInfo.AgenciaBanco}_{detailGroup.Key}";


                                    if (dicionarioCampos.ContainsKey(propConta) && !string.IsNullOrWhiteSpace(dicionarioCampos[propConta]) && dicionarioCampos[propConta] != "0" &&
                                        dicionarioCampos.ContainsKey(propCodBanco) && !string.IsNullOrWhiteSpace(dicionarioCampos[propCodBanco]) && dicionarioCampos[propCodBanco] != "0")
                                    {
                                        if (!PossuiItem("Bancos", "Numero_banco", dicionarioCampos[propCodBanco], ""))
                                            errorLog += $"\r\n\t - Não foi possível encontrar banco { dicionarioCampos[propCodBanco] } do HCM na base UAU.";

                                        if (!atualizaBanco)
                                        {
                                            ConfiguracaoDeParaHcm.ConfigurePesBanco(keyPessoa, true);
                                            atualizaBanco = true;
                                        }

                                        if (!atualizaBancoHist)
                                        {
                                            ConfiguracaoDeParaHcm.ConfigurePesBanco(keyPessoaInsert, true);
                                            atualizaBancoHist = true;
                                        }
                                    }
                                }
                            }

                            // PIX keys follow the same numbered pattern. The person's existing PIX
                            // items are made inactive first, and then both builders are configured
                            // once if at least one numbered key is valid.
                            var keysPix = dicionarioCampos.Keys.Where(kb => kb.StartsWith("CHVPIX_"));
                            if (keysPix.Any())
                            {
                                InativeItensPix(dicionarioCampos["Cod_pes"]);
                                // Here the index is the second segment: "CHVPIX_3" gives "3",
                                // which is then paired with the matching TipoChavePix field.
                                var groupedCamposPix = keysPix.GroupBy(kb => kb.Split('_')[1]);

                                bool adicionarCampoPix = false;
                                bool adicionarCampoPixHist = false;

                                foreach (var detailGroup in groupedCamposPix)
                                {
                                    string propTipoChave = $"{pessoaInfo.TipoChavePix}_{detailGroup.Key}";
                                    string propChave = $"CHVPIX_{detailGroup.Key}";

                                    // Key types "0" and "5" are treated as no PIX key, just as in
                                    // the single-key path.
                                    if (dicionarioCampos.ContainsKey(propTipoChave) && !string.IsNullOrWhiteSpace(dicionarioCampos[propTipoChave]) && dicionarioCampos[propTipoChave] != "0" && dicionarioCampos[propTipoChave] != "5" &&
                                        dicionarioCampos.ContainsKey(propChave))
                                    {
                                        if (!adicionarCampoPix)
                                        {
                                            ConfiguracaoDeParaHcm.ConfigureChavePix(keyPessoa);
                                            adicionarCampoPix = true;
                                        }

                                        if (!adicionarCampoPixHist)
                                        {
                                            ConfiguracaoDeParaHcm.ConfigureChavePix(keyPessoaInsert);
                                            adicionarCampoPixHist = true;
                                        }
                                    }

                                }
                            }

                        }
                        else
                        {
                            // The single-account path runs only when both the account number and
                            // the bank code are non-blank and not "0". It still checks that the
                            // bank exists in Bancos.
                            if (dicionarioCampos.ContainsKey(pessoaInfo.ContaBanco) && !string.IsNullOrWhiteSpace(dicionarioCampos[pessoaInfo.ContaBanco]) && dicionarioCampos[pessoaInfo.ContaBanco] != "0" &&
                                dicionarioCampos.ContainsKey(pessoaInfo.CodBanco) && !string.IsNullOrWhiteSpace(dicionarioCampos[pessoaInfo.CodBanco]) && dicionarioCampos[pessoaInfo.CodBanco] != "0")
                            {
                                if (!PossuiItem("Bancos", "Numero_banco", dicionarioCampos[pessoaInfo.CodBanco], ""))
                                    errorLog += $"\r\n\t - Não foi possível encontrar banco { dicionarioCampos[pessoaInfo.CodBanco] } do HCM na base UAU.";
                                // This counts all of the person's PesBanco rows, ignoring which
                                // bank they belong to.
                                int qtdItens = ContaItemExistente("PesBanco", "Pes_pcb", dicionarioCampos["Cod_pes"],"");
                                // True when a row with exactly the same bank, agency and account
                                // already exists. The account number is read from the literal key
                                // Conta_pcb.
                                bool atualizaRegistro = PossuiItem("PesBanco", "Pes_pcb", dicionarioCampos["Cod_pes"], $"AND Banco_pcb = {NumeroSql(dicionarioCampos[pessoaInfo.CodBanco])} AND Agencia_pcb = '{TextoSql(dicionarioCampos[pessoaInfo.AgenciaBanco])}' AND Conta_pcb = '{TextoSql(dicionarioCampos["Conta_pcb"])}'");
                                
                                // Another account is currently the default, so the default flags
                                // are cleared before this account is written.
                                if (PossuiItem("PesBanco", "Pes_pcb", dicionarioCampos["Cod_pes"], $"AND Padrao_pcb = 1 AND NOT (Banco_pcb = {NumeroSql(dicionarioCampos[pessoaInfo.CodBanco])} AND Agencia_pcb = '{TextoSql(dicionarioCampos[pessoaInfo.AgenciaBanco])}' AND Conta_pcb = '{TextoSql(dicionarioCampos["Conta_pcb"])}')"))
                                    LimpaPadraoContas(dicionarioCampos["Cod_pes"]);

                                // Trace of the choice: 0 rows gives an insert; 3 rows with no
                                // exact match also gives an insert. 1 row gives an alteration,
                                // passing whether it matched exactly; 3 rows with an exact match
                                // gives an alteration with true.
                                if (qtdItens == 0 || (qtdItens > 1 && !atualizaRegistro))
                                    ConfiguracaoDeParaHcm.ConfigurePesBanco(keyPessoaInsert, false);
                                else if (qtdItens == 1 || atualizaRegistro)
                                    ConfiguracaoDeParaHcm.ConfigurePesBanco(keyPessoa, atualizaRegistro);

                            }

                            // A valid PIX key type is an alteration when the person already has a
                            // key of that type in PessoaChavePix, and an insert otherwise.
                            if (dicionarioCampos.ContainsKey(pessoaInfo.TipoChavePix) && !string.IsNullOrWhiteSpace(dicionarioCampos[pessoaInfo.TipoChavePix]) && dicionarioCampos[pessoaInfo.TipoChavePix] != "0" && dicionarioCampos[pessoaInfo.TipoChavePix] != "5" &&
                                dicionarioCampos.ContainsKey(pessoaInfo.ChavePix))
                                ConfiguracaoDeParaHcm.ConfigureChavePix(PossuiItem("PessoaChavePix", "CodPes_pespix", dicionarioCampos["Cod_pes"], $"AND TipoChave_pespix = {NumeroSql(dicionarioCampos[pessoaInfo.TipoChavePix])}") ? keyPessoa : keyPessoaInsert);
                        }

                        // This is the final validation gate for both paths. Any appended line,
                        // such as a missing UF or bank, logs the whole message, drops the record
                        // and skips the scripts.
                        if (lenght != errorLog.Count())
                        {
                            AddLog(errorLog, true, false, false);
                            itensARemover.Add(item.Key);
                            continue;
                        }

                        // Alteration runs before insert here. isAlteracao is true only when the
                        // EmpresasHist path has already run both scripts for this record.
                        keyPessoa.ExecutarScriptAlteracao(dicionarioCampos, isAlteracao);
                        keyPessoaInsert.ExecutarScriptInsert(dicionarioCampos, isAlteracao);
                        isAlteracao = false;

                        //Tratamento do segundo telefone
                        if (dicionarioCampos.ContainsKey(pessoaInfo.NumeroTelefone2) && !string.IsNullOrWhiteSpace(dicionarioCampos[pessoaInfo.NumeroTelefone2]) &&
                            (dicionarioCampos[pessoaInfo.NumeroTelefone2] != dicionarioCampos[pessoaInfo.NumeroTelefone] || dicionarioCampos[pessoaInfo.DDDTelefone] != dicionarioCampos[pessoaInfo.DDDTelefone2]))
                        {
                            // The second phone is handled only when it differs from the first in
                            // number or DDD. It is matched on the Principal_tel1 flag, which must
                            // be present in the dictionary.
                            var qtdItens = ContaItemExistente("PesTel", "Pes_tel", dicionarioCampos["Cod_pes"], $"AND Principal_tel = {NumeroSql(dicionarioCampos["Principal_tel1"])}");
                            bool atualizaRegistro = PossuiItem("PesTel", "Pes_tel", dicionarioCampos["Cod_pes"], $"AND Principal_tel = {NumeroSql(dicionarioCampos["Principal_tel1"])} AND ddd_tel = '{TextoSql(dicionarioCampos[pessoaInfo.DDDTelefone2])}' AND fone_tel = '{TextoSql(dicionarioCampos[pessoaInfo.NumeroTelefone2])}'");

                            // One row with the Principal_tel1 flag gives an alteration with false.
                            // Otherwise, an exact DDD and number match gives an alteration with
                            // true, and anything else is inserted.
                            if (qtdItens == 1)
                                ConfiguracaoDeParaHcm.ConfigureTelefone2(keyPessoa, false);
                            else if (atualizaRegistro)
                                ConfiguracaoDeParaHcm.ConfigureTelefone2(keyPessoa, atualizaRegistro);
                            else
                                ConfiguracaoDeParaHcm.ConfigureTelefone2(keyPessoaInsert, false);
                            // Both scripts are run again, so that the second phone section
                            // configured just above is written after the main scripts.
                            keyPessoaInsert.ExecutarScriptInsert(dicionarioCampos, false);
                            keyPessoa.ExecutarScriptAlteracao(dicionarioCampos, false);
                        }
                    }
                    catch (ArgumentException ex)
                    {
                        // ArgumentException also covers ArgumentNullException and
                        // ArgumentOutOfRangeException, for example duplicate field names or a CEP
                        // longer than eight digits. Only the exception message is logged.
                        AddLog($"Não foi possível processar as informações do registro de empresa = {item.Key.NumEmp}, tipo = {GetDescricaoTipoPessoa(item.Key.TipCol)}, código = {item.Key.NumCad} no HCM\r\n\t{ex.Message}", true, false, false);
                        itensARemover.Add(item.Key);
                    }
                    catch (Exception ex)
                    {
                        // Any other failure, such as a missing dictionary key, a bad number or a
                        // database error, is logged with its source and the inner exception
                        // message, and the record is dropped.
                        var errorMessage = $"Não foi possível processar as informações do registro de empresa = {item.Key.NumEmp}, tipo = {GetDescricaoTipoPessoa(item.Key.TipCol)}, código = {item.Key.NumCad} no HCM";

                        errorMessage += $"\r\n\tErro: {ex.Message} - {ex.Source}";

                        if (ex.InnerException != null)
                            errorMessage += $"\r\n\tInnerException: {ex.InnerException.Message}";

                        AddLog(errorMessage, true, false, false);
                        itensARemover.Add(item.Key);
                    }
                }
            }

            // Removal happens only now that enumeration of ListaItens has finished.
            foreach (var item in itensARemover)
                ListaItens.Remove(item);
        }

        /// <summary>
        /// Normalizes a dependent's fields in place to UAU codes: defaults, account and PIX fields,
        /// disability, CPF, marital status, sex, nationality, birthplace and address.
        /// </summary>
        private void IncluaValoresCalculadosDep(IDictionary<string, string> value)
        {
            AdicionaValoresPadraoFuncionario(value, true);
            var pessoaDepInfo = new PessoaDepHcmInfo(true);

            TrataInformacoesConta(value, pessoaDepInfo, false);
            TrataInformacoesPIX(value, pessoaDepInfo, false);

            // Any disability date other than "31/12/1900" marks the dependent as disabled. An
            // empty string also counts, because it differs from that date.
            if (value.ContainsKey(pessoaDepInfo.DataInvalidez) && value[pessoaDepInfo.DataInvalidez] != "31/12/1900")
                value["Invalido_Dep"] = "1";

            // A short CPF is left-padded with zeros to 11 digits: "123456789" (9 chars) becomes
            // "00" + "123456789" = "00123456789". A CPF of 11 or more characters is kept as is.
            if (value.ContainsKey(pessoaDepInfo.Cpf) && value[pessoaDepInfo.Cpf].Length < 11)
                value[pessoaDepInfo.Cpf] = "00000000000".Substring(0, 11 - value[pessoaDepInfo.Cpf].Length) + value[pessoaDepInfo.Cpf];

            #region Estado civil
            if (value.ContainsKey(pessoaDepInfo.EstadoCivil))
            {
                // HCM marital status codes are remapped. "3" is kept; "7" becomes "6" and sets
                // UniaoEstavel_pf to "0"; "5" and "9" become "6"; "6" becomes "0". Any other code
                // passes through unchanged.
                switch (value[pessoaDepInfo.EstadoCivil])
                {
                    case "3": //Divorciado
                        break;
                    case "7": //União Estável
                        value["UniaoEstavel_pf"] = "0";
                        value[pessoaDepInfo.EstadoCivil] = "6";
                        break;
                    case "5": //Separado 
                    case "9": //Outros
                        value[pessoaDepInfo.EstadoCivil] = "6";
                        break;
                    case "6": //Viúvo
                        value[pessoaDepInfo.EstadoCivil] = "0";
                        break;
                }
            }
            #endregion

            #region Sexo

            // "M" becomes "0" and "F" becomes "1". Any other value, including lowercase letters,
            // is left as it is.
            if (value.ContainsKey(pessoaDepInfo.Sexo))
            {
                switch (value[pessoaDepInfo.Sexo])
                {
                    case "M":
                        value[pessoaDepInfo.Sexo] = "0";
                        break;
                    case "F":
                        value[pessoaDepInfo.Sexo] = "1";
                        break;
                }
            }
            #endregion

            #region Nacionalidade
            // Both the nation code and the nationality text are looked up by the same
            // birth-country key. The second lookup throws KeyNotFoundException if
            // _ListaNacionCodnac lacks a key that _ListapaisesCodnac has.
            if (value.ContainsKey(pessoaDepInfo.PaisNascimento) &&
                _ListapaisesCodnac.ContainsKey(value[pessoaDepInfo.PaisNascimento]))
            {
                if (!value.ContainsKey("CodNacao_pf"))
                    value.Add("CodNacao_pf", string.Empty);
                if (!value.ContainsKey("Nacion_pf"))
                    value.Add("Nacion_pf", string.Empty);

                value["CodNacao_pf"] = _ListapaisesCodnac[value[pessoaDepInfo.PaisNascimento]];
                value["Nacion_pf"] = _ListaNacionCodnac[value[pessoaDepInfo.PaisNascimento]];
            }
            #endregion

            #region Naturalidade
            if (value.ContainsKey(pessoaDepInfo.CidadeNascimento))
            {
                // cidadesCache holds city tuples matched on Item2. Item1 gives CidadeNat_pf, Item3
                // gives Naturalid_pf and Item4 gives the birth state. Single throws
                // InvalidOperationException if two cached tuples share the same Item2.
                if (cidadesCache.Exists(x => x.Item2 == value[pessoaDepInfo.CidadeNascimento]))
                {
                    if (!value.ContainsKey("Naturalid_pf"))
                        value.Add("Naturalid_pf", string.Empty);
                    if (!value.ContainsKey("CidadeNat_pf"))
                        value.Add("CidadeNat_pf", string.Empty);
                    if (!value.ContainsKey(pessoaDepInfo.EstadoNascimento))
                        value.Add(pessoaDepInfo.EstadoNascimento, string.Empty);
                    var cidadeNasc1 = cidadesCache.Single(x => x.Item2 == value[pessoaDepInfo.CidadeNascimento]);
                    value["Naturalid_pf"] = cidadeNasc1.Item3;
                    value[pessoaDepInfo.EstadoNascimento] = cidadeNasc1.Item4;
                    value["CidadeNat_pf"] = cidadeNasc1.Item1.ToString();
                }
                else
                {
                    if (!value.ContainsKey("Naturalid_pf"))
                        value.Add("Naturalid_pf", string.Empty);
                    if (!value.ContainsKey("CidadeNat_pf"))
                        value.Add("CidadeNat_pf", string.Empty);
                    if (!value.ContainsKey(pessoaDepInfo.EstadoNascimento))
                        value.Add(pessoaDepInfo.EstadoNascimento, string.Empty);

                    // On a cache miss the city is fetched. If nothing is found, the three target
                    // fields remain at their previous values, or at empty strings when they were
                    // just added.
                    var cidadeNat = ObtenhaTuplaCidade(value[pessoaDepInfo.CidadeNascimento]);
                    if (cidadeNat != null)
                    {
                        // Adding the fetched tuple to the cache lets later records with the same
                        // city take the cache branch above.
                        cidadesCache.Add(cidadeNat.Value);
                        value["Naturalid_pf"] = cidadeNat.Value.Item3;
                        value[pessoaDepInfo.EstadoNascimento] = cidadeNat.Value.Item4;
                        value["CidadeNat_pf"] = cidadeNat.Value.Item1.ToString();
                    }
                }
            }
            #endregion

            #region Endereco
            if (value.ContainsKey(pessoaDepInfo.Cep))
            {
                // The CEP is left-padded to 8 digits: "1310100" (7 chars) becomes "01310100". A
                // CEP longer than 8 characters makes Substring throw ArgumentOutOfRangeException.
                value[pessoaDepInfo.Cep] = "00000000".Substring(0, 8 - value[pessoaDepInfo.Cep].Length) + value[pessoaDepInfo.Cep];
                BuscaLogradouro(value[pessoaDepInfo.Cep], pessoaDepInfo, value);
            }
            #endregion
        }

        /// <summary>
        /// Doubles single quotes so the value can sit inside a quoted SQL string literal: "D'Ávila"
        /// becomes "D''Ávila". A null value returns null.
        /// </summary>
        private static string TextoSql(string valor)
        {
            return valor?.Replace("'", "''");
        }

        /// <summary>
        /// Reparses the value as a 64-bit integer and formats it invariantly, so only an integer
        /// literal is placed in the SQL text: " +42 " becomes "42". Non-numeric text throws
        /// FormatException, null throws ArgumentNullException and an out-of-range value throws
        /// OverflowException.
        /// </summary>
        private static string NumeroSql(string valor)
        {
            return long.Parse(valor, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);
        }
    }
}
