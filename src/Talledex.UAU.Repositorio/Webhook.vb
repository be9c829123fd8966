' Exposes everything inherited from _Webhook to COM clients through a generated dual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Webhook
    Inherits _Webhook

End Class
