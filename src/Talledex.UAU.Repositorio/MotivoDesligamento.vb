Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="MotivoDesligamento"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MotivoDesligamento
    Inherits _MotivoDesligamento


End Class
