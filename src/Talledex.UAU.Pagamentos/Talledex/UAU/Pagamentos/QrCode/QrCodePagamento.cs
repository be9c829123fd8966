/*
 * Reads Pix copy-and-paste payloads and linha digitável entries from PDF files through
 * IBarCodeService, and works out a payload's kind, TXID and key. For payloads classed Dynamic, the
 * TXID comes from a URL inside the payload: the URL is fetched, the returned JWT is decoded and
 * its JSON is read. For Static payloads it comes from subfield 05 of field 62 in the
 * ID-length-value layout. The two public wrappers run their work on a thread-pool task, block
 * until it ends, and route progress text to UAUPrompt through the caller's SynchronizationContext
 * when one exists. Most failures become user-facing message strings, and an empty string means the
 * path finished.
 */
using Talledex.UAU.BarCode.Services.Interfaces;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Pagamentos.Interfaces;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using Dradevio.Utils;

namespace Talledex.UAU.Pagamentos.QrCode
{
    internal class QrCodePagamento : IQrCodePagamento
    {
        /// <summary>
        /// Kind of payload as decided by TipoPixCopieECola; Invalido covers null, short or wrongly
        /// prefixed text and any failure during the check.
        /// </summary>
        public enum TipoCopiaECola
        {
            Dynamic = 0,
            Static = 1,
            Invalido = 2
        }

        /// <summary>
        /// Public entry point for a PDF: returns an empty string when the internal path finishes,
        /// otherwise a message for the user, and in every case hands back whatever copiaECola and
        /// txid were found so far.
        /// </summary>
        public string ObterTXIDPixCopiaCola(string caminhoPdf, out string txid, out string copiaECola)
        {
            txid = string.Empty;
            copiaECola = string.Empty;

            // Captured on the calling thread so progress raised on the pool thread can be posted
            // back to it; with no context, UAUPrompt is called directly from the worker.
            var uiContext = SynchronizationContext.Current;

            Action<string, int> reportarProgresso = (msg, pct) =>
            {
                if (uiContext != null)
                    uiContext.Post(_ => UAUPrompt.SetMessageProgress(msg, pct), null);
                else
                    UAUPrompt.SetMessageProgress(msg, pct);
            };

            // Out parameters cannot be captured by a lambda, so the worker writes into these
            // locals and they are copied to txid and copiaECola after the task ends.
            string txidResult = string.Empty;
            string copiaEColaResult = string.Empty;
            string retorno = string.Empty;

            try
            {
                // Runs the extraction on the thread pool and blocks the caller until it ends; an
                // exception escaping the worker surfaces from Wait as AggregateException.
                Task.Run(() =>
                {
                    retorno = ObterTXIDPixCopiaCola_Internal(caminhoPdf, out txidResult, out copiaEColaResult, reportarProgresso);
                }).Wait();

                txid = txidResult;
                copiaECola = copiaEColaResult;
                return retorno;
            }
            catch (AggregateException ae)
            {
                // Unwraps the worker's own exception so its message, not the aggregate wrapper's,
                // reaches the user.
                var ex = ae.InnerException ?? ae;

                // Values already found are still returned, so the caller can continue with the
                // copy-and-paste text and type the TXID by hand.
                txid = txidResult;
                copiaECola = copiaEColaResult;

                reportarProgresso("Não foi possível obter o TXID automaticamente. O Pix Copia e Cola será retornado para preenchimento manual.", 100);

                return "Pix Copia e Cola encontrado, porém não foi possível obter o TXID automaticamente.\nVocê pode prosseguir com o Pix Copia e Cola manualmente.\n\nMensagem técnica: " + ex.Message;
            }
            catch (Exception ex)
            {
                txid = txidResult;
                copiaECola = copiaEColaResult;

                reportarProgresso("Não foi possível obter o TXID automaticamente. O Pix Copia e Cola será retornado para preenchimento manual.", 100);

                return "Pix Copia e Cola encontrado, porém não foi possível obter o TXID automaticamente.\nVocê pode prosseguir com o Pix Copia e Cola manualmente.\n\nMensagem técnica: " + ex.Message;
            }
        }

