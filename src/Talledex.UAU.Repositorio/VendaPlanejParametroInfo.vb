' Holds one row of the VendaPlanejParametro table: twenty-four columns of dates, codes, Byte
' values and percentages, each an Overridable property over a private field. Twenty-two of them
' use plain value or String fields that read back their type default when unset. DataSegJuros_vpp
' and PorcSegJuros_vpp use Nullable fields whose getters call .Value, so on a record built with
' the empty constructor those two must be assigned before they are read. The full constructor
' assigns all twenty-four, which removes that precondition. ColumnNames supplies a per-instance
' DAL column-name object created on first call.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendaPlanejParametro]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendaPlanejParametroInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Arguments follow column order and are written through the properties, with Me. separating each
''' property from its same-named parameter. Several adjacent parameters share a type; for example,
''' DataInicio_vpp, DataJuros_vpp and DataReaj_vpp are all DateTime, so a positional mix-up compiles
''' and stores dates in the wrong columns.
''' </summary>
Public Sub New(Num_vpp As Integer, Empresa_vpp As Short, Obra_vpp As String, Mes_vpp As DateTime, Prod_vpp As Integer, Contrato_vpp As Integer, Nven_vpp As Integer, Plano_vpp As String, DataVen_vpp As DateTime, NumParcela_vpp As Short, TipoPar_vpp As String, DataInicio_vpp As DateTime, DataJuros_vpp As DateTime, DataReaj_vpp As DateTime, FixarData_vpp As Byte, PorcTipoParc_vpp As Double, CodFreq_vpp As String, PossuiReaj_vpp As Byte, PorcJuros_vpp As Double, AmortTipo_vpp As Byte, CodIdx_vpp As String, DtJurosComJuros_vpp As Byte, DataSegJuros_vpp As DateTime, PorcSegJuros_vpp As Double)
		Me.Num_vpp = Num_vpp
		Me.Empresa_vpp = Empresa_vpp
		Me.Obra_vpp = Obra_vpp
		Me.Mes_vpp = Mes_vpp
		Me.Prod_vpp = Prod_vpp
		Me.Contrato_vpp = Contrato_vpp
		Me.Nven_vpp = Nven_vpp
		Me.Plano_vpp = Plano_vpp
		Me.DataVen_vpp = DataVen_vpp
		Me.NumParcela_vpp = NumParcela_vpp
		Me.TipoPar_vpp = TipoPar_vpp
		Me.DataInicio_vpp = DataInicio_vpp
		Me.DataJuros_vpp = DataJuros_vpp
		Me.DataReaj_vpp = DataReaj_vpp
		Me.FixarData_vpp = FixarData_vpp
		Me.PorcTipoParc_vpp = PorcTipoParc_vpp
		Me.CodFreq_vpp = CodFreq_vpp
		Me.PossuiReaj_vpp = PossuiReaj_vpp
		Me.PorcJuros_vpp = PorcJuros_vpp
		Me.AmortTipo_vpp = AmortTipo_vpp
		Me.CodIdx_vpp = CodIdx_vpp
		Me.DtJurosComJuros_vpp = DtJurosComJuros_vpp
		Me.DataSegJuros_vpp = DataSegJuros_vpp
		Me.PorcSegJuros_vpp = PorcSegJuros_vpp
End Sub

#Region "Public Properties"
Public Overridable Property [Num_vpp]() As Integer

	Get
		Return _Num_vpp
	End Get
	Set(value As Integer)
		_Num_vpp = value
	End Set
End Property
Private _Num_vpp As Integer

Public Overridable Property [Empresa_vpp]() As Short

	Get
		Return _Empresa_vpp
	End Get
	Set(value As Short)
		_Empresa_vpp = value
	End Set
End Property
Private _Empresa_vpp As Short

Public Overridable Property [Obra_vpp]() As String

	Get
		Return _Obra_vpp
	End Get
	Set(value As String)
		_Obra_vpp = value
	End Set
End Property
Private _Obra_vpp As String

''' <summary>
''' An unset DateTime column reads as DateTime.MinValue, not Nothing, because its backing field is a
''' plain DateTime. The same holds for DataVen_vpp, DataInicio_vpp, DataJuros_vpp and DataReaj_vpp.
''' </summary>
Public Overridable Property [Mes_vpp]() As DateTime

	Get
		Return _Mes_vpp
	End Get
	Set(value As DateTime)
		_Mes_vpp = value
	End Set
End Property
Private _Mes_vpp As DateTime

Public Overridable Property [Prod_vpp]() As Integer

	Get
		Return _Prod_vpp
	End Get
	Set(value As Integer)
		_Prod_vpp = value
	End Set
End Property
Private _Prod_vpp As Integer

Public Overridable Property [Contrato_vpp]() As Integer

	Get
		Return _Contrato_vpp
	End Get
	Set(value As Integer)
		_Contrato_vpp = value
	End Set
End Property
Private _Contrato_vpp As Integer

Public Overridable Property [Nven_vpp]() As Integer

	Get
		Return _Nven_vpp
	End Get
	Set(value As Integer)
		_Nven_vpp = value
	End Set
End Property
Private _Nven_vpp As Integer

Public Overridable Property [Plano_vpp]() As String

	Get
		Return _Plano_vpp
	End Get
	Set(value As String)
		_Plano_vpp = value
	End Set
End Property
Private _Plano_vpp As String

Public Overridable Property [DataVen_vpp]() As DateTime

	Get
		Return _DataVen_vpp
	End Get
	Set(value As DateTime)
		_DataVen_vpp = value
	End Set
