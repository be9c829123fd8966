/*
 * Implements an application object that other programs call to check user permissions and to
 * collect errors and alerts. The login passed to the constructor is the user checked by ValidaPerm
 * and named in its permission message. ValidaErros builds an exception chain that MensagemErros
 * later flattens into one string. Alerta accumulates messages that MensagensAlerta returns.
 */
using System;
namespace ParcelasTemp
{
    /// <summary>
    /// Classe de compatibilidade com a classe AplicativoUAU, do VBA.
    /// Utilizada para permitir que os programas possam serem chamados por outros programas.
    /// </summary>
    public class AplicativoUAU : IAplicativoUAU, _IAplicativoUAU
    {
        /// <summary>
        /// Newest error is the outer exception; each earlier error sits as its InnerException.
        /// </summary>
        private Exception ErrosValue;
        private string UsuarioValue;
        /// <summary>
        /// Set only for non-validation errors, so validation messages alone leave it false.
        /// </summary>
        private bool OcorreuErrosValue;
        /// <summary>
        /// Stays null until ValidaPerm runs or a caller assigns it.
        /// </summary>
        private string MensPermValue;
        private string AlertaValue;

        public AplicativoUAU(string usrLogin)
        {
            ErrosValue = null;
            AlertaValue = "";
            // ValidaPerm calls ToUpper on this value, so a null login makes that call throw.
            UsuarioValue = usrLogin;
            OcorreuErrosValue = false;
        }

        public void FecharUAU()
        {
        }

        public void Porcent(double dblXPos)
        {
        }

        public void SetPrompt(ref short intTipo, ref string strTexto)
        {
        }

        public Exception Erros
        {
            get
            {
                return ErrosValue;
            }
        }

        public bool OcorreuErros
        {
            get
            {
                return OcorreuErrosValue;
            }
        }

        public string MensagemErros
        {
            get
            {
                try
                {
                    if (ErrosValue == null)
                        return "";

                    // Because newer errors wrap older ones, the text runs newest first: after
                    // errors A then B it reads "B | A".
                    string strMsgErros = ErrosValue.Message;

                    // Junta todas as InnerExceptions
                    for (Exception novoErro = ErrosValue.InnerException; novoErro != null; novoErro = novoErro.InnerException)
                    {
                        strMsgErros += " | " + novoErro.Message;
                    }

                    return strMsgErros;
                }
                catch (Exception)
                {
                    // Falls back to the outermost message alone if walking the chain fails.
                    return ErrosValue.Message;
                }
            }
        }

        public string MensPerm
        {
            get
            {
                return MensPermValue;
            }
            set
            {
                MensPermValue = value;
            }
        }

        public void SetarFocoTelaLog()
        {
        }

        public short ValidaPerm(short intPermissao, short intOperacaoUsuario, string strObra, string strPrg, string strEmpVenda = null)
        {
            try
            {
                Talledex.UAU.Comp.GerPermissoes objPermissoes = new Talledex.UAU.Comp.GerPermissoes();

                bool possuiPermissao;
                // The short is cast straight to the enum, so its value must match an enum member's
                // numeric value.
                Talledex.UAU.Comp.EnumPermissaoUAU operacao = (Talledex.UAU.Comp.EnumPermissaoUAU)intOperacaoUsuario;
                // Se for informado a empresa, passa a empresa para o comp de permissões, se não passa só o programa.
                if (!string.IsNullOrEmpty(strEmpVenda))
                    possuiPermissao = objPermissoes.PossuiPermissao(UsuarioValue, short.Parse(strEmpVenda), strObra, strPrg, operacao);
                else
                    possuiPermissao = objPermissoes.PossuiPermissao(UsuarioValue, strPrg, operacao);

                // The denial message is rebuilt on every call, even when permission is granted, so
                // MensPerm always describes the most recent check.
                MensPermValue = "Usuário(a): " + UsuarioValue.ToUpper() + Environment.NewLine;
                MensPermValue = MensPermValue + "Você não tem permissão para: " + intOperacaoUsuario + Environment.NewLine;
                MensPermValue = MensPermValue + "Suas permissões: " + intPermissao + Environment.NewLine + Environment.NewLine;
                MensPermValue = MensPermValue + "Entre em contato com o Administrador do Sistema" + Environment.NewLine;

                if (!string.IsNullOrWhiteSpace(strPrg))
                    MensPermValue = MensPermValue + "Solicite sua permissão para o seguinte programa: " + strPrg + Environment.NewLine;
                else
                    MensPermValue = MensPermValue + "Solicite sua permissão para o programa da tela de origem. " + Environment.NewLine;

                if (!string.IsNullOrEmpty(strObra))
                    MensPermValue = MensPermValue + "e para a seguinte obra: " + strObra;
                
                // Returns -1 when permission is granted and 0 when it is not, matching VB's True
                // and False.
                return (short)(possuiPermissao ? -1 : 0);
            }
            catch
            {
                throw;
            }
        }

        public string MensagensAlerta
        {
            get
            {
                return AlertaValue;
            }
        }

        public double ValidaErros(object intErro, string strOrigem, ref ADODB.Recordset rsTab)
        {
            // Atribui o gerador de exceções.
            if (((dynamic)intErro).number.ToString() == Talledex.UAU.Comp.EnumErrosUAU.ValidacaoUAU.ToString())
            {
                // Validation errors are chained like other errors but do not set
                // OcorreuErrosValue.
                if (ErrosValue == null)
                    ErrosValue = new Talledex.UAU.Comp.ExceptionValidacaoUAU(((dynamic)intErro).Description);
                else
                    ErrosValue = new Talledex.UAU.Comp.ExceptionValidacaoUAU(((dynamic)intErro).Description, ErrosValue);
            }
            else
            {
                OcorreuErrosValue = true;

                if (ErrosValue == null)
                    ErrosValue = new Exception(((dynamic)intErro).Description + " | " + strOrigem + " | " + ((dynamic)intErro).Source);
                else
                    ErrosValue = new Exception(((dynamic)intErro).Description + " | " + strOrigem + " | " + ((dynamic)intErro).Source, ErrosValue);
            }

            // Returns the incoming error number unchanged.
            return ((dynamic)intErro).Number;
        }

        public void Alerta(string strMsg, int lngIcone)
        {
            // The first message is stored alone and later ones are appended after " | ": "A" then
            // "B" gives "A | B".
            AlertaValue = (AlertaValue == null || AlertaValue == "") ? AlertaValue + strMsg : AlertaValue + " | " + strMsg;
        }
    }
}
