''' <summary>
''' Record of the supply intentions (IntencSuprimentos). Its callers only hold lists of it, so no
''' column is declared yet.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntencSuprimentosInfo
    Inherits Info

    Public Sub New()
        MyBase.New()
    End Sub
End Class
