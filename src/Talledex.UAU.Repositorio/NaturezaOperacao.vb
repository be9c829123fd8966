Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NaturezaOperacao"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NaturezaOperacao
    Inherits _NaturezaOperacao


End Class