End Property
Private _DataVen_vpp As DateTime

''' <summary>
''' Short limits this column to -32768 through 32767, narrower than the Integer columns around it.
''' </summary>
Public Overridable Property [NumParcela_vpp]() As Short

	Get
		Return _NumParcela_vpp
	End Get
	Set(value As Short)
		_NumParcela_vpp = value
	End Set
End Property
Private _NumParcela_vpp As Short

Public Overridable Property [TipoPar_vpp]() As String

	Get
		Return _TipoPar_vpp
	End Get
	Set(value As String)
		_TipoPar_vpp = value
	End Set
End Property
Private _TipoPar_vpp As String

Public Overridable Property [DataInicio_vpp]() As DateTime

	Get
		Return _DataInicio_vpp
	End Get
	Set(value As DateTime)
		_DataInicio_vpp = value
	End Set
End Property
Private _DataInicio_vpp As DateTime

Public Overridable Property [DataJuros_vpp]() As DateTime

	Get
		Return _DataJuros_vpp
	End Get
	Set(value As DateTime)
		_DataJuros_vpp = value
	End Set
End Property
Private _DataJuros_vpp As DateTime

Public Overridable Property [DataReaj_vpp]() As DateTime

	Get
		Return _DataReaj_vpp
	End Get
	Set(value As DateTime)
		_DataReaj_vpp = value
	End Set
End Property
Private _DataReaj_vpp As DateTime

''' <summary>
''' Stored as a Byte (0 through 255) rather than a Boolean, as are PossuiReaj_vpp, AmortTipo_vpp and
''' DtJurosComJuros_vpp. No value in that range is restricted or interpreted here.
''' </summary>
Public Overridable Property [FixarData_vpp]() As Byte

	Get
		Return _FixarData_vpp
	End Get
	Set(value As Byte)
		_FixarData_vpp = value
	End Set
End Property
Private _FixarData_vpp As Byte

Public Overridable Property [PorcTipoParc_vpp]() As Double

	Get
		Return _PorcTipoParc_vpp
	End Get
	Set(value As Double)
		_PorcTipoParc_vpp = value
	End Set
End Property
Private _PorcTipoParc_vpp As Double

Public Overridable Property [CodFreq_vpp]() As String

	Get
		Return _CodFreq_vpp
	End Get
	Set(value As String)
		_CodFreq_vpp = value
	End Set
End Property
Private _CodFreq_vpp As String

Public Overridable Property [PossuiReaj_vpp]() As Byte

	Get
		Return _PossuiReaj_vpp
	End Get
	Set(value As Byte)
		_PossuiReaj_vpp = value
	End Set
End Property
Private _PossuiReaj_vpp As Byte

Public Overridable Property [PorcJuros_vpp]() As Double

	Get
		Return _PorcJuros_vpp
	End Get
	Set(value As Double)
		_PorcJuros_vpp = value
	End Set
End Property
Private _PorcJuros_vpp As Double

Public Overridable Property [AmortTipo_vpp]() As Byte

	Get
		Return _AmortTipo_vpp
	End Get
	Set(value As Byte)
		_AmortTipo_vpp = value
	End Set
End Property
Private _AmortTipo_vpp As Byte

Public Overridable Property [CodIdx_vpp]() As String

	Get
		Return _CodIdx_vpp
	End Get
	Set(value As String)
		_CodIdx_vpp = value
	End Set
End Property
Private _CodIdx_vpp As String

Public Overridable Property [DtJurosComJuros_vpp]() As Byte

	Get
		Return _DtJurosComJuros_vpp
	End Get
	Set(value As Byte)
		_DtJurosComJuros_vpp = value
	End Set
End Property
Private _DtJurosComJuros_vpp As Byte

''' <summary>
''' The getter unwraps the Nullable field with .Value, which throws InvalidOperationException while
''' no value has been assigned. Assigning a DateTime through the setter wraps it, and reads then
''' return that date.
''' </summary>
Public Overridable Property [DataSegJuros_vpp]() As DateTime

	Get
		Return _DataSegJuros_vpp.Value
	End Get
	Set(value As DateTime)
		_DataSegJuros_vpp = value
	End Set
End Property
''' <summary>
''' Nullable, unlike the other date fields, so this class can tell whether the column was ever set.
''' Because the field is Private, only code inside this class can test HasValue.
''' </summary>
Private _DataSegJuros_vpp As Nullable(Of DateTime)

''' <summary>
''' Follows the same rule as DataSegJuros_vpp: reading before any assignment throws, while after
''' setting 1.5 a read returns 1.5. By contrast, PorcJuros_vpp reads 0 when unset.
''' </summary>
Public Overridable Property [PorcSegJuros_vpp]() As Double

	Get
		Return _PorcSegJuros_vpp.Value
	End Get
	Set(value As Double)
		_PorcSegJuros_vpp = value
	End Set
End Property
Private _PorcSegJuros_vpp As Nullable(Of Double)

#End Region

#Region "Column Names"
''' <summary>
''' Built on the first ColumnNames call and reused by every later call on this record.
''' </summary>
Private ctg As _VendaPlanejParametro.VendaPlanejParametroColumnNames
Public Function ColumnNames() As _VendaPlanejParametro.VendaPlanejParametroColumnNames
	If ctg Is Nothing
		ctg = New _VendaPlanejParametro.VendaPlanejParametroColumnNames
	End If
	Return ctg
End Function
#End Region

End Class
