/*
 * Declares the contract for reading and changing Pix key records tied to an integer person code,
 * with lookups that map a CPF/CNPJ string or a key string to that code. Insert, update and remove
 * take the code as a separate argument rather than reading it from the DTO, so a caller has to
 * obtain it first, for example through ObterCodigoPessoa.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;
using System;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPessoaChavePixService
    {
        IChavePixPessoasDto CreateNewChavePixPessoasDto();
        IEnumerable<IChavePixPessoasDto> ConsultarChavesPix(string cpfCnpj);
        void InserirChavePix(IChavePixPessoasDto dados, int codPessoa, DateTime dataCadastro, string usuarioCadastrado);
        void AtualizarChavePix(IChavePixPessoasDto dados, int codPessoa);
        /// <summary>
        /// Removal and VerificarChaveExiste identify a key by the same three values: key string,
        /// int key type and person code.
        /// </summary>
        void RemoverChavePix(string chavePix, int tipoChavePix, int codPessoa);
        int ObterCodigoPessoa(string cpfCnpj);
        int ObterCodigoPessoaChaveAtiva(string chavePix);
        bool ChaveCadastrada(string chavePix, int codigoPessoa);
        bool VerificarChaveExiste(string chavePix, int tipoChavePix, int codigoPessoa);
        void RetirarChavePixPadrao(int codigoPessoa);
        bool VerificarChaveUsadaEmPagamento(string chavePix, int tipoChavePix, int codigoPessoa);
    }
}
