' Plain data carriers for RevisaoPatrimonio records and their item lines, plus the request shapes
' that wrap them. No code here computes or validates anything. Each entity property only stores
' and returns a private backing field, and every constructor is empty, so a new object keeps the
' type defaults (0, Nothing, False, Date.MinValue) until a caller assigns values. Both entity
' classes carry the NumPat/numpat and CodRevGer/codrevger values as Int32.
' GravarItensRevisaoPatrimonioRequest repeats that pair beside its item list, so whoever consumes
' it decides which copy applies. Query requests select their mode through enum-typed properties.
Imports UAUApi.Models.RevisaoPatrimonio.Enums
Namespace UAUApi.Models.RevisaoPatrimonio
    ''' <summary>
    ''' Item line model. Its fields are declared with Dim at class level, which makes them Private
    ''' in VB, so the properties are the only way in, and they accept any value of the declared
    ''' type.
    ''' </summary>
    Public Class ItensRevisaoPatrimonio

#Region "Declarações"

        Dim _NumPat_ItensRevPat As Int32
        Dim _CodRevGer_ItensRevPat As Int32
        ''' <summary>
        ''' CodIns and CodUn are Strings that stay Nothing when never assigned, so code reading them
        ''' must allow for Nothing.
        ''' </summary>
        Dim _CodIns_ItensRevPat As String
        ''' <summary>
        ''' Quantidade is Int32 here, so fractional amounts cannot be stored; the RevisaoProgramada
        ''' item model holds its quantity as Double? instead.
        ''' </summary>
        Dim _Quantidade_ItensRevPat As Int32
        Dim _CodUn_ItensRevPat As String
        ''' <summary>
        ''' Tarefa is a Byte, limited to 0–255; converting a larger Integer such as 300 into it
        ''' raises an OverflowException.
        ''' </summary>
        Dim _Tarefa_ItensRevPat As Byte
        Dim _CodSubGrPat_ItensRevPat As Int32
        ''' <summary>
        ''' A non-nullable Date: if it is never set, it reads as Date.MinValue rather than Nothing,
        ''' so "not set" cannot be detected by a null check.
        ''' </summary>
        Dim _DataAlt_ItensRevPat As Date
        Dim _UsrAlt_ItensRevPat As String
        ''' <summary>
        ''' Nothing here assigns or increments NumSeq; it stays 0 unless the caller sets it.
        ''' </summary>
        Dim _NumSeq_ItensRevPat As Int32

#End Region

