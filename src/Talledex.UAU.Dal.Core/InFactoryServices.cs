using System;
using System.Linq;

using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.RabbitMQ.Attributes;
using Talledex.UAU.Helpers.Extensoes;
using Talledex.UAU.Helpers.Estruturas;
using Talledex.UAU.Injector.Hosting;

namespace Talledex.UAU.Dal.Core
{
    internal static class InFactoryServices
    {
        public static string GetSqlServerType<I>() where I : class
        {
            string[] valueResult = InProcFactoryEx.GetTypesImplementation<I>()
                                                  .Select(x =>
                                                  {
                                                      var Atributos = x.GetCustomAttributes<SqlServerNameAttribute>();
                                                      // Existe starts false and is handed to
                                                      // AnonymousObjectMutator.Set only when the attribute
                                                      // is present; the Where below keeps just the entries
                                                      // whose Existe then reads true.
                                                      var Retorno = new { Existe = false, Value = x.FullName, ClassType = x };

                                                      if (Atributos.Length > 0)
                                                          AnonymousObjectMutator.Set(Retorno, z => z.Existe, true);

                                                      return Retorno;
                                                  })
                                                  .Where(x => x.Existe)
                                                  .Select(x => x.Value)
                                                  .ToArray();

            // Zero matches means no SQL Server class was marked for I, so resolution cannot go on.
            if (valueResult == null || valueResult.Length == 0)
                throw new NotImplementedException("Não existe nenhuma classe para o SQL Server que implementa o serviço "
                                                 + typeof(I).FullName + ", ou está incompleto a implementação, verifique o uso do atributo SqlServerNameAttribute na classe.");

            if (valueResult.Length > 1)
                throw new DuplicateWaitObjectException("Existem mais de uma classe para o SQL Server que está implementado o serviço "
                                                 + typeof(I).FullName + ".");

            // Exactly one match remains here, so its full name is the answer.
            return valueResult[0];
        }

        public static string[] GetRabbitType<I>() where I : class
        {
            var valueResult = InProcFactoryEx.GetTypesImplementation<I>()
                                             .Select(x =>
                                             {
                                                 var Atributos = x.GetCustomAttributes<RabbitNameAttribute>();
                                                 // QueueName starts empty and is replaced by the
                                                 // first attribute's queue name, so an attribute with
                                                 // an empty or null queue name drops the type just
                                                 // like a missing attribute.
                                                 var Retorno = new { QueueName = string.Empty, Value = x.FullName, ClassType = x };

                                                 if (Atributos.Length > 0)
                                                     AnonymousObjectMutator.Set(Retorno, z => z.QueueName, Atributos[0].QueueName);

                                                 return Retorno;
                                             })
                                             .Where(x => !string.IsNullOrEmpty(x.QueueName))
                                             .ToArray();

            if (valueResult == null || valueResult.Length == 0)
                throw new NotImplementedException("Não existe nenhuma classe para o RabbitMQ que implementa o serviço "
                                                 + typeof(I).FullName + ", ou está incompleto a implementação, verifique o uso do atributo RabbitNameAttribute na classe.");

            if (valueResult.Length > 1)
                throw new DuplicateWaitObjectException("Existem mais de uma classe para o RabbitMQ que está implementado o serviço "
                                                 + typeof(I).FullName + ".");

            // Index 0 holds the class full name and index 1 its queue name, so callers must read
            // the pair by position.
            return new string[] {valueResult[0].Value
                                ,valueResult[0].QueueName};
        }
    }
}
