' Carries one index-and-interest setting for COM and .NET callers: company, obra code, index code,
' three start/end date pairs (sale, index, anniversary), a period type, a term in months, and an
' interest type, flag and start/end percentages. Each property reads or writes its own private
' field as given. Nothing checks that a start date precedes its end or that a percentage lies in
' any range. Dispose only sets a flag that no property consults, so the object behaves the same
' before and after disposal and needs no particular call order.
Namespace ManutencaoAutoVenda

    ''' <summary>
    ''' ComClass exposes the public members to COM, which needs a public parameterless constructor;
    ''' here that is the implicit one, so the field initializers below run for COM-created instances
    ''' too.
    ''' </summary>
    <ComClass()>
    Public Class IndiceReajustePlanoIndexadorManutencao
        Implements IDisposable

        ''' <summary>
        ''' The first Dispose call sets this to True, so later calls skip the body.
        ''' </summary>
        Private disposedValue As Boolean

#Region "ATRIBUTOS COM CONTROLE DISPOSABLE"

#End Region

#Region "ATRIBUTOS GERAIS"

        Private _Empresa As Short
        Private _CodObra As String
        Private _Indice As String
        Private _DataInicioVenda As DateTime
        Private _DataFimVenda As DateTime
        Private _TipoPeriodoIndice As Short
        Private _DataInicioIndice As DateTime
        Private _DataFimIndice As DateTime
        Private _PrazoMeses As Short
        Private _DataInicioAniversario As DateTime
        Private _DataFimAniversario As DateTime
        ''' <summary>
        ''' Starts at -1 instead of the Short default 0, so TipoJurosParcela reads -1 until a caller
        ''' sets it. The other numeric fields start at 0 and the DateTime fields at
        ''' DateTime.MinValue.
        ''' </summary>
        Private _TipoJurosParcela As Short = -1
        Private _TemJurosParcela As Boolean
        Private _PorcentagemInicioJuros As Double
        Private _PorcentagemFimJuros As Double

#End Region

#Region "MÉTODOS IDispose"

        ''' <summary>
        ''' Runs its body at most once. The disposing branch is empty because the class holds no
        ''' disposable members. With no finalizer declared, only the public Dispose reaches this,
        ''' always passing True.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                End If

                disposedValue = True
            End If
        End Sub

        ''' <summary>
        ''' Properties keep reading and writing normally after this call, because none of them
        ''' checks disposedValue.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region

#Region "PROPRIEDADES"

        Public Property Empresa As Short
            Get
                Return _Empresa
            End Get
            Set(ByVal Value As Short)
                _Empresa = Value
            End Set
        End Property

        Public Property CodObra As String
            Get
                Return _CodObra
            End Get
            Set(ByVal Value As String)
                _CodObra = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. It is Nothing until set, since _Indice has no initializer.
        ''' </summary>
        Public Property Indice As String
            Get
                Return _Indice
            End Get
            Set(ByVal Value As String)
                _Indice = Value
            End Set
        End Property

        ''' <summary>
        ''' None of the date setters compares a start with its end, so DataInicioVenda may be later
        ''' than DataFimVenda.
        ''' </summary>
        Public Property DataInicioVenda As DateTime
            Get
                Return _DataInicioVenda
            End Get
            Set(ByVal Value As DateTime)
                _DataInicioVenda = Value
            End Set
        End Property

        Public Property DataFimVenda As DateTime
            Get
                Return _DataFimVenda
            End Get
            Set(ByVal Value As DateTime)
                _DataFimVenda = Value
            End Set
        End Property

        Public Property TipoPeriodoIndice As Short
            Get
                Return _TipoPeriodoIndice
            End Get
            Set(ByVal Value As Short)
                _TipoPeriodoIndice = Value
            End Set
        End Property

        Public Property DataInicioIndice As DateTime
            Get
                Return _DataInicioIndice
            End Get
            Set(ByVal Value As DateTime)
                _DataInicioIndice = Value
            End Set
        End Property

        Public Property DataFimIndice As DateTime
            Get
                Return _DataFimIndice
            End Get
            Set(ByVal Value As DateTime)
                _DataFimIndice = Value
            End Set
        End Property

        ''' <summary>
        ''' Being a Short, it holds at most 32767. Assigning a larger Integer raises an overflow at
        ''' the conversion, before the setter runs.
        ''' </summary>
        Public Property PrazoMeses As Short
            Get
                Return _PrazoMeses
            End Get
            Set(ByVal Value As Short)
                _PrazoMeses = Value
            End Set
        End Property

        Public Property DataInicioAniversario As DateTime
            Get
                Return _DataInicioAniversario
            End Get
            Set(ByVal Value As DateTime)
                _DataInicioAniversario = Value
            End Set
        End Property

        Public Property DataFimAniversario As DateTime
            Get
                Return _DataFimAniversario
            End Get
            Set(ByVal Value As DateTime)
                _DataFimAniversario = Value
            End Set
        End Property

        Public Property TipoJurosParcela As Short
            Get
                Return _TipoJurosParcela
            End Get
            Set(ByVal Value As Short)
                _TipoJurosParcela = Value
            End Set
        End Property

        ''' <summary>
        ''' Independent of the two percentages: setting this to False does not clear
        ''' PorcentagemInicioJuros or PorcentagemFimJuros.
        ''' </summary>
        Public Property TemJurosParcela As Boolean
            Get
                Return _TemJurosParcela
            End Get
            Set(ByVal Value As Boolean)
                _TemJurosParcela = Value
            End Set
        End Property

        Public Property PorcentagemInicioJuros As Double
            Get
                Return _PorcentagemInicioJuros
            End Get
            Set(ByVal Value As Double)
                _PorcentagemInicioJuros = Value
            End Set
        End Property

        ''' <summary>
        ''' Plain Double with no scale enforced, so the reading code decides whether 5 or 0.05
        ''' stands for five percent.
        ''' </summary>
        Public Property PorcentagemFimJuros As Double
            Get
                Return _PorcentagemFimJuros
            End Get
            Set(ByVal Value As Double)
                _PorcentagemFimJuros = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
