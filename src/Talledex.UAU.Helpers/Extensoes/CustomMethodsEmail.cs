using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using MailKit.Net.Smtp;
using MimeKit;
using MailKit.Security;
using Newtonsoft.Json;
using System.Data;
using System.Linq;
using MailKit;
using Talledex.UAU.Helpers.Execucao;
using System.Reflection;

namespace Talledex.UAU.Helpers.Extensoes {
    /// <summary>
    /// Métodos genéricos para enviar e-mail com MailKit/MimeKit.
    /// </summary>
    public static class MailKitHelpers {
        // Constructor estático para registrar a resolução de assemblies
        static MailKitHelpers() {
            // The handler is attached once per AppDomain, when any member of this class is first
            // touched, so every later failed bind in the process also passes through
            // ResolveAssembly.
            AppDomain.CurrentDomain.AssemblyResolve += new ResolveEventHandler(ResolveAssembly);
        }

        // Método para auxiliar a resolução de assemblies
        static Assembly ResolveAssembly(object sender, ResolveEventArgs args) {
            // Extrair o nome do assemblyName solicitado e ajustar para incluir a extensão .dll
            string assemblyName = new AssemblyName(args.Name).Name + ".dll";

            // Construir o caminho completo para o assemblyName usando o diretório base onde a DLL do helper está localizada
            string assemblyPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, assemblyName);

            if (File.Exists(assemblyPath)) {
                // LoadFrom binds by path, so the file found in the base directory is used even
                // when its version differs from the one requested.
                return Assembly.LoadFrom(assemblyPath);
            }

            // Returning null lets the runtime keep its normal failure for assemblies that are not
            // beside the application.
            return null;
        }

        /// <summary>
        /// Cria uma lista de MailboxAddress
        /// </summary>
        /// <returns>Lista de objetos</returns>
        public static List<object> CreateMailboxAddressList() {
            // Lists are typed as object so that callers never need a compile-time reference to
            // MimeKit; MontarMensagem skips any item that is not a MailboxAddress.
            return new List<object>();
        }

        /// <summary>
        /// Cria uma instância de MailboxAddress
        /// </summary>
        /// <param name="name"></param>
        /// <param name="address"></param>
        /// <returns>Objeto MailboxAddress</returns>
        public static object CreateMailboxAddress(string name, string address) {
            return new MailboxAddress(name, address);
        }

        /// <summary>
        /// Throws InvalidCastException when the argument is not a MailboxAddress.
        /// </summary>
        public static string GetMailboxAddressName(object mailboxAddress) {
            return ((MailboxAddress)mailboxAddress).Name;
        }

        public static string GetMailboxAddressAddress(object mailboxAddress) {
            return ((MailboxAddress)mailboxAddress).Address;
        }

        /// <summary>
        /// Método para montar o servidor de e-mail SMTP para enviar um e-mail.
        /// </summary>
        /// <param name="smtpServer">Endereço do servidor SMTP.</param>
        /// <param name="smtpPort">Porta do servidor SMTP.</param>
        /// <param name="useSSL">Usar SSL para envio o e-mail.</param>
        /// <param name="smtpUser">Usuário de autenticação do servidor SMTP.</param>
        /// <param name="smtpPassword">Senha de autenticação do servidor SMTP.</param>
        /// <param name="emailMensagem">Mensagem do e-mail a ser enviado.</param>
        public static void CreateSmtpEnviarClient(string smtpServer, int smtpPort, bool useSSL, string smtpUser, string smtpPassword, object emailMensagem) {
            var smtpClient = new SmtpClient();
            try {
                // useSSL selects STARTTLS, which upgrades a plain connection, not implicit TLS; a
                // port that expects TLS from the first byte will not work with this flag.
                SecureSocketOptions secureSocketOptions = useSSL ? SecureSocketOptions.StartTls : SecureSocketOptions.None;
                smtpClient.Connect(smtpServer, smtpPort, secureSocketOptions);
                // Authentication is always attempted, so an empty user or password surfaces as a
                // wrapped failure rather than an anonymous send.
                smtpClient.Authenticate(smtpUser, smtpPassword);

                // Converte o objeto para MimeMessage
                var emailMensagemTypoSwitch = emailMensagem as MimeMessage;
                if (emailMensagemTypoSwitch != null) {
                    smtpClient.Send(emailMensagemTypoSwitch);
                    // The log is written only after Send returns; a logging failure still lands in
                    // the catch below, so the caller sees an error for a message that was already
                    // delivered.
                    RegistrarLogEnvioEmail(emailMensagemTypoSwitch);
                } else {
                    // This throw comes after Connect and Authenticate, so a wrong argument type is
                    // only detected once the server has been contacted.
                    throw new ArgumentException("O parâmetro emailMensagem não é do tipo MimeMessage.");
                }
                // On the success path the client is disconnected and then disposed; on failure
                // Dispose runs in the catch.
                smtpClient.Disconnect(true);
                smtpClient.Dispose();
            } catch (Exception ex) {
                smtpClient.Dispose();
                // Every failure, including the wrong-type ArgumentException, is rethrown as a
                // plain Exception with the original kept as InnerException.
                throw new Exception("Falha ao montar servidor de e-mail SMTP.", ex);
            }
        }

