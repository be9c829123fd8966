''<Summary>
''Define a estrutura da tabela UnidadeProprietarioHist
''</summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class UnidadeProprietarioHistInfo 
	Inherits DAL.Info		

	''' <summary>
	''' AutoDual ties the COM interface layout to the order of public members. Fields are
	''' private, so subclasses can change them only through the Overridable properties.
	''' </summary>
	Private _Num_unph As Int32
	Private _Empresa_unph As Int16
	Private _Prod_unph As Int32
	Private _NumPer_unph As Int32
	Private _CodPes_unph As Int32
	Private _PorcImovel_unph As Double
	Private _UsrCad_unph As String
	Private _DataCad_unph As DateTime
	Private _CobrarCPMF_unph As Byte
	Private _DataVigencia_unph As DateTime
	Private _NumHist_unph As Int32
	Private _ParticipaSecuritizacao_unph As Boolean
	Private _ParticipaCalcReceita_unph As Boolean
	''' <summary>
	''' The only nullable field here. The parameterless constructor leaves it without a value;
	''' the full constructor always gives it one.
	''' </summary>
	Private _EmpresaCalcReceita_unph As Int16?

	#Region "Construtores"


	''' <summary>
	''' Strings stay Nothing, numbers 0, Booleans False and dates DateTime.MinValue.
	''' EmpresaCalcReceita_unph has no value.
	''' </summary>
	Public Sub New() 

	End Sub

	''' <summary>
	''' All parameters are non-nullable, so EmpresaCalcReceita_unph cannot be left empty through
	''' this constructor. Assignments run through the Overridable properties, before any
	''' subclass initialiser.
	''' </summary>
	Public Sub New(ByVal Num_unph As Int32, ByVal Empresa_unph As Int16, ByVal Prod_unph As Int32, ByVal NumPer_unph As Int32, ByVal CodPes_unph As Int32, ByVal PorcImovel_unph As Double, ByVal UsrCad_unph As String, ByVal DataCad_unph As DateTime, ByVal CobrarCPMF_unph As Byte, ByVal DataVigencia_unph As DateTime, ByVal NumHist_unph As Int32, ByVal ParticipaSecuritizacao_unph As Boolean, ByVal ParticipaCalcReceita_unph As Boolean, ByVal EmpresaCalcReceita_unph As Int16)

		Me.Num_unph = Num_unph
		Me.Empresa_unph = Empresa_unph
		Me.Prod_unph = Prod_unph
		Me.NumPer_unph = NumPer_unph
		Me.CodPes_unph = CodPes_unph
		Me.PorcImovel_unph = PorcImovel_unph
		Me.UsrCad_unph = UsrCad_unph
		Me.DataCad_unph = DataCad_unph
		Me.CobrarCPMF_unph = CobrarCPMF_unph
		Me.DataVigencia_unph = DataVigencia_unph
		Me.NumHist_unph = NumHist_unph
		Me.ParticipaSecuritizacao_unph = ParticipaSecuritizacao_unph
		Me.ParticipaCalcReceita_unph = ParticipaCalcReceita_unph
		Me.EmpresaCalcReceita_unph = EmpresaCalcReceita_unph

	End Sub


	#End Region

	#Region "Propriedades"


	''<Summary>
	''Get and Set para o campo Num_unph
	''</Summary>
	Public Overridable Property Num_unph As Int32
	Get
		Return _Num_unph
	End Get
	Set
		_Num_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Empresa_unph
	''</Summary>
	Public Overridable Property Empresa_unph As Int16
	Get
		Return _Empresa_unph
	End Get
	Set
		_Empresa_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Prod_unph
	''</Summary>
	Public Overridable Property Prod_unph As Int32
	Get
		Return _Prod_unph
	End Get
	Set
		_Prod_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo NumPer_unph
	''</Summary>
	Public Overridable Property NumPer_unph As Int32
	Get
		Return _NumPer_unph
	End Get
	Set
		_NumPer_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo CodPes_unph
	''</Summary>
	Public Overridable Property CodPes_unph As Int32
	Get
		Return _CodPes_unph
	End Get
	Set
		_CodPes_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo PorcImovel_unph
	''</Summary>
	Public Overridable Property PorcImovel_unph As Double
	Get
		Return _PorcImovel_unph
	End Get
	Set
		_PorcImovel_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo UsrCad_unph
	''</Summary>
	Public Overridable Property UsrCad_unph As String
	Get
		Return _UsrCad_unph
	End Get
	Set
		_UsrCad_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo DataCad_unph
	''</Summary>
	Public Overridable Property DataCad_unph As DateTime
	Get
		Return _DataCad_unph
	End Get
	Set
		_DataCad_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo CobrarCPMF_unph
	''</Summary>
	Public Overridable Property CobrarCPMF_unph As Byte
	Get
		Return _CobrarCPMF_unph
	End Get
	Set
		_CobrarCPMF_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo DataVigencia_unph
	''</Summary>
	Public Overridable Property DataVigencia_unph As DateTime
	Get
		Return _DataVigencia_unph
	End Get
	Set
		_DataVigencia_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo NumHist_unph
	''</Summary>
	Public Overridable Property NumHist_unph As Int32
	Get
		Return _NumHist_unph
	End Get
	Set
		_NumHist_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo ParticipaSecuritizacao_unph
	''</Summary>
	Public Overridable Property ParticipaSecuritizacao_unph As Boolean
	Get
		Return _ParticipaSecuritizacao_unph
	End Get
	Set
		_ParticipaSecuritizacao_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo ParticipaCalcReceita_unph
	''</Summary>
	Public Overridable Property ParticipaCalcReceita_unph As Boolean
	Get
		Return _ParticipaCalcReceita_unph
	End Get
	Set
		_ParticipaCalcReceita_unph = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo EmpresaCalcReceita_unph
	''</Summary>
	Public Overridable Property EmpresaCalcReceita_unph As Int16
	Get
		' This narrowing from Int16? to Int16 compiles only with Option Strict off. It throws
		' InvalidOperationException if no value was ever stored.
		Return _EmpresaCalcReceita_unph
	End Get
	Set
		_EmpresaCalcReceita_unph = Value
	End Set
	End Property


	#End Region

	#Region "Metodos"
	
	''' <summary>
	''' Shadows: a call through a DAL.Info reference gets the base result instead.
	''' </summary>
	Public Shadows Function ColumnNames() As _UnidadeProprietarioHist.UnidadeProprietarioHistColumnNames

		' Static in an instance method: one column-name object per record, built on the first
		' call and reused.
		Static crr As _UnidadeProprietarioHist.UnidadeProprietarioHistColumnNames
		if (crr Is Nothing) then crr = new _UnidadeProprietarioHist.UnidadeProprietarioHistColumnNames

		Return crr

	End Function	

	#End Region


End Class
