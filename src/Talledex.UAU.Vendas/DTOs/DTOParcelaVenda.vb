' Represents one installment of a sale with its key fields and due date. Equals and GetHashCode
' use the same six key fields, but CompareTo sorts by the ToString text, so ordering and equality
' follow different rules.
Namespace DTOs

<ComClass()>
Public Class DTOParcelaVenda
    Implements IComparable
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property NumeroDaVenda As Integer
    Public Property NumeroDaParcela As Integer
    Public Property NumeroDaParcelaGeral As Integer
    Public Property TipoDaParcela As String
    Public Property DataVencimento As String
    Public Property DataInicioPeriodoAluguel As Date

    Public Overrides Function GetHashCode() As Integer
        ' Joins the six key fields with | and hashes the text, so company 1, obra A, sale 10,
        ' installment 2, general 5 and type P give 1|A|10|2|5|P. The dates are left out, as they
        ' are in Equals.
        Return String.Concat(
            Me.Empresa.ToString, "|", Me.Obra, "|", Me.NumeroDaVenda.ToString, "|", Me.NumeroDaParcela.ToString, "|",
            Me.NumeroDaParcelaGeral.ToString, "|", Me.TipoDaParcela
        ).GetHashCode

    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Any other type, including Nothing, is unequal, and String.Equals treats two Nothing
        ' strings as equal.
        If TypeOf obj Is DTOParcelaVenda Then
            Dim parcela As DTOParcelaVenda = DirectCast(obj, DTOParcelaVenda)
            Return Me.Empresa.Equals(parcela.Empresa) AndAlso String.Equals(Me.Obra, parcela.Obra) AndAlso
                Me.NumeroDaVenda.Equals(parcela.NumeroDaVenda) AndAlso Me.NumeroDaParcela.Equals(parcela.NumeroDaParcela) AndAlso
                Me.NumeroDaParcelaGeral.Equals(parcela.NumeroDaParcelaGeral) AndAlso String.Equals(Me.TipoDaParcela, parcela.TipoDaParcela)
        End If
        Return False
    End Function

    Public Sub New()

    End Sub

    ''' <summary>
    ''' This constructor does not set DataInicioPeriodoAluguel, so it keeps the default Date.
    ''' </summary>
    Public Sub New(ByVal empresa As Integer,
                   ByVal obra As String,
                   ByVal numeroDaVenda As Integer,
                   ByVal numeroDaParcela As Integer,
                   ByVal numeroDaParcelaGeral As Integer,
                   ByVal tipoDaParcela As String,
                   ByVal dataVencimento As String)

        Me.Empresa = empresa
        Me.Obra = obra
        Me.NumeroDaVenda = numeroDaVenda
        Me.NumeroDaParcela = numeroDaParcela
        Me.NumeroDaParcelaGeral = numeroDaParcelaGeral
        Me.TipoDaParcela = tipoDaParcela
        Me.DataVencimento = dataVencimento

    End Sub

    Public Overrides Function ToString() As String
        Return "Nro Geral:" & Me.NumeroDaParcelaGeral & " Nro:" & Me.NumeroDaParcela & " Tipo:" & Me.TipoDaParcela & " Vencimento:" & Me.DataVencimento
    End Function

    'Fase 1 Sprint 7 UAU-6645
    Public Shadows Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' Orders by the ToString text, so general number 10 sorts before 9 because 1 comes before
        ' 9, and company, obra and sale are ignored. Changing ToString changes the order.
        Return Me.ToString.CompareTo(obj.ToString())
    End Function

End Class
End Namespace
