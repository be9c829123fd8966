using System;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Representa uma integração no sistema UAU.
    /// </summary>
    public class Integracao
    {
        /// <summary>
        /// Número da integração.
        /// </summary>
        public int Num_int { get; set; }

        /// <summary>
        /// Nome da integração.
        /// </summary>
        public string? Nome_int { get; set; }

        /// <summary>
        /// Descrição da integração.
        /// </summary>
        public string? Descr_int { get; set; }

        /// <summary>
        /// Usuário que realizou o cadastro.
        /// </summary>
        public string? UsrCad_int { get; set; }

        /// <summary>
        /// Data de cadastro.
        /// </summary>
        public DateTime DataCad_int { get; set; }

        /// <summary>
        /// Usuário que realizou a última alteração.
        /// </summary>
        public string? UsrAlt_int { get; set; }

        /// <summary>
        /// Data da última alteração.
        /// </summary>
        public DateTime DataAlt_int { get; set; }

        /// <summary>
        /// Indica se a integração está ativa.
        /// </summary>
        public bool Ativo_int { get; set; }
    }
}
