/*
 * Defines the contracts that plug-in assemblies implement so the injector can ask whether they
 * build a given interface and then build it, either directly or from a chosen concrete type.
 */
using System;

namespace Talledex.UAU.Injector.Contracts
{
    public interface IFactoryImplementation
    {
        T CreateObjectInstance<T>(params object[] parameters) where T : class;
        bool ImplementedInterface<I>();
    }

    public interface IFactoryMultipleImplementation
    {
        string NameAssembly { get; }

        Type[] GetTypeImplemantation<I>(string specificClassName = "")
            where I : class;

        TConvert CreateObjectInstance<TConvert>(Type type, params object[] parameters) where TConvert : class;
        bool ImplementedInterface<I>();
    }
}
