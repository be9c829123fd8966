/*
 * Lists the main new-version items for a user and records that a user has viewed one. The list
 * arrives as a recordset and is turned into a DataSet. Its first table is converted into a list of
 * the caller's type, and then each item's module code is extended with the module's caption.
 */
namespace Talledex.UAU.Geral.AppService.PrincipaisNovidades
{
    using Talledex.UAU.AppService.Core.AppInicialize;
    using Comp;
    using Geral.AppService.PrincipaisNovidades.Interafaces;
    using Injector.Clientes;
    using Repositorio;
    using System;
    using System.Collections.Generic;

    public class PrincipaisNovidadesService : ServicesBase
    {
        GerNovidadesValtevo GerNovidades = new GerNovidadesValtevo();
        GerConfiguracoesUAU gerConfiguracoesUAU = new GerConfiguracoesUAU();

        public List<T> ListaPrincipaisNovidades<T>(string user)
        {
            try
            {
                UAUADODB.Recordset novidades = GerNovidades.ListaPrincipaisNovidades(user);
                var convertNovidades = ConvertToList<T>(Comp.MetodosGerais.RetornaDataSet(novidades).Tables[0]);

                foreach (var novidade in convertNovidades)
                {
                    // Each T must implement IPrincipaisNovidades, otherwise this cast throws.
                    var novidadeVersao = ((IPrincipaisNovidades)novidade);

                    // Enum.Parse throws when Modulo_NvV is not the name or number of an
                    // EnumModulos member. For a code X whose first returned caption is C, the
                    // field becomes "X - C".
                    GerConfiguracoesUAU.EnumModulos modulo = (GerConfiguracoesUAU.EnumModulos)Enum.Parse(typeof(GerConfiguracoesUAU.EnumModulos), novidadeVersao.Modulo_NvV);

                    novidadeVersao.Modulo_NvV = novidadeVersao.Modulo_NvV + " - " + gerConfiguracoesUAU.RetornaCaptionModulo(modulo)[0];
                }

                return convertNovidades;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public void VincularUsuarioNovidadeVisualizada(int numeroTarefa, string usuario)
        {
            NovidadeVersaoValtevoUsuarioInfo data = new NovidadeVersaoValtevoUsuarioInfo();

            data.NumTarefa_nvau = numeroTarefa;
            data.UsrCad_nvau = usuario;
            // The view is stamped with the local time at the moment of the call.
            data.DataCad_nvau = DateTime.Now;
            data.SincronizadoSuporteNet_nvau = true;

            GerNovidades.VincularUsuarioNovidadeVisualizada(data);
        }
    }
}