#Region "Construtores"

        ''' <summary>
        ''' Empty, so every field starts at its type default.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Métodos Set & Get"

        ''' <summary>
        ''' Every property in this class follows the same pattern. Set stores the value unchanged
        ''' and Get returns it, with no trimming or range checks, so any rule on these values has to
        ''' be kept by callers.
        ''' </summary>
        Public Property NumPat_ItensRevPat As Int32
            Set(value As Int32)
                _NumPat_ItensRevPat = value
            End Set
            Get
                Return _NumPat_ItensRevPat
            End Get
        End Property

        Public Property CodRevGer_ItensRevPat As Int32
            Set(value As Int32)
                _CodRevGer_ItensRevPat = value
            End Set
            Get
                Return _CodRevGer_ItensRevPat
            End Get
        End Property

        Public Property CodIns_ItensRevPat As String
            Set(value As String)
                _CodIns_ItensRevPat = value
            End Set
            Get
                Return _CodIns_ItensRevPat
            End Get
        End Property

        Public Property Quantidade_ItensRevPat As Int32
            Set(value As Int32)
                _Quantidade_ItensRevPat = value
            End Set
            Get
                Return _Quantidade_ItensRevPat
            End Get
        End Property

        Public Property CodUn_ItensRevPat As String
            Set(value As String)
                _CodUn_ItensRevPat = value
            End Set
            Get
                Return _CodUn_ItensRevPat
            End Get
        End Property

        Public Property Tarefa_ItensRevPat As Byte
            Set(value As Byte)
                _Tarefa_ItensRevPat = value
            End Set
            Get
                Return _Tarefa_ItensRevPat
            End Get
        End Property

        Public Property CodSubGrPat_ItensRevPat As Int32
            Set(value As Int32)
                _CodSubGrPat_ItensRevPat = value
            End Set
            Get
                Return _CodSubGrPat_ItensRevPat
            End Get
        End Property

        Public Property DataAlt_ItensRevPat As Date
            Set(value As Date)
                _DataAlt_ItensRevPat = value
            End Set
            Get
                Return _DataAlt_ItensRevPat
            End Get
        End Property

        Public Property UsrAlt_ItensRevPat As String
            Set(value As String)
                _UsrAlt_ItensRevPat = value
            End Set
            Get
                Return _UsrAlt_ItensRevPat
            End Get
        End Property

        Public Property NumSeq_ItensRevPat As Int32
            Set(value As Int32)
                _NumSeq_ItensRevPat = value
            End Set
            Get
                Return _NumSeq_ItensRevPat
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Header model, with lower-case property names. It has the same private-field-plus-property
    ''' shape as the item class.
    ''' </summary>
    Public Class RevisaoPatrimonio

#Region "Declarações"

        Dim _numpat_revpat As Int32
        Dim _codrevger_revpat As Int32
        ''' <summary>
        ''' frequtilizacao and antutilizacao are non-nullable Doubles, so 0 means both "unset" and
        ''' "zero". freqdia and antdia below are Int32?, where Nothing marks an absent value.
        ''' </summary>
        Dim _frequtilizacao_revpat As Double
        Dim _antutilizacao_revpat As Double
        ''' <summary>
        ''' Arithmetic on Int32? is lifted: if freqdia is Nothing, freqdia + 5 yields Nothing, not
        ''' 5.
        ''' </summary>
        Dim _freqdia_revpat As Int32?
        Dim _antdia_revpat As Int32?
        Dim _instrucao_revpat As String
        ''' <summary>
        ''' Boolean, so an object that was never assigned reads as False.
        ''' </summary>
        Dim _status_revpat As Boolean
        Dim _hodoinicial_revpat As Double
        Dim _datainicial_revpat As Date
        ''' <summary>
        ''' anexos is a Byte, so it holds 0–255 only.
        ''' </summary>
        Dim _anexos_revpat As Byte
        Dim _dataalt_revpat As Date
        ''' <summary>
        ''' Stays Nothing unless assigned, like every String field here.
        ''' </summary>
        Dim _usralt_revpat As String

#End Region

#Region "Construtores"

        Public Sub New()

        End Sub

#End Region

