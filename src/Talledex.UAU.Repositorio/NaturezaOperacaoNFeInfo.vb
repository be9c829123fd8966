''' <summary>
''' Holds one row of seven values, led by Num_nonfe, for the data layer. It is either filled by the
''' seven-argument constructor through the overridable properties or set piecewise after the empty
''' constructor. Fields are Protected, so subclasses can reach them directly, including storing
''' Nothing in the one Nullable field. The AutoDual attribute publishes the members as a COM dual
''' interface, and ColumnNames lazily creates and caches a column-name object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NaturezaOperacaoNFeInfo
	Inherits Talledex.UAU.DAL.Info

	Protected _Num_nonfe As Integer
	Protected _Descr_nonfe As String
	Protected _AtInat_nonfe As Byte
	Protected _DataCad_nonfe As Date
	Protected _UsrCad_nonfe As String
	''' <summary>
	''' Nullable here, while NotaFiscalEletInfo keeps its FinalidadeNFe_nfe as a plain Byte, so
	''' copying from this property into that one reads .Value and needs a value here first.
	''' </summary>
	Protected _FinalidadeNFe_nonfe As Nullable(Of Byte)
	Protected _NFReferenciada_nonfe As Boolean
	Private _colunas As _NaturezaOperacaoNFe.NaturezaOperacaoNFeColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(Num_nonfe As Integer, Descr_nonfe As String, AtInat_nonfe As Byte, DataCad_nonfe As Date, UsrCad_nonfe As String, FinalidadeNFe_nonfe As Byte, NFReferenciada_nonfe As Boolean)
		MyBase.New()
		Me.Num_nonfe = Num_nonfe
		Me.Descr_nonfe = Descr_nonfe
		Me.AtInat_nonfe = AtInat_nonfe
		Me.DataCad_nonfe = DataCad_nonfe
		Me.UsrCad_nonfe = UsrCad_nonfe
		Me.FinalidadeNFe_nonfe = FinalidadeNFe_nonfe
		Me.NFReferenciada_nonfe = NFReferenciada_nonfe
	End Sub

	Public Overridable Property Num_nonfe() As Integer
		Get
			Return _Num_nonfe
		End Get
		Set(value As Integer)
			_Num_nonfe = value
		End Set
	End Property

	Public Overridable Property Descr_nonfe() As String
		Get
			Return _Descr_nonfe
		End Get
		Set(value As String)
			_Descr_nonfe = value
		End Set
	End Property

	Public Overridable Property AtInat_nonfe() As Byte
		Get
			Return _AtInat_nonfe
		End Get
		Set(value As Byte)
			_AtInat_nonfe = value
		End Set
	End Property

	Public Overridable Property DataCad_nonfe() As Date
		Get
			Return _DataCad_nonfe
		End Get
		Set(value As Date)
			_DataCad_nonfe = value
		End Set
	End Property

	Public Overridable Property UsrCad_nonfe() As String
		Get
			Return _UsrCad_nonfe
		End Get
		Set(value As String)
			_UsrCad_nonfe = value
		End Set
	End Property

	''' <summary>
	''' Throws InvalidOperationException when read before any assignment, for example on a new
	''' object from the empty constructor.
	''' </summary>
	Public Overridable Property FinalidadeNFe_nonfe() As Byte
		Get
			Return _FinalidadeNFe_nonfe.Value
		End Get
		Set(value As Byte)
			_FinalidadeNFe_nonfe = value
		End Set
	End Property

	Public Overridable Property NFReferenciada_nonfe() As Boolean
		Get
			Return _NFReferenciada_nonfe
		End Get
		Set(value As Boolean)
			_NFReferenciada_nonfe = value
		End Set
	End Property

	Public Function ColumnNames() As _NaturezaOperacaoNFe.NaturezaOperacaoNFeColumnNames
		If _colunas Is Nothing Then
			_colunas = New _NaturezaOperacaoNFe.NaturezaOperacaoNFeColumnNames
		End If
		Return _colunas
	End Function
 End Class
