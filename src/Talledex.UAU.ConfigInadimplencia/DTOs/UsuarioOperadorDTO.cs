/*
 * Holds one user login and name linked to an operator, with who registered the link and when;
 * DtCadastro defaults to DateTime.MinValue.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;
using System;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class UsuarioOperadorDTO : IUsuarioOperadorDTO
    {
        public string Login { get; set; }
        public string Nome { get; set; }
        public string UsrCadastro { get; set; }
        public DateTime DtCadastro { get; set; }

        public UsuarioOperadorDTO()
        {
            /*- Construtor Vazio -*/
        }
    }
}
