' Carries one DescItensContratoHist record as sixteen typed fields behind Overridable properties,
' on top of Info. Four fields (Taxa, DtCriacao, Forn and Valor) are Nullable, but their properties
' expose plain Double, Date and Integer values, wrapping on set and unwrapping with .Value on get.
' The parameterless constructor leaves those four without a value and the full one fills every
' field through the setters. ColumnNames returns a per-instance column-name object created on
' first request.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio._DescItensContratoHist
#End Region

''' <summary>
''' AutoDual exposes every public member here through a COM dual interface generated from the class,
''' so the member list and its order are visible to COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DescItensContratoHistInfo
	Inherits Info
	
	Private _Empresa_descIHist As Int16
	Private _Contrato_descIHist As Integer
	Private _NumHist_DescIHist As Integer
	Private _Item_descIHist As Int16
	Private _Cod_DescIHist As String
	''' <summary>
	''' Taxa and the later Nullable fields DtCriacao, Forn and Valor have no value until assigned,
	''' so reading their properties on an instance built with New() throws
	''' InvalidOperationException.
	''' </summary>
	Private _Taxa_descIHist As Nullable(Of Double)
	Private _DtCriacao_descIHist As Nullable(Of Date)
	''' <summary>
	''' Venc is kept as a String rather than a Date, so no date conversion or validation happens in
	''' this class; it and the other String fields may hold Nothing.
	''' </summary>
	Private _Venc_descIHist As String
	Private _ItemProc_descIHist As String
	Private _Forn_descIHist As Nullable(Of Integer)
	Private _CAP_descIHist As String
	Private _Quem_descIHist As String
	Private _CodigoCmf_descIHist As String
	Private _ChqNominal_descIHist As String
	Private _Valor_descIHist As Nullable(Of Double)
	''' <summary>
	''' This is a plain Boolean, not Nullable, so it reads as False when never set rather than
	''' throwing.
	''' </summary>
	Private _FornProcPrincipal_DescIHist As Boolean
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Assigns through the Overridable properties, so subclass setter overrides see each value;
	''' every value-type argument is non-nullable, so after this call all four Nullable fields hold
	''' values and no getter throws.
	''' </summary>
	Public Sub New(ByVal Empresa_descIHist As Int16, ByVal Contrato_descIHist As Integer, ByVal NumHist_DescIHist As Integer, ByVal Item_descIHist As Int16, ByVal Cod_DescIHist As String, ByVal Taxa_descIHist As Double, ByVal DtCriacao_descIHist As Date, ByVal Venc_descIHist As String, ByVal ItemProc_descIHist As String, ByVal Forn_descIHist As Integer, ByVal CAP_descIHist As String, ByVal Quem_descIHist As String, ByVal CodigoCmf_descIHist As String, ByVal ChqNominal_descIHist As String, ByVal Valor_descIHist As Double, ByVal FornProcPrincipal_DescIHist As Boolean)
		Me.Empresa_descIHist = Empresa_descIHist
		Me.Contrato_descIHist = Contrato_descIHist
		Me.NumHist_DescIHist = NumHist_DescIHist
		Me.Item_descIHist = Item_descIHist
		Me.Cod_DescIHist = Cod_DescIHist
		Me.Taxa_descIHist = Taxa_descIHist
		Me.DtCriacao_descIHist = DtCriacao_descIHist
		Me.Venc_descIHist = Venc_descIHist
		Me.ItemProc_descIHist = ItemProc_descIHist
		Me.Forn_descIHist = Forn_descIHist
		Me.CAP_descIHist = CAP_descIHist
		Me.Quem_descIHist = Quem_descIHist
		Me.CodigoCmf_descIHist = CodigoCmf_descIHist
		Me.ChqNominal_descIHist = ChqNominal_descIHist
		Me.Valor_descIHist = Valor_descIHist
		Me.FornProcPrincipal_DescIHist = FornProcPrincipal_DescIHist
	End Sub

	Public Overridable Property Empresa_descIHist As Int16
		Get
			Return Me._Empresa_descIHist
		End Get
		Set(value As Int16)
			Me._Empresa_descIHist = value
		End Set
	End Property
	
	Public Overridable Property Contrato_descIHist As Integer
		Get
			Return Me._Contrato_descIHist
		End Get
		Set(value As Integer)
			Me._Contrato_descIHist = value
		End Set
	End Property
	
	Public Overridable Property NumHist_DescIHist As Integer
		Get
			Return Me._NumHist_DescIHist
		End Get
		Set(value As Integer)
			Me._NumHist_DescIHist = value
		End Set
	End Property
	
	Public Overridable Property Item_descIHist As Int16
		Get
			Return Me._Item_descIHist
		End Get
		Set(value As Int16)
			Me._Item_descIHist = value
		End Set
	End Property
	
	Public Overridable Property Cod_DescIHist As String
		Get
			Return Me._Cod_DescIHist
		End Get
		Set(value As String)
			Me._Cod_DescIHist = value
		End Set
	End Property
	
	Public Overridable Property Taxa_descIHist As Double
		Get
			Return Me._Taxa_descIHist.Value
		End Get
		Set(value As Double)
			Me._Taxa_descIHist = value
		End Set
	End Property
	
	''' <summary>
	''' Example: after New DescItensContratoHistInfo(), reading DtCriacao_descIHist throws; once it
	''' is set to any Date, the getter returns that Date, and this property cannot return the field
	''' to empty.
	''' </summary>
	Public Overridable Property DtCriacao_descIHist As Date
		Get
			Return Me._DtCriacao_descIHist.Value
		End Get
		Set(value As Date)
			Me._DtCriacao_descIHist = value
		End Set
	End Property
	
	Public Overridable Property Venc_descIHist As String
		Get
			Return Me._Venc_descIHist
		End Get
		Set(value As String)
			Me._Venc_descIHist = value
		End Set
	End Property
	
	Public Overridable Property ItemProc_descIHist As String
		Get
			Return Me._ItemProc_descIHist
		End Get
		Set(value As String)
			Me._ItemProc_descIHist = value
		End Set
	End Property
	
	Public Overridable Property Forn_descIHist As Integer
		Get
			Return Me._Forn_descIHist.Value
		End Get
		Set(value As Integer)
			Me._Forn_descIHist = value
		End Set
	End Property
	
	Public Overridable Property CAP_descIHist As String
		Get
			Return Me._CAP_descIHist
		End Get
		Set(value As String)
			Me._CAP_descIHist = value
		End Set
	End Property
	
	Public Overridable Property Quem_descIHist As String
		Get
			Return Me._Quem_descIHist
		End Get
		Set(value As String)
			Me._Quem_descIHist = value
		End Set
	End Property
	
	Public Overridable Property CodigoCmf_descIHist As String
		Get
			Return Me._CodigoCmf_descIHist
		End Get
		Set(value As String)
			Me._CodigoCmf_descIHist = value
		End Set
	End Property
	
	Public Overridable Property ChqNominal_descIHist As String
		Get
			Return Me._ChqNominal_descIHist
		End Get
		Set(value As String)
			Me._ChqNominal_descIHist = value
		End Set
	End Property
	
	Public Overridable Property Valor_descIHist As Double
		Get
			Return Me._Valor_descIHist.Value
		End Get
		Set(value As Double)
			Me._Valor_descIHist = value
		End Set
	End Property
	
	Public Overridable Property FornProcPrincipal_DescIHist As Boolean
		Get
			Return Me._FornProcPrincipal_DescIHist
		End Get
		Set(value As Boolean)
			Me._FornProcPrincipal_DescIHist = value
		End Set
	End Property

	Private _columnNames As DescItensContratoHistColumnNames

	''' <summary>
	''' On the first call this stores a new DescItensContratoHistColumnNames in _columnNames, and
	''' every later call returns that stored object.
	''' </summary>
	Public Function ColumnNames() As DescItensContratoHistColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New DescItensContratoHistColumnNames
		End If
		Return _columnNames
	End Function

End Class
