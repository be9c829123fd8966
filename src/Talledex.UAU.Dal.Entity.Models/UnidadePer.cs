using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Record of the UnidadePer table. Empresa_unid, Prod_unid and NumPer_unid are all marked Key,
    /// so a row is found only by all three together. The C1 to C45 columns are free-text custom
    /// attributes whose meanings are given by their own summaries.
    /// </summary>
    [Table("UnidadePer")]
    [DataContract]
    public class UnidadePer : IUnidadePer
    {
        /// <summary>
        /// Código da Empresa
        /// </summary>
        [Key]
        [DataMember(Name = "Empresa_unid")]
        public Int16 Empresa_unid { get; set; }

        /// <summary>
        /// Código do Empreendimento
        /// </summary>
        [Key]
        [DataMember(Name = "Prod_unid")]
        public Int32 Prod_unid { get; set; }

        /// <summary>
        /// Número do Periódico que possui o valor do VND_CAD
        /// </summary>
        [Key]
        [DataMember(Name = "NumPer_unid")]
        public Int32 NumPer_unid { get; set; }

        /// <summary>
        /// Obra
        /// </summary>
        [DataMember(Name = "Obra_unid")]
        public String Obra_unid { get; set; }

        /// <summary>
        /// Quantidade de Unidades
        /// </summary>
        [DataMember(Name = "Qtde_unid")]
        public Decimal? Qtde_unid { get; set; }

        /// <summary>
        /// Vendido
        /// </summary>
        [DataMember(Name = "Vendido_unid")]
        public Byte Vendido_unid { get; set; }

        /// <summary>
        /// Código da Unidade
        /// </summary>
        [DataMember(Name = "Codigo_Unid")]
        public String Codigo_Unid { get; set; }

        /// <summary>
        /// Porcentagem da Rede
        /// </summary>
        [DataMember(Name = "PorcentPr_Unid")]
        public Decimal? PorcentPr_Unid { get; set; }

        /// <summary>
        /// Status - Código do Controle de Lotes
        /// </summary>
        [DataMember(Name = "C1_unid")]
        public String C1_unid { get; set; }

        /// <summary>
        /// Tipo de Produto - Código do Controle de Lotes
        /// </summary>
        [DataMember(Name = "C2_unid")]
        public String C2_unid { get; set; }

        /// <summary>
        /// Óbvio
        /// </summary>
        [DataMember(Name = "C3_unid")]
        public String C3_unid { get; set; }

        /// <summary>
        /// USE 
        /// </summary>
        [DataMember(Name = "C4_unid")]
        public String C4_unid { get; set; }

        /// <summary>
        /// Cota Debênture
        /// </summary>
        [DataMember(Name = "C5_unid")]
        public String C5_unid { get; set; }

        /// <summary>
        /// Encargos Especiais
        /// </summary>
        [DataMember(Name = "C6_unid")]
        public String C6_unid { get; set; }

        /// <summary>
        /// Óbvio
        /// </summary>
        [DataMember(Name = "C7_unid")]
        public String C7_unid { get; set; }

        /// <summary>
        /// Encargos Especiais(cod. tipo de encargos)
        /// </summary>
        [DataMember(Name = "C8_unid")]
        public String C8_unid { get; set; }

        /// <summary>
        /// Óbvio
        /// </summary>
        [DataMember(Name = "C9_unid")]
        public String C9_unid { get; set; }

        /// <summary>
        /// Óbvio
        /// </summary>
        [DataMember(Name = "C10_unid")]
        public String C10_unid { get; set; }

        /// <summary>
        /// Encargos Especiais(cod. tipo de encargos)
        /// </summary>
        [DataMember(Name = "C11_unid")]
        public String C11_unid { get; set; }

        /// <summary>
        /// Tipo de Áreas
        /// </summary>
        [DataMember(Name = "C12_unid")]
        public String C12_unid { get; set; }

        /// <summary>
        /// Tipo de Objeto
        /// </summary>
        [DataMember(Name = "C13_unid")]
        public String C13_unid { get; set; }

        /// <summary>
        /// Tipo Objeto GCOLOR
        /// </summary>
        [DataMember(Name = "C14_unid")]
        public String C14_unid { get; set; }

        /// <summary>
        /// Bloco
        /// </summary>
        [DataMember(Name = "C15_unid")]
        public String C15_unid { get; set; }

        /// <summary>
        /// Bem de Família
        /// </summary>
        [DataMember(Name = "C16_unid")]
        public String C16_unid { get; set; }

        /// <summary>
        /// Unidade Livre
        /// </summary>
        [DataMember(Name = "C17_unid")]
        public String C17_unid { get; set; }

        /// <summary>
        /// Unidade FGTS
        /// </summary>
        [DataMember(Name = "C18_unid")]
        public String C18_unid { get; set; }

        /// <summary>
        /// Mutuário
        /// </summary>
        [DataMember(Name = "C19_unid")]
        public String C19_unid { get; set; }

        /// <summary>
        /// Fatura de entrega
        /// </summary>
        [DataMember(Name = "C20_unid")]
        public String C20_unid { get; set; }

        /// <summary>
        /// Laudo Medição
        /// </summary>
        [DataMember(Name = "C21_unid")]
        public String C21_unid { get; set; }

        /// <summary>
        /// Tipo de Objetivo de Venda
        /// </summary>
        [DataMember(Name = "C22_unid")]
        public String C22_unid { get; set; }

        /// <summary>
        /// Unidades que Compoem um EMPREENDIMENTO DA UNIDADE
        /// </summary>
        [DataMember(Name = "C23_unid")]
        public String C23_unid { get; set; }

        /// <summary>
        /// R Preço Unidades Negociáveis
        /// </summary>
        [DataMember(Name = "C24_unid")]
        public String C24_unid { get; set; }

        /// <summary>
        /// Motivo Não Loca
        /// </summary>
        [DataMember(Name = "C25_unid")]
        public String C25_unid { get; set; }

        /// <summary>
        /// Unidades Habilitadas para Marketing
        /// </summary>
        [DataMember(Name = "C26_unid")]
        public String C26_unid { get; set; }

        /// <summary>
        /// Obj
        /// </summary>
        [DataMember(Name = "C27_unid")]
        public String C27_unid { get; set; }

        /// <summary>
        /// Unidades – Transferências
        /// </summary>
        [DataMember(Name = "C28_unid")]
        public String C28_unid { get; set; }

        /// <summary>
        /// Iptu
        /// </summary>
        [DataMember(Name = "C29_unid")]
        public String C29_unid { get; set; }

        /// <summary>
        /// Exclusão Reintegração
        /// </summary>
        [DataMember(Name = "C30_unid")]
        public String C30_unid { get; set; }

        /// <summary>
        /// Portal do Corretor de Imóveis
        /// </summary>
        [DataMember(Name = "C31_unid")]
        public String C31_unid { get; set; }

        /// <summary>
        /// Eficiência Energética
        /// </summary>
        [DataMember(Name = "C32_unid")]
        public String C32_unid { get; set; }

        /// <summary>
        /// Adendo ao Contrato
        /// </summary>
        [DataMember(Name = "C33_unid")]
        public String C33_unid { get; set; }

        /// <summary>
        /// Controle Econômico
        /// </summary>
        [DataMember(Name = "C34_unid")]
        public String C34_unid { get; set; }

        /// <summary>
        /// Guia de Recolhimento
        /// </summary>
        [DataMember(Name = "C35_unid")]
        public String C35_unid { get; set; }

        /// <summary>
        /// Movimentação de Unidades
        /// </summary>
        [DataMember(Name = "C36_unid")]
        public String C36_unid { get; set; }

        /// <summary>
        /// Incorporação Imobiliária – Aditamento ao Contrato
        /// </summary>
        [DataMember(Name = "C37_unid")]
        public String C37_unid { get; set; }

        /// <summary>
        /// Permitir Equalização
        /// </summary>
        [DataMember(Name = "C38_unid")]
        public String C38_unid { get; set; }

        /// <summary>
        /// Web Site
        /// </summary>
        [DataMember(Name = "C39_unid")]
        public String C39_unid { get; set; }

        /// <summary>
        /// Documentos Empreendimento
        /// </summary>
        [DataMember(Name = "C40_unid")]
        public String C40_unid { get; set; }

        /// <summary>
        /// Parceiro de Vendas
        /// </summary>
        [DataMember(Name = "C41_unid")]
        public String C41_unid { get; set; }

        /// <summary>
        /// Laudo Medição
        /// </summary>
        [DataMember(Name = "C42_unid")]
        public String C42_unid { get; set; }

        /// <summary>
        /// Valor base OB0322 - financeiro
        /// </summary>
        [DataMember(Name = "C43_unid")]
        public String C43_unid { get; set; }

        /// <summary>
        /// Taxa de Administração
        /// </summary>
        [DataMember(Name = "C44_unid")]
        public String C44_unid { get; set; }

        /// <summary>
        /// Tag da unidade
        /// </summary>
        [DataMember(Name = "C45_unid")]
        public String C45_unid { get; set; }

        /// <summary>
        /// Anexos
        /// </summary>
        [DataMember(Name = "anexos_unid")]
        public Byte? anexos_unid { get; set; }

        /// <summary>
        /// Agrupador de Tipologias semelhantes
        /// </summary>
        [DataMember(Name = "Identificador_unid")]
        public String Identificador_unid { get; set; }

        /// <summary>
        /// Usuário de Cadastro
        /// </summary>
        [DataMember(Name = "UsrCad_unid")]
        public String UsrCad_unid { get; set; }

        /// <summary>
        /// Data da Última Alteração
        /// </summary>
        [DataMember(Name = "DataCad_unid")]
        public DateTime DataCad_unid { get; set; }

        /// <summary>
        /// Preço Tabela
        /// </summary>
        [DataMember(Name = "ValPreco_unid")]
        public Decimal? ValPreco_unid { get; set; }

        /// <summary>
        /// Fração Ideal
        /// </summary>
        [DataMember(Name = "FracaoIdeal_unid")]
        public Decimal? FracaoIdeal_unid { get; set; }

        /// <summary>
        /// Número da Obra
        /// </summary>
        [DataMember(Name = "NumObe_unid")]
        public Int32? NumObe_unid { get; set; }

        /// <summary>
        /// OBJESP_TOP – Posição do Espelho na OBRA
        /// </summary>
        [DataMember(Name = "ObjEspelhoTop_unid")]
        public Int32? ObjEspelhoTop_unid { get; set; }

        /// <summary>
        /// OBJESP_LEFT – Posição do Espelho na OBRA
        /// </summary>
        [DataMember(Name = "ObjEspelhoLeft_unid")]
        public Int32? ObjEspelhoLeft_unid { get; set; }

        /// <summary>
        /// % COMISSAO UNIDADE
        /// </summary>
        [DataMember(Name = "PorcentComissao_unid")]
        public Decimal? PorcentComissao_unid { get; set; }

        /// <summary>
        /// Tipo de Produto da Naturezadeprodutos
        /// </summary>
        [DataMember(Name = "CodTipProd_unid")]
        public String CodTipProd_unid { get; set; }

        /// <summary>
        /// Número Categ Status
        /// </summary>
        [DataMember(Name = "NumCategStatus_unid")]
        public Int32? NumCategStatus_unid { get; set; }

        /// <summary>
        /// Fração Ideal (Decimal)
        /// </summary>
        [DataMember(Name = "FracaoIdealDecimal_unid")]
        public Decimal? FracaoIdealDecimal_unid { get; set; }

        /// <summary>
        /// Data de Entrega de Chaves
        /// </summary>
        [DataMember(Name = "DataEntregaChaves_unid")]
        public DateTime? DataEntregaChaves_unid { get; set; }

        /// <summary>
        /// Data de Reconhecimento de Receita Mapa
        /// </summary>
        [DataMember(Name = "DataReconhecimentoReceitaMapa_unid")]
        public DateTime? DataReconhecimentoReceitaMapa_unid { get; set; }

        /// <summary>
        /// Flag de Dação
        /// </summary>
        [DataMember(Name = "UnidadeVendidaDacao_unid")]
        public Boolean? UnidadeVendidaDacao_unid { get; set; }

        /// <summary>
        /// Equality compares every mapped field, not just the three key columns. Two loads of the
        /// same unit therefore differ once any attribute, the price or DataCad_unid has changed.
        /// </summary>
        public Boolean Equals(IUnidadePer other)
        {
            // A null argument, or an object of the wrong type passed through the object overload,
            // returns false before any field is compared.
            if (other == null) return false;

            // Compares the same fields, in the same order, that GetHashCode combines.
            return this.Empresa_unid == other.Empresa_unid
                && this.Prod_unid == other.Prod_unid
                && this.NumPer_unid == other.NumPer_unid
                && this.Obra_unid == other.Obra_unid
                && this.Qtde_unid == other.Qtde_unid
                && this.Vendido_unid == other.Vendido_unid
                && this.Codigo_Unid == other.Codigo_Unid
                && this.PorcentPr_Unid == other.PorcentPr_Unid
                && this.C1_unid == other.C1_unid
                && this.C2_unid == other.C2_unid
                && this.C3_unid == other.C3_unid
                && this.C4_unid == other.C4_unid
                && this.C5_unid == other.C5_unid
                && this.C6_unid == other.C6_unid
                && this.C7_unid == other.C7_unid
                && this.C8_unid == other.C8_unid
                && this.C9_unid == other.C9_unid
                && this.C10_unid == other.C10_unid
                && this.C11_unid == other.C11_unid
                && this.C12_unid == other.C12_unid
                && this.C13_unid == other.C13_unid
                && this.C14_unid == other.C14_unid
                && this.C15_unid == other.C15_unid
                && this.C16_unid == other.C16_unid
                && this.C17_unid == other.C17_unid
                && this.C18_unid == other.C18_unid
                && this.C19_unid == other.C19_unid
                && this.C20_unid == other.C20_unid
                && this.C21_unid == other.C21_unid
                && this.C22_unid == other.C22_unid
                && this.C23_unid == other.C23_unid
                && this.C24_unid == other.C24_unid
                && this.C25_unid == other.C25_unid
                && this.C26_unid == other.C26_unid
                && this.C27_unid == other.C27_unid
                && this.C28_unid == other.C28_unid
                && this.C29_unid == other.C29_unid
                && this.C30_unid == other.C30_unid
                && this.C31_unid == other.C31_unid
                && this.C32_unid == other.C32_unid
                && this.C33_unid == other.C33_unid
                && this.C34_unid == other.C34_unid
                && this.C35_unid == other.C35_unid
                && this.C36_unid == other.C36_unid
                && this.C37_unid == other.C37_unid
                && this.C38_unid == other.C38_unid
                && this.C39_unid == other.C39_unid
                && this.C40_unid == other.C40_unid
                && this.C41_unid == other.C41_unid
                && this.C42_unid == other.C42_unid
                && this.C43_unid == other.C43_unid
                && this.C44_unid == other.C44_unid
                && this.C45_unid == other.C45_unid
                && this.anexos_unid == other.anexos_unid
                && this.Identificador_unid == other.Identificador_unid
                && this.UsrCad_unid == other.UsrCad_unid
                && this.DataCad_unid == other.DataCad_unid
                && this.ValPreco_unid == other.ValPreco_unid
                && this.FracaoIdeal_unid == other.FracaoIdeal_unid
                && this.NumObe_unid == other.NumObe_unid
                && this.ObjEspelhoTop_unid == other.ObjEspelhoTop_unid
                && this.ObjEspelhoLeft_unid == other.ObjEspelhoLeft_unid
                && this.PorcentComissao_unid == other.PorcentComissao_unid
                && this.CodTipProd_unid == other.CodTipProd_unid
                && this.NumCategStatus_unid == other.NumCategStatus_unid
                && this.FracaoIdealDecimal_unid == other.FracaoIdealDecimal_unid
                && this.DataEntregaChaves_unid == other.DataEntregaChaves_unid
                && this.DataReconhecimentoReceitaMapa_unid == other.DataReconhecimentoReceitaMapa_unid
                && this.UnidadeVendidaDacao_unid == other.UnidadeVendidaDacao_unid;
        }

        /// <summary>
        /// Goes through the interface overload. Any object that is not an IUnidadePer is cast to
        /// null and compares as not equal.
        /// </summary>
        public override bool Equals(Object obj)
        {
            return Equals(obj as IUnidadePer);
        }

        /// <summary>
        /// Hashes every mapped property, one after another, in declaration order. A new column
        /// added to the class must also be added here and to Equals, or edits to it will not affect
        /// equality.
        /// </summary>
        public override int GetHashCode()
        {
            // HashCode.Start seeds the chain. Each call to Hash returns a new value that feeds the
            // next call, so the order of the calls matters.
            var hash = HashCode.Start;
            // The three key columns go in first, followed by the data columns.
            hash = hash.Hash(this.Empresa_unid);
            hash = hash.Hash(this.Prod_unid);
            hash = hash.Hash(this.NumPer_unid);
            hash = hash.Hash(this.Obra_unid);
            // Qtde_unid and the other nullable members are hashed as nullable values, so null and
            // a real value are included the same way as any other field.
            hash = hash.Hash(this.Qtde_unid);
            hash = hash.Hash(this.Vendido_unid);
            hash = hash.Hash(this.Codigo_Unid);
            hash = hash.Hash(this.PorcentPr_Unid);
            // C1_unid through C45_unid are hashed in numeric order. Reordering these lines changes
            // the resulting hash for every stored record.
            hash = hash.Hash(this.C1_unid);
            hash = hash.Hash(this.C2_unid);
            hash = hash.Hash(this.C3_unid);
            hash = hash.Hash(this.C4_unid);
            hash = hash.Hash(this.C5_unid);
            hash = hash.Hash(this.C6_unid);
            hash = hash.Hash(this.C7_unid);
            hash = hash.Hash(this.C8_unid);
            hash = hash.Hash(this.C9_unid);
            hash = hash.Hash(this.C10_unid);
            hash = hash.Hash(this.C11_unid);
            hash = hash.Hash(this.C12_unid);
            hash = hash.Hash(this.C13_unid);
            hash = hash.Hash(this.C14_unid);
            hash = hash.Hash(this.C15_unid);
            hash = hash.Hash(this.C16_unid);
            hash = hash.Hash(this.C17_unid);
            hash = hash.Hash(this.C18_unid);
            hash = hash.Hash(this.C19_unid);
            hash = hash.Hash(this.C20_unid);
            hash = hash.Hash(this.C21_unid);
            hash = hash.Hash(this.C22_unid);
            hash = hash.Hash(this.C23_unid);
            hash = hash.Hash(this.C24_unid);
            hash = hash.Hash(this.C25_unid);
            hash = hash.Hash(this.C26_unid);
            hash = hash.Hash(this.C27_unid);
            hash = hash.Hash(this.C28_unid);
            hash = hash.Hash(this.C29_unid);
            hash = hash.Hash(this.C30_unid);
            hash = hash.Hash(this.C31_unid);
            hash = hash.Hash(this.C32_unid);
            hash = hash.Hash(this.C33_unid);
            hash = hash.Hash(this.C34_unid);
            hash = hash.Hash(this.C35_unid);
            hash = hash.Hash(this.C36_unid);
            hash = hash.Hash(this.C37_unid);
            hash = hash.Hash(this.C38_unid);
            hash = hash.Hash(this.C39_unid);
            hash = hash.Hash(this.C40_unid);
            hash = hash.Hash(this.C41_unid);
            hash = hash.Hash(this.C42_unid);
            hash = hash.Hash(this.C43_unid);
            hash = hash.Hash(this.C44_unid);
            hash = hash.Hash(this.C45_unid);
            // anexos_unid is a nullable byte, unlike the non-nullable Vendido_unid byte hashed
            // earlier.
            hash = hash.Hash(this.anexos_unid);
            hash = hash.Hash(this.Identificador_unid);
            hash = hash.Hash(this.UsrCad_unid);
            // DataCad_unid is the last-change date, so saving a unit again with a new date makes
            // it unequal to a copy loaded before the save.
            hash = hash.Hash(this.DataCad_unid);
            hash = hash.Hash(this.ValPreco_unid);
            hash = hash.Hash(this.FracaoIdeal_unid);
            hash = hash.Hash(this.NumObe_unid);
            hash = hash.Hash(this.ObjEspelhoTop_unid);
            hash = hash.Hash(this.ObjEspelhoLeft_unid);
            hash = hash.Hash(this.PorcentComissao_unid);
            hash = hash.Hash(this.CodTipProd_unid);
            hash = hash.Hash(this.NumCategStatus_unid);
            hash = hash.Hash(this.FracaoIdealDecimal_unid);
            // The two nullable dates are hashed whether or not they hold a value.
            hash = hash.Hash(this.DataEntregaChaves_unid);
            hash = hash.Hash(this.DataReconhecimentoReceitaMapa_unid);
            // The nullable flag is hashed last. Any new field should be appended after it to keep
            // the existing order.
            hash = hash.Hash(this.UnidadeVendidaDacao_unid);
            return hash;
        }
    }
}
