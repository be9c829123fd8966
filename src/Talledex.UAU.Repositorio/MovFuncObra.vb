Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="MovFuncObra"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MovFuncObra
    Inherits _MovFuncObra


End Class
