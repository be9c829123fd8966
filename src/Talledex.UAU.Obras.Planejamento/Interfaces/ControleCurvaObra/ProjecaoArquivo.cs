/*
 * Holds Empresa, Obra, Mes and Percentual as raw strings, with no parsing or validation here.
 */
namespace Talledex.UAU.Obras.Planejamento.Interfaces.ControleCurvaObra
{
    public class ProjecaoArquivo
    {
        public string Empresa { get; set; }
        public string Obra { get; set; }
        public string Mes { get; set; }
        public string Percentual { get; set; }

    }
}
