/*
 * Manages signature envelopes across four providers: DocuSign, ClickSign, AssineOnline and
 * SeniorSign. The constructor gets one envelope object per provider plus the integration domain
 * from FabricaServicos, and hooks one handler to each provider's Executando event so their
 * progress messages come out through this class's own Executando. Query methods read envelopes,
 * signatories and files from the domain and map them into caller types. Download and cancel turn
 * the chosen rows into file DTOs, then route by comparing the rows' ServicoDocDigital with each
 * provider's NomeIntegracao, with AssineOnline as the fallback. Status sync, resend and signing
 * URL always go to SeniorSign.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.DocumentosDigitais;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces;
using Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais
{
    public class GestaoDeAssinaturaService : ServicesBase
    {
        /// <summary>
        /// Source of all envelope, signatory and file queries.
        /// </summary>
        private IDocumentosDigitaisIntegracao dominio { get; set; }
        /// <summary>
        /// The four provider objects live as long as this service; their NomeIntegracao values are
        /// what download and cancel compare against.
        /// </summary>
        private IEnvelopes EnvelopeDocuSign { get; set; }
        private Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign.IEnvelopes EnvelopeClickSign { get; set; }
        private Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline.IEnvelopes EnvelopeAssineOnline { get; set; }
        private Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign.IEnvelopes EnvelopeSeniorXSign { get; set; }

        /// <summary>
        /// Raised for messages from any of the four providers; the sender is always this service,
        /// so the event does not identify which provider spoke.
        /// </summary>
        public event GenericoEventHandler<string> Executando;
        private void Gestao_Executando(object sender, DocumentosDigitaisEventArgs e)
        {
            // Copies the provider's messages and success flag into a GenericoEventArgs<string>;
            // with no subscriber the null-conditional call does nothing.
            Executando?.Invoke(this, new GenericoEventArgs<string>(e.Mensagens, e.Sucesso));
        }
        public GestaoDeAssinaturaService()
        {
            this.EnvelopeDocuSign = FabricaServicos.CriarInstanciaObjeto<IEnvelopes>();
            this.EnvelopeClickSign = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign.IEnvelopes>();
            this.EnvelopeAssineOnline = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline.IEnvelopes>();
            this.EnvelopeSeniorXSign = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign.IEnvelopes>();
            this.dominio = FabricaServicos.CriarInstanciaObjeto<IDocumentosDigitaisIntegracao>();
            // The handlers are attached here only and never detached in this class, so each
            // provider object keeps a reference back to this service while it lives.
            this.EnvelopeDocuSign.Executando += new Talledex.UAU.DocumentosDigitais.Helpers.DocumentosDigitaisEventHandler(Gestao_Executando);
            this.EnvelopeClickSign.Executando += new Talledex.UAU.DocumentosDigitais.Helpers.DocumentosDigitaisEventHandler(Gestao_Executando);
            this.EnvelopeAssineOnline.Executando += new Talledex.UAU.DocumentosDigitais.Helpers.DocumentosDigitaisEventHandler(Gestao_Executando);
            this.EnvelopeSeniorXSign.Executando += new Talledex.UAU.DocumentosDigitais.Helpers.DocumentosDigitaisEventHandler(Gestao_Executando);
        }
        /// <summary>
        /// codigoDoEnvelope is forwarded to the domain call to filter by envelope code.
        /// </summary>
        public List<T> ConsultarEnvelopesDeDocumentos<T>(DateTime? dataInicio = null, DateTime? DataFim = null, string Status = null, int? codigoDoEnvelope = null, string ServicosAssinatura = null, List<int> ProcSemPerm = null) where T : class, IGestaoDeAssinaturasModel
        {
            // Excluded process ids are sent to the domain as one comma-separated string: [3, 7]
            // becomes "3,7", and a null or empty list becomes an empty string.
            string map = string.Empty;

            if (ProcSemPerm != null)
            {
                map = string.Join(",", ProcSemPerm);
            }

            // The other filters are forwarded as given, nulls included. Each row's numeric Id
            // becomes the string Codigo, and ParametroExtr becomes Parametro.
            return dominio.ConsultarEnvelopesDeDocumentos(dataInicio, DataFim, Status, codigoDoEnvelope, ServicosAssinatura, map).Select(x =>
            {
                T item = Activator.CreateInstance<T>();
                item.Status = x.Status;
                item.StatusDescricao = x.StatusDescricao;
                item.ServicoDocDigital = x.ServicoDocDigital;
                item.Codigo = x.Id.ToString();
                item.Descricao = x.Descricao;
                item.ProcessoVinculado = x.ProcessoVinculado;
                item.Documento = x.Documento;
                item.NomeDocumento = x.NomeDocumento;
                item.DataDeCadastro = x.DataCadastro;
                item.UsuarioDeCadastro = x.UsuarioDeCadastro;
                item.Parametro = x.ParametroExtr;
                item.NumExterno = x.NumExterno;
                return item;
            }).ToList();
        }

        public List<T> ConsultarEnvelopesDeDocumentosProcessoVinculado<T>(int tipoProcesso, int empresa, string obra, string codigo) where T : class, IGestaoDeAssinaturasModel
        {
            // Filters by process type, company, obra and code. The mapping matches the general
            // query, except that ProcessoVinculado is not copied and keeps T's default.
            return dominio.ConsultarEnvelopesDeDocumentosProcessosVinculado(tipoProcesso, empresa, obra, codigo).Select(x =>
            {
                T item = Activator.CreateInstance<T>();
                item.Status = x.Status;
                item.StatusDescricao = x.StatusDescricao;
                item.ServicoDocDigital = x.ServicoDocDigital;
                item.Codigo = x.Id.ToString();
                item.Descricao = x.Descricao;
                item.Documento = x.Documento;
                item.NomeDocumento = x.NomeDocumento;
                item.DataDeCadastro = x.DataCadastro;
                item.UsuarioDeCadastro = x.UsuarioDeCadastro;
                item.Parametro = x.ParametroExtr;
                item.NumExterno = x.NumExterno;
                return item;
            }).ToList();
        }

        public List<T> ConsultarSignatariosDoEnvelope<T>(int? codigoDoEnvelope = null) where T : class, ISignatariosDoEnvelopeModel
        {
            // Only the envelope code is used as a filter; the domain's first three filters are
            // passed as null, and a null code is forwarded as null.
            return dominio.ConsultarSignatariosDoEnvelope(null, null, null, codigoDoEnvelope).Select(x =>
            {
                T item = Activator.CreateInstance<T>();
                item.Status = x.Status;
                item.StatusDescricao = x.StatusDescricao;
                item.ServicoDocDigital = x.ServicoDocDigital;
                item.Codigo = x.Id.ToString();
                item.Nome = x.Nome;
                item.Email = x.Email;
                item.StatusDoEnvelope = x.StatusDoEnvelope;
                // Converts the numeric signer action into a display label; any code other than 2,
                // 3 or 4 (such as 0 or 5) shows the same label as 1.
                switch (x.AcaoSignatario)
                {
                    case 1:
                        item.AcaoSignatario = "1 - Assinar";
                        break;
                    case 2:
                        item.AcaoSignatario = "2 - Apenas em cópia";
                        break;
                    case 3:
                        item.AcaoSignatario = "3 - Receber cópia antes de assinar";
                        break;
                    case 4:
                        item.AcaoSignatario = "4 - Assinar pioneiramente";
                        break;
                    default:
                        item.AcaoSignatario = "1 - Assinar";
                        break;
                }
                return item;
            }).ToList();
        }

        public List<T> ConsultarArquivosDoEnvelope<T>(int codigoDoEnvelope) where T : class, IArquivosDoEnvelopeModel
        {
            // Copies the file number, envelope number, name, extension, order and external
            // parameter of each stored file one to one.
            return dominio.ConsultarArquivosDoEnvelope(codigoDoEnvelope).Select(x =>
            {
                T item = Activator.CreateInstance<T>();
                item.Num_envd = x.Num_envd;
                item.NumEnv_envd = x.NumEnv_envd;
                item.Nome_envd = x.Nome_envd;
                item.Extensao_envd = x.Extensao_envd;
                item.Ordem_envd = x.Ordem_envd;
                item.ParametroExterno_envd = x.ParametroExterno_envd;
                return item;
            }).ToList();
        }

        public void SincronizarStatusAssinatura(string numeroExterno, out string mensagemRetorno)
        {
            //Usado somente para SeniorXSign
            this.EnvelopeSeniorXSign.SincronizarStatusEnvelope(numeroExterno, out mensagemRetorno);
        }

        public void AlterarStautsCanceladoEnvelopeUAU(string numeroExterno)
        {
            //Usado somente para SeniorXSign
            this.EnvelopeSeniorXSign.AlterarStautsCanceladoEnvelopeUAU(numeroExterno);
        }

        /// <summary>
        /// Resends by calling SeniorSign's concluding send with both flags set to true.
        /// </summary>
        public void ReenviarAssinatura(string numeroExterno)
        {
            //Usado somente para SeniorXSign
            this.EnvelopeSeniorXSign.ConcluirEnvioEnvelope(numeroExterno, true, true);
        }

        public bool BaixarEnvelopeDeDocumentos<TGst>(List<TGst> Envelope) where TGst : class, IGestaoDeAssinaturasModel
        {
            // One DTO per selected row, collected for the providers that take a file list.
            List<Dal.Interfaces.Dto.IEnvelopesDocsDto> _listaarquivos = new List<Dal.Interfaces.Dto.IEnvelopesDocsDto>();
            string _nomeINtegracao = string.Empty;

            foreach (var ls in Envelope)
            {
                // The DocuSign object creates the DTO for every row, whichever provider the rows
                // belong to. Documento must parse as an int or Convert.ToInt32 throws
                // FormatException; a null Documento gives 0.
                var param = this.EnvelopeDocuSign.CreateNewEnvelopesDocsDto();
                param.Num_envd = Convert.ToInt32(ls.Documento);
                param.ParametroExterno_envd = ls.Parametro;
                _listaarquivos.Add(param);
                // Overwritten on each pass, so routing uses the provider of the last row; with an
                // empty list the name stays empty.
                _nomeINtegracao = ls.ServicoDocDigital;
            }

            // Each provider takes different input: DocuSign and AssineOnline get the first row's
            // NumExterno, ClickSign gets the DTO list, and SeniorSign gets the first row's
            // Parametro and NomeDocumento. Any name matching none of the first three, including an
            // empty one, falls to AssineOnline, where Envelope[0] throws
            // ArgumentOutOfRangeException for an empty list.
            if (_nomeINtegracao == this.IntegracaoNomeDocuSign)
            {
                return this.EnvelopeDocuSign.BaixandoDocumentos(Envelope[0].NumExterno);
            }
            else if (_nomeINtegracao == this.IntegracaoNomeClickSign)
            {
                return this.EnvelopeClickSign.BaixandoDocumentos(_listaarquivos);
            }
            else if (_nomeINtegracao == this.IntegracaoNomeSeniorXSign)
            {
                return this.EnvelopeSeniorXSign.BaixandoDocumento(Envelope[0].Parametro, Envelope[0].NomeDocumento);
            }
            else
            {
                return this.EnvelopeAssineOnline.BaixandoDocumentos(Envelope[0].NumExterno);
            }
        }

        public bool CancelarEnvelopeDeDocumentos<TGst>(List<TGst> Envelope) where TGst : class, IGestaoDeAssinaturasModel
        {
            // Builds the same DTO list as the download path, with the same Convert.ToInt32 rule
            // for Documento and the same last-row provider choice.
            List<Dal.Interfaces.Dto.IEnvelopesDocsDto> _listaarquivos = new List<Dal.Interfaces.Dto.IEnvelopesDocsDto>();
            string _nomeINtegracao = string.Empty;

            foreach (var ls in Envelope)
            {
                var param = this.EnvelopeDocuSign.CreateNewEnvelopesDocsDto();
                param.Num_envd = Convert.ToInt32(ls.Documento);
                param.ParametroExterno_envd = ls.Parametro;
                _listaarquivos.Add(param);
                _nomeINtegracao = ls.ServicoDocDigital;
            }

            // DocuSign and ClickSign get the DTO list, SeniorSign gets the first row's NumExterno
            // with an empty second argument, and AssineOnline, the fallback, gets both the list
            // and the first row's NumExterno.
            if (_nomeINtegracao == this.IntegracaoNomeDocuSign)
            {
                return this.EnvelopeDocuSign.CancelandoDocumentos(_listaarquivos);
            }
            else if (_nomeINtegracao == this.IntegracaoNomeClickSign)
            {
                return this.EnvelopeClickSign.CancelandoDocumentos(_listaarquivos);
            }
            else if (_nomeINtegracao == this.IntegracaoNomeSeniorXSign)
            {
                return this.EnvelopeSeniorXSign.CancelandoEnvelope(Envelope[0].NumExterno, "");
            }
            else
            {
                return this.EnvelopeAssineOnline.CancelandoDocumentos(_listaarquivos, Envelope[0].NumExterno);
            }
        }
        /// <summary>
        /// Forwards the envelope id and signer email to SeniorSign only, returning its URL and its
        /// message through the out parameter.
        /// </summary>
        public string GerarUrlParaAssinatura(string envelipeId, string email, out string mensagemRetorno)
        {
            return this.EnvelopeSeniorXSign.ConsultarUrlAssinaturaEnvelope(envelipeId, email, out mensagemRetorno);
        }
        /// <summary>
        /// These instance names are read live from the provider objects on each access, unlike the
        /// static cached names in the general ConfiguracaoService; they are what the download and
        /// cancel routing compares against.
        /// </summary>
        public string IntegracaoNomeDocuSign
        {
            get
            {
                return this.EnvelopeDocuSign.NomeIntegracao;
            }
        }
        public string IntegracaoNomeClickSign
        {
            get
            {
                return this.EnvelopeClickSign.NomeIntegracao;
            }
        }
        public string IntegracaoNomeAssineOnLine
        {
            get
            {
                return this.EnvelopeAssineOnline.NomeIntegracao;
            }
        }

        public string IntegracaoNomeSeniorXSign
        {
            get
            {
                return this.EnvelopeSeniorXSign.NomeIntegracao;
            }
        }

    }
}
