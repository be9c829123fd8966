/*
 * Adapts two list queries in the TiposParcelas area into DTO types chosen by the caller, and
 * declares Dto classes that only carry properties for the matching IDto interfaces. CapService and
 * CatMovFinService each get one backing service from FabricaServicos in their constructor and keep
 * it in a private field. Each query call then copies the code and description of every returned
 * item into a new instance of T. The two services share no state, and no call order is needed
 * beyond construction.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.ContratosVendas.AppServices.Uaullet
{
    /// <summary>
    /// Has only an empty public constructor and holds no state.
    /// </summary>
    class Uaullet
    {
        public Uaullet()
        {

        }
    }
}

namespace Talledex.UAU.ContratosVendas.AppServices.TiposParcelas
{
    internal class CapService : ServicesBase, ICapService
    {
        /// <summary>
        /// The backing query service, obtained once in the constructor and reused for every
        /// ConsultarCap call on this instance.
        /// </summary>
        private Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.ICap servico;
        public CapService()
        {
            this.servico = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.ICap>();
        }
        /// <summary>
        /// Builds the result at once through ToList, making one new T per source item, in source
        /// order, with only Codigo_cger and Desc_cger copied; an empty source gives an empty list.
        /// T needs a public parameterless constructor: the class constraint does not guarantee one,
        /// and without it Activator.CreateInstance&lt;T&gt; throws MissingMethodException.
        /// </summary>
        public List<T> ConsultarCap<T>() where T : class, ICap
        {
            var lista = servico.ConsultarCap();

            var NovaLista = lista.Select(x =>
            {
                T DtoRetorno = Activator.CreateInstance<T>();
                DtoRetorno.Codigo_cger = x.Codigo_cger;
                DtoRetorno.Desc_cger = x.Desc_cger;
                return DtoRetorno;
            }).ToList();

            return NovaLista;
        }
    }

    internal class CatMovFinService : ServicesBase, ICatMovFinService
    {
        /// <summary>
        /// Obtained once per instance in the constructor, like the field in CapService.
        /// </summary>
        private Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.ICatMovFin servico;
        public CatMovFinService()
        {
            this.servico = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.ICatMovFin>();
        }
        /// <summary>
        /// Works the same way as ConsultarCap but copies Codigo_cmf and Desc_cmf, so every other
        /// member of each new T keeps its default value.
        /// </summary>
        public List<T> ConsultarCatMovFin<T>() where T : class, ICatMovFin
        {
            var lista = servico.ConsultarCatMovFin();

            var NovaLista = lista.Select(x =>
            {
                T DtoRetorno = Activator.CreateInstance<T>();
                DtoRetorno.Codigo_cmf = x.Codigo_cmf;
                DtoRetorno.Desc_cmf = x.Desc_cmf;
                return DtoRetorno;
            }).ToList();

            return NovaLista;
        }
    }

    /// <summary>
    /// A public class with only settable properties; nothing is checked when a value is assigned.
    /// </summary>
    public class DtoBanco : Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IDtoBanco
    {
        public int Numero_banco { get; set; }

        public string Nome_banco { get; set; }

    }

    public class DtoEmpresa : Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IDtoEmpresa
    {
        public int Emp_uo { get; set; }

        public string Desc_emp { get; set; }

        public string CGC_emp { get; set; }

        public string NomeFantasia_emp { get; set; }

    }

    /// <summary>
    /// It has no access modifier, so it is internal, unlike DtoBanco and DtoEmpresa, and other
    /// assemblies can reach it only through IDtoMeiosRecebimento.
    /// </summary>
    class DtoMeiosRecebimento : Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IDtoMeiosRecebimento
    {
        public int Empresa { get; set; }

        public string DescricaoEmpresa { get; set; }

        public string Obra { get; set; }

        public string DescricaoObra { get; set; }

        public int Numero { get; set; }

        public string Descricao { get; set; }

    }

    class DtoParcelasMeioRecebimento : Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IDtoParcelasMeioRecebimento
    {
        public int Num_Pmr { get; set; }

        public int NumMdr_Pmr { get; set; }

        public string DescricaoMeioRecebimento { get; set; }
        
        public string TipoPar_Pmr { get; set; }

        public int Empresa_Pmr { get; set; }

        public string DescricaoEmpresa { get; set; }

        public string Obra_Pmr { get; set; }

        public string DescricaoObra { get; set; }

        public string UsrCad_Pmr { get; set; }

        /// <summary>
        /// This property is not nullable, so a date that was never set reads as DateTime.MinValue,
        /// while DtoParcelas uses DateTime? for DataCad_par.
        /// </summary>
        public DateTime DataCad_Pmr { get; set; }

    }

    class DtoPadraoCobranca : Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IDtoPadraoCobranca
    {
        public int NumPcb_pot { get; set; }

        public string Obra_pot { get; set; }

        public string DescricaoObra { get; set; }

        public string TipoParc_pot { get; set; }

        public string DescricaoPadraoCobranca { get; set; }

        public int Numero_banco { get; set; }

        public string Agencia_banco { get; set; }

        public string Conta_banco { get; set; }

        public int TipoCobrancaCbc { get; set; }

        public string CarteiraCbc { get; set; }

        public int Empresa_pot { get; set; }

        public string DescricaoEmpresa { get; set; }

        public string UsrCad_pot { get; set; }

        public DateTime DataCad_pot { get; set; }

    }

    class DtoParametroCobranca : Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IDtoParametroCobranca
    {
        public int EmpresaBD { get; set; }

        public string DescricaoEmpresa { get; set; }

        public string Obra { get; set; }

        public string DescricaoObra { get; set; }

        public int Banco { get; set; }

        public string Conta { get; set; }

        public string NumeroAgencia { get; set; }

        public string Descricao { get; set; }

        public int NumeroPadrao { get; set; }

        public string Carteira { get; set; }

    }

    class DtoParcelas : Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IDtoParcelas
    {
        public string Tipo_par { get; set; }

        public string Descricao_par { get; set; }

        public int AtInat_par { get; set; }

        public DateTime? DataCad_par { get; set; }

        public string TipoPara_par { get; set; }

        public string UsrCad_par { get; set; }

        /// <summary>
        /// A nullable byte, so an absent category stays null instead of reading as 0.
        /// </summary>
        public byte? CategParc_par { get; set; }

        public string CategMovFin_par { get; set; }

        public string DescricaoCategMovFin { get; set; }

        public string Cap_par { get; set; }

        public string DescricaoCap { get; set; }

        public bool DesconsiderarNoDescQuitacao_par { get; set; }

        public bool DesconsiderarNoEnvioPorEmail_par { get; set; }

        public bool DesconsiderarNoRateioCobranca_par { get; set; }

        public bool ForaIRPF_par { get; set; }

        public bool Financiamento_par { get; set; }

        public byte? TipoSerie_par { get; set; }

        public bool AplicarCurvaObra_par { get; set; }

    }
}
