' Holds the details of one cheque taken as payment in a receipt. The two person-name properties
' come back upper-cased when read, and the class is exposed to COM and is disposable, though
' disposing only sets a flag.
Namespace DTOs.Recebimento

    <ComClass()> _
    Public Class DTOCheque
        Implements IDisposable

        Property Banco As Int32
        Property Agencia As String
        Property Conta As String
        Property NumCheque As String
        Property DataCadastro As Date
        Property Valor As Double
        Private _Titular As String
        Public Property Titular As String
            Get
                ' Both the getter and the setter upper-case, so a value assigned is stored already
                ' upper-cased. Assign a non-Nothing value before reading, because ToUpper is
                ' called on the stored string.
                Return _Titular.ToUpper
            End Get
            Set(value As String)
                _Titular = value.ToUpper
            End Set
        End Property
        Private _QuemRecebeu As String
        Public Property QuemRecebeu As String
            Get
                Return _QuemRecebeu.ToUpper
            End Get
            Set(value As String)
                ' The value is stored exactly as given and only upper-cased on read. Example:
                ' assigning "ana" stores "ana" and reading returns "ANA".
                _QuemRecebeu = value
            End Set
        End Property

        Property Predatado As Date
        Property ValorDescontoCedido As Double
        Property ValorAcrescimoCedido As Double
        Property NumeroControle As Int32
        Property TipoValorJurosPredatado As Int32

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            ' No resources are held, so disposing only marks the instance, and repeated calls
            ' change nothing else.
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
