Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


'''<summary>
''' Representa o repositório de dados da classe <see cref="NovidadeVersaoValtevoUsuario"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NovidadeVersaoValtevoUsuario
    Inherits _NovidadeVersaoValtevoUsuario

End Class
