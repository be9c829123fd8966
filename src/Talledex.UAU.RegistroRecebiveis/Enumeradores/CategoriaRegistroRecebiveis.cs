/*
 * Numbers the record categories 1 to 9; the log in this code stores the chosen value as a byte.
 */
namespace Talledex.UAU.RegistroRecebiveis.Enumeradores
{
    public enum CategoriaRegistroRecebiveis : int
    {
        Domicilio = 1,
        Empreendimento = 2,
        QuadraTorre = 3,
        Unidade = 4,
        MutuarioDadosPessoais = 5,
        MutuarioDadosContato = 6,
        MutuarioVinculo = 7,
        Contrato = 8,
        ParcelasContrato = 9
     }
}
