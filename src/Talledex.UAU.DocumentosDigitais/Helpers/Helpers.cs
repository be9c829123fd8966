/*
 * Holds two small helper types. One is a result object pairing a success flag with a message. The
 * other is an attribute that attaches one or more string values plus a description to enum
 * members, which SistemaHelpers reads back.
 */
using System;

namespace Talledex.UAU.DocumentosDigitais.Helpers
{
    public class DocumentosDigitaisEventArgs
    {
        public DocumentosDigitaisEventArgs(bool sSucesso, string sMensagem)
        {
            this.Mensagens = sMensagem;
            this.Sucesso = sSucesso;

        }
        public string Mensagens { get; set; }
        public bool Sucesso { get; set; }
    }


    public class EnumValueAttribute : Attribute
    {
        
        /// <summary>
        /// Leaves Valores and Descricao null; only Valor is set.
        /// </summary>
        public EnumValueAttribute()
        {
            Valor = string.Empty;
        }

        public EnumValueAttribute(string valor, string descricao = "")
        {
            Valor = valor;
            Valores = new string[] { valor };
            Descricao = descricao;
        }

        /// <summary>
        /// Valor is taken from the first element, so an empty array throws IndexOutOfRangeException
        /// and a null array throws NullReferenceException.
        /// </summary>
        public EnumValueAttribute(string[] valores, string descricao = "")
        {
            Valores = valores;
            Valor = valores[0];
            Descricao = descricao;
        }

        public string[] Valores { get; set; }
        public string Valor { get; set; }
        public string Descricao { get; set; }
    }
}