#Region "Métodos Set & Get"

        Public Property numpat_revpat As Int32
            Set(value As Int32)
                _numpat_revpat = value
            End Set
            Get
                Return _numpat_revpat
            End Get
        End Property

        Public Property codrevger_revpat As Int32
            Set(value As Int32)
                _codrevger_revpat = value
            End Set
            Get
                Return _codrevger_revpat
            End Get
        End Property

        Public Property frequtilizacao_revpat As Double
            Set(value As Double)
                _frequtilizacao_revpat = value
            End Set
            Get
                Return _frequtilizacao_revpat
            End Get
        End Property

        Public Property antutilizacao_revpat As Double
            Set(value As Double)
                _antutilizacao_revpat = value
            End Set
            Get
                Return _antutilizacao_revpat
            End Get
        End Property

        Public Property freqdia_revpat As Int32?
            Set(value As Int32?)
                _freqdia_revpat = value
            End Set
            Get
                Return _freqdia_revpat
            End Get
        End Property

        Public Property antdia_revpat As Int32?
            Set(value As Int32?)
                _antdia_revpat = value
            End Set
            Get
                Return _antdia_revpat
            End Get
        End Property

        Public Property instrucao_revpat As String
            Set(value As String)
                _instrucao_revpat = value
            End Set
            Get
                Return _instrucao_revpat
            End Get
        End Property

        Public Property status_revpat As Boolean
            Set(value As Boolean)
                _status_revpat = value
            End Set
            Get
                Return _status_revpat
            End Get
        End Property

        Public Property hodoinicial_revpat As Double
            Set(value As Double)
                _hodoinicial_revpat = value
            End Set
            Get
                Return _hodoinicial_revpat
            End Get
        End Property

        Public Property datainicial_revpat As Date
            Set(value As Date)
                _datainicial_revpat = value
            End Set
            Get
                Return _datainicial_revpat
            End Get
        End Property

        Public Property anexos_revpat As Byte
            Set(value As Byte)
                _anexos_revpat = value
            End Set
            Get
                Return _anexos_revpat
            End Get
        End Property

        Public Property dataalt_revpat As Date
            Set(value As Date)
                _dataalt_revpat = value
            End Set
            Get
                Return _dataalt_revpat
            End Get
        End Property

        Public Property usralt_revpat As String
            Set(value As String)
                _usralt_revpat = value
            End Set
            Get
                Return _usralt_revpat
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Query request. valor_param1 and valor_param2 are raw strings; nothing here parses them or
    ''' ties their meaning to consultar_por, and either may be Nothing.
    ''' </summary>
    Public Class ConsultarDadosRevisaoPatrimonioRequest
        Public Sub New()

        End Sub

        Public Property consultar_por As ConsultarPor

        Public Property valor_param1 As String

        Public Property valor_param2 As String

    End Class

    ''' <summary>
    ''' Save request. dados_revisao is a reference that stays Nothing unless set, and mensagem is a
    ''' free string with no format enforced here.
    ''' </summary>
    Public Class GravarDadosRevisaoPatrimonioRequest
        Public Sub New()

        End Sub

        Public Property tipo_operacao As EnumPermissaoUAU
        Public Property dados_revisao As RevisaoPatrimonio
        Public Property mensagem As String

    End Class

    ''' <summary>
    ''' Both values are Int32, so one missing from the input stays 0 and cannot be told apart from
    ''' an explicit 0.
    ''' </summary>
    Public Class ExcluirDadosRevisaoPatrimonioRequest
        Public Sub New()

        End Sub

        Public Property numero_patrimonio As Int32

        Public Property codigo_revisao As Int32

    End Class

    ''' <summary>
    ''' The auto-property has no initializer, so itens_revisao is Nothing, not an empty list, until
    ''' assigned; code that loops over it must check for that. Each item also carries its own
    ''' NumPat/CodRevGer, and nothing in this class copies codigo_revisao or numero_patrimonio into
    ''' them.
    ''' </summary>
    Public Class GravarItensRevisaoPatrimonioRequest

        Public Sub New()

        End Sub

        Public Property itens_revisao As List(Of ItensRevisaoPatrimonio)
        Public Property codigo_revisao As Int32
        Public Property numero_patrimonio As Int32

    End Class

    ''' <summary>
    ''' Same four properties as ConsultarItensRevisaoRequest below, minus the existe_revisao flag.
    ''' </summary>
    Public Class ConsultarItensRevisaoPatrimonioRequest
        Public Sub New()

        End Sub

        Public Property tipo_consulta As ConsultarItensRevisaoPor
        Public Property numero_patrimonio As Int32
        Public Property codigo_revisao As Int32
        Public Property codigo_item As Int32

    End Class

    ''' <summary>
    ''' A class with this same name also exists in the RevisaoProgramada namespace with a different
    ''' shape. A file that imports both namespaces must qualify the name, or the reference is
    ''' ambiguous and will not compile.
    ''' </summary>
    Public Class ConsultarItensRevisaoRequest
        Public Sub New()

        End Sub

        Public Property tipo_consulta As ConsultarItensRevisaoPor
        Public Property numero_patrimonio As Int32
        Public Property codigo_revisao As Int32
        Public Property codigo_item As Int32
        ''' <summary>
        ''' Boolean flag that defaults to False when not supplied.
        ''' </summary>
        Public Property existe_revisao As Boolean

    End Class

End Namespace
