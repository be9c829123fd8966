' Carries fifteen values for one record, exposed to COM as a dual interface and stored in private
' fields behind Overridable properties. Six backing fields are nullable while their properties are
' non-nullable Integer, Int16, Double, Byte or DateTime. On an object built with the parameterless
' constructor, those six properties cannot be read until they are assigned; the identifiers read 0
' and the strings read Nothing. The full constructor routes every value through the properties,
' and afterwards all six nullable fields hold values. ColumnNames returns one column-name helper
' per object, which it builds on the first call.
#If CSLA_NETFX = 40 OrElse CSLA_NETFX = 45 Then
#Else

#End If

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TituloDDAInfo
Inherits Talledex.UAU.DAL.Info
    ''' <summary>
    ''' Id_tdda and IdDda_tdda are plain Integers. They read 0 until they are set and never throw on
    ''' read.
    ''' </summary>
    Private _Id_tdda As Integer
    Private _IdDda_tdda As Integer
    ''' <summary>
    ''' CpfCnpj_tdda, CodigoBarra_tdda, NossoNumero_tdda, the two message fields,
    ''' CodigoProtesto_tdda and NomeFornecedor_tdda are strings kept exactly as given. Nothing here
    ''' formats, trims or checks them.
    ''' </summary>
    Private _CpfCnpj_tdda As String
    ''' <summary>
    ''' The first of six nullable fields. Reading CodPes_tdda before it is set throws
    ''' InvalidOperationException, and so do the getters of Status, Valor, DtVencimento,
    ''' DiasProtesto and DtLimitePgto.
    ''' </summary>
    Private _CodPes_tdda As Nullable(Of Integer)
    Private _Status_tdda As Nullable(Of Int16)
    ''' <summary>
    ''' Stored as a binary Double, so a decimal amount comes back as its nearest Double. For
    ''' example, 0.1 + 0.2 set here reads back as 0.30000000000000004, not 0.3.
    ''' </summary>
    Private _Valor_tdda As Nullable(Of Double)
    Private _DtVencimento_tdda As Nullable(Of DateTime)
    Private _CodigoBarra_tdda As String
    Private _NossoNumero_tdda As String
    Private _Mensagem_tdda As String
    Private _Mensagem2_tdda As String
    Private _CodigoProtesto_tdda As String
    ''' <summary>
    ''' A Byte, so DiasProtesto_tdda accepts 0 to 255 once it is set.
    ''' </summary>
    Private _DiasProtesto_tdda As Nullable(Of Byte)
    Private _DtLimitePgto_tdda As Nullable(Of DateTime)
    Private _NomeFornecedor_tdda As String
    Private _columnNames As _TituloDDA.TituloDDAColumnNames
#Region " Construtores "
    ''' <summary>
    ''' Construtor Sem Parâmetros
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor com todas as informações
    ''' </summary>
    Public Sub New(Id_tdda As Integer, IdDda_tdda As Integer, CpfCnpj_tdda As String, CodPes_tdda As Integer, Status_tdda As Int16, Valor_tdda As Double, DtVencimento_tdda As DateTime, CodigoBarra_tdda As String, NossoNumero_tdda As String, Mensagem_tdda As String, Mensagem2_tdda As String, CodigoProtesto_tdda As String, DiasProtesto_tdda As Byte, DtLimitePgto_tdda As DateTime, NomeFornecedor_tdda As String)
        ' Assigns all fifteen values through the properties, so a derived class's setter overrides
        ' run in this order. Every parameter is non-nullable, so none of the nullable fields stays
        ' empty.
        Me.Id_tdda = Id_tdda
        Me.IdDda_tdda = IdDda_tdda
        Me.CpfCnpj_tdda = CpfCnpj_tdda
        Me.CodPes_tdda = CodPes_tdda
        Me.Status_tdda = Status_tdda
        Me.Valor_tdda = Valor_tdda
        Me.DtVencimento_tdda = DtVencimento_tdda
        Me.CodigoBarra_tdda = CodigoBarra_tdda
        Me.NossoNumero_tdda = NossoNumero_tdda
        Me.Mensagem_tdda = Mensagem_tdda
        Me.Mensagem2_tdda = Mensagem2_tdda
        Me.CodigoProtesto_tdda = CodigoProtesto_tdda
        Me.DiasProtesto_tdda = DiasProtesto_tdda
        Me.DtLimitePgto_tdda = DtLimitePgto_tdda
        Me.NomeFornecedor_tdda = NomeFornecedor_tdda
    End Sub
