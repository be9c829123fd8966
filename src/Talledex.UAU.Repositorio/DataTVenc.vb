' Publishes the inherited _DataTVenc members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DataTVenc
    Inherits _DataTVenc

End Class
