/*
 * Value object for an LGPD obligation, made of a code and a name. Two instances are equal only
 * when both the code and the name match, and GetHashCode mixes those same two fields so it agrees
 * with Equals.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOObrigacao
    {
        public int Cod_colgpd { get; set; }

        public string Nome_colgpd { get; set; }

        public override bool Equals(object obj)
        {
            var contexto = obj as DTOObrigacao;
            return contexto != null &&
                   Cod_colgpd == contexto.Cod_colgpd &&
                   Nome_colgpd == contexto.Nome_colgpd;
        }

        public override int GetHashCode()
        {
            var hashCode = -347516785;
            hashCode = hashCode * -1521134295 + Cod_colgpd.GetHashCode();
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(Nome_colgpd);
            return hashCode;
        }
    }
}
