Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="MovFuncVinculo"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MovFuncVinculo
    Inherits _MovFuncVinculo

End Class
