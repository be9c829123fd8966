' Request filtering financial movement categories by a Byte status value.
Option Strict On
Option Explicit On

Namespace UAUApi.Models.Contabil
Public Class CategMovFinPorStatusRequest

    Public Property Status As Byte

End Class
End Namespace
