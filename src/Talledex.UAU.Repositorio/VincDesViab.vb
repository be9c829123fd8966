' Makes everything from _VincDesViab reachable by COM clients through a dual class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VincDesViab
    Inherits _VincDesViab
End Class
