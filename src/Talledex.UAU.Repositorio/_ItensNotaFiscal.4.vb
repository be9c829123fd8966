' Names the columns of the table behind _ItensNotaFiscal, a SqlClientEntity, and provides three
' nested helpers that share nothing but those column names. ColumnNames gives each column as a
' string constant. WhereClause hands out one WhereParameter per column. Each parameter is fetched
' on first read from a single shared TearOffWhereParameter and then cached, so conditions set on
' it survive later reads. MyFields is a private holder of one ADODB.Field reference per column,
' with plain properties that neither check nor convert anything.
Imports Talledex.UAU.DAL
Imports System
Imports System.Data
Imports System.Runtime.InteropServices


Imports UAU = Talledex.UAU.DAL
' The ADODB stand-in declares ADODB itself, naming the same objects as UAUADODB.
#If False Then
Imports ADODB = UAUADODB
#End If

Partial Public MustInherit Class _ItensNotaFiscal
	Inherits SqlClientEntity

#Region "ItensNotaFiscalColumnNames"
	Partial Public Class ItensNotaFiscalColumnNames
    End Class

		''' <summary>
		''' Each constant's value is exactly its own identifier, so callers can name a column
		''' through a constant instead of a literal and a misspelling fails at compile time.
		''' ComVisible(False) keeps the class out of the assembly's COM-visible types.
		''' </summary>
		<ComVisible(False)> Public Class ColumnNames
			Public Const EmpresaNf_inf As String = "EmpresaNf_inf"
			Public Const Num_inf As String = "Num_inf"
			Public Const Unid_inf As String = "Unid_inf"
			Public Const Qtde_inf As String = "Qtde_inf"
			Public Const Desc_inf As String = "Desc_inf"
			Public Const NumNf_inf As String = "NumNf_inf"
			Public Const NumServ_inf As String = "NumServ_inf"
			Public Const DescrServ_inf As String = "DescrServ_inf"
			Public Const ValTotServ_inf As String = "ValTotServ_inf"
			Public Const CalcImposto_inf As String = "CalcImposto_inf"
			Public Const CFOP_inf As String = "CFOP_inf"
			Public Const ValUnit_inf As String = "ValUnit_inf"
			Public Const Tipo_inf As String = "Tipo_inf"
			''' <summary>
			''' The PIS and COFINS columns come in pairs (NumST, ValBase, Porc, Val, ST), and each
			''' name has a matching WhereClause field and MyFields property further down.
			''' </summary>
			Public Const NumSTPis_inf As String = "NumSTPis_inf"
			Public Const NumSTCofins_inf As String = "NumSTCofins_inf"
			Public Const ValBasePisDebito_inf As String = "ValBasePisDebito_inf"
			Public Const PorcPisDebito_inf As String = "PorcPisDebito_inf"
			Public Const ValPisDebito_inf As String = "ValPisDebito_inf"
			Public Const ValBaseCofinsDebito_inf As String = "ValBaseCofinsDebito_inf"
			Public Const PorcCofinsDebito_inf As String = "PorcCofinsDebito_inf"
			Public Const ValCofinsDebito_inf As String = "ValCofinsDebito_inf"
			Public Const STPis_inf As String = "STPis_inf"
			Public Const STCofins_inf As String = "STCofins_inf"
			Public Const ValDesconto_inf As String = "ValDesconto_inf"
			Public Const ValBaseCalculoISS_inf As String = "ValBaseCalculoISS_inf"
			Public Const PorcISS_inf As String = "PorcISS_inf"
			Public Const ValISS_inf As String = "ValISS_inf"
			Public Const PorcISSRetido_inf As String = "PorcISSRetido_inf"
			Public Const ValISSRetido_inf As String = "ValISSRetido_inf"
			Public Const NumApi_inf As String = "NumApi_inf"
			Public Const NumMscPlc_inf As String = "NumMscPlc_inf"
			Public Const AnoPlc_inf As String = "AnoPlc_inf"
			''' <summary>
			''' Last column name. Adding a column means adding a constant here, a cached field in
			''' WhereClause and a property in MyFields, because each section repeats the same name.
			''' </summary>
			Public Const ContaPlc_inf As String = "ContaPlc_inf"


		End Class
#End Region

#Region "Where Clause"
	<ComVisible(False)> Partial Public Class WhereClause

		''' <summary>
		''' Set once by the constructor and never reassigned in this class. No Nothing check is
		''' made, so a Nothing entity is stored as given.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read, then holds the single TearOffWhereParameter
		''' that every column property draws from.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Only stores the entity. Building the TearOffWhereParameter is deferred to the TearOff
		''' getter, so a WhereClause whose columns are never read never creates one.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub

		''' <summary>
		''' Lazily creates the TearOffWhereParameter, passing this WhereClause as its owner, and
		''' returns that same instance on every later read.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' Once _tearOff is assigned, nothing in this class resets it, so the Nothing test
				' succeeds only on the first read.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' For example, the first read of EmpresaNf_inf finds this field Nothing, reads TearOff
		''' (creating it if needed), stores TearOff.EmpresaNf_inf and returns it. A second read
		''' skips TearOff entirely and returns the stored object, so both reads see the same
		''' conditions.
		''' </summary>
		Private _EmpresaNf_inf_W As WhereParameter = Nothing
		Public ReadOnly Property EmpresaNf_inf() As WhereParameter 
			Get
				' If TearOff.EmpresaNf_inf ever returned Nothing, the field would stay Nothing and
				' the next read would query TearOff again rather than cache the empty result.
				If _EmpresaNf_inf_W Is Nothing Then
					_EmpresaNf_inf_W = TearOff.EmpresaNf_inf
				End If
				Return _EmpresaNf_inf_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as EmpresaNf_inf. The cached parameter is independent of the other
		''' columns' parameters even though all come from one TearOffWhereParameter.
		''' </summary>
		Private _Num_inf_W As WhereParameter = Nothing
		Public ReadOnly Property Num_inf() As WhereParameter 
			Get
				If _Num_inf_W Is Nothing Then
					_Num_inf_W = TearOff.Num_inf
				End If
				Return _Num_inf_W
			End Get
		End Property

		Private _Unid_inf_W As WhereParameter = Nothing
		Public ReadOnly Property Unid_inf() As WhereParameter 
			Get
				If _Unid_inf_W Is Nothing Then
					_Unid_inf_W = TearOff.Unid_inf
				End If
				Return _Unid_inf_W
			End Get
		End Property

		Private _Qtde_inf_W As WhereParameter = Nothing
		Public ReadOnly Property Qtde_inf() As WhereParameter 
			Get
				If _Qtde_inf_W Is Nothing Then
					_Qtde_inf_W = TearOff.Qtde_inf
				End If
				Return _Qtde_inf_W
			End Get
		End Property

		Private _Desc_inf_W As WhereParameter = Nothing
		Public ReadOnly Property Desc_inf() As WhereParameter 
			Get
				If _Desc_inf_W Is Nothing Then
					_Desc_inf_W = TearOff.Desc_inf
				End If
				Return _Desc_inf_W
			End Get
		End Property

		''' <summary>
		''' Caching here means whatever TearOff.NumNf_inf returns on later accesses is ignored once
		''' the first result is stored.
		''' </summary>
		Private _NumNf_inf_W As WhereParameter = Nothing
		Public ReadOnly Property NumNf_inf() As WhereParameter 
			Get
				If _NumNf_inf_W Is Nothing Then
					_NumNf_inf_W = TearOff.NumNf_inf
				End If
				Return _NumNf_inf_W
			End Get
		End Property

		Private _NumServ_inf_W As WhereParameter = Nothing
		Public ReadOnly Property NumServ_inf() As WhereParameter 
			Get
				If _NumServ_inf_W Is Nothing Then
					_NumServ_inf_W = TearOff.NumServ_inf
				End If
				Return _NumServ_inf_W
			End Get
		End Property

		Private _DescrServ_inf_W As WhereParameter = Nothing
		Public ReadOnly Property DescrServ_inf() As WhereParameter 
			Get
				If _DescrServ_inf_W Is Nothing Then
					_DescrServ_inf_W = TearOff.DescrServ_inf
				End If
				Return _DescrServ_inf_W
			End Get
		End Property

		Private _ValTotServ_inf_W As WhereParameter = Nothing
		Public ReadOnly Property ValTotServ_inf() As WhereParameter 
			Get
				If _ValTotServ_inf_W Is Nothing Then
					_ValTotServ_inf_W = TearOff.ValTotServ_inf
				End If
				Return _ValTotServ_inf_W
			End Get
		End Property

		Private _CalcImposto_inf_W As WhereParameter = Nothing
		Public ReadOnly Property CalcImposto_inf() As WhereParameter 
			Get
				If _CalcImposto_inf_W Is Nothing Then
					_CalcImposto_inf_W = TearOff.CalcImposto_inf
				End If
				Return _CalcImposto_inf_W
			End Get
		End Property

		''' <summary>
		''' The first read of any column property, not just this one, is what creates the shared
		''' TearOff. After that, each further first read only adds one more cached parameter.
		''' </summary>
		Private _CFOP_inf_W As WhereParameter = Nothing
		Public ReadOnly Property CFOP_inf() As WhereParameter 
			Get
				If _CFOP_inf_W Is Nothing Then
					_CFOP_inf_W = TearOff.CFOP_inf
				End If
				Return _CFOP_inf_W
			End Get
		End Property

		Private _ValUnit_inf_W As WhereParameter = Nothing
		Public ReadOnly Property ValUnit_inf() As WhereParameter 
			Get
				If _ValUnit_inf_W Is Nothing Then
					_ValUnit_inf_W = TearOff.ValUnit_inf
				End If
				Return _ValUnit_inf_W
			End Get
		End Property

		Private _Tipo_inf_W As WhereParameter = Nothing
		Public ReadOnly Property Tipo_inf() As WhereParameter 
			Get
				If _Tipo_inf_W Is Nothing Then
					_Tipo_inf_W = TearOff.Tipo_inf
				End If
				Return _Tipo_inf_W
			End Get
		End Property

		Private _NumSTPis_inf_W As WhereParameter = Nothing
		Public ReadOnly Property NumSTPis_inf() As WhereParameter 
			Get
				If _NumSTPis_inf_W Is Nothing Then
					_NumSTPis_inf_W = TearOff.NumSTPis_inf
				End If
				Return _NumSTPis_inf_W
			End Get
		End Property

		Private _NumSTCofins_inf_W As WhereParameter = Nothing
		Public ReadOnly Property NumSTCofins_inf() As WhereParameter 
			Get
				If _NumSTCofins_inf_W Is Nothing Then
					_NumSTCofins_inf_W = TearOff.NumSTCofins_inf
				End If
				Return _NumSTCofins_inf_W
			End Get
		End Property

		''' <summary>
		''' Same per-column cache, created on demand from the shared TearOff.
		''' </summary>
		Private _ValBasePisDebito_inf_W As WhereParameter = Nothing
		Public ReadOnly Property ValBasePisDebito_inf() As WhereParameter 
			Get
				If _ValBasePisDebito_inf_W Is Nothing Then
					_ValBasePisDebito_inf_W = TearOff.ValBasePisDebito_inf
				End If
				Return _ValBasePisDebito_inf_W
			End Get
		End Property

		Private _PorcPisDebito_inf_W As WhereParameter = Nothing
		Public ReadOnly Property PorcPisDebito_inf() As WhereParameter 
			Get
				If _PorcPisDebito_inf_W Is Nothing Then
					_PorcPisDebito_inf_W = TearOff.PorcPisDebito_inf
				End If
				Return _PorcPisDebito_inf_W
			End Get
		End Property

		Private _ValPisDebito_inf_W As WhereParameter = Nothing
		Public ReadOnly Property ValPisDebito_inf() As WhereParameter 
			Get
				If _ValPisDebito_inf_W Is Nothing Then
					_ValPisDebito_inf_W = TearOff.ValPisDebito_inf
				End If
				Return _ValPisDebito_inf_W
			End Get
		End Property

		''' <summary>
		''' Same per-column cache as the properties above, filled from TearOff on first read and
		''' returned unchanged afterwards.
		''' </summary>
		Private _ValBaseCofinsDebito_inf_W As WhereParameter = Nothing
		Public ReadOnly Property ValBaseCofinsDebito_inf() As WhereParameter 
			Get
				If _ValBaseCofinsDebito_inf_W Is Nothing Then
					_ValBaseCofinsDebito_inf_W = TearOff.ValBaseCofinsDebito_inf
				End If
				Return _ValBaseCofinsDebito_inf_W
			End Get
		End Property


		''' <summary>
		''' Like the fields above, these start as Nothing. None of the getters in this class reads
		''' or writes them.
		''' </summary>
		Private _PorcCofinsDebito_inf_W As WhereParameter = Nothing

		Private _ValCofinsDebito_inf_W As WhereParameter = Nothing


		Private _STPis_inf_W As WhereParameter = Nothing

		Private _STCofins_inf_W As WhereParameter = Nothing


		Private _ValDesconto_inf_W As WhereParameter = Nothing


		Private _ValBaseCalculoISS_inf_W As WhereParameter = Nothing

		Private _PorcISS_inf_W As WhereParameter = Nothing

		Private _ValISS_inf_W As WhereParameter = Nothing

		Private _PorcISSRetido_inf_W As WhereParameter = Nothing

		Private _ValISSRetido_inf_W As WhereParameter = Nothing


		Private _NumApi_inf_W As WhereParameter = Nothing

		Private _NumMscPlc_inf_W As WhereParameter = Nothing

		Private _AnoPlc_inf_W As WhereParameter = Nothing

		Private _ContaPlc_inf_W As WhereParameter = Nothing

	End Class
