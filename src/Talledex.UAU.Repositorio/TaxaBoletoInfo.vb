Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual generates a COM interface from the public members in declaration order. Reordering or
''' changing them requires early-bound clients to be rebuilt.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TaxaBoletoInfo
	Inherits Info

	Private _NumTaxa_Txb As Integer
	Private _Empresa_Txb As Short
	Private _ObraVen_Txb As String
	Private _NumVen_Txb As Integer
	''' <summary>
	''' Banco, ValTaxa, SeuNum, DataCad and Anexos are nullable fields behind non-nullable
	''' properties. They start with no value under the parameterless constructor, and once set they
	''' can never be emptied through a setter.
	''' </summary>
	Private _Banco_Txb As Nullable(Of Short)
	Private _TipoPrc_Txb As String
	Private _ValTaxa_Txb As Nullable(Of Double)
	Private _UsrCad_Txb As String
	Private _NumParcGerPrc_Txb As Integer
	Private _NumParcPrc_Txb As Integer
	Private _SeuNum_Txb As Nullable(Of Long)
	Private _DataCad_Txb As Nullable(Of DateTime)
	Private _Anexos_Txb As Nullable(Of Byte)

	Public Sub New()
	End Sub

	''' <summary>
	''' All thirteen fields are assigned, so none of the nullable columns stays empty on a record
	''' built here. Assignments use the overridable properties, so subclass overrides run during
	''' construction.
	''' </summary>
	Public Sub New(NumTaxa_Txb As Integer, Empresa_Txb As Short, ObraVen_Txb As String, NumVen_Txb As Integer, Banco_Txb As Short, TipoPrc_Txb As String, ValTaxa_Txb As Double, UsrCad_Txb As String, NumParcGerPrc_Txb As Integer, NumParcPrc_Txb As Integer, SeuNum_Txb As Long, DataCad_Txb As DateTime, Anexos_Txb As Byte)
	    ' The parameters share the property names, so Me is what makes these assignments reach the
	    ' properties.
	    Me.NumTaxa_Txb = NumTaxa_Txb
	    Me.Empresa_Txb = Empresa_Txb
	    Me.ObraVen_Txb = ObraVen_Txb
	    Me.NumVen_Txb = NumVen_Txb
	    Me.Banco_Txb = Banco_Txb
	    Me.TipoPrc_Txb = TipoPrc_Txb
	    Me.ValTaxa_Txb = ValTaxa_Txb
	    Me.UsrCad_Txb = UsrCad_Txb
	    Me.NumParcGerPrc_Txb = NumParcGerPrc_Txb
	    Me.NumParcPrc_Txb = NumParcPrc_Txb
	    Me.SeuNum_Txb = SeuNum_Txb
	    Me.DataCad_Txb = DataCad_Txb
	    Me.Anexos_Txb = Anexos_Txb
	End Sub


	Public overridable Property NumTaxa_Txb As Integer
	    Get
	        Return _NumTaxa_Txb
	    End Get

	    Set(value As Integer)
	        _NumTaxa_Txb = value
	    End Set
	End Property

	Public overridable Property Empresa_Txb As Short
	    Get
	        Return _Empresa_Txb
	    End Get

	    Set(value As Short)
	        _Empresa_Txb = value
	    End Set
	End Property

	Public overridable Property ObraVen_Txb As String
	    Get
	        Return _ObraVen_Txb
	    End Get

	    Set(value As String)
	        _ObraVen_Txb = value
	    End Set
	End Property

	Public overridable Property NumVen_Txb As Integer
	    Get
	        Return _NumVen_Txb
	    End Get

	    Set(value As Integer)
	        _NumVen_Txb = value
	    End Set
	End Property

	Public overridable Property Banco_Txb As Short
	    Get
	        ' The getter converts Nullable(Of Short) to Short, and that conversion throws
	        ' InvalidOperationException when no value is present. The other four nullable getters
	        ' behave the same way.
	        Return _Banco_Txb
	    End Get

	    Set(value As Short)
	        _Banco_Txb = value
	    End Set
	End Property

	Public overridable Property TipoPrc_Txb As String
	    Get
	        Return _TipoPrc_Txb
	    End Get

	    Set(value As String)
	        _TipoPrc_Txb = value
	    End Set
	End Property

	Public overridable Property ValTaxa_Txb As Double
	    Get
	        Return _ValTaxa_Txb
	    End Get

	    Set(value As Double)
	        _ValTaxa_Txb = value
	    End Set
	End Property

	Public overridable Property UsrCad_Txb As String
	    Get
	        Return _UsrCad_Txb
	    End Get

	    Set(value As String)
	        _UsrCad_Txb = value
	    End Set
	End Property

	Public overridable Property NumParcGerPrc_Txb As Integer
	    Get
	        Return _NumParcGerPrc_Txb
	    End Get

	    Set(value As Integer)
	        _NumParcGerPrc_Txb = value
	    End Set
	End Property

	Public overridable Property NumParcPrc_Txb As Integer
	    Get
	        Return _NumParcPrc_Txb
	    End Get

	    Set(value As Integer)
	        _NumParcPrc_Txb = value
	    End Set
	End Property

	Public overridable Property SeuNum_Txb As Long
	    Get
	        Return _SeuNum_Txb
	    End Get

	    Set(value As Long)
	        _SeuNum_Txb = value
	    End Set
	End Property

	Public overridable Property DataCad_Txb As DateTime
	    Get
	        Return _DataCad_Txb
	    End Get

	    Set(value As DateTime)
	        _DataCad_Txb = value
	    End Set
	End Property

	Public overridable Property Anexos_Txb As Byte
	    Get
	        Return _Anexos_Txb
	    End Get

	    Set(value As Byte)
	        _Anexos_Txb = value
	    End Set
	End Property

	Private _ColumnNames As _TaxaBoleto.TaxaBoletoColumnNames
	''' <summary>
	''' Retorna um objeto _TaxaBoleto.TaxaBoletoColumnNames que pode ser utilizado para obter nomes de colunas fortemente tipados.
	''' Cada membro do objeto retornado é do tipo string e contém o nome da coluna ao qual faz referência.
	''' <example>Exemplo de uso: TaxaBoletoInfo.ColumnNames.NomeDaColuna</example>
	''' </summary>
	''' <returns>Um objeto _TaxaBoleto.TaxaBoletoColumnNames.</returns>
	''' <remarks>Utilize os nomes de coluna fortemente tipados em substituição aos seus respectivos literais no SQL, assim suas consultas ficarão menos suscetíveis a erros relacionados à alterações na estrutura da tabela e à utilização de nomes de colunas incorreto, além de facilitar manutenções futuras e refatorações do código.</remarks>
	Public Function ColumnNames() As _TaxaBoleto.TaxaBoletoColumnNames
		' The object is built on the first call and stored. Each record keeps its own instance.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _TaxaBoleto.TaxaBoletoColumnNames
		End If
		Return _ColumnNames
	End Function
	
End Class
