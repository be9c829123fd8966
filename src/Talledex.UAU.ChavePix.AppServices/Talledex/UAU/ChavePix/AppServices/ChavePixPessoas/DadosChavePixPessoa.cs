/*
 * Carries one person's Pix key data, filled from a dynamic object and usable as both the
 * application's input type and the data-access DTO.
 */
using Talledex.UAU.ChavePix.AppServices.ChavePixPessoas.Interfaces;

namespace Talledex.UAU.ChavePix.AppServices.ChavePixPessoas
{
    public class DadosChavePixPessoa : Dal.Interfaces.Dto.IChavePixPessoasDto, IDadosChavePixPessoa
    {
        public DadosChavePixPessoa(dynamic value)
        {
            // Members are bound by name at run time, so a missing member throws only then.
            cpfCnpj = value.cpfCnpj;

            chavePix = value.chavePix;
            tipoChavePix = value.tipoChavePix;
            chavePixPadrao = value.chavePixPadrao;
            ativoInativo = value.ativoInativo;
        }

        public string cpfCnpj { get; set; }
        public string chavePix { get; set; }
        public int tipoChavePix { get; set; }
        public byte chavePixPadrao { get; set; }
        public byte ativoInativo { get; set; }
    }
}
