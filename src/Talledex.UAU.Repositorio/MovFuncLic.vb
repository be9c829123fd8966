Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="MovFuncLic"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MovFuncLic
    Inherits _MovFuncLic


End Class
