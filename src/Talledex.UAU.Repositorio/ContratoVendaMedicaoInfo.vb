''' <summary>
''' Holds the values of one ContratoVendaMedicao record as protected fields behind overridable
''' pass-through properties, with the same layout as ContratoVendaInfo but using _cvm names. It can
''' be created empty and filled through the properties, or filled in one step by the full
''' constructor, which assigns through the properties. NumMedicao, Parte and DataAprov are nullable
''' in storage but plain in their properties, and ColumnNames returns one lazily created column-name
''' object per instance. AutoDual exposes the public members to COM as a generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoVendaMedicaoInfo
	Inherits Talledex.UAU.DAL.Info

	Protected _Empresa_cvm As Short
	Protected _Obra_cvm As String
	Protected _NumContrato_cvm As Integer
	Protected _Num_cvm As Integer
	Protected _CodTipCon_cvm As String
	''' <summary>
	''' NumMedicao, Parte and DataAprov are the only nullable fields here. Each starts with no value
	''' and gains one only through its setter or the full constructor.
	''' </summary>
	Protected _NumMedicao_cvm As Integer?
	Protected _Parte_cvm As Short?
	Protected _NumProcesso_cvm As String
	Protected _DataMedicao_cvm As DateTime
	Protected _DataRecebimento_cvm As DateTime
	Protected _DataIni_cvm As DateTime
	Protected _DataFim_cvm As DateTime
	Protected _Status_cvm As Byte
	Protected _Obs_cvm As String
	Protected _DataCad_cvm As DateTime
	Protected _UsrCad_cvm As String
	Protected _UsrAprov_cvm As String
	Protected _DataAprov_cvm As DateTime?
	Protected _UtilizarCodServicoFiscal_cvm As Byte
	Protected _MunicipioPorAcomp_cvm As Byte

	''' <summary>
	''' Leaves strings as Nothing, numbers and Bytes at zero, non-nullable dates at
	''' DateTime.MinValue, and the three nullable fields empty.
	''' </summary>
	Public Sub New()

	End Sub

	''' <summary>
	''' Every argument is a plain value, including those for the nullable fields, so after this
	''' constructor all three nullable fields hold a value. Passing 0 for Parte stores 0, not an
	''' empty value.
	''' </summary>
	Public Sub New(ByVal Empresa_cvm As Short, ByVal Obra_cvm As String, ByVal NumContrato_cvm As Integer, ByVal Num_cvm As Integer, ByVal CodTipCon_cvm As String, ByVal NumMedicao_cvm As Integer, ByVal Parte_cvm As Short, ByVal NumProcesso_cvm As String, ByVal DataMedicao_cvm As DateTime, ByVal DataRecebimento_cvm As DateTime, ByVal DataIni_cvm As DateTime, ByVal DataFim_cvm As DateTime, ByVal Status_cvm As Byte, ByVal Obs_cvm As String, ByVal DataCad_cvm As DateTime, ByVal UsrCad_cvm As String, ByVal UsrAprov_cvm As String, ByVal DataAprov_cvm As DateTime, ByVal UtilizarCodServicoFiscal_cvm As Byte, ByVal MunicipioPorAcomp_cvm As Byte)
		' Me. reaches the property that the parameter name shadows, so any setter override in a
		' subclass runs during construction.
		Me.Empresa_cvm = Empresa_cvm
		Me.Obra_cvm = Obra_cvm
		Me.NumContrato_cvm = NumContrato_cvm
		Me.Num_cvm = Num_cvm
		Me.CodTipCon_cvm = CodTipCon_cvm
		Me.NumMedicao_cvm = NumMedicao_cvm
		Me.Parte_cvm = Parte_cvm
		Me.NumProcesso_cvm = NumProcesso_cvm
		Me.DataMedicao_cvm = DataMedicao_cvm
		Me.DataRecebimento_cvm = DataRecebimento_cvm
		Me.DataIni_cvm = DataIni_cvm
		Me.DataFim_cvm = DataFim_cvm
		Me.Status_cvm = Status_cvm
		Me.Obs_cvm = Obs_cvm
		Me.DataCad_cvm = DataCad_cvm
		Me.UsrCad_cvm = UsrCad_cvm
		Me.UsrAprov_cvm = UsrAprov_cvm
		Me.DataAprov_cvm = DataAprov_cvm
		Me.UtilizarCodServicoFiscal_cvm = UtilizarCodServicoFiscal_cvm
		Me.MunicipioPorAcomp_cvm = MunicipioPorAcomp_cvm
	End Sub

	Public Overridable Property Empresa_cvm() As Short
		Get
			Return _Empresa_cvm
		End Get
		Set(ByVal Value As Short)
			_Empresa_cvm = Value
		End Set
	End Property

	Public Overridable Property Obra_cvm() As String
		Get
			Return _Obra_cvm
		End Get
		Set(ByVal Value As String)
			_Obra_cvm = Value
		End Set
	End Property

	Public Overridable Property NumContrato_cvm() As Integer
		Get
			Return _NumContrato_cvm
		End Get
		Set(ByVal Value As Integer)
			_NumContrato_cvm = Value
		End Set
	End Property

	Public Overridable Property Num_cvm() As Integer
		Get
			Return _Num_cvm
		End Get
		Set(ByVal Value As Integer)
			_Num_cvm = Value
		End Set
	End Property

	Public Overridable Property CodTipCon_cvm() As String
		Get
			Return _CodTipCon_cvm
		End Get
		Set(ByVal Value As String)
			_CodTipCon_cvm = Value
		End Set
	End Property

	''' <summary>
	''' The getter converts the Integer? field to Integer, which throws InvalidOperationException if
	''' the field has never been set. Parte and DataAprov behave the same way.
	''' </summary>
	Public Overridable Property NumMedicao_cvm() As Integer
		Get
			Return _NumMedicao_cvm
		End Get
		Set(ByVal Value As Integer)
			_NumMedicao_cvm = Value
		End Set
	End Property

	Public Overridable Property Parte_cvm() As Short
		Get
			Return _Parte_cvm
		End Get
		Set(ByVal Value As Short)
			_Parte_cvm = Value
		End Set
	End Property

	Public Overridable Property NumProcesso_cvm() As String
		Get
			Return _NumProcesso_cvm
		End Get
		Set(ByVal Value As String)
			_NumProcesso_cvm = Value
		End Set
	End Property

	Public Overridable Property DataMedicao_cvm() As DateTime
		Get
			Return _DataMedicao_cvm
		End Get
		Set(ByVal Value As DateTime)
			_DataMedicao_cvm = Value
		End Set
	End Property

	Public Overridable Property DataRecebimento_cvm() As DateTime
		Get
			Return _DataRecebimento_cvm
		End Get
		Set(ByVal Value As DateTime)
			_DataRecebimento_cvm = Value
		End Set
	End Property

	Public Overridable Property DataIni_cvm() As DateTime
		Get
			Return _DataIni_cvm
		End Get
		Set(ByVal Value As DateTime)
			_DataIni_cvm = Value
		End Set
	End Property

	Public Overridable Property DataFim_cvm() As DateTime
		Get
			Return _DataFim_cvm
		End Get
		Set(ByVal Value As DateTime)
			_DataFim_cvm = Value
		End Set
	End Property

	Public Overridable Property Status_cvm() As Byte
		Get
			Return _Status_cvm
		End Get
		Set(ByVal Value As Byte)
			_Status_cvm = Value
		End Set
	End Property

	Public Overridable Property Obs_cvm() As String
		Get
			Return _Obs_cvm
		End Get
		Set(ByVal Value As String)
			_Obs_cvm = Value
		End Set
	End Property

	Public Overridable Property DataCad_cvm() As DateTime
		Get
			Return _DataCad_cvm
		End Get
		Set(ByVal Value As DateTime)
			_DataCad_cvm = Value
		End Set
	End Property

	Public Overridable Property UsrCad_cvm() As String
		Get
			Return _UsrCad_cvm
		End Get
		Set(ByVal Value As String)
			_UsrCad_cvm = Value
		End Set
	End Property

	Public Overridable Property UsrAprov_cvm() As String
		Get
			Return _UsrAprov_cvm
		End Get
		Set(ByVal Value As String)
			_UsrAprov_cvm = Value
		End Set
	End Property

	''' <summary>
	''' Once DataAprov is set, this property offers no way to return the field to empty.
	''' </summary>
	Public Overridable Property DataAprov_cvm() As DateTime
		Get
			Return _DataAprov_cvm
		End Get
		Set(ByVal Value As DateTime)
			_DataAprov_cvm = Value
		End Set
	End Property

	Public Overridable Property UtilizarCodServicoFiscal_cvm() As Byte
		Get
			Return _UtilizarCodServicoFiscal_cvm
		End Get
		Set(ByVal Value As Byte)
			_UtilizarCodServicoFiscal_cvm = Value
		End Set
	End Property

	Public Overridable Property MunicipioPorAcomp_cvm() As Byte
		Get
			Return _MunicipioPorAcomp_cvm
		End Get
		Set(ByVal Value As Byte)
			_MunicipioPorAcomp_cvm = Value
		End Set
	End Property

	Private _columnNamesCache As _ContratoVendaMedicao.ContratoVendaMedicaoColumnNames
	''' <summary>
	''' The column-name object is built on the first call and reused for every later call on the
	''' same record. Records that never call this allocate nothing.
	''' </summary>
	Public Function ColumnNames() As _ContratoVendaMedicao.ContratoVendaMedicaoColumnNames

		If _columnNamesCache Is Nothing Then _columnNamesCache = New _ContratoVendaMedicao.ContratoVendaMedicaoColumnNames

		Return _columnNamesCache
	End Function

End Class
