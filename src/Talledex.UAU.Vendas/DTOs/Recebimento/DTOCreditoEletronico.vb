Namespace DTOs.Recebimento
    ''' <summary>
    ''' Class para manipular dados do Credito eletronico
    ''' </summary>
    ''' <remarks></remarks>
    <ComClass()> _
    Public Class DTOCreditoEletronico
        Implements IDisposable

#Region "Propriedades"

        Private _NumContorle As Int32
        ''' <summary>
        ''' Backed by _NumContorle. That field is used only here, so renaming it touches just this
        ''' property.
        ''' </summary>
        Public Property NumControle As Int32
            Get
                Return _NumContorle
            End Get
            Set(value As Int32)
                _NumContorle = value
            End Set
        End Property

        Property Valor As Double

        Private _QuemRecebeu As String
        ''' <summary>
        ''' Stored as given and uppercased on read, so the stored text keeps the caller's casing,
        ''' and reading before any assignment throws.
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
        ''' Date is a value type, so an unset date reads as Date.MinValue (1/1/0001), never Nothing.
        ''' </summary>
        Property DataRecebimento As Date

        Property DataDeposito As Date

        Property DataConciliacao As Date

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
