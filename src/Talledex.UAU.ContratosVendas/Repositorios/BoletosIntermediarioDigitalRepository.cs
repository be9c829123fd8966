/*
 * Reads digital-intermediary payment slips and billing parameters with raw SQL loaded into entity
 * objects. The two query methods with a body follow the same path: build a SQL string, pass it
 * with a null parameter dictionary to the entity's LoadFromSqlRepository, then turn the loaded
 * rows into an array of the caller's type T through GetToList.
 */
using System;
using System.Collections.Specialized;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class BoletosIntermediarioDigitalRepository
    {
        public T[] ConsultarBoletosIntermediarioDigital<T>(int padraoCob, DateTime dataInicial, DateTime dataFinal)
        {

            return null;
        }


        public T[] ConsultarBoletosUAU<T>()
        {
            var boleto = new Boleto();
            string sSql = string.Empty;

            // UNION, not UNION ALL, merges pending and confirmed slips and drops rows that match
            // in all six columns. The outer WHERE keeps only slips with a non-null Ididc_bol.
            sSql = @" 
               SELECT *
FROM (
    SELECT Empresa_bol, Banco_Bol, SeuNum_Bol, Ididc_bol,IdUnicoIntermediario_bol, ValDoc_Bol FROM Boleto
    UNION
    SELECT Empresa_bol, Banco_Bol, SeuNum_Bol, Ididc_bol,IdUnicoIntermediario_bol, ValDoc_Bol FROM BoletoConfirmado
    )  AS BoletoUau
WHERE BoletoUau.Ididc_bol IS NOT NULL
            ";

            ListDictionary parameters = null;
            boleto.LoadFromSqlRepository(sSql, ref parameters);

            return boleto.GetToList<T>().ToArray();
        }

        public T[] ConsultarParametroCobrancaIntermediarioDigital<T>()
        {
            var boleto = new ParametroCobranca();
            string sSql = string.Empty;

            // The inner joins keep only billing parameters that have an intermediary link and a
            // credential entry whose Chave_idcc is 'credencial' with a non-null value. SELECT *
            // returns the columns of all three tables.
            sSql = @" 
                SELECT *
FROM ParametroCobranca
INNER JOIN IntermediarioDigitalCob
   ON  IntermediarioDigitalCob.Empresa_pcb = ParametroCobranca.Empresa_pcb 
   AND IntermediarioDigitalCob.Num_pcb     = ParametroCobranca.Num_pcb
INNER JOIN IntermediarioDigitalCobCredenciamento
   ON IntermediarioDigitalCobCredenciamento.Id_idc = IntermediarioDigitalCob.Id_idc
WHERE  IntermediarioDigitalCobCredenciamento.Chave_idcc = 'credencial'
   AND IntermediarioDigitalCobCredenciamento.Valor_idcc IS NOT NULL
            ";

            ListDictionary parameters = null;
            boleto.LoadFromSqlRepository(sSql, ref parameters);

            return boleto.GetToList<T>().ToArray();
        }

    }
}
