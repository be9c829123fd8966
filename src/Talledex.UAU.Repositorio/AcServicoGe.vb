' Publishes the inherited data-access members to COM through an automatic dual interface, adding
' none.
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcServicoGe
    Inherits _AcServicoGe

End Class
