using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface das informações da cobrança.
    /// </summary>
    public interface IInfoCobranca
    {
        #region Propriedades
        
        /// <summary>
        /// Informações das Parcelas.
        /// </summary>
        List<IInfoParcela> Parcelas
        {get;
            // The charge groups one or more instalments; each item carries its own sale,
            // instalment number and due date.
            set;}

        /// <summary>
        /// Sigla do usuário do UAU para ser vinculado na cobrança.
        /// </summary>
        string UsuarioCadastro
        {get;
            // System user initials linked to the charge when it is created.
            set;
        }

        #endregion 
    }
}
