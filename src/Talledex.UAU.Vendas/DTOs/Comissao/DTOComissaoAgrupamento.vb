' Flat holder for twenty values of one grouped record. Each public property reads and writes a
' matching private auto-property, with no validation or conversion. The nullable types (Double?,
' Short?, Date?, Integer?) mark values that may be absent. Plain numeric and Byte values default
' to 0, and strings default to Nothing, when never set. ComClass exposes the public members to COM
' clients, and Dispose only flips a flag, so an instance holds no resources and stays usable after
' disposal.
Imports System.Runtime.InteropServices

Namespace DTOs.Comissao
	<ComClass()>
	Public Class DTOComissaoAgrupamento : Implements IDisposable

		''' <summary>
		''' Leaves every member at its type default, for example Status_ctrc reads 0 and
		''' PorcentVenda_ctrc reads Nothing until assigned.
		''' </summary>
		Public Sub New()
		End Sub
		
		#Region "Member Filter"
		''' <summary>
		''' The backing members are private auto-properties, each storing its own value; the public
		''' properties below only forward to them.
		''' </summary>
		Private Property _Empresa_ctrc As Short
		Private Property _CodPes_ctrc As Integer
		Private Property _Obra_ctrc As String
		Private Property _NumVend_ctrc As Integer
		Private Property _NumComissao_ctrc As Integer
		Private Property _CodCargo_ctrc As String
		Private Property _ValComissao_ctrc As Double
		''' <summary>
		''' Nothing here means no value was given, so readers must check HasValue before using
		''' Value.
		''' </summary>
		Private Property _PorcentVenda_ctrc As Double?
		Private Property _Status_ctrc As Byte
		Private Property _GerarProcesso_ctrc As Byte
		Private Property _Obs_ctrc As String
		Private Property _PgtoDireto_ctrc As Byte
		Private Property _TipoLanc_ctrc As Byte
		Private Property _EmpresaBanco_ctrc As Short?
		Private Property _NumeroBanco_ctrc As Short?
		Private Property _ContaBanco_ctrc As String
		''' <summary>
		''' Date? lets this value stay Nothing instead of taking Date's default value.
		''' </summary>
		Private Property _DataPrevPgto_ctrc As Date?
		Private Property _NumParc_ctrc As Integer?
		''' <summary>
		''' This member and _TipoPar_ctc carry the _ctc suffix rather than _ctrc, and their public
		''' properties keep the same names.
		''' </summary>
		Private Property _NumParcGer_ctc As Integer?
		Private Property _TipoPar_ctc As String
		#End Region
		
		#Region "Propriedades DTO"
		Public Property Empresa_ctrc As Short
			Get
				Return _Empresa_ctrc
			End Get
			Set(value As Short)
				_Empresa_ctrc = value
			End Set
		End Property
		
		Public Property CodPes_ctrc As Integer
			Get
				Return _CodPes_ctrc
			End Get
			Set(value As Integer)
				_CodPes_ctrc = value
			End Set
		End Property
		
		Public Property Obra_ctrc As String
			Get
				Return _Obra_ctrc
			End Get
			Set(value As String)
				_Obra_ctrc = value
			End Set
		End Property
		
		Public Property NumVend_ctrc As Integer
			Get
				Return _NumVend_ctrc
			End Get
			Set(value As Integer)
				_NumVend_ctrc = value
			End Set
		End Property
		
		Public Property NumComissao_ctrc As Integer
			Get
				Return _NumComissao_ctrc
			End Get
			Set(value As Integer)
				_NumComissao_ctrc = value
			End Set
		End Property
		
		Public Property CodCargo_ctrc As String
			Get
				Return _CodCargo_ctrc
			End Get
			Set(value As String)
				_CodCargo_ctrc = value
			End Set
		End Property
		
		Public Property ValComissao_ctrc As Double
			Get
				Return _ValComissao_ctrc
			End Get
			Set(value As Double)
				_ValComissao_ctrc = value
			End Set
		End Property
		
		''' <summary>
		''' Nothing passes through unchanged in both directions.
		''' </summary>
		Public Property PorcentVenda_ctrc As Double?
			Get
				Return _PorcentVenda_ctrc
			End Get
			Set(value As Double?)
				_PorcentVenda_ctrc = value
			End Set
		End Property
		
		Public Property Status_ctrc As Byte
			Get
				Return _Status_ctrc
			End Get
			Set(value As Byte)
				_Status_ctrc = value
			End Set
		End Property
		
		Public Property GerarProcesso_ctrc As Byte
			Get
				Return _GerarProcesso_ctrc
			End Get
			Set(value As Byte)
				_GerarProcesso_ctrc = value
			End Set
		End Property
		
		Public Property Obs_ctrc As String
			Get
				Return _Obs_ctrc
			End Get
			Set(value As String)
				_Obs_ctrc = value
			End Set
		End Property
		
		Public Property PgtoDireto_ctrc As Byte
			Get
				Return _PgtoDireto_ctrc
			End Get
			Set(value As Byte)
				_PgtoDireto_ctrc = value
			End Set
		End Property
		
		Public Property TipoLanc_ctrc As Byte
			Get
				Return _TipoLanc_ctrc
			End Get
			Set(value As Byte)
				_TipoLanc_ctrc = value
			End Set
		End Property
		
		Public Property EmpresaBanco_ctrc As Short?
			Get
				Return _EmpresaBanco_ctrc
			End Get
			Set(value As Short?)
				_EmpresaBanco_ctrc = value
			End Set
		End Property
		
		Public Property NumeroBanco_ctrc As Short?
			Get
				Return _NumeroBanco_ctrc
			End Get
			Set(value As Short?)
				_NumeroBanco_ctrc = value
			End Set
		End Property
		
		Public Property ContaBanco_ctrc As String
			Get
				Return _ContaBanco_ctrc
			End Get
			Set(value As String)
				_ContaBanco_ctrc = value
			End Set
		End Property
		
		''' <summary>
		''' Nothing passes through as is, so a missing date is not replaced by any default.
		''' </summary>
		Public Property DataPrevPgto_ctrc As Date?
			Get
				Return _DataPrevPgto_ctrc
			End Get
			Set(value As Date?)
				_DataPrevPgto_ctrc = value
			End Set
		End Property
		
		Public Property NumParc_ctrc As Integer?
			Get
				Return _NumParc_ctrc
			End Get
			Set(value As Integer?)
				_NumParc_ctrc = value
			End Set
		End Property

		Public Property NumParcGer_ctc As Integer?
			Get
				Return _NumParcGer_ctc
			End Get
			Set(value As Integer?)
				_NumParcGer_ctc = value
			End Set
		End Property

		Public Property TipoPar_ctc As String
			Get
				Return _TipoPar_ctc
			End Get
			Set(value As String)
				_TipoPar_ctc = value
			End Set
		End Property
		#End Region
		
		#Region "IDisposable Support"
		Private disposedValue As Boolean
		
		''' <summary>
		''' The flag is set on every call, outside the empty If, and disposing is never read, so no
		''' resource is released either way.
		''' </summary>
		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not Me.disposedValue Then
			End If
			Me.disposedValue = True
		End Sub	
		
		Public Sub Dispose() Implements IDisposable.Dispose
			' Unlike DTOComissao.Dispose, this does not call GC.SuppressFinalize; the class
			' declares no finalizer, so collection is unaffected.
			Me.Dispose(True)
		End Sub
		#End Region

	End Class
End Namespace
