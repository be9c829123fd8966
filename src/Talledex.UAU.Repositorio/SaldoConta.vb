''' <summary>
''' No own members; COM reaches the inherited ones through the dual interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class SaldoConta
    Inherits _SaldoConta

End Class