        /// <summary>
        /// Método que adiciona um arquivo anexo a partir de um stream na mensagem do e-mail.
        /// </summary>
        /// <param name="arquivo">Arquivo em stream a ser anexado</param>
        /// <param name="nomeArquivo">Nome do arquivo</param>
        /// <returns>Objeto MimePart contendo o anexo</returns>
        /// <exception cref="ApplicationException">Lança exceção em caso de falha na operação</exception>
        public static object AddAnexoStream(Stream arquivo, string nomeArquivo) {
            try {
                // The stream is neither copied nor rewound; it must stay open and positioned at
                // the start until the message has been sent.
                var attachment = new MimePart("application", "octet-stream") {
                    Content = new MimeContent(arquivo, ContentEncoding.Default),
                    ContentDisposition = new ContentDisposition(ContentDisposition.Attachment),
                    ContentTransferEncoding = ContentEncoding.Base64,
                    FileName = nomeArquivo
                };
                return attachment;
            } catch (Exception ex) {
                throw new ApplicationException("Erro ao adicionar anexo: " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Método para montar a mensagem do e-mail.
        /// </summary>
        /// <param name="msgEmail">Mensagem do e-mail a ser enviado.</param>
        /// <param name="remetente">E-mail do remetente do e-mail.</param>
        /// <param name="destinatarios">E-mails dos destinatários do e-mail.</param>
        /// <param name="cc">E-mails dos destinatários com cópia do e-mail.</param>
        /// <param name="cco">E-mails dos destinatários com cópia oculta do e-mail.</param>
        /// <param name="assunto">Assunto do e-mail.</param>
        /// <param name="conteudo">Corpo / conteúdo do e-mail.</param>
        /// <param name="confirmaLeitura">Habilita a confirmação de leitura do e-mail.</param>
        /// <param name="confirmaEntrega">Habilita a confirmação de entrega do e-mail.</param>
        /// <param name="listaAnexo">Lista de anexos a serem enviados no e-mail.</param>
        /// <returns>Corpo da mensagem do e-mail - MimeMessage.</returns>
        public static object MontarMensagem(object msgEmail, string remetente, List<object> destinatarios, List<object> cc, List<object> cco, string assunto, string conteudo, bool confirmaLeitura, bool confirmaEntrega, List<object> listaAnexo) {
            // The recipient lists are enumerated without null checks, so a null destinatarios, cc
            // or cco ends up as the wrapped ApplicationException below.
            try {
                var mimeMessage = msgEmail as MimeMessage;
                if (mimeMessage == null)
                    throw new ArgumentException("O parâmetro msgEmail não é do tipo MimeMessage.");

                // Adiciona os destinatários
                foreach (var dest in destinatarios) {
                    var mailbox = dest as MailboxAddress;
                    // Items that are not MailboxAddress are skipped silently, unlike attachments,
                    // which throw.
                    if (mailbox != null)
                        mimeMessage.To.Add(mailbox);
                }

                // Adiciona os destinatários em cópia
                foreach (var copy in cc) {
                    var mailbox = copy as MailboxAddress;
                    if (mailbox != null)
                        mimeMessage.Cc.Add(mailbox);
                }

                // Adiciona os destinatários em cópia oculta
                foreach (var hiddenCopy in cco) {
                    var mailbox = hiddenCopy as MailboxAddress;
                    if (mailbox != null)
                        mimeMessage.Bcc.Add(mailbox);
                }

                // Define o assunto do e-mail
                mimeMessage.Subject = assunto;
                // Define o corpo do e-mail
                var bodyBuilder = new TextPart(MimeKit.Text.TextFormat.Html) { Text = conteudo };
                mimeMessage.Body = bodyBuilder;
                // Define a prioridade do e-mail
                mimeMessage.Priority = MessagePriority.Normal;
                // Configura confirmação de leitura
                if (confirmaLeitura) {
                    // Both receipt headers carry the sender text exactly as passed in, not the
                    // From mailbox, and nothing checks that it is a valid address.
                    mimeMessage.Headers.Add("Disposition-Notification-To", remetente);
                }
                // Configura confirmação de entrega
                if (confirmaEntrega) {
                    mimeMessage.Headers.Add("X-Confirm-Reading-To", remetente);
                }

                // Adiciona anexos ao e-mail
                if (listaAnexo != null && listaAnexo.Count > 0) {
                    // The HTML part goes first so that clients show it as the body and the later
                    // parts as attachments.
                    var multipart = new Multipart("mixed");
                    // Adiciona o corpo do e-mail
                    multipart.Add(bodyBuilder);
                    foreach (var anexo in listaAnexo) {
                        var attachment = anexo as MimePart;
                        if (attachment != null) {
                            multipart.Add(attachment);
                        } else {
                            // One invalid item aborts the whole build; note that AddAnexoString
                            // and AddAnexoInline can return false, and passing that value here
                            // ends up in this throw.
                            throw new ArgumentException("Um dos itens da listaAnexo não é do tipo MimePart.");
                        }
                    }
                    // Define o corpo da mensagem com anexos
                    mimeMessage.Body = multipart;
                }
                return mimeMessage;
            } catch (Exception ex) {
                throw new ApplicationException("Erro ao construir objeto MimeMessage: " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Método que adiciona no objeto MailMessage o e-mail de remetente e um nome amigável de exibição, retornando uma instância de MimeMessage.
        /// </summary>
        /// <param name="remetente">E-mail do remetente.</param>
        /// <param name="nomeExibicaoRemetente">Nome amigável a ser exibido no e-mail do remetente.</param>
        /// <returns>Mensagem de e-mail do tipo MimeMessage.</returns>
        public static object AddRemetente(string remetente, string nomeExibicaoRemetente) {
            try {
                // When no display name is given, the address itself is used as the name.
                string remetenteNome = string.IsNullOrEmpty(nomeExibicaoRemetente) ? remetente : nomeExibicaoRemetente;
                var emailMensagem = new MimeMessage();
                emailMensagem.From.Add(new MailboxAddress(remetenteNome, remetente));
                return emailMensagem;
            } catch (Exception ex) {
                throw new ApplicationException("Erro ao construir objeto MimeMessage: " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Método que adiciona um arquivo anexo a partir do caminho física.
        /// </summary>
        /// <param name="arquivo">Caminho do arquivo no computador</param>
        /// <returns>Objeto MimePart contendo o anexo adicionado.</returns>
        /// <exception cref="ApplicationException">Lança exceção em caso de falha na operação</exception>
        public static object AddAnexoPath(string arquivo) {
            // The file is read fully into memory below, so no file handle stays open after this
            // method returns.
            try {
                // Armazenar o nome do arquivo
                string nomeArquivo = Path.GetFileName(arquivo);

                // Abrir o arquivo para leitura em modo binário para anexá-lo
                Stream file = new MemoryStream(File.ReadAllBytes(arquivo));

                var attachment = new MimePart("application", "octet-stream") {
                    Content = new MimeContent(file, ContentEncoding.Default),
                    ContentDisposition = new ContentDisposition(ContentDisposition.Attachment),
                    ContentTransferEncoding = ContentEncoding.Base64,
                    FileName = nomeArquivo
                };
                return attachment;
            } catch (Exception ex) {
                throw new ApplicationException("Erro ao adicionar anexo: " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Método que adiciona um anexo a partir de uma string contendo o conteúdo do arquivo.
        /// </summary>
        /// <param name="conteudo">Conteúdo do arquivo como string</param>
        /// <param name="nomeArquivo">Nome que será dado ao arquivo</param>
        /// <param name="encoderArquivo">Tipo de charset para encoding do conteúdo (default: ISO-8859-1)</param>
        /// <returns>Objeto MimePart contendo o anexo</returns>
        /// <exception cref="ApplicationException">Lança exceção em caso de falha na operação</exception>
        public static object AddAnexoString(string conteudo, string nomeArquivo, string encoderArquivo = "ISO-8859-1") {
            try {
                byte[] buffer;

                // Converter conteúdo para bytes usando o encoding apropriado
                switch (encoderArquivo.ToUpper()) {
                    case "UTF7":
                        buffer = Encoding.UTF7.GetBytes(conteudo);
                        break;
                    case "UTF8":
                        buffer = Encoding.UTF8.GetBytes(conteudo);
                        break;
                    case "UTF32":
                        buffer = Encoding.UTF32.GetBytes(conteudo);
                        break;
                    case "ASCII":
                        buffer = Encoding.ASCII.GetBytes(conteudo);
                        break;
                    case "UNICODE":
                        buffer = Encoding.Unicode.GetBytes(conteudo);
                        break;
                    default:
                        buffer = Encoding.GetEncoding(encoderArquivo).GetBytes(conteudo);
                        break;
                }

                // Se o buffer for válido e houver nome de arquivo, criar o anexo
                if (buffer != null && buffer.Length > 0 && !string.IsNullOrEmpty(nomeArquivo)) {
                    var stream = new MemoryStream(buffer);
                    var attachment = new MimePart("application", "octet-stream") {
                        Content = new MimeContent(stream, ContentEncoding.Default),
                        ContentDisposition = new ContentDisposition(ContentDisposition.Attachment),
                        ContentTransferEncoding = ContentEncoding.Base64,
                        FileName = nomeArquivo
                    };
                    return attachment;
                }

                // The return value is the boolean false rather than null, so callers must check
                // the type before adding the result to listaAnexo.
                return false;
            } catch (Exception ex) {
                throw new ApplicationException("Erro ao adicionar anexo: " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Método que registra o log referente a todos os dados do envio do e-mail via MailKit. Este método pode ser modificado e aprimorado para conter outras informações que serão gravadas no log.
        /// </summary>
        /// <param name="emailMensagem">Objeto da mensagem enviada pelo método CreateSmtpEnviarClient, este objeto recebe todas as configurações de envio do e-mail feita anteriormente.</param>
        private static void RegistrarLogEnvioEmail(MimeMessage emailMensagem) {
            EstruturaBaseEmail emailMensagemRegularBelo = new EstruturaBaseEmail();
            // popula o objeto com os dados do e-mail montado
            try {
                // Obtém o endereço do primeiro remetente
                emailMensagemRegularBelo.From = emailMensagem.From.Mailboxes.First().Address;
                // percorre os destinatarios do email e carrega os endereços no objeto
                foreach (var to in emailMensagem.To.Mailboxes) {
                    emailMensagemRegularBelo.Para.Add(to.Address);
                }

                // percorre os destinatários com cópia, do email e carrega os endereços no objeto
                foreach (var cc in emailMensagem.Cc.Mailboxes) {
                    emailMensagemRegularBelo.Cc.Add(cc.Address);
                }
                // percorre os destinatários com cópia oculta, do email e carrega os endereços no objeto
                foreach (var cco in emailMensagem.Bcc.Mailboxes) {
                    emailMensagemRegularBelo.Cco.Add(cco.Address);
                }
                emailMensagemRegularBelo.Subject = emailMensagem.Subject;
                // With attachments the body is a Multipart, so for those messages the log records
                // the placeholder text instead of the HTML.
                var textPart = emailMensagem.Body as TextPart;
                if (textPart != null) {
                    emailMensagemRegularBelo.Body = textPart.Text;
                } else {
                    emailMensagemRegularBelo.Body = "Não foi possível extrair o corpo do e-mail.";
                }
                // serializa objeto para recuperar string JSON
                string emailMensagemSerializada = JsonConvert.SerializeObject(emailMensagemRegularBelo);
                // registrar string JSON como informação de log
                Sistema.UAUInfra.UAULogger.LogInformation("Dados do envio do e-mail: " + emailMensagemSerializada);
            } catch (Exception ex) {
                throw new ApplicationException("Erro ao registrar log de envio de e-mail: " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Método que adiciona um arquivo anexo a partir de um array de bytes
        /// </summary>
        /// <param name="buffer">Bytes do arquivo a ser anexado</param>
        /// <param name="nomeArquivo">Nome do arquivo</param>
        /// <returns>Objeto MimePart contendo o anexo</returns>
        /// <exception cref="ApplicationException">Lança exceção em caso de falha na operação</exception>
        public static object AddAnexoArrayByte(byte[] buffer, string nomeArquivo) {
            try {
                // A null buffer makes MemoryStream throw, and that is rethrown as an
                // ApplicationException.
                var stream = new MemoryStream(buffer);
                var attachment = new MimePart("application", "octet-stream") {
                    Content = new MimeContent(stream, ContentEncoding.Default),
                    ContentDisposition = new ContentDisposition(ContentDisposition.Attachment),
                    ContentTransferEncoding = ContentEncoding.Base64,
                    FileName = nomeArquivo
                };
                return attachment;
            } catch (Exception ex) {
                throw new ApplicationException("Erro ao adicionar anexo: " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Método que adiciona um arquivo anexo INLINE a partir de um stream na mensagem do e-mail.
        /// </summary>
        /// <param name="arquivo">Arquivo em stream a ser anexado</param>
        /// <param name="nomeArquivo">Nome do arquivo</param>
        /// <returns>Objeto MimePart contendo o anexo</returns>
        public static object AddAnexoInline(MemoryStream arquivo, string nomeArquivo) {
            try {
                // Certifique-se de que o stream esteja na posição inicial
                arquivo.Position = 0;

                // The content type is always image/jpeg, whatever the stream holds, and the
                // ContentId is taken from nomeArquivo as given.
                var attachment = new MimePart("image", "jpeg") // Especifique o tipo MIME correto para a imagem
                {
                    Content = new MimeContent(arquivo, ContentEncoding.Default),
                    ContentDisposition = new ContentDisposition(ContentDisposition.Inline),
                    ContentTransferEncoding = ContentEncoding.Base64,
                    ContentId = nomeArquivo // Defina o ContentId conforme necessário
                };
                return attachment;
            } catch (Exception) {
                // Any failure, including a null stream, returns false instead of throwing.
                return false;
            }
        }

        /// <summary>
        /// Método que adiciona todas as strings base64 encontradas na lista de strings bases64 criando anexos do Tipo formatado "sufixo" com os nomes "nomeArquivo '" +'sequencia numerica? + '.' + sufixo".
        /// <para Nome="sufixo">Extenção do arquivo</para>
        /// <para Nome="nomeArquivo">Nome do arquivo</para>
        /// </summary>
        public static object AddAnexoBase64(List<string> bases64, string nomeArquivo, string sufixo) {

            // The return value is a List<object>, not a single part, so its items have to be added
            // to listaAnexo one by one.
            List<object> anexos = new List<object>();

            try {

                // Suffixes shorter than three characters become pdf; the MIME type is looked up
                // from the suffix, for example application/pdf.
                if (sufixo.Length < 3) {
                    sufixo = "pdf";
                }

                if (nomeArquivo.Length < 3) {
                    nomeArquivo = "Anexo";
                }

                int sequenciaNomeArquivo = 1;

                foreach (var base64 in bases64) {

                    // Invalid base64 throws FormatException and aborts the whole list. Empty
                    // results are skipped without taking a sequence number, so the names stay
                    // contiguous, for example "Anexo 1.pdf", "Anexo 2.pdf".
                    byte[] buffer = Convert.FromBase64String(base64);

                    if (buffer != null && buffer.Length != 0) {

                        var stream = new MemoryStream(buffer);

                        var attachment = new MimePart(ContentType.Parse(MimeTypes.GetMimeType(nomeArquivo + "." + sufixo))) {
                            Content = new MimeContent(stream, ContentEncoding.Default),
                            ContentDisposition = new ContentDisposition(ContentDisposition.Attachment),
                            ContentTransferEncoding = ContentEncoding.Base64,
                            FileName = nomeArquivo + " " + sequenciaNomeArquivo + "." + sufixo
                        };

                        var anexo = attachment;

                        anexos.Add(anexo);

                        sequenciaNomeArquivo++;

                    }
                }

                return anexos;

            } catch (Exception ex) {
                throw new ApplicationException("Erro ao adicionar anexo: " + ex.Message, ex);
            }
        }

    }

    /// <summary>
    /// Estrutura de e-mail no formato json.
    /// </summary>
    public class EstruturaBaseEmail {

        /// <summary>
        /// Armazena o email do remetente.
        /// </summary>
        public string From { get; set; }

        /// <summary>
        /// Armazena uma lista de destinatários.
        /// </summary>
        public List<string> Para { get; set; } = new List<string>() { };

        /// <summary>
        /// Armazena uma lista de destinatários com cópia.
        /// </summary>
        public List<string> Cc { get; set; } = new List<string>() { };

        /// <summary>
        /// Armazena uma lista de destinatários com cópia oculta.
        /// </summary>
        public List<string> Cco { get; set; } = new List<string>() { };

        /// <summary>
        /// Armazena o título do assunto do e-mail.
        /// </summary>
        public string Subject { get; set; }

        /// <summary>
        /// Armazena o conteúdo do corpo do e-mail.
        /// </summary>
        public string Body { get; set; }

    }
}
