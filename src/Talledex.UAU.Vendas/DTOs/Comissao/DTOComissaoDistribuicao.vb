' Holds one commission distribution entry as a mutable property bag that COM clients can use. Each
' public property reads and writes its own private field, with no validation, conversion or check
' across fields, so any consistency between values is up to the code that fills the object. The
' _cob values, the description and level, the calculated amount, the payment defaults, and the
' acrescimo and desconto groups are stored independently of one another. Dispose releases nothing
' and only records that it was called.
Namespace DTOs.Comissao
''' <summary>
''' ComClass makes the compiler expose the public properties and Dispose to COM clients; COM
''' creation relies on the implicit public parameterless constructor, so adding only constructors
''' that take parameters would stop COM clients from creating the class.
''' </summary>
<ComClass()>
Public Class DTOComissaoDistribuicao
    Implements IDisposable

#Region " Declacão de Variaveis "
    ''' <summary>
    ''' Until assigned, each field keeps its type default: 0 for numbers, False for Boolean, Nothing
    ''' for String and the default Date value for Date. An unset value therefore looks the same as a
    ''' real zero.
    ''' </summary>
    Private _CodHrq_cob As Integer
    Private _CodCargo_cob As String
    Private _NumCom_cob As Integer
    Private _CodPrimeiroIntegrante_cob As Integer
    ''' <summary>
    ''' Tipo_cob, GerarProcesso_cob, PgtoDireto_cob and RegraLiberacao_cob are Byte, so only values
    ''' from 0 to 255 can be stored in them.
    ''' </summary>
    Private _Tipo_cob As Byte
    Private _GerarProcesso_cob As Byte
    Private _PgtoDireto_cob As Byte
    ''' <summary>
    ''' Unlike the Byte fields around it, GerarComissao_cob is a true Boolean.
    ''' </summary>
    Private _GerarComissao_cob As Boolean
    Private _RegraLiberacao_cob As Byte
    Private _Valor_cob As Double
    Private _Descr_cad As String
    Private _NumNivel_hqe As Integer
    Private _CodigoPessoa As Integer
    ''' <summary>
    ''' ValorCalculado is kept apart from Valor_cob, and nothing here derives one from the other, so
    ''' the caller must store the result of any calculation itself.
    ''' </summary>
    Private _ValorCalculado As Double
    Private _FazParteDaEstrutura As Boolean
    Private _TipoLancamento As Byte
    Private _BancoPadraoPgto As Integer
    Private _ContaPadraoPgto As String


    ''' <summary>
    ''' Each of the acrescimo and desconto groups has a value, a date and a user, all set
    ''' separately, so a value can be present without its date or user.
    ''' </summary>
    Private _ValAcrescimo As Double
    Private _DataAcrescimo As Date
    Private _UsrAcrescimo As String
    Private _ValDesconto As Double
    Private _DataDesconto As Date
    Private _UsrDesconto As String

#End Region

#Region " Propriedades "

    Public Property CodHrq_cob() As Integer
        Get
            Return _CodHrq_cob
        End Get
        Set(ByVal value As Integer)
            _CodHrq_cob = value
        End Set
    End Property
    Public Property CodCargo_cob() As String
        Get
            Return _CodCargo_cob
        End Get
        Set(ByVal value As String)
            _CodCargo_cob = value
        End Set
    End Property
    Public Property NumCom_cob() As Integer
        Get
            Return _NumCom_cob
        End Get
        Set(ByVal value As Integer)
            _NumCom_cob = value
        End Set
    End Property
    Public Property CodPrimeiroIntegrante_cob() As Integer
        Get
            Return _CodPrimeiroIntegrante_cob
        End Get
        Set(ByVal value As Integer)
            _CodPrimeiroIntegrante_cob = value
        End Set
    End Property
    Public Property Tipo_cob() As Byte
        Get
            Return _Tipo_cob
        End Get
        Set(ByVal value As Byte)
            _Tipo_cob = value
        End Set
    End Property
    Public Property GerarProcesso_cob() As Byte
        Get
            Return _GerarProcesso_cob
        End Get
        Set(ByVal value As Byte)
            _GerarProcesso_cob = value
        End Set
    End Property
    Public Property PgtoDireto_cob() As Byte
        Get
            Return _PgtoDireto_cob
        End Get
        Set(ByVal value As Byte)
            _PgtoDireto_cob = value
        End Set
    End Property
    Public Property GerarComissao_cob() As Boolean
        Get
            Return _GerarComissao_cob
        End Get
        Set(ByVal value As Boolean)
            _GerarComissao_cob = value
        End Set
    End Property
    Public Property RegraLiberacao_cob() As Byte
        Get
            Return _RegraLiberacao_cob
        End Get
        Set(ByVal value As Byte)
            _RegraLiberacao_cob = value
        End Set
    End Property
    ''' <summary>
    ''' Valor_cob is returned exactly as stored, with no rounding or scaling applied here.
    ''' </summary>
    Public Property Valor_cob() As Double
        Get
            Return _Valor_cob
        End Get
        Set(ByVal value As Double)
            _Valor_cob = value
        End Set
    End Property
    Public Property Descr_cad() As String
        Get
            Return _Descr_cad
        End Get
        Set(ByVal value As String)
            _Descr_cad = value
        End Set
    End Property
    Public Property NumNivel_hqe() As Integer
        Get
            Return _NumNivel_hqe
        End Get
        Set(ByVal value As Integer)
            _NumNivel_hqe = value
        End Set
    End Property
    Public Property CodigoPessoa() As Integer
        Get
            Return _CodigoPessoa
        End Get
        Set(ByVal value As Integer)
            _CodigoPessoa = value
        End Set
    End Property
    Public Property ValorCalculado() As Double
        Get
            Return _ValorCalculado
        End Get
        Set(ByVal value As Double)
            _ValorCalculado = value
        End Set
    End Property
    Public Property FazParteDaEstrutura() As Boolean
        Get
            Return _FazParteDaEstrutura
        End Get
        Set(ByVal value As Boolean)
            _FazParteDaEstrutura = value
        End Set
    End Property
    Public Property TipoLancamento() As Byte
        Get
            Return _TipoLancamento
        End Get
        Set(ByVal value As Byte)
            _TipoLancamento = value
        End Set
    End Property
    Public Property BancoPadraoPgto() As Integer
        Get
            Return _BancoPadraoPgto
        End Get
        Set(ByVal value As Integer)
            _BancoPadraoPgto = value
        End Set
    End Property
    Public Property ContaPadraoPgto() As String
        Get
            Return _ContaPadraoPgto
        End Get
        Set(ByVal value As String)
            _ContaPadraoPgto = value
        End Set
    End Property
    Public Property ValAcrescimo() As Double
        Get
            Return _ValAcrescimo
        End Get
        Set(ByVal value As Double)
            _ValAcrescimo = value
        End Set
    End Property
    ''' <summary>
    ''' DataAcrescimo is a Date, which is a value type, so when it is unset it returns the default
    ''' Date rather than Nothing.
    ''' </summary>
    Public Property DataAcrescimo() As Date
        Get
            Return _DataAcrescimo
        End Get
        Set(ByVal value As Date)
            _DataAcrescimo = value
        End Set
    End Property
    Public Property UsrAcrescimo() As String
        Get
            Return _UsrAcrescimo
        End Get
        Set(ByVal value As String)
            _UsrAcrescimo = value
        End Set
    End Property
    Public Property ValDesconto() As Double
        Get
            Return _ValDesconto
        End Get
        Set(ByVal value As Double)
            _ValDesconto = value
        End Set
    End Property
    Public Property DataDesconto() As Date
        Get
            Return _DataDesconto
        End Get
        Set(ByVal value As Date)
            _DataDesconto = value
        End Set
    End Property
    Public Property UsrDesconto() As String
        Get
            Return _UsrDesconto
        End Get
        Set(ByVal value As String)
            _UsrDesconto = value
        End Set
    End Property
#End Region

#Region " IDisposable Support "
    ''' <summary>
    ''' Only records whether Dispose ran; no property checks it, so the object stays fully usable
    ''' after it is disposed.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The empty block has nothing to release, and the flag is set on every call, so calling
        ' Dispose more than once is harmless.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Esse código foi adicionado por Visual Basic para implementar corretamente o modelo descartável.  
    Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Põe o código de limpeza acima em Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub
#End Region

#End Region

End Class
End Namespace
