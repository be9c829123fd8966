Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da tabela <see cref="NotaFiscalEntTotalProdutoXML"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEntTotalProdutoXML
    Inherits _NotaFiscalEntTotalProdutoXML


End Class
