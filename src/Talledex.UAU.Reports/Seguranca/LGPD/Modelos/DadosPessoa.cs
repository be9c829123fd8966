/*
 * Holds a person's ID, name and CPF, copied from a dynamic object; a null source leaves every
 * property at its default.
 */
namespace Talledex.UAU.Reports.Seguranca.LGPD.Modelos
{
    class DadosPessoa
    {
        public DadosPessoa() { }

        public DadosPessoa(dynamic info)
        {
            if (info == null) return;

            ID = info.ID;
            Nome = info.Nome;
            CPF = info.CPF;
        }

        public int ID { get; set; }
        public string Nome { get; set; }
        public string CPF { get; set; }
    }
}
