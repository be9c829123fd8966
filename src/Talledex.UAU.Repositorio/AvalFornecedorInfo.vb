' Holds twenty-five values of one row on top of Talledex.UAU.DAL.Info, exposed to COM, with
' ColumnNames supplying a cached names object from _AvalFornecedor. Unlike the other info classes,
' many backing fields are nullable (Date?, Integer?, Byte?, Double?), while their properties and
' the full constructor use the plain types, so those values cross a Nullable conversion on every
' get and set. The fields are Private, so subclasses can reach them only through the Overridable
' properties. Nothing is validated or computed: NOtaMedia_AvalFor is stored as given, not derived
' from NotaQualidade_AvalFor, NotaPrazo_AvalFor and NotaAtend_AvalFor.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AvalFornecedorInfo

	Inherits Talledex.UAU.DAL.Info

	Private _Num_AvalFor As Integer
	Private _CodPes_AvalFor As Integer
	''' <summary>
	''' This is a nullable field behind a non-nullable Date property. Every setter and the full
	''' constructor store a value, so the field lacks a value only on an instance from the
	''' parameterless constructor that has not had DtFornec_AvalFor set.
	''' </summary>
	Private _DtFornec_AvalFor As Date?
	Private _Doc_AvalFor As String
	''' <summary>
	''' NotaQualidade_AvalFor and NotaPrazo_AvalFor are Integer, while NotaAtend_AvalFor is Byte, so
	''' only the last is limited to 0 to 255.
	''' </summary>
	Private _NotaQualidade_AvalFor As Integer?
	Private _NotaPrazo_AvalFor As Integer?
	Private _NotaAtend_AvalFor As Byte?
	Private _Obs_AvalFor As String
	Private _Resp_AvalFor As String
	Private _NOtaMedia_AvalFor As Double?
	Private _UsrCad_AvalFor As String
	Private _DtCad_AvalFor As Date?
	''' <summary>
	''' UsrAltAvalFor and DtAltAvalFor have no underscore before AvalFor, unlike the other members,
	''' so code that builds member names from a pattern must handle these two.
	''' </summary>
	Private _UsrAltAvalFor As String
	Private _DtAltAvalFor As Date?
	Private _CodResp_AvalFor As Integer?
	''' <summary>
	''' Emp_AvalFor, Entregue_AvalFor, Parcela_AvalFor, TipoAval_AvalFor and LocalOrigem_AvalFor,
	''' along with Num_AvalFor, CodPes_AvalFor and the strings, use plain types. They therefore
	''' start at zero, False or Nothing rather than without a value.
	''' </summary>
	Private _Emp_AvalFor As Short
	Private _Anexos_AvalFor As Integer?
	Private _Origem_AvalFor As String
	Private _Entregue_AvalFor As Boolean
	Private _Parcela_AvalFor As Boolean
	Private _CodObr_AvalFor As String
	Private _ProcCont_AvalFor As Integer?
	Private _ParcMed_AvalFor As Integer?
	Private _TipoAval_AvalFor As Byte
	Private _LocalOrigem_AvalFor As Byte

	Public Sub New()
	End Sub
	''' <summary>
	''' All parameters are plain types, so this constructor cannot leave a nullable field without a
	''' value. Each argument is widened into its nullable field through the Overridable property,
	''' which also means subclass setter overrides run here.
	''' </summary>
	Public Sub New(ByVal Num_AvalFor As Integer, ByVal CodPes_AvalFor As Integer, ByVal DtFornec_AvalFor As Date, ByVal Doc_AvalFor As String,
	ByVal NotaQualidade_AvalFor As Integer, ByVal NotaPrazo_AvalFor As Integer, ByVal NotaAtend_AvalFor As Byte, ByVal Obs_AvalFor As String,
	ByVal Resp_AvalFor As String, ByVal NOtaMedia_AvalFor As Double, ByVal UsrCad_AvalFor As String, ByVal DtCad_AvalFor As Date,
	ByVal UsrAltAvalFor As String, ByVal DtAltAvalFor As Date, ByVal CodResp_AvalFor As Integer, ByVal Emp_AvalFor As Short,
	ByVal Anexos_AvalFor As Integer, ByVal Origem_AvalFor As String, ByVal Entregue_AvalFor As Boolean, ByVal Parcela_AvalFor As Boolean,
	ByVal CodObr_AvalFor As String, ByVal ProcCont_AvalFor As Integer, ByVal ParcMed_AvalFor As Integer, ByVal TipoAval_AvalFor As Byte, ByVal LocalOrigem_AvalFor As Byte)
		Me.Num_AvalFor = Num_AvalFor
		Me.CodPes_AvalFor = CodPes_AvalFor
		Me.DtFornec_AvalFor = DtFornec_AvalFor
		Me.Doc_AvalFor = Doc_AvalFor
		Me.NotaQualidade_AvalFor = NotaQualidade_AvalFor
		Me.NotaPrazo_AvalFor = NotaPrazo_AvalFor
		Me.NotaAtend_AvalFor = NotaAtend_AvalFor
		Me.Obs_AvalFor = Obs_AvalFor
		Me.Resp_AvalFor = Resp_AvalFor
		Me.NOtaMedia_AvalFor = NOtaMedia_AvalFor
		Me.UsrCad_AvalFor = UsrCad_AvalFor
		Me.DtCad_AvalFor = DtCad_AvalFor
		Me.UsrAltAvalFor = UsrAltAvalFor
		Me.DtAltAvalFor = DtAltAvalFor
		Me.CodResp_AvalFor = CodResp_AvalFor
		Me.Emp_AvalFor = Emp_AvalFor
		Me.Anexos_AvalFor = Anexos_AvalFor
		Me.Origem_AvalFor = Origem_AvalFor
		Me.Entregue_AvalFor = Entregue_AvalFor
		Me.Parcela_AvalFor = Parcela_AvalFor
		Me.CodObr_AvalFor = CodObr_AvalFor
		Me.ProcCont_AvalFor = ProcCont_AvalFor
		Me.ParcMed_AvalFor = ParcMed_AvalFor
		Me.TipoAval_AvalFor = TipoAval_AvalFor
		Me.LocalOrigem_AvalFor = LocalOrigem_AvalFor
	End Sub
	Public Overridable Property Num_AvalFor() As Integer
		Get
			Return _Num_AvalFor
		End Get
		Set(ByVal value As Integer)
			Me._Num_AvalFor = value
		End Set
	End Property
	Public Overridable Property CodPes_AvalFor() As Integer
		Get
			Return _CodPes_AvalFor
		End Get
		Set(ByVal value As Integer)
			Me._CodPes_AvalFor = value
		End Set
	End Property
	Public Overridable Property DtFornec_AvalFor() As Date
		Get
			' Returns the Date? field where a Date is expected, so Visual Basic converts it to
			' Date. That conversion needs the field to hold a value, which the setter provides
			' once it has run.
			Return _DtFornec_AvalFor
		End Get
		Set(ByVal value As Date)
			Me._DtFornec_AvalFor = value
		End Set
	End Property
	Public Overridable Property Doc_AvalFor() As String
		Get
			Return _Doc_AvalFor
		End Get
		Set(ByVal value As String)
			Me._Doc_AvalFor = value
		End Set
	End Property
	Public Overridable Property NotaQualidade_AvalFor() As Integer
		Get
			' This getter narrows Integer? to Integer like the other nullable-backed getters, so a
			' value stored through the setter comes back unchanged.
			Return _NotaQualidade_AvalFor
		End Get
		Set(ByVal value As Integer)
			Me._NotaQualidade_AvalFor = value
		End Set
	End Property
	Public Overridable Property NotaPrazo_AvalFor() As Integer
		Get
			Return _NotaPrazo_AvalFor
		End Get
		Set(ByVal value As Integer)
			Me._NotaPrazo_AvalFor = value
		End Set
	End Property
	Public Overridable Property NotaAtend_AvalFor() As Byte
		Get
			' Byte? narrows to Byte here. The setter takes only a Byte, so the stored value lies
			' in 0 to 255.
			Return _NotaAtend_AvalFor
		End Get
		Set(ByVal value As Byte)
			Me._NotaAtend_AvalFor = value
		End Set
	End Property
	Public Overridable Property Obs_AvalFor() As String
		Get
			Return _Obs_AvalFor
		End Get
		Set(ByVal value As String)
			Me._Obs_AvalFor = value
		End Set
	End Property
	Public Overridable Property Resp_AvalFor() As String
		Get
			Return _Resp_AvalFor
		End Get
		Set(ByVal value As String)
			Me._Resp_AvalFor = value
		End Set
	End Property
	Public Overridable Property NOtaMedia_AvalFor() As Double
		Get
			Return _NOtaMedia_AvalFor
		End Get
		Set(ByVal value As Double)
			Me._NOtaMedia_AvalFor = value
		End Set
	End Property
	Public Overridable Property UsrCad_AvalFor() As String
		Get
			Return _UsrCad_AvalFor
		End Get
		Set(ByVal value As String)
			Me._UsrCad_AvalFor = value
		End Set
	End Property
	Public Overridable Property DtCad_AvalFor() As Date
		Get
			Return _DtCad_AvalFor
		End Get
		Set(ByVal value As Date)
			Me._DtCad_AvalFor = value
		End Set
	End Property
	Public Overridable Property UsrAltAvalFor() As String
		Get
			Return _UsrAltAvalFor
		End Get
		Set(ByVal value As String)
			Me._UsrAltAvalFor = value
		End Set
	End Property
	Public Overridable Property DtAltAvalFor() As Date
		Get
			Return _DtAltAvalFor
		End Get
		Set(ByVal value As Date)
			Me._DtAltAvalFor = value
		End Set
	End Property
	Public Overridable Property CodResp_AvalFor() As Integer
		Get
			Return _CodResp_AvalFor
		End Get
		Set(ByVal value As Integer)
			Me._CodResp_AvalFor = value
		End Set
	End Property
	Public Overridable Property Emp_AvalFor() As Short
		Get
			Return _Emp_AvalFor
		End Get
		Set(ByVal value As Short)
			Me._Emp_AvalFor = value
		End Set
	End Property
	Public Overridable Property Anexos_AvalFor() As Integer
		Get
			Return _Anexos_AvalFor
		End Get
		Set(ByVal value As Integer)
			Me._Anexos_AvalFor = value
		End Set
	End Property
	Public Overridable Property Origem_AvalFor() As String
		Get
			Return _Origem_AvalFor
		End Get
		Set(ByVal value As String)
			Me._Origem_AvalFor = value
		End Set
	End Property
	''' <summary>
	''' This is a plain Boolean field, so it reads False until set.
	''' </summary>
	Public Overridable Property Entregue_AvalFor() As Boolean
		Get
			Return _Entregue_AvalFor
		End Get
		Set(ByVal value As Boolean)
			Me._Entregue_AvalFor = value
		End Set
	End Property
	Public Overridable Property Parcela_AvalFor() As Boolean
		Get
			Return _Parcela_AvalFor
		End Get
		Set(ByVal value As Boolean)
			Me._Parcela_AvalFor = value
		End Set
	End Property
	Public Overridable Property CodObr_AvalFor() As String
		Get
			Return _CodObr_AvalFor
		End Get
		Set(ByVal value As String)
			Me._CodObr_AvalFor = value
		End Set
	End Property
	Public Overridable Property ProcCont_AvalFor() As Integer
		Get
			Return _ProcCont_AvalFor
		End Get
		Set(ByVal value As Integer)
			Me._ProcCont_AvalFor = value
		End Set
	End Property
	Public Overridable Property ParcMed_AvalFor() As Integer
		Get
			Return _ParcMed_AvalFor
		End Get
		Set(ByVal value As Integer)
			Me._ParcMed_AvalFor = value
		End Set
	End Property
	Public Overridable Property TipoAval_AvalFor() As Byte
		Get
			Return _TipoAval_AvalFor
		End Get
		Set(ByVal value As Byte)
			Me._TipoAval_AvalFor = value
		End Set
	End Property
	Public Overridable Property LocalOrigem_AvalFor() As Byte
		Get
			Return _LocalOrigem_AvalFor
		End Get
		Set(ByVal value As Byte)
			Me._LocalOrigem_AvalFor = value
		End Set
	End Property

	Dim _ColumnNames As _AvalFornecedor.AvalFornecedorColumnNames
	''' <summary>
	''' Created on the first call and reused for every later call on this instance.
	''' </summary>
	Public Function ColumnNames() As _AvalFornecedor.AvalFornecedorColumnNames
		If _ColumnNames Is Nothing Then _ColumnNames = New _AvalFornecedor.AvalFornecedorColumnNames
		Return _ColumnNames
	End Function

End Class
