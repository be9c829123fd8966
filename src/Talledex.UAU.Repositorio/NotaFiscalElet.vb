Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="NotaFiscalElet"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotaFiscalElet
    Inherits _NotaFiscalElet

End Class
