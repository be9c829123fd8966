' Carries the values of one record as a plain data object derived from Info, with one Overridable
' property per private field and no validation or cross-field logic. It is filled either all at
' once through the eighteen-argument constructor or piecemeal after the parameterless one; the
' order of property assignments does not matter. The AutoDual class interface makes the public
' members reachable from COM clients as well. ColumnNames returns a CotacaoColumnNames object that
' each instance creates on first use and then reuses.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Class CotacaoInfo.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class CotacaoInfo
	Inherits Info
	 
	Private _Empresa_cot As Short 
	Private _Num_cot As Integer 
	''' <summary>
	''' Five fields are Nullable (Data_cot, Status_cot, Tipo_cot, Anexos_cot, NumCotG_cot). Their
	''' properties expose the plain underlying type, so the empty state exists only before the first
	''' assignment.
	''' </summary>
	Private _Data_cot As Nullable(Of DateTime) 
	Private _Cotador_cot As String 
	Private _Status_cot As Nullable(Of Byte) 
	Private _Obs_cot As String 
	Private _Tipo_cot As Nullable(Of Byte) 
	Private _Anexos_cot As Nullable(Of Byte) 
	Private _Descricao_cot As String 
	Private _HistLanc_cot As String 
	Private _CategMovFin_cot As String 
	Private _NumCotG_cot As Nullable(Of Integer) 
	''' <summary>
	''' Byte fields hold 0 to 255 only, so a caller that converts a larger number into these
	''' properties fails before the setter runs.
	''' </summary>
	Private _CasaDecQtde_Cot As Byte 
	Private _CasaDecPreco_Cot As Byte 
	Private _HistLancPago_cot As String 
	Private _EmailResposta_cot As String 
	Private _TipoPrecoMeta_cot As Byte 
	Private _UsrCad_cot As String 
	
	''' <summary>
	''' Inicializa uma nova instancia da classe CotacaoInfo.
	''' </summary>
	Public Sub New
		' Leaves numbers at 0, strings at Nothing, and the five Nullable fields empty.
		MyBase.New
	End Sub

	''' <summary>
	''' Inicializa uma nova instancia da classe CotacaoInfo.
	''' </summary>
	Public Sub New(ByVal Empresa_cot As Short, ByVal Num_cot As Integer, ByVal Data_cot As DateTime, ByVal Cotador_cot As String, ByVal Status_cot As Byte, ByVal Obs_cot As String, ByVal Tipo_cot As Byte, ByVal Anexos_cot As Byte, ByVal Descricao_cot As String, ByVal HistLanc_cot As String, ByVal CategMovFin_cot As String, ByVal NumCotG_cot As Integer, ByVal CasaDecQtde_Cot As Byte, ByVal CasaDecPreco_Cot As Byte, ByVal HistLancPago_cot As String, ByVal EmailResposta_cot As String, ByVal TipoPrecoMeta_cot As Byte, ByVal UsrCad_cot As String)
		MyBase.New
		' Assigns through the Overridable properties rather than the fields, so subclass setter
		' overrides run here too. Me is required because each parameter shares its property's
		' name.
		Me.Empresa_cot = Empresa_cot
		Me.Num_cot = Num_cot
		' The constructor takes a plain DateTime, so Data_cot always ends up holding a value; the
		' same goes for the other Nullable-backed arguments.
		Me.Data_cot = Data_cot
		Me.Cotador_cot = Cotador_cot
		Me.Status_cot = Status_cot
		Me.Obs_cot = Obs_cot
		Me.Tipo_cot = Tipo_cot
		Me.Anexos_cot = Anexos_cot
		Me.Descricao_cot = Descricao_cot
		Me.HistLanc_cot = HistLanc_cot
		Me.CategMovFin_cot = CategMovFin_cot
		Me.NumCotG_cot = NumCotG_cot
		Me.CasaDecQtde_Cot = CasaDecQtde_Cot
		Me.CasaDecPreco_Cot = CasaDecPreco_Cot
		Me.HistLancPago_cot = HistLancPago_cot
		Me.EmailResposta_cot = EmailResposta_cot
		Me.TipoPrecoMeta_cot = TipoPrecoMeta_cot
		Me.UsrCad_cot = UsrCad_cot
	End Sub
	
	Public Overridable Property Empresa_cot() As Short
		Get 
			Return _Empresa_cot
		End Get
		Set (value As Short)
			_Empresa_cot = value
		End Set
	End Property 

	Public Overridable Property Num_cot() As Integer
		Get 
			Return _Num_cot
		End Get
		Set (value As Integer)
			_Num_cot = value
		End Set
	End Property 

	Public Overridable Property Data_cot() As DateTime
		Get 
			' Returns the Nullable field converted to DateTime. When the field is empty, for
			' example after the parameterless constructor, the conversion raises
			' InvalidOperationException instead of returning a default date.
			Return _Data_cot
		End Get
		Set (value As DateTime)
			_Data_cot = value
		End Set
	End Property 

	Public Overridable Property Cotador_cot() As String
		Get 
			Return _Cotador_cot
		End Get
		Set (value As String)
			_Cotador_cot = value
		End Set
	End Property 

	Public Overridable Property Status_cot() As Byte
		Get 
			' The same Nullable-to-Byte conversion applies here and in Tipo_cot and Anexos_cot:
			' empty fields cannot be read back as a Byte.
			Return _Status_cot
		End Get
		Set (value As Byte)
			_Status_cot = value
		End Set
	End Property 

	Public Overridable Property Obs_cot() As String
		Get 
			Return _Obs_cot
		End Get
		Set (value As String)
			_Obs_cot = value
		End Set
	End Property 

	Public Overridable Property Tipo_cot() As Byte
		Get 
			Return _Tipo_cot
		End Get
		Set (value As Byte)
			_Tipo_cot = value
		End Set
	End Property 

	Public Overridable Property Anexos_cot() As Byte
		Get 
			Return _Anexos_cot
		End Get
		Set (value As Byte)
			_Anexos_cot = value
		End Set
	End Property 

	Public Overridable Property Descricao_cot() As String
		Get 
			Return _Descricao_cot
		End Get
		Set (value As String)
			_Descricao_cot = value
		End Set
	End Property 

	Public Overridable Property HistLanc_cot() As String
		Get 
			Return _HistLanc_cot
		End Get
		Set (value As String)
			_HistLanc_cot = value
		End Set
	End Property 

	Public Overridable Property CategMovFin_cot() As String
		Get 
			Return _CategMovFin_cot
		End Get
		Set (value As String)
			_CategMovFin_cot = value
		End Set
	End Property 

	Public Overridable Property NumCotG_cot() As Integer
		Get 
			' NumCotG_cot follows the same pattern with Integer. Once set it always holds a value,
			' because the setter has no way to clear it.
			Return _NumCotG_cot
		End Get 
		Set (value As Integer) 
			_NumCotG_cot = value
		End Set 
	End Property 

	Public Overridable Property CasaDecQtde_Cot() As Byte
		Get 
			Return _CasaDecQtde_Cot
		End Get
		Set (value As Byte)
			_CasaDecQtde_Cot = value
		End Set
	End Property 

	Public Overridable Property CasaDecPreco_Cot() As Byte
		Get 
			Return _CasaDecPreco_Cot
		End Get
		Set (value As Byte)
			_CasaDecPreco_Cot = value
		End Set
	End Property 

	Public Overridable Property HistLancPago_cot() As String
		Get 
			Return _HistLancPago_cot
		End Get
		Set (value As String)
			_HistLancPago_cot = value
		End Set
	End Property 

	Public Overridable Property EmailResposta_cot() As String
		Get 
			Return _EmailResposta_cot
		End Get
		Set (value As String)
			_EmailResposta_cot = value
		End Set
	End Property 

	Public Overridable Property TipoPrecoMeta_cot() As Byte
		Get 
			Return _TipoPrecoMeta_cot
		End Get
		Set (value As Byte)
			_TipoPrecoMeta_cot = value
		End Set
	End Property 

	Public Overridable Property UsrCad_cot() As String
		Get 
			Return _UsrCad_cot
		End Get
		Set (value As String)
			_UsrCad_cot = value
		End Set
	End Property 

	Public Function ColumnNames() As _Cotacao.CotacaoColumnNames
		' The Static local belongs to this object, not to the class. Two CotacaoInfo instances
		' each build their own names object, and repeated calls on one instance return the same
		' reference.
		Static cachedColumnNames As _Cotacao.CotacaoColumnNames
		If (Object.ReferenceEquals(cachedColumnNames, Nothing)) Then
			cachedColumnNames = New _Cotacao.CotacaoColumnNames
		End If
		Return cachedColumnNames
	End Function

End Class
