/*
 * Maps an integer error code to cause-and-action text in Portuguese. The class doubles as its own
 * entry type: the public constructor builds a catalog of entries through the private constructor,
 * and GetErrors filters that catalog by code.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.MapConfiguration
{
    internal class SantanderErrorMapConfig
    {
        public int Codigo { get; private set; }
        public string Descricao { get; private set; }

        /// <summary>
        /// Only the public constructor fills this list. Entries made through the private
        /// constructor leave it null, so GetErrors must be called on the catalog instance and not
        /// on an entry.
        /// </summary>
        readonly List<SantanderErrorMapConfig> Errors;

        SantanderErrorMapConfig(int codigo, string descricao)
        {
            this.Codigo = codigo;
            this.Descricao = descricao;
        }

        public SantanderErrorMapConfig()
        {
            Errors = new List<SantanderErrorMapConfig>();

            Errors.Add(new SantanderErrorMapConfig(408, "Causa: Verificar as configurações de conectividade junto a sua infraestrutura, liberação de rota, firewall, proxy. Ação: Verificar se a porta 443 está liberada ou se existe alguma regra de firewall que possa impedir a conexão com a URL do serviço."));
            // Codes may repeat: 403 has two entries, and both are returned together.
            Errors.Add(new SantanderErrorMapConfig(403, "Causa: Caminho ou senha do keystore que contém o certificado incorretos. Ação: Verificar através de habilitação de trace da conexão SSL, se o keystore foi aberto com sucesso, e / ou executar o teste DLB TICKET fornecido pelo Santander para trazer um log mais detalhado para equipe do Atendimento Empresarial realizar análise técnica."));
            Errors.Add(new SantanderErrorMapConfig(403, "Causa: A conexão com o banco está sendo realizada sem utilizar o certificado cadastrado no banco, certificado cliente Ação: Verificar se a programação está fazendo uso do certificado na abertura da conexão SSL."));
            Errors.Add(new SantanderErrorMapConfig(422, "Causa: O Common name não está cadastrado no banco ou não é o mesmo common name do certificado enviado no registro Ação: Acionar o Atendimento Empresarial para verificar cadastro"));
            Errors.Add(new SantanderErrorMapConfig(424, "Causa: O sistema de cobrança não está habilitado o parâmetro de entrada de títulos e / ou entrada online. Ação: Acionar Atendimento Empresarial para realizar a marcação dos parâmetros no sistema de cobrança e realizar nova tentativa de registro."));
        }

        public string GetErrors(int codigo)
        {
            // Joins every matching description with Environment.NewLine, in insertion order. For
            // example, 403 yields two lines, and a code with no entry, such as 500, yields an
            // empty string.
            return string.Join(Environment.NewLine, Errors.Where(x => x.Codigo == codigo).Select(x => x.Descricao));
        }

    }
}
