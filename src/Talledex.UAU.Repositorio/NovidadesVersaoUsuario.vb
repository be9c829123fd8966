Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


'''<summary>
''' Representa o repositório de dados da classe <see cref="NovidadesVersaoUsuario"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NovidadesVersaoUsuario

    Inherits _NovidadesVersaoUsuario

End Class
