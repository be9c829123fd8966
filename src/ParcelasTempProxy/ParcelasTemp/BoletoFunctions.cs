/*
 * Records event messages in memory and answers confirmations from a flag. MostraFormEvento chains
 * each message onto the earlier ones and sets ExisteEvento, Eventos reads the chain back as
 * newline-joined text, and Confirma answers from OpcaoConfirmar. Nothing in the class clears
 * recorded events, and the printing and input members return fixed values.
 */
using Talledex.UAU.Comp;
using SystemEmp;
using System;
using XArrayObject;
using ADODB;

namespace ParcelasTemp
{
    public partial class BoletoFunctions : IBoletoUAU, _IBoletoUAU
    {
        private bool ExisteEventoValue;

        /// <summary>
        /// Null until MostraFormEvento first runs. After that it holds the newest event, which is
        /// built with the previous one as its second constructor argument.
        /// </summary>
        private ExceptionValidacaoUAU EventosValue;

        public BoletoFunctions()
        {
            ExisteEventoValue = false;
            EventosValue = null;
        }

        public bool OpcaoConfirmar { get; set; }

        public bool ImpressaoBoletoBancario(XArray VetEmpBcoConta, byte bytBoletoCarne, bool blnBolSacadoDet, bool blnImpressoraLaser, bool blnCarneTresVias, bool blnEnviaEmail)
        {
            return true;
        }

        public void ImprimeBloquetos(FormularioBoleto EnuFormulario, XArray VetParametros, XArray vetDadosClientes, int lngPosVetCliente, string strVencimento, double dblValorDoc, string strNumDocumento, XArray VetInst)
        {
        }

        public bool ExisteEvento
        {
            get { return ExisteEventoValue; }
        }

        public string Eventos
        {
            get
            {
                // Walks from the newest event through InnerException and puts one message on each
                // line. If the constructor keeps its inner argument, events A then B read back as
                // B, newline, A. With no events the first Message access throws and the catch
                // returns null. An inner exception of another type fails the cast, so only the
                // newest message is returned.
                try
                {
                    ExceptionValidacaoUAU exceptionValidacaoUAU = EventosValue;
                    string result = "";
                    result = exceptionValidacaoUAU.Message;
                    while (exceptionValidacaoUAU.InnerException != null)
                    {
                        exceptionValidacaoUAU = (ExceptionValidacaoUAU)exceptionValidacaoUAU.InnerException;
                        result = result + System.Environment.NewLine + exceptionValidacaoUAU.Message;
                    }

                    return result;
                }
                catch (Exception)
                {
                    return EventosValue?.Message;
                }
            }
        }

        public string MyInput(ref string strMsg, ref string strTitulo, ref short intTipo, ref bool blnValidarNumero, ref byte bytCons, ref string strSegRetorno, short intColRetorno, string strValorPadrao, ref bool blnvisualizaCmdOk, short MaxLenTextBox)
        {
            return "";
        }

        public void MostraFormEvento(string strEvento, string strFonte, bool blnLocked)
        {
            if (EventosValue == null)
            {
                EventosValue = new ExceptionValidacaoUAU(strEvento);
            }
            else
            {
                EventosValue = new ExceptionValidacaoUAU(strEvento, EventosValue);
            }

            ExisteEventoValue = true;
        }

        /// <summary>
        /// Answers only from OpcaoConfirmar: -1 when it is set, otherwise 0.
        /// </summary>
        public short Confirma(string strMsg, int lngBotaoDef, ref bool blnButonCancel)
        {
            if (OpcaoConfirmar)
            {
                return -1;
            }

            return 0;
        }
    }
}
