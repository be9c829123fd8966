' Holds one row's sixteen values in typed fields, each behind an Overridable property. Seven
' fields are Nullable, but every property exposes the plain type, so their no-value state lives
' only inside the object. Those seven getters unwrap with CType and need the field to have been
' set first. An object is filled either property by property after the parameterless constructor,
' or through the full constructor, which always supplies a value for every field. ColumnNames
' lazily creates and caches a column-name holder per instance.
Option Strict Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL

''' <summary>
''' A data object class directly mapped to Edificio.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EdificioInfo
Inherits Info


' member variables
 Private _Num_edf As Integer
 Private _Desc_edf As String
 Private _UsrCad_edf As String
 Private _DataCad_edf As DateTime
 ''' <summary>
 ''' DataConst_edf, Anexos_edf, Sindico_edf, CondAntecipado_edf, DiaVencCond_edf, NumBrrLogBrr_edf
 ''' and NumLogrLogBrr_edf all start with no value. Their setters wrap plain values, so once
 ''' assigned they never return to no value through this class.
 ''' </summary>
 Private _DataConst_edf As Nullable(Of DateTime)
 ''' <summary>
 ''' Short, range -32768 to 32767. Wider Integer values assigned under Option Strict Off throw
 ''' OverflowException at the conversion.
 ''' </summary>
 Private _Andares_edf As Short
 ''' <summary>
 ''' Byte, range 0 to 255. For example, an Integer variable holding 256 assigned to Apartamentos_edf
 ''' throws OverflowException.
 ''' </summary>
 Private _Apartamentos_edf As Byte
 Private _Anexos_edf As Nullable(Of Byte)
 Private _Elevador_edf As Byte
 Private _Sindico_edf As Nullable(Of Integer)
 Private _CondAntecipado_edf As Nullable(Of Byte)
 Private _DiaVencCond_edf As Nullable(Of Byte)
 Private _NumBrrLogBrr_edf As Nullable(Of Integer)
 Private _NumLogrLogBrr_edf As Nullable(Of Integer)
 Private _ComplEnd_edf As String
 Private _ReferEnd_edf As String

' constructors
 Public Sub New()
   MyBase.New()
 End Sub


 ''' <summary>
 ''' Every parameter is non-nullable and each one passes through its Overridable setter, so all
 ''' seven Nullable fields end up holding a value. For example, DataConst_edf becomes
 ''' DateTime.MinValue if that is what is passed. Derived setter overrides run here too.
 ''' </summary>
 Public Sub New(ByVal Num_edf As Integer, 
                 ByVal Desc_edf As String, 
                 ByVal UsrCad_edf As String, 
                 ByVal DataCad_edf As DateTime, 
                 ByVal DataConst_edf As DateTime, 
                 ByVal Andares_edf As Short, 
                 ByVal Apartamentos_edf As Byte, 
                 ByVal Anexos_edf As Byte, 
                 ByVal Elevador_edf As Byte, 
                 ByVal Sindico_edf As Integer, 
                 ByVal CondAntecipado_edf As Byte, 
                 ByVal DiaVencCond_edf As Byte, 
                 ByVal NumBrrLogBrr_edf As Integer, 
                 ByVal NumLogrLogBrr_edf As Integer, 
                 ByVal ComplEnd_edf As String, 
                 ByVal ReferEnd_edf As String )
   Me.Num_edf = Num_edf
   Me.Desc_edf = Desc_edf
   Me.UsrCad_edf = UsrCad_edf
   Me.DataCad_edf = DataCad_edf
   Me.DataConst_edf = DataConst_edf
   Me.Andares_edf = Andares_edf
   Me.Apartamentos_edf = Apartamentos_edf
   Me.Anexos_edf = Anexos_edf
   Me.Elevador_edf = Elevador_edf
   Me.Sindico_edf = Sindico_edf
   Me.CondAntecipado_edf = CondAntecipado_edf
   Me.DiaVencCond_edf = DiaVencCond_edf
   Me.NumBrrLogBrr_edf = NumBrrLogBrr_edf
   Me.NumLogrLogBrr_edf = NumLogrLogBrr_edf
   Me.ComplEnd_edf = ComplEnd_edf
   Me.ReferEnd_edf = ReferEnd_edf
 End Sub

