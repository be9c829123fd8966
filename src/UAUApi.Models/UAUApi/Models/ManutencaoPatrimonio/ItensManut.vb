' A flat row of twenty-three auto-properties with no behavior. Most value fields are Nullable and
' can be absent, but the three leading Integers and cotar_itensmnt are not.
Namespace UAUApi.Models.ManutencaoPatrimonio
Public Class ItensManut

    ''' <summary>
    ''' These three Integers are not Nullable, so an unset one reads 0 rather than Nothing.
    ''' </summary>
    Public Property num_itensmnt As Integer
    Public Property nummnt_itensmnt As Integer
    Public Property numpat_itensmnt As Integer
    Public Property codins_itensmnt As String
    ''' <summary>
    ''' In VB, arithmetic on Nullable(Of Double) gives Nothing when either side is Nothing, so
    ''' quantity times unit price is Nothing if either is unset.
    ''' </summary>
    Public Property qtde_itensmnt As Nullable(Of Double)
    Public Property precounit_itensmnt As Nullable(Of Double)
    Public Property usralt_itensmnt As String
    Public Property dataalt_itensmnt As Nullable(Of DateTime)
    Public Property tipo_itensmnt As Nullable(Of Byte)
    Public Property obs_itensmnt As String
    Public Property anexos_itensmnt As Nullable(Of Byte)
    Public Property porcserv_itensmnt As Nullable(Of Double)
    Public Property numprocpag_itensmnt As Nullable(Of Integer)
    Public Property empresa_itensmnt As Nullable(Of Short)
    Public Property obra_itensmnt As String
    Public Property insumo_itensmnt As String
    Public Property numpedido_itensmnt As Nullable(Of Integer)
    Public Property itemped_itensmnt As Nullable(Of Short)
    ''' <summary>
    ''' Unlike its neighbors, this Boolean defaults to False when unset, so False and absent look
    ''' the same.
    ''' </summary>
    Public Property cotar_itensmnt As Boolean
    Public Property codun_itensmnt As String
    Public Property codrevger_itensmnt As Nullable(Of Integer)
    Public Property numpatrevprog_itensmnt As Nullable(Of Integer)
    Public Property numrevprog_itensmnt As Nullable(Of Integer)

End Class
End Namespace
