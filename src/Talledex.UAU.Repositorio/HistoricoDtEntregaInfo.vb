' Holds one record's values in Protected fields behind overridable properties. It is filled either
' one field at a time after the empty constructor, or by the constructor that sends all twelve
' values through those properties. Five fields are Nullable and their properties read .Value, so
' each must be assigned before it is read; derived classes can test HasValue on the fields
' instead. ColumnNames supplies a column-name object built on first use and then reused.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoDtEntregaInfo
Inherits Info
#Region "Member Variables"
  ''' <summary>
  ''' Protected, so derived classes may bypass the properties and any overrides of them by writing
  ''' these fields directly.
  ''' </summary>
  Protected _Empresa_HDt As Int16
  Protected _Obra_HDt As String
  Protected _NumOC_HDt As Int32
  Protected _NumProc_HDt As Int32
  ''' <summary>
  ''' Nullable fields stay empty until their setters run. A derived class that writes Nothing to
  ''' them directly restores the empty state, which the public setters cannot do.
  ''' </summary>
  Protected _DataEntrega_HDt As Nullable(Of DateTime)
  Protected _Anexos_HDt As Nullable(Of Byte)
  Protected _UsrAlt_HDt As String
  Protected _DataAlt_HDt As Nullable(Of DateTime)
  Protected _DataRealEnt_HDt As Nullable(Of DateTime)
  Protected _UsrRealEnt_HDT As String
  Protected _Num_HDt As Int32
  Protected _DataConf_HDT As Nullable(Of DateTime)
#End Region
#Region "Constructors"
  ''' <summary>
  ''' Leaves the five Nullable fields empty, so reading, say, DataRealEnt_HDt on a fresh object
  ''' throws.
  ''' </summary>
  Sub New()
  End Sub
  ''' <summary>
  ''' Every Nullable-backed parameter is a plain type, so this constructor cannot mark a date as
  ''' absent; each field receives whatever value is passed.
  ''' </summary>
  Sub New(ByVal Empresa_HDt As Int16, ByVal Obra_HDt As String, ByVal NumOC_HDt As Int32, ByVal NumProc_HDt As Int32, ByVal DataEntrega_HDt As DateTime, ByVal Anexos_HDt As Byte, ByVal UsrAlt_HDt As String, ByVal DataAlt_HDt As DateTime, ByVal DataRealEnt_HDt As DateTime, ByVal UsrRealEnt_HDT As String, ByVal Num_HDt As Int32, ByVal DataConf_HDT As DateTime)
    Me.Empresa_HDt = Empresa_HDt
    Me.Obra_HDt = Obra_HDt
    Me.NumOC_HDt = NumOC_HDt
    Me.NumProc_HDt = NumProc_HDt
    Me.DataEntrega_HDt = DataEntrega_HDt
    Me.Anexos_HDt = Anexos_HDt
    Me.UsrAlt_HDt = UsrAlt_HDt
    Me.DataAlt_HDt = DataAlt_HDt
    Me.DataRealEnt_HDt = DataRealEnt_HDt
    Me.UsrRealEnt_HDT = UsrRealEnt_HDT
    Me.Num_HDt = Num_HDt
    Me.DataConf_HDT = DataConf_HDT
  End Sub
#End Region
#Region "Campos"
  Public Overridable Property Empresa_HDt() As Int16
    Get
      Return _Empresa_HDt
    End Get
    Set(ByVal Value As Int16)
      _Empresa_HDt = Value
    End Set
  End Property
  Public Overridable Property Obra_HDt() As String
    Get
      Return _Obra_HDt
    End Get
    Set(ByVal Value As String)
      _Obra_HDt = Value
    End Set
  End Property
  Public Overridable Property NumOC_HDt() As Int32
    Get
      Return _NumOC_HDt
    End Get
    Set(ByVal Value As Int32)
      _NumOC_HDt = Value
    End Set
  End Property
  Public Overridable Property NumProc_HDt() As Int32
    Get
      Return _NumProc_HDt
    End Get
    Set(ByVal Value As Int32)
      _NumProc_HDt = Value
    End Set
  End Property
  Public Overridable Property DataEntrega_HDt() As DateTime
    Get
      ' Throws InvalidOperationException while _DataEntrega_HDt has no value; Anexos_HDt and the
      ' other date getters that read .Value behave the same way.
      Return _DataEntrega_HDt.Value
    End Get
    Set(ByVal Value As DateTime)
      _DataEntrega_HDt = Value
    End Set
  End Property
  Public Overridable Property Anexos_HDt() As Byte
    Get
      Return _Anexos_HDt.Value
    End Get
    Set(ByVal Value As Byte)
      _Anexos_HDt = Value
    End Set
  End Property
  Public Overridable Property UsrAlt_HDt() As String
    Get
      Return _UsrAlt_HDt
    End Get
    Set(ByVal Value As String)
      _UsrAlt_HDt = Value
    End Set
  End Property
  Public Overridable Property DataAlt_HDt() As DateTime
    Get
      Return _DataAlt_HDt.Value
    End Get
    Set(ByVal Value As DateTime)
      _DataAlt_HDt = Value
    End Set
  End Property
  Public Overridable Property DataRealEnt_HDt() As DateTime
    Get
      Return _DataRealEnt_HDt.Value
    End Get
    Set(ByVal Value As DateTime)
      _DataRealEnt_HDt = Value
    End Set
  End Property
  Public Overridable Property UsrRealEnt_HDT() As String
    Get
      Return _UsrRealEnt_HDT
    End Get
    Set(ByVal Value As String)
      _UsrRealEnt_HDT = Value
    End Set
  End Property
  Public Overridable Property Num_HDt() As Int32
    Get
      Return _Num_HDt
    End Get
    Set(ByVal Value As Int32)
      _Num_HDt = Value
    End Set
  End Property
  Public Overridable Property DataConf_HDT() As DateTime
    Get
      Return _DataConf_HDT.Value
    End Get
    Set(ByVal Value As DateTime)
      _DataConf_HDT = Value
    End Set
  End Property
#End Region
#Region "Column Names"
  ''' <summary>
  ''' Lazily creates the column-name object on the first call and then returns the same instance.
  ''' </summary>
  Public Function ColumnNames() As _HistoricoDtEntrega.HistoricoDtEntregaColumnNames
    If (_columnNames Is Nothing) Then _columnNames = New _HistoricoDtEntrega.HistoricoDtEntregaColumnNames()
    Return _columnNames
  End Function
  Private _columnNames As _HistoricoDtEntrega.HistoricoDtEntregaColumnNames
#End Region
End Class
