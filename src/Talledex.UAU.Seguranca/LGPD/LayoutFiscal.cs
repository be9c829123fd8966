/*
 * Defines 22 static fiscal layouts with IDs 1 to 22 and display names, and lets a layout be paired
 * with an array of Classificacao values. Instances made by the two internal constructors that call
 * Layouts keep a list of those 22 statics, which is used to return the full set or to find an ID
 * by name. The other constructors leave that list null. Equality combines ID, name and the
 * identity of the Classificacao array.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Seguranca.LGPD
{
    public class LayoutFiscal : IDisposable
    {
        public int ID { get; private set; }
        public string Nome { get; private set; }
        public Classificacao[] Classificacao { get; private set; }

        public static LayoutFiscal eSocial = new LayoutFiscal(1, "eSocial");
        public static LayoutFiscal RAIS = new LayoutFiscal(2, "RAIS");
        public static LayoutFiscal DIMOB = new LayoutFiscal(3, "DIMOB");
        public static LayoutFiscal DIRF = new LayoutFiscal(4, "DIRF");
        public static LayoutFiscal CAGED = new LayoutFiscal(5, "CAGED");
        public static LayoutFiscal SEFIP = new LayoutFiscal(6, "SEFIP");
        public static LayoutFiscal REINF = new LayoutFiscal(7, "REINF");
        public static LayoutFiscal ECF= new LayoutFiscal(8, "ECF");
        public static LayoutFiscal ECD = new LayoutFiscal(9, "ECD");
        public static LayoutFiscal EFDContribuicoes = new LayoutFiscal(10, "EFD Contribuições");
        public static LayoutFiscal EfdICmsIpi = new LayoutFiscal(11, "EFD ICMS IPI");
        public static LayoutFiscal NFe = new LayoutFiscal(12, "NF-E");
        public static LayoutFiscal Boleto = new LayoutFiscal(13, "BOLETO");
        public static LayoutFiscal SPC = new LayoutFiscal(14, "SPC");
        public static LayoutFiscal Cobranca = new LayoutFiscal(15, "COBRANÇA");
        public static LayoutFiscal Contrato = new LayoutFiscal(16, "CONTRATO");
        public static LayoutFiscal Pagamento = new LayoutFiscal(17, "PAGAMENTO");
        public static LayoutFiscal SeguroDesemprego = new LayoutFiscal(18, "Seguro Desemprego");
        public static LayoutFiscal NIS = new LayoutFiscal(19, "NIS");
        public static LayoutFiscal Beneficio = new LayoutFiscal(20, "Benefícios");
        public static LayoutFiscal GRRF = new LayoutFiscal(21, "GRRF");
        public static LayoutFiscal Qualificacao = new LayoutFiscal(22, "Qualificação de Cadastro");


        /// <summary>
        /// Filled only by Layouts. It stays null on layouts built with the (int, string) or copy
        /// constructors, which includes all 22 static instances, so GetLayouts returns null on
        /// them.
        /// </summary>
        private readonly List<LayoutFiscal> _layouts;

        internal LayoutFiscal()
        {
            _layouts = new List<LayoutFiscal>();
            Layouts();
        }

        /// <summary>
        /// Finds the ID from the name. For example, "esocial" yields 1 because both sides are
        /// upper-cased. The list must be filled first, which is why Layouts runs before
        /// GetCodigoLayout.
        /// </summary>
        internal LayoutFiscal(string nome, Classificacao[] classificacao)
        {
            Nome = nome;
            Classificacao = classificacao;
            _layouts = new List<LayoutFiscal>();
            Layouts();
            ID = GetCodigoLayout(nome);
        }

        public LayoutFiscal(int id, string nome)
        {
            ID = id;
            Nome = nome;
        }

        /// <summary>
        /// Copies ID and Nome from an existing layout and attaches the given classifications.
        /// Called with no extra arguments, params passes an empty array, not null.
        /// </summary>
        internal LayoutFiscal(LayoutFiscal layout, params Classificacao[] classificacao)
        {
            ID = layout.ID;
            Nome = layout.Nome;
            Classificacao = classificacao;
        }

        private void Layouts()
        {

            _layouts.Add(eSocial);
            _layouts.Add(RAIS);
            _layouts.Add(DIMOB);
            _layouts.Add(DIRF);
            _layouts.Add(CAGED);
            _layouts.Add(SEFIP);
            _layouts.Add(REINF);
            _layouts.Add(ECF);
            _layouts.Add(ECD);
            _layouts.Add(EFDContribuicoes);
            _layouts.Add(EfdICmsIpi);
            _layouts.Add(NFe);
            _layouts.Add(Boleto);
            _layouts.Add(SPC);
            _layouts.Add(Cobranca);
            _layouts.Add(Contrato);
            _layouts.Add(Pagamento);
            _layouts.Add(SeguroDesemprego);
            _layouts.Add(NIS);
            _layouts.Add(Beneficio); 
            _layouts.Add(GRRF);
            _layouts.Add(Qualificacao); 
           
        }

        /// <summary>
        /// A name that matches none of the 22 makes FirstOrDefault return null, so reading ID then
        /// throws NullReferenceException.
        /// </summary>
        public int GetCodigoLayout(string nomeLayout)
        {
            return _layouts.Where(x => x.Nome.ToUpper() == nomeLayout.ToUpper()).FirstOrDefault().ID;
        }

        public List<LayoutFiscal> GetLayouts()
        {
            return _layouts;
        }
        #region Dispose
        /// <summary>
        /// Holds nothing to release. The call only suppresses finalization.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
        #endregion

        /// <summary>
        /// The default array comparer uses reference equality, so Classificacao arrays match only
        /// when they are the same object or both null. For example, LayoutFiscal.eSocial equals new
        /// LayoutFiscal(1, "eSocial"), but two copies of eSocial given separately built arrays are
        /// not equal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return obj is LayoutFiscal c &&
                   ID == c.ID &&
                   Nome == c.Nome &&
                   EqualityComparer<Classificacao[]>.Default.Equals(Classificacao, c.Classificacao);
        }

        /// <summary>
        /// Hashes the same three members as Equals, with the array hashed by reference, so equal
        /// layouts get equal codes.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = -1289112864;
            hashCode = hashCode * -1521134295 + ID.GetHashCode();
            hashCode = hashCode * -1521134295 + EqualityComparer<string>.Default.GetHashCode(Nome);
            hashCode = hashCode * -1521134295 + EqualityComparer<Classificacao[]>.Default.GetHashCode(Classificacao);
            return hashCode;
        }

       
    }
}
