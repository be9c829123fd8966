' Holds one record's fields as typed values behind overridable properties, filled either one at a
' time after the empty constructor or all at once through the full constructor. Fields that may be
' absent are stored as Nullable, but their properties expose the plain type, so each of those must
' be assigned before it is read. ColumnNames gives each instance a single column-name object,
' created on the first request and reused afterwards.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so COM clients can call
''' them both through IDispatch and early bound. The layout of that interface follows member order,
''' so reordering or inserting public members changes it for those clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistLicencaFuncInfo
Inherits Info
#Region "Member Variables"
Private _NumCapRH_HLF As Int32
Private _NumLF_HLF As Int16
Private _Tipo_HLF As Byte
Private _DataCad_HLF As DateTime
Private _DataIni_HLF As DateTime
''' <summary>
''' Nullable fields such as this one start with no value. They get one only when the matching setter
''' runs, which converts the plain value it receives, and no setter can return them to the empty
''' state.
''' </summary>
Private _DataRet_HLF As Nullable(Of DateTime)
Private _Observacao_HLF As String
Private _UsrCad_HLF As String
Private _TipoAcidente_HLF As Nullable(Of Byte)
Private _QtdeDiasAfast_HLF As Nullable(Of Int32)
Private _CodCID_HLF As String
Private _TipoCesSind_HLF As Nullable(Of Byte)
Private _CnpjCesSind_HLF As String
Private _InfOnusRemun_HLF As Nullable(Of Byte)
Private _IndEfRetroativo_HLF As Nullable(Of Boolean)
Private _InicioEstab_HLF As Nullable(Of DateTime)
Private _TerminoEstab_HLF As Nullable(Of DateTime)
Private _DataAltMot_HLF As Nullable(Of DateTime)
''' <summary>
''' Unlike the optional fields above it, this is a plain Int32, so an unset value reads as 0 instead
''' of throwing.
''' </summary>
Private _NumMotL_HLF As Int32
#End Region
#Region "Constructors"
''' <summary>
''' Leaves every Nullable field empty, so reading DataRet_HLF, TipoAcidente_HLF or any other
''' Nullable-backed property throws until it is assigned. Non-nullable fields keep their type
''' defaults: 0, Nothing or DateTime.MinValue.
''' </summary>
Sub New()
End Sub
''' <summary>
''' Assigns through the properties rather than the fields, so an override in a derived class runs
''' during construction, and every Nullable field ends up with a value. Passing 0 or
''' DateTime.MinValue still counts as a value, so this constructor cannot mark a field as absent.
''' </summary>
Sub New(ByVal NumCapRH_HLF As Int32, ByVal NumLF_HLF As Int16, ByVal Tipo_HLF As Byte, ByVal DataCad_HLF As DateTime, ByVal DataIni_HLF As DateTime, ByVal DataRet_HLF As DateTime, ByVal Observacao_HLF As String, ByVal UsrCad_HLF As String, ByVal TipoAcidente_HLF As Byte, ByVal QtdeDiasAfast_HLF As Int32, ByVal CodCID_HLF As String, ByVal TipoCesSind_HLF As Byte, ByVal CnpjCesSind_HLF As String, ByVal InfOnusRemun_HLF As Byte, ByVal IndEfRetroativo_HLF As Boolean, ByVal InicioEstab_HLF As DateTime, ByVal TerminoEstab_HLF As DateTime, ByVal DataAltMot_HLF As DateTime, ByVal NumMotL_HLF As Int32)
  Me.NumCapRH_HLF = NumCapRH_HLF
  Me.NumLF_HLF = NumLF_HLF
  Me.Tipo_HLF = Tipo_HLF
  Me.DataCad_HLF = DataCad_HLF
  Me.DataIni_HLF = DataIni_HLF
  Me.DataRet_HLF = DataRet_HLF
  Me.Observacao_HLF = Observacao_HLF
  Me.UsrCad_HLF = UsrCad_HLF
  Me.TipoAcidente_HLF = TipoAcidente_HLF
  Me.QtdeDiasAfast_HLF = QtdeDiasAfast_HLF
  Me.CodCID_HLF = CodCID_HLF
  Me.TipoCesSind_HLF = TipoCesSind_HLF
  Me.CnpjCesSind_HLF = CnpjCesSind_HLF
  Me.InfOnusRemun_HLF = InfOnusRemun_HLF
  Me.IndEfRetroativo_HLF = IndEfRetroativo_HLF
  Me.InicioEstab_HLF = InicioEstab_HLF
  Me.TerminoEstab_HLF = TerminoEstab_HLF
  Me.DataAltMot_HLF = DataAltMot_HLF
  Me.NumMotL_HLF = NumMotL_HLF
End Sub
#End Region
#Region "Campos"
  Public Overridable Property NumCapRH_HLF() As Int32
    Get 
      Return _NumCapRH_HLF
    End Get 
    Set(ByVal Value As Int32)
  _NumCapRH_HLF = Value
    End Set
  End Property
  
  Public Overridable Property NumLF_HLF() As Int16
    Get 
      Return _NumLF_HLF
    End Get 
    Set(ByVal Value As Int16)
  _NumLF_HLF = Value
    End Set
  End Property
  
  Public Overridable Property Tipo_HLF() As Byte
    Get 
      Return _Tipo_HLF
    End Get 
    Set(ByVal Value As Byte)
  _Tipo_HLF = Value
    End Set
  End Property
  
  Public Overridable Property DataCad_HLF() As DateTime
    Get 
      Return _DataCad_HLF
    End Get 
    Set(ByVal Value As DateTime)
  _DataCad_HLF = Value
    End Set
  End Property
  
  Public Overridable Property DataIni_HLF() As DateTime
    Get 
      Return _DataIni_HLF
    End Get 
    Set(ByVal Value As DateTime)
  _DataIni_HLF = Value
    End Set
  End Property
  
  Public Overridable Property DataRet_HLF() As DateTime
    Get 
      ' Nullable.Value throws InvalidOperationException when the field was never set. Every getter
      ' below that returns .Value behaves the same way.
      Return _DataRet_HLF.Value
    End Get 
    Set(ByVal Value As DateTime)
  _DataRet_HLF = Value
    End Set
  End Property
  
  Public Overridable Property Observacao_HLF() As String
    Get 
      Return _Observacao_HLF
    End Get 
    Set(ByVal Value As String)
  _Observacao_HLF = Value
    End Set
  End Property
  
  Public Overridable Property UsrCad_HLF() As String
    Get 
      Return _UsrCad_HLF
    End Get 
    Set(ByVal Value As String)
  _UsrCad_HLF = Value
    End Set
  End Property
  
  Public Overridable Property TipoAcidente_HLF() As Byte
    Get 
      Return _TipoAcidente_HLF.Value
    End Get 
    Set(ByVal Value As Byte)
  _TipoAcidente_HLF = Value
    End Set
  End Property
  
  Public Overridable Property QtdeDiasAfast_HLF() As Int32
    Get 
      Return _QtdeDiasAfast_HLF.Value
    End Get 
    Set(ByVal Value As Int32)
  _QtdeDiasAfast_HLF = Value
    End Set
  End Property
  
  Public Overridable Property CodCID_HLF() As String
    Get 
      Return _CodCID_HLF
    End Get 
    Set(ByVal Value As String)
  _CodCID_HLF = Value
    End Set
  End Property
  
  Public Overridable Property TipoCesSind_HLF() As Byte
    Get 
      Return _TipoCesSind_HLF.Value
    End Get 
    Set(ByVal Value As Byte)
  _TipoCesSind_HLF = Value
    End Set
  End Property
  
  Public Overridable Property CnpjCesSind_HLF() As String
    Get 
      Return _CnpjCesSind_HLF
    End Get 
    Set(ByVal Value As String)
  _CnpjCesSind_HLF = Value
    End Set
  End Property
  
  Public Overridable Property InfOnusRemun_HLF() As Byte
    Get 
      Return _InfOnusRemun_HLF.Value
    End Get 
    Set(ByVal Value As Byte)
  _InfOnusRemun_HLF = Value
    End Set
  End Property
  
  Public Overridable Property IndEfRetroativo_HLF() As Boolean
    Get 
      Return _IndEfRetroativo_HLF.Value
    End Get 
    Set(ByVal Value As Boolean)
  _IndEfRetroativo_HLF = Value
    End Set
  End Property
  
  Public Overridable Property InicioEstab_HLF() As DateTime
    Get 
      Return _InicioEstab_HLF.Value
    End Get 
    Set(ByVal Value As DateTime)
  _InicioEstab_HLF = Value
    End Set
  End Property
  
  Public Overridable Property TerminoEstab_HLF() As DateTime
    Get 
      Return _TerminoEstab_HLF.Value
    End Get 
    Set(ByVal Value As DateTime)
  _TerminoEstab_HLF = Value
    End Set
  End Property
  
  Public Overridable Property DataAltMot_HLF() As DateTime
    Get 
      Return _DataAltMot_HLF.Value
    End Get 
    Set(ByVal Value As DateTime)
  _DataAltMot_HLF = Value
    End Set
  End Property
  
  Public Overridable Property NumMotL_HLF() As Int32
    Get 
      Return _NumMotL_HLF
    End Get 
    Set(ByVal Value As Int32)
  _NumMotL_HLF = Value
    End Set
  End Property
#End Region

#Region "Column Names"
  ''' <summary>
  ''' Creates the column-name object on the first call and returns that same instance on later
  ''' calls. Each Info instance holds its own.
  ''' </summary>
  Public Function ColumnNames() As _HistLicencaFunc.HistLicencaFuncColumnNames
    If (_columnNames Is Nothing) Then _columnNames = New _HistLicencaFunc.HistLicencaFuncColumnNames()
    Return _columnNames
  End Function
  Private _columnNames As _HistLicencaFunc.HistLicencaFuncColumnNames
#End Region

End Class
