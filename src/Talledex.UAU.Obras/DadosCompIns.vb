''' <summary>
''' Adds monthly-processing flags to CompInsInfo. A new instance starts with every flag False and
''' every Byte at 0, so callers must set each one explicitly.
''' </summary>
Public Class DadosCompIns
    Inherits Talledex.UAU.Repositorio.CompInsInfo

    ''' <summary>Gera o documento de compensação de competência</summary>
	Private _gerarCompReal As Boolean
	Public Property GerarCompReal() As Boolean
		Get
			Return _gerarCompReal
		End Get
		Set(ByVal Value As Boolean)
            _gerarCompReal = Value
        End Set
    End Property
    ''' <summary>	
    ''' Indica se a inserção deve ser feita. Este atributo é utilizado no processamento mensal, onde parte das classes utilizadas são oriundas de geração de movimentações e outra parte é oriunda de importação. 
    ''' </summary>
    Private _inserir As Boolean
    Public Property Inserir() As Boolean
        Get
            Return _inserir
        End Get
        Set(ByVal Value As Boolean)
            _inserir = Value
        End Set
    End Property
    ''' <summary>Verifica o vínculo com o contrato ao inserir o lançamento</summary>
    Private _verificarVincContrato As Boolean
    Public Property VerificarVincContrato() As Boolean
        Get
            Return _verificarVincContrato
        End Get
        Set(ByVal Value As Boolean)
            _verificarVincContrato = Value
        End Set
    End Property
    ''' <summary>
    ''' G1G2_ins, Encargo_ins, VincReceita_ins and Tpagto_insm are Bytes, so they only hold 0 to
    ''' 255. Each setter stores the value as given, with no check.
    ''' </summary>
    Private _G1G2_ins As Byte
    Public Property G1G2_ins() As Byte
        Get
            Return _G1G2_ins
        End Get
        Set(ByVal Value As Byte)
            _G1G2_ins = Value
        End Set
    End Property
    Private _Encargo_ins As Byte
    Public Property Encargo_ins() As Byte
        Get
            Return _Encargo_ins
        End Get
        Set(ByVal Value As Byte)
            _Encargo_ins = Value
        End Set
    End Property
    Private _VincReceita_ins As Byte
    Public Property VincReceita_ins() As Byte
        Get
            Return _VincReceita_ins
        End Get
        Set(value As Byte)
            _VincReceita_ins = value
        End Set
    End Property

    Private _Tpagto_insm As Byte
    Public Property Tpagto_insm() As Byte
        Get
            Return _Tpagto_insm
        End Get
        Set(value As Byte)
            _Tpagto_insm = value
        End Set
    End Property

End Class
