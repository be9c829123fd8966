' Holds sale-assistant values (activity code, contract and revenue types, area, frontage, depth,
' location code, rent percentage and an FPP base value) as plain properties with no validation;
' ComClass exposes them to COM clients.
Namespace DTOs
<ComClass()> _
Public Class DTOAssistenteVendaShopping
    Implements IDisposable

    Public Property CodigoAtividade As String
    Public Property TipoDeContrato As Int16

    Public Property BaseAluguelPercentual As Int16
    Public Property Area As Double
    Public Property Frente As Double
    Public Property Profundidade As Double
    Public Property CodigoLocalizacao As Integer
    Public Property PercentualAluguel As Double
    Public Property TipoDeReceita As Int16
    Public Property ValorBaseFPP As Double

#Region "IDisposable Support"

    Private disposedValue As Boolean

    ''' <summary>
    ''' Calling Dispose repeatedly is harmless, because each call only sets disposedValue to True.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region
End Class
End Namespace
