/*
 * Turns one dynamically typed record into a typed detail row for a direct-billing requisition
 * items report. The dynamic constructor copies each scalar member by name and then copies the
 * record's linked-service entries into new VinculosItensRequisicao objects.
 */
namespace Talledex.UAU.Reports.Obras.ItensRequisicaoFatDireto.Modelos {
    using System;
    using System.Dynamic;
    using System.Collections.Generic;

    internal class ItensRequisicaoFatDiretoDetailModelReport {
        /// <summary>
        /// Leaves every property at its default, so VinculosItem stays null here, unlike after the
        /// dynamic constructor.
        /// </summary>
        public ItensRequisicaoFatDiretoDetailModelReport() { }

        /// <summary>
        /// Each info member is bound at run time, so a missing member throws
        /// RuntimeBinderException. Only implicit conversions from the value's actual type are
        /// applied: a boxed int for Empresa fails because int to short is not implicit, and null
        /// fails for the short, int and DateTime properties.
        /// </summary>
        public ItensRequisicaoFatDiretoDetailModelReport(dynamic info)
        {
            this.Empresa = info.Empresa;
            this.DescricaoEmpresa = info.DescricaoEmpresa;
            this.Obra = info.Obra;
            this.DescricaoObra = info.DescricaoObra;
            this.ObraEDescricao = info.ObraEDescricao;
            this.Requisicao = info.Requisicao;
            this.Tipo = info.Tipo;
            this.NomeTipo = info.NomeTipo;            
            this.Item = info.Item;
            this.Codigo = info.Codigo;
            this.Descricao = info.Descricao;
            this.Unid = info.Unid;
            this.Marca = info.Marca;
            this.Qtde = info.Qtde;
            this.Preco = info.Preco;
            this.PrecoSemIPI = info.PrecoSemIPI;
            this.IPI = info.IPI;
            this.ValorIPI = info.ValorIPI;
            this.ICMS = info.ICMS;
            this.ValorICMS = info.ValorICMS;
            this.Total = info.Total;
            this.TotalSemIPI = info.TotalSemIPI;
            this.Contrato = info.Contrato;
            this.Estagio = info.Estagio;
            this.NomeUsuario = info.NomeUsuario;
            // DataPedido is a non-nullable DateTime, so the source must always supply a date value
            // here.
            this.DataPedido = info.DataPedido;
            this.NomeFornecedor = info.NomeFornecedor;
            this.NomeFantasia = info.NomeFantasia;
            this.CpfFornecedor = info.CpfFornecedor;
            this.EmailFornecedor = info.EmailFornecedor;
            this.Endereco = info.Endereco;
            this.Fone = info.Fone;
            this.Fax = info.Fax;
            this.Contato = info.Contato;
            this.ObservacaoPedido = info.ObservacaoPedido;
            this.ObservacaoEmpresa = info.ObservacaoEmpresa;
            this.CondicaoPagamento = info.CondicaoPagamento;
            this.ObjetoContrato = info.ObjetoContrato;
            this.CodigoContratado = info.CodigoContratado;
            this.Contratado = info.Contratado;

            // The list is created before the null check, so after this constructor VinculosItem is
            // never null. When the source has no links, the list is simply empty.
            this.VinculosItem = new List<VinculosItensRequisicao>();

            // This only handles a member that exists with a null value; an absent VinculosItem
            // member still throws at binding.
            if (info.VinculosItem != null)
            {
                // The source value must be enumerable. Each element is read dynamically, so every
                // element needs all three service members.
                foreach (dynamic vinculo in info.VinculosItem)
                {
                    // New objects are built with the three values copied, so the result keeps no
                    // reference to the source elements.
                    this.VinculosItem.Add(new VinculosItensRequisicao()
                    {
                        CodigoDescricaoServico = vinculo.CodigoDescricaoServico,
                        UnidadeServico = vinculo.UnidadeServico,
                        QtdeServico = vinculo.QtdeServico
                    });
                }
            }
        }
        #region Properties

        public short Empresa { get; set; }
        public string DescricaoEmpresa { get; set; }
        public string Obra { get; set; }
        public string DescricaoObra { get; set; }
        public string ObraEDescricao { get; set; }
        public int Requisicao { get; set; }
        public string Tipo { get; set; }
        public string NomeTipo { get; set; }
        public int Item { get; set; }
        public string Codigo { get; set; }
        public string Descricao { get; set; }
        public string Unid { get; set; }
        public string Marca { get; set; }
        /// <summary>
        /// Quantity, price and tax amounts are stored as strings, so the source must supply
        /// string-compatible values; this class does no arithmetic on them.
        /// </summary>
        public string Qtde { get; set; }
        public string Preco { get; set; }
        public string PrecoSemIPI { get; set; }
        public string IPI { get; set; }
        public string ValorIPI { get; set; }
        public string ICMS { get; set; }
        public string ValorICMS { get; set; }
        public string Total { get; set; }
        public string TotalSemIPI { get; set; }
        public int Contrato { get; set; }
        public string Estagio { get; set; }
        public string NomeUsuario { get; set; }
        public DateTime DataPedido { get; set; }
        public string NomeFornecedor { get; set; }
        public string NomeFantasia { get; set; }
        public string CpfFornecedor { get; set; }
        public string EmailFornecedor { get; set; }
        public string Endereco { get; set; }
        public string Fax { get; set; }
        public string Fone { get; set; }
        public string Contato { get; set; }
        public string ObservacaoPedido { get; set; }
        public string ObservacaoEmpresa { get; set; }
        public string CondicaoPagamento { get; set; }
        public string ObjetoContrato { get; set; }
        public int CodigoContratado { get; set; }
        public string Contratado { get; set; }

        /// <summary>
        /// This is empty or filled after the dynamic constructor, and null after the parameterless
        /// one until assigned.
        /// </summary>
        public List<VinculosItensRequisicao> VinculosItem { get; set; }
        #endregion
    }
}
