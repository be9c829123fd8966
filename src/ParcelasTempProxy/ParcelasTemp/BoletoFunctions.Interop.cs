extern alias Interop;

namespace ParcelasTemp
{
    public partial class BoletoFunctions
    {
        /// <summary>
        /// The interop assembly's _IBoletoUAU (which IBoletoUAU extends) takes its own copy of
        /// FormularioBoleto; the call goes to the same ImprimeBloquetos.
        /// </summary>
        void Interop::ParcelasTemp._IBoletoUAU.ImprimeBloquetos(Interop::ParcelasTemp.FormularioBoleto EnuFormulario, XArrayObject.XArray VetParametros, XArrayObject.XArray vetDadosClientes, int lngPosVetCliente, string strVencimento, double dblValorDoc, string strNumDocumento, XArrayObject.XArray VetInst)
        {
            ImprimeBloquetos((FormularioBoleto)(int)EnuFormulario, VetParametros, vetDadosClientes, lngPosVetCliente, strVencimento, dblValorDoc, strNumDocumento, VetInst);
        }
    }
}
