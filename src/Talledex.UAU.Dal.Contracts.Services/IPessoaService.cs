/*
 * Declares queries over IPessoas entities, either by one integer code or by a batch of CPF
 * strings, plus filtered listings and an Inative call that takes an int and reports its outcome as
 * a bool.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPessoaService
    {
        IEnumerable<IPessoas> Listar();
        IPessoas ObtenhaPorCodigo(int codfornecedor);
        bool Inative(int value);
        IEnumerable<IPessoas> ObtenhaPorCpfIn(IEnumerable<string> listaCpfs);
        IEnumerable<IPessoas> ListarAtivos();
        IEnumerable<IPessoas> ListarAtivosJuridico();
        IEnumerable<IPessoas> ListarPFisicaGeral();
    }
}
