' Plain property bag of eighteen fields, all suffixed _cfc, with no logic. Non-nullable numeric
' fields default to zero, so an unset value cannot be told apart from a real zero. The Nullable
' ones stay Nothing until assigned.
Namespace UAUApi.Models.Cotacao
Public Class ComentFornCot

    Public Property empresa_cfc As Int16
    Public Property numcot_cfc As Integer
    Public Property codforn_cfc As Integer
    ''' <summary>
    ''' Byte properties accept only 0 to 255, so converting a larger number into one throws an
    ''' OverflowException.
    ''' </summary>
    Public Property numcondpgto_cfc As Byte
    Public Property tipocoment_cfc As Byte
    Public Property dtvencini_cfc As Nullable(Of Date)
    Public Property efetpgtoparc_cfc As Byte
    Public Property qtdeparc_cfc As Nullable(Of Int16)
    Public Property intevparc_cfc As Nullable(Of Int16)
    Public Property obspgto_cfc As String
    Public Property obsentrega_cfc As String
    Public Property tipopgto_cfc As Nullable(Of Byte)
    Public Property temfrete_cfc As Byte
    Public Property diainivenc_cfc As Nullable(Of Integer)
    Public Property qtdeent_cfc As Nullable(Of Byte)
    Public Property intervent_cfc As Nullable(Of Int16)
    Public Property tipocarencia_cfc As Byte
    Public Property qtdediasentr_cfc As Nullable(Of Int16)

End Class
End Namespace
