Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotaFiscalEntTotalProduto"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEntTotalProduto
    Inherits _NotaFiscalEntTotalProduto


End Class
