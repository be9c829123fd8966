/*
 * Defines a closed set of thirty accounting grouping fields, exposed as static properties. Each
 * field has a code, a description, a grid position and two flags. Every getter builds a new
 * instance through the private constructor, so two reads of the same property give distinct
 * objects. ObtenhaListaDoEnumerador gathers all thirty in grid order. The other two static methods
 * filter that list by the Padrao flag or look up one entry by its code.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoContabilHCM;


namespace Talledex.UAU.IntegracaoHCMConfig.IntegracaoContabilHCM
{
    /// <summary>
    /// Equals is not overridden and instances are not shared, so compare entries by ValorCampo
    /// rather than by reference. For example, Numemp == Numemp is false, because each read calls
    /// new.
    /// </summary>
    public sealed class TypeSafeAgrupdoresContabeis
    {
        /// <summary>
        /// Upper-case code that ObtenhaPorValor compares against. Only the exact string written in
        /// a getter below will match.
        /// </summary>
        public string ValorCampo { get; }
        public string DescricaoCampo { get; }
        /// <summary>
        /// Values run from 1 to 30, in the same order as the list built by
        /// ObtenhaListaDoEnumerador.
        /// </summary>
        public int GridOrder { get; }

        /// <summary>
        /// When true, the entry is returned by ObtenhaListaSempreObrigatorio. Eight entries set it:
        /// Numemp, Codfil, Codccu, Ccurat, Numloc, Locrat, Filctp and Ratpad.
        /// </summary>
        public bool Padrao { get; }
        /// <summary>
        /// Carried to callers as given; nothing in this class reads it.
        /// </summary>
        public bool MostraComentario { get; }

        public static TypeSafeAgrupdoresContabeis Numemp
        {
            get
            {
                // Argument order is code, description, grid order, Padrao, MostraComentario. Every
                // getter below uses the same order.
                return new TypeSafeAgrupdoresContabeis("NUMEMP", "Número da empresa", 1, true, false);
            }
        }

        public static TypeSafeAgrupdoresContabeis Codfil
        {
            get { return new TypeSafeAgrupdoresContabeis("CODFIL", "Código da filial", 2, true, false); }
        }

        public static TypeSafeAgrupdoresContabeis Codccu
        {
            get { return new TypeSafeAgrupdoresContabeis("CODCCU", "Código do centro de custo/obra", 3, true, false); }
        }

        public static TypeSafeAgrupdoresContabeis Ccurat
        {
            get { return new TypeSafeAgrupdoresContabeis("CCURAT", "Centro de custo (Padrão para rateio)", 4, true, false); }
        }

        public static TypeSafeAgrupdoresContabeis Numloc
        {
            get { return new TypeSafeAgrupdoresContabeis("NUMLOC", "Local do organograma (Padrão)", 5, true, false); }
        }

        public static TypeSafeAgrupdoresContabeis Locrat
        {
            get { return new TypeSafeAgrupdoresContabeis("LOCRAT", "Local do organograma (Padrão para rateio)", 6, true, false); }
        }

        public static TypeSafeAgrupdoresContabeis Tipcol
        {
            get { return new TypeSafeAgrupdoresContabeis("TIPCOL", "Tipo colaborador", 7, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Numcad
        {
            get { return new TypeSafeAgrupdoresContabeis("NUMCAD", "Cadastro do colaborador", 8, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Codcal
        {
            get { return new TypeSafeAgrupdoresContabeis("CODCAL", "Código de cálculo", 9, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Codclc
        {
            get { return new TypeSafeAgrupdoresContabeis("CODCLC", "Código Lançamento Contábil", 10, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Clcpdb
        {
            get { return new TypeSafeAgrupdoresContabeis("CLCPDB", "CLC de contrapartida - Partidas dobradas", 11, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Natdes
        {
            get { return new TypeSafeAgrupdoresContabeis("NATDES", "Natureza de despesa do lançamento contábil", 12, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Hispad
        {
            get { return new TypeSafeAgrupdoresContabeis("HISPAD", "Código histórico padrão", 13, false, false); }
        }

        public static TypeSafeAgrupdoresContabeis Cplhis
        {
            get { return new TypeSafeAgrupdoresContabeis("CPLHIS", "Complemento do histórico padrão", 14, false, false); }
        }

        public static TypeSafeAgrupdoresContabeis Opcctb
        {
            get { return new TypeSafeAgrupdoresContabeis("OPCCTB", "Opção da contabilização", 15, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Filctb
        {
            get { return new TypeSafeAgrupdoresContabeis("FILCTB", "Filial contábil", 16, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Filctp
        {
            // Filctp is the only entry with both Padrao and MostraComentario set to true.
            get { return new TypeSafeAgrupdoresContabeis("FILCTP", "Filial contábil", 17, true, true); }
        }

        public static TypeSafeAgrupdoresContabeis Orictb
        {
            get { return new TypeSafeAgrupdoresContabeis("ORICTB", "Origem da informação", 18, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Defcon
        {
            get { return new TypeSafeAgrupdoresContabeis("DEFCON", "Definição contas contábeis", 19, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Codrat
        {
            get { return new TypeSafeAgrupdoresContabeis("CODRAT", "Código do Rateio", 20, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Taborg
        {
            get { return new TypeSafeAgrupdoresContabeis("TABORG", "Código da tabela de Organograma do Local", 21, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Tabeve
        {
            get { return new TypeSafeAgrupdoresContabeis("TABEVE", "Código da tabela de eventos", 22, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Numdoc
        {
            get { return new TypeSafeAgrupdoresContabeis("NUMDOC", "Número do documento", 23, false, false); }
        }

        public static TypeSafeAgrupdoresContabeis Codoem
        {
            get { return new TypeSafeAgrupdoresContabeis("CODOEM", "Código outras empresa", 24, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Seqpag
        {
            get { return new TypeSafeAgrupdoresContabeis("SEQPAG", "Sequência de pagamento", 25, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Seqlot
        {
            get { return new TypeSafeAgrupdoresContabeis("SEQLOT", "Sequência do lote", 26, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Confin
        {
            get { return new TypeSafeAgrupdoresContabeis("CONFIN", "Conta financeira", 27, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Codaux
        {
            get { return new TypeSafeAgrupdoresContabeis("CODAUX", "Código da conta auxiliar", 28, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Codfor
        {
            get { return new TypeSafeAgrupdoresContabeis("CODFOR", "Código do fornecedor", 29, false, true); }
        }

        public static TypeSafeAgrupdoresContabeis Ratpad
        {
            // ObtenhaPorValor matches this entry by the string given here, "RETPAD", not by the
            // property name.
            get { return new TypeSafeAgrupdoresContabeis("RETPAD", "Código do rateio", 30, true, false); }
        }

        /// <summary>
        /// Each call builds a new list of thirty new instances, so changes a caller makes to the
        /// returned list do not affect later calls.
        /// </summary>
        public static List<TypeSafeAgrupdoresContabeis> ObtenhaListaDoEnumerador()
        {
            return new List<TypeSafeAgrupdoresContabeis>
            {
                Numemp,
                Codfil,
                Codccu,
                Ccurat,
                Numloc,
                Locrat,
                Tipcol,
                Numcad,
                Codcal,
                Codclc,
                Clcpdb,
                Natdes,
                Hispad,
                Cplhis,
                Opcctb,
                Filctb,
                Filctp,
                Orictb,
                Defcon,
                Codrat,
                Taborg,
                Tabeve,
                Numdoc,
                Codoem,
                Seqpag,
                Seqlot,
                Confin,
                Codaux,
                Codfor,
                Ratpad
            };
        }

        /// <summary>
        /// Filters a freshly built full list, so the eight results keep grid order, from Numemp
        /// first to Ratpad last.
        /// </summary>
        public static List<TypeSafeAgrupdoresContabeis> ObtenhaListaSempreObrigatorio()
        {
            return ObtenhaListaDoEnumerador().Where(x => x.Padrao).ToList();
        }
        public static TypeSafeAgrupdoresContabeis ObtenhaPorValor(string valor)
        {
            // valor is upper-cased before an exact comparison, so "codfil" finds Codfil. A code
            // not in the list makes List.Find return null, and a null valor throws
            // NullReferenceException from ToUpper.
            return ObtenhaListaDoEnumerador().Find(x => x.ValorCampo == valor.ToUpper());
        }

        /// <summary>
        /// Being private, the constructor leaves the thirty getters as the only source of
        /// instances.
        /// </summary>
        private TypeSafeAgrupdoresContabeis(string codCampo, string descrCampo, int order, bool padrao, bool mostraComentario)
        {
            ValorCampo = codCampo;
            DescricaoCampo = descrCampo;
            GridOrder = order;
            Padrao = padrao;
            MostraComentario = mostraComentario;
        }
    }
}
