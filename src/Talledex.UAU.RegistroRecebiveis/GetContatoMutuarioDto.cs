/*
 * Holds one contact entry (value, type and identifier) as an IRequisicaoCerc request on the same
 * route as EnvioContatoMutuarioDto. It also appears as an element of GetMutuarioDto.contatos.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
    public class GetContatoMutuarioDto : IGetContatoMutuarioDto, IRequisicaoCerc
    {
        public string contato { get; set; }
        public string identificadorContato { get; set; }
        public string tipoContato { get; set; }

        public override string ToString()
        {
            // Returns identificadorContato as is, so the result is null while that identifier is
            // unset, with no exception.
            return identificadorContato;
        }


        public string ObterNomeRota()
        {
            return "mutuario/dadoscontato";
        }
    }
}
