/*
 * Reads and writes people's PIX keys in the PessoaChavePix table through Dapper, linking each row
 * to Pessoas by CodPes_pespix and Cod_pes. Every statement runs on UAUConnection with
 * UAUTransaction from the base class, so all calls share the transaction passed to the
 * constructor. Lookups by CPF/CNPJ or by key resolve a person code, where 0 means not found. The
 * insert, update and delete methods then take that code. Several checks report only whether any
 * row matched.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using Dapper;

using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.ChavePix.Services.SqlServer
{
	[SqlServerName]

	public class PessoaChavePixService : UauSqlServiceBase, IPessoaChavePixService
	{
        /// <summary>
        /// The transaction is handed to the base class, which supplies the connection and
        /// transaction used by every query here.
        /// </summary>
        public PessoaChavePixService(IDbTransaction transaction)
           : base(transaction)
        {
            // Leave blank for custom constructor inicializations
        }

        public IChavePixPessoasDto CreateNewChavePixPessoasDto()
            => new ChavePixPessoasDto();

        /// <summary>
        /// Dapper fills ChavePixPessoasDto by the column aliases, so renaming an alias breaks that
        /// mapping. The join keeps only keys of people whose cpf_pes equals the argument. The
        /// result is empty when none match.
        /// </summary>
        public IEnumerable<IChavePixPessoasDto> ConsultarChavesPix(string cpfCnpj)
        {
            var sql = @"SELECT Chave_pespix AS chavePix,
                	            AtInat_pespix AS ativoInativo,
                	            Padrao_pespix AS chavePixPadrao,
                                TipoChave_pespix AS tipoChavePix
                            FROM
                	            PessoaChavePix
                            INNER JOIN
                	            Pessoas
                            ON Cod_pes = CodPes_pespix
                            AND Pessoas.cpf_pes = @CPFCNPJ";

            return UAUConnection.Query<ChavePixPessoasDto>(sql, new { CPFCNPJ = cpfCnpj }, UAUTransaction);
        }

        /// <summary>
        /// The key fields come from the DTO, while the person code, registration date and user come
        /// from the caller. Whatever the statement returns is discarded.
        /// </summary>
        public void InserirChavePix(IChavePixPessoasDto dados, int codPessoa, DateTime dataCadastro, string usuarioCadastrado)
        {
            var sql = @"INSERT INTO PessoaChavePix (AtInat_pespix, Chave_pespix, CodPes_pespix, DataCad_pespix, Padrao_pespix, TipoChave_pespix, UsrCad_pespix)
                            VALUES(@AtInat, @Chave, @CodPes, @DataCad, @Padrao, @TipoChave, @UsrCad)";
            UAUConnection.Query<PessoaChavePix>(sql, new 
                {AtInat = dados.ativoInativo,
                    Chave = dados.chavePix,
                    CodPes = codPessoa,
                    DataCad = dataCadastro,
                    Padrao = dados.chavePixPadrao,
                    TipoChave = dados.tipoChavePix,
                    UsrCad = usuarioCadastrado
                }, UAUTransaction);
        }

        /// <summary>
        /// Only the default flag and the active flag change. Key text, person and key type together
        /// select the rows. When nothing matches, no row changes and no error is raised.
        /// </summary>
        public void AtualizarChavePix(IChavePixPessoasDto dados, int codPessoa)
        {
            var sql = @"UPDATE PessoaChavePix
                            SET Padrao_pespix = @Padrao,
                                AtInat_pespix = @AtInat
                            WHERE Chave_pespix = @ChavePix
                            AND CodPes_pespix = @CodPes
                            AND TipoChave_pespix = @TipoChave";
            UAUConnection.Query<PessoaChavePix>(sql, new
                {Padrao = dados.chavePixPadrao,
                    AtInat = dados.ativoInativo,
                    ChavePix = dados.chavePix,
                    CodPes = codPessoa,
                    TipoChave = dados.tipoChavePix
                }, UAUTransaction);
        }

        /// <summary>
        /// Deletes every row matching the key text, key type and person. Zero matches is not an
        /// error.
        /// </summary>
        public void RemoverChavePix(string chavePix, int tipoChavePix, int codPessoa)
        {
            var sql = @"DELETE FROM PessoaChavePix
                            WHERE Chave_pespix = @Chave
                            AND TipoChave_pespix = @TipoChave
                            AND CodPes_pespix = @CodPes";
            UAUConnection.Query<PessoaChavePix>(sql, new
                {
                    Chave = chavePix,
                    TipoChave = tipoChavePix,
                    CodPes = codPessoa
                }, UAUTransaction);
        }

        /// <summary>
        /// Returns the first cod_pes found, or 0 when no person has that CPF/CNPJ. With no ORDER
        /// BY, which row comes first among duplicates is not fixed.
        /// </summary>
        public int ObterCodigoPessoa(string cpfCnpj)
        {
            var sql = @"SELECT cod_pes FROM Pessoas
                            WHERE cpf_pes = @CPFCNPJ";

            var codigoPessoa = UAUConnection.Query<int>(sql, new { CPFCNPJ = cpfCnpj }, UAUTransaction);

            if (codigoPessoa.Count() > 0)
            {
                return codigoPessoa.First();
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Only rows with AtInat_pespix = 0 count, and any person is searched. The result is 0 when
        /// none match, otherwise the first code returned.
        /// </summary>
        public int ObterCodigoPessoaChaveAtiva(string chavePix)
        {
            var sql = @"SELECT CodPes_pespix FROM PessoaChavePix
                            WHERE Chave_pespix = @Chave
							AND AtInat_pespix = 0";

            var codigoPessoa = UAUConnection.Query<int>(sql, new { Chave = chavePix }, UAUTransaction);

            if (codigoPessoa.Count() > 0)
            {
                return codigoPessoa.First();
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Unlike VerificarChaveExiste, the key type is ignored here. Only the number of rows
        /// matters, not the mapped int values.
        /// </summary>
        public bool ChaveCadastrada(string chavePix, int codigoPessoa)
        {
            var sql = @"SELECT * FROM PessoaChavePix
                            WHERE Chave_pespix = @Chave
							AND CodPes_pespix = @CodPes";

            var codigoPessoa2 = UAUConnection.Query<int>(sql, new { Chave = chavePix, CodPes = codigoPessoa }, UAUTransaction);

            if (codigoPessoa2.Count() > 0)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// True when at least one row has this exact key text, key type and person.
        /// </summary>
        public bool VerificarChaveExiste(string chavePix, int tipoChavePix, int codigoPessoa)
        {
            var sql = @"SELECT * FROM PessoaChavePix
                            WHERE Chave_pespix = @Chave
                            AND TipoChave_pespix = @Tipo
                            AND CodPes_pespix = @CodPes";

            var codigoPessoa2 = UAUConnection.Query<int>(sql, new
                {
                    Chave = chavePix,
                    Tipo = tipoChavePix,
                    CodPes = codigoPessoa
                }, UAUTransaction);

            if (codigoPessoa2.Count() > 0)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Clears the default flag on all of this person's keys. Afterwards none of them has
        /// Padrao_pespix = 1.
        /// </summary>
        public void RetirarChavePixPadrao(int codigoPessoa)
        {
            var sql = @"UPDATE PessoaChavePix
                            SET Padrao_pespix = 0
                            WHERE CodPes_pespix = @CodPes
                            AND Padrao_pespix = 1";

            UAUConnection.Query(sql, new { CodPes = codigoPessoa }, UAUTransaction);
        }

        /// <summary>
        /// Matches generated payment file rows to the key through Num_pespix. A true result means
        /// at least one generated payment row references this person's key of this type.
        /// </summary>
        public bool VerificarChaveUsadaEmPagamento(string chavePix, int tipoChavePix, int codigoPessoa)
        {
            var sql = @"SELECT * FROM ProcessoArquivoPgtoGerado
                            INNER JOIN PessoaChavePix
                            ON PessoaChavePix.Num_pespix = ProcessoArquivoPgtoGerado.Num_pespix
                            WHERE CodPes_pespix = @CodPes
                            AND Chave_pespix = @Chave
                            AND TipoChave_pespix = @TipoChave";

            if (UAUConnection.Query(sql, new
                {
                Chave = chavePix,
                TipoChave = tipoChavePix,
                CodPes = codigoPessoa
                }, UAUTransaction).Count() > 0)
            {
                return true;
            }

            return false;
        }
    }
}
