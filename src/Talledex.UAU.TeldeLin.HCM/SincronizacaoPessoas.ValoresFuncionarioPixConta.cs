/*
 * Fills an employee's HCM field dictionary with calculated values: fixed defaults, bank account
 * and PIX data, and normalized codes for marital status, sex, CPF, nationality, birth city and
 * postal code. IncluaValoresCalculadosFunc drives the flow. It first adds defaults, then calls
 * TrataInformacoesConta and TrataInformacoesPIX with the same key map, then rewrites single fields
 * in place. The account and PIX handlers each either stamp control fields for a single record, or,
 * when the single-record key is absent but DataAlteracao fields exist, keep the fields of the most
 * recently changed entries and renumber them from 0. The dictionary is mutated in place by every
 * step, and city lookups are memoized in cidadesCache.
 */
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
namespace Talledex.UAU.TeldeLin.HCM
{
	internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas, ISincronizadorHCM
	{
		/// <summary>
		/// Order matters here. Defaults are added with Add, so the dictionary must not already hold
		/// those keys. Account handling runs before PIX handling because it removes only account
		/// keys and leaves PIX keys for the next step.
		/// </summary>
		private void IncluaValoresCalculadosFunc(IDictionary<string, string> value)
		{
			AdicionaValoresPadraoFuncionario(value, false);
			// The employee key map is passed to the account and PIX handlers as PessoaComumHcmInfo
			// and supplies every HCM field name read below.
			DicionarioDePara.PessoaFuncHcmInfo phcm = new DicionarioDePara.PessoaFuncHcmInfo(true);
			TrataInformacoesConta(value, phcm);
			TrataInformacoesPIX(value, phcm);
			// Marital-status codes are remapped in place: 3 becomes 5, 5 and 9 become 6, 7 becomes
			// 6 with UniaoEstavel_pf set to 0, and 6 becomes 0; other values are left as is. Each
			// value matches one case only, so a rewritten value is never mapped twice.
			if (value.ContainsKey(phcm.EstadoCivil))
			{
				switch (value[phcm.EstadoCivil])
				{
					case "3":
						value[phcm.EstadoCivil] = "5";
						break;
					case "7":
						value["UniaoEstavel_pf"] = "0";
						value[phcm.EstadoCivil] = "6";
						break;
					case "5":
					case "9":
						value[phcm.EstadoCivil] = "6";
						break;
					case "6":
						value[phcm.EstadoCivil] = "0";
						break;
				}
			}
			// Left-pads short CPF values with zeros to 11 characters; e.g. "123456789" (9 chars)
			// gets the prefix "00" and becomes "00123456789", while values of 11 or more
			// characters are left unchanged.
			if (value.ContainsKey(phcm.Cpf) && value[phcm.Cpf].Length < 11)
			{
				value[phcm.Cpf] = "00000000000".Substring(0, 11 - value[phcm.Cpf].Length) + value[phcm.Cpf];
			}
			// Sex is mapped M to 0 and F to 1; the match is case-sensitive and other values stay
			// as they are.
			if (value.ContainsKey(phcm.Sexo))
			{
				switch (value[phcm.Sexo])
				{
					case "M":
						value[phcm.Sexo] = "0";
						break;
					case "F":
						value[phcm.Sexo] = "1";
						break;
				}
			}
			// Only the first table is checked, so the nationality value is expected to be a key of
			// _ListaNacionCodnac as well, whose indexer would otherwise throw
			// KeyNotFoundException.
			if (value.ContainsKey(phcm.Nacionalidade) && this._ListapaisesCodnac.ContainsKey(value[phcm.Nacionalidade]))
			{
				if (!value.ContainsKey("CodNacao_pf"))
				{
					value.Add("CodNacao_pf", string.Empty);
				}
				if (!value.ContainsKey("Nacion_pf"))
				{
					value.Add("Nacion_pf", string.Empty);
				}
				value["CodNacao_pf"] = this._ListapaisesCodnac[value[phcm.Nacionalidade]];
				value["Nacion_pf"] = this._ListaNacionCodnac[value[phcm.Nacionalidade]];
			}
			if (value.ContainsKey(phcm.CidadeNascimento))
			{
				// Cache tuples are matched on Item2 against the birth-city value; Item3 feeds
				// Naturalid_pf, Item4 the birth state and Item1, as text, CidadeNat_pf. Single
				// throws if two cached tuples share the same Item2.
				if (cidadesCache.Exists((ValueTuple<int, string, string, string> x) => x.Item2 == value[phcm.CidadeNascimento]))
				{
					if (!value.ContainsKey("Naturalid_pf"))
					{
						value.Add("Naturalid_pf", string.Empty);
					}
					if (!value.ContainsKey("CidadeNat_pf"))
					{
						value.Add("CidadeNat_pf", string.Empty);
					}
					if (!value.ContainsKey(phcm.EstadoNascimento))
					{
						value.Add(phcm.EstadoNascimento, string.Empty);
					}
					ValueTuple<int, string, string, string> cidadeJaConhecida = cidadesCache.Single((ValueTuple<int, string, string, string> x) => x.Item2 == value[phcm.CidadeNascimento]);
					value["Naturalid_pf"] = cidadeJaConhecida.Item3;
					value[phcm.EstadoNascimento] = cidadeJaConhecida.Item4;
					value["CidadeNat_pf"] = cidadeJaConhecida.Item1.ToString();
				}
				else
				{
					// On a cache miss the three target keys are still created empty, so they stay
					// empty when ObtenhaTuplaCidade returns null; a found tuple is cached so later
					// records with the same city skip the lookup.
					if (!value.ContainsKey("Naturalid_pf"))
					{
						value.Add("Naturalid_pf", string.Empty);
					}
					if (!value.ContainsKey("CidadeNat_pf"))
					{
						value.Add("CidadeNat_pf", string.Empty);
					}
					if (!value.ContainsKey(phcm.EstadoNascimento))
					{
						value.Add(phcm.EstadoNascimento, string.Empty);
					}
					ValueTuple<int, string, string, string>? buscaCidade = ObtenhaTuplaCidade(value[phcm.CidadeNascimento]);
					if (buscaCidade != null)
					{
						cidadesCache.Add(buscaCidade.Value);
						value["Naturalid_pf"] = buscaCidade.Value.Item3;
						value[phcm.EstadoNascimento] = buscaCidade.Value.Item4;
						value["CidadeNat_pf"] = buscaCidade.Value.Item1.ToString();
					}
				}
			}
			// Pads the postal code with leading zeros to 8 characters before BuscaLogradouro uses
			// it, e.g. "7400000" becomes "07400000".
			if (value.ContainsKey(phcm.CepEnd))
			{
				if (value[phcm.CepEnd].Length < 8)
				{
					value[phcm.CepEnd] = "00000000".Substring(0, 8 - value[phcm.CepEnd].Length) + value[phcm.CepEnd];
				}
				BuscaLogradouro(value[phcm.CepEnd], phcm, value);
			}
		}
		public void TrataInformacoesPIX(IDictionary<string, string> value, DicionarioDePara.PessoaComumHcmInfo phcm, bool funcionario = true)
		{
			if (value.ContainsKey(phcm.TipoChavePix))
			{
				// These Add calls throw ArgumentException if the keys already exist, so this
				// branch can run only once per dictionary.
				value.Add("Padrao_pespix", "1");
				value.Add("DataCad_pespix", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
				value.Add("UsrCad_pespix", this.usrAtual);
				value.Add("AtInat_pespix", "0");
				// Type 3 keys shorter than 11 characters are zero-padded like CPF; ChavePix is
				// read whenever the type is 3, so it must be present then.
				if (value[phcm.TipoChavePix] == "3" && value[phcm.ChavePix].Length < 11)
				{
					value[phcm.ChavePix] = "00000000000".Substring(0, 11 - value[phcm.ChavePix].Length) + value[phcm.ChavePix];
				}
			}
			else if (value.Any((KeyValuePair<string, string> x) => x.Key.Contains("DataAlteracao")))
			{
				// Picks the DataAlteracao entry with the latest date; empty values count as
				// 1753-01-01 so they rank below later dates, and a non-empty value DateTime.Parse
				// cannot read throws FormatException.
				KeyValuePair<string, string> maiorDataAlt = value.Where((KeyValuePair<string, string> x) => x.Key.StartsWith("DataAlteracao")).OrderByDescending(delegate(KeyValuePair<string, string> x)
				{
					if (!(x.Value == ""))
					{
						return DateTime.Parse(x.Value);
					}
					return new DateTime(1753, 1, 1);
				}).First<KeyValuePair<string, string>>();
				// Collects the suffix of every DataAlteracao key holding that latest value, e.g.
				// DataAlteracao_2 gives "_2", so tied dates keep several entries.
				List<string> indicesDaMaiorDataAlt = (from x in value
				where maiorDataAlt.Value == x.Value && x.Key.StartsWith("DataAlteracao")
				select x.Key.Replace("DataAlteracao", "")).ToList<string>();
				// Selected fields are keys ending with one of those suffixes and starting with a
				// PIX prefix from ChavePIX_Valor_Tipo.
				List<string> camposPIX = (from x in value.Keys
				where (from y in indicesDaMaiorDataAlt
				where x.EndsWith(y)
				select y).Any<string>()
				select x).Where(delegate(string x)
				{
					string[] chavesValorTipoPIX = phcm.ChavePIX_Valor_Tipo;
					for (int j = 0; j < chavesValorTipoPIX.Length; j++)
					{
						if (x.StartsWith(chavesValorTipoPIX[j]))
						{
							return true;
						}
					}
					return false;
				}).ToList<string>();
				// PIX keys that are not a substring of some selected PIX field are removed; other
				// fields in the dictionary are kept.
				foreach (KeyValuePair<string, string> x2 in (from x in value
				where !camposPIX.Any((string y) => y.Contains(x.Key)) && phcm.ChavePIX_Valor_Tipo.Any((string p) => x.Key.StartsWith(p))
				select x).ToList<KeyValuePair<string, string>>())
				{
					value.Remove(x2);
				}
				// The selected fields are copied out and removed so they can be re-added under new
				// indexes.
				List<KeyValuePair<string, string>> camposPIXColecao = (from x in value
				where camposPIX.Any((string y) => y == x.Key)
				select x).ToList<KeyValuePair<string, string>>();
				foreach (KeyValuePair<string, string> kvp in camposPIXColecao)
				{
					value.Remove(kvp);
				}
				// Groups by the key minus its first underscore segment, e.g. Tipo_2 groups under
				// "2". Each group gets index i from 0, its own control fields with Padrao 0, and
				// every field re-added as prefix_i, so suffix 2 becomes _0 for the first group.
				int i = 0;
				foreach (IGrouping<string, KeyValuePair<string, string>> g in from x in camposPIXColecao
				group x by x.Key.Replace(x.Key.Split('_').First<string>() + "_", ""))
				{
					value.Add("UsrCad_pespix_" + i.ToString(), this.usrAtual);
					value.Add("AtInat_pespix_" + i.ToString(), "0");
					value.Add("Padrao_pespix_" + i.ToString(), "0");
					value.Add("DataCad_pespix_" + i.ToString(), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
					foreach (KeyValuePair<string, string> campo in from x in g
					select new KeyValuePair<string, string>(x.Key.Replace("_" + g.Key, ""), x.Value))
					{
						string valorCampo = string.Empty;
						string chave = campo.Key.Replace("_" + g.Key, string.Empty);
						// Zero-pads short key values when the group's TipoChavePix field is 3;
						// First throws if the group has no such field.
						if (campo.Key.StartsWith(phcm.ChavePix) && campo.Value.Length < 11 && g.First((KeyValuePair<string, string> x) => x.Key.StartsWith(phcm.TipoChavePix)).Value == "3")
						{
							valorCampo = "00000000000".Substring(0, 11 - campo.Value.Length) + campo.Value;
						}
						else
						{
							valorCampo = campo.Value;
						}
						value.Add(chave + "_" + i.ToString(), valorCampo);
					}
					i++;
				}
				// The default flag goes to the suffix of the Preferencial key with the greatest
				// value by string ordering, used exactly as it appears in that key; First throws
				// when no Preferencial key exists.
				string preferido = (from x in value.Where((KeyValuePair<string, string> x) => x.Key.StartsWith("Preferencial")).OrderByDescending((KeyValuePair<string, string> x) => x.Value)
				select x.Key.Replace("Preferencial_", "")).First<string>();
				value["Padrao_pespix_" + preferido] = "1";
			}
		}
		/// <summary>
		/// Mirrors TrataInformacoesPIX for bank accounts: a ContaBanco key means a single default
		/// account; otherwise suffixed account fields from the latest DataAlteracao are kept and
		/// renumbered.
		/// </summary>
		public void TrataInformacoesConta(IDictionary<string, string> value, DicionarioDePara.PessoaComumHcmInfo phcm, bool funcionario = true)
		{
			if (value.ContainsKey(phcm.ContaBanco))
			{
				value.Add("Padrao_pcb", "1");
				value.Add("DebitoAutomatico_pcb", "0");
				if (value.ContainsKey(phcm.TipoContaBanco))
				{
					// Account type codes map 1 to 0, 2 to 1, and 3 or 9 to 3; other codes stay
					// unchanged in this single-account path.
					switch (value[phcm.TipoContaBanco])
					{
						case "1":
							value[phcm.TipoContaBanco] = "0";
							break;
						case "2":
							value[phcm.TipoContaBanco] = "1";
							break;
						case "3":
						case "9":
							value[phcm.TipoContaBanco] = "3";
							break;
					}
				}
				if (value.ContainsKey(phcm.ContaBanco) && value.ContainsKey(phcm.DigitoContaBanco))
				{
					// Builds number-dash-digit, e.g. "12345" and "6" give "12345-6"; without a
					// digit key no Conta_pcb is added.
					value.Add("Conta_pcb", value[phcm.ContaBanco] + "-" + value[phcm.DigitoContaBanco]);
				}
			}
			else if (value.Any((KeyValuePair<string, string> x) => x.Key.Contains("DataAlteracao")))
			{
				KeyValuePair<string, string> maiorDataAlt = value.Where((KeyValuePair<string, string> x) => x.Key.StartsWith("DataAlteracao")).OrderByDescending(delegate(KeyValuePair<string, string> x)
				{
					if (!(x.Value == ""))
					{
						return DateTime.Parse(x.Value);
					}
					return new DateTime(1753, 1, 1);
				}).First<KeyValuePair<string, string>>();
				List<string> indicesDaMaiorDataAlt = (from x in value
				where maiorDataAlt.Value == x.Value && x.Key.StartsWith("DataAlteracao")
				select x.Key.Replace("DataAlteracao", "")).ToList<string>();
				// Same latest-date field selection as for PIX, with prefixes taken from
				// ChaveContaBanco_Valor_Agencia.
				List<string> camposConta = (from x in value.Keys
				where (from y in indicesDaMaiorDataAlt
				where x.EndsWith(y)
				select y).Any<string>()
				select x).Where(delegate(string x)
				{
					string[] chavesValorTipoPIX = phcm.ChaveContaBanco_Valor_Agencia;
					for (int j = 0; j < chavesValorTipoPIX.Length; j++)
					{
						if (x.StartsWith(chavesValorTipoPIX[j]))
						{
							return true;
						}
					}
					return false;
				}).ToList<string>();
				// Account keys that are not part of the selected record are removed here; other
				// fields, including PIX keys, are kept for TrataInformacoesPIX.
				foreach (KeyValuePair<string, string> x2 in (from x in value
				where !camposConta.Any((string y) => y.Contains(x.Key)) && phcm.ChaveContaBanco_Valor_Agencia.Any((string p) => x.Key.StartsWith(p))
				select x).ToList<KeyValuePair<string, string>>())
				{
					value.Remove(x2);
				}
				List<KeyValuePair<string, string>> camposContasColecao = (from x in value
				where camposConta.Any((string y) => y == x.Key)
				select x).ToList<KeyValuePair<string, string>>();
				foreach (KeyValuePair<string, string> kvp in camposContasColecao)
				{
					value.Remove(kvp);
				}
				int i = 0;
				foreach (IGrouping<string, KeyValuePair<string, string>> g in from x in camposContasColecao
				group x by x.Key.Replace(x.Key.Split('_').First<string>() + "_", ""))
				{
					value.Add("Padrao_pcb_" + i.ToString(), "0");
					value.Add("DebitoAutomatico_pcb_" + i.ToString(), "0");
					// Number and digit are held back instead of re-added, then joined into
					// Conta_pcb_i; a missing part stays null and string.Join renders it empty, so
					// only "12345" gives "12345-".
					string[] contaBancoDigito = new string[2];
					foreach (KeyValuePair<string, string> campo in from x in g
					select new KeyValuePair<string, string>(x.Key.Replace("_" + g.Key, ""), x.Value))
					{
						string valorCampo = string.Empty;
						string chave = campo.Key.Replace("_" + g.Key, string.Empty);
						valorCampo = string.Empty;
						// In the grouped path a TIPBAN value outside 1, 2, 3 and 9 becomes an
						// empty string, unlike the single-account mapping, which keeps it.
						if (campo.Key.StartsWith("TIPBAN"))
						{
							switch (campo.Value)
							{
								case "1":
									valorCampo = "0";
									break;
								case "2":
									valorCampo = "1";
									break;
								case "3":
								case "9":
									valorCampo = "3";
									break;
							}
						}
						else if (campo.Key.StartsWith(phcm.ContaBanco))
						{
							contaBancoDigito[0] = campo.Value;
							continue;
						}
						else if (campo.Key.StartsWith(phcm.DigitoContaBanco))
						{
							contaBancoDigito[1] = campo.Value;
							continue;
						}
						else
						{
							valorCampo = campo.Value;
						}
						value.Add(chave + "_" + i.ToString(), valorCampo);
					}
					value.Add("Conta_pcb_" + i.ToString(), string.Join("-", contaBancoDigito));
					i++;
				}
				// Default account selection works as for PIX but reads keys starting with
				// EcoPreferencial.
				string preferido = (from x in value.Where((KeyValuePair<string, string> x) => x.Key.StartsWith("EcoPreferencial")).OrderByDescending((KeyValuePair<string, string> x) => x.Value)
				select x.Key.Replace("EcoPreferencial_", "")).First<string>();
				value["Padrao_pcb_" + preferido] = "1";
			}
		}
		/// <summary>
		/// Adds fixed person, phone and document defaults plus the current user and local
		/// timestamps; each DateTime.Now call is separate, so timestamps may differ slightly. Add
		/// throws on an existing key. Dependents get extra dependent fields; otherwise
		/// Principal_tel1 is set to 0.
		/// </summary>
		private void AdicionaValoresPadraoFuncionario(IDictionary<string, string> value, bool dependente = false)
		{
			value.Add("Tipo_pes", "0");
			value.Add("Tipo_pend", "0");
			value.Add("IntExt_pes", "2");
			value.Add("UsrAlt_pes", this.usrAtual);
			value.Add("Status_pes", "1");
			value.Add("AtInat_pes", "0");
			value.Add("DataAlt_pes", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
			value.Add("CadastradoPrefeituraGyn_pes", "0");
			value.Add("HabilitadoRiscoSacado_pes", "0");
			value.Add("Tipo_tel", "7");
			value.Add("Principal_tel", "1");
			value.Add("Corresp_pf", "2");
			value.Add("numdep_pf", "0");
			value.Add("UsrCad_pes", this.usrAtual);
			value.Add("Dtcad_pes", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
			value.Add("UniaoEstavel_pf", "0");
			if (dependente)
			{
				value.Add("UsrINTEGRACAO", this.usrAtual);
				value.Add("Invalido_Dep", "0");
				value.Add("PensaoAlim_Dep", "0");
				value.Add("DataAtual", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
				value.Add("Situacao_Dep", "0");
			}
			else
			{
				value.Add("Principal_tel1", "0");
			}
		}
	}
}
