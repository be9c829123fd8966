' Flat record of nine _ent-suffixed fields. Numeric fields default to zero, while both Nullable(Of
' Date) fields stay Nothing when unset.
Namespace UAUApi.Models.Cotacao
Public Class Entrega
    Public Property empresa_ent As Int16
    Public Property numcot_ent As Integer
    ''' <summary>
    ''' Byte limits condpag_ent and tipocoment_ent to 0 through 255.
    ''' </summary>
    Public Property condpag_ent As Byte
    Public Property codforn_ent As Integer
    Public Property num_ent As Integer
    Public Property tipocoment_ent As Byte
    Public Property dataentrega_ent As Nullable(Of Date)
    Public Property usrcad_ent As String
    Public Property datacad_ent As Nullable(Of Date)
End Class
End Namespace
