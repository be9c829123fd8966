/*
 * Declares Num_nfa as key but carries no table attribute and does not extend IDataBase, unlike
 * most entities here.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface INotasFiscaisAprovadas
    {
        [Key]
        int Num_nfa { get; set; }
        short Empresa_nfa { get; set; }
        DateTime Data_nfa { get; set; }
        int Quantidade_nfa { get; set; }
    }
}
