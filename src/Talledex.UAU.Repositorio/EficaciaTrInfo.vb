' Holds one row's twelve values in Protected fields, each behind an Overridable property. Five
' fields are Nullable (three DateTime, two Byte), but their properties expose plain types. Their
' getters unwrap with CType and need a value to have been set. The object is filled either
' property by property after the parameterless constructor, or through the full constructor, which
' passes every value through the setters. ColumnNames lazily creates and caches a column-name
' holder per instance.
Option Strict Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' A data object class directly mapped to EficaciaTr.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EficaciaTrInfo
Inherits Info


' member variables
 Protected _Empresa_Efic As Short
 ''' <summary>
 ''' These fields are Protected rather than Private, so a derived class can read or write them
 ''' without the properties. Only through the field can it test HasValue on the five Nullable ones.
 ''' </summary>
 Protected _NumSolTre_Efic As Integer
 Protected _DataAvEfic_Efic As Nullable(Of DateTime)
 Protected _Caminho_Efic As String
 Protected _Procede_Efic As Nullable(Of Byte)
 Protected _Responsavel_Efic As String
 Protected _Obs_Efic As String
 Protected _UsrCad_Efic As String
 Protected _DataCad_Efic As Nullable(Of DateTime)
 Protected _UsrPrev_Efic As String
 Protected _DataPrev_Efic As Nullable(Of DateTime)
 Protected _Anexos_Efic As Nullable(Of Byte)
 
' constructors   
 Public Sub New()
   MyBase.New()
 End Sub


 ''' <summary>
 ''' Every parameter is non-nullable, so all five Nullable fields come out holding a value. For
 ''' example, DataPrev_Efic is stored as DateTime.MinValue if that is passed. Each assignment runs
 ''' the Overridable setter, so derived overrides execute during construction.
 ''' </summary>
 Public Sub New(ByVal Empresa_Efic As Short, 
                 ByVal NumSolTre_Efic As Integer, 
                 ByVal DataAvEfic_Efic As DateTime, 
                 ByVal Caminho_Efic As String, 
                 ByVal Procede_Efic As Byte, 
                 ByVal Responsavel_Efic As String, 
                 ByVal Obs_Efic As String, 
                 ByVal UsrCad_Efic As String, 
                 ByVal DataCad_Efic As DateTime, 
                 ByVal UsrPrev_Efic As String, 
                 ByVal DataPrev_Efic As DateTime, 
                 ByVal Anexos_Efic As Byte )
   Me.Empresa_Efic = Empresa_Efic 
   Me.NumSolTre_Efic = NumSolTre_Efic 
   Me.DataAvEfic_Efic = DataAvEfic_Efic 
   Me.Caminho_Efic = Caminho_Efic 
   Me.Procede_Efic = Procede_Efic 
   Me.Responsavel_Efic = Responsavel_Efic 
   Me.Obs_Efic = Obs_Efic 
   Me.UsrCad_Efic = UsrCad_Efic 
   Me.DataCad_Efic = DataCad_Efic 
   Me.UsrPrev_Efic = UsrPrev_Efic 
   Me.DataPrev_Efic = DataPrev_Efic 
   Me.Anexos_Efic = Anexos_Efic 
 End Sub

' public properties   
 
 Public Overridable Property Empresa_Efic As Short
   Get
     Return _Empresa_Efic
   End Get
   Set(ByVal value As Short)
     _Empresa_Efic = value
   End Set
 End Property
 
 Public Overridable Property NumSolTre_Efic As Integer
   Get
     Return _NumSolTre_Efic
   End Get
   Set(ByVal value As Integer)
     _NumSolTre_Efic = value
   End Set
 End Property
 
 Public Overridable Property DataAvEfic_Efic As DateTime
   Get
    ' CType unwraps the Nullable. If DataAvEfic_Efic was never assigned, the read throws
    ' InvalidOperationException instead of returning DateTime.MinValue.
    Return CType(_DataAvEfic_Efic, DateTime)
   End Get
   Set(ByVal value As DateTime)
     _DataAvEfic_Efic = value
   End Set
 End Property
 
 Public Overridable Property Caminho_Efic As String
   Get
     Return _Caminho_Efic
   End Get
   Set(ByVal value As String)
     _Caminho_Efic = value
   End Set
 End Property
 
 Public Overridable Property Procede_Efic As Byte
   Get
    ' Unwraps a Nullable Byte the same way, so Procede_Efic must be set before it is read.
    Return CType(_Procede_Efic, Byte)
   End Get
   Set(ByVal value As Byte)
     _Procede_Efic = value
   End Set
 End Property
 
 Public Overridable Property Responsavel_Efic As String
   Get
     Return _Responsavel_Efic
   End Get
   Set(ByVal value As String)
     _Responsavel_Efic = value
   End Set
 End Property
 
 Public Overridable Property Obs_Efic As String
   Get
     Return _Obs_Efic
   End Get
   Set(ByVal value As String)
     _Obs_Efic = value
   End Set
 End Property
 
 Public Overridable Property UsrCad_Efic As String
   Get
     Return _UsrCad_Efic
   End Get
   Set(ByVal value As String)
     _UsrCad_Efic = value
   End Set
 End Property
 
 Public Overridable Property DataCad_Efic As DateTime
   Get
    ' DataCad_Efic and DataPrev_Efic below both unwrap a Nullable DateTime and throw on read if
    ' never assigned.
    Return CType(_DataCad_Efic, DateTime)
   End Get
   Set(ByVal value As DateTime)
     _DataCad_Efic = value
   End Set
 End Property
 
 Public Overridable Property UsrPrev_Efic As String
   Get
     Return _UsrPrev_Efic
   End Get
   Set(ByVal value As String)
     _UsrPrev_Efic = value
   End Set
 End Property
 
 Public Overridable Property DataPrev_Efic As DateTime
   Get
    Return CType(_DataPrev_Efic, DateTime)
   End Get
   Set(ByVal value As DateTime)
     _DataPrev_Efic = value
   End Set
 End Property
 
 Public Overridable Property Anexos_Efic As Byte
   Get
    ' Same rule for Anexos_Efic: it needs a prior assignment, because the unwrapping conversion
    ' has no default to fall back on.
    Return CType(_Anexos_Efic, Byte)
   End Get
   Set(ByVal value As Byte)
     _Anexos_Efic = value
   End Set
 End Property
 
#Region "ColumnNames"

 Private _columnNames As _EficaciaTr.EficaciaTrColumnNames

 '<summary>
 ' Quick access to column names.
 '</summary>
 Public Function ColumnNames() As _EficaciaTr.EficaciaTrColumnNames
   ' Created on the first call and stored in _columnNames, so later calls on the same instance
   ' return that same holder.
   If _columnNames Is Nothing Then
     _columnNames = New _EficaciaTr.EficaciaTrColumnNames()
   End If
   Return _columnNames
 End Function

#End Region

End Class
