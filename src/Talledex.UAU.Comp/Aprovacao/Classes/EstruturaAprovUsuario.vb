' Describes one user's place in an approval structure: company and company/site codes, the step
' sequence, the approving department and role codes, a value band with start and end limits, and
' the structure and band numbers. The constructor zeroes or blanks every field except the
' company/site code. The Friend properties then let code in this assembly read and write those
' fields directly. The band limits are Decimal to callers but Double inside.
Namespace Aprovacao.Classes
    ''' <summary>
    ''' The class has no access modifier, so it is Friend and visible only inside this assembly.
    ''' </summary>
    Class EstruturaAprovUsuario
#Region "  Construtores  "

        ''' <summary>
        ''' Construtor da classe
        ''' </summary>
        Sub New()

            ' These assignments replace the type defaults, so a freshly built object returns empty
            ' strings, not Nothing, for the department and role codes.
            codigoEmpresaValue = 0
            sequenciaAprovacaoValue = 0
            codDepAprovacaoValue = ""
            codCargoAprovacaoValue = ""
            faixaValorInicial = 0
            faixaValorFinal = 0
            NumEstruturaAprov = 0
            NumFaixaAprovacao = 0

        End Sub

#End Region

#Region " Atributos "

        Private codigoEmpresaValue As Short
        ''' <summary>
        ''' Not set in the constructor, so CodigoEmpresaObra returns Nothing until it is assigned.
        ''' </summary>
        Private codigoEmpresaObraValue As String
        Private sequenciaAprovacaoValue As Short
        Private codDepAprovacaoValue As String
        Private codCargoAprovacaoValue As String
        ''' <summary>
        ''' The band limits are stored as Double even though their properties expose Decimal.
        ''' </summary>
        Private faixaValorInicial As Double
        Private faixaValorFinal As Double

#End Region

#Region " Propriedades "

        ''' <summary>
        ''' Código da Empresa
        ''' </summary>
        Friend Property CodigoEmpresa() As Short
            Set(ByVal value As Short)
                codigoEmpresaValue = value
            End Set
            Get
                Return Me.codigoEmpresaValue
            End Get
        End Property

        ''' <summary>
        ''' Código da Obra
        ''' </summary>
        Friend Property CodigoEmpresaObra() As String
            Set(ByVal value As String)
                codigoEmpresaObraValue = value
            End Set
            Get
                Return codigoEmpresaObraValue
            End Get
        End Property

        ''' <summary>
        ''' Sequencia de Aprovação
        ''' </summary>
        Friend Property SequenciaAprovacao() As Short
            Set(ByVal value As Short)
                sequenciaAprovacaoValue = value
            End Set
            Get
                Return sequenciaAprovacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Código do departamento de aprovação
        ''' </summary>
        Friend Property CodDepAprovacao() As String
            Set(ByVal value As String)
                codDepAprovacaoValue = value
            End Set
            Get
                Return codDepAprovacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Código do cargo de aprovação
        ''' </summary>
        Friend Property CodCargoAprovacao() As String
            Set(ByVal value As String)
                codCargoAprovacaoValue = value
            End Set
            Get
                Return codCargoAprovacaoValue
            End Get
        End Property

        ''' <summary>
        ''' Valor inicial da faixa de aprovação
        ''' </summary>
        Friend Property ValorInicialFaixaAprov() As Decimal
            Set(ByVal value As Decimal)
                faixaValorInicial = Convert.ToDouble(value)
            End Set
            Get
                ' CDec of a Double rounds to 15 significant digits, so a Decimal assigned with
                ' more digits than that reads back rounded, while 1234.56 reads back as 1234.56.
                Return CDec(faixaValorInicial)
            End Get
        End Property

        ''' <summary>
        ''' Valor final da faixa de aprovação
        ''' </summary>
        Friend Property ValorFinalFaixaAprov() As Decimal
            Set(ByVal value As Decimal)
                faixaValorFinal = Convert.ToDouble(value)
            End Set
            Get
                Return CDec(faixaValorFinal)
            End Get
        End Property
        ''' <summary>
        ''' Declared with Dim at class level, which makes these fields Private; the constructor sets
        ''' both to zero.
        ''' </summary>
        Dim NumEstruturaAprov As Integer
        Dim NumFaixaAprovacao As Integer
        Friend Property NumeroEstruturaAprov As Integer
            Get
                Return NumEstruturaAprov
            End Get
            Set(value As Integer)
                NumEstruturaAprov = value
            End Set
        End Property
        Friend Property NumeroFaixaAprov As Integer
            Get
                Return NumFaixaAprovacao
            End Get
            Set(value As Integer)
                NumFaixaAprovacao = value
            End Set
        End Property
#End Region

    End Class
End Namespace
