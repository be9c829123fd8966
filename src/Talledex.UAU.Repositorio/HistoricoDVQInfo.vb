' Holds one record's values in Protected fields exposed through overridable properties. It is
' filled either one field at a time, or through the constructor that passes all nine values
' through those properties. None of its fields is Nullable, so every getter returns a value even
' on an object built with the empty constructor: 0, False, Nothing or DateTime.MinValue.
' ColumnNames provides a column-name object created on first call and kept for the instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoDVQInfo
Inherits Info
#Region "Member Variables"
  ''' <summary>
  ''' Protected so derived classes can reach the fields directly; doing so bypasses any property
  ''' override.
  ''' </summary>
  Protected _Num_hdvq As Int64
  Protected _Empresa_hdvq As Int16
  Protected _Obra_hdvq As String
  Protected _Processo_hdvq As Int32
  Protected _Parcela_hdvq As Int16
  ''' <summary>
  ''' Held as text; the class does no parsing or validation of its content.
  ''' </summary>
  Protected _ValorConf_hdvq As String
  Protected _AcaoConf_hdvq As Boolean
  Protected _DataAlter_hdvq As DateTime
  Protected _UserAlter_hdvq As String
#End Region
#Region "Constructors"
  ''' <summary>
  ''' Unset fields read as their defaults. An unset DataAlter_hdvq, for example, reads as
  ''' DateTime.MinValue rather than as an absent date.
  ''' </summary>
  Sub New()
  End Sub
  ''' <summary>
  ''' Assignments go through the overridable properties, so a derived override runs during
  ''' construction.
  ''' </summary>
  Sub New(ByVal Num_hdvq As Int64, ByVal Empresa_hdvq As Int16, ByVal Obra_hdvq As String, ByVal Processo_hdvq As Int32, ByVal Parcela_hdvq As Int16, ByVal ValorConf_hdvq As String, ByVal AcaoConf_hdvq As Boolean, ByVal DataAlter_hdvq As DateTime, ByVal UserAlter_hdvq As String)
    Me.Num_hdvq = Num_hdvq
    Me.Empresa_hdvq = Empresa_hdvq
    Me.Obra_hdvq = Obra_hdvq
    Me.Processo_hdvq = Processo_hdvq
    Me.Parcela_hdvq = Parcela_hdvq
    Me.ValorConf_hdvq = ValorConf_hdvq
    Me.AcaoConf_hdvq = AcaoConf_hdvq
    Me.DataAlter_hdvq = DataAlter_hdvq
    Me.UserAlter_hdvq = UserAlter_hdvq
  End Sub
#End Region
#Region "Campos"
  Public Overridable Property Num_hdvq() As Int64
    Get
      Return _Num_hdvq
    End Get
    Set(ByVal Value As Int64)
      _Num_hdvq = Value
    End Set
  End Property
  Public Overridable Property Empresa_hdvq() As Int16
    Get
      Return _Empresa_hdvq
    End Get
    Set(ByVal Value As Int16)
      _Empresa_hdvq = Value
    End Set
  End Property
  Public Overridable Property Obra_hdvq() As String
    Get
      Return _Obra_hdvq
    End Get
    Set(ByVal Value As String)
      _Obra_hdvq = Value
    End Set
  End Property
  Public Overridable Property Processo_hdvq() As Int32
    Get
      Return _Processo_hdvq
    End Get
    Set(ByVal Value As Int32)
      _Processo_hdvq = Value
    End Set
  End Property
  Public Overridable Property Parcela_hdvq() As Int16
    Get
      Return _Parcela_hdvq
    End Get
    Set(ByVal Value As Int16)
      _Parcela_hdvq = Value
    End Set
  End Property
  Public Overridable Property ValorConf_hdvq() As String
    Get
      Return _ValorConf_hdvq
    End Get
    Set(ByVal Value As String)
      _ValorConf_hdvq = Value
    End Set
  End Property
  Public Overridable Property AcaoConf_hdvq() As Boolean
    Get
      Return _AcaoConf_hdvq
    End Get
    Set(ByVal Value As Boolean)
      _AcaoConf_hdvq = Value
    End Set
  End Property
  Public Overridable Property DataAlter_hdvq() As DateTime
    Get
      Return _DataAlter_hdvq
    End Get
    Set(ByVal Value As DateTime)
      _DataAlter_hdvq = Value
    End Set
  End Property
  Public Overridable Property UserAlter_hdvq() As String
    Get
      Return _UserAlter_hdvq
    End Get
    Set(ByVal Value As String)
      _UserAlter_hdvq = Value
    End Set
  End Property
#End Region
#Region "Column Names"
  ''' <summary>
  ''' Created on the first call and returned unchanged on every later call for this instance.
  ''' </summary>
  Public Function ColumnNames() As _HistoricoDVQ.HistoricoDVQColumnNames
    If (_columnNames Is Nothing) Then _columnNames = New _HistoricoDVQ.HistoricoDVQColumnNames()
    Return _columnNames
  End Function
  Private _columnNames As _HistoricoDVQ.HistoricoDVQColumnNames
#End Region
End Class
