/*
 * Target of AcompNotasFiscaisAprovadas' mapping; Empresa is filled through an explicit short cast.
 */
using System;

namespace Talledex.UAU.NotasFiscais.AppServices.Interfaces.Models
{
    public interface INotasFiscaisAprovadasModel
    {
        short Empresa { get; set; }
        string Descricao { get; set; }
        DateTime DataTransmissao { get; set; }
        int Quantidade { get; set; }
    }
}
