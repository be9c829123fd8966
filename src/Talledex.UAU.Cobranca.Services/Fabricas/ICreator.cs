/*
 * Creator contracts, each with one CreateInstance that returns a service factory. ICreator yields
 * IServiceFactory, ICreatorIntermediario yields IServiceFactoryIntermediario, and the six other
 * creators all yield IServiceFactoryBoletoDigital, so those six share one boleto interface.
 */
namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public interface ICreator
    {
        IServiceFactory CreateInstance();
    }

    public interface ICreatorBIB
    {
        IServiceFactoryBoletoDigital CreateInstance();
    }

    public interface ICreatorSicoobDigital
    {
        IServiceFactoryBoletoDigital CreateInstance();
    }

    public interface ICreatorSantanderDigital
    {
        IServiceFactoryBoletoDigital CreateInstance();
    }

    public interface ICreatorIntermediario
    {
        IServiceFactoryIntermediario CreateInstance();
    }

    public interface ICreatorBtgPactual
    {
        IServiceFactoryBoletoDigital CreateInstance();
    }

    public interface ICreatorSocinal
    {
        IServiceFactoryBoletoDigital CreateInstance();
    }

    public interface ICreatorTrinus
    {
        IServiceFactoryBoletoDigital CreateInstance();
    }
}
