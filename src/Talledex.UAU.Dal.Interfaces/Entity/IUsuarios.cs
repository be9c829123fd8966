/*
 * Describes a Usuarios row over IDataBase, identified by the string login, with name, credentials,
 * status, group, contact and linked-person fields, audit dates and byte flags.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Usuarios")]
    public interface IUsuarios : IDataBase
    {
        /// <summary>
        /// Marked [ExplicitKey] and typed string, so the login itself identifies the user row.
        /// </summary>
        [ExplicitKey]
        string Login_usr { get; set; }
        string Nome_usr { get; set; }
        string Senha_usr { get; set; }
        int Status_usr { get; set; }
        string Grupo_usr { get; set; }
        string CodCompradorNet_usr { get; set; }
        string CodTelefoneNet_usr { get; set; }
        string CodLoginExpNet_usr { get; set; }
        /// <summary>
        /// Attachment count, person number and group flag are nullable ints, so a user need not be
        /// linked to a person.
        /// </summary>
        int? Anexos_usr { get; set; }
        string Email_usr { get; set; }
        int? CodPes_usr { get; set; }
        int? RepresentaGrupo_usr { get; set; }
        string LoginSiteuau_usr { get; set; }
        string SenhaSiteuau_usr { get; set; }
        /// <summary>
        /// Registration, change and last-login dates are all nullable here, unlike the non-nullable
        /// DataCad fields of most other entities.
        /// </summary>
        DateTime? DataCad_usr { get; set; }
        DateTime? DataAlt_usr { get; set; }
        string UsrCad_Usr { get; set; }
        string UsrAlt_Usr { get; set; }
        byte UsarSeguranca_Usr { get; set; }
        byte RepresentaDepartamento_usr { get; set; }
        DateTime? DataloginUau_usr { get; set; }
        string UsuarioAD_usr { get; set; }
    }
}
