using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Seguranca.LGPD
{
    public class Classificacao
    {
        public static Classificacao Funcionario = new Classificacao("Funcionario", "FUN", LGPDClassificacaoPessoas.ClassificacaoLGPD.Funcionario);
        public static Classificacao Cliente = new Classificacao("Cliente", "CLI", LGPDClassificacaoPessoas.ClassificacaoLGPD.Cliente);
        public static Classificacao Fornecedor = new Classificacao("Fornecedor", "FOR", LGPDClassificacaoPessoas.ClassificacaoLGPD.Fornecedor);
        public static Classificacao Prospect = new Classificacao("Prospect", "PRO", LGPDClassificacaoPessoas.ClassificacaoLGPD.Prospect);

        public static List<Classificacao> Todos
        {
            get
            {
                // Every public static field is picked up, so a newly added instance appears here
                // automatically; GetFields does not guarantee declaration order.
                var fieldInfos = typeof(Classificacao).GetFields(BindingFlags.Public | BindingFlags.Static).Where(x => x.Name != "Todos").ToArray();
                var classificacoesLista = new List<Classificacao>();
                foreach (var field in fieldInfos)
                {
                    // A public static field of any other type would make this cast throw.
                    classificacoesLista.Add((Classificacao)field.GetValue(null));
                }

                return classificacoesLista;
            }
        }

        /// <summary>
        /// Protected, so only subclasses can create further classifications.
        /// </summary>
        protected Classificacao(string nome, string sigla, LGPDClassificacaoPessoas.ClassificacaoLGPD tipo)
        {
            Nome = nome;
            Sigla = sigla;
            Tipo = tipo;
        }

        public string Nome { get; private set; }
        public string Sigla { get; private set; }
        public LGPDClassificacaoPessoas.ClassificacaoLGPD Tipo { get; private set; }

        public static List<Classificacao> GetLista()
        {
            return new List<Classificacao>
            {
                Funcionario,
                Cliente,
                Fornecedor,
                Prospect
            };
        }
    }
}
