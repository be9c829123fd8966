/*
 * Reads every dictionary item from a domain object and copies code, item, key and description into
 * a caller-chosen type, or into the internal Dicionario class for the interface-typed list. As in
 * the XML service, the domain object is a lazily created static shared by all instances, and
 * Dispose clears it for all of them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.NotasFiscais.AppServices.Interfaces;
using Talledex.UAU.NotasFiscais.Interfaces.Dicionario;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.NotasFiscais.Interfaces;

namespace Talledex.UAU.NotasFiscais.AppServices.Dicionario
{
    public class DicionarioService : ServicesBase, IDisposable
    {
        private static INotasFiscaisDicionario valueDominio;

        private INotasFiscaisDicionario dominio => valueDominio = valueDominio ?? FabricaServicos.CriarInstanciaObjeto<INotasFiscaisDicionario>();

        public List<T> CarregarDicionario<T>() where T : class, IDicionario
        {
            List<T> lista = new List<T>();

            // No filter is applied; items come back in the order the domain object yields them.
            foreach (IDicionarios item in dominio.ObterTodosItensDoDicionario())
            {
                T value = Activator.CreateInstance<T>();
                value.Codigo = item.Codigo_dic;
                value.Item = item.Item_dic;
                value.Chave = item.Chave_dic;
                value.Descricao = item.Descricao_dic;
                lista.Add(value);
            }

            return lista;
        }

        public List<IDicionario> ListarDicionarios()
        {
            // Builds concrete Dicionario objects first, then casts each to the interface, so
            // callers get a new list.
            return CarregarDicionario<Dicionario>().Cast<IDicionario>().ToList();
        }

        public void Dispose()
        {
            valueDominio = null;
            GC.SuppressFinalize(this);
            GC.Collect();
        }
    }

    internal class Dicionario : IDicionario
    {
        public Dicionario() { }

        /// <summary>
        /// CarregarDicionario builds through Activator and setters, which needs the parameterless
        /// constructor. This one copies the same four fields directly from a source item.
        /// </summary>
        public Dicionario(IDicionarios value) 
        {
            this.Codigo = value.Codigo_dic;
            this.Item = value.Item_dic;
            this.Chave = value.Chave_dic;
            this.Descricao = value.Descricao_dic;
        }
        public int Codigo { get; set; }
        public int Item { get; set; }
        public string Chave { get; set; }
        public string Descricao { get; set; }
    }
}
