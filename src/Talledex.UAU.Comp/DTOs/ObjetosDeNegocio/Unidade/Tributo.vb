' Describes a tax bill tied to a unit: its type, holder, paying company, bank and account,
' installment count, first due date and amount, along with a list of inconsistency messages.
' Dispose empties that list once; the object holds no other resources to release.
Namespace DTOs.ObjetosDeNegocio.Unidade

    Public Class Tributo
        Implements IDisposable

        Private disposed As Boolean = False
        Private _inconsistencias As New List(Of String)

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Clearing happens only when disposing is True; repeated calls are ignored because
        ''' disposed is set in that same branch.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposed Then
                If (disposing) Then
                    If _inconsistencias IsNot Nothing Then _inconsistencias.Clear()
                    disposed = True
                End If
            End If
        End Sub

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Hands out the live list, so messages that callers add are the ones Dispose later clears.
        ''' </summary>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        Public Property NumeroPersonalizacao As Integer

        ''' <summary>
        ''' Tipo, Responsavel and Pagador are Byte, so each code must fit 0 to 255.
        ''' </summary>
        Public Property Tipo As Byte

        Public Property Descricao As String

        Public Property Inscricao As String

        Public Property CodigoTitular As Integer

        ''' <summary>
        ''' Código da empresa que faz o pagamento do boleto
        ''' </summary>
        Public Property EmpresaPagamento As Short

        Public Property BancoPagamento As Short

        ''' <summary>
        ''' CONT_COR_PAGTO_TITUL : hifenizada sem o dígito verificador!
        ''' </summary>
        Public Property ContaPagamento As String

        Public Property ApresentarComprovante As Boolean

        Public Property EmpreendedorResponPag As Boolean

        ''' <summary>
        ''' The exercise year is kept as a full Date.
        ''' </summary>
        Public Property AnoExercicio As Date

        Public Property Responsavel As Byte

        ''' <summary>
        ''' Total de parcelas para titulos a pagar (tributos)
        ''' </summary>
        Public Property TotalParcelas As Integer

        ''' <summary>
        ''' Vencimento da primeira parcela
        ''' </summary>
        Public Property Vencimento As Date

        Public Property Valor As Decimal

        Public Property GerarProcesso As Boolean

        Public Property Pagador As Byte

        Public Property Situacao As Integer
    End Class

End Namespace
