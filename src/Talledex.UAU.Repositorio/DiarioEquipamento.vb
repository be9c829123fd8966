' Publishes the inherited _DiarioEquipamento members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DiarioEquipamento
    Inherits _DiarioEquipamento

End Class
