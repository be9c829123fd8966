' Declares no members; AutoDual gives COM callers a dual interface over _TipoContrato.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TipoContrato
    Inherits _TipoContrato

End Class
