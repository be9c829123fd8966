/*
 * Holds one DES and one AES implementation, both created in the constructor and exposed through
 * read-only properties, so callers reach either algorithm through IUAUCriptografia.
 */
using Talledex.UAU.Criptografia.AES;
using Talledex.UAU.Criptografia.DES;
using Talledex.UAU.Interfaces.Infra.Criptografia;

namespace Talledex.UAU.Criptografia.CriptografiaUAU
{
    internal class UAUCriptografia : IUAUCriptografia
    {
        public UAUCriptografia()
        {
            AlgorithmDes = new CriptografiaDes();
            AlgorithmAes = new CriptografiaAes();
        }

        public ICriptografiaDes AlgorithmDes { get; private set; }

        public ICriptografiaAes AlgorithmAes { get; private set; }

       
    }
}