#End Region	

#Region "MyFields Class"
		''' <summary>
		''' Private to _ItensNotaFiscal, so only code inside the entity can hold these Field
		''' references. Each property is a bare get/set with one backing field, and a property read
		''' before it is set returns Nothing.
		''' </summary>
		Private Class MyFields

		''' <summary>
		''' The setter stores the reference it is given, with no type or name check. Assigning a
		''' Field from another column is not detected here.
		''' </summary>
		Private _EmpresaNf_inf As ADODB.Field
		Public Property EmpresaNf_inf() As ADODB.Field
			Get
				Return _EmpresaNf_inf
			End Get
			Set(value As ADODB.Field)
				_EmpresaNf_inf = value
			End Set
		End Property

		Private _Num_inf As ADODB.Field
		Public Property Num_inf() As ADODB.Field
			Get
				Return _Num_inf
			End Get
			Set(value As ADODB.Field)
				_Num_inf = value
			End Set
		End Property

		Private _Unid_inf As ADODB.Field
		Public Property Unid_inf() As ADODB.Field
			Get
				Return _Unid_inf
			End Get
			Set(value As ADODB.Field)
				_Unid_inf = value
			End Set
		End Property

		Private _Qtde_inf As ADODB.Field
		Public Property Qtde_inf() As ADODB.Field
			Get
				Return _Qtde_inf
			End Get
			Set(value As ADODB.Field)
				_Qtde_inf = value
			End Set
		End Property

		Private _Desc_inf As ADODB.Field
		Public Property Desc_inf() As ADODB.Field
			Get
				Return _Desc_inf
			End Get
			Set(value As ADODB.Field)
				_Desc_inf = value
			End Set
		End Property

		''' <summary>
		''' Stored and returned exactly as assigned, like every other property in MyFields.
		''' </summary>
		Private _NumNf_inf As ADODB.Field
		Public Property NumNf_inf() As ADODB.Field
			Get
				Return _NumNf_inf
			End Get
			Set(value As ADODB.Field)
				_NumNf_inf = value
			End Set
		End Property

		Private _NumServ_inf As ADODB.Field
		Public Property NumServ_inf() As ADODB.Field
			Get
				Return _NumServ_inf
			End Get
			Set(value As ADODB.Field)
				_NumServ_inf = value
			End Set
		End Property

		Private _DescrServ_inf As ADODB.Field
		Public Property DescrServ_inf() As ADODB.Field
			Get
				Return _DescrServ_inf
			End Get
			Set(value As ADODB.Field)
				_DescrServ_inf = value
			End Set
		End Property

		Private _ValTotServ_inf As ADODB.Field
		Public Property ValTotServ_inf() As ADODB.Field
			Get
				Return _ValTotServ_inf
			End Get
			Set(value As ADODB.Field)
				_ValTotServ_inf = value
			End Set
		End Property

		Private _CalcImposto_inf As ADODB.Field
		Public Property CalcImposto_inf() As ADODB.Field
			Get
				Return _CalcImposto_inf
			End Get
			Set(value As ADODB.Field)
				_CalcImposto_inf = value
			End Set
		End Property

		''' <summary>
		''' As with the other columns, reading this property before any assignment yields Nothing,
		''' so callers must set it first or test for Nothing.
		''' </summary>
		Private _CFOP_inf As ADODB.Field
		Public Property CFOP_inf() As ADODB.Field
			Get
				Return _CFOP_inf
			End Get
			Set(value As ADODB.Field)
				_CFOP_inf = value
			End Set
		End Property

		Private _ValUnit_inf As ADODB.Field
		Public Property ValUnit_inf() As ADODB.Field
			Get
				Return _ValUnit_inf
			End Get
			Set(value As ADODB.Field)
				_ValUnit_inf = value
			End Set
		End Property

		Private _Tipo_inf As ADODB.Field
		Public Property Tipo_inf() As ADODB.Field
			Get
				Return _Tipo_inf
			End Get
			Set(value As ADODB.Field)
				_Tipo_inf = value
			End Set
		End Property

		Private _NumSTPis_inf As ADODB.Field
		Public Property NumSTPis_inf() As ADODB.Field
			Get
				Return _NumSTPis_inf
			End Get
			Set(value As ADODB.Field)
				_NumSTPis_inf = value
			End Set
		End Property

		Private _NumSTCofins_inf As ADODB.Field
		Public Property NumSTCofins_inf() As ADODB.Field
			Get
				Return _NumSTCofins_inf
			End Get
			Set(value As ADODB.Field)
				_NumSTCofins_inf = value
			End Set
		End Property

		Private _ValBasePisDebito_inf As ADODB.Field
		Public Property ValBasePisDebito_inf() As ADODB.Field
			Get
				Return _ValBasePisDebito_inf
			End Get
			Set(value As ADODB.Field)
				_ValBasePisDebito_inf = value
			End Set
		End Property

		Private _PorcPisDebito_inf As ADODB.Field
		Public Property PorcPisDebito_inf() As ADODB.Field
			Get
				Return _PorcPisDebito_inf
			End Get
			Set(value As ADODB.Field)
				_PorcPisDebito_inf = value
			End Set
		End Property

		Private _ValPisDebito_inf As ADODB.Field
		Public Property ValPisDebito_inf() As ADODB.Field
			Get
				Return _ValPisDebito_inf
			End Get
			Set(value As ADODB.Field)
				_ValPisDebito_inf = value
			End Set
		End Property

		Private _ValBaseCofinsDebito_inf As ADODB.Field
		Public Property ValBaseCofinsDebito_inf() As ADODB.Field
			Get
				Return _ValBaseCofinsDebito_inf
			End Get
			Set(value As ADODB.Field)
				_ValBaseCofinsDebito_inf = value
			End Set
		End Property

		''' <summary>
		''' Pairs with ValBaseCofinsDebito_inf and ValCofinsDebito_inf. The holder keeps them as
		''' separate references and does no arithmetic between them.
		''' </summary>
		Private _PorcCofinsDebito_inf As ADODB.Field
		Public Property PorcCofinsDebito_inf() As ADODB.Field
			Get
				Return _PorcCofinsDebito_inf
			End Get
			Set(value As ADODB.Field)
				_PorcCofinsDebito_inf = value
			End Set
		End Property

		Private _ValCofinsDebito_inf As ADODB.Field
		Public Property ValCofinsDebito_inf() As ADODB.Field
			Get
				Return _ValCofinsDebito_inf
			End Get
			Set(value As ADODB.Field)
				_ValCofinsDebito_inf = value
			End Set
		End Property

		Private _STPis_inf As ADODB.Field
		Public Property STPis_inf() As ADODB.Field
			Get
				Return _STPis_inf
			End Get
			Set(value As ADODB.Field)
				_STPis_inf = value
			End Set
		End Property

		Private _STCofins_inf As ADODB.Field
		Public Property STCofins_inf() As ADODB.Field
			Get
				Return _STCofins_inf
			End Get
			Set(value As ADODB.Field)
				_STCofins_inf = value
			End Set
		End Property

		Private _ValDesconto_inf As ADODB.Field
		Public Property ValDesconto_inf() As ADODB.Field
			Get
				Return _ValDesconto_inf
			End Get
			Set(value As ADODB.Field)
				_ValDesconto_inf = value
			End Set
		End Property

		''' <summary>
		''' The ISS columns (base, percentage, value, retained percentage and retained value) are
		''' five independent references here. Nothing in this class keeps them consistent with one
		''' another.
		''' </summary>
		Private _ValBaseCalculoISS_inf As ADODB.Field
		Public Property ValBaseCalculoISS_inf() As ADODB.Field
			Get
				Return _ValBaseCalculoISS_inf
			End Get
			Set(value As ADODB.Field)
				_ValBaseCalculoISS_inf = value
			End Set
		End Property

		Private _PorcISS_inf As ADODB.Field
		Public Property PorcISS_inf() As ADODB.Field
			Get
				Return _PorcISS_inf
			End Get
			Set(value As ADODB.Field)
				_PorcISS_inf = value
			End Set
		End Property

		Private _ValISS_inf As ADODB.Field
		Public Property ValISS_inf() As ADODB.Field
			Get
				Return _ValISS_inf
			End Get
			Set(value As ADODB.Field)
				_ValISS_inf = value
			End Set
		End Property

		Private _PorcISSRetido_inf As ADODB.Field
		Public Property PorcISSRetido_inf() As ADODB.Field
			Get
				Return _PorcISSRetido_inf
			End Get
			Set(value As ADODB.Field)
				_PorcISSRetido_inf = value
			End Set
		End Property

		''' <summary>
		''' Holds the reference for ValISSRetido_inf. Any Field object, or Nothing, is accepted as
		''' given.
		''' </summary>
		Private _ValISSRetido_inf As ADODB.Field
		Public Property ValISSRetido_inf() As ADODB.Field
			Get
				Return _ValISSRetido_inf
			End Get
			Set(value As ADODB.Field)
				_ValISSRetido_inf = value
			End Set
		End Property

		Private _NumApi_inf As ADODB.Field
		Public Property NumApi_inf() As ADODB.Field
			Get
				Return _NumApi_inf
			End Get
			Set(value As ADODB.Field)
				_NumApi_inf = value
			End Set
		End Property

		Private _NumMscPlc_inf As ADODB.Field
		Public Property NumMscPlc_inf() As ADODB.Field
			Get
				Return _NumMscPlc_inf
			End Get
			Set(value As ADODB.Field)
				_NumMscPlc_inf = value
			End Set
		End Property

		Private _AnoPlc_inf As ADODB.Field
		Public Property AnoPlc_inf() As ADODB.Field
			Get
				Return _AnoPlc_inf
			End Get
			Set(value As ADODB.Field)
				_AnoPlc_inf = value
			End Set
		End Property

		''' <summary>
		''' Last column holder, matching the final constant in ColumnNames and the last cached field
		''' in WhereClause.
		''' </summary>
		Private _ContaPlc_inf As ADODB.Field
		Public Property ContaPlc_inf() As ADODB.Field
			Get
				Return _ContaPlc_inf
			End Get
			Set(value As ADODB.Field)
				_ContaPlc_inf = value
			End Set
		End Property


	End Class	
#End Region

End Class
