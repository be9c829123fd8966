/*
 * Data-contract enum for the listing scope, serialized by member name.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.Infra.Arquivos.Interfaces
{
    [DataContract]
    public enum Opcao
    {
        [EnumMember] DiretorioDeTopo,
        [EnumMember] TodosOsDiretorios
    }
}
