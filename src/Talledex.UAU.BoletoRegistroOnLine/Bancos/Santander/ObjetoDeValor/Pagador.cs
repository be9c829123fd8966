namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor
{
  /// <summary>
  /// Payer of the slip. The document type follows the length of CpfCnpj: 11 digits for a person,
  /// otherwise a company.
  /// </summary>
  public class Pagador
  {
    public string CpfCnpj { get; private set; }
    public string Nome { get; private set; }
    public string Endereco { get; private set; }
    public string Bairro { get; private set; }
    public string Cidade { get; private set; }
    public string Uf { get; private set; }
    public string Cep { get; private set; }

    public Pagador(string cpfCnpj, string nome, string endereco, string bairro, string cidade, string uf, string cep)
    {
      CpfCnpj = cpfCnpj;
      Nome = nome;
      Endereco = endereco;
      Bairro = bairro;
      Cidade = cidade;
      Uf = uf;
      Cep = cep;
    }

    public bool PessoaFisica
    {
      get { return (CpfCnpj ?? string.Empty).Length == 11; }
    }
  }
}
