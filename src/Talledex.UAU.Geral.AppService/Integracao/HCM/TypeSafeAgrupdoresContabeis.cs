/*
 * Provides a fixed catalog of the accounting grouping fields that can be chosen for the HCM
 * integration. Each entry carries a field code, a description, a grid order, a required flag and a
 * comment flag. Every static property builds a new instance on each read. ObtenhaListaDoEnumerador
 * gathers all 33 entries sorted by GridOrder, ObtenhaListaSempreObrigatorio keeps those with
 * Padrao set, and ObtenhaPorValor finds an entry by its code. IntegracaoContabilHCMService reads
 * descriptions and order from here when listing saved groupings, and takes its selections in this
 * type.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM {
    public sealed class TypeSafeAgrupdoresContabeis {
        /// <summary>
        /// The field code stored in Campo_ichg, and the key used by ObtenhaPorValor; every code
        /// here is upper case.
        /// </summary>
        public string ValorCampo { get; }
        public string DescricaoCampo { get; }
        /// <summary>
        /// Values run from 1 to 33 without repeats, so sorting by it gives one fixed order, and it
        /// becomes the Ordem used to sort listed groupings.
        /// </summary>
        public int GridOrder { get; }
        /// <summary>
        /// Entries with this set make up ObtenhaListaSempreObrigatorio.
        /// </summary>
        public bool Padrao { get; }
        public bool MostraComentario { get; }
        /// <summary>
        /// Being expression-bodied, each read creates a new object, so two reads of Numemp are not
        /// the same reference; compare entries by ValorCampo.
        /// </summary>
        public static TypeSafeAgrupdoresContabeis Numemp => new TypeSafeAgrupdoresContabeis("NUMEMP", "Número da empresa",1,true,true);

        public static TypeSafeAgrupdoresContabeis Codfil => new TypeSafeAgrupdoresContabeis("CODFIL", "Código da filial",2,true,true);

        public static TypeSafeAgrupdoresContabeis Codccu => new TypeSafeAgrupdoresContabeis("CODCCU", "Código do centro de custo/obra",3,true,false);
        
        public static TypeSafeAgrupdoresContabeis Ccurat => new TypeSafeAgrupdoresContabeis("CCURAT", "Centro de custo (Padrão para rateio)",4,true,false);
        
        public static TypeSafeAgrupdoresContabeis Numloc => new TypeSafeAgrupdoresContabeis("NUMLOC", "Local do organograma (Padrão)",5,true,false);
        
        public static TypeSafeAgrupdoresContabeis Locrat => new TypeSafeAgrupdoresContabeis("LOCRAT", "Local do organograma (Padrão para rateio)",6,true,false);
        
        /// <summary>
        /// Datlan, Debcre and Concre are in ObtenhaListaDoEnumerador, so ObtenhaPorValor
        /// finds their codes and, with Padrao true, they appear in the required list.
        /// </summary>
        public static TypeSafeAgrupdoresContabeis Datlan => new TypeSafeAgrupdoresContabeis("DATLAN", "Data do lançamento",31,true,false);

        public static TypeSafeAgrupdoresContabeis Debcre => new TypeSafeAgrupdoresContabeis("DEBCRE", "Tipo de lançamento",32,true,false);
        public static TypeSafeAgrupdoresContabeis Concre => new TypeSafeAgrupdoresContabeis("CONCRE", "Tipo de lançamento",33,true,false);
        
        /// <summary>
        /// From Tipcol through Codfor the entries have Padrao false, apart from Filctp.
        /// </summary>
        public static TypeSafeAgrupdoresContabeis Tipcol => new TypeSafeAgrupdoresContabeis("TIPCOL", "Tipo colaborador",7,false,true);
        
        public static TypeSafeAgrupdoresContabeis Numcad => new TypeSafeAgrupdoresContabeis("NUMCAD", "Cadastro do colaborador",8,false,true);
        
        public static TypeSafeAgrupdoresContabeis Codcal => new TypeSafeAgrupdoresContabeis("CODCAL", "Código de cálculo",9,false,true);
        
        public static TypeSafeAgrupdoresContabeis Codclc => new TypeSafeAgrupdoresContabeis("CODCLC", "Código Lançamento Contábil",10,false,true);
        
        public static TypeSafeAgrupdoresContabeis Clcpdb => new TypeSafeAgrupdoresContabeis("CLCPDB", "CLC de contrapartida - Partidas dobradas",11,false,true);
        
        public static TypeSafeAgrupdoresContabeis Natdes => new TypeSafeAgrupdoresContabeis("NATDES", "Natureza de despesa do lançamento contábil",12,false,true);
        
        public static TypeSafeAgrupdoresContabeis Hispad => new TypeSafeAgrupdoresContabeis("HISPAD", "Código histórico padrão",13,false,false);
        
        public static TypeSafeAgrupdoresContabeis Cplhis => new TypeSafeAgrupdoresContabeis("CPLHIS", "Complemento do histórico padrão",14,false,false);
        
        public static TypeSafeAgrupdoresContabeis Opcctb => new TypeSafeAgrupdoresContabeis("OPCCTB", "Opção da contabilização",15,false,true);
        
        public static TypeSafeAgrupdoresContabeis Filctb => new TypeSafeAgrupdoresContabeis("FILCTB", "Filial contábil",16,false,true);
        
        public static TypeSafeAgrupdoresContabeis Filctp => new TypeSafeAgrupdoresContabeis("FILCTP", "Filial contábil",17,true,true);
        
        public static TypeSafeAgrupdoresContabeis Orictb => new TypeSafeAgrupdoresContabeis("ORICTB", "Origem da informação",18,false,true);
        
        public static TypeSafeAgrupdoresContabeis Defcon => new TypeSafeAgrupdoresContabeis("DEFCON", "Definição contas contábeis",19,false,true);
        
        public static TypeSafeAgrupdoresContabeis Codrat => new TypeSafeAgrupdoresContabeis("CODRAT", "Código do Rateio",20,false,true);
        
        public static TypeSafeAgrupdoresContabeis Taborg => new TypeSafeAgrupdoresContabeis("TABORG", "Código da tabela de Organograma do Local",21,false,true);
        
        public static TypeSafeAgrupdoresContabeis Tabeve => new TypeSafeAgrupdoresContabeis("TABEVE", "Código da tabela de eventos",22,false,true);
        
        public static TypeSafeAgrupdoresContabeis Numdoc => new TypeSafeAgrupdoresContabeis("NUMDOC", "Número do documento",23,false,false);
        
        public static TypeSafeAgrupdoresContabeis Codoem => new TypeSafeAgrupdoresContabeis("CODOEM", "Código outras empresa",24,false,true);
        
        public static TypeSafeAgrupdoresContabeis Seqpag => new TypeSafeAgrupdoresContabeis("SEQPAG", "Sequência de pagamento",25,false,true);
        
        public static TypeSafeAgrupdoresContabeis Seqlot => new TypeSafeAgrupdoresContabeis("SEQLOT", "Sequência do lote",26,false,true);
        
        public static TypeSafeAgrupdoresContabeis Confin => new TypeSafeAgrupdoresContabeis("CONFIN", "Conta financeira",27,false,true);
        
        public static TypeSafeAgrupdoresContabeis Codaux => new TypeSafeAgrupdoresContabeis("CODAUX", "Código da conta auxiliar",28,false,true);
        
        public static TypeSafeAgrupdoresContabeis Codfor => new TypeSafeAgrupdoresContabeis("CODFOR", "Código do fornecedor",29,false,true);
        
        /// <summary>
        /// The code of this entry is "RETPAD", so ObtenhaPorValor finds it only by that text, not
        /// by the property name.
        /// </summary>
        public static TypeSafeAgrupdoresContabeis Ratpad => new TypeSafeAgrupdoresContabeis("RETPAD", "Código do rateio",30,true,false);




        /// <summary>
        /// A new list is built and sorted on every call, so changing the returned list does not
        /// affect later calls. Datlan, Debcre and Concre are listed last and also sort last, with
        /// orders 31 to 33.
        /// </summary>
        public static List<TypeSafeAgrupdoresContabeis> ObtenhaListaDoEnumerador() {
            return new List<TypeSafeAgrupdoresContabeis>() {
                Numemp, Codfil, Codccu, Ccurat, Numloc, Locrat, Tipcol,
                Numcad, Codcal, Codclc, Clcpdb, Natdes,Hispad, Cplhis,
                Opcctb, Filctb, Filctp, Orictb, Defcon, Codrat, Taborg,
                Tabeve, Numdoc,Codoem,Seqpag,Seqlot,Confin,Codaux,Codfor,
                Ratpad, Datlan, Debcre, Concre
            }.OrderBy(x=>x.GridOrder).ToList();
        }

        /// <summary>
        /// Gives 11 entries in grid order: NUMEMP, CODFIL, CODCCU, CCURAT, NUMLOC, LOCRAT (1 to 6),
        /// FILCTP (17), RETPAD (30), and DATLAN, DEBCRE, CONCRE (31 to 33).
        /// </summary>
        public static List<TypeSafeAgrupdoresContabeis> ObtenhaListaSempreObrigatorio() {
            return ObtenhaListaDoEnumerador().Where(x => x.Padrao).ToList();
        }

        /// <summary>
        /// The input is upper-cased before the compare, so "codfil" finds Codfil. An unknown code
        /// returns null from Find, and a null valor throws at ToUpper.
        /// </summary>
        public static TypeSafeAgrupdoresContabeis ObtenhaPorValor(string valor) {
            return ObtenhaListaDoEnumerador().Find(x => x.ValorCampo == valor.ToUpper());
        }

        /// <summary>
        /// The constructor is private by default, so instances exist only through the static
        /// properties above.
        /// </summary>
        TypeSafeAgrupdoresContabeis(string codCampo, string descrCampo,int order, bool padrao,bool mostraComentario) {
            ValorCampo = codCampo;
            DescricaoCampo = descrCampo;
            GridOrder = order;
            Padrao = padrao;
            MostraComentario = mostraComentario;
        }
    }
}
