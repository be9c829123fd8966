' Describes one band of an early-payment discount schedule: a date range, a period count and a
' coefficient built by compounding the band's discount rate. The three constructors set the
' coefficient in three ways. One starts at 1 and compounds over the whole period. One carries on
' from a coefficient already reached at a cut-off period. One fixes it at 1 for a band without
' discount. The constructor choice therefore decides whether a band starts fresh or compounds on
' from where an earlier band stopped.
Namespace DescontoAntecipado
    Public Class CoeficientePorFaixa

        Private _dataInicial As Date
        Private _dataFinal As Date
        Private _periodo As Integer
        Private _desconto As Decimal
        ''' <summary>
        ''' tipoDesconto, porcentagem, periodoInicio and periodoFim are never set by any
        ''' constructor, so they keep their defaults until a caller assigns them.
        ''' </summary>
        Private _tipoDesconto As Byte
        ''' <summary>
        ''' Compound factor for the band; 1 means no discount.
        ''' </summary>
        Private _coeficiente As Decimal
        Private _porcentagem As Decimal
        Private _periodoInicio As Integer
        Private _periodoFim As Integer

        Sub New(ByVal desconto As Double, ByVal dataInicial As Date, ByVal dataFinal As Date, ByVal periodo As Integer)

            Me.desconto = desconto
            Me.dataInicial = dataInicial
            Me.dataFinal = dataFinal
            Me.periodo = periodo
            ' Compounds the percentage rate over every period starting from 1; desconto 1 and
            ' periodo 3 give 1.01^3 = 1.030301. The Double argument and the Double power result
            ' are converted to Decimal on assignment.
            Me.coeficiente = 1 * (1 + desconto / 100) ^ periodo

        End Sub

        Sub New(ByVal desconto As Double, ByVal dataInicial As Date, ByVal dataFinal As Date, ByVal periodo As Integer, ByVal periodoCorte As Integer, ByVal coeficienteCorte As Decimal)

            Me.desconto = desconto
            Me.dataInicial = dataInicial
            Me.dataFinal = dataFinal
            Me.periodo = periodo
            ' Compounds only the periods after the cut-off, on top of coeficienteCorte;
            ' coeficienteCorte 1.030301, desconto 2, periodo 5 and periodoCorte 3 give 1.030301 ×
            ' 1.02^2 ≈ 1.071925. A periodo below periodoCorte makes the exponent negative and
            ' shrinks the coefficient.
            Me.coeficiente = coeficienteCorte * (1 + desconto / 100) ^ (periodo - periodoCorte)

        End Sub

        ' Utilizado no período [ Inicial ] a [ CorteInicial - Antes ]
        ' Ou seja, sem desconto
        Sub New(ByVal dataInicial As Date, ByVal dataFinal As Date, ByVal periodo As Integer)

            Me.desconto = 0
            Me.dataInicial = dataInicial
            Me.dataFinal = dataFinal
            Me.periodo = periodo
            coeficiente = 1

        End Sub

        Public Property dataInicial As Date
            Get
                Return Me._dataInicial
            End Get
            Set(value As Date)
                Me._dataInicial = value
            End Set
        End Property

        Public Property dataFinal As Date
            Get
                Return Me._dataFinal
            End Get
            Set(value As Date)
                Me._dataFinal = value
            End Set
        End Property

        Public Property periodo As Integer
            Get
                Return Me._periodo
            End Get
            Set(value As Integer)
                Me._periodo = value
            End Set
        End Property

        Public Property desconto As Decimal
            Get
                Return Me._desconto
            End Get
            Set(value As Decimal)
                Me._desconto = value
            End Set
        End Property

        Public Property tipoDesconto As Byte
            Get
                Return Me._tipoDesconto
            End Get
            Set(value As Byte)
                Me._tipoDesconto = value
            End Set
        End Property

        Public Property coeficiente As Decimal
            Get
                Return Me._coeficiente
            End Get
            Set(value As Decimal)
                Me._coeficiente = value
            End Set
        End Property

        Public Property porcentagem As Decimal
            Get
                Return Me._porcentagem
            End Get
            Set(value As Decimal)
                Me._porcentagem = value
            End Set
        End Property

        Public Property periodoInicio As Integer
            Get
                Return Me._periodoInicio
            End Get
            Set(value As Integer)
                Me._periodoInicio = value
            End Set
        End Property

        Public Property periodoFim As Integer
            Get
                Return Me._periodoFim
            End Get
            Set(value As Integer)
                Me._periodoFim = value
            End Set
        End Property

    End Class

End Namespace
