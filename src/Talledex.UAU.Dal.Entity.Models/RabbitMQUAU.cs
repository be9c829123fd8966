/*
 * Two record classes map database tables for a data layer. RabbitMQUAU holds one row keyed by
 * Num_rmq, and Recebidas holds one row keyed by seven columns. Both are data contracts, and every
 * property is a data member under its own name, so serialized names match the property names. Each
 * class has value equality over all of its properties: Equals(object) hands off to the typed
 * Equals through an interface cast, and GetHashCode folds the same properties through
 * HashCode.Start and Hash. Only RabbitMQUAU overrides ToString; Recebidas keeps the runtime
 * default, which returns the type name.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Maps the table named in the Table attribute, with Num_rmq as its only Key-marked property.
    /// Equality is declared against IRabbitMQUAU rather than this class, so any implementation of
    /// that interface holding the same nine values compares equal.
    /// </summary>
    [Table("RabbitMQUAU"), DataContract]
    public class RabbitMQUAU : IEquatable<IRabbitMQUAU>, IRabbitMQUAU, IDataBase
    {
		#region Propriedades

		/// <summary>
		/// The single key column. As a plain int it reads 0 on a newly constructed instance until
		/// it is set or loaded.
		/// </summary>
		[Dapper.Attributes.Key, DataMember(Name = "Num_rmq")]
                public int  Num_rmq { get; set; }

		/// <summary>
		/// Host_rmq and the other string properties start as null. Equals treats two nulls as equal
		/// and a null as unequal to an empty string.
		/// </summary>
		[DataMember(Name = "Host_rmq")]
                public string  Host_rmq { get; set; }

		/// <summary>
		/// The port is an int, but ToString writes it inside quotes, so a port of 1234 appears as
		/// "Porta_rmq":"1234" rather than as a bare number.
		/// </summary>
		[DataMember(Name = "Porta_rmq")]
                public int  Porta_rmq { get; set; }

		[DataMember(Name = "User_rmq")]
                public string  User_rmq { get; set; }

		[DataMember(Name = "Senha_rmq")]
                public string  Senha_rmq { get; set; }

		/// <summary>
		/// The creation date is a non-nullable DateTime, so an unset value is DateTime.MinValue
		/// rather than null. Of the two dates, only the alteration date can be null.
		/// </summary>
		[DataMember(Name = "DataCriacao_rmq")]
                public DateTime  DataCriacao_rmq { get; set; }

		[DataMember(Name = "UsuarioCriacao_rmq")]
                public string  UsuarioCriacao_rmq { get; set; }

		/// <summary>
		/// A null alteration date matches only another null in Equals, because == on DateTime? is
		/// lifted. ToString writes a null here as an empty quoted value.
		/// </summary>
		[DataMember(Name = "DataAlteracao_rmq")]
                public DateTime?  DataAlteracao_rmq { get; set; }

		[DataMember(Name = "UsuarioAlteracao_rmq")]
                public string  UsuarioAlteracao_rmq { get; set; }
		#endregion Propriedades
		#region Comparer

		/// <summary>
		/// Typed equality, which both Equals overloads reach. String properties compare ordinally
		/// and case-sensitively. DateTime values compare by tick count alone, so two dates with
		/// equal ticks but a different Kind still match.
		/// </summary>
		public bool Equals(IRabbitMQUAU other)
        {
            if (other == null) return false;
            // Equality compares every field that GetHashCode folds in. Changing any field changes
            // the result and the hash, so a record stored in a HashSet or used as a dictionary key
            // must not be mutated while it is held there.
            return Num_rmq == other.Num_rmq
                && Host_rmq == other.Host_rmq
                && Porta_rmq == other.Porta_rmq
                && User_rmq == other.User_rmq
                && Senha_rmq == other.Senha_rmq
                && DataCriacao_rmq == other.DataCriacao_rmq
                && UsuarioCriacao_rmq == other.UsuarioCriacao_rmq
                && DataAlteracao_rmq == other.DataAlteracao_rmq
                && UsuarioAlteracao_rmq == other.UsuarioAlteracao_rmq;
        }

        /// <summary>
        /// The as cast yields null for a null argument or for any object that does not implement
        /// IRabbitMQUAU. The typed overload turns that null into false, so Equals("x") returns
        /// false without throwing.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IRabbitMQUAU);
        }

        /// <summary>
        /// Every property is folded into the hash, including the password and the audit fields, so
        /// editing the modification date or user makes an otherwise identical record unequal. A
        /// property added to the class must also be added here and to Equals.
        /// </summary>
        public override int GetHashCode()
        {
            // The code relies on HashCode.Start, on each Hash call returning a value that can be
            // assigned back to hash, and on that value converting implicitly to int at the return.
            var hash = HashCode.Start;
			hash = hash.Hash(Num_rmq);
			hash = hash.Hash(Host_rmq);
			hash = hash.Hash(Porta_rmq);
			hash = hash.Hash(User_rmq);
			hash = hash.Hash(Senha_rmq);
			hash = hash.Hash(DataCriacao_rmq);
			hash = hash.Hash(UsuarioCriacao_rmq);
			hash = hash.Hash(DataAlteracao_rmq);
			hash = hash.Hash(UsuarioAlteracao_rmq);
			// Returning hash from an int method requires the accumulated value's type to convert
			// implicitly to int.
			return hash;
        }

        /// <summary>
        /// Builds JSON-shaped text by hand. Num_rmq is written bare, and every other value is
        /// wrapped in quotes. Values go in as their plain formatted text, and because AppendFormat
        /// gets no format provider, the dates use the current culture's default format.
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();

            // Example: with Num_rmq 3, Host_rmq "h" and both alteration fields unset, the text
            // starts {"Num_rmq":3,"Host_rmq":"h" and ends
            // ,"DataAlteracao_rmq":"","UsuarioAlteracao_rmq":""}, because AppendFormat renders a
            // null argument as empty text.
            sb.Append("{")
				.AppendFormat("\"Num_rmq\":{0}", Num_rmq)
				.AppendFormat(",\"Host_rmq\":\"{0}\"", Host_rmq)
				.AppendFormat(",\"Porta_rmq\":\"{0}\"", Porta_rmq)
				.AppendFormat(",\"User_rmq\":\"{0}\"", User_rmq)
				.AppendFormat(",\"Senha_rmq\":\"{0}\"", Senha_rmq)
				.AppendFormat(",\"DataCriacao_rmq\":\"{0}\"", DataCriacao_rmq)
				.AppendFormat(",\"UsuarioCriacao_rmq\":\"{0}\"", UsuarioCriacao_rmq)
				.AppendFormat(",\"DataAlteracao_rmq\":\"{0}\"", DataAlteracao_rmq)
				.AppendFormat(",\"UsuarioAlteracao_rmq\":\"{0}\"", UsuarioAlteracao_rmq)
				.Append("}");
            return sb.ToString();
        }
	#endregion Comparer

        /// <summary>
        /// Explicit IDataBase member. The unqualified GetType call inside it binds to
        /// object.GetType, because an explicit interface implementation cannot be called by its
        /// simple name. It therefore returns the runtime type and does not recurse.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
    /// <summary>
    /// Maps one Recebidas row. Seven Key-marked properties, Empresa_rec through NumParcGer_Rec,
    /// form its composite key, and the other 93 properties hold the row's data.
    /// </summary>
    [Table("Recebidas"), DataContract]
	public class Recebidas : IEquatable<IRecebidas>, IRecebidas, IDataBase
    {
		#region Propriedades

		/// <summary>
		/// The key columns mix short, int and string types. The four string key parts are null
		/// after construction, and two nulls in the same key position compare equal.
		/// </summary>
		[Dapper.Attributes.Key, DataMember(Name = "Empresa_rec")]
                public short  Empresa_rec { get; set; }

		[Dapper.Attributes.Key, DataMember(Name = "NumVend_Rec")]
                public int  NumVend_Rec { get; set; }

		[Dapper.Attributes.Key, DataMember(Name = "Obra_Rec")]
                public string  Obra_Rec { get; set; }

		[Dapper.Attributes.Key, DataMember(Name = "NumParc_Rec")]
                public int  NumParc_Rec { get; set; }

		[Dapper.Attributes.Key, DataMember(Name = "ParcType_Rec")]
                public string  ParcType_Rec { get; set; }

		[Dapper.Attributes.Key, DataMember(Name = "Tipo_Rec")]
                public string  Tipo_Rec { get; set; }

		[Dapper.Attributes.Key, DataMember(Name = "NumParcGer_Rec")]
                public int  NumParcGer_Rec { get; set; }

		/// <summary>
		/// The properties from here on are not keys. The nullable ones start as null and compare
		/// unequal to zero, so a row with Valor_Rec null is not equal to a row with Valor_Rec 0.
		/// </summary>
		[DataMember(Name = "NumReceb_Rec")]
                public decimal?  NumReceb_Rec { get; set; }

		/// <summary>
		/// Data_Rec and the other DateTime? properties use lifted equality: null matches only null,
		/// and two set values match when their tick counts are equal.
		/// </summary>
		[DataMember(Name = "Data_Rec")]
                public DateTime?  Data_Rec { get; set; }

		[DataMember(Name = "PorcentVl_Rec")]
                public decimal?  PorcentVl_Rec { get; set; }

		[DataMember(Name = "Valor_Rec")]
                public decimal?  Valor_Rec { get; set; }

		[DataMember(Name = "ValorConf_Rec")]
                public decimal?  ValorConf_Rec { get; set; }

		[DataMember(Name = "VlCorrecao_Rec")]
                public decimal?  VlCorrecao_Rec { get; set; }

		[DataMember(Name = "VlCorrecaoConf_Rec")]
                public decimal?  VlCorrecaoConf_Rec { get; set; }

		[DataMember(Name = "VlMulta_Rec")]
                public decimal?  VlMulta_Rec { get; set; }

		[DataMember(Name = "VlMultaConf_Rec")]
                public decimal?  VlMultaConf_Rec { get; set; }

		[DataMember(Name = "VlJurosParc_Rec")]
                public decimal?  VlJurosParc_Rec { get; set; }

		[DataMember(Name = "VlJurosParcConf_Rec")]
                public decimal?  VlJurosParcConf_Rec { get; set; }

		[DataMember(Name = "VlJuros_Rec")]
                public decimal?  VlJuros_Rec { get; set; }

		[DataMember(Name = "VlJurosConf_Rec")]
                public decimal?  VlJurosConf_Rec { get; set; }

		[DataMember(Name = "VlDesconto_Rec")]
                public decimal?  VlDesconto_Rec { get; set; }

		[DataMember(Name = "VlDescontoConf_Rec")]
                public decimal?  VlDescontoConf_Rec { get; set; }

		[DataMember(Name = "VlAcresConf_Rec")]
                public decimal?  VlAcresConf_Rec { get; set; }

		[DataMember(Name = "VlAcres_Rec")]
                public decimal?  VlAcres_Rec { get; set; }

		/// <summary>
		/// Status_Rec is byte?, so Equals separates an unset status from a stored 0.
		/// </summary>
		[DataMember(Name = "Status_Rec")]
                public byte?  Status_Rec { get; set; }

		[DataMember(Name = "User_Rec")]
                public string  User_Rec { get; set; }

		[DataMember(Name = "UserDesc_Rec")]
                public string  UserDesc_Rec { get; set; }

		[DataMember(Name = "OrigParc_Rec")]
                public int?  OrigParc_Rec { get; set; }

		[DataMember(Name = "DataVenci_Rec")]
                public DateTime?  DataVenci_Rec { get; set; }

		[DataMember(Name = "Cliente_Rec")]
                public int?  Cliente_Rec { get; set; }

		/// <summary>
		/// EParte_Rec and JurosParc_Rec are non-nullable, unlike the nullable columns around them.
		/// An unset value reads 0, so on the object it cannot be told apart from a loaded 0.
		/// </summary>
		[DataMember(Name = "EParte_Rec")]
                public byte  EParte_Rec { get; set; }

		[DataMember(Name = "JurosParc_Rec")]
                public decimal  JurosParc_Rec { get; set; }

		[DataMember(Name = "ComoParc_Rec")]
                public string  ComoParc_Rec { get; set; }

		[DataMember(Name = "IdxReaj_Rec")]
                public string  IdxReaj_Rec { get; set; }

		[DataMember(Name = "AmortParc_Rec")]
                public byte?  AmortParc_Rec { get; set; }

		[DataMember(Name = "BegEndParc_Rec")]
                public byte?  BegEndParc_Rec { get; set; }

		[DataMember(Name = "DtIdxParc_Rec")]
                public DateTime?  DtIdxParc_Rec { get; set; }

		[DataMember(Name = "DtJurParc_Rec")]
                public DateTime?  DtJurParc_Rec { get; set; }

		[DataMember(Name = "Cap_Rec")]
                public string  Cap_Rec { get; set; }

		[DataMember(Name = "TotParc_Rec")]
                public short?  TotParc_Rec { get; set; }

		[DataMember(Name = "DtParc_Rec")]
                public DateTime?  DtParc_Rec { get; set; }

		/// <summary>
		/// ValorResiduo_Rec is the last nullable decimal before a long run of plain decimals.
		/// </summary>
		[DataMember(Name = "ValorResiduo_Rec")]
                public decimal?  ValorResiduo_Rec { get; set; }

		/// <summary>
		/// GrupoIdx_Rec is a non-nullable short, while GrupoParc_Rec beside it is short?, so only
		/// GrupoParc_Rec can hold null.
		/// </summary>
		[DataMember(Name = "GrupoIdx_Rec")]
                public short  GrupoIdx_Rec { get; set; }

		[DataMember(Name = "GrupoParc_Rec")]
                public short?  GrupoParc_Rec { get; set; }

		[DataMember(Name = "DtCalReaj_Rec")]
                public DateTime?  DtCalReaj_Rec { get; set; }

		/// <summary>
		/// Every decimal from here to the end of the class is non-nullable and defaults to 0m,
		/// except PorcSegJuros_rec.
		/// </summary>
		[DataMember(Name = "VlrDescAdiant_Rec")]
                public decimal  VlrDescAdiant_Rec { get; set; }

		[DataMember(Name = "VlCorrecaoAtrConf_Rec")]
                public decimal  VlCorrecaoAtrConf_Rec { get; set; }

		[DataMember(Name = "VlCorrecaoAtr_Rec")]
                public decimal  VlCorrecaoAtr_Rec { get; set; }

		/// <summary>
		/// The Cap-prefixed columns are strings that Equals compares ordinally. Values that differ
		/// only in letter case or trailing spaces make two rows unequal.
		/// </summary>
		[DataMember(Name = "CapCorrecaoAtr_Rec")]
                public string  CapCorrecaoAtr_Rec { get; set; }

		[DataMember(Name = "CapJuros_Rec")]
                public string  CapJuros_Rec { get; set; }

		[DataMember(Name = "CapCorrecao_Rec")]
                public string  CapCorrecao_Rec { get; set; }

		[DataMember(Name = "CapMulta_Rec")]
                public string  CapMulta_Rec { get; set; }

		[DataMember(Name = "CapJurosAtr_Rec")]
                public string  CapJurosAtr_Rec { get; set; }

		[DataMember(Name = "CapAcrescimo_Rec")]
                public string  CapAcrescimo_Rec { get; set; }

		[DataMember(Name = "CapDesconto_Rec")]
                public string  CapDesconto_Rec { get; set; }

		[DataMember(Name = "Anexos_Rec")]
                public byte?  Anexos_Rec { get; set; }

		[DataMember(Name = "CapDescontoAntec_Rec")]
                public string  CapDescontoAntec_Rec { get; set; }

		[DataMember(Name = "VlJurosParcEmb_Rec")]
                public decimal  VlJurosParcEmb_Rec { get; set; }

		[DataMember(Name = "VlJurosParcEmbConf_Rec")]
                public decimal  VlJurosParcEmbConf_Rec { get; set; }

		[DataMember(Name = "VlCorrecaoEmb_Rec")]
                public decimal  VlCorrecaoEmb_Rec { get; set; }

		[DataMember(Name = "VlCorrecaoEmbConf_Rec")]
                public decimal  VlCorrecaoEmbConf_Rec { get; set; }

		[DataMember(Name = "CapTaxaBol_Rec")]
                public string  CapTaxaBol_Rec { get; set; }

		[DataMember(Name = "VlTaxaBol_Rec")]
                public decimal  VlTaxaBol_Rec { get; set; }

		[DataMember(Name = "VlTaxaBolConf_Rec")]
                public decimal  VlTaxaBolConf_Rec { get; set; }

		[DataMember(Name = "NumCtp_Rec")]
                public int?  NumCtp_Rec { get; set; }

		[DataMember(Name = "OrigemCusta_Rec")]
                public byte?  OrigemCusta_Rec { get; set; }

		/// <summary>
		/// CobrarMulta_rec is byte?, while the Cobrar flags below it are plain byte. Equals
		/// compares each of them with its own type's ==.
		/// </summary>
		[DataMember(Name = "CobrarMulta_rec")]
                public byte?  CobrarMulta_rec { get; set; }

		[DataMember(Name = "CobrarJurosAtr_rec")]
                public byte  CobrarJurosAtr_rec { get; set; }

		[DataMember(Name = "CobrarTxAdm_rec")]
                public byte  CobrarTxAdm_rec { get; set; }

		[DataMember(Name = "CobrarImposto_rec")]
                public byte  CobrarImposto_rec { get; set; }

		[DataMember(Name = "CobrarCorrecao_rec")]
                public byte  CobrarCorrecao_rec { get; set; }

		[DataMember(Name = "CobrarCPMF_rec")]
                public byte  CobrarCPMF_rec { get; set; }

		[DataMember(Name = "RepassarLocador_rec")]
                public byte  RepassarLocador_rec { get; set; }

		[DataMember(Name = "ValDescontoCusta_rec")]
                public decimal  ValDescontoCusta_rec { get; set; }

		[DataMember(Name = "ValDescontoCustaConf_rec")]
                public decimal  ValDescontoCustaConf_rec { get; set; }

		[DataMember(Name = "CapDescontoCusta_rec")]
                public string  CapDescontoCusta_rec { get; set; }

		[DataMember(Name = "ValDescontoImposto_rec")]
                public decimal  ValDescontoImposto_rec { get; set; }

		[DataMember(Name = "ValDescontoImpostoConf_rec")]
                public decimal  ValDescontoImpostoConf_rec { get; set; }

		[DataMember(Name = "TotParcGrupo_rec")]
                public short  TotParcGrupo_rec { get; set; }

		/// <summary>
		/// DataCad_Rec is non-nullable and defaults to DateTime.MinValue when no value is loaded.
		/// </summary>
		[DataMember(Name = "DataCad_Rec")]
                public DateTime  DataCad_Rec { get; set; }

		[DataMember(Name = "DtJurosComJuros_Rec")]
                public byte  DtJurosComJuros_Rec { get; set; }

		[DataMember(Name = "Obs_rec")]
                public string  Obs_rec { get; set; }

		[DataMember(Name = "DataIniPeriodoAluguel_rec")]
                public DateTime?  DataIniPeriodoAluguel_rec { get; set; }

		[DataMember(Name = "CapRepasse_Rec")]
                public string  CapRepasse_Rec { get; set; }

		/// <summary>
		/// NumeroBanco_rec is short? and ContaBanco_rec is a string, so each can be null
		/// independently of the other.
		/// </summary>
		[DataMember(Name = "NumeroBanco_rec")]
                public short?  NumeroBanco_rec { get; set; }

		[DataMember(Name = "ContaBanco_rec")]
                public string  ContaBanco_rec { get; set; }

		[DataMember(Name = "NumPcb_rec")]
                public int?  NumPcb_rec { get; set; }

		[DataMember(Name = "DataSegJuros_rec")]
                public DateTime?  DataSegJuros_rec { get; set; }

		[DataMember(Name = "PorcSegJuros_rec")]
                public decimal?  PorcSegJuros_rec { get; set; }

		[DataMember(Name = "CarenciaAtraso_rec")]
                public short  CarenciaAtraso_rec { get; set; }

		[DataMember(Name = "CarenciaAtrasoCorrecao_rec")]
                public short  CarenciaAtrasoCorrecao_rec { get; set; }

		/// <summary>
		/// CobrarJurosProRata_rec is a short, not a byte like the other Cobrar flags, and
		/// CobrarJurosProRataPrimeiroMes_rec below it is a bool.
		/// </summary>
		[DataMember(Name = "CobrarJurosProRata_rec")]
                public short  CobrarJurosProRata_rec { get; set; }

		[DataMember(Name = "TipoSeguro_rec")]
                public byte?  TipoSeguro_rec { get; set; }

		[DataMember(Name = "ValorPrincipalPrice_rec")]
                public decimal  ValorPrincipalPrice_rec { get; set; }

		[DataMember(Name = "ValorJurosPrice_rec")]
                public decimal  ValorJurosPrice_rec { get; set; }

		[DataMember(Name = "CobrarJurosProRataPrimeiroMes_rec")]
                public bool  CobrarJurosProRataPrimeiroMes_rec { get; set; }

		[DataMember(Name = "CapDescontoCondicional_rec")]
                public string  CapDescontoCondicional_rec { get; set; }

		[DataMember(Name = "ValDescontoCondicional_rec")]
                public decimal  ValDescontoCondicional_rec { get; set; }

		[DataMember(Name = "ValDescontoCondicionalConf_rec")]
                public decimal  ValDescontoCondicionalConf_rec { get; set; }

		/// <summary>
		/// This is the last of the 100 properties. The Equals chain and the hash lines list the
		/// fields in this same order, so comparing positions between them shows quickly whether one
		/// was left out.
		/// </summary>
		[DataMember(Name = "NumMdrPreferencial_rec")]
                public int?  NumMdrPreferencial_rec { get; set; }
		#endregion Propriedades
		#region Comparer

		/// <summary>
		/// Same hand-off as in RabbitMQUAU: the interface cast turns null, or an object that does
		/// not implement IRecebidas, into a false result.
		/// </summary>
		public override bool Equals(object obj)
        {
            return Equals(obj as IRecebidas);
        }

        /// <summary>
        /// Evaluates one &amp;&amp; chain over all 100 properties and stops at the first mismatch.
        /// The seven key columns come first, so rows that differ in a key fail within the first
        /// seven comparisons.
        /// </summary>
        public bool Equals(IRecebidas other)
        {
            if (other == null) return false;
            // Same rule as RabbitMQUAU: equality compares every hashed field, not the key columns
            // alone. Two rows with the same composite key but a different payment value or audit
            // field compare unequal.
            return Empresa_rec == other.Empresa_rec && NumVend_Rec == other.NumVend_Rec && Obra_Rec == other.Obra_Rec
                && NumParc_Rec == other.NumParc_Rec && ParcType_Rec == other.ParcType_Rec && Tipo_Rec == other.Tipo_Rec
                && NumParcGer_Rec == other.NumParcGer_Rec && NumReceb_Rec == other.NumReceb_Rec && Data_Rec == other.Data_Rec
                && PorcentVl_Rec == other.PorcentVl_Rec && Valor_Rec == other.Valor_Rec && ValorConf_Rec == other.ValorConf_Rec
                && VlCorrecao_Rec == other.VlCorrecao_Rec && VlCorrecaoConf_Rec == other.VlCorrecaoConf_Rec && VlMulta_Rec == other.VlMulta_Rec
                && VlMultaConf_Rec == other.VlMultaConf_Rec && VlJurosParc_Rec == other.VlJurosParc_Rec && VlJurosParcConf_Rec == other.VlJurosParcConf_Rec
                && VlJuros_Rec == other.VlJuros_Rec && VlJurosConf_Rec == other.VlJurosConf_Rec && VlDesconto_Rec == other.VlDesconto_Rec
                && VlDescontoConf_Rec == other.VlDescontoConf_Rec && VlAcresConf_Rec == other.VlAcresConf_Rec && VlAcres_Rec == other.VlAcres_Rec
                && Status_Rec == other.Status_Rec && User_Rec == other.User_Rec && UserDesc_Rec == other.UserDesc_Rec
                && OrigParc_Rec == other.OrigParc_Rec && DataVenci_Rec == other.DataVenci_Rec && Cliente_Rec == other.Cliente_Rec
                && EParte_Rec == other.EParte_Rec && JurosParc_Rec == other.JurosParc_Rec && ComoParc_Rec == other.ComoParc_Rec
                && IdxReaj_Rec == other.IdxReaj_Rec && AmortParc_Rec == other.AmortParc_Rec && BegEndParc_Rec == other.BegEndParc_Rec
                && DtIdxParc_Rec == other.DtIdxParc_Rec && DtJurParc_Rec == other.DtJurParc_Rec && Cap_Rec == other.Cap_Rec
                && TotParc_Rec == other.TotParc_Rec && DtParc_Rec == other.DtParc_Rec && ValorResiduo_Rec == other.ValorResiduo_Rec
                && GrupoIdx_Rec == other.GrupoIdx_Rec && GrupoParc_Rec == other.GrupoParc_Rec && DtCalReaj_Rec == other.DtCalReaj_Rec
                && VlrDescAdiant_Rec == other.VlrDescAdiant_Rec && VlCorrecaoAtrConf_Rec == other.VlCorrecaoAtrConf_Rec && VlCorrecaoAtr_Rec == other.VlCorrecaoAtr_Rec
                && CapCorrecaoAtr_Rec == other.CapCorrecaoAtr_Rec && CapJuros_Rec == other.CapJuros_Rec && CapCorrecao_Rec == other.CapCorrecao_Rec
                && CapMulta_Rec == other.CapMulta_Rec && CapJurosAtr_Rec == other.CapJurosAtr_Rec && CapAcrescimo_Rec == other.CapAcrescimo_Rec
                && CapDesconto_Rec == other.CapDesconto_Rec && Anexos_Rec == other.Anexos_Rec && CapDescontoAntec_Rec == other.CapDescontoAntec_Rec
                && VlJurosParcEmb_Rec == other.VlJurosParcEmb_Rec && VlJurosParcEmbConf_Rec == other.VlJurosParcEmbConf_Rec && VlCorrecaoEmb_Rec == other.VlCorrecaoEmb_Rec
                && VlCorrecaoEmbConf_Rec == other.VlCorrecaoEmbConf_Rec && CapTaxaBol_Rec == other.CapTaxaBol_Rec && VlTaxaBol_Rec == other.VlTaxaBol_Rec
                && VlTaxaBolConf_Rec == other.VlTaxaBolConf_Rec && NumCtp_Rec == other.NumCtp_Rec && OrigemCusta_Rec == other.OrigemCusta_Rec
                && CobrarMulta_rec == other.CobrarMulta_rec && CobrarJurosAtr_rec == other.CobrarJurosAtr_rec && CobrarTxAdm_rec == other.CobrarTxAdm_rec
                && CobrarImposto_rec == other.CobrarImposto_rec && CobrarCorrecao_rec == other.CobrarCorrecao_rec && CobrarCPMF_rec == other.CobrarCPMF_rec
                && RepassarLocador_rec == other.RepassarLocador_rec && ValDescontoCusta_rec == other.ValDescontoCusta_rec && ValDescontoCustaConf_rec == other.ValDescontoCustaConf_rec
                && CapDescontoCusta_rec == other.CapDescontoCusta_rec && ValDescontoImposto_rec == other.ValDescontoImposto_rec && ValDescontoImpostoConf_rec == other.ValDescontoImpostoConf_rec
                && TotParcGrupo_rec == other.TotParcGrupo_rec && DataCad_Rec == other.DataCad_Rec && DtJurosComJuros_Rec == other.DtJurosComJuros_Rec
                && Obs_rec == other.Obs_rec && DataIniPeriodoAluguel_rec == other.DataIniPeriodoAluguel_rec && CapRepasse_Rec == other.CapRepasse_Rec
                && NumeroBanco_rec == other.NumeroBanco_rec && ContaBanco_rec == other.ContaBanco_rec && NumPcb_rec == other.NumPcb_rec
                && DataSegJuros_rec == other.DataSegJuros_rec && PorcSegJuros_rec == other.PorcSegJuros_rec && CarenciaAtraso_rec == other.CarenciaAtraso_rec
                && CarenciaAtrasoCorrecao_rec == other.CarenciaAtrasoCorrecao_rec && CobrarJurosProRata_rec == other.CobrarJurosProRata_rec && TipoSeguro_rec == other.TipoSeguro_rec
                && ValorPrincipalPrice_rec == other.ValorPrincipalPrice_rec && ValorJurosPrice_rec == other.ValorJurosPrice_rec && CobrarJurosProRataPrimeiroMes_rec == other.CobrarJurosProRataPrimeiroMes_rec
                && CapDescontoCondicional_rec == other.CapDescontoCondicional_rec && ValDescontoCondicional_rec == other.ValDescontoCondicional_rec && ValDescontoCondicionalConf_rec == other.ValDescontoCondicionalConf_rec
                && NumMdrPreferencial_rec == other.NumMdrPreferencial_rec;
        }

        /// <summary>
        /// The hash covers all properties, not just the seven key columns. A property added to the
        /// class must be added here and to Equals too, or they will silently ignore it.
        /// </summary>
        public override int GetHashCode()
        {
            // The fold order follows the property order. Equals compares the same fields, so a
            // line removed here must also be removed there.
            var hash = HashCode.Start;
			hash = hash.Hash(Empresa_rec);
			hash = hash.Hash(NumVend_Rec);
			hash = hash.Hash(Obra_Rec);
			hash = hash.Hash(NumParc_Rec);
			hash = hash.Hash(ParcType_Rec);
			hash = hash.Hash(Tipo_Rec);
			hash = hash.Hash(NumParcGer_Rec);
			// NumReceb_Rec is the first nullable value passed to Hash. How null is folded is
			// decided by that helper, which the shown code does not define.
			hash = hash.Hash(NumReceb_Rec);
			hash = hash.Hash(Data_Rec);
			hash = hash.Hash(PorcentVl_Rec);
			hash = hash.Hash(Valor_Rec);
			hash = hash.Hash(ValorConf_Rec);
			hash = hash.Hash(VlCorrecao_Rec);
			hash = hash.Hash(VlCorrecaoConf_Rec);
			hash = hash.Hash(VlMulta_Rec);
			hash = hash.Hash(VlMultaConf_Rec);
			hash = hash.Hash(VlJurosParc_Rec);
			hash = hash.Hash(VlJurosParcConf_Rec);
			hash = hash.Hash(VlJuros_Rec);
			hash = hash.Hash(VlJurosConf_Rec);
			hash = hash.Hash(VlDesconto_Rec);
			hash = hash.Hash(VlDescontoConf_Rec);
			hash = hash.Hash(VlAcresConf_Rec);
			hash = hash.Hash(VlAcres_Rec);
			hash = hash.Hash(Status_Rec);
			hash = hash.Hash(User_Rec);
			hash = hash.Hash(UserDesc_Rec);
			hash = hash.Hash(OrigParc_Rec);
			hash = hash.Hash(DataVenci_Rec);
			hash = hash.Hash(Cliente_Rec);
			hash = hash.Hash(EParte_Rec);
			hash = hash.Hash(JurosParc_Rec);
			hash = hash.Hash(ComoParc_Rec);
			hash = hash.Hash(IdxReaj_Rec);
			hash = hash.Hash(AmortParc_Rec);
			hash = hash.Hash(BegEndParc_Rec);
			hash = hash.Hash(DtIdxParc_Rec);
			hash = hash.Hash(DtJurParc_Rec);
			hash = hash.Hash(Cap_Rec);
			hash = hash.Hash(TotParc_Rec);
			hash = hash.Hash(DtParc_Rec);
			hash = hash.Hash(ValorResiduo_Rec);
			hash = hash.Hash(GrupoIdx_Rec);
			hash = hash.Hash(GrupoParc_Rec);
			hash = hash.Hash(DtCalReaj_Rec);
			hash = hash.Hash(VlrDescAdiant_Rec);
			hash = hash.Hash(VlCorrecaoAtrConf_Rec);
			hash = hash.Hash(VlCorrecaoAtr_Rec);
			hash = hash.Hash(CapCorrecaoAtr_Rec);
			hash = hash.Hash(CapJuros_Rec);
			hash = hash.Hash(CapCorrecao_Rec);
			hash = hash.Hash(CapMulta_Rec);
			hash = hash.Hash(CapJurosAtr_Rec);
			hash = hash.Hash(CapAcrescimo_Rec);
			hash = hash.Hash(CapDesconto_Rec);
			hash = hash.Hash(Anexos_Rec);
			hash = hash.Hash(CapDescontoAntec_Rec);
			hash = hash.Hash(VlJurosParcEmb_Rec);
			hash = hash.Hash(VlJurosParcEmbConf_Rec);
			hash = hash.Hash(VlCorrecaoEmb_Rec);
			hash = hash.Hash(VlCorrecaoEmbConf_Rec);
			hash = hash.Hash(CapTaxaBol_Rec);
			hash = hash.Hash(VlTaxaBol_Rec);
			hash = hash.Hash(VlTaxaBolConf_Rec);
			hash = hash.Hash(NumCtp_Rec);
			hash = hash.Hash(OrigemCusta_Rec);
			hash = hash.Hash(CobrarMulta_rec);
			hash = hash.Hash(CobrarJurosAtr_rec);
			hash = hash.Hash(CobrarTxAdm_rec);
			hash = hash.Hash(CobrarImposto_rec);
			hash = hash.Hash(CobrarCorrecao_rec);
			hash = hash.Hash(CobrarCPMF_rec);
			hash = hash.Hash(RepassarLocador_rec);
			hash = hash.Hash(ValDescontoCusta_rec);
			hash = hash.Hash(ValDescontoCustaConf_rec);
			hash = hash.Hash(CapDescontoCusta_rec);
			hash = hash.Hash(ValDescontoImposto_rec);
			hash = hash.Hash(ValDescontoImpostoConf_rec);
			hash = hash.Hash(TotParcGrupo_rec);
			hash = hash.Hash(DataCad_Rec);
			hash = hash.Hash(DtJurosComJuros_Rec);
			hash = hash.Hash(Obs_rec);
			hash = hash.Hash(DataIniPeriodoAluguel_rec);
			hash = hash.Hash(CapRepasse_Rec);
			hash = hash.Hash(NumeroBanco_rec);
			hash = hash.Hash(ContaBanco_rec);
			hash = hash.Hash(NumPcb_rec);
			hash = hash.Hash(DataSegJuros_rec);
			hash = hash.Hash(PorcSegJuros_rec);
			hash = hash.Hash(CarenciaAtraso_rec);
			hash = hash.Hash(CarenciaAtrasoCorrecao_rec);
			hash = hash.Hash(CobrarJurosProRata_rec);
			hash = hash.Hash(TipoSeguro_rec);
			hash = hash.Hash(ValorPrincipalPrice_rec);
			hash = hash.Hash(ValorJurosPrice_rec);
			hash = hash.Hash(CobrarJurosProRataPrimeiroMes_rec);
			hash = hash.Hash(CapDescontoCondicional_rec);
			hash = hash.Hash(ValDescontoCondicional_rec);
			hash = hash.Hash(ValDescontoCondicionalConf_rec);
			// NumMdrPreferencial_rec closes the fold, matching the last term of Equals.
			hash = hash.Hash(NumMdrPreferencial_rec);
			// As in RabbitMQUAU, returning the accumulated value as int depends on its implicit
			// conversion to int.
			return hash;
        }
	#endregion Comparer

        /// <summary>
        /// Same explicit IDataBase member as in RabbitMQUAU: it returns the runtime type through
        /// object.GetType.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
