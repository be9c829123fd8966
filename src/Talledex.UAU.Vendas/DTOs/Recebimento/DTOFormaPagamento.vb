' Groups the payment methods used in one receipt into five lists: cheques, goods, cash, electronic
' credits and cards. The constructor starts every list empty. Each Adicionar method appends one
' item to its own list, first building a new list if a caller has set that property to Nothing.
' The methods share no state beyond their own list, so they can be called in any order and mixed
' freely. Because the lists are public, callers can also edit them directly without the helpers.
Namespace DTOs.Recebimento

    ''' <summary>
    ''' Class para manipular formas de pagamento em recebimento
    ''' </summary>
    ''' <remarks></remarks>
    <ComClass()> _
    Public Class DTOFormaPagamento
        Implements IDisposable

        ''' <summary>
        ''' The list properties are public and settable, so any of them may be set to Nothing or
        ''' replaced; that is why every Adicionar method checks for Nothing before adding.
        ''' </summary>
        Property Cheques As List(Of DTOCheque)
        Property Bens As List(Of DTOBens)
        Property Dinheiro As List(Of DTODinheiro)
        Property CredEletro As List(Of DTOCreditoEletronico)
        Property Cartao As List(Of DTOCartao)

        Sub AdicionarCredEletro(CredEletro As DTOCreditoEletronico)
            Try
                ' Example: after CredEletro = Nothing, one call builds a fresh list, which ends
                ' with Count 1 holding only the argument; any earlier items are not restored.
                If IsNothing(Me.CredEletro) Then
                    Me.CredEletro = New List(Of DTOCreditoEletronico)
                End If
                Me.CredEletro.Add(CredEletro)
            Catch ex As Exception
                ' Throw with no operand rethrows the same exception with its stack trace kept, so
                ' this Try block does not change what callers see.
                Throw
            End Try
        End Sub

        Sub AdicionarDinheiro(Dinheiro As DTODinheiro)
            Try
                If IsNothing(Me.Dinheiro) Then
                    Me.Dinheiro = New List(Of DTODinheiro)
                End If
                Me.Dinheiro.Add(Dinheiro)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Sub AdicionarBem(Bem As DTOBens)
            Try
                If IsNothing(Me.Bens) Then
                    Me.Bens = New List(Of DTOBens)
                End If
                ' Nothing items and repeated items are appended as given, since List(Of T).Add
                ' does no checking.
                Me.Bens.Add(Bem)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Sub AdicionarCheque(Cheque As DTOCheque)
            Try
                If IsNothing(Me.Cheques) Then
                    Me.Cheques = New List(Of DTOCheque)
                End If
                Me.Cheques.Add(Cheque)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Sub AdicionarCartao(Cartao As DTOCartao)
            Try
                If IsNothing(Me.Cartao) Then
                    Me.Cartao = New List(Of DTOCartao)
                End If
                Me.Cartao.Add(Cartao)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Starting all five lists empty means a new instance returns an empty list rather than
        ''' Nothing, so callers can loop over or count any list at once.
        ''' </summary>
        Sub New()
            Cheques = New List(Of DTOCheque)
            Bens = New List(Of DTOBens)
            Dinheiro = New List(Of DTODinheiro)
            CredEletro = New List(Of DTOCreditoEletronico)
            Cartao = New List(Of DTOCartao)
        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            ' Nothing is released here; the flag is only set, and later calls just set it again.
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
