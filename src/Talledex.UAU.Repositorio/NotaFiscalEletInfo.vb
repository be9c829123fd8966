''' <summary>
''' Holds one row of eighteen values for the data layer, led by Empresa_nfe and NumNf_nfe, with many
''' string fields alongside Byte status and code values. Values come in through the
''' eighteen-argument constructor, which sends each through its overridable property, or through
''' setters after the empty constructor. Three fields are Nullable behind plain Byte properties, so
''' their getters need a prior assignment, while FinalidadeNFe_nfe is a plain Byte. All fields are
''' Protected for subclasses, the members are published to COM via AutoDual, and ColumnNames caches
''' a column-name object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEletInfo
	Inherits Talledex.UAU.DAL.Info

	Protected _Empresa_nfe As Short
	Protected _NumNf_nfe As Integer
	''' <summary>
	''' No length or format check is made on any String field here; whatever is passed, including
	''' Nothing, is stored as given.
	''' </summary>
	Protected _ChaveNFe_nfe As String
	Protected _ObsCancelamentoNFe_nfe As String
	Protected _NaturezaOperacaoNFe_nfe As String
	Protected _ObsNFe_nfe As String
	''' <summary>
	''' Situacao_nfe, CRT_nfe and FinalidadeNFe_nfe are Bytes, so each holds 0 to 255 and defaults
	''' to 0.
	''' </summary>
	Protected _Situacao_nfe As Byte
	Protected _Protocolo_nfe As String
	Protected _CRT_nfe As Byte
	Protected _ArquivoXML_nfe As String
	Protected _ProtocoloCancelamento_nfe As String
	Protected _ArquivoCanceladoXML_nfe As String
	''' <summary>
	''' These three fields accept Nothing, but their properties take and return plain Byte, so only
	''' a subclass, through the Protected field, can store or detect Nothing.
	''' </summary>
	Protected _ExigibilidadeISS_nfe As Nullable(Of Byte)
	Protected _IncentivoFiscalISS_nfe As Nullable(Of Byte)
	Protected _NumSeqCancelamentoNFe_nfe As Nullable(Of Byte)
	''' <summary>
	''' Unlike the three fields above, this is a plain Byte, so an unset value reads as 0 instead of
	''' throwing.
	''' </summary>
	Protected _FinalidadeNFe_nfe As Byte
	Protected _TipoDebito_nfe As String
	Protected _TipoNFCredito_nfe As String
	Private _colunas As _NotaFiscalElet.NotaFiscalEletColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Every argument is required, and the three Nullable fields receive plain Byte values, so no
	''' getter of this class throws on an object built here unless a subclass later sets one of
	''' those Protected fields to Nothing.
	''' </summary>
	Public Sub New(Empresa_nfe As Short, NumNf_nfe As Integer, ChaveNFe_nfe As String, ObsCancelamentoNFe_nfe As String, NaturezaOperacaoNFe_nfe As String, ObsNFe_nfe As String, Situacao_nfe As Byte, Protocolo_nfe As String, CRT_nfe As Byte, ArquivoXML_nfe As String, ProtocoloCancelamento_nfe As String, ArquivoCanceladoXML_nfe As String, ExigibilidadeISS_nfe As Byte, IncentivoFiscalISS_nfe As Byte, NumSeqCancelamentoNFe_nfe As Byte, FinalidadeNFe_nfe As Byte, TipoDebito_nfe As String, TipoNFCredito_nfe As String)
		MyBase.New()
		Me.Empresa_nfe = Empresa_nfe
		Me.NumNf_nfe = NumNf_nfe
		Me.ChaveNFe_nfe = ChaveNFe_nfe
		Me.ObsCancelamentoNFe_nfe = ObsCancelamentoNFe_nfe
		Me.NaturezaOperacaoNFe_nfe = NaturezaOperacaoNFe_nfe
		Me.ObsNFe_nfe = ObsNFe_nfe
		Me.Situacao_nfe = Situacao_nfe
		Me.Protocolo_nfe = Protocolo_nfe
		Me.CRT_nfe = CRT_nfe
		Me.ArquivoXML_nfe = ArquivoXML_nfe
		Me.ProtocoloCancelamento_nfe = ProtocoloCancelamento_nfe
		Me.ArquivoCanceladoXML_nfe = ArquivoCanceladoXML_nfe
		Me.ExigibilidadeISS_nfe = ExigibilidadeISS_nfe
		Me.IncentivoFiscalISS_nfe = IncentivoFiscalISS_nfe
		Me.NumSeqCancelamentoNFe_nfe = NumSeqCancelamentoNFe_nfe
		Me.FinalidadeNFe_nfe = FinalidadeNFe_nfe
		Me.TipoDebito_nfe = TipoDebito_nfe
		Me.TipoNFCredito_nfe = TipoNFCredito_nfe
	End Sub

	Public Overridable Property Empresa_nfe() As Short
		Get
			Return _Empresa_nfe
		End Get
		Set(value As Short)
			_Empresa_nfe = value
		End Set
	End Property

	Public Overridable Property NumNf_nfe() As Integer
		Get
			Return _NumNf_nfe
		End Get
		Set(value As Integer)
			_NumNf_nfe = value
		End Set
	End Property

	Public Overridable Property ChaveNFe_nfe() As String
		Get
			Return _ChaveNFe_nfe
		End Get
		Set(value As String)
			_ChaveNFe_nfe = value
		End Set
	End Property

	Public Overridable Property ObsCancelamentoNFe_nfe() As String
		Get
			Return _ObsCancelamentoNFe_nfe
		End Get
		Set(value As String)
			_ObsCancelamentoNFe_nfe = value
		End Set
	End Property

	Public Overridable Property NaturezaOperacaoNFe_nfe() As String
		Get
			Return _NaturezaOperacaoNFe_nfe
		End Get
		Set(value As String)
			_NaturezaOperacaoNFe_nfe = value
		End Set
	End Property

	Public Overridable Property ObsNFe_nfe() As String
		Get
			Return _ObsNFe_nfe
		End Get
		Set(value As String)
			_ObsNFe_nfe = value
		End Set
	End Property

	Public Overridable Property Situacao_nfe() As Byte
		Get
			Return _Situacao_nfe
		End Get
		Set(value As Byte)
			_Situacao_nfe = value
		End Set
	End Property

	Public Overridable Property Protocolo_nfe() As String
		Get
			Return _Protocolo_nfe
		End Get
		Set(value As String)
			_Protocolo_nfe = value
		End Set
	End Property

	Public Overridable Property CRT_nfe() As Byte
		Get
			Return _CRT_nfe
		End Get
		Set(value As Byte)
			_CRT_nfe = value
		End Set
	End Property

	Public Overridable Property ArquivoXML_nfe() As String
		Get
			Return _ArquivoXML_nfe
		End Get
		Set(value As String)
			_ArquivoXML_nfe = value
		End Set
	End Property

	Public Overridable Property ProtocoloCancelamento_nfe() As String
		Get
			Return _ProtocoloCancelamento_nfe
		End Get
		Set(value As String)
			_ProtocoloCancelamento_nfe = value
		End Set
	End Property

	Public Overridable Property ArquivoCanceladoXML_nfe() As String
		Get
			Return _ArquivoCanceladoXML_nfe
		End Get
		Set(value As String)
			_ArquivoCanceladoXML_nfe = value
		End Set
	End Property

	''' <summary>
	''' Reads .Value, which throws InvalidOperationException when the field is Nothing, as it is
	''' after the empty constructor until this setter runs; the next two properties follow the same
	''' rule.
	''' </summary>
	Public Overridable Property ExigibilidadeISS_nfe() As Byte
		Get
			Return _ExigibilidadeISS_nfe.Value
		End Get
		Set(value As Byte)
			_ExigibilidadeISS_nfe = value
		End Set
	End Property

	Public Overridable Property IncentivoFiscalISS_nfe() As Byte
		Get
			Return _IncentivoFiscalISS_nfe.Value
		End Get
		Set(value As Byte)
			_IncentivoFiscalISS_nfe = value
		End Set
	End Property

	Public Overridable Property NumSeqCancelamentoNFe_nfe() As Byte
		Get
			Return _NumSeqCancelamentoNFe_nfe.Value
		End Get
		Set(value As Byte)
			_NumSeqCancelamentoNFe_nfe = value
		End Set
	End Property

	Public Overridable Property FinalidadeNFe_nfe() As Byte
		Get
			Return _FinalidadeNFe_nfe
		End Get
		Set(value As Byte)
			_FinalidadeNFe_nfe = value
		End Set
	End Property

	Public Overridable Property TipoDebito_nfe() As String
		Get
			Return _TipoDebito_nfe
		End Get
		Set(value As String)
			_TipoDebito_nfe = value
		End Set
	End Property

	Public Overridable Property TipoNFCredito_nfe() As String
		Get
			Return _TipoNFCredito_nfe
		End Get
		Set(value As String)
			_TipoNFCredito_nfe = value
		End Set
	End Property

	''' <summary>
	''' The first call creates the column-name object, and later calls return that same instance; it
	''' is not shared with other NotaFiscalEletInfo objects.
	''' </summary>
	Public Function ColumnNames() As _NotaFiscalElet.NotaFiscalEletColumnNames
		If _colunas Is Nothing Then
			_colunas = New _NotaFiscalElet.NotaFiscalEletColumnNames
		End If
		Return _colunas
	End Function
 End Class
