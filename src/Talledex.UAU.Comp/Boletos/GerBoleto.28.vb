' Declares nested data types inside the partial GerBoleto class, and neither type has any logic.
' MensagemSacado is a COM-visible holder for three string values, each with a private backing
' field behind a plain property. ProcessamentoGrupoResultado is a private result record that pairs
' integer-keyed success and failure dictionaries with descriptive fields.
Namespace Boletos
Partial Public Class GerBoleto
    Implements IDisposable

    Partial Public Class MensagemEstrutura
    End Class

    ''' <summary>
    ''' ComClass exposes the class to COM, which needs the public parameterless constructor declared
    ''' below.
    ''' </summary>
    <ComClass()>
    Public Class MensagemSacado

        Private numeroOrdenacaoValue As String
        Private descricaoValorValue As String
        Private valorValue As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property NumeroOrdenacao As String
            Get
                Return numeroOrdenacaoValue
            End Get
            Set(value As String)
                numeroOrdenacaoValue = value
            End Set
        End Property

        Public Property DescricaoValor As String
            Get
                Return descricaoValorValue
            End Get
            Set(value As String)
                descricaoValorValue = value
            End Set
        End Property

        ''' <summary>
        ''' Valor is kept as text, and the setter does no parsing or validation.
        ''' </summary>
        Public Property Valor As String
            Get
                Return valorValue
            End Get
            Set(value As String)
                valorValue = value
            End Set
        End Property

    End Class

    Private Class ProcessamentoGrupoResultado

        ''' <summary>
        ''' Both dictionaries are created with each instance, so they start empty rather than
        ''' Nothing, and Add with a repeated key throws.
        ''' </summary>
        Public Property Sucesso As New Dictionary(Of Integer, String)
        Public Property Falha As New Dictionary(Of Integer, String)
        Public Property NomeCliente As String
        Public Property NumeroPadrao As Integer
        Public Property CaminhoCompleto As String
        Public Property NomeEmpresa As String
        Public Property NumeroVenda As Integer
        Public Property Obra As String

    End Class

End Class
End Namespace
