/*
 * Declares reads and writes for distribution setups and for generated distributions. A setup has
 * composition parts keyed by id_dlc: obras, caps, categories and partners. A generated
 * distribution has partner and value rows keyed by id_dlg. It is created in one call from a
 * header, its partners and its detailed values, then approved, disapproved or deleted by id_dlg.
 * Five source queries feed the values through one shared filter shape.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace UAU.Pagamentos.Interfaces
{
    public interface IDistribuicaoLucroDividendos
    {
        /// <summary>
        /// Three overloads: one takes lists of companies and partner types, one takes a single id,
        /// and one takes a company contract over a date range.
        /// </summary>
        List<IDistribuicaoLucroGerada> BuscarDistribuicaoLucroGerada(byte tipoContrato, List<short> empresas, List<string> socioTipo, byte statusPagamento);
        IDistribuicaoLucroGerada BuscarDistribuicaoLucroGerada(int id);
        IDistribuicaoLucroGerada BuscarDistribuicaoLucroGerada(short empresa, byte tipoCOntrato, int numContrato, DateTime inicio, DateTime fim);
        /// <summary>
        /// numContrato may be null. A call with a single int argument binds to the id_dl overload
        /// below instead.
        /// </summary>
        IDistribuicaoLucro BuscarDistribuicaoLucro(int tipoContrato, short empresa, int? numContrato);
        IDistribuicaoLucro BuscarDistribuicaoLucro(int id_dl);
        /// <summary>
        /// MostrarNumContrato defaults to false, so callers may leave it out.
        /// </summary>
        List<IVendaCarteiraPopUpDto> BuscarEmpresasComDistribuicao(byte TipoContrato, bool MostrarNumContrato = false);
        List<IVendaCarteiraPopUpDto> BuscarSocioDaDistribuicaoGerada(List<short> empresas, byte TipoContrato);
        List<IDistribuicaoLucroGeradaSocio> BuscarDistribuicaoLucroGeradaSocio(int id_dlg);
        List<IDistribuicaoLucroGeradaSocio> BuscarUltimaPercSocioEspecial(short empresa, int numeroContrato);
        List<IDistribuicaoLucroGeradaValor> BuscarDistribuicaoLucroGeradaValor(int id_dlg);
        List<IDistribuicaoLucroComposicao> BuscarDistribuicaoLucroComposicao(int id_dl);
        List<IDistribuicaoLucroComposicaoObra> BuscarDistribuicaoLucroComposicaoObra(int id_dlc);
        List<IDistribuicaoLucroComposicaoCap> BuscarDistribuicaoLucroComposicaoCap(int id_dlc);
        List<IDistribuicaoLucroComposicaoCategoria> BuscarDistribuicaoLucroComposicaoCategoria(int id_dlc);
        List<IDistribuicaoLucroComposicaoSocio> BuscarDistribuicaoLucroComposicaoSocio(int id_dlc);
        /// <summary>
        /// All five source queries take company, obras, period, bank and account. Four of them also
        /// take caps, categories and one int selector: tipoData, entSai or receitaDespesa.
        /// BuscarDistrato takes none of those extras.
        /// </summary>
        List<IDistribuicaoLucroGeradaValorRecebePgtoDiv> BuscarRecebePgtoDiv(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int tipoData, List<string> caps, List<string> categorias, int banco, string conta);
        List<IDistribuicaoLucroGeradaValorControleFin> BuscarControleFinanceiro(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int entSai, List<string> caps, List<string> categorias, int banco, string conta);
        List<IDistribuicaoLucroGeradaValorTransfBco> BuscarTransfBco(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int receitaDespesa, List<string> caps, List<string> categorias, int banco, string conta);
        List<IDistribuicaoLucroGeradaValorProcesso> BuscarProcessoPagamento(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int tipoData, List<string> caps, List<string> categorias, int banco, string conta);
        List<IDistribuicaoLucroGeradaValorDistrato> BuscarDistrato(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int banco, string conta);
        void AprovarDistribuicaoLucroGerada(int id_dlg);
        void DesaprovarDistribuicaoLucroGerada(int id_dlg);
        void ExcluirDistribuicaoLucroGerada(int id_dlg);
        /// <summary>
        /// Values are typed as the detailed interface, so each one carries its Detalhamento and
        /// Socio. The call returns an int.
        /// </summary>
        int GravarDistribuicaoLucroGerada(IDistribuicaoLucroGerada gerada, List<IDistribuicaoLucroGeradaSocio> socios, List<IDistribuicaoLucroGeradaValorDetalhamento> valores);
        /// <summary>
        /// These generic members accept any reference type. Only Inserir returns a value.
        /// </summary>
        void Atualizar<T>(T obj) where T : class;
        int Inserir<T>(T obj) where T : class;
        void InserirLista<T>(T[] obj) where T : class;
        List<string> ListarSociosContratoEspecial(short empresa, int numContrato);
    }

    /// <summary>
    /// Adds the IDataBase contract and two object-typed properties to a generated value, so readers
    /// must cast Detalhamento and Socio back to the type that was stored.
    /// </summary>
    public interface IDistribuicaoLucroGeradaValorDetalhamento : IDistribuicaoLucroGeradaValor, IDataBase
    {
        object Detalhamento { get; set; }
        object Socio { get; set; }
    }

    public interface IDtoCap
    {
         string Codigo_cger { get; set; }
         string Desc_cger { get; set; }
         int TipoCap_Cger { get; set; }
         int AtInat_cger { get; set; }
         int Anexos_Cger { get; set; }
    }
}
