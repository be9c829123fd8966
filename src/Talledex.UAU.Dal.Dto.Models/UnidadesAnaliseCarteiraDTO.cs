/*
 * Gives a fifteen-field portfolio row value semantics. Equals(object) routes through the interface
 * overload, which compares each property. GetHashCode folds the same fifteen properties, in the
 * same order, through the helper's chained Hash calls. When a field is added, both lists must
 * change together, or equal rows could hash differently.
 */
using System;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
	/// <summary>
	/// One portfolio-analysis row per sale item and unit. Equality compares every field.
	/// </summary>
	public class UnidadesAnaliseCarteiraDTO : IUnidadesAnaliseCarteiraDTO
	{
        public string ChaveVenda { get; set; }
		public int CodPerson_Itv { get; set; }
		public int Contrato_Itv { get; set; }
		/// <summary>
		/// The double fields are compared with double.Equals, which, unlike ==, treats NaN as equal
		/// to NaN, so a row holding NaN still equals itself.
		/// </summary>
		public double PorcentComissao_itv { get; set; }
		public double PrecoProc_Itv { get; set; }
		public double Produto_Itv { get; set; }
		public string Descricao_psc { get; set; }
		public double Qtde_Itv { get; set; }
		public double ValComissaoDir_Itv { get; set; }
		public string Identificador_unid { get; set; }
        /// <summary>
        /// Nullable, so two null dates compare equal and a null against any date compares unequal.
        /// </summary>
        public DateTime? DataEntregaChaves { get; set; }
		public string Descr_status { get; set; }
		public bool UnidadeVendidaDacao_unid { get; set; }
		public double FracaoIdeal_unid { get; set; }
		public double FracaoIdealDecimal_unid { get; set; }

		/// <summary>
		/// Anything that does not implement IUnidadesAnaliseCarteiraDTO becomes null through the as
		/// cast and yields false.
		/// </summary>
		public override bool Equals(object obj) => Equals(obj as IUnidadesAnaliseCarteiraDTO);

		/// <summary>
		/// Two rows count as equal when every field hashed in GetHashCode matches.
		/// </summary>
		public bool Equals(IUnidadesAnaliseCarteiraDTO other)
		{
			// A null argument or a failed cast ends here as not equal.
			if (other == null) return false;
			return ChaveVenda == other.ChaveVenda
				&& CodPerson_Itv == other.CodPerson_Itv
				&& Contrato_Itv == other.Contrato_Itv
				&& PorcentComissao_itv.Equals(other.PorcentComissao_itv)
				&& PrecoProc_Itv.Equals(other.PrecoProc_Itv)
				&& Produto_Itv.Equals(other.Produto_Itv)
				&& Descricao_psc == other.Descricao_psc
				&& Qtde_Itv.Equals(other.Qtde_Itv)
				&& ValComissaoDir_Itv.Equals(other.ValComissaoDir_Itv)
				&& Identificador_unid == other.Identificador_unid
				&& DataEntregaChaves == other.DataEntregaChaves
				&& Descr_status == other.Descr_status
				&& UnidadeVendidaDacao_unid == other.UnidadeVendidaDacao_unid
				&& FracaoIdeal_unid.Equals(other.FracaoIdeal_unid)
				&& FracaoIdealDecimal_unid.Equals(other.FracaoIdealDecimal_unid);
		}

		/// <summary>
		/// Hashes in the field order used by Equals, so rows that compare equal always produce the
		/// same hash.
		/// </summary>
		public override int GetHashCode() => HashCode.Start
		.Hash(ChaveVenda)
		.Hash(CodPerson_Itv)
		.Hash(Contrato_Itv)
		.Hash(PorcentComissao_itv)
		.Hash(PrecoProc_Itv)
		.Hash(Produto_Itv)
		.Hash(Descricao_psc)
		.Hash(Qtde_Itv)
		.Hash(ValComissaoDir_Itv)
		.Hash(Identificador_unid)
		.Hash(DataEntregaChaves)
		.Hash(Descr_status)
		.Hash(UnidadeVendidaDacao_unid)
		.Hash(FracaoIdeal_unid)
		.Hash(FracaoIdealDecimal_unid);

		/// <summary>
		/// Explicit IDataBase implementation that returns the concrete runtime type.
		/// </summary>
		Type IDataBase.GetType() => this.GetType();
		

        
    }
}
