/*
 * Contract for LGPD operations: encrypting, decrypting and checking encryption for a person or
 * prospect given by nullable codes, and reading one record by code and company. It also lists
 * people, prospects, classifications, weights and controllers, and writes data to a JSON file.
 */
using Talledex.UAU.Seguranca.LGPD.DTOs;
using System.Collections.Generic;

namespace Talledex.UAU.Seguranca.LGPD.Interfaces
{
    public interface ILgpdUau
    {
        bool EncriptografarDadosPessoa(int? pessoa, int? prospect);

        bool DescriptografarDadosPessoa(int? pessoa, int? prospect);

        bool ExisteCriptografiaAtiva(int? pessoa, int? prospect);

        DTOPessoa ConsultarDadosPessoa(int pessoa, int empresa);

        DTOProspect ConsultarDadosProspect(int pessoa, int empresa);

        List<T> ConsultarPessoas<T>();

        List<T> ConsultarProspects<T>();

        List<DTOClassificacaoPessoa> ConsultarPessoasClassificadas();

        List<DTOPesoClassificacao> ClassificacaoPorPeso();
        List<T> ConsultarControladoresBasico<T>();

        bool GravarJson(string ArquivoSalvosNome, string extensao, string ArquivosSalvosCaminho, object DadosPessoa, int RelatorioDadosPessoas, int CodigoPessoa);
    }
}
