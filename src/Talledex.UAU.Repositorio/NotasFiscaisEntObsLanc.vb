Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotasFiscaisEntObsLanc"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotasFiscaisEntObsLanc
    Inherits _NotasFiscaisEntObsLanc


End Class
