Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="MotivoLic"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MotivoLic
    Inherits _MotivoLic


End Class
