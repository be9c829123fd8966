''' <summary>
''' Holds a currency entry as two strings, a CNAB code and a quantity, behind the IMoeda contract,
''' and exposes them to COM. Quantidade is kept as text rather than a number, so any formatting or
''' parsing is left to the caller.
''' </summary>
<ComClass()>
Public Class Moeda
    Implements BoletoRegistroOnLine.Registros.Interface.IMoeda

    Private _CodigoCnab As String
    Private _Quantidade As String

    Public Property CodigoCnab As String Implements BoletoRegistroOnLine.Registros.Interface.IMoeda.CodigoCnab
        Get
            Return _CodigoCnab
        End Get
        Set(value As String)
            _CodigoCnab = value
        End Set
    End Property

    Public Property Quantidade As String Implements BoletoRegistroOnLine.Registros.Interface.IMoeda.Quantidade
        Get
            Return _Quantidade
        End Get
        Set(value As String)
            _Quantidade = value
        End Set
    End Property

    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IMoeda.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
