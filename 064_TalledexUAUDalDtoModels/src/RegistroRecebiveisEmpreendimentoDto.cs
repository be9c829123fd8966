using Dapper;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// DataContractSerializer writes only members marked DataMember, so any member added here without
  /// that attribute stays out of serialized output.
  /// </summary>
  [DataContract]
  public class RegistroRecebiveisEmpreendimentoDto : IRegistroRecebiveisEmpreendimentoDto
  {
  }
}
