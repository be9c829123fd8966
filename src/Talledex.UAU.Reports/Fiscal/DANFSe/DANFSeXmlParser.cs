/*
 * Turns a national NFS-e XML into the flat string model that the DANFSe layout prints. Parse walks
 * from the root's infNFSe child to the DPS, emitter, taker, intermediary, service and value
 * sections through null-tolerant lookups, so a missing section simply yields empty strings. Codes
 * become descriptions, amounts and rates are formatted pt-BR with two decimals, and documents,
 * postal codes and dates are reformatted. A reflection pass then replaces every blank writable
 * string property with "-". That same pass runs on each early exit, so malformed or empty XML
 * still returns a model instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using Talledex.UAU.Reports.Fiscal.DANFSe.Models;

namespace Talledex.UAU.Reports.Fiscal.DANFSe
{
    /// <summary>
    /// Interpreta o XML aninhado da NFS-e Nacional e
    /// extrai os dados para o <see cref="DANFSeModelReport"/> usado pela DANFSe.
    /// </summary>
    public static class DANFSeXmlParser
    {
        /// <summary>
        /// Used only for output, giving comma decimals and dot grouping; parsing uses the invariant
        /// culture, with dot decimals.
        /// </summary>
        private static readonly CultureInfo PtBr = new CultureInfo("pt-BR");

        #region API pública

        public static DANFSeModelReport Parse(string xml)
        {
            // The model is created first so every exit path returns the same kind of object,
            // filled with dashes.
            var m = new DANFSeModelReport();

            if (string.IsNullOrWhiteSpace(xml))
            {
                PreencherVaziosComTraco(m);
                return m;
            }

            XDocument doc;
            try
            {
                // Any parse failure is swallowed by the catch below, and the caller gets an
                // all-dash model instead of an exception.
                doc = XDocument.Parse(xml);
            }
            catch
            {
                PreencherVaziosComTraco(m);
                return m;
            }

            // infNFSe must be a direct child of the root; matching is by local name, so namespace
            // prefixes do not matter.
            var infNFSe = El(doc.Root, "infNFSe");
            if (infNFSe == null)
            {
                PreencherVaziosComTraco(m);
                return m;
            }

            // El returns null for a null parent, so chained lookups such as DPS then infDPS need
            // no checks, and V on a null element gives an empty string.
            var emit = El(infNFSe, "emit");
            var infDPS = El(El(infNFSe, "DPS"), "infDPS");
            var prest = El(infDPS, "prest");
            var toma = El(infDPS, "toma");
            var interm = El(infDPS, "interm");
            var serv = El(infDPS, "serv");
            // The infNFSe block is read for base, rate, ISSQN, total withheld and net values; the
            // infDPS block is read for the service amount, discounts, deductions and the trib
            // subtree.
            var valoresNFSe = El(infNFSe, "valores");
            var valoresDPS = El(infDPS, "valores");

            // ---------- Cabeçalho ----------
            m.MunicipioEmitente = V(infNFSe, "xLocEmi");

            var tpAmb = V(infDPS, "tpAmb");
            // True only for the exact code "2"; any other or missing value gives false.
            m.Homologacao = tpAmb == "2";
            m.AmbienteCabecalho = MontarAmbienteCabecalho(V(infNFSe, "ambGer"), tpAmb);

            // ---------- Caixa ID ----------
            m.ChaveAcesso = LimparChave(Attr(infNFSe, "Id"));
            m.NumeroNFSe = V(infNFSe, "nNFSe");
            // Dates are shown as day/month/year, with time for the DataHora fields; text that does
            // not parse is kept as read.
            m.CompetenciaNFSe = Data(V(infDPS, "dCompet"));
            m.DataHoraEmissaoNFSe = DataHora(V(infNFSe, "dhProc"));

            m.NumeroDPS = V(infDPS, "nDPS");
            m.SerieDPS = V(infDPS, "serie");
            m.DataHoraEmissaoDPS = DataHora(V(infDPS, "dhEmi"));

            // finNFSe is read from the DPS IBSCBS group; when it is absent, the description falls
            // back to "NFS-e Normal".
            m.Finalidade = DescrFinalidade(V(El(infDPS, "IBSCBS"), "finNFSe"));
            m.EmitenteTipo = DescrTpEmit(V(infDPS, "tpEmit"));

            // ---------- Emitente ----------
            var emitEndNac = El(emit, "enderNac") ?? El(emit, "endExt");
            // ufEmit comes from the emitter address and is reused for the place of service, ISSQN
            // incidence and IBS incidence UF.
            var ufEmit = V(emitEndNac, "UF");
            

            m.PrestCpfCnpjNif = DocFiscal(emit);
            m.PrestInscricaoMunicipal = V(prest, "IM");
            m.PrestTelefone = V(emit, "fone");
            // Names and addresses are cut to 77 characters plus "..." so the layout field holds
            // them.
            m.PrestNome = Trunc(V(emit, "xNome"), 77);
            m.PrestEmail = V(emit, "email");
            m.PrestEndereco = Trunc(Endereco(emitEndNac), 77);
            // Depends on MunicipioEmitente being assigned above; for example, a city and "PR" give
            // "<city> / PR".
            m.PrestMunicipio = Concat(m.MunicipioEmitente, V(emitEndNac, "UF"));
            // Combines the municipality code with the formatted CEP; for example, cMun 1234567 and
            // CEP 80000000 give "1234567 / 80000-000".
            m.PrestCEP = Concat(V(emitEndNac, "cMun"), Cep(V(emitEndNac, "CEP")));

            var regTrib = El(prest, "regTrib");
            m.PrestSimplesNacional = Trunc(DescrOpSimples(V(regTrib, "opSimpNac")),37); // para nao estourar na impressao
            m.PrestRegimeApuracaoSN = Trunc(DescrRegimeApuracao(V(regTrib, "regApTribSN")),77);

            // ---------- Tomador ----------
            m.TomadorIdentificado = toma != null;
            // Taker fields are assigned only when toma exists; otherwise they are left unassigned
            // here and handled by the final dash pass.
            if (m.TomadorIdentificado)
            {
                // Street parts are read from end itself, while city, UF and codes come from its
                // endNac or endExt child.
                var tomaEnd = El(toma, "end");
                var tomaEndNac = El(tomaEnd, "endNac") ?? El(tomaEnd, "endExt");
                m.TomaCpfCnpjNif = DocFiscal(toma);
                m.TomaInscricaoMunicipal = V(toma, "IM");
                m.TomaTelefone = V(toma, "fone");
                m.TomaNome = Trunc(V(toma, "xNome"), 77);
                m.TomaEmail = V(toma, "email");
                m.TomaEndereco = Trunc(Endereco(tomaEnd), 77);
                m.TomaMunicipio = Concat(V(tomaEndNac, "xCidade"), V(tomaEndNac, "UF"));
                m.TomaCodMun = V(tomaEndNac, "cMun");
                m.TomaCEP = Concat(V(tomaEndNac, "cMun"), Cep(V(tomaEndNac, "CEP")));
            }

            // ---------- Destinatário ----------
            var dest = El(infDPS, "dest");
            m.DestinatarioIdentificado = dest != null;
            if (m.DestinatarioIdentificado)
            {
                var destEnd = El(dest, "end");
                var destEndNac = El(destEnd, "endNac") ?? El(destEnd, "endExt");

                m.DestCpfCnpjNif = DocFiscal(dest);
                m.DestInscricaoMunicipal = V(dest, "IM");
                m.DestTelefone = V(dest, "fone");
                m.DestNome = Trunc(V(dest, "xNome"), 77);
                m.DestEmail = V(dest, "email");
                m.DestEndereco = Trunc(Endereco(destEnd), 77);
                m.DestMunicipio = Concat(V(destEndNac, "xCidade"), V(destEndNac, "UF"));
                m.DestCodMun = V(destEndNac, "cMun");
                m.DestCEP = Concat(V(destEndNac, "cMun"), Cep(V(destEndNac, "CEP")));

                // The comparison is on the formatted document strings, ordinal; a dest with no
                // CNPJ, CPF or NIF always gives false.
                m.DestinatarioIgualTomador =
                    m.TomadorIdentificado &&
                    !string.IsNullOrWhiteSpace(m.DestCpfCnpjNif) &&
                    string.Equals(m.DestCpfCnpjNif, m.TomaCpfCnpjNif, StringComparison.Ordinal);
            }
            else if (m.TomadorIdentificado)
            {
                // With no dest element but a known taker, the recipient counts as the taker; with
                // neither, the flag is left unassigned.
                m.DestinatarioIgualTomador = true;
            }

            // ---------- Intermediário ----------
            m.IntermediarioIdentificado = interm != null;
            if (m.IntermediarioIdentificado)
            {
                var intEnd = El(interm, "end");
                var intEndNac = El(intEnd, "endNac") ?? El(intEnd, "endExt");

                m.IntermCpfCnpjNif = DocFiscal(interm);
                m.IntermInscricaoMunicipal = V(interm, "IM");
                m.IntermTelefone = V(interm, "fone");
                m.IntermNome = Trunc(V(interm, "xNome"), 77);
                m.IntermEmail = V(interm, "email");
                m.IntermEndereco = Trunc(Endereco(intEnd), 77);
                m.IntermMunicipio = Concat(V(intEndNac, "xCidade"), V(intEndNac, "UF"));
                m.IntermCodMun = V(intEndNac, "cMun");
                // Same layout as the taker block, drawn from interm.
                m.IntermCEP = Concat(V(intEndNac, "cMun"), Cep(V(intEndNac, "CEP")));
            }

            // ---------- Serviço Prestado ----------
            var cServ = El(serv, "cServ");
            m.ServCodTributacaoNacional = V(cServ, "cTribNac");
            m.ServCodTributacaoMunicipal = V(cServ, "cTribMun");
            m.ServCodigoNBS = V(cServ, "cNBS");
            // Blank parts are dropped and "BR" is always appended; for example, a place name and
            // "SP" give "<place> / SP / BR".
            m.ServLocalPrestacao = JoinNaoVazio(" / ", V(infNFSe, "xLocPrestacao"),ufEmit, "BR");
            m.ServPaisPrestacao = V(cServ, "cPaisPrestacao");
            m.ServDescricaoServico = Trunc(V(cServ, "xDescServ"), 1297);

            var tribMunDescr = V(infNFSe, "xTribMun");
            var tribNacDescr = V(infNFSe, "xTribNac");
            // The municipal tax description wins; the national one is used only when the municipal
            // one is blank.
            m.ServDescricaoTributacao = Trunc(!string.IsNullOrWhiteSpace(tribMunDescr) ? tribMunDescr : tribNacDescr, 167);

            // ---------- ISSQN ----------
            var tribMun = El(El(valoresDPS, "trib"), "tribMun");
            // ISSQN counts as applicable only when tribMun exists and carries a non-blank
            // tribISSQN.
            m.IssqnAplicavel = tribMun != null && !string.IsNullOrWhiteSpace(V(tribMun, "tribISSQN"));

            m.IssTipoTributacao = DescrTribISSQN(V(tribMun, "tribISSQN"));
            m.IssPaisResultadoPrestacao = V(tribMun, "cPaisResult");
            // The country part is cPaisResult when present, otherwise "BR".
            m.IssMunicipioIncidencia = JoinNaoVazio(" / ", V(infNFSe, "xLocIncid"), ufEmit, string.IsNullOrWhiteSpace(V(tribMun, "cPaisResult")) ? "BR" : V(tribMun, "cPaisResult"));
            m.IssRegimeEspecial = DescrRegimeEspecial(V(regTrib, "regEspTrib"));
            m.IssTipoImunidade = V(tribMun, "tpImunidade");

            var exigSusp = El(tribMun, "exigSusp");
            m.IssSuspensaoExigibilidade = DescrSuspensao(V(exigSusp, "tpSusp"));
            m.IssNumProcessoSuspensao = V(exigSusp, "nProcesso");

            // This is a multi-step path, tribMun then BM then cBenef; any missing step gives an
            // empty string.
            m.IssBeneficioMunicipal = V(tribMun, "BM","cBenef");

            m.IssValorServico = Money(V(El(valoresDPS, "vServPrest"), "vServ"));
            m.IssDescontoIncondicionado = Money(V(valoresDPS, "vDescIncond"));
            m.IssTotalDeducoes = Money(V(valoresDPS, "vDedRed"));
            m.IssCalculoBM = V(tribMun, "BM","tpBM");
            m.IssBaseCalculo = Money(V(valoresNFSe, "vBC"));
            // Perc formats with two decimals and no percent sign; for example, "2.5" gives "2,50".
            m.IssAliquota = Perc(V(valoresNFSe, "pAliqAplic"));

            var retImunidade = V(tribMun, "tpRetISSQN");
            // Only code "1" counts as withheld, and it drives both TotIssqnRetido and
            // TotRetencoesTotais below.
            bool issRetido = retImunidade == "1";
            m.IssRetencao = DescrRetencao(retImunidade);
            m.IssApurado = Money(V(valoresNFSe, "vISSQN"));

            // ---------- Retenções Federais ----------
            var tribFed = El(El(valoresDPS, "trib"), "tribFed");
            var pisCofins = El(tribFed, "piscofins");
            m.FedIRRF = Money(V(El(tribFed, "irrf"), "vRetIRRF"));
            m.FedContribPrevidenciaria = Money(V(El(tribFed, "cp"), "vRetCP"));
            m.FedContribSociais = Money(V(El(tribFed, "csll"), "vRetCSLL"));
            m.FedDescricaoContribSociais = DescrRetPisCofins(V(pisCofins, "tpRetPisCofins"));
            m.FedPisDebito = Money(V(pisCofins, "vPis"));
            m.FedCofinsDebito = Money(V(pisCofins, "vCofins"));

            // ---------- IBS / CBS ----------
            var ibscbsRoot = El(infNFSe, "IBSCBS");
            var ibscbsDPS = El(infDPS, "IBSCBS");

            var ibscbsValores = El(ibscbsRoot, "valores");      // mais aninhado, fora do DPS
            var ibscbsValoresDPS = El(ibscbsDPS, "valores");    // no DPS (estrutura compacta)

            var ibscbsUF = El(ibscbsValores, "uf");
            var ibscbsMun = El(ibscbsValores, "mun");
            var ibscbsFed = El(ibscbsValores, "fed");
            var totCIBS = El(ibscbsRoot, "totCIBS");
            var gIBS = El(totCIBS, "gIBS");
            var gCBS = El(totCIBS, "gCBS");

            // CST and classification come from the compact DPS structure, while rates and totals
            // come from the infNFSe IBSCBS block.
            var ibscbsTrib = El(El(ibscbsValoresDPS, "trib"), "gIBSCBS");

            // The two codes are joined with " / ", or only one is shown when the other is empty.
            m.IbsCstClassTrib = Concat(V(ibscbsTrib, "CST"), V(ibscbsTrib, "cClassTrib"));
            m.IbsIndicadorOperacao = V(ibscbsDPS, "cIndOp");
            m.IbsCodIbgeIncidencia = V(ibscbsRoot, "cLocalidadeIncid");
            m.IbsMunicipioIncidencia = V(ibscbsRoot, "xLocalidadeIncid");
            m.IbsUFIncidencia = ufEmit;
            // Blank parts are skipped, so with only the operation indicator present the combo is
            // that indicator alone.
            m.IbsIndOpCombo = JoinNaoVazio(" / ", m.IbsIndicadorOperacao, m.IbsCodIbgeIncidencia, m.IbsMunicipioIncidencia, m.IbsUFIncidencia);

            // Adds vCalcReeRepRes and the ISSQN value; for example, "10.00" and "5.50" give
            // "15.5", shown as "15,50". Because the sum is always a number, this field shows
            // "0,00" rather than "-" when both values are missing.
            m.IbsExclusoesReducoes = Money(SomarValores(V(ibscbsValores, "vCalcReeRepRes"), V(valoresNFSe, "vISSQN")));
            m.IbsBaseCalculoApos = Money(V(ibscbsValores, "vBC"));

            // Each rate is formatted first and then blank ones are dropped, so two present rates
            // give "1,00 / 2,00".
            m.IbsRedAliqCombo = JoinNaoVazio(" / ",
                Perc(V(ibscbsUF, "pRedAliqUF")),
                Perc(V(ibscbsMun, "pRedAliqMun")),
                Perc(V(ibscbsFed, "pRedAliqCBS")));

            m.IbsAliqEstadualMun = JoinNaoVazio(" / ",
                Perc(V(ibscbsUF, "pIBSUF")),
                Perc(V(ibscbsMun, "pIBSMun")));

            m.IbsAliqEfetMun = Perc(V(ibscbsMun, "pAliqEfetMun"));
            m.IbsValorApuradoMun = Money(V(El(gIBS, "gIBSMunTot"), "vIBSMun"));

            m.IbsAliqEfetivaEst = Perc(V(ibscbsUF, "pAliqEfetUF"));
            m.IbsValorApuradoEst = Money(V(El(gIBS, "gIBSUFTot"), "vIBSUF"));

            m.IbsValorTotalApurado = Money(V(gIBS, "vIBSTot"));

            m.CbsAliquota = Perc(V(ibscbsFed, "pCBS"));
            m.CbsAliqEfetiva = Perc(V(ibscbsFed, "pAliqEfetCBS"));
            m.CbsValorTotalApurado = Money(V(gCBS, "vCBS"));

            m.IbsCstCodigo = V(ibscbsTrib, "CST");
            m.IbsAliquota = Perc(V(ibscbsUF, "pIBSUF"));
            m.IbsValorApurado = Money(V(gIBS, "vIBSTot"));

            m.CbsValorApurado = Money(V(gCBS, "vCBS"));

            // ---------- Totais ----------
            m.TotValorServico = Money(V(El(valoresDPS, "vServPrest"), "vServ"));
            m.TotDescontoCondicionado = Money(V(valoresDPS, "vDescCond"));
            m.TotDescontoIncondicionado = Money(V(valoresDPS, "vDescIncond"));
            // When ISSQN is not withheld, the field shows "0,00" instead of "-".
            m.TotIssqnRetido = issRetido ? Money(V(valoresNFSe, "vISSQN")) : Money("0");
            m.TotRetencoesFederais = Money(V(valoresNFSe, "vTotalRet"));

            var totRetencoes = (issRetido ? V(valoresNFSe, "vISSQN") : "0");
            // Adds the withheld ISSQN (or 0) to vTotalRet; for example, withheld "5.00" plus
            // "3.00" gives "8,00".
            m.TotRetencoesTotais = Money(SomarValores(totRetencoes, V(valoresNFSe, "vTotalRet")));

            m.TotPisCofinsDebito = Money(SomarValores(V(pisCofins, "vPis"), V(pisCofins, "vCofins")));
            m.TotValorLiquido = Money(V(valoresNFSe, "vLiq"));
            m.TotIBSCBS = Money(SomarValores(V(gIBS, "vIBSTot"), V(gCBS, "vCBS")));

            var vTotNF = V(totCIBS, "vTotNF");
            // vTotNF is preferred; otherwise the value is net plus IBS plus CBS, so "100", "8" and
            // "2" give "110,00".
            m.TotValorLiquidoComIBSCBS = !string.IsNullOrWhiteSpace(vTotNF)
                ? Money(vTotNF)
                : Money(SomarValores(V(valoresNFSe, "vLiq"), SomarValores(V(gIBS, "vIBSTot"), V(gCBS, "vCBS"))));

            // ---------- Totais aproximados de tributos (Lei 12.741/2012) ----------
            var vTotTrib = El(El(El(valoresDPS, "trib"), "totTrib"), "vTotTrib");
            // These three totals must be set before MontarInfoComplementares, which copies them
            // into the footer text.
            m.TotaisFederais = Money(V(vTotTrib, "vTotTribFed"));
            m.TotaisEstaduais = Money(V(vTotTrib, "vTotTribEst"));
            m.TotaisMunicipais = Money(V(vTotTrib, "vTotTribMun"));

            // ---------- Informações Complementares ----------
            m.InformacoesComplementares = MontarInfoComplementares(infNFSe, infDPS, serv, m);

            // Both parts are joined even when empty; two empty parts give " / ", which is not
            // blank, so the dash pass leaves it as is.
            m.CanhotoNumeroChave = string.Join(" / ", m.NumeroNFSe, m.ChaveAcesso);

            // Runs last so that only values still blank after every assignment become "-";
            // booleans and other non-string properties are untouched.
            PreencherVaziosComTraco(m);
            return m;
        }

        /// <summary>
        /// Garante que todo campo do modelo fique visível no PDF mesmo quando o XML
        /// não trouxer o valor: substitui qualquer vazio por "-".
        /// </summary>
        private static void PreencherVaziosComTraco(DANFSeModelReport m)
        {
            // Only properties are visited, not fields, and non-string or read-only ones are
            // skipped just below.
            foreach (var prop in typeof(DANFSeModelReport).GetProperties())
            {
                if (prop.PropertyType != typeof(string) || !prop.CanWrite)
                    continue;

                var atual = (string)prop.GetValue(m, null);
                // Whitespace-only values also count as empty and become "-".
                if (string.IsNullOrWhiteSpace(atual))
                    prop.SetValue(m, "-", null);
            }
        }

        #endregion

        #region Helpers de acesso ao XML

        /// <summary>
        /// Retorna o primeiro elemento filho com o nome informado (ignora prefixo de namespace).
        /// </summary>
        private static XElement El(XElement parent, string localName)
        {
            if (parent == null)
                return null;
            // Only direct children are searched and only the first match is returned; later
            // elements with the same name are ignored.
            return parent.Elements().FirstOrDefault(x => x.Name.LocalName == localName);
        }

        /// <summary>
        /// Caminho encadeado de elementos; devolve o texto do último elemento ou string vazia.
        /// </summary>
        private static string V(XElement parent, params string[] path)
        {
            XElement current = parent;
            foreach (var p in path)
            {
                // A null at any step ends the walk with an empty string, which is what lets
                // callers pass missing sections freely.
                current = El(current, p);
                if (current == null)
                    return string.Empty;
            }
            // Value is the concatenated text of the element and its descendants, trimmed here.
            return current != null ? (current.Value ?? string.Empty).Trim() : string.Empty;
        }

        private static string Attr(XElement el, string name)
        {
            // Attributes are matched by local name, as in El; a null element yields an empty
            // string.
            var a = el != null ? el.Attributes().FirstOrDefault(x => x.Name.LocalName == name) : null;
            return a != null ? a.Value.Trim() : string.Empty;
        }

        private static string LimparChave(string id)
        {
            if (string.IsNullOrEmpty(id))
                return string.Empty;
            const string prefixo = "NFS";
            // The check is case-insensitive, so "nfs123" becomes "123"; an id without the prefix
            // is returned unchanged.
            if (id.StartsWith(prefixo, StringComparison.OrdinalIgnoreCase))
                return id.Substring(prefixo.Length);
            return id;
        }

        private static string DocFiscal(XElement el)
        {
            // CNPJ is tried first, then CPF, then NIF; only the first two are formatted, and NIF
            // is returned as read.
            var cnpj = V(el, "CNPJ");
            if (!string.IsNullOrEmpty(cnpj))
                return FormatarCnpjCpf(cnpj);

            var cpf = V(el, "CPF");
            if (!string.IsNullOrEmpty(cpf))
                return FormatarCnpjCpf(cpf);

            return V(el, "NIF");
        }

        private static string FormatarCnpjCpf(string doc)
        {
            // Non-digits are stripped before counting, so already punctuated input is reformatted
            // the same way.
            var digits = new string((doc ?? string.Empty).Where(char.IsDigit).ToArray());
            // For example, "01234567890123" becomes "01.234.567/8901-23" and "12345678901" becomes
            // "123.456.789-01"; any other digit count returns the input unchanged.
            if (digits.Length == 14)
                return string.Format("{0}.{1}.{2}/{3}-{4}",
                    digits.Substring(0, 2), digits.Substring(2, 3), digits.Substring(5, 3),
                    digits.Substring(8, 4), digits.Substring(12, 2));
            if (digits.Length == 11)
                return string.Format("{0}.{1}.{2}-{3}",
                    digits.Substring(0, 3), digits.Substring(3, 3), digits.Substring(6, 3),
                    digits.Substring(9, 2));
            return doc;
        }

        private static string Cep(string cep)
        {
            var digits = new string((cep ?? string.Empty).Where(char.IsDigit).ToArray());
            // Anything other than 8 digits returns the input as given; "80000000" becomes
            // "80000-000".
            if (digits.Length != 8)
                return cep;
            return string.Format("{0}-{1}", digits.Substring(0, 5), digits.Substring(5, 3));
        }

        private static string Endereco(XElement end)
        {
            if (end == null)
                return string.Empty;

            // The order is street, number, complement, district, and empty parts are dropped; "Rua
            // A", "10", "", "Centro" give "Rua A, 10, Centro".
            var partes = new[]
            {
                V(end, "xLgr"),
                V(end, "nro"),
                V(end, "xCpl"),
                V(end, "xBairro")
            }.Where(s => !string.IsNullOrEmpty(s));

            return string.Join(", ", partes);
        }

        private static string Concat(string a, string b)
        {
            // These checks use IsNullOrEmpty, so a whitespace-only part still counts as present,
            // unlike in JoinNaoVazio.
            bool ea = !string.IsNullOrEmpty(a);
            bool eb = !string.IsNullOrEmpty(b);
            if (ea && eb)
                return a + " / " + b;
            return ea ? a : (eb ? b : string.Empty);
        }

        private static string JoinNaoVazio(string sep, params string[] partes)
        {
            // Whitespace-only parts are dropped; with nothing left, the result is an empty string.
            return string.Join(sep, partes.Where(s => !string.IsNullOrWhiteSpace(s)));
        }

        /// <summary>
        /// Limita o texto a `max` caracteres para evitar estourar campos do layout.
        /// </summary>
        private static string Trunc(string v, int max)
        {
            // Null or empty input is returned as is, so null stays null; a cut result is at most
            // max + 3 characters long.
            if (string.IsNullOrEmpty(v) || v.Length <= max)
                return v;
            return v.Substring(0, max) + "...";
        }

        private static string MontarInfoComplementares(XElement infNFSe, XElement infDPS, XElement serv, DANFSeModelReport m)
        {
            var partes = new List<string>();
            // Looks first for infoCompl under serv, then infCompl under infDPS, then infCompl
            // under serv; the first one found supplies all its fields.
            var infoCompl = El(serv, "infoCompl") ?? El(infDPS, "infCompl") ?? El(serv, "infCompl");
            var subst = El(infDPS, "subst");
            var obra = El(serv, "obra");
            var evt = El(serv, "atvEvento") ?? El(infDPS, "atvEvento");
            // The property registration comes from the IBSCBS imovel group when present, otherwise
            // from the service's obra element.
            var imob = El(El(infDPS, "IBSCBS"), "imovel") ?? El(serv, "obra");

            // Blank values add nothing, so the header lists only the labels that have data.
            void add(string rotulo, string valor) { if (!string.IsNullOrWhiteSpace(valor)) partes.Add(rotulo + valor); }

            // ---------- Cabeçalho (linha 1) ----------
            add("Inf. Cont.: ", V(infoCompl, "xInfComp"));
            add("NFS-e Subst.: ", V(subst, "chSubstda"));
            add("Doc. Ref.: ", V(infoCompl, "docRef"));
            add("Cod. Obra: ", V(obra, "cObra"));
            add("Insc. Imob.: ", V(imob, "inscImobFisc"));
            add("Cod. Evt.: ", V(evt, "idAtvEvt"));
            add("Doc. Tec.: ", V(infoCompl, "idDocTec"));
            add("Núm. Ped.: ", V(infoCompl, "xPed"));
            add("Item Ped.: ", V(infoCompl, "xItemPed"));
            // A.T.Mun. (xOutInf) em infNFSe; fallback para infoCompl
            var atMun = V(infNFSe, "xOutInf");
            if (string.IsNullOrWhiteSpace(atMun))
                atMun = V(infoCompl, "xOutInf");
            add("Inf. A. T. Mun.: ", atMun);

            // For example, two present items give "Inf. Cont.: X | Cod. Obra: Y".
            var cabecalho = string.Join(" | ", partes);
            // Caps the header at 1997 characters plus "...", 2000 in total, before the footer is
            // added; the footer itself is not cut.
            if (cabecalho.Length > 1997)
                cabecalho = cabecalho.Substring(0, 1997) + "...";

            // ---------- Rodapé fixo (Lei 12.741/2012) ----------
            var tot = string.Concat(
                "Totais Aproximados dos Tributos cfe. Lei nº 12.741/2012: ",
                "Federais: R$ ", string.IsNullOrWhiteSpace(m.TotaisFederais) ? "0,00" : m.TotaisFederais, "; ",
                "Estaduais: R$ ", string.IsNullOrWhiteSpace(m.TotaisEstaduais) ? "0,00" : m.TotaisEstaduais, "; ",
                "Municipais: R$ ", string.IsNullOrWhiteSpace(m.TotaisMunicipais) ? "0,00" : m.TotaisMunicipais);

            // The footer is always present, and the header plus " | " are prepended only when some
            // item exists. Totals read here are still blank rather than "-", because the dash pass
            // runs after Parse's last assignments, which is why they fall back to "0,00".
            return !string.IsNullOrEmpty(cabecalho) ? cabecalho + " | " + tot : tot;
        }

        #endregion

        #region Helpers numéricos, datas e descrições de códigos

        private static decimal ToDecimal(string v)
        {
            decimal d;
            // Any text that fails to parse counts as 0.
            return decimal.TryParse(v, NumberStyles.Any, CultureInfo.InvariantCulture, out d) ? d : 0m;
        }

        private static string SomarValores(string a, string b)
        {
            // Returns invariant text so ToDecimal or Money can read it again; two blank inputs
            // give "0".
            return (ToDecimal(a) + ToDecimal(b)).ToString(CultureInfo.InvariantCulture);
        }

        private static string Money(string v)
        {
            // Blank input stays blank so the dash pass can mark it. Anything else is shown as a
            // number, even if it does not parse: "1234.5" gives "1.234,50" and "abc" gives "0,00".
            if (string.IsNullOrWhiteSpace(v))
                return string.Empty;
            return ToDecimal(v).ToString("N2", PtBr);
        }

        private static string Perc(string v)
        {
            // Same formatting as Money; no percent sign is added.
            if (string.IsNullOrWhiteSpace(v))
                return string.Empty;
            return ToDecimal(v).ToString("N2", PtBr);
        }

        private static string Data(string v)
        {
            DateTime d;
            // TryParse converts a string carrying a time-zone offset to local time. The "/" in the
            // format is the current culture's date separator.
            return DateTime.TryParse(v, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)
                ? d.ToString("dd/MM/yyyy")
                : v;
        }

        private static string DataHora(string v)
        {
            DateTime d;
            return DateTime.TryParse(v, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)
                ? d.ToString("dd/MM/yyyy HH:mm:ss")
                : v;
        }

        /// <summary>
        /// Montagem do rótulo do campo Ambiente do cabeçalho.
        ///
        /// Exibe DUAS linhas independentes, cada uma com seu próprio critério:
        /// Ambiente Gerador -> vem do campo ambGer do XML (não depende do tpAmb).
        /// Tipo de Ambiente -> é o Produção / Homologação (Produção Restrita) e usa SOMENTE o tpAmb.
        /// A quebra de linha usa Environment.NewLine.
        /// </summary>
        private static string MontarAmbienteCabecalho(string ambGer, string tpAmb)
        {
            // An unknown code is shown after the label as read; an empty code leaves only the
            // label.
            string ambGerador = "Ambiente Gerador: " + DescrAmbienteGerador(ambGer);
            string tipoAmbiente = "Tipo de Ambiente: " + DescrTipoAmbiente(tpAmb);

            return ambGerador + Environment.NewLine + tipoAmbiente;
        }

        /// <summary>
        /// Código 1 (Prefeitura) / 2 (Sistema Nacional NFS-e) / 3 (Outro) -> Nome do Ambiente Gerador.
        /// Segue exatamente os valores do campo ambGer do XML, independente do tpAmb.
        /// </summary>
        private static string DescrAmbienteGerador(string c)
        {
            switch (c)
            {
                case "1": return "Prefeitura";
                case "2": return "Sistema Nacional NFS-e";
                case "3": return "Outro";
                // Unknown codes are shown raw, and null gives an empty string, as in the other
                // description tables below.
                default:  return c ?? string.Empty;
            }
        }

        /// <summary>
        /// Código 1 (Produção) / 2 (Produção Restrita) -> Tipo de Ambiente.
        /// Independente do ambGer.
        /// </summary>
        private static string DescrTipoAmbiente(string c)
        {
            switch (c)
            {
                case "1": return "Produção";
                case "2": return "Produção Restrita (Homologação)";
                default:  return c ?? string.Empty;
            }
        }

        private static string DescrOpSimples(string c)
        {
            switch (c)
            {
                case "1": return "Não Optante";
                case "2": return "Optante - MEI";
                case "3": return "Optante - ME/EPP";
                default: return c ?? string.Empty;
            }
        }

        private static string DescrRegimeApuracao(string c)
        {
            switch (c)
            {
                case "1": return "Federais e municipal pelo SN";
                case "2": return "Federais pelo SN e ISSQN por fora";
                case "3": return "Federais e municipal por fora do SN";
                default: return c ?? string.Empty;
            }
        }

        private static string DescrTribISSQN(string c)
        {
            switch (c)
            {
                case "1": return "Operação tributável";
                case "2": return "Exportação de serviço";
                case "3": return "Não Incidência";
                case "4": return "Imunidade";
                default: return c ?? string.Empty;
            }
        }

        private static string DescrRetencao(string c)
        {
            switch (c)
            {
                case "1": return "Retido";
                case "2": return "Não Retido";
                default: return c ?? string.Empty;
            }
        }

        private static string DescrSuspensao(string c)
        {
            switch (c)
            {
                case "1": return "Exigibilidade Suspensa por Decisão Judicial";
                case "2": return "Exigibilidade Suspensa por Processo Administrativo";
                default: return c ?? string.Empty;
            }
        }

        private static string DescrRegimeEspecial(string c)
        {
            switch (c)
            {
                // This table starts at "0", so "0" is a described code here rather than raw text.
                case "0": return "Nenhum";
                case "1": return "Ato Cooperado";
                case "2": return "Estimativa";
                case "3": return "Microempresa Municipal";
                case "4": return "Notário ou Registrador";
                case "5": return "Profissional Autônomo";
                case "6": return "Sociedade de Profissionais";
                default: return c ?? string.Empty;
            }
        }

        private static string DescrRetPisCofins(string c)
        {
            switch (c)
            {
                case "0": return "PIS/COFINS Não Retido";
                case "1": return "PIS/COFINS Retido pelo Tomador/Intermediário";
                case "2": return "PIS/COFINS Retido por Substituição Tributária";
                default: return c ?? string.Empty;
            }
        }

        private static string DescrTpEmit(string c)
        {
            switch (c)
            {
                case "1": return "Prestador";
                case "2": return "Tomador";
                case "3": return "Intermediário";
                default: return c ?? string.Empty;
            }
        }

        private static string DescrFinalidade(string c)
        {
            switch (c)
            {
                case "0": return "NFS-e Normal";
                case "1": return "NFS-e de Substituição";
                case "2": return "NFS-e Complementar";
                case "3": return "NFS-e emitida em Contingência";
                // A missing finNFSe is described as a normal NFS-e, and other unknown codes are
                // shown raw.
                default: return string.IsNullOrEmpty(c) ? "NFS-e Normal" : c;
            }
        }
        #endregion
    }
}