        /// <summary>
        /// Classifies by fixed positions: at least 22 characters, a leading 000201, and Dynamic
        /// only when characters 20-21 read BR in any case and characters 10-11 read 12; every other
        /// string with the prefix is Static. Example: a 30-character payload starting 000201 with
        /// 12 at index 10 and br at index 20 is Dynamic.
        /// </summary>
        public TipoCopiaECola TipoPixCopieECola(string pixCopiaECola)
        {
            try
            {
                if (string.IsNullOrEmpty(pixCopiaECola) || pixCopiaECola.Length < 22)
                    return TipoCopiaECola.Invalido;

                if (!pixCopiaECola.Substring(0, 6).Equals("000201"))
                    return TipoCopiaECola.Invalido;

                if (pixCopiaECola.Substring(20, 2).ToUpper().Equals("BR") && pixCopiaECola.Substring(10, 2).Equals("12"))
                    return TipoCopiaECola.Dynamic;

                return TipoCopiaECola.Static;
            }
            catch (Exception)
            {
                return TipoCopiaECola.Invalido;
            }
        }

        /// <summary>
        /// Does the work for ObterTXIDPixCopiaCola: creates the barcode service, reads the
        /// whole-PDF QR text, falls back to the per-split list when that text is not a valid
        /// payload, requires exactly one valid payload and then extracts its TXID. Each early
        /// failure returns a message; reaching the end returns an empty string whether or not a
        /// TXID was found, and txidOk only changes the final progress text.
        /// </summary>
        private string ObterTXIDPixCopiaCola_Internal(string caminhoPdf, out string txid, out string copiaECola, Action<string, int> reportarProgresso)
        {
            txid = string.Empty;
            copiaECola = string.Empty;

            // Collects payloads that TipoPixCopieECola accepts; its count decides between the two
            // early messages and the extraction loop.
            var listaCopiaECola = new List<string>();
            bool txidOk = false;

            reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Início | PDF: {caminhoPdf} | OS: {Environment.OSVersion} | 64bit: {Environment.Is64BitOperatingSystem}", 0);

            IBarCodeService barCodeService = null;
            try
            {
                barCodeService = FabricaServicos.CriarInstanciaObjeto<IBarCodeService>();
            }
            catch (Exception ex)
            {
                reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Erro ao instanciar IBarCodeService: {ex.Message} | Stack: {ex.StackTrace}", 10);
                return "Erro ao instanciar serviço de QRCode: " + ex.Message;
            }

            string qrcode = null;
            try
            {
                qrcode = barCodeService.ObterQRCodePDF(caminhoPdf);
                reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Pix Copia e Cola extraído: {qrcode}", 15);
            }
            catch (Exception ex)
            {
                reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Erro ao obter QRCodePDF: {ex.Message} | Stack: {ex.StackTrace}", 20);
                return "Erro ao extrair QRCode do PDF: " + ex.Message;
            }

            try
            {
                // A null or unreadable result from ObterQRCodePDF is classed Invalido, which sends
                // control to the split lookup below.
                var tipoPix = TipoPixCopieECola(qrcode);
                reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Tipo Pix Copia e Cola: {tipoPix}", 25);

                if (tipoPix == TipoCopiaECola.Dynamic || tipoPix == TipoCopiaECola.Static)
                {
                    listaCopiaECola.Add(qrcode);
                }
                else
                {
                    List<string> qrcodesSplit = null;
                    try
                    {
                        // A null list makes the Count access below throw inside this try, so that
                        // case also ends with the split error message.
                        qrcodesSplit = barCodeService.ObterQRCodePDFSplit(caminhoPdf);
                        reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Quantidade de Pix Copia e Cola split: {qrcodesSplit.Count}", 30);
                    }
                    catch (Exception ex)
                    {
                        reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Erro ao obter QRCodePDFSplit: {ex.Message} | Stack: {ex.StackTrace}", 30);
                        return "Erro ao dividir QRCode do PDF: " + ex.Message;
                    }

                    if (qrcodesSplit.Count < 1)
                    {
                        reportarProgresso("[ObterTXIDPixCopiaCola_Internal] Nenhum Pix Copia e Cola split encontrado.", 35);
                        return "Não foi encontrado nenhum pix copia e cola no arquivo PDF selecionado.";
                    }

                    // Only split entries classed Dynamic or Static are kept; the others are
                    // dropped without a message.
                    foreach (string qr in qrcodesSplit)
                    {
                        var tipoSplit = TipoPixCopieECola(qr);
                        reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Tipo Pix Copia e Cola split: {tipoSplit}", 35);

                        if (tipoSplit == TipoCopiaECola.Dynamic || tipoSplit == TipoCopiaECola.Static)
                        {
                            listaCopiaECola.Add(qr);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Erro ao processar tipos Pix Copia e Cola: {ex.Message} | Stack: {ex.StackTrace}", 55);
                return "Erro ao processar tipos Pix Copia e Cola: " + ex.Message;
            }

            reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Pix Copia e Cola válidos: {listaCopiaECola.Count}", 65);

            // Exactly one valid payload must remain; with two or more no TXID is attempted at all.
            if (listaCopiaECola.Count > 1)
            {
                reportarProgresso("[ObterTXIDPixCopiaCola_Internal] Mais de um Pix Copia e Cola válido encontrado.", 65);
                return "Existe mais de um pix de pagamento no PDF.";
            }
            else if (listaCopiaECola.Count < 1)
            {
                reportarProgresso("[ObterTXIDPixCopiaCola_Internal] Nenhum Pix Copia e Cola válido encontrado.", 70);
                return "Não foi encontrado nenhum pix copia e cola de pagamento válido no arquivo PDF selecionado.";
            }

            // After the count checks above, this loop body runs once, for the single valid
            // payload.
            foreach( string copia in listaCopiaECola )
            {
                // Set before the TXID attempt so the payload is still returned when the TXID steps
                // fail.
                copiaECola = copia;
            
                try
                {
                    var tipo = TipoPixCopieECola(copia);
                    reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Tipo Pix Copia e Cola válido: {tipo}", 75);

                    if (tipo == TipoCopiaECola.Dynamic)
                    {
                        try
                        {
                            // Chain for dynamic payloads: URL from the payload, HTTP body from
                            // that URL, decoded JWT text, parsed JSON, then its txid member; any
                            // step's exception lands in the catch below and leaves txid empty.
                            string url = RetornaUrlPixCopiaECola(copia);
                            string token = BuscaTokenJwtUrl(url);
                            string txidJson = DecodificaTokenJWT(token);
                            dynamic resultado = ObterJsonEnvio(txidJson);

                            txid = ObterTxid(resultado);
                            txidOk = true;

                            reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] TXID extraído (dinâmico): {txid}", 80);
                        }
                        catch (Exception ex)
                        {
                            reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Erro ao extrair TXID dinâmico: {ex.Message} | Stack: {ex.StackTrace}", 80);
                            txidOk = false;
                            txid = string.Empty;
                        }
                    }
                    else if (tipo == TipoCopiaECola.Static)
                    {
                        try
                        {
                            // The static TXID is read offline from the payload itself; an empty
                            // result counts as not found.
                            txid = ObterTxidPixCopiaEColaEstatico(copia);
                            txidOk = !String.IsNullOrWhiteSpace(txid);

                            reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] TXID extraído (estático): {txid}", 85);
                        }
                        catch (Exception ex)
                        {
                            reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Erro ao extrair TXID estático: {ex.Message} | Stack: {ex.StackTrace}", 85);
                            txidOk = false;
                            txid = string.Empty;
                        }
                    }
                    else
                    {
                        reportarProgresso("[ObterTXIDPixCopiaCola_Internal] Pix copia e cola inválido.", 90);
                        return "O pix copia e cola encontrado é inválido! Tente novamente ou insira manualmente.";
                    }
                }
                catch (Exception ex)
                {
                    reportarProgresso($"[ObterTXIDPixCopiaCola_Internal] Erro inesperado ao processar Pix Copia e Cola válido: {ex.Message} | Stack: {ex.StackTrace}", 92);
                    txidOk = false;
                    txid = string.Empty;
                }
            }

            // The empty return only means the path finished; the caller checks txid to know
            // whether a TXID was obtained.
            reportarProgresso(txidOk ? "[ObterTXIDPixCopiaCola_Internal] Pix copia e cola encontrado com TXID." : "[ObterTXIDPixCopiaCola_Internal] Pix copia e cola encontrado, porém TXID não foi encontrado.", 100);
            return "";
        }

        /// <summary>
        /// Overload that reports progress straight to UAUPrompt on the current thread instead of
        /// posting through a captured context.
        /// </summary>
        private string ObterTXIDPixCopiaCola_Internal(string caminhoPdf, out string txid, out string copiaECola)
        {
            return ObterTXIDPixCopiaCola_Internal(caminhoPdf, out txid, out copiaECola, (msg, pct) => UAUPrompt.SetMessageProgress(msg, pct));
        }

        /// <summary>
        /// Returns the first linha digitável found in the PDF, both as the result and through the
        /// out value. When none is found it returns a message and leaves the out value empty, so
        /// only the out value tells the two cases apart. Exceptions from the service are not
        /// caught.
        /// </summary>
        public string ObterLinhaDigitavel(string caminhoPdf, out string linhaDigitavel)
        {
            linhaDigitavel = string.Empty;

            IBarCodeService barCodeService = FabricaServicos.CriarInstanciaObjeto<IBarCodeService>();

            List<string> linhaDigitaveis = barCodeService.ObterLinhaDigitavelPDF(caminhoPdf);

            if (linhaDigitaveis.Count < 1)
                return "Não foi encontrado nenhum pix copia e cola no arquivo PDF selecionado.";

            linhaDigitavel = linhaDigitaveis.First<string>();

            return linhaDigitaveis.First<string>();
        }

        /// <summary>
        /// Reads a two-digit length at indexes 36-37 and takes that many characters from index 38,
        /// turning each ';' into '/'. Example: if indexes 36-37 hold 20, the URL is the 20
        /// characters starting at index 38. Null or empty input gives an empty string; a short
        /// string or a non-numeric length becomes a generic invalid-payload exception.
        /// </summary>
        public string RetornaUrlPixCopiaECola(string pixCopiaECola)
        {
            int posInicio = 38;
            string url = string.Empty;

            try
            {
                if (!String.IsNullOrEmpty(pixCopiaECola))
                {
                    string tamanho = pixCopiaECola.Substring(posInicio - 2, 2);
                    url = pixCopiaECola.Substring(posInicio, int.Parse(tamanho));
                    url = url.Replace(';', '/');
                }
            }
            catch (Exception)
            {
                throw new Exception("O pix copia e cola encontrado é inválido.");
            }

            return url;
            

        }

        public string BuscaTokenJwtUrl(string url)
        {
            try
            {
                // ServicePointManager settings are process-wide, so this also applies to other
                // connections made through it in the same process.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

                string urlNormalizada = url;
                if (!urlNormalizada.StartsWith("http", StringComparison.OrdinalIgnoreCase))
                    urlNormalizada = "https://" + urlNormalizada;

                // Uses the system default proxy and authenticates to it with the process's default
                // credentials, while not sending those credentials to the target site.
                var handler = new HttpClientHandler
                {
                    AllowAutoRedirect = true,
                    UseProxy = true,
                    Proxy = WebRequest.DefaultWebProxy,
                    DefaultProxyCredentials = CredentialCache.DefaultCredentials,
                    UseDefaultCredentials = false
                };

                // Disposing the client also disposes the handler, since it was passed without a
                // disposeHandler argument.
                using (var client = new HttpClient(handler))
                {
                    // Timeout total da requisição
                    client.Timeout = TimeSpan.FromSeconds(30);

                    client.DefaultRequestHeaders.UserAgent.ParseAdd("UAU/1.0");
                    client.DefaultRequestHeaders.Accept.ParseAdd("*/*");

                    // Blocks on the async call; on the paths through the public wrappers this runs
                    // on a thread-pool thread.
                    var resp = client.GetAsync(urlNormalizada).GetAwaiter().GetResult();
                    try
                    {
                        resp.EnsureSuccessStatusCode();
                        return resp.Content.ReadAsStringAsync().GetAwaiter().GetResult();
                    }
                    finally
                    {
                        resp.Dispose();
                    }
                }
            }
            catch (Exception ex)
            {
                UAUPrompt.SetMessageProgress("Não foi possível acessar URL de cobrança.\n " + ex.Message, 100);
                throw new Exception(
                    "Não foi possível acessar a url da cobrança encontrada." +
                    "\nURL:" + url +
                    "\nPossíveis causas:" +
                    "\n• Bloqueio de rede/proxy no ambiente cloud." +
                    "\n• A cobrança está vencida." +
                    "\n• Serviço fora do ar." +
                    "\n\nMensagem de exceção: " + ex.Message);
            }
        }

        /// <summary>
        /// Delegates decoding to Token; any failure reports progress and becomes one generic
        /// exception, so the original error text is not passed on.
        /// </summary>
        public string DecodificaTokenJWT(string jwt)
        {
            try
            {
                return new Token().DecodificaTokenJWT(jwt);
            }
            catch (Exception)
            {
                UAUPrompt.SetMessageProgress("Não foi possível identificar o pix.", 100);
                throw new Exception("Não foi possível identificar o PIX Copia e Cola. Tente novamente ou informe manualmente.");
            }
        }

        /// <summary>
        /// Reads the txid member from the parsed JSON; a missing member or a value that cannot be
        /// indexed fails and becomes a generic exception with possible causes.
        /// </summary>
        public string ObterTxid(dynamic obj)
        {
            try
            {
                return obj["txid"].ToString();
            }
            catch (Exception)
            {
                throw new Exception("Não foi possível obter o TXID." +
                    "\nPossiveis causas:" +
                    "\nA cobrança está com data de pagamento vencida." +
                    "\nServiço de acesso a cobrança fora do ar." +
                    "\nTente novamente ou insira manualmente.");
            }
        }

        /// <summary>
        /// Walks top-level ID-length-value fields, each a two-character ID, a two-digit length and
        /// that many characters, dropping fields until ID 62 is at the front. Inside field 62 only
        /// the first subfield is checked: if its ID is 05 its value is returned, otherwise an empty
        /// string. Example: 000201 is ID 00, length 02, value 01 and is removed; a later
        /// 62070503ABC gives subfield 05 of length 03, so ABC is returned. With no field 62 the
        /// walk runs off the end and the exception reaches the caller.
        /// </summary>
        public string ObterTxidPixCopiaEColaEstatico(string pixCopiaECola)
        {
            try
            {
                string id = pixCopiaECola.Substring(0, 2);
                string tamanho = pixCopiaECola.Substring(id.Length, 2);
                string campo = pixCopiaECola.Substring(id.Length + tamanho.Length, int.Parse(tamanho));

                while (!id.Equals("62"))
                {
                    pixCopiaECola = pixCopiaECola.Remove(0, id.Length + tamanho.Length + campo.Length);

                    id = pixCopiaECola.Substring(0, 2);
                    tamanho = pixCopiaECola.Substring(id.Length, 2);
                    campo = pixCopiaECola.Substring(id.Length + tamanho.Length, int.Parse(tamanho));
                }

                if (id.Equals("62"))
                {
                    id = campo.Substring(0, 2);

                    if (id.Equals("05"))
                    {
                        tamanho = campo.Substring(id.Length, 2);
                        campo = campo.Substring(id.Length + tamanho.Length, int.Parse(tamanho));
                        return campo;
                    }
                }

                return "";
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Finds br.gov.bcb.pix01 ignoring case, then reads the two-digit length right after it and
        /// a key of that length. Example: text containing br.gov.bcb.pix0105KEY12 yields KEY12. A
        /// match at index 0 or no match gives an empty string; a bad length throws to the caller.
        /// </summary>
        public string ObterChavePixEstatico(string pixCopiaECola)
        {
            int posInicio;
            int tamanho;
            string chave = string.Empty;

            try
            {
                posInicio = pixCopiaECola.ToLower().IndexOf("br.gov.bcb.pix01"); // GUI

                if (posInicio > 0)
                {
                    // 16 is the length of the searched text, so posInicio now points at the length
                    // digits.
                    posInicio = posInicio + 16;

                    tamanho = int.Parse(pixCopiaECola.Substring(posInicio, 2));
                    chave = pixCopiaECola.Substring(posInicio + 2, tamanho);
                }

                return chave;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Strips a leading block with RemoverBlocoJson and parses the rest with Json.NET's untyped
        /// DeserializeObject; any failure reports progress and becomes a generic exception.
        /// </summary>
        public dynamic ObterJsonEnvio(string payload)
        {
            try
            {
                return JsonConvert.DeserializeObject(RemoverBlocoJson(payload));
            }
            catch (Exception)
            {
                UAUPrompt.SetMessageProgress("Não foi possível identificar o pix.", 100);
                throw new Exception("Não foi possível identificar o PIX Copia e Cola. Tente novamente ou informe manualmente.");
            }
        }

        /// <summary>
        /// Counts every brace, opening or closing, and when the count equals 2 at a dot keeps the
        /// text after that dot; the last such dot wins. Example: {"alg":"x"}.{"txid":"a"} reaches 2
        /// at the first closing brace, so the dot after it yields {"txid":"a"}. With no qualifying
        /// dot the input is returned unchanged.
        /// </summary>
        private string RemoverBlocoJson(string json)
        {
            int countAbreChaves = 0;
            string cobranca = string.Empty;

            for (int i = 0; i < json.Length; i++)
            {
                if (json[i] == '{' || json[i] == '}')
                    countAbreChaves++;

                if (countAbreChaves == 2 && json[i] == '.')
                    cobranca = json.Substring(i + 1);
            }

            if (String.IsNullOrEmpty(cobranca))
                return json;

            return cobranca;
        }

        /// <summary>
        /// Same thread-pool and progress pattern as ObterTXIDPixCopiaCola, but it starts from a
        /// payload already in hand and returns only txid; an empty return means the path finished.
        /// </summary>
        public string RetornaTxidDecodificado(string pixCopiaCola, out string txid)
        {
            txid = string.Empty;

            var uiContext = SynchronizationContext.Current;

            Action<string, int> reportarProgresso = (msg, pct) =>
            {
                if (uiContext != null)
                    uiContext.Post(_ => UAUPrompt.SetMessageProgress(msg, pct), null);
                else
                    UAUPrompt.SetMessageProgress(msg, pct);
            };

            string txidResult = string.Empty;
            string retorno = string.Empty;

            try
            {
                Task.Run(() =>
                {
                    retorno = RetornaTxidDecodificado_Internal(pixCopiaCola, out txidResult, reportarProgresso);
                }).Wait();

                txid = txidResult;
                return retorno;
            }
            catch (AggregateException ae)
            {
                var ex = ae.InnerException ?? ae;

                // On this path txid stays empty, unlike the PDF wrapper, which still returns
                // values found before the failure.
                reportarProgresso("Erro ao obter TXID.", 100);

                return "Não foi possível obter o TXID.\n" + ex.Message;
            }
            catch (Exception ex)
            {
                reportarProgresso("Erro ao obter TXID.", 100);

                return "Não foi possível obter o TXID.\n" + ex.Message;
            }
        }

        /// <summary>
        /// Classifies the payload, then takes either the dynamic network chain or the offline
        /// static walk. An invalid payload or any exception returns a message with txid left empty.
        /// A static payload without subfield 05 returns an empty string with an empty txid.
        /// </summary>
        private string RetornaTxidDecodificado_Internal(string pixCopiaCola, out string txid, Action<string, int> reportarProgresso)
        {
            txid = string.Empty;

            try
            {
                if (TipoPixCopieECola(pixCopiaCola) == TipoCopiaECola.Dynamic)
                {
                    string url = RetornaUrlPixCopiaECola(pixCopiaCola);
                    string token = BuscaTokenJwtUrl(url);
                    string txidJson = DecodificaTokenJWT(token);
                    dynamic resultado = ObterJsonEnvio(txidJson);

                    txid = ObterTxid(resultado);
                }
                else if (TipoPixCopieECola(pixCopiaCola) == TipoCopiaECola.Static)
                {
                    txid = ObterTxidPixCopiaEColaEstatico(pixCopiaCola);
                }
                else
                {
                    reportarProgresso("O pix copia e cola encontrado é inválido.", 100);
                    return "O pix copia e cola encontrado é inválido!";
                }

                return "";
            }
            catch (Exception ex)
            {
                reportarProgresso("Não foi possível obter o txid.", 100);

                return "Não foi possível obter o TXID." +
                    "\nPossíveis causas:" +
                    "\n• A cobrança está com data de pagamento vencida." +
                    "\n• Serviço de acesso à cobrança fora do ar." +
                    "\n• Tente novamente ou insira manualmente." +
                    "\n\nMensagem técnica: " + ex.Message;
            }
        }

        /// <summary>
        /// Returns the URL for Dynamic payloads and the key after br.gov.bcb.pix01 for Static ones,
        /// with no network access. Invalido gives an empty string, and parsing exceptions reach the
        /// caller.
        /// </summary>
        public string RetornaChavePix(string pixCopiaCola)
        {
            string chave = String.Empty;

            try
            {
                if (TipoPixCopieECola(pixCopiaCola) == TipoCopiaECola.Dynamic)
                    chave = RetornaUrlPixCopiaECola(pixCopiaCola).ToString();
                else if (TipoPixCopieECola(pixCopiaCola) == TipoCopiaECola.Static)
                    chave = ObterChavePixEstatico(pixCopiaCola);

                return chave;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
