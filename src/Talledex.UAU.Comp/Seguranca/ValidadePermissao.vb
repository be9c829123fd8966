' Carries the outcome of a permission check, a flag plus a validation message, through
' IValidadePermissao to .NET and COM callers.
Imports Talledex.UAU.Seguranca.Interfaces

Namespace Seguranca
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ValidadePermissao
    Implements Permissao.IValidadePermissao

    Public Property TemPermissao As Boolean Implements Permissao.IValidadePermissao.TemPermissao

    Public Property MensValidacao As String Implements Permissao.IValidadePermissao.MensValidacao

End Class
End Namespace
