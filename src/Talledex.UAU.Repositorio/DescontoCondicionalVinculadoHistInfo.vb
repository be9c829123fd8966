' Carries one DescontoCondicionalVinculadoHist record as typed fields behind Overridable
' properties, on top of Info. Its fields match those of DescontoCondicionalVinculadoInfo, with the
' suffix _dcvh in place of _dcv, plus NumVhist_dcvh between Tipo and TipoValor. No field is
' Nullable, so every getter returns its field directly and never throws, and unset members read as
' type defaults. ColumnNames lazily supplies a per-instance column-name object.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio._DescontoCondicionalVinculadoHist
#End Region

''' <summary>
''' AutoDual publishes a COM dual interface built from these public members, so adding or reordering
''' them alters that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DescontoCondicionalVinculadoHistInfo
	Inherits Info
	
	Private _Empresa_dcvh As Int16
	Private _Obra_dcvh As String
	Private _NumVend_dcvh As Integer
	Private _NumParc_dcvh As Integer
	Private _NumParcGer_dcvh As Integer
	Private _Tipo_dcvh As String
	''' <summary>
	''' This is the one field with no counterpart in DescontoCondicionalVinculadoInfo, so the values
	''' of that type alone cannot fill every field of this one.
	''' </summary>
	Private _NumVhist_dcvh As Integer
	Private _TipoValor_dcvh As Byte
	''' <summary>
	''' This is a plain Double, so it reads as zero after the parameterless constructor, and that
	''' cannot be told apart from a stored zero.
	''' </summary>
	Private _Valor_dcvh As Double
	Private _ReferenciaDataLimite_dcvh As Byte
	Private _Dia_dcvh As Int16
	Private _UsrCad_dcvh As String
	''' <summary>
	''' This is a plain Date, so it holds Date's default value until assigned instead of being
	''' empty.
	''' </summary>
	Private _DataCad_dcvh As Date
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Parameter order follows the field order, with NumVhist_dcvh seventh; each value is assigned
	''' through its Overridable property, so subclass overrides run during construction.
	''' </summary>
	Public Sub New(ByVal Empresa_dcvh As Int16, ByVal Obra_dcvh As String, ByVal NumVend_dcvh As Integer, ByVal NumParc_dcvh As Integer, ByVal NumParcGer_dcvh As Integer, ByVal Tipo_dcvh As String, ByVal NumVhist_dcvh As Integer, ByVal TipoValor_dcvh As Byte, ByVal Valor_dcvh As Double, ByVal ReferenciaDataLimite_dcvh As Byte, ByVal Dia_dcvh As Int16, ByVal UsrCad_dcvh As String, ByVal DataCad_dcvh As Date)
		Me.Empresa_dcvh = Empresa_dcvh
		Me.Obra_dcvh = Obra_dcvh
		Me.NumVend_dcvh = NumVend_dcvh
		Me.NumParc_dcvh = NumParc_dcvh
		Me.NumParcGer_dcvh = NumParcGer_dcvh
		Me.Tipo_dcvh = Tipo_dcvh
		Me.NumVhist_dcvh = NumVhist_dcvh
		Me.TipoValor_dcvh = TipoValor_dcvh
		Me.Valor_dcvh = Valor_dcvh
		Me.ReferenciaDataLimite_dcvh = ReferenciaDataLimite_dcvh
		Me.Dia_dcvh = Dia_dcvh
		Me.UsrCad_dcvh = UsrCad_dcvh
		Me.DataCad_dcvh = DataCad_dcvh
	End Sub

	Public Overridable Property Empresa_dcvh As Int16
		Get
			Return Me._Empresa_dcvh
		End Get
		Set(value As Int16)
			Me._Empresa_dcvh = value
		End Set
	End Property
	
	Public Overridable Property Obra_dcvh As String
		Get
			Return Me._Obra_dcvh
		End Get
		Set(value As String)
			Me._Obra_dcvh = value
		End Set
	End Property
	
	Public Overridable Property NumVend_dcvh As Integer
		Get
			Return Me._NumVend_dcvh
		End Get
		Set(value As Integer)
			Me._NumVend_dcvh = value
		End Set
	End Property
	
	Public Overridable Property NumParc_dcvh As Integer
		Get
			Return Me._NumParc_dcvh
		End Get
		Set(value As Integer)
			Me._NumParc_dcvh = value
		End Set
	End Property
	
	Public Overridable Property NumParcGer_dcvh As Integer
		Get
			Return Me._NumParcGer_dcvh
		End Get
		Set(value As Integer)
			Me._NumParcGer_dcvh = value
		End Set
	End Property
	
	Public Overridable Property Tipo_dcvh As String
		Get
			Return Me._Tipo_dcvh
		End Get
		Set(value As String)
			Me._Tipo_dcvh = value
		End Set
	End Property
	
	Public Overridable Property NumVhist_dcvh As Integer
		Get
			Return Me._NumVhist_dcvh
		End Get
		Set(value As Integer)
			Me._NumVhist_dcvh = value
		End Set
	End Property
	
	Public Overridable Property TipoValor_dcvh As Byte
		Get
			Return Me._TipoValor_dcvh
		End Get
		Set(value As Byte)
			Me._TipoValor_dcvh = value
		End Set
	End Property
	
	Public Overridable Property Valor_dcvh As Double
		Get
			Return Me._Valor_dcvh
		End Get
		Set(value As Double)
			Me._Valor_dcvh = value
		End Set
	End Property
	
	Public Overridable Property ReferenciaDataLimite_dcvh As Byte
		Get
			Return Me._ReferenciaDataLimite_dcvh
		End Get
		Set(value As Byte)
			Me._ReferenciaDataLimite_dcvh = value
		End Set
	End Property
	
	Public Overridable Property Dia_dcvh As Int16
		Get
			Return Me._Dia_dcvh
		End Get
		Set(value As Int16)
			Me._Dia_dcvh = value
		End Set
	End Property
	
	Public Overridable Property UsrCad_dcvh As String
		Get
			Return Me._UsrCad_dcvh
		End Get
		Set(value As String)
			Me._UsrCad_dcvh = value
		End Set
	End Property
	
	Public Overridable Property DataCad_dcvh As Date
		Get
			Return Me._DataCad_dcvh
		End Get
		Set(value As Date)
			Me._DataCad_dcvh = value
		End Set
	End Property

	Private _columnNames As DescontoCondicionalVinculadoHistColumnNames

	''' <summary>
	''' The first call creates the DescontoCondicionalVinculadoHistColumnNames, and later calls on
	''' this instance return that same object.
	''' </summary>
	Public Function ColumnNames() As DescontoCondicionalVinculadoHistColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New DescontoCondicionalVinculadoHistColumnNames
		End If
		Return _columnNames
	End Function

End Class
