using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Enums;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Classe que representa os valores originais da consulada do
    /// crédito gerado na venda. A diferença para a classe "VendaCarteiraReceberValoresOriginalDTO"
    /// é que esta possui todos os atributos que representam cada um dos campos da crédito
    /// gerada na venda. Já a outra classe tem os campos "resumidos" por tipo
    /// (valor original, juros, multa, juros por atraso e desconto antecipação).
    /// </summary>
    public class VendaCarteiraReceberRecebidaFiltro : IVendaCarteiraReceberRecebidaFiltro
    {

        /// <summary>
        /// 	Id (chave primária) da tabela VendaCarteiraReceberRecebida
        /// </summary>
        [Key()]
        [DataMember(Name = "Id_vcr")]
        public int Id_vcr { get; set; }

        /// <summary>
        /// 	Codigo da carga da tabela VendaCarteiraReceberRecebida
        /// </summary>
        [DataMember(Name = "Idvc_vcr")]
        public int Idvc_vcr { get; set; }

        /// <summary>
        /// 	Define se o registro de crédito gerado na venda foi excluído (Lógico)
        /// </summary>
        [DataMember(Name = "Excluida_vcr")]
        public bool Excluida_vcr { get; set; }

        /// <summary>
        /// 	Empresa que venda que originou o Faturamento.
        /// </summary>
        [DataMember(Name = "Empresa_vcr")]
        public short Empresa_vcr { get; set; }

        /// <summary>
        /// 	Código da Obra que originou o crédito gerado na venda
        /// </summary>
        [DataMember(Name = "Obra_vcr")]
        public string Obra_vcr { get; set; }

        /// <summary>
        /// 	Numero do contrato da venda que originou o crédito gerado na venda;
        /// </summary>
        [DataMember(Name = "NumVend_vcr")]
        public int NumVend_vcr { get; set; }

        /// <summary>
        /// 	Tipo de Parcela (Parcela, Parcela Adesão, Chaves e etc)
        /// </summary>
        [DataMember(Name = "Tipo_vcr")]
        public string Tipo_vcr { get; set; }

        /// <summary>
        /// 	Número da Parcela que originou o crédito gerado na venda
        /// </summary>
        [DataMember(Name = "NumParc_vcr")]
        public int NumParc_vcr { get; set; }

        /// <summary>
        /// 	Número da parcela geradora das sub-parcelas
        /// </summary>
        [DataMember(Name = "NumParcGer_vcr")]
        public int NumParcGer_vcr { get; set; }

        /// <summary>
        /// 	Data de movimento contábil 
        /// </summary>
        [DataMember(Name = "DataContabil_vcr")]
        public DateTime DataContabil_vcr { get; set; }

        /// <summary>
        /// 	Data de Estorno do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "DataEstorno_vcr")]
        public DateTime? DataEstorno_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem do valor do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapPrincipalOriginal_vcr")]
        public string Cap_vcr { get; set; }

        /// <summary>
        /// 	Padrao da Cobrança Original do crédito gerado na venda, ou seja
        /// o padrão de cobrança do crédito gerado na venda antes de ser utilizado em algum registro de recebimento
        /// </summary>
        [DataMember(Name = "PadraoCobrancaOriginal_vcr")]
        public int? PadraoCobrancaOriginal_vcr { get; set; }

        /// <summary>
        /// 	Código do Usuário que cadastrou o registro de crédito gerado na venda
        /// </summary>
        [DataMember(Name = "UsrCad_vcr")]
        public string UsrCad_vcr { get; set; }

        /// <summary>
        /// 	Data de cadastro do registro de crédito gerado na venda
        /// </summary>
        [DataMember(Name = "DataCad_vcr")]
        public DateTime DataCad_vcr { get; set; }

        /// <summary>
        /// 	Código do Usuário que excluiu o registro de crédito gerado na venda
        /// </summary>
        [DataMember(Name = "UsrExclusao_vcr")]
        public string UsrExclusao_vcr { get; set; }

        /// <summary>
        /// 	Tipo do crédito gerado na venda, sendo: 1 - Correção, 2 - Juros, 3 - Multa, 4 - Decremento e 5 - Rateio)
        /// </summary>
        [DataMember(Name = "TipoExclusao_vcr")]
        public byte? TipoExclusao_vcr { get; set; }

        /// <summary>
        /// 	Valor Principal do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "Valor_vcr")]
        public decimal? Valor_vcr { get; set; }

        /// <summary>
        /// 	Valor do crédito gerado na venda que compoem a amortização ou seja o valor crédito gerado na venda principal
        /// </summary>
        [DataMember(Name = "ValorPrincipalPrice_vcr")]
        public decimal ValorPrincipalPrice_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem dos juros do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapJuros_vcr")]
        public string CapJuros_vcr { get; set; }

        /// <summary>
        /// 	Valor do Juros
        /// </summary>
        [DataMember(Name = "VlJurosParc_vcr")]
        public decimal? VlJurosParc_vcr { get; set; }

        /// <summary>
        /// 	Valor dos juros de Amortização ou seja o valor de juros do crédito gerado na venda principal
        /// </summary>
        [DataMember(Name = "ValorJurosPrice_vcr")]
        public decimal ValorJurosPrice_vcr { get; set; }

        /// <summary>
        /// 	Valor dos Juros do crédito gerado na venda do Embutido, sendo Prêmio de Seguro ou Taxa de Administração
        /// </summary>
        [DataMember(Name = "VlJurosParcEmb_vcr")]
        public decimal VlJurosParcEmb_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem da correção do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapCorrecao_vcr")]
        public string CapCorrecao_vcr { get; set; }

        /// <summary>
        /// 	Valor da correção do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "VlCorrecao_vcr")]
        public decimal? VlCorrecao_vcr { get; set; }

        /// <summary>
        /// 	Valor de correção do crédito gerado na venda do embutido, sendo Prêmio de Seguro ou Taxa de Administração
        /// </summary>
        [DataMember(Name = "VlCorrecaoEmb_vcr")]
        public decimal? VlCorrecaoEmb_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem da multa do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapMulta_vcr")]
        public string CapMulta_vcr { get; set; }

        /// <summary>
        /// 	Valor da Multa
        /// </summary>
        [DataMember(Name = "VlMulta_vcr")]
        public decimal? VlMulta_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem dos juros atrasados do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapJurosAtr_vcr")]
        public string CapJurosAtr_vcr { get; set; }

        /// <summary>
        /// 	Valor de Juros atrasados
        /// </summary>
        [DataMember(Name = "VlJuros_vcr")]
        public decimal? VlJuros_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem da correção atrasada do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapCorrecaoAtr_vcr")]
        public string CapCorrecaoAtr_vcr { get; set; }

        /// <summary>
        /// 	Valor da correção atrasado do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "VlCorrecaoAtr_vcr")]
        public decimal VlCorrecaoAtr_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem do desconto antecipação do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapDescontoAntec_vcr")]
        public string CapDescontoAntec_vcr { get; set; }

        /// <summary>
        /// 	Desconto antecipacao do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "VlrDescAdiant_vcr")]
        public decimal VlrDescAdiant_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem da taxa de bolento do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapTaxaBol_vcr")]
        public string CapTaxaBol_vcr { get; set; }

        /// <summary>
        /// 	Valor da taxa de bolento do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "VlTaxaBol_vcr")]
        public decimal VlTaxaBol_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem do desconto da custo do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapDescontoCusta_vcr")]
        public string CapDescontoCusta_vcr { get; set; }

        /// <summary>
        /// 	Valor de desconto da taxa de Custo do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "ValDescontoCusta_vcr")]
        public decimal ValDescontoCusta_vcr { get; set; }

        /// <summary>
        /// 	Valor de desconto da taxa de Imposto do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "ValDescontoImposto_vcr")]
        public decimal ValDescontoImposto_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem do repase do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapRepasse_vcr")]
        public string CapRepasse_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem do acrecimo do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapAcrescimo_vcr")]
        public string CapAcrescimo_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem do desconto do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapDesconto_vcr")]
        public string CapDesconto_vcr { get; set; }

        /// <summary>
        /// 	Capitulo de origem do desconto Condicional do crédito gerado na venda
        /// </summary>
        [DataMember(Name = "CapDescontoCondicional_vcr")]
        public string CapDescontoCondicional_vcr { get; set; }

        /// <summary>
        /// 	Data de movimento financeiro 
        /// </summary>
        [DataMember(Name = "Data_vcr")]
        public DateTime Data_vcr { get; set; }

        /// <summary>
        /// 	Campo que define o status da baixa  (Baixado / Parcialmente Baixado / Não Baixado)
        /// </summary>
        [DataMember(Name = "VcpfStatus")]
        public string VcpfStatus { get; set; }

		/// <summary>
		/// 	Status do envio do arquivo pra FIDC
		/// </summary>
		[DataMember(Name = "StatusEnvioParcelaFidc_vcr")]
		public string StatusEnvioParcelaFidc_vcr { get; set; }

		/// <summary>
		/// The key is company, project, sale number, instalment number, generating instalment and
		/// type. Ids, dates and amounts do not affect the hash, so two records with the same key
		/// but different values still hash alike.
		/// </summary>
		public override int GetHashCode() => HashCode.Start
		.Hash(Empresa_vcr)
		.Hash(Obra_vcr)
		.Hash(NumVend_vcr)
		.Hash(NumParc_vcr)
		.Hash(NumParcGer_vcr)
		.Hash(Tipo_vcr);

		/// <summary>
		/// Objects are cast to IVendaCarteiraReceberRecebida, not to
		/// IVendaCarteiraReceberRecebidaFiltro. Another filter instance is therefore equal only if
		/// it also implements that interface; otherwise the cast gives null and the result is
		/// false.
		/// </summary>
		public override bool Equals(object obj) => Equals(obj as IVendaCarteiraReceberRecebida);

		/// <summary>
		/// Equality here means the six key fields are equal.
		/// </summary>
		public bool Equals(IVendaCarteiraReceberRecebida other)
		{
			if (other == null) return false;
			return this.Empresa_vcr == other.Empresa_vcr
				&& string.Equals(this.Obra_vcr, other.Obra_vcr)
				&& this.NumVend_vcr == other.NumVend_vcr
				&& this.NumParc_vcr == other.NumParc_vcr
				&& this.NumParcGer_vcr == other.NumParcGer_vcr
				&& string.Equals(this.Tipo_vcr, other.Tipo_vcr);
		}

		/// <summary>
		/// Shallow copy of every field. Strings are immutable and the rest are value types, so the
		/// copy shares no mutable state with the original.
		/// </summary>
		public object Clone() => new VendaCarteiraReceberRecebidaFiltro
		{
			Id_vcr = this.Id_vcr,
			Idvc_vcr = this.Idvc_vcr,
			Excluida_vcr = this.Excluida_vcr,
			Empresa_vcr = this.Empresa_vcr,
			Obra_vcr = this.Obra_vcr,
			NumVend_vcr = this.NumVend_vcr,
			Tipo_vcr = this.Tipo_vcr,
			NumParc_vcr = this.NumParc_vcr,
			NumParcGer_vcr = this.NumParcGer_vcr,
			DataContabil_vcr = this.DataContabil_vcr,
			DataEstorno_vcr = this.DataEstorno_vcr,
			Cap_vcr = this.Cap_vcr,
			PadraoCobrancaOriginal_vcr = this.PadraoCobrancaOriginal_vcr,
			UsrCad_vcr = this.UsrCad_vcr,
			DataCad_vcr = this.DataCad_vcr,
			UsrExclusao_vcr = this.UsrExclusao_vcr,
			TipoExclusao_vcr = this.TipoExclusao_vcr,
			Valor_vcr = this.Valor_vcr,
			ValorPrincipalPrice_vcr = this.ValorPrincipalPrice_vcr,
			CapJuros_vcr = this.CapJuros_vcr,
			VlJurosParc_vcr = this.VlJurosParc_vcr,
			ValorJurosPrice_vcr = this.ValorJurosPrice_vcr,
			VlJurosParcEmb_vcr = this.VlJurosParcEmb_vcr,
			CapCorrecao_vcr = this.CapCorrecao_vcr,
			VlCorrecao_vcr = this.VlCorrecao_vcr,
			VlCorrecaoEmb_vcr = this.VlCorrecaoEmb_vcr,
			CapMulta_vcr = this.CapMulta_vcr,
			VlMulta_vcr = this.VlMulta_vcr,
			CapJurosAtr_vcr = this.CapJurosAtr_vcr,
			VlJuros_vcr = this.VlJuros_vcr,
			CapCorrecaoAtr_vcr = this.CapCorrecaoAtr_vcr,
			VlCorrecaoAtr_vcr = this.VlCorrecaoAtr_vcr,
			CapDescontoAntec_vcr = this.CapDescontoAntec_vcr,
			VlrDescAdiant_vcr = this.VlrDescAdiant_vcr,
			CapTaxaBol_vcr = this.CapTaxaBol_vcr,
			VlTaxaBol_vcr = this.VlTaxaBol_vcr,
			CapDescontoCusta_vcr = this.CapDescontoCusta_vcr,
			ValDescontoCusta_vcr = this.ValDescontoCusta_vcr,
			ValDescontoImposto_vcr = this.ValDescontoImposto_vcr,
			CapRepasse_vcr = this.CapRepasse_vcr,
			CapAcrescimo_vcr = this.CapAcrescimo_vcr,
			CapDesconto_vcr = this.CapDesconto_vcr,
			CapDescontoCondicional_vcr = this.CapDescontoCondicional_vcr,
			Data_vcr = this.Data_vcr,
			VcpfStatus = this.VcpfStatus,
			StatusEnvioParcelaFidc_vcr = this.StatusEnvioParcelaFidc_vcr,
		};

		/// <summary>
		/// Explicit IDataBase implementation that returns the runtime type.
		/// </summary>
		Type IDataBase.GetType() => this.GetType();
		
    }
}
