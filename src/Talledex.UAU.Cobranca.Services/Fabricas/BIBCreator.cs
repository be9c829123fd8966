/*
 * Factory classes that each return a new service object for one bank or provider through a creator
 * interface. Callers hold a creator and call CreateInstance to get a fresh service. No state is
 * kept between calls. The digital-boleto creators return IServiceFactoryBoletoDigital,
 * SicoobCreator and AbcCreator return IServiceFactory, and PJBankCreator returns
 * IServiceFactoryIntermediario.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Servicos;
using Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.BIB;
using Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.Santander;
using Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.SicoobDigital;
using Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.Trinus;
using Talledex.UAU.Cobranca.Services.Servicos.Sicoob;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public class BIBCreator : ICreatorBtgPactual
    {
        /// <summary>
        /// Builds a new ServicoBIB on every call and caches nothing, so two calls give two separate
        /// objects.
        /// </summary>
        public IServiceFactoryBoletoDigital CreateInstance()
        {
            return new ServicoBIB();
        }
    }

    public class BtgPactualCreator : ICreatorBtgPactual
    {
        public IServiceFactoryBoletoDigital CreateInstance()
        {
            return new ServicoBtgPactual();
        }
    }

    public class SantanderDigitalCreator : ICreatorSantanderDigital
    {
        public IServiceFactoryBoletoDigital CreateInstance()
        {
            return new ServicoSantanderDigital();
        }
    }

    public class SicoobDigitalCreator : ICreatorSicoobDigital
    {
        public IServiceFactoryBoletoDigital CreateInstance()
        {
            return new ServicoSicoobDigital();
        }
    }

    public class SocinalCreator : ICreatorSocinal
    {
        public IServiceFactoryBoletoDigital CreateInstance()
        {
            return new ServicoSocinal();
        }
    }

    public class TrinusCreator : ICreatorTrinus
    {
        public IServiceFactoryBoletoDigital CreateInstance()
        {
            return new ServicoTrinus();
        }
    }

    /// <summary>
    /// This creator implements the plain ICreator, so its product is an IServiceFactory and not the
    /// digital-boleto interface used above.
    /// </summary>
    public class SicoobCreator : ICreator
    {
        public IServiceFactory CreateInstance()
        {
            return new ServicoSicoob();
        }
    }

    public class AbcCreator : ICreator
    {
        public IServiceFactory CreateInstance()
        {
            return new ServicoAbc();
        }
    }

    public class PJBankCreator : ICreatorIntermediario
    {

        /// <summary>
        /// Returns the intermediary service interface, a third product type separate from the other
        /// two.
        /// </summary>
        public IServiceFactoryIntermediario CreateInstance()
        {
            return new ServicoPJBank();
        }

        
    }
}
