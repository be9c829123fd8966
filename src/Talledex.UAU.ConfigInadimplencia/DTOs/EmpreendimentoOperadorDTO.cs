/*
 * Carries one company-and-obra pairing linked to an operator, with who registered it and when, as
 * plain settable properties. The six-argument constructor copies each argument into the property
 * of the same position, while the empty one leaves the strings null and DtCadastro at
 * DateTime.MinValue.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;
using System;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class EmpreendimentoOperadorDTO : IEmpreendimentoOperadorDTO
    {
        public int Empresa { get; set; }
        public string Descricao { get; set; }
        public string Obra { get; set; }
        public string DescObra { get; set; }
        public string UsrCadastro { get; set; }
        public DateTime DtCadastro { get; set; }
        public EmpreendimentoOperadorDTO()
        {
            /* Construtor Vazio */
        }
        public EmpreendimentoOperadorDTO(int empresa, string descricao, string obra, string descObra, string usrCadastro, DateTime dtCadastro)
        {
            Empresa = empresa;
            Descricao = descricao;
            Obra = obra;
            DescObra = descObra;
            UsrCadastro = usrCadastro;
            DtCadastro = dtCadastro;
        }
    }
}
