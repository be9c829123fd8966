Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotaFiscalEndereco"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEndereco
    Inherits _NotaFiscalEndereco

End Class
