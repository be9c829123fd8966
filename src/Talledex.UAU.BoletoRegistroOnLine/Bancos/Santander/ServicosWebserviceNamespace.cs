// ServicoSantander.cs imports the namespace of the bank's web service client as ServicosWebservice;
// the client (SantanderService) stands beside it in Bancos.Santander, so the namespace holds no type.
namespace ServicosWebservice { }
