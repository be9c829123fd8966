using System;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Representa as configurações de uma integração no sistema UAU.
    /// </summary>
    public class IntegracaoConfig : IIntegracaoConfig, IDataBase
    {
        /// <summary>
        /// Número de controle interno da configuração.
        /// </summary>
        public int Num_intc { get; set; }

        /// <summary>
        /// Chave estrangeira para a integração associada.
        /// </summary>
        public int NumInt_intc { get; set; }

        /// <summary>
        /// Nome da configuração.
        /// </summary>
        public string? Configuracao_intc { get; set; }

        /// <summary>
        /// Valor da configuração.
        /// </summary>
        public string? Valor_intc { get; set; }

        /// <summary>
        /// Indica se a configuração está ativa.
        /// </summary>
        public bool Ativo_intc { get; set; }

        /// <summary>
        /// Explicit implementation of IDataBase.GetType. Inside the class, this.GetType() binds to
        /// object.GetType, not to this member, so it returns the runtime type and does not call
        /// itself again.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
