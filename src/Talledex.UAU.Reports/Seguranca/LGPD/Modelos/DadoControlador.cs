/*
 * Holds one controller's ID, name and CNPJ plus its Encarregado's ID, name and CPF, copied from a
 * dynamic object or left at defaults.
 */
namespace Talledex.UAU.Reports.Seguranca.LGPD.Modelos
{
    class DadoControlador
    {
        public DadoControlador() { }

        public DadoControlador(dynamic info)
        {
            if (info == null) return;

            // Members bind at run time, so a missing member or a null for an int property throws.
            ControladorID = info.ControladorID;
            Nome = info.Nome;
            CNPJ = info.CNPJ;
            EncarregadoID = info.EncarregadoID;
            Encarregado = info.Encarregado;
            CPF = info.CPF;
        }

        public int ControladorID { get; set; }
        public string Nome { get; set; }
        public string CNPJ { get; set; }
        public int EncarregadoID { get; set; }
        public string Encarregado { get; set; }
        public string CPF { get; set; }
    }
}
