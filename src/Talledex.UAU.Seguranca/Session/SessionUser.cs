/*
 * Holds the identity of a logged-in session: user, module, client code and name, a test-version
 * flag and the active company. The constructor sets all of them, and only the active company can
 * be changed afterwards.
 */
using System;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.Seguranca.Session
{
	class SessionUser : ISessionUser, IDisposable
	{
		public SessionUser(string pModuloUau, string pUserUau, int pEmpresa,
			string pCodigoCliente, string pNomeCliente, bool pVersaoTeste)
		{
			this.UsuarioUAU = pUserUau;
			this.ModuloUau = pModuloUau;
			this.EmpresaAtiva = pEmpresa;
			this.CodigoCliente = pCodigoCliente;
			this.NomeCliente = pNomeCliente;
			this.VersaoTeste = pVersaoTeste;
		}

		public string UsuarioUAU { get; }

		public string ModuloUau { get; }

		public int EmpresaAtiva { get; set; }

		public string CodigoCliente { get; }

		public string NomeCliente { get; }

		public bool VersaoTeste { get; }

		public void Dispose()
		{
			GC.SuppressFinalize(this);
			GC.Collect();
		}
	}
}
