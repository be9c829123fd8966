Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="Nacao"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Nacao
    Inherits _Nacao


End Class
