/*
 * Gathers a development's registration data, including its bank domicile and nested lists of
 * blocks or towers and units, into one object for DataContractSerializer. Each property is written
 * under the name given in its DataMember attribute.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// DataContractSerializer writes only members marked DataMember, so any member added here without
  /// that attribute stays out of serialized output.
  /// </summary>
  [DataContract]
  public class RegistroRecebiveisEmpreendimentoDto : IRegistroRecebiveisEmpreendimentoDto
  {
    /// <summary>
    /// The serialized name comes from Name, so renaming the property leaves the output unchanged,
    /// and changing Name changes the output even when the property keeps its name.
    /// </summary>
    [DataMember(Name = "CodMap")]
    public int CodMap { get; set; }
    [DataMember(Name = "TipoOperacao")]
    public string TipoOperacao { get; set; }
    [DataMember(Name = "ReferenciaExternaEmpreendimento")]
    public string ReferenciaExternaEmpreendimento { get; set; }
    [DataMember(Name = "IdSpe")]
    public string IdSpe { get; set; }
    [DataMember(Name = "Cns")]
    public string Cns { get; set; }
    [DataMember(Name = "NumeroMatricula")]
    public string NumeroMatricula { get; set; }
    [DataMember(Name = "RazaoSocial")]
    public string RazaoSocial { get; set; }
    [DataMember(Name = "NomeComercial")]
    public string NomeComercial { get; set; }
    /// <summary>
    /// By default, DataContractSerializer writes a null date as an element marked nil and does not
    /// leave the element out.
    /// </summary>
    [DataMember(Name = "DataRegistro")]
    public DateTime? DataRegistro { get; set; }
    [DataMember(Name = "CpfResponsavel")]
    public string CpfResponsavel { get; set; }
    [DataMember(Name = "NomeResponsavel")]
    public string NomeResponsavel { get; set; }
    [DataMember(Name = "Email")]
    public string Email { get; set; }
    [DataMember(Name = "Celular")]
    public string Celular { get; set; }
    [DataMember(Name = "Telefone")]
    public string Telefone { get; set; }
    [DataMember(Name = "Cep")]
    public string Cep { get; set; }
    [DataMember(Name = "Logradouro")]
    public string Logradouro { get; set; }
    [DataMember(Name = "Numero")]
    public string Numero { get; set; }
    [DataMember(Name = "Complemento")]
    public string Complemento { get; set; }
    [DataMember(Name = "DesenvolvimentoImobiliario")]
    public string DesenvolvimentoImobiliario { get; set; }
    /// <summary>
    /// These int flags and codes cannot be null, so when they are never set they are still written
    /// as 0.
    /// </summary>
    [DataMember(Name = "Uso")]
    public int Uso { get; set; }
    [DataMember(Name = "Implantacao")]
    public int Implantacao { get; set; }
    [DataMember(Name = "RegistroIncorporacao")]
    public int RegistroIncorporacao { get; set; }
    [DataMember(Name = "AverbacaoRI")]
    public string AverbacaoRI { get; set; }
    [DataMember(Name = "DataIncorporacao")]
    public DateTime? DataIncorporacao { get; set; }
    [DataMember(Name = "PatrimonioAfetacao")]
    public int PatrimonioAfetacao { get; set; }
    [DataMember(Name = "Averbacao")]
    public string Averbacao { get; set; }
    [DataMember(Name = "DataConstPatAfetacao")]
    public DateTime? DataConstPatAfetacao { get; set; }
    [DataMember(Name = "QuantidadeQuadrasTorres")]
    public int QuantidadeQuadrasTorres { get; set; }
    [DataMember(Name = "LinkGoogleMaps")]
    public string LinkGoogleMaps { get; set; }
    [DataMember(Name = "UrlSiteEmpreendimento")]
    public string UrlSiteEmpreendimento { get; set; }
    [DataMember(Name = "Descricao")]
    public string Descricao { get; set; }
    [DataMember(Name = "IdConfigEmpreendimento")]
    public int IdConfigEmpreendimento { get; set; }
    [DataMember(Name = "RefExtDomicilioBancario")]
    public string RefExtDomicilioBancario { get; set; }
    /// <summary>
    /// This member is declared as an interface, so DataContractSerializer must be given the runtime
    /// type of the assigned object as a known type before it can write it.
    /// </summary>
    [DataMember(Name = "DomicilioBancarioEmpreendimento")]
    public IDomicilioBancarioDto DomicilioBancarioEmpreendimento { get; set; }
    /// <summary>
    /// The lists have no initializer and stay null until assigned, so callers must check for null
    /// before they add items or loop over them.
    /// </summary>
    [DataMember(Name = "ListaQuadraTorre")]
    public List<IQuadraTorreDto> ListaQuadraTorre { get; set; }
    [DataMember(Name = "ListaUnidades")]
    public List<IUnidadeDto> ListaUnidades { get; set; }
  }
}
