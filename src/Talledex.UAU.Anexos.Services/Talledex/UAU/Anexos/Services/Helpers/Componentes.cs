/*
 * Creates a key provider from a class name through reflection, and turns key objects into Anexo
 * records, returned either as an array or wrapped in a ColecaoAnexos. Both public conversion
 * methods go through the same private builder, so their records match field for field.
 */
#region ============= Using =============
using System;
using System.Collections.Generic;
using System.Linq;

using Talledex.UAU.Anexos.Services.Interfaces;
using System.Reflection;
#endregion

namespace Talledex.UAU.Anexos.Services.Helpers
{
    public static class Componentes
    {
        public static IChavesAnexos CreateChaveAnexos(string nomeAnexo)
        {
            // Compares the simple class name case-insensitively against the public types of this
            // assembly and takes the first match. nomeAnexo must not be null. If no type matches,
            // Activator.CreateInstance gets null and throws ArgumentNullException.
            var definicaoClasse = Assembly.GetExecutingAssembly().GetExportedTypes()
                            .Where(x => x.Name.ToLower() == nomeAnexo.ToLower()).FirstOrDefault();
            var objetoTipo = Activator.CreateInstance(definicaoClasse);



            // This cast throws InvalidCastException when the created type does not implement
            // IChavesAnexos.
            return (IChavesAnexos)objetoTipo;
        }

        public static object CreateInstanceColecaoAnexo(IValorChaveAnexos[] chaves)
        {
            return new Talledex.UAU.Comp.Anexos.ColecaoAnexos()
                   {
                       ListaAnexo = CreateInstancesAnexo(chaves).ToList()
                   };
        }

        /// <summary>
        /// Returns the same Anexo array as the private builder, typed only as object.
        /// </summary>
        public static object CreateInstancesAnexoInterop(IValorChaveAnexos[] chaves)
        {
            return CreateInstancesAnexo(chaves);
        }

        private static Talledex.UAU.Comp.Anexos.Anexo[] CreateInstancesAnexo(IValorChaveAnexos[] chaves)
        {
            var listaAnexos = new List<Talledex.UAU.Comp.Anexos.Anexo>();

            // Builds one Anexo per key, in input order. An empty array gives an empty result, and
            // a null array throws when foreach starts.
            foreach (var item in chaves)
            {
                // EmpresaAnexo comes from item.Empresa and ObraAnexo from OcorreciaObra.
                // GetChaveDados runs once for each item.
                var anexo = new Talledex.UAU.Comp.Anexos.Anexo()
                {
                    ChArquivo = item.ArquivoChave,
                    ChGeral = item.GeralChave,
                    ChOcorrencia = item.OcorreciaChave,
                    ConstArquivo = item.ArquivoConstante,
                    ConstGeral = item.GeralConstante,
                    ConstOcorrencia = item.OcorreciaConstante,
                    EmpresaAnexo = item.Empresa,
                    ObraAnexo = item.OcorreciaObra,
                    DicionarioDados = item.GetChaveDados()
                };


                listaAnexos.Add(anexo);
            }

            return listaAnexos.ToArray();
        }
    }
}
