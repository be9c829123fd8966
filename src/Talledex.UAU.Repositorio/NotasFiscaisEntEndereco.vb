Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotasFiscaisEntEndereco"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotasFiscaisEntEndereco
    Inherits _NotasFiscaisEntEndereco


End Class
