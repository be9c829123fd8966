Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


'''<summary>
''' Representa o repositório de dados da classe <see cref="NovidadeVersaoValtevo"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NovidadeVersaoValtevo
    Inherits _NovidadeVersaoValtevo

End Class
