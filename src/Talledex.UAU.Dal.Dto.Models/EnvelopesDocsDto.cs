/*
 * Holds one document record as settable properties and exposes it through two interfaces.
 * GetDocsInfo hands the object back as one of them.
 */
using Dapper;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Dto.Models
{
  public class EnvelopesDocsDto : IEnvelopesDocsDto, IEnvelopesDocs
  {
    /// <summary>
    /// Returns this same instance rather than a copy, so changes made through the returned
    /// IEnvelopesDocs show on this DTO.
    /// </summary>
    public IEnvelopesDocs GetDocsInfo()
    {
      return this;
    }

    public string DocumentoBase64_envd { get; set; }
    public string DocumentoFullName_envd { get; set; }
    [Key]
    public int Num_envd { get; set; }
    public int NumEnv_envd { get; set; }
    public string Nome_envd { get; set; }
    public string Extensao_envd { get; set; }
    /// <summary>
    /// As a byte, Ordem_envd holds only 0 to 255.
    /// </summary>
    public byte Ordem_envd { get; set; }
    public string ParametroExterno_envd { get; set; }
  }
}
