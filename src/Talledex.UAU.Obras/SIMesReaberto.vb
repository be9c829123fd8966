''' <summary>
''' Groups a Repositorio.ItemProcSIInfo reference with a Byte status and an Integer code.
''' </summary>
Public Class SIMesReaberto

    Public Property InfoItemProcSI As Repositorio.ItemProcSIInfo
    Public Property StatusVolta As Byte
    Public Property CodMedicao As Integer

End Class
