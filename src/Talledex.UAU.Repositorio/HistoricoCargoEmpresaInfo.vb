' Keeps one record's fields behind overridable properties and is filled either property by
' property, or through the constructor that assigns all thirteen values in order through those
' properties. Five fields are Nullable (_CodEmp_HCarEmp, _DataTermino_HCarEmp, _Anexos_HCarEmp,
' _DataAlt_HCarEmp, _CodEvento_HCarEmp), yet their properties use the plain types, so each of them
' must be set before it is read. ColumnNames caches one column-name object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoCargoEmpresaInfo
Inherits Info
#Region "Member Variables"
''' <summary>
''' Int64, like _CodEvento_HCarEmp, so values above 2147483647 fit here, which an Int32 could not
''' hold.
''' </summary>
Private _Num_HCarEmp As Int64
Private _CodCargo_HCarEmp As String
Private _CodEmp_HCarEmp As Nullable(Of Int16)
Private _Descr_HCarEmp As String
Private _DataInicio_HCarEmp As DateTime
Private _DataTermino_HCarEmp As Nullable(Of DateTime)
Private _CodCbo_HCarEmp As String
Private _AtInat_HCarEmp As Byte
Private _Anexos_HCarEmp As Nullable(Of Byte)
Private _UsrAlt_HCarEmp As String
Private _DataAlt_HCarEmp As Nullable(Of DateTime)
Private _CodEvento_HCarEmp As Nullable(Of Int64)
Private _Acao_HCarEmp As Byte
#End Region
#Region "Constructors"
''' <summary>
''' Leaves all five Nullable fields empty, so their getters throw until assigned; the other fields
''' read as 0, Nothing or DateTime.MinValue.
''' </summary>
Sub New()
End Sub
''' <summary>
''' Because each Nullable-backed parameter is a plain type, this constructor gives every field a
''' value. For instance, passing DateTime.MinValue for DataTermino_HCarEmp stores that date instead
''' of leaving the field empty.
''' </summary>
Sub New(ByVal Num_HCarEmp As Int64, ByVal CodCargo_HCarEmp As String, ByVal CodEmp_HCarEmp As Int16, ByVal Descr_HCarEmp As String, ByVal DataInicio_HCarEmp As DateTime, ByVal DataTermino_HCarEmp As DateTime, ByVal CodCbo_HCarEmp As String, ByVal AtInat_HCarEmp As Byte, ByVal Anexos_HCarEmp As Byte, ByVal UsrAlt_HCarEmp As String, ByVal DataAlt_HCarEmp As DateTime, ByVal CodEvento_HCarEmp As Int64, ByVal Acao_HCarEmp As Byte)
  Me.Num_HCarEmp = Num_HCarEmp
  Me.CodCargo_HCarEmp = CodCargo_HCarEmp
  Me.CodEmp_HCarEmp = CodEmp_HCarEmp
  Me.Descr_HCarEmp = Descr_HCarEmp
  Me.DataInicio_HCarEmp = DataInicio_HCarEmp
  Me.DataTermino_HCarEmp = DataTermino_HCarEmp
  Me.CodCbo_HCarEmp = CodCbo_HCarEmp
  Me.AtInat_HCarEmp = AtInat_HCarEmp
  Me.Anexos_HCarEmp = Anexos_HCarEmp
  Me.UsrAlt_HCarEmp = UsrAlt_HCarEmp
  Me.DataAlt_HCarEmp = DataAlt_HCarEmp
  Me.CodEvento_HCarEmp = CodEvento_HCarEmp
  Me.Acao_HCarEmp = Acao_HCarEmp
End Sub
#End Region
#Region "Campos"
  Public Overridable Property Num_HCarEmp() As Int64
    Get 
      Return _Num_HCarEmp
    End Get 
    Set(ByVal Value As Int64)
  _Num_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property CodCargo_HCarEmp() As String
    Get 
      Return _CodCargo_HCarEmp
    End Get 
    Set(ByVal Value As String)
  _CodCargo_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property CodEmp_HCarEmp() As Int16
    Get 
      ' Throws InvalidOperationException while _CodEmp_HCarEmp is empty. _DataTermino_HCarEmp,
      ' _Anexos_HCarEmp, _DataAlt_HCarEmp and _CodEvento_HCarEmp have the same precondition in
      ' their getters.
      Return _CodEmp_HCarEmp.Value
    End Get 
    Set(ByVal Value As Int16)
  _CodEmp_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property Descr_HCarEmp() As String
    Get 
      Return _Descr_HCarEmp
    End Get 
    Set(ByVal Value As String)
  _Descr_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property DataInicio_HCarEmp() As DateTime
    Get 
      Return _DataInicio_HCarEmp
    End Get 
    Set(ByVal Value As DateTime)
  _DataInicio_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property DataTermino_HCarEmp() As DateTime
    Get 
      ' Throws when no end date was assigned, so an object built with the empty constructor must
      ' set it before it is read.
      Return _DataTermino_HCarEmp.Value
    End Get 
    Set(ByVal Value As DateTime)
  _DataTermino_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property CodCbo_HCarEmp() As String
    Get 
      Return _CodCbo_HCarEmp
    End Get 
    Set(ByVal Value As String)
  _CodCbo_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property AtInat_HCarEmp() As Byte
    Get 
      Return _AtInat_HCarEmp
    End Get 
    Set(ByVal Value As Byte)
  _AtInat_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property Anexos_HCarEmp() As Byte
    Get 
      Return _Anexos_HCarEmp.Value
    End Get 
    Set(ByVal Value As Byte)
  _Anexos_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property UsrAlt_HCarEmp() As String
    Get 
      Return _UsrAlt_HCarEmp
    End Get 
    Set(ByVal Value As String)
  _UsrAlt_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property DataAlt_HCarEmp() As DateTime
    Get 
      Return _DataAlt_HCarEmp.Value
    End Get 
    Set(ByVal Value As DateTime)
  _DataAlt_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property CodEvento_HCarEmp() As Int64
    Get 
      Return _CodEvento_HCarEmp.Value
    End Get 
    Set(ByVal Value As Int64)
  _CodEvento_HCarEmp = Value
    End Set
  End Property
  
  Public Overridable Property Acao_HCarEmp() As Byte
    Get 
      Return _Acao_HCarEmp
    End Get 
    Set(ByVal Value As Byte)
  _Acao_HCarEmp = Value
    End Set
  End Property
#End Region

#Region "Column Names"
  ''' <summary>
  ''' Lazily creates, then reuses, a single column-name object for this instance.
  ''' </summary>
  Public Function ColumnNames() As _HistoricoCargoEmpresa.HistoricoCargoEmpresaColumnNames
    If (_columnNames Is Nothing) Then _columnNames = New _HistoricoCargoEmpresa.HistoricoCargoEmpresaColumnNames()
    Return _columnNames
  End Function
  Private _columnNames As _HistoricoCargoEmpresa.HistoricoCargoEmpresaColumnNames
#End Region

End Class
