/*
 * Carries event data: ExecutorEventArgs holds a component and an Executar flag that starts true
 * and that receivers can change, while MensagemEventArgs holds a read-only message, an ID and a
 * progress value that defaults to 0.
 */
using System;
using System.Xml.Serialization;
using Newtonsoft.Json;

namespace VelraVio.Controller
{
    public class ExecutorEventArgs : EventArgs
    {
        #region [ Construtores ]
        public ExecutorEventArgs(ComponenteControl cComponente)
        {
            this.Componente = cComponente;
            this.Executar = true;
        }
        #endregion [ Construtores ]

        #region [ Propriedades ]
        public ComponenteControl Componente { get; set; }
        public bool Executar { get; set; }
        #endregion [ Propriedades ]
    }

    public class MensagemEventArgs : EventArgs
    {
        #region [ Construtores ]
        public MensagemEventArgs(int cID, string cMensagem, int cProgresso = 0)
        {
            this.Mensagem = cMensagem;
            this.Progresso = cProgresso;
            this.ID = cID;
        }
        #endregion [ Construtores ]

        #region [ Propriedades ]
        public string Mensagem { get; private set; }
        public int Progresso { get; private set; }
        public int ID { get; private set; }
        #endregion [ Propriedades ]
    }
}
