using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Maps to table ControleComissao. The five [Key] members together identify one commission
    /// request: Empresa, CodPes, Obra, NumVend and NumComissao. Equality does not use the key
    /// alone; it compares every field.
    /// </summary>
    [DataContract]
    [Table("ControleComissao")]
    public class ControleComissao : IEquatable<IControleComissao>, IControleComissao
    {
        /// <summary>
        /// Empresa_ctrc - Nº DA EMPRESA   - do novo pedido de comissão ou processo (conta corrente)
        /// </summary>
        [DataMember(Name = "Empresa_ctrc")]
        [Key]
        public Int16 Empresa_ctrc { get; set; }

        /// <summary>
        /// CodPes_ctrc  - COD DO VENDEDOR - do novo pedido de comissão ou processo (conta corrente)
        /// </summary>
        [DataMember(Name = "CodPes_ctrc")]
        [Key]
        public Int32 CodPes_ctrc { get; set; }

        /// <summary>
        /// Obra_ctrc    - OBRA            - do novo pedido de comissão ou processo (conta corrente)
        /// </summary>
        [DataMember(Name = "Obra_ctrc")]
        [Key]
        public String Obra_ctrc { get; set; }

        /// <summary>
        /// NumVend_ctrc - Nº VENDA        - do novo pedido de comissão ou processo (conta corrente)
        /// </summary>
        [DataMember(Name = "NumVend_ctrc")]
        [Key]
        public Int32 NumVend_ctrc { get; set; }

        /// <summary>
        /// NumComissao_ctrc - Nº COMISSÃO   - do novo pedido de comissão ou processo (conta corrente)
        /// </summary>
        [DataMember(Name = "NumComissao_ctrc")]
        [Key]
        public Int32 NumComissao_ctrc { get; set; }

        /// <summary>
        /// CODIGO DO CARGO DA COMISSÃO
        /// </summary>
        [DataMember(Name = "CodCargo_ctrc")]
        public String CodCargo_ctrc { get; set; }

        /// <summary>
        /// VALOR DA COMISSÃO             - do novo pedido de comissão ou processo (conta corrente)
        /// </summary>
        [DataMember(Name = "ValComissao_ctrc")]
        public Decimal ValComissao_ctrc { get; set; }

        /// <summary>
        /// DATA DO PAGAMENTO             - do novo pedido de comissão ou processo (conta corrente)
        /// </summary>
        [DataMember(Name = "DataPgto_ctrc")]
        public DateTime? DataPgto_ctrc { get; set; }

        /// <summary>
        /// PORCENTAGEM DA COMISSÃO EM RELAÇÃO AO VALOR DA VENDA - do novo pedido de comissão ou processo (conta corrente)
        /// </summary>
        [DataMember(Name = "PorcentVenda_ctrc")]
        public Decimal? PorcentVenda_ctrc { get; set; }

        /// <summary>
        /// STATUS DO PEDIDO DA COMISSÃO. 1 - LIBERADO
        /// </summary>
        [DataMember(Name = "Status_ctrc")]
        public Byte Status_ctrc { get; set; }

        /// <summary>
        /// <para>0 - Dentro da efetivação do pedido de comissão, gera um novo processo com o detalhamento da comissão nas contas correntes(se houver integração)</para>
        /// <para>1 - Não trata a integração com o contas correntes</para>
        /// </summary>
        [DataMember(Name = "GerarProcesso_ctrc")]
        public Byte GerarProcesso_ctrc { get; set; }

        /// <summary>
        /// GERADO QUANDO INDICA SIM PROCESSO
        /// </summary>
        [DataMember(Name = "NumProc_ctrc")]
        public Int32? NumProc_ctrc { get; set; }

        /// <summary>
        /// DATA DA LIBERAÇÃO DO PEDIDO DA COMISSÃO
        /// </summary>
        [DataMember(Name = "DataLiberacao_ctrc")]
        public DateTime? DataLiberacao_ctrc { get; set; }

        /// <summary>
        /// USUÁRIO QUE LIBEROU O PAGAMENTO
        /// </summary>
        [DataMember(Name = "UsrPagou_ctrc")]
        public String UsrPagou_ctrc { get; set; }

        /// <summary>
        /// USUÁRIO QUE CANCELOU O PAGAMENTO
        /// </summary>
        [DataMember(Name = "UsrCancelou_ctrc")]
        public String UsrCancelou_ctrc { get; set; }

        /// <summary>
        /// DATA DO CANCELAMENTO DO PAGAMENTO
        /// </summary>
        [DataMember(Name = "DataCancelou_ctrc")]
        public DateTime? DataCancelou_ctrc { get; set; }

        /// <summary>
        /// OBSERVAÇÕES
        /// </summary>
        [DataMember(Name = "Obs_ctrc")]
        public String Obs_ctrc { get; set; }

        /// <summary>
        /// ANEXO SIM/NÃO
        /// </summary>
        [DataMember(Name = "Anexos_ctrc")]
        public Byte? Anexos_ctrc { get; set; }

        /// <summary>
        /// EMPRESA DO PROCESSO
        /// </summary>
        [DataMember(Name = "EmpresaProc_ctrc")]
        public Int16? EmpresaProc_ctrc { get; set; }

        /// <summary>
        /// OBRA DO PROCESSO
        /// </summary>
        [DataMember(Name = "ObraProc_ctrc")]
        public String ObraProc_ctrc { get; set; }

        /// <summary>
        /// DATA DO ACRÉSCIMO
        /// </summary>
        [DataMember(Name = "DataAcrescimo_ctrc")]
        public DateTime? DataAcrescimo_ctrc { get; set; }
        
        /// <summary>
        /// USUÁRIO QUE TEVE COMISSÃO ADICIONADA
        /// </summary>
        [DataMember(Name = "UsrAcrescimo_ctrc")]
        public String UsrAcrescimo_ctrc { get; set; }
        
        /// <summary>
        /// VALOR ACRÉSCIMO
        /// </summary>
        [DataMember(Name = "ValAcrescimo_ctrc")]
        public Decimal ValAcrescimo_ctrc { get; set; }

        /// <summary>
        /// DATA DO DESCONTO
        /// </summary>
        [DataMember(Name = "DataDesconto_ctrc")]
        public DateTime? DataDesconto_ctrc { get; set; }
        
        /// <summary>
        /// USUÁRIO QUE TEVE A COMISSÃO DESCONTADA
        /// </summary>
        [DataMember(Name = "UsrDesconto_ctrc")]
        public String UsrDesconto_ctrc { get; set; }

        /// <summary>
        /// VALOR DO DESCONTO
        /// </summary>
        [DataMember(Name = "ValDesconto_ctrc")]
        public Decimal ValDesconto_ctrc { get; set; }
        
        /// <summary>
        /// PAGAMENTO DIRETO - logica chumbada no UAU == 0 vendedor
        /// </summary>
        [DataMember(Name = "PgtoDireto_ctrc")]
        public Byte PgtoDireto_ctrc { get; set; }
       
        /// <summary>
        /// TIPO DE LANÇAMENTO BORDERÔ/PROCESSO
        /// </summary>
        [DataMember(Name = "TipoLanc_ctrc")]
        public Byte TipoLanc_ctrc { get; set; }
        
        /// <summary>
        /// NUMERO DO RECIBO
        /// </summary>
        [DataMember(Name = "NumRecibo_ctrc")]
        public Int32? NumRecibo_ctrc { get; set; }
        
        /// <summary>
        /// NOME DO USUÁRIO QUE LIBEROU O PAGAMENTO (novo campo)
        /// </summary>
        [DataMember(Name = "UsrLiberacao_ctrc")]
        public String UsrLiberacao_ctrc { get; set; }
        
        /// <summary>
        /// EMPRESA LOCAL DE PAGTO
        /// </summary>
        [DataMember(Name = "EmpresaBanco_ctrc")]
        public Int16? EmpresaBanco_ctrc { get; set; }

        /// <summary>
        /// NUMERO DO BANCO
        /// </summary>
        [DataMember(Name = "NumeroBanco_ctrc")]
        public Int16? NumeroBanco_ctrc { get; set; }
        
        /// <summary>
        /// CONTA DO BANCO
        /// </summary>
        [DataMember(Name = "ContaBanco_ctrc")]
        public String ContaBanco_ctrc { get; set; }

        /// <summary>
        /// DATA PREVISÃO DO PAGAMENTO
        /// </summary>
        [DataMember(Name = "DataPrevPgto_ctrc")]
        public DateTime? DataPrevPgto_ctrc { get; set; }

        #region UAU ATUALIZA

        /// <summary>
        /// NUMERO DA PARCELA 
        /// </summary>
        [DataMember(Name = "NumParc_ctrc")]
        public Int32? NumParc_ctrc { get; set; }

        /// <summary>
        /// This member and the two below use the _ctc suffix, not _ctrc. The DataMember names
        /// follow the property names, so any rename changes both the serialized name and the hashed
        /// field set.
        /// </summary>
        [DataMember(Name = "NumParcGer_ctc")]
        public Int32? NumParcGer_ctc { get; set; }

        /// <summary>
        /// This is held as string while the other fields in this region are nullable Int32. Nulls
        /// pass into the hash like any other value.
        /// </summary>
        [DataMember(Name = "TipoPar_ctc")]
        public string TipoPar_ctc { get; set; }
        
        /// <summary>
        /// StatusEscritura is nullable Int32. Null and 0 are different values here: they hash
        /// alike, but Equals tells them apart.
        /// </summary>
        [DataMember(Name = "StatusEscritura_ctc")]
        public Int32? StatusEscritura_ctc { get; set; }

        #endregion

        #region IEquatable implementation

        /// <summary>
        /// Compara com um objeto
        /// </summary>
        /// <param name="obj">Objeto a ser comparado</param>
        /// <returns>Comparado com sucesso?</returns>
        public override Boolean Equals(Object obj) => Equals(obj as IControleComissao);

        /// <summary>
        /// Compara com outro objeto fortemente tipado
        /// </summary>
        /// <param name="other">Objeto a ser comparado</param>
        /// <returns>Comparado com sucesso?</returns>
        public Boolean Equals(IControleComissao other)
        {
            // A null argument, including an object that is not an IControleComissao turned into
            // null by Equals(Object), is never equal.
            if (other is null)
            {
                return false;
            }

            // Compares every field that GetHashCode combines. Changing any property, such as
            // DataPgto or Obs, makes a copy unequal to the stored row.
            return Empresa_ctrc == other.Empresa_ctrc
                && CodPes_ctrc == other.CodPes_ctrc
                && Obra_ctrc == other.Obra_ctrc
                && NumVend_ctrc == other.NumVend_ctrc
                && NumComissao_ctrc == other.NumComissao_ctrc
                && CodCargo_ctrc == other.CodCargo_ctrc
                && ValComissao_ctrc == other.ValComissao_ctrc
                && DataPgto_ctrc == other.DataPgto_ctrc
                && PorcentVenda_ctrc == other.PorcentVenda_ctrc
                && Status_ctrc == other.Status_ctrc
                && GerarProcesso_ctrc == other.GerarProcesso_ctrc
                && NumProc_ctrc == other.NumProc_ctrc
                && DataLiberacao_ctrc == other.DataLiberacao_ctrc
                && UsrPagou_ctrc == other.UsrPagou_ctrc
                && UsrCancelou_ctrc == other.UsrCancelou_ctrc
                && DataCancelou_ctrc == other.DataCancelou_ctrc
                && Obs_ctrc == other.Obs_ctrc
                && Anexos_ctrc == other.Anexos_ctrc
                && EmpresaProc_ctrc == other.EmpresaProc_ctrc
                && ObraProc_ctrc == other.ObraProc_ctrc
                && DataAcrescimo_ctrc == other.DataAcrescimo_ctrc
                && UsrAcrescimo_ctrc == other.UsrAcrescimo_ctrc
                && ValAcrescimo_ctrc == other.ValAcrescimo_ctrc
                && DataDesconto_ctrc == other.DataDesconto_ctrc
                && UsrDesconto_ctrc == other.UsrDesconto_ctrc
                && ValDesconto_ctrc == other.ValDesconto_ctrc
                && PgtoDireto_ctrc == other.PgtoDireto_ctrc
                && TipoLanc_ctrc == other.TipoLanc_ctrc
                && NumRecibo_ctrc == other.NumRecibo_ctrc
                && UsrLiberacao_ctrc == other.UsrLiberacao_ctrc
                && EmpresaBanco_ctrc == other.EmpresaBanco_ctrc
                && NumeroBanco_ctrc == other.NumeroBanco_ctrc
                && ContaBanco_ctrc == other.ContaBanco_ctrc
                && DataPrevPgto_ctrc == other.DataPrevPgto_ctrc
                && NumParc_ctrc == other.NumParc_ctrc
                && NumParcGer_ctc == other.NumParcGer_ctc
                && TipoPar_ctc == other.TipoPar_ctc
                && StatusEscritura_ctc == other.StatusEscritura_ctc;
        }

        #endregion

        /// <summary>
        /// Every mapped field is fed into the hash and compared by Equals. A new property must be
        /// added to both, or two records that differ only in that property will compare equal.
        /// </summary>
        public override Int32 GetHashCode()
            => HashCode.Start
            .Hash(Empresa_ctrc)
            .Hash(CodPes_ctrc)
            .Hash(Obra_ctrc)
            .Hash(NumVend_ctrc)
            .Hash(NumComissao_ctrc)
            .Hash(CodCargo_ctrc)
            .Hash(ValComissao_ctrc)
            .Hash(DataPgto_ctrc)
            .Hash(PorcentVenda_ctrc)
            .Hash(Status_ctrc)
            .Hash(GerarProcesso_ctrc)
            .Hash(NumProc_ctrc)
            .Hash(DataLiberacao_ctrc)
            .Hash(UsrPagou_ctrc)
            .Hash(UsrCancelou_ctrc)
            .Hash(DataCancelou_ctrc)
            .Hash(Obs_ctrc)
            .Hash(Anexos_ctrc)
            .Hash(EmpresaProc_ctrc)
            .Hash(ObraProc_ctrc)
            .Hash(DataAcrescimo_ctrc)
            .Hash(UsrAcrescimo_ctrc)
            .Hash(ValAcrescimo_ctrc)
            .Hash(DataDesconto_ctrc)
            .Hash(UsrDesconto_ctrc)
            .Hash(ValDesconto_ctrc)
            .Hash(PgtoDireto_ctrc)
            .Hash(TipoLanc_ctrc)
            .Hash(NumRecibo_ctrc)
            .Hash(UsrLiberacao_ctrc)
            .Hash(EmpresaBanco_ctrc)
            .Hash(NumeroBanco_ctrc)
            .Hash(ContaBanco_ctrc)
            .Hash(DataPrevPgto_ctrc)
            .Hash(NumParc_ctrc)
            .Hash(NumParcGer_ctc)
            .Hash(TipoPar_ctc)
            .Hash(StatusEscritura_ctc);
    }
}
