using System;

namespace UAU.Interfaces.Infra
{
    /// <summary>
    /// Whose data a LGPD request covers: a person, a prospect or both. Pessoa and Prospect have
    /// the numbers of LGPDClassificacaoPessoas.TipoPersonagem, which the tables carry.
    /// </summary>
    public enum EnTipoPersonagem
    {
        Pessoa = 0,
        Prospect = 1,
        ambos = 2
    }

    /// <summary>
    /// Value of the LGPD lock column of a person (BloqueioLgpd_Pes) or prospect (BloqueioLgpd_ppt).
    /// </summary>
    public enum EnStatusSinalizadorDaNecessidadeDeCriptografia
    {
        DesbloqueadoTotalmente = 0,
        EmCriptografia = 1
    }

    public static class EnumExtensions
    {
        /// <summary>The attribute T of an enum member, or null when the member has none.</summary>
        public static T GetAttribute<T>(this Enum value) where T : Attribute
        {
            var membros = value.GetType().GetMember(value.ToString());
            if (membros.Length == 0)
                return null;
            return (T)Attribute.GetCustomAttribute(membros[0], typeof(T), false);
        }
    }
}
