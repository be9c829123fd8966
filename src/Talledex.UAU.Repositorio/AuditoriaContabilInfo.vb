' Holds Num_audc, DataVisao_audc, Tipo_audc, UsrCad_audc, DataCad_audc and the Boolean
' UtilizarObraFiscal_audc on top of Talledex.UAU.DAL.Info, exposed to COM. Values go in unchanged
' through the full constructor or the properties, and ColumnNames supplies a cached names object
' from _AuditoriaContabil.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AuditoriaContabilInfo

	Inherits Talledex.UAU.DAL.Info

	Protected _Num_audc As Integer
	Protected _DataVisao_audc As Date
	''' <summary>
	''' This field is a Byte, so Tipo_audc can only hold values from 0 to 255.
	''' </summary>
	Protected _Tipo_audc As Byte
	Protected _UsrCad_audc As String
	Protected _DataCad_audc As Date
	''' <summary>
	''' Defaults to False on an instance from the parameterless constructor.
	''' </summary>
	Protected _UtilizarObraFiscal_audc As Boolean

	Public Sub New()
	End Sub
	''' <summary>
	''' Stores each argument through its Overridable property, so subclass setter overrides run
	''' during construction.
	''' </summary>
	Public Sub New(ByVal Num_audc As Integer, ByVal DataVisao_audc As Date, ByVal Tipo_audc As Byte, ByVal UsrCad_audc As String, ByVal DataCad_audc As Date, ByVal UtilizarObraFiscal_audc As Boolean)
		Me.Num_audc = Num_audc
		Me.DataVisao_audc = DataVisao_audc
		Me.Tipo_audc = Tipo_audc
		Me.UsrCad_audc = UsrCad_audc
		Me.DataCad_audc = DataCad_audc
		Me.UtilizarObraFiscal_audc = UtilizarObraFiscal_audc
	End Sub
	Public Overridable Property Num_audc() As Integer
		Get
			Return _Num_audc
		End Get
		Set(ByVal value As Integer)
			Me._Num_audc = value
		End Set
	End Property
	Public Overridable Property DataVisao_audc() As Date
		Get
			Return _DataVisao_audc
		End Get
		Set(ByVal value As Date)
			Me._DataVisao_audc = value
		End Set
	End Property
	Public Overridable Property Tipo_audc() As Byte
		Get
			Return _Tipo_audc
		End Get
		Set(ByVal value As Byte)
			Me._Tipo_audc = value
		End Set
	End Property
	Public Overridable Property UsrCad_audc() As String
		Get
			Return _UsrCad_audc
		End Get
		Set(ByVal value As String)
			Me._UsrCad_audc = value
		End Set
	End Property
	Public Overridable Property DataCad_audc() As Date
		Get
			Return _DataCad_audc
		End Get
		Set(ByVal value As Date)
			Me._DataCad_audc = value
		End Set
	End Property
	Public Overridable Property UtilizarObraFiscal_audc() As Boolean
		Get
			Return _UtilizarObraFiscal_audc
		End Get
		Set(value As Boolean)
			Me._UtilizarObraFiscal_audc = value
		End Set
	End Property

       Dim _ColumnNames As _AuditoriaContabil.AuditoriaContabilColumnNames
       ''' <summary>
       ''' The first call creates the names object, and later calls on this instance return the same
       ''' one.
       ''' </summary>
       Public Function ColumnNames() As _AuditoriaContabil.AuditoriaContabilColumnNames
           If _ColumnNames Is Nothing Then _ColumnNames = New _AuditoriaContabil.AuditoriaContabilColumnNames
           Return _ColumnNames
       End Function

End Class
