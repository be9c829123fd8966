/*
 * Holds one log entry, either built empty and filled through its setters or copied member by
 * member from a dynamic source object.
 */
using System;

namespace Talledex.UAU.Reports.Seguranca.LGPD.Modelos
{
    class RegistroLog
    {
        #region Constructors

        public RegistroLog()
        {
        }

        /// <summary>
        /// Each member is bound at runtime. A null info, a missing member, or an ID or DataCadastro
        /// that cannot convert to int or DateTime throws here.
        /// </summary>
        public RegistroLog(dynamic info)
        {
            ID = info.ID;
            Acao = info.Acao;
            TipoPessoa = info.TipoPessoa;
            Contexto = info.Contexto;
            Descricao = info.Descricao;
            Resumo = info.Resumo;
            ObrigacaoFiscal = info.ObrigacaoFiscal;
            Origem = info.Origem;
            DataCadastro = info.DataCadastro;
            Usuario = info.Usuario;
        }

        #endregion Constructors

        #region Properties

        public int ID { get; set; }

        public string Acao { get; set; }

        public string TipoPessoa { get; set; }

        public string Contexto { get; set; }

        public string Descricao { get; set; }

        public string Resumo { get; set; }

        public string ObrigacaoFiscal { get; set; }

        public string Origem { get; set; }

        /// <summary>
        /// After the parameterless constructor this holds DateTime.MinValue until it is set.
        /// </summary>
        public DateTime DataCadastro { get; set; }

        public string Usuario { get; set; }

        #endregion Properties
    }
}
