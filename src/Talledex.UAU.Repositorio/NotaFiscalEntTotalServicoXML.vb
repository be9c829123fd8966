Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da tabela <see cref="NotaFiscalEntTotalServicoXML"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEntTotalServicoXML
    Inherits _NotaFiscalEntTotalServicoXML


End Class
