''<Summary>
''Define a estrutura da tabela UnidInsumoGeral
''</summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class UnidInsumoGeralInfo 
	Inherits DAL.Info		

	''' <summary>
	''' All fields are non-nullable, so no getter throws for a missing value. An unset record
	''' reads Nothing for strings, 0 for the Byte columns and DateTime.MinValue for
	''' DataCad_UnIns. AutoDual ties the COM layout to member order.
	''' </summary>
	Private _CodIns_UnIns As String
	Private _CodUn_UnIns As String
	''' <summary>
	''' Stored as Byte, so any value from 0 to 255 is accepted; no range check is made here.
	''' </summary>
	Private _Padrao_UnIns As Byte
	Private _UsrCad_UnIns As String
	Private _DataCad_UnIns As DateTime
	Private _AtInat_UnIns As Byte

	#Region "Construtores"


	Public Sub New() 

	End Sub

	Public Sub New(ByVal CodIns_UnIns As String, ByVal CodUn_UnIns As String, ByVal Padrao_UnIns As Byte, ByVal UsrCad_UnIns As String, ByVal DataCad_UnIns As DateTime, ByVal AtInat_UnIns As Byte)

		Me.CodIns_UnIns = CodIns_UnIns
		Me.CodUn_UnIns = CodUn_UnIns
		Me.Padrao_UnIns = Padrao_UnIns
		Me.UsrCad_UnIns = UsrCad_UnIns
		Me.DataCad_UnIns = DataCad_UnIns
		Me.AtInat_UnIns = AtInat_UnIns

	End Sub


	#End Region

	#Region "Propriedades"


	''<Summary>
	''Get and Set para o campo CodIns_UnIns
	''</Summary>
	Public Overridable Property CodIns_UnIns As String
	Get
		Return _CodIns_UnIns
	End Get
	Set
		_CodIns_UnIns = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo CodUn_UnIns
	''</Summary>
	Public Overridable Property CodUn_UnIns As String
	Get
		Return _CodUn_UnIns
	End Get
	Set
		_CodUn_UnIns = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Padrao_UnIns
	''</Summary>
	Public Overridable Property Padrao_UnIns As Byte
	Get
		Return _Padrao_UnIns
	End Get
	Set
		_Padrao_UnIns = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo UsrCad_UnIns
	''</Summary>
	Public Overridable Property UsrCad_UnIns As String
	Get
		Return _UsrCad_UnIns
	End Get
	Set
		_UsrCad_UnIns = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo DataCad_UnIns
	''</Summary>
	Public Overridable Property DataCad_UnIns As DateTime
	Get
		Return _DataCad_UnIns
	End Get
	Set
		_DataCad_UnIns = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo AtInat_UnIns
	''</Summary>
	Public Overridable Property AtInat_UnIns As Byte
	Get
		Return _AtInat_UnIns
	End Get
	Set
		_AtInat_UnIns = Value
	End Set
	End Property


	#End Region

	#Region "Metodos"
	
	''' <summary>
	''' Shadows: callers holding a DAL.Info reference get the base version.
	''' </summary>
	Public Shadows Function ColumnNames() As _UnidInsumoGeral.UnidInsumoGeralColumnNames

		' Static per instance: each record builds its object on the first call and reuses it.
		Static crt As _UnidInsumoGeral.UnidInsumoGeralColumnNames
		if (crt Is Nothing) then crt = new _UnidInsumoGeral.UnidInsumoGeralColumnNames

		Return crt

	End Function	

	#End Region


End Class
