/*
 * Gathers, on IDataBase, full payload texts and external references from several entries, told
 * apart by suffix, together with contract company, obra and sale, a person code and CPF, and unit
 * numbers. All members are strings.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRegistroRecebiveisTransmitidosDto:IDataBase
    {
        /// <summary>
        /// Each PayloadBodyCompleto_ member pairs with the reference of the same suffix, except
        /// _rrpt and _rrqt, whose suffixes differ, and _rrc, whose reference sits further down.
        /// </summary>
        public string PayloadBodyCompleto_rrdb { get; set; }
        public string RefExtDomicilio_rrdb { get; set; }
        public string PayloadBodyCompleto_rre { get; set; }
        public string RefExtEmpreendimento_rre { get; set; }
        public string PayloadBodyCompleto_rrpt { get; set; }
        public string RefExtEmpreendimento_rrqt { get; set; }
        public string PayloadBodyCompleto_rru { get; set; }
        public string RefExtEmpreendimento_rru { get; set; }
        public string PayloadBodyCompleto_rrc { get; set; }
        public string PayloadBodyCompleto_rpc { get; set; }
        public string RefExtEmpreendimento_rpc { get; set; }
        public string RefExtEmpreendimento_rrc { get; set; }
        /// <summary>
        /// Empresa_rrc and NumVenda_rrc are strings here but ints in
        /// IRegistroRecebiveisContratoDto, so values copied between them need conversion.
        /// </summary>
        public string Empresa_rrc { get; set; }
        public string Obra_rrc { get; set; }
        public string NumVenda_rrc { get; set; }
        public string PayloadBodyCompleto_rrm { get; set; }
        /// <summary>
        /// CodPes_rrm is a string, unlike the int CodPes in IRegistroRecebiveisMutuarioDto.
        /// </summary>
        public string CodPes_rrm { get; set; }
        public string cpf_pes { get; set; }
        /// <summary>
        /// Unit product, period and company numbers are also strings.
        /// </summary>
        public string NumProdUnid_rru { get; set; }
        public string NumPerUnid_rru { get; set; }
        public string EmpresaUnid_rru { get; set; }

    }
}
