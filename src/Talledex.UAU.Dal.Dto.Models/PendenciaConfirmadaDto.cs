/*
 * Extends PendenciaFinanceiraHCMPagamento with two object references, PendenciaPrincipal and
 * PendenciaItemRateio, and a set of flat properties marked DataMember. It defines no Equals of its
 * own, so equality is whatever the base class provides.
 */
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class PendenciaConfirmadaDto : PendenciaFinanceiraHCMPagamento, IPendenciaConfirmadaDto
    {
        /// <summary>
        /// These two references carry no DataMember attribute, so a serializer that reads only
        /// members marked DataMember leaves them out.
        /// </summary>
        public IPendenciaFinanceiraHCM PendenciaPrincipal { get; set; }
        public IPendenciaFinanceiraHCMRateio PendenciaItemRateio { get; set; }        
        [DataMember(Name = "NumFormaPgto")]
        public Int64 NumFormaPgto { get; set; }

        [DataMember(Name = "NumTipoPgto")]
        public Int64 NumTipoPgto { get; set; }

        [DataMember(Name = "DescFormaPgto")]
        public String DescFormaPgto { get; set; }

        [DataMember(Name = "DescTipoPg")]
        public String DescTipoPg { get; set; }
        
        [DataMember(Name = "ChqNome_Proc")]
        public String ChqNome_Proc { get; set; }

        [DataMember(Name = "StatusProc")]
        public String StatusProc { get; set; }

        [DataMember(Name = "TipoPendencia")]
        public String TipoPendencia { get; set; }

        [DataMember(Name = "Cod_pes")]
        public int Cod_pes { get; set; }

        [DataMember(Name = "Nome_pes")]
        public string Nome_pes { get; set; }

        [DataMember(Name = "Nome_Fornecedor")]
        public string Nome_Fornecedor { get; set; }

    }

}
