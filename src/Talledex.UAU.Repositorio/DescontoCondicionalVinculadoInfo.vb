' Carries one DescontoCondicionalVinculado record as twelve typed fields behind Overridable
' properties, on top of Info. None of the fields is Nullable, so each getter returns its field
' directly, giving type defaults (0, Nothing or Date's default) when the field is unset.
' DescontoCondicionalVinculadoHistInfo holds these same fields plus NumVhist_dcvh. ColumnNames
' returns a per-instance DescontoCondicionalVinculadoColumnNames created on the first call.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio._DescontoCondicionalVinculado
#End Region

''' <summary>
''' Under AutoDual, COM clients see a dual interface generated from these public members, and that
''' interface changes if the members are added to or reordered.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DescontoCondicionalVinculadoInfo
	Inherits Info
	
	Private _Empresa_dcv As Int16
	''' <summary>
	''' Obra_dcv and Tipo_dcv are Strings, so besides text they may hold Nothing; the other fields
	''' are value types and always hold a value.
	''' </summary>
	Private _Obra_dcv As String
	Private _NumVend_dcv As Integer
	Private _NumParc_dcv As Integer
	Private _NumParcGer_dcv As Integer
	Private _Tipo_dcv As String
	Private _TipoValor_dcv As Byte
	Private _Valor_dcv As Double
	Private _ReferenciaDataLimite_dcv As Byte
	Private _Dia_dcv As Int16
	Private _UsrCad_dcv As String
	Private _DataCad_dcv As Date
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Takes the same parameter order as the full constructor of
	''' DescontoCondicionalVinculadoHistInfo but without NumVhist, so Tipo is followed directly by
	''' TipoValor; every value passes through its Overridable setter.
	''' </summary>
	Public Sub New(ByVal Empresa_dcv As Int16, ByVal Obra_dcv As String, ByVal NumVend_dcv As Integer, ByVal NumParc_dcv As Integer, ByVal NumParcGer_dcv As Integer, ByVal Tipo_dcv As String, ByVal TipoValor_dcv As Byte, ByVal Valor_dcv As Double, ByVal ReferenciaDataLimite_dcv As Byte, ByVal Dia_dcv As Int16, ByVal UsrCad_dcv As String, ByVal DataCad_dcv As Date)
		Me.Empresa_dcv = Empresa_dcv
		Me.Obra_dcv = Obra_dcv
		Me.NumVend_dcv = NumVend_dcv
		Me.NumParc_dcv = NumParc_dcv
		Me.NumParcGer_dcv = NumParcGer_dcv
		Me.Tipo_dcv = Tipo_dcv
		Me.TipoValor_dcv = TipoValor_dcv
		Me.Valor_dcv = Valor_dcv
		Me.ReferenciaDataLimite_dcv = ReferenciaDataLimite_dcv
		Me.Dia_dcv = Dia_dcv
		Me.UsrCad_dcv = UsrCad_dcv
		Me.DataCad_dcv = DataCad_dcv
	End Sub

	Public Overridable Property Empresa_dcv As Int16
		Get
			Return Me._Empresa_dcv
		End Get
		Set(value As Int16)
			Me._Empresa_dcv = value
		End Set
	End Property
	
	Public Overridable Property Obra_dcv As String
		Get
			Return Me._Obra_dcv
		End Get
		Set(value As String)
			Me._Obra_dcv = value
		End Set
	End Property
	
	Public Overridable Property NumVend_dcv As Integer
		Get
			Return Me._NumVend_dcv
		End Get
		Set(value As Integer)
			Me._NumVend_dcv = value
		End Set
	End Property
	
	Public Overridable Property NumParc_dcv As Integer
		Get
			Return Me._NumParc_dcv
		End Get
		Set(value As Integer)
			Me._NumParc_dcv = value
		End Set
	End Property
	
	Public Overridable Property NumParcGer_dcv As Integer
		Get
			Return Me._NumParcGer_dcv
		End Get
		Set(value As Integer)
			Me._NumParcGer_dcv = value
		End Set
	End Property
	
	Public Overridable Property Tipo_dcv As String
		Get
			Return Me._Tipo_dcv
		End Get
		Set(value As String)
			Me._Tipo_dcv = value
		End Set
	End Property
	
	Public Overridable Property TipoValor_dcv As Byte
		Get
			Return Me._TipoValor_dcv
		End Get
		Set(value As Byte)
			Me._TipoValor_dcv = value
		End Set
	End Property
	
	Public Overridable Property Valor_dcv As Double
		Get
			Return Me._Valor_dcv
		End Get
		Set(value As Double)
			Me._Valor_dcv = value
		End Set
	End Property
	
	Public Overridable Property ReferenciaDataLimite_dcv As Byte
		Get
			Return Me._ReferenciaDataLimite_dcv
		End Get
		Set(value As Byte)
			Me._ReferenciaDataLimite_dcv = value
		End Set
	End Property
	
	Public Overridable Property Dia_dcv As Int16
		Get
			Return Me._Dia_dcv
		End Get
		Set(value As Int16)
			Me._Dia_dcv = value
		End Set
	End Property
	
	Public Overridable Property UsrCad_dcv As String
		Get
			Return Me._UsrCad_dcv
		End Get
		Set(value As String)
			Me._UsrCad_dcv = value
		End Set
	End Property
	
	Public Overridable Property DataCad_dcv As Date
		Get
			Return Me._DataCad_dcv
		End Get
		Set(value As Date)
			Me._DataCad_dcv = value
		End Set
	End Property

	Private _columnNames As DescontoCondicionalVinculadoColumnNames

	''' <summary>
	''' The first call allocates the column-name object, and later calls on the same instance return
	''' that object instead of a new one.
	''' </summary>
	Public Function ColumnNames() As DescontoCondicionalVinculadoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New DescontoCondicionalVinculadoColumnNames
		End If
		Return _columnNames
	End Function

End Class
