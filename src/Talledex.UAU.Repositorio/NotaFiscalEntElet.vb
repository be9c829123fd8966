Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotaFiscalEntElet"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEntElet
    Inherits _NotaFiscalEntElet


End Class
