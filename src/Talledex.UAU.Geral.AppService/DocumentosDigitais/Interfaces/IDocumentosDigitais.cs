/*
 * Digital document with an id, a name, a description, an optional registration date and an active
 * flag.
 */
using System;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    public interface IDocumentosDigitais
    {
        int Id { get; set; }
        string Nome { get; set; }
        string Descricao { get; set; }
        DateTime? DataCadastro { get; set; }
        bool Ativo { get; set; }
    }
}
