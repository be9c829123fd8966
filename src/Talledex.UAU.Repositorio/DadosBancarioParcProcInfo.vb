''' <summary>
''' Holds nine values of one record, starting with a Long Id_dbp. It inherits Talledex.UAU.DAL.Info
''' and is exposed to COM through an automatically generated dual interface. Unlike the other
''' records here, its fields are Protected, so subclasses can read and write them directly,
''' bypassing the overridable properties. CodPessoa_dbp and Banco_dbp use Nullable fields and throw
''' on read until written. ColumnNames returns a column-name object that each instance creates on
''' first call.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DadosBancarioParcProcInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Leaves CodPessoa_dbp and Banco_dbp empty, so reading either before it is set throws
	''' InvalidOperationException.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New(ByVal Id_dbp As Long, ByVal Empresa_dbp As Short, ByVal Obra_dbp As String, ByVal NumProc_dbp As Integer, ByVal NumParcProc_dbp As Short, ByVal CodPessoa_dbp As Integer, ByVal Banco_dbp As Short, ByVal Agencia_dbp As String, ByVal Conta_dbp As String)
		Me.Id_dbp = Id_dbp
		Me.Empresa_dbp = Empresa_dbp
		Me.Obra_dbp = Obra_dbp
		Me.NumProc_dbp = NumProc_dbp
		Me.NumParcProc_dbp = NumParcProc_dbp
		Me.CodPessoa_dbp = CodPessoa_dbp
		Me.Banco_dbp = Banco_dbp
		Me.Agencia_dbp = Agencia_dbp
		Me.Conta_dbp = Conta_dbp
	End Sub

	''' <summary>
	''' Protected, so a derived class may assign this field without going through an overridden
	''' setter, and any rule placed in such a setter is skipped by direct field writes.
	''' </summary>
	Protected _Id_dbp As Long
	Public Overridable Property Id_dbp() As Long
		Get
			Return _Id_dbp
		End Get
		Set(ByVal value As Long)
			_Id_dbp = value
		End Set
	End Property

	Protected _Empresa_dbp As Short
	Public Overridable Property Empresa_dbp() As Short
		Get
			Return _Empresa_dbp
		End Get
		Set(ByVal value As Short)
			_Empresa_dbp = value
		End Set
	End Property

	Protected _Obra_dbp As String
	Public Overridable Property Obra_dbp() As String
		Get
			Return _Obra_dbp
		End Get
		Set(ByVal value As String)
			_Obra_dbp = value
		End Set
	End Property

	Protected _NumProc_dbp As Integer
	Public Overridable Property NumProc_dbp() As Integer
		Get
			Return _NumProc_dbp
		End Get
		Set(ByVal value As Integer)
			_NumProc_dbp = value
		End Set
	End Property

	Protected _NumParcProc_dbp As Short
	Public Overridable Property NumParcProc_dbp() As Short
		Get
			Return _NumParcProc_dbp
		End Get
		Set(ByVal value As Short)
			_NumParcProc_dbp = value
		End Set
	End Property

	''' <summary>
	''' A derived class can assign Nothing to this Protected field directly, which makes the
	''' property throw again on read, something the public setter cannot do.
	''' </summary>
	Protected _CodPessoa_dbp As Nullable(Of Integer)
	Public Overridable Property CodPessoa_dbp() As Integer
		Get
			' Throws InvalidOperationException if the field is empty; Banco_dbp behaves the same.
			Return _CodPessoa_dbp.Value
		End Get
		Set(ByVal value As Integer)
			_CodPessoa_dbp = value
		End Set
	End Property

	Protected _Banco_dbp As Nullable(Of Short)
	Public Overridable Property Banco_dbp() As Short
		Get
			Return _Banco_dbp.Value
		End Get
		Set(ByVal value As Short)
			_Banco_dbp = value
		End Set
	End Property

	Protected _Agencia_dbp As String
	Public Overridable Property Agencia_dbp() As String
		Get
			Return _Agencia_dbp
		End Get
		Set(ByVal value As String)
			_Agencia_dbp = value
		End Set
	End Property

	Protected _Conta_dbp As String
	Public Overridable Property Conta_dbp() As String
		Get
			Return _Conta_dbp
		End Get
		Set(ByVal value As String)
			_Conta_dbp = value
		End Set
	End Property

	Dim _columnNames As _DadosBancarioParcProc.DadosBancarioParcProcColumnNames
	Public Function ColumnNames() As _DadosBancarioParcProc.DadosBancarioParcProcColumnNames
		' Builds the column-name object once per instance and returns it on every later call.
		If _columnNames Is Nothing Then _columnNames = New _DadosBancarioParcProc.DadosBancarioParcProcColumnNames
		Return _columnNames
	End Function
End Class
