' No members of its own; AutoDual publishes the inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class LayoutPersonalizacao
    Inherits _LayoutPersonalizacao

End Class
