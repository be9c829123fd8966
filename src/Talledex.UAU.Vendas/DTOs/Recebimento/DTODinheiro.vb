Namespace DTOs.Recebimento

    ''' <summary>
    ''' Class que manipula recebimentos em "Dinheiro"
    ''' </summary>
    ''' <remarks></remarks>
    <ComClass()> _
    Public Class DTODinheiro
        Implements IDisposable

#Region "Propriedades"

        Private _NumControle As String
        ''' <summary>
        ''' The control number is kept as text but exposed as Int32. A round trip keeps the value:
        ''' 42 is stored as "42" and read back as 42.
        ''' </summary>
        Public Property NumControle As Int32
            Get
                Return CInt(_NumControle)
            End Get
            Set(value As Int32)
                _NumControle = CStr(value)
            End Set
        End Property

        Property Valor As Double

        Private _QuemRecebeu As String
        ''' <summary>
        ''' Uppercased only on read. Reading before any assignment throws.
        ''' </summary>
        Public Property QuemRecebeu As String
            Get
                Return _QuemRecebeu.ToUpper
            End Get
            Set(value As String)
                _QuemRecebeu = value
            End Set
        End Property

        ''' <summary>
        ''' An unset date reads as Date.MinValue.
        ''' </summary>
        Property DataRecebeu As Date

#End Region

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region

    End Class
End Namespace
