''<Summary>
''Define a estrutura da tabela UnidadeProprietario
''</summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class UnidadeProprietarioInfo 
	Inherits DAL.Info	
	Implements IEqualityComparer(Of UnidadeProprietarioInfo)
	''' <summary>
	''' AutoDual ties the COM layout to member order. The class also acts as its own
	''' IEqualityComparer, keyed on Empresa_unp, Prod_unp, NumPer_unp and CodPes_unp.
	''' </summary>
	Private _Empresa_unp As Int16
	Private _Prod_unp As Int32
	Private _NumPer_unp As Int32
	Private _CodPes_unp As Int32
	Private _PorcImovel_unp As Double
	Private _UsrCad_unp As String
	Private _DataCad_unp As DateTime
	''' <summary>
	''' CobrarCPMF_unp, NumSec_unp and EmpresaCalcReceita_unp are nullable fields behind
	''' non-nullable properties. Reading one that has no value throws InvalidOperationException.
	''' </summary>
	Private _CobrarCPMF_unp As Byte?
	Private _ParticipaSecuritizacao_unp As Boolean
	Private _ParticipaCalcReceita_unp As Boolean
	Private _DataVigencia_unp As DateTime
	Private _NumSec_unp As Int32?
	Private _RateiaBoleto_unp As Boolean
	Private _EmpresaCalcReceita_unp As Int16?

	#Region "Construtores"


	''' <summary>
	''' The three nullable fields start without a value, so their getters throw until each is
	''' set.
	''' </summary>
	Public Sub New() 

	End Sub

	Public Sub New(ByVal Empresa_unp As Int16, ByVal Prod_unp As Int32, ByVal NumPer_unp As Int32, ByVal CodPes_unp As Int32, ByVal PorcImovel_unp As Double, ByVal UsrCad_unp As String, ByVal DataCad_unp As DateTime, ByVal CobrarCPMF_unp As Byte, ByVal ParticipaSecuritizacao_unp As Boolean, ByVal ParticipaCalcReceita_unp As Boolean, ByVal DataVigencia_unp As DateTime, ByVal NumSec_unp As Int32, ByVal RateiaBoleto_unp As Boolean, ByVal EmpresaCalcReceita_unp As Int16)

		Me.Empresa_unp = Empresa_unp
		Me.Prod_unp = Prod_unp
		Me.NumPer_unp = NumPer_unp
		Me.CodPes_unp = CodPes_unp
		Me.PorcImovel_unp = PorcImovel_unp
		Me.UsrCad_unp = UsrCad_unp
		Me.DataCad_unp = DataCad_unp
		Me.CobrarCPMF_unp = CobrarCPMF_unp
		Me.ParticipaSecuritizacao_unp = ParticipaSecuritizacao_unp
		Me.ParticipaCalcReceita_unp = ParticipaCalcReceita_unp
		Me.DataVigencia_unp = DataVigencia_unp
		Me.NumSec_unp = NumSec_unp
		Me.RateiaBoleto_unp = RateiaBoleto_unp
		Me.EmpresaCalcReceita_unp = EmpresaCalcReceita_unp

	End Sub


	#End Region

	#Region "Propriedades"


	''<Summary>
	''Get and Set para o campo Empresa_unp
	''</Summary>
	Public Overridable Property Empresa_unp As Int16
	Get
		Return _Empresa_unp
	End Get
	Set
		_Empresa_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Prod_unp
	''</Summary>
	Public Overridable Property Prod_unp As Int32
	Get
		Return _Prod_unp
	End Get
	Set
		_Prod_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo NumPer_unp
	''</Summary>
	Public Overridable Property NumPer_unp As Int32
	Get
		Return _NumPer_unp
	End Get
	Set
		_NumPer_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo CodPes_unp
	''</Summary>
	Public Overridable Property CodPes_unp As Int32
	Get
		Return _CodPes_unp
	End Get
	Set
		_CodPes_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo PorcImovel_unp
	''</Summary>
	Public Overridable Property PorcImovel_unp As Double
	Get
		Return _PorcImovel_unp
	End Get
	Set
		_PorcImovel_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo UsrCad_unp
	''</Summary>
	Public Overridable Property UsrCad_unp As String
	Get
		Return _UsrCad_unp
	End Get
	Set
		_UsrCad_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo DataCad_unp
	''</Summary>
	Public Overridable Property DataCad_unp As DateTime
	Get
		Return _DataCad_unp
	End Get
	Set
		_DataCad_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo CobrarCPMF_unp
	''</Summary>
	Public Overridable Property CobrarCPMF_unp As Byte
	Get
		' Throws when nothing has been stored, rather than returning 0.
		Return _CobrarCPMF_unp
	End Get
	Set
		_CobrarCPMF_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo ParticipaSecuritizacao_unp
	''</Summary>
	Public Overridable Property ParticipaSecuritizacao_unp As Boolean
	Get
		Return _ParticipaSecuritizacao_unp
	End Get
	Set
		_ParticipaSecuritizacao_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo ParticipaCalcReceita_unp
	''</Summary>
	Public Overridable Property ParticipaCalcReceita_unp As Boolean
	Get
		Return _ParticipaCalcReceita_unp
	End Get
	Set
		_ParticipaCalcReceita_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo DataVigencia_unp
	''</Summary>
	Public Overridable Property DataVigencia_unp As DateTime
	Get
		Return _DataVigencia_unp
	End Get
	Set
		_DataVigencia_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo NumSec_unp
	''</Summary>
	Public Overridable Property NumSec_unp As Int32
	Get
		' Throws when nothing has been stored, rather than returning 0.
		Return _NumSec_unp
	End Get
	Set
		_NumSec_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo RateiaBoleto_unp
	''</Summary>
	Public Overridable Property RateiaBoleto_unp As Boolean
	Get
		Return _RateiaBoleto_unp
	End Get
	Set
		_RateiaBoleto_unp = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo EmpresaCalcReceita_unp
	''</Summary>
	Public Overridable Property EmpresaCalcReceita_unp As Int16
	Get
		' Throws when nothing has been stored, rather than returning 0.
		Return _EmpresaCalcReceita_unp
	End Get
	Set
		_EmpresaCalcReceita_unp = Value
	End Set
	End Property


	#End Region

	#Region "Metodos"
	
	Public Shadows Function ColumnNames() As _UnidadeProprietario.UnidadeProprietarioColumnNames

		' Static in an instance method: each record builds its column-name object once and
		' returns it on every later call.
		Static crs As _UnidadeProprietario.UnidadeProprietarioColumnNames
		if (crs Is Nothing) then crs = new _UnidadeProprietario.UnidadeProprietarioColumnNames

		Return crs

	End Function	


	''<Summary>
	''Comparador de Objetos Utilizado para remover UnidadeProprietario da lista
	''</Summary>
	Public Overloads Function Equals(b1 As UnidadeProprietarioInfo, b2 As UnidadeProprietarioInfo) As Boolean Implements IEqualityComparer(Of UnidadeProprietarioInfo).Equals
			' Me is never read, so any instance can serve as the comparer. These two-argument
			' overloads apply only where such an instance is passed as the comparer. Two
			' Nothing values count as equal.
			If b1 Is Nothing AndAlso b2 Is Nothing Then Return True
           	' Exactly one Nothing gives False. Or evaluates both sides, which costs nothing
           	' here because both are null checks.
           	If b1 Is Nothing Or b2 Is Nothing Then Return False

			' Only these four columns form the identity. Records that differ only in
			' PorcImovel_unp, dates or flags compare as equal.
			If b1.Empresa_unp = b2.Empresa_unp And
															b1.Prod_unp = b2.Prod_unp And
															b1.NumPer_unp = b2.NumPer_unp And
															b1.CodPes_unp = b2.CodPes_unp Then

		      	Return True
   			Else
		      	Return False
   			End If

	End Function
	''' <summary>
	''' Must use only fields that Equals compares. If a field is dropped from Equals it must be
	''' dropped here too, or equal records could land in different hash buckets.
	''' </summary>
	Public Overloads Function GetHashCode(b1 As UnidadeProprietarioInfo) As Integer Implements IEqualityComparer(Of UnidadeProprietarioInfo).GetHashCode
		' Empresa_unp widens to Int32 before the Xor. Example: 1, 2, 3, 0 gives 1 Xor 2 = 3, 3
		' Xor 3 = 0, 0 Xor 0 = 0. Swapped values collide, for example Prod 2 with NumPer 3 and
		' Prod 3 with NumPer 2. A Nothing b1 throws NullReferenceException here, although
		' Equals accepts it.
		Return b1.Empresa_unp Xor b1.Prod_unp Xor b1.NumPer_unp Xor b1.CodPes_unp
	End Function


	#End Region


End Class