' public properties

 Public Overridable Property Num_edf() As Integer
   Get
     Return _Num_edf
   End Get
   Set(ByVal value As Integer)
     _Num_edf = value
   End Set
 End Property

 Public Overridable Property Desc_edf() As String
   Get
     Return _Desc_edf
   End Get
   Set(ByVal value As String)
     _Desc_edf = value
   End Set
 End Property

 Public Overridable Property UsrCad_edf() As String
   Get
     Return _UsrCad_edf
   End Get
   Set(ByVal value As String)
     _UsrCad_edf = value
   End Set
 End Property

 Public Overridable Property DataCad_edf() As DateTime
   Get
     Return _DataCad_edf
   End Get
   Set(ByVal value As DateTime)
     _DataCad_edf = value
   End Set
 End Property

 Public Overridable Property DataConst_edf() As DateTime
   Get
     ' CType unwraps the Nullable. If DataConst_edf was never assigned, reading it throws
     ' InvalidOperationException rather than returning DateTime.MinValue.
     Return CType(_DataConst_edf, DateTime)
   End Get
   Set(ByVal value As DateTime)
     _DataConst_edf = value
   End Set
 End Property

 Public Overridable Property Andares_edf() As Short
   Get
     Return _Andares_edf
   End Get
   Set(ByVal value As Short)
     _Andares_edf = value
   End Set
 End Property

 Public Overridable Property Apartamentos_edf() As Byte
   Get
     Return _Apartamentos_edf
   End Get
   Set(ByVal value As Byte)
     _Apartamentos_edf = value
   End Set
 End Property

 Public Overridable Property Anexos_edf() As Byte
   Get
     ' Same unwrapping rule: Anexos_edf must be set before it is read.
     Return CType(_Anexos_edf, Byte)
   End Get
   Set(ByVal value As Byte)
     _Anexos_edf = value
   End Set
 End Property

 Public Overridable Property Elevador_edf() As Byte
   Get
     Return _Elevador_edf
   End Get
   Set(ByVal value As Byte)
     _Elevador_edf = value
   End Set
 End Property

 Public Overridable Property Sindico_edf() As Integer
   Get
     ' Throws InvalidOperationException on read if Sindico_edf was never assigned, because the
     ' Nullable holds no value to convert.
     Return CType(_Sindico_edf, Integer)
   End Get
   Set(ByVal value As Integer)
     _Sindico_edf = value
   End Set
 End Property

 Public Overridable Property CondAntecipado_edf() As Byte
   Get
     ' CondAntecipado_edf and DiaVencCond_edf below both unwrap a Nullable Byte, so each must be
     ' assigned before its first read.
     Return CType(_CondAntecipado_edf, Byte)
   End Get
   Set(ByVal value As Byte)
     _CondAntecipado_edf = value
   End Set
 End Property

 Public Overridable Property DiaVencCond_edf() As Byte
   Get
     Return CType(_DiaVencCond_edf, Byte)
   End Get
   Set(ByVal value As Byte)
     _DiaVencCond_edf = value
   End Set
 End Property

 Public Overridable Property NumBrrLogBrr_edf() As Integer
   Get
     ' NumBrrLogBrr_edf and NumLogrLogBrr_edf follow the same rule. After the parameterless
     ' constructor they must be set before being read, or CType throws.
     Return CType(_NumBrrLogBrr_edf, Integer)
   End Get
   Set(ByVal value As Integer)
     _NumBrrLogBrr_edf = value
   End Set
 End Property

 Public Overridable Property NumLogrLogBrr_edf() As Integer
   Get
     Return CType(_NumLogrLogBrr_edf, Integer)
   End Get
   Set(ByVal value As Integer)
     _NumLogrLogBrr_edf = value
   End Set
 End Property

 Public Overridable Property ComplEnd_edf() As String
   Get
     Return _ComplEnd_edf
   End Get
   Set(ByVal value As String)
     _ComplEnd_edf = value
   End Set
 End Property

 Public Overridable Property ReferEnd_edf() As String
   Get
     Return _ReferEnd_edf
   End Get
   Set(ByVal value As String)
     _ReferEnd_edf = value
   End Set
 End Property


#Region "ColumnNames"

 Private _columnNames As _Edificio.EdificioColumnNames

 '<summary>
 ' Quick access to column names.
 '</summary>
 Public Function ColumnNames() As _Edificio.EdificioColumnNames
   ' Lazily built on the first call and cached, so the same holder comes back on every later call
   ' to this instance.
   If _columnNames Is Nothing Then
     _columnNames = New _Edificio.EdificioColumnNames()
   End If
   Return _columnNames
 End Function

#End Region

End Class
