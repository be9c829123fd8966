''' <summary>
''' Carries one row as a data object derived from Talledex.UAU.DAL.Info, keeping every value in a
''' Protected field behind an Overridable property. Only Anexo_cAmbTrab is nullable and unwraps with
''' .Value, so it alone throws on read before assignment. The other value-type properties return
''' their defaults, such as 0 or DateTime.MinValue. The full constructor assigns all eleven values
''' through the properties, ColumnNames caches a column-name object built on first use, and AutoDual
''' publishes the public members as a COM dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CondicaoAmbientalTrabalhoInfo
	Inherits Talledex.UAU.DAL.Info
	Protected _Num_cAmbTrab As Int32
	Protected _NumGExp_cAmbTrab As Int32
	Protected _NumCapRH_cAmbTrab As Int32
	''' <summary>
	''' This is a plain DateTime, so DataInicio_cAmbTrab reads DateTime.MinValue on an object built
	''' with the parameterless constructor.
	''' </summary>
	Protected _DataInicio_cAmbTrab As DateTime
	Protected _DescrAtivDes_cAmbTrab As String
	Protected _TipoEstabAmb_cAmbTrab As Byte
	Protected _CodEmp_cAmbTrab As Int16
	Protected _CodObra_cAmbTrab As String
	''' <summary>
	''' This is the one nullable field here, and Anexo_cAmbTrab throws InvalidOperationException
	''' while it has no value.
	''' </summary>
	Protected _Anexo_cAmbTrab As Nullable(Of Byte)
	Protected _UsrAlt_cAmbTrab As String
	''' <summary>
	''' Unlike the nullable modification dates in the sibling row classes, this is a plain DateTime,
	''' so an unset value reads as DateTime.MinValue instead of throwing.
	''' </summary>
	Protected _DataAlt_cAmbTrab As DateTime

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Routes each argument through its Overridable property, so a subclass override sees the
	''' assignments and Anexo_cAmbTrab is always set afterwards.
	''' </summary>
	Public Sub New(Num_cAmbTrab As Integer, NumGExp_cAmbTrab As Integer, NumCapRH_cAmbTrab As Integer, DataInicio_cAmbTrab As DateTime, DescrAtivDes_cAmbTrab As String, TipoEstabAmb_cAmbTrab As Byte, CodEmp_cAmbTrab As Short, CodObra_cAmbTrab As String, Anexo_cAmbTrab As Byte, UsrAlt_cAmbTrab As String, DataAlt_cAmbTrab As DateTime)
		MyBase.New()
		Me.Num_cAmbTrab = Num_cAmbTrab
		Me.NumGExp_cAmbTrab = NumGExp_cAmbTrab
		Me.NumCapRH_cAmbTrab = NumCapRH_cAmbTrab
		Me.DataInicio_cAmbTrab = DataInicio_cAmbTrab
		Me.DescrAtivDes_cAmbTrab = DescrAtivDes_cAmbTrab
		Me.TipoEstabAmb_cAmbTrab = TipoEstabAmb_cAmbTrab
		Me.CodEmp_cAmbTrab = CodEmp_cAmbTrab
		Me.CodObra_cAmbTrab = CodObra_cAmbTrab
		Me.Anexo_cAmbTrab = Anexo_cAmbTrab
		Me.UsrAlt_cAmbTrab = UsrAlt_cAmbTrab
		Me.DataAlt_cAmbTrab = DataAlt_cAmbTrab
	End Sub


	Public Overridable Property Num_cAmbTrab As Integer
		Get
			Return Me._Num_cAmbTrab
		End Get
		Set(value As Integer)
			Me._Num_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property NumGExp_cAmbTrab As Integer
		Get
			Return Me._NumGExp_cAmbTrab
		End Get
		Set(value As Integer)
			Me._NumGExp_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property NumCapRH_cAmbTrab As Integer
		Get
			Return Me._NumCapRH_cAmbTrab
		End Get
		Set(value As Integer)
			Me._NumCapRH_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property DataInicio_cAmbTrab As DateTime
		Get
			Return Me._DataInicio_cAmbTrab
		End Get
		Set(value As DateTime)
			Me._DataInicio_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property DescrAtivDes_cAmbTrab As String
		Get
			Return Me._DescrAtivDes_cAmbTrab
		End Get
		Set(value As String)
			Me._DescrAtivDes_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property TipoEstabAmb_cAmbTrab As Byte
		Get
			Return Me._TipoEstabAmb_cAmbTrab
		End Get
		Set(value As Byte)
			Me._TipoEstabAmb_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property CodEmp_cAmbTrab As Short
		Get
			Return Me._CodEmp_cAmbTrab
		End Get
		Set(value As Short)
			Me._CodEmp_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property CodObra_cAmbTrab As String
		Get
			Return Me._CodObra_cAmbTrab
		End Get
		Set(value As String)
			Me._CodObra_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property Anexo_cAmbTrab As Byte
		Get
			Return Me._Anexo_cAmbTrab.Value
		End Get
		Set(value As Byte)
			Me._Anexo_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property UsrAlt_cAmbTrab As String
		Get
			Return Me._UsrAlt_cAmbTrab
		End Get
		Set(value As String)
			Me._UsrAlt_cAmbTrab = value
		End Set
	End Property

	Public Overridable Property DataAlt_cAmbTrab As DateTime
		Get
			Return Me._DataAlt_cAmbTrab
		End Get
		Set(value As DateTime)
			Me._DataAlt_cAmbTrab = value
		End Set
	End Property

	Private _Columns As _CondicaoAmbientalTrabalho.CondicaoAmbientalTrabalhoColumnNames

	''' <summary>
	''' The first call creates and stores the column-name object, and later calls return the stored
	''' one.
	''' </summary>
	Public Function ColumnNames() As _CondicaoAmbientalTrabalho.CondicaoAmbientalTrabalhoColumnNames
		If (_Columns Is Nothing) Then
			_Columns = New _CondicaoAmbientalTrabalho.CondicaoAmbientalTrabalhoColumnNames()
		End If
		Return _Columns
	End Function

End Class
