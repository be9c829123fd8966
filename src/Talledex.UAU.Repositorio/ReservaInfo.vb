' Holds one Reserva row as 29 read-write properties, filled either one by one after the empty
' constructor or all at once through the full constructor, and exposes them to COM through the
' AutoDual class interface. Each property reads and writes a private backing field. Fourteen of
' those fields are Nullable, so their getters unwrap with .Value and throw
' InvalidOperationException until the property has been assigned. ColumnNames returns a
' _Reserva.ReservaColumnNames object that is built on the first request and kept for the life of
' the instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface( _
 System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReservaInfo
  Inherits Talledex.UAU.DAL.Info
  ''' <summary>
  ''' Leaves every field at its default. Plain numeric fields read 0, Data_rsv reads #1/1/0001# and
  ''' strings read Nothing, while the fourteen Nullable-backed properties throw on read until they
  ''' are set.
  ''' </summary>
  Sub New()
  End Sub

  ''' <summary>
  ''' Assigns through the Overridable properties rather than the fields, so a subclass's setter
  ''' overrides run during construction. Every Nullable-backed property is assigned here, so an
  ''' instance built this way can have all 29 properties read without throwing.
  ''' </summary>
  Sub New(ByVal Empresa_rsv As Short, ByVal NumProd_rsv As Integer, ByVal NumPer_rsv As Integer, ByVal Num_rsv As Integer, ByVal CodDvg_rsv As Short, ByVal Vendedor_rsv As Integer, ByVal Login_rsv As String, ByVal Data_rsv As Date, ByVal Periodo_rsv As Integer, ByVal Cliente_rsv As String, ByVal Fone_rsv As String, ByVal TempoIndet_rsv As Byte, ByVal Status_rsv As Byte, ByVal NumProposta_rsv As Integer, ByVal DataConfir_rsv As Date, ByVal UsrConfir_rsv As String, ByVal UsrCancel_rsv As String, ByVal DataCancel_rsv As Date, ByVal Anexos_rsv As Byte, ByVal NumConf_rsv As Integer, ByVal CodPesConfir_rsv As Integer, ByVal GeraTaxaReserva_rsv As Boolean, ByVal ValReserva_rsv As Double, ByVal ReservaPaga_rsv As Boolean, ByVal Banco_rsv As Short, ByVal Conta_rsv As String, ByVal NumEs_rsv As Integer, ByVal EntSai_rsv As Byte, ByVal DataCad_rsv As Date)
    ' Me. is required because each parameter has the same name as its property and would otherwise
    ' shadow it, turning these lines into self-assignments of the parameter.
    Me.Empresa_rsv = Empresa_rsv
    Me.NumProd_rsv = NumProd_rsv
    Me.NumPer_rsv = NumPer_rsv
    Me.Num_rsv = Num_rsv
    Me.CodDvg_rsv = CodDvg_rsv
    Me.Vendedor_rsv = Vendedor_rsv
    Me.Login_rsv = Login_rsv
    Me.Data_rsv = Data_rsv
    Me.Periodo_rsv = Periodo_rsv
    Me.Cliente_rsv = Cliente_rsv
    Me.Fone_rsv = Fone_rsv
    Me.TempoIndet_rsv = TempoIndet_rsv
    Me.Status_rsv = Status_rsv
    Me.NumProposta_rsv = NumProposta_rsv
    ' A Date parameter cannot hold Nothing: passing Nothing gives #1/1/0001#, which is stored as a
    ' present value. DataConfir_rsv, DataCancel_rsv and DataCad_rsv then read back as that date
    ' rather than throwing.
    Me.DataConfir_rsv = DataConfir_rsv
    Me.UsrConfir_rsv = UsrConfir_rsv
    Me.UsrCancel_rsv = UsrCancel_rsv
    Me.DataCancel_rsv = DataCancel_rsv
    Me.Anexos_rsv = Anexos_rsv
    Me.NumConf_rsv = NumConf_rsv
    Me.CodPesConfir_rsv = CodPesConfir_rsv
    Me.GeraTaxaReserva_rsv = GeraTaxaReserva_rsv
    Me.ValReserva_rsv = ValReserva_rsv
    Me.ReservaPaga_rsv = ReservaPaga_rsv
    Me.Banco_rsv = Banco_rsv
    Me.Conta_rsv = Conta_rsv
    Me.NumEs_rsv = NumEs_rsv
    Me.EntSai_rsv = EntSai_rsv
    Me.DataCad_rsv = DataCad_rsv
  End Sub

  ' Properties for table: Reserva
  Public Overridable Property Empresa_rsv() As Short
    Get
      Return _Empresa_rsv
    End Get
    Set(ByVal Value As Short)
      _Empresa_rsv = Value
    End Set
  End Property
  Public Overridable Property NumProd_rsv() As Integer
    Get
      Return _NumProd_rsv
    End Get
    Set(ByVal Value As Integer)
      _NumProd_rsv = Value
    End Set
  End Property
  Public Overridable Property NumPer_rsv() As Integer
    Get
      Return _NumPer_rsv
    End Get
    Set(ByVal Value As Integer)
      _NumPer_rsv = Value
    End Set
  End Property
  Public Overridable Property Num_rsv() As Integer
    Get
      Return _Num_rsv
    End Get
    Set(ByVal Value As Integer)
      _Num_rsv = Value
    End Set
  End Property
  Public Overridable Property CodDvg_rsv() As Short
    Get
      ' Unwraps the Nullable backing field and throws InvalidOperationException if CodDvg_rsv was
      ' never assigned, as after the empty constructor. Every getter below that reads .Value
      ' follows the same rule.
      Return _CodDvg_rsv.Value
    End Get
    Set(ByVal Value As Short)
      ' Widening a Short into Nullable(Of Short) always yields a value, so setters of this kind
      ' can never put the field back to empty.
      _CodDvg_rsv = Value
    End Set
  End Property
  Public Overridable Property Vendedor_rsv() As Integer
    Get
      Return _Vendedor_rsv
    End Get
    Set(ByVal Value As Integer)
      _Vendedor_rsv = Value
    End Set
  End Property
  Public Overridable Property Login_rsv() As String
    Get
      Return _Login_rsv
    End Get
    Set(ByVal Value As String)
      _Login_rsv = Value
    End Set
  End Property
  Public Overridable Property Data_rsv() As Date
    Get
      Return _Data_rsv
    End Get
    Set(ByVal Value As Date)
      _Data_rsv = Value
    End Set
  End Property
  Public Overridable Property Periodo_rsv() As Integer
    Get
      Return _Periodo_rsv
    End Get
    Set(ByVal Value As Integer)
      _Periodo_rsv = Value
    End Set
  End Property
  Public Overridable Property Cliente_rsv() As String
    Get
      Return _Cliente_rsv
    End Get
    Set(ByVal Value As String)
      _Cliente_rsv = Value
    End Set
  End Property
  Public Overridable Property Fone_rsv() As String
    Get
      Return _Fone_rsv
    End Get
    Set(ByVal Value As String)
      _Fone_rsv = Value
    End Set
  End Property
  Public Overridable Property TempoIndet_rsv() As Byte
    Get
      Return _TempoIndet_rsv
    End Get
    Set(ByVal Value As Byte)
      _TempoIndet_rsv = Value
    End Set
  End Property
  Public Overridable Property Status_rsv() As Byte
    Get
      ' Status_rsv and TempoIndet_rsv are plain Bytes, so they read 0 on a fresh object, unlike
      ' Anexos_rsv and EntSai_rsv below, which throw until set.
      Return _Status_rsv
    End Get
    Set(ByVal Value As Byte)
      _Status_rsv = Value
    End Set
  End Property
  Public Overridable Property NumProposta_rsv() As Integer
    Get
      Return _NumProposta_rsv.Value
    End Get
    Set(ByVal Value As Integer)
      _NumProposta_rsv = Value
    End Set
  End Property
  Public Overridable Property DataConfir_rsv() As Date
    Get
      Return _DataConfir_rsv.Value
    End Get
    Set(ByVal Value As Date)
      _DataConfir_rsv = Value
    End Set
  End Property
  Public Overridable Property UsrConfir_rsv() As String
    Get
      Return _UsrConfir_rsv
    End Get
    Set(ByVal Value As String)
      _UsrConfir_rsv = Value
    End Set
  End Property
  Public Overridable Property UsrCancel_rsv() As String
    Get
      Return _UsrCancel_rsv
    End Get
    Set(ByVal Value As String)
      _UsrCancel_rsv = Value
    End Set
  End Property
  Public Overridable Property DataCancel_rsv() As Date
    Get
      Return _DataCancel_rsv.Value
    End Get
    Set(ByVal Value As Date)
      _DataCancel_rsv = Value
    End Set
  End Property
  Public Overridable Property Anexos_rsv() As Byte
    Get
      Return _Anexos_rsv.Value
    End Get
    Set(ByVal Value As Byte)
      _Anexos_rsv = Value
    End Set
  End Property
  Public Overridable Property NumConf_rsv() As Integer
    Get
      Return _NumConf_rsv.Value
    End Get
    Set(ByVal Value As Integer)
      _NumConf_rsv = Value
    End Set
  End Property
  Public Overridable Property CodPesConfir_rsv() As Integer
    Get
      Return _CodPesConfir_rsv.Value
    End Get
    Set(ByVal Value As Integer)
      _CodPesConfir_rsv = Value
    End Set
  End Property
  Public Overridable Property GeraTaxaReserva_rsv() As Boolean
    Get
      Return _GeraTaxaReserva_rsv.Value
    End Get
    Set(ByVal Value As Boolean)
      _GeraTaxaReserva_rsv = Value
    End Set
  End Property
  Public Overridable Property ValReserva_rsv() As Double
    Get
      Return _ValReserva_rsv.Value
    End Get
    Set(ByVal Value As Double)
      _ValReserva_rsv = Value
    End Set
  End Property
  Public Overridable Property ReservaPaga_rsv() As Boolean
    Get
      ' ReservaPaga_rsv and GeraTaxaReserva_rsv are Nullable Booleans, so an unset value is not
      ' read as False; the getter throws instead.
      Return _ReservaPaga_rsv.Value
    End Get
    Set(ByVal Value As Boolean)
      _ReservaPaga_rsv = Value
    End Set
  End Property
  Public Overridable Property Banco_rsv() As Short
    Get
      Return _Banco_rsv.Value
    End Get
    Set(ByVal Value As Short)
      _Banco_rsv = Value
    End Set
  End Property
  Public Overridable Property Conta_rsv() As String
    Get
      ' Conta_rsv is a String, so it reads Nothing on a new object without throwing.
      Return _Conta_rsv
    End Get
    Set(ByVal Value As String)
      _Conta_rsv = Value
    End Set
  End Property
  Public Overridable Property NumEs_rsv() As Integer
    Get
      Return _NumEs_rsv.Value
    End Get
    Set(ByVal Value As Integer)
      _NumEs_rsv = Value
    End Set
  End Property
  Public Overridable Property EntSai_rsv() As Byte
    Get
      Return _EntSai_rsv.Value
    End Get
    Set(ByVal Value As Byte)
      _EntSai_rsv = Value
    End Set
  End Property
  Public Overridable Property DataCad_rsv() As Date
    Get
      Return _DataCad_rsv.Value
    End Get
    Set(ByVal Value As Date)
      _DataCad_rsv = Value
    End Set
  End Property

  Public Function ColumnNames() As _Reserva.ReservaColumnNames
    ' Creates the column-name object only on the first call. Later calls on the same instance
    ' return that same reference.
    If cnr Is Nothing Then
      cnr = New _Reserva.ReservaColumnNames
    End If

    Return cnr
  End Function

  ' Variables for table: Reserva
  Private _Empresa_rsv As Short
  Private _NumProd_rsv As Integer
  Private _NumPer_rsv As Integer
  Private _Num_rsv As Integer
  ''' <summary>
  ''' Nullable so the field can be empty until its first assignment; the public property hides this
  ''' and exposes a plain Short.
  ''' </summary>
  Private _CodDvg_rsv As Nullable(Of Short)
  Private _Vendedor_rsv As Integer
  Private _Login_rsv As String
  Private _Data_rsv As Date
  Private _Periodo_rsv As Integer
  Private _Cliente_rsv As String
  Private _Fone_rsv As String
  Private _TempoIndet_rsv As Byte
  Private _Status_rsv As Byte
  Private _NumProposta_rsv As Nullable(Of Integer)
  Private _DataConfir_rsv As Nullable(Of Date)
  Private _UsrConfir_rsv As String
  Private _UsrCancel_rsv As String
  Private _DataCancel_rsv As Nullable(Of Date)
  Private _Anexos_rsv As Nullable(Of Byte)
  Private _NumConf_rsv As Nullable(Of Integer)
  Private _CodPesConfir_rsv As Nullable(Of Integer)
  Private _GeraTaxaReserva_rsv As Nullable(Of Boolean)
  Private _ValReserva_rsv As Nullable(Of Double)
  Private _ReservaPaga_rsv As Nullable(Of Boolean)
  Private _Banco_rsv As Nullable(Of Short)
  Private _Conta_rsv As String
  Private _NumEs_rsv As Nullable(Of Integer)
  Private _EntSai_rsv As Nullable(Of Byte)
  Private _DataCad_rsv As Nullable(Of Date)

  ''' <summary>
  ''' Cache for ColumnNames, Nothing until that method is first called.
  ''' </summary>
  Private cnr As _Reserva.ReservaColumnNames
End Class
