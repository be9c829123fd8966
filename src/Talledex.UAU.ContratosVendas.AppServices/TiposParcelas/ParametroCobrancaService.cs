/*
 * Reads billing-parameter data from the lower-layer IParametroCobranca service created in the
 * constructor. Each method asks the service for its own DTO rows: parameters by parcel type,
 * companies by user, or banks by company. It then copies them into new instances of the caller's
 * type T, renaming fields on the way. The alias here makes the bare IParametroCobranca mean the
 * app-layer model.
 */
using IParametroCobranca = Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas.IParametroCobranca;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.AppServices.TiposParcelas
{
    internal class ParametroCobrancaService : ServicesBase, IParametroCobrancaService
    {
        private readonly Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IParametroCobranca servico;
        public ParametroCobrancaService()
        {
            this.servico = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IParametroCobranca>();
        }

        public List<T> ConsultaParametroCobranca<T>(string tipoParcela) where T : class, IParametroCobranca
        {
            return servico.ConsultarParametroCobranca<DtoParametroCobranca>(tipoParcela)
               .Select(x =>
               {
                   T parametroCobranca = Activator.CreateInstance<T>();
                   // Source and target names differ, for example EmpresaBD goes to Empresa_pcb,
                   // Obra to cod_obr and NumeroPadrao to Num_pcb, so a field added to one side
                   // needs its pair written here.
                   parametroCobranca.Empresa_pcb = x.EmpresaBD;
                   parametroCobranca.DescricaoEmpresa = x.DescricaoEmpresa;
                   parametroCobranca.cod_obr = x.Obra;
                   parametroCobranca.DescricaoObra = x.DescricaoObra;
                   parametroCobranca.NumeroBanco_pcb = x.Banco;
                   parametroCobranca.Agencia_banco = x.NumeroAgencia;
                   parametroCobranca.ContaBanco_pcb = x.Conta;
                   parametroCobranca.Descr_pcb = x.Descricao;
                   parametroCobranca.Num_pcb = x.NumeroPadrao;
                   parametroCobranca.CarteiraCbc_pcb = x.Carteira;
                   return parametroCobranca;
               })
               .ToList();
        }

        public List<T> ConsultarTodasEmpresas<T>(string usuario) where T : class, IEmpresa
        {
            // ToList makes the rows countable in one pass; with none, a new empty list is
            // returned, the same result the mapping below would give.
            var empresas = servico.ConsultarEmpresa<DtoEmpresa>(usuario).ToList();

            if (empresas.Count < 1)
                return new List<T>();

            return empresas
                .Select(x =>
                {
                    T empresa = Activator.CreateInstance<T>();
                    empresa.Codigo_emp = x.Emp_uo;
                    empresa.Desc_emp = x.Desc_emp;
                    empresa.CGC_emp = x.CGC_emp;
                    empresa.NomeFantasia_emp = x.NomeFantasia_emp;
                    return empresa;
                })
                .ToList();

        }

        public List<T> ConsultaParametroCobrancaPorEmpresa<T>(string empresas) where T : class, IBanco
        {
            // The empresas string is passed through as is, and how it lists or filters companies
            // is up to the service. Only the bank name and number are copied.
            var bancos = servico.ConsultarBancoPorEmpresa<DtoBanco>(empresas).ToList();

            if (bancos.Count < 1)
                return new List<T>();

            return bancos
                .Select(x =>
                {
                    T banco = Activator.CreateInstance<T>();
                    banco.Nome_banco = x.Nome_banco;
                    banco.Numero_banco = x.Numero_banco;
                    return banco;
                })
                .ToList();
        }
    }
}
