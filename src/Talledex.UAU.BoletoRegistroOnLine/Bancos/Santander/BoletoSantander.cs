/*
 * Builds a Santander boleto either from a ready agreement, payer and title, or by translating a
 * generic boleto. The generic path parses the bank and beneficiary codes into a Convenio and
 * copies the payer fields into a Pagador. It then takes the first discount group and the first
 * PROTESTAR and BAIXAR collection instructions, derives day counts from them, and builds
 * InstrucoesDoTitulo before Titulo, which receives it. The three-argument constructor leaves
 * InstrucoesDoTitulo at its default.
 */
using System;
using System.Linq;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor;
using Talledex.UAU.BoletoRegistroOnLine.Registros.Interface;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander
{
    public class BoletoSantander
    {
        public Convenio Convenio { get; private set; }
        public Pagador Pagador { get; private set; }
        public Titulo Titulo { get; private set; }
        public InstrucoesDoTitulo InstrucoesDoTitulo { get; private set; }

        public BoletoSantander(Convenio convenio, Pagador pagador, Titulo titulo)
        {
            Convenio = convenio;
            Pagador = pagador;
            Titulo = titulo;
        }

        public BoletoSantander(IBoletoGenerico boletoGenerico)
        {

            // int.Parse throws a FormatException when CodigoBanco or the beneficiary Identificacao
            // is not a plain integer.
            Convenio = new Convenio(int.Parse(boletoGenerico.CodigoBanco), int.Parse(boletoGenerico.Beneficiario.Identificacao));

            Pagador = new Pagador(boletoGenerico.Pagador.CpfCnpj, boletoGenerico.Pagador.Nome, boletoGenerico.Pagador.Logradouro,
                                     boletoGenerico.Pagador.Bairro, boletoGenerico.Pagador.Cidade, boletoGenerico.Pagador.Uf, boletoGenerico.Pagador.Cep);


            // Only the first discount group is used; with none, the type is Isento, the value 0.00
            // and there is no limit date.
            IGrupoDesconto desconto = boletoGenerico.GruposDescontos.FirstOrDefault();

            TipoDesconto tipoDesconto = (desconto == null)
                                            ? TipoDesconto.Isento
                                            : (TipoDesconto)System.Enum.Parse(typeof(TipoDesconto), desconto.Tipo);

            double valorDesconto = (desconto == null) ? 0.00 : desconto.Valor;

            DateTime? dataLimiteDesconto = (desconto == null) ? (DateTime?)null : desconto.Data;


            // The match is an exact, case-sensitive comparison, and only the first matching
            // instruction counts.
            IInstrucao instrucaoProtesto = boletoGenerico.InstrucoesCobranca.Where(x => x.InstrucaoCobranca == "PROTESTAR").FirstOrDefault();
            
            TipoProtesto tipoProtesto = (instrucaoProtesto == null)
                ? TipoProtesto.NaoProtestar
                : (TipoProtesto)System.Enum.Parse(typeof(TipoProtesto), instrucaoProtesto.TipoInstrucao);


            IInstrucao instrucaoBaixa = boletoGenerico.InstrucoesCobranca.Where(x => x.InstrucaoCobranca == "BAIXAR").FirstOrDefault();
            
            IMulta multa = boletoGenerico.Multa;
            IJuros juros = boletoGenerico.Juros;

            // With an instruction present, QuantidadeDias must parse as an integer; with none, the
            // count is 0.
            int protestoEmDias = (instrucaoProtesto == null) ? 0 : int.Parse(instrucaoProtesto?.QuantidadeDias);
            int baixaEmDias = (instrucaoBaixa == null) ? 0 : int.Parse(instrucaoBaixa?.QuantidadeDias);
            // For multa type "2", the count is the days from multa.Data to the due date, e.g. due
            // on the 10th with multa on the 3rd gives 7, or a negative count if multa.Data is
            // later. Any other type subtracts the due date from itself, giving 0.
            int multaEmDias = (multa.Tipo == "2") 
                                    ? boletoGenerico.DataVencimento.Subtract(multa.Data).Days 
                                    : boletoGenerico.DataVencimento.Subtract(boletoGenerico.DataVencimento).Days;

            // Arguments are positional, so their order must match the InstrucoesDoTitulo
            // constructor. The zeros, ConformeRegistro and TipoValor.Valor are the same for every
            // boleto.
            InstrucoesDoTitulo = new InstrucoesDoTitulo(multa.Valor,
                                                            multaEmDias,
                                                            juros.Percentual,
                                                            tipoDesconto,
                                                            valorDesconto,
                                                            dataLimiteDesconto,
                                                            0.00,
                                                            tipoProtesto,
                                                            protestoEmDias,
                                                            baixaEmDias,
                                                            TipoPagamento.ConformeRegistro,
                                                            0,
                                                            TipoValor.Valor,
                                                            0.00,
                                                            0.00);

            // Especie must name a member of the enum. InstrucoesDoTitulo must already be assigned
            // here, because the title takes it as an argument.
            Titulo = new Titulo(boletoGenerico.ValorCobrado,
                                    (Especie)System.Enum.Parse(typeof(Especie), boletoGenerico.Especie),
                                    boletoGenerico.NossoNumero, boletoGenerico.SeuNumero, boletoGenerico.DataVencimento,
                                    boletoGenerico.DataEmissao, InstrucoesDoTitulo, false);

        }
    }
}
