/*
 * Carries an import outcome in four public properties: the Resultado flag, Mensagem, the
 * EmpresasObras string and a list of IConstructionCurvePercentDto. The constructor sets all four
 * together, and each stays writable afterwards; the list reference is stored as passed.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Obras.Planejamento.Interfaces.ControleCurvaObra
{
    public class ImportacaoRetorno 
    {
        public ImportacaoRetorno(bool resultado, string mensagem, string empresasObras, List<IConstructionCurvePercentDto> projecoes)
        {
            this.Resultado = resultado;
            this.Mensagem = mensagem;
            this.EmpresasObras = empresasObras;
            this.Projecoes = projecoes;
        }

        public bool Resultado { get; set; }
        public string Mensagem { get; set; }
        public string EmpresasObras { get; set; }
        public List<IConstructionCurvePercentDto> Projecoes { get; set; }
    }
}