#End Region

    Public Overridable Property Id_tdda As Integer
        Get
            Return _Id_tdda
        End Get
        Set(value As Integer)
            _Id_tdda = value
        End Set
    End Property

    Public Overridable Property IdDda_tdda As Integer
        Get
            Return _IdDda_tdda
        End Get
        Set(value As Integer)
            _IdDda_tdda = value
        End Set
    End Property

    Public Overridable Property CpfCnpj_tdda As String
        Get
            Return _CpfCnpj_tdda
        End Get
        Set(value As String)
            _CpfCnpj_tdda = value
        End Set
    End Property

    Public Overridable Property CodPes_tdda As Integer
        Get
            ' The nullable field is converted to Integer on return, and that conversion throws
            ' while the field holds no value.
            Return _CodPes_tdda
        End Get
        Set(value As Integer)
            _CodPes_tdda = value
        End Set
    End Property

    Public Overridable Property Status_tdda As Int16
        Get
            Return _Status_tdda
        End Get
        Set(value As Int16)
            _Status_tdda = value
        End Set
    End Property

    Public Overridable Property Valor_tdda As Double
        Get
            Return _Valor_tdda
        End Get
        Set(value As Double)
            _Valor_tdda = value
        End Set
    End Property

    Public Overridable Property DtVencimento_tdda As DateTime
        Get
            Return _DtVencimento_tdda
        End Get
        Set(value As DateTime)
            _DtVencimento_tdda = value
        End Set
    End Property

    Public Overridable Property CodigoBarra_tdda As String
        Get
            Return _CodigoBarra_tdda
        End Get
        Set(value As String)
            _CodigoBarra_tdda = value
        End Set
    End Property

    Public Overridable Property NossoNumero_tdda As String
        Get
            Return _NossoNumero_tdda
        End Get
        Set(value As String)
            _NossoNumero_tdda = value
        End Set
    End Property

    Public Overridable Property Mensagem_tdda As String
        Get
            Return _Mensagem_tdda
        End Get
        Set(value As String)
            _Mensagem_tdda = value
        End Set
    End Property

    Public Overridable Property Mensagem2_tdda As String
        Get
            Return _Mensagem2_tdda
        End Get
        Set(value As String)
            _Mensagem2_tdda = value
        End Set
    End Property

    Public Overridable Property CodigoProtesto_tdda As String
        Get
            Return _CodigoProtesto_tdda
        End Get
        Set(value As String)
            _CodigoProtesto_tdda = value
        End Set
    End Property

    Public Overridable Property DiasProtesto_tdda As Byte
        Get
            Return _DiasProtesto_tdda
        End Get
        Set(value As Byte)
            _DiasProtesto_tdda = value
        End Set
    End Property

    Public Overridable Property DtLimitePgto_tdda As DateTime
        Get
            Return _DtLimitePgto_tdda
        End Get
        Set(value As DateTime)
            _DtLimitePgto_tdda = value
        End Set
    End Property

    Public Overridable Property NomeFornecedor_tdda As String
        Get
            Return _NomeFornecedor_tdda
        End Get
        Set(value As String)
            _NomeFornecedor_tdda = value
        End Set
    End Property

	Public Function ColumnNames() As _TituloDDA.TituloDDAColumnNames
		' Created once per object on the first call. The cached reference is returned on every
		' later call.
		If _columnNames Is Nothing Then
			_columnNames = New _TituloDDA.TituloDDAColumnNames
		End If
		Return _columnNames
	End Function

End Class
