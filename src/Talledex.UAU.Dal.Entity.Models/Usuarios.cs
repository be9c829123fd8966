/*
 * Maps one row of the Usuarios table to settable properties whose DataContract member names equal
 * the property names, and gives it value equality over all twenty-two columns. Equals(object)
 * casts its argument with as and hands it to Equals(IUsuarios), so any object that is not an
 * IUsuarios reaches that overload as null and yields false. GetHashCode folds the same columns in
 * the same order, which keeps equal instances hashing alike.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("Usuarios")]
    [DataContract]
    public class Usuarios : IUsuarios
    {
        /// <summary>
        /// Login_usr is the only property marked Key, yet equality and the hash also use every
        /// other column, so two instances with the same login but different DataAlt_usr values are
        /// unequal.
        /// </summary>
        [Key]
        [DataMember(Name = "Login_usr")]
        public String Login_usr { get; set; }

        [DataMember(Name = "Nome_usr")]
        public String Nome_usr { get; set; }

        [DataMember(Name = "Senha_usr")]
        public String Senha_usr { get; set; }

        [DataMember(Name = "Status_usr")]
        public Int32 Status_usr { get; set; }

        [DataMember(Name = "Grupo_usr")]
        public String Grupo_usr { get; set; }

        [DataMember(Name = "CodCompradorNet_usr")]
        public String CodCompradorNet_usr { get; set; }

        [DataMember(Name = "CodTelefoneNet_usr")]
        public String CodTelefoneNet_usr { get; set; }

        [DataMember(Name = "CodLoginExpNet_usr")]
        public String CodLoginExpNet_usr { get; set; }

        [DataMember(Name = "Anexos_usr")]
        public Int32? Anexos_usr { get; set; }

        [DataMember(Name = "Email_usr")]
        public String Email_usr { get; set; }

        [DataMember(Name = "CodPes_usr")]
        public Int32? CodPes_usr { get; set; }

        [DataMember(Name = "RepresentaGrupo_usr")]
        public Int32? RepresentaGrupo_usr { get; set; }

        [DataMember(Name = "LoginSiteuau_usr")]
        public String LoginSiteuau_usr { get; set; }

        [DataMember(Name = "SenhaSiteuau_usr")]
        public String SenhaSiteuau_usr { get; set; }

        /// <summary>
        /// Nullable columns such as this one compare with lifted ==, so null equals only null, and
        /// null against any date is false.
        /// </summary>
        [DataMember(Name = "DataCad_usr")]
        public DateTime? DataCad_usr { get; set; }

        [DataMember(Name = "DataAlt_usr")]
        public DateTime? DataAlt_usr { get; set; }

        [DataMember(Name = "UsrCad_Usr")]
        public String UsrCad_Usr { get; set; }

        [DataMember(Name = "UsrAlt_Usr")]
        public String UsrAlt_Usr { get; set; }

        [DataMember(Name = "UsarSeguranca_Usr")]
        public Byte UsarSeguranca_Usr { get; set; }

        [DataMember(Name = "RepresentaDepartamento_usr")]
        public Byte RepresentaDepartamento_usr { get; set; }

        [DataMember(Name = "DataloginUau_usr")]
        public DateTime? DataloginUau_usr { get; set; }

        [DataMember(Name = "UsuarioAD_usr")]
        public String UsuarioAD_usr { get; set; }

        /// <summary>
        /// The as cast yields null for a null argument or any non-IUsuarios object, and the call
        /// binds to Equals(IUsuarios) because the argument's static type is IUsuarios.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IUsuarios);
        }

        public bool Equals(IUsuarios other)
        {
            // A null argument returns false; otherwise every hashed column is compared.
            if (other == null) return false;
            // String columns use string ==, which compares contents ordinally, so separately
            // loaded copies with the same text match; && stops at the first column that differs.
            return this.Login_usr == other.Login_usr
                && this.Nome_usr == other.Nome_usr
                && this.Senha_usr == other.Senha_usr
                && this.Status_usr == other.Status_usr
                && this.Grupo_usr == other.Grupo_usr
                && this.CodCompradorNet_usr == other.CodCompradorNet_usr
                && this.CodTelefoneNet_usr == other.CodTelefoneNet_usr
                && this.CodLoginExpNet_usr == other.CodLoginExpNet_usr
                && this.Anexos_usr == other.Anexos_usr
                && this.Email_usr == other.Email_usr
                && this.CodPes_usr == other.CodPes_usr
                && this.RepresentaGrupo_usr == other.RepresentaGrupo_usr
                && this.LoginSiteuau_usr == other.LoginSiteuau_usr
                && this.SenhaSiteuau_usr == other.SenhaSiteuau_usr
                && this.DataCad_usr == other.DataCad_usr
                && this.DataAlt_usr == other.DataAlt_usr
                && this.UsrCad_Usr == other.UsrCad_Usr
                && this.UsrAlt_Usr == other.UsrAlt_Usr
                && this.UsarSeguranca_Usr == other.UsarSeguranca_Usr
                && this.RepresentaDepartamento_usr == other.RepresentaDepartamento_usr
                && this.DataloginUau_usr == other.DataloginUau_usr
                && this.UsuarioAD_usr == other.UsuarioAD_usr;
        }

        /// <summary>
        /// GetHashCode must stay in step with Equals: a column added to one and not the other
        /// breaks the rule that equal objects hash alike. Every property is settable and hashed, so
        /// changing one after an instance is stored in a hash set or used as a dictionary key
        /// leaves it filed under its old hash.
        /// </summary>
        public override int GetHashCode()
        {
            // Each Hash call's result is assigned back to hash before the next column is folded
            // in, and the final value is returned as the int result.
            var hash = HashCode.Start;
            hash = hash.Hash(this.Login_usr);
            hash = hash.Hash(this.Nome_usr);
            hash = hash.Hash(this.Senha_usr);
            hash = hash.Hash(this.Status_usr);
            hash = hash.Hash(this.Grupo_usr);
            hash = hash.Hash(this.CodCompradorNet_usr);
            hash = hash.Hash(this.CodTelefoneNet_usr);
            hash = hash.Hash(this.CodLoginExpNet_usr);
            hash = hash.Hash(this.Anexos_usr);
            hash = hash.Hash(this.Email_usr);
            hash = hash.Hash(this.CodPes_usr);
            hash = hash.Hash(this.RepresentaGrupo_usr);
            hash = hash.Hash(this.LoginSiteuau_usr);
            hash = hash.Hash(this.SenhaSiteuau_usr);
            hash = hash.Hash(this.DataCad_usr);
            hash = hash.Hash(this.DataAlt_usr);
            hash = hash.Hash(this.UsrCad_Usr);
            hash = hash.Hash(this.UsrAlt_Usr);
            hash = hash.Hash(this.UsarSeguranca_Usr);
            hash = hash.Hash(this.RepresentaDepartamento_usr);
            hash = hash.Hash(this.DataloginUau_usr);
            hash = hash.Hash(this.UsuarioAD_usr);
            return hash;
        }
    }
}
