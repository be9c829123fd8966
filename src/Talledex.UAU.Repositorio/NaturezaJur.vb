Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NaturezaJur"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NaturezaJur
    Inherits _NaturezaJur


End Class
