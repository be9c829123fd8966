' Holds one row's five values as plain typed fields, each behind an Overridable property. Values
' arrive either one property at a time after the parameterless constructor, or together through
' the full constructor, which assigns through the properties. ColumnNames lazily creates and
' caches a column-name holder per instance.
Option Strict Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' A data object class directly mapped to Divulgacao.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DivulgacaoInfo
Inherits Info


' member variables
 Private _Cod_dvg As Short
 Private _Descr_dvg As String
 Private _Login_dvg As String
 Private _DtCad_dvg As DateTime
 ''' <summary>
 ''' Byte, so only 0 to 255 fit. An Integer variable outside that range assigned here throws
 ''' OverflowException under Option Strict Off.
 ''' </summary>
 Private _AtInat_dvg As Byte

' constructors
 Public Sub New()
   MyBase.New()
 End Sub


 ''' <summary>
 ''' Assigns through the properties, so a derived class's setter overrides run during construction.
 ''' Any argument left at a default (Nothing, 0, DateTime.MinValue) is stored as given.
 ''' </summary>
 Public Sub New(ByVal Cod_dvg As Short, 
                 ByVal Descr_dvg As String, 
                 ByVal Login_dvg As String, 
                 ByVal DtCad_dvg As DateTime, 
                 ByVal AtInat_dvg As Byte )
   Me.Cod_dvg = Cod_dvg
   Me.Descr_dvg = Descr_dvg
   Me.Login_dvg = Login_dvg
   Me.DtCad_dvg = DtCad_dvg
   Me.AtInat_dvg = AtInat_dvg
 End Sub

' public properties

 Public Overridable Property Cod_dvg() As Short
   Get
     Return _Cod_dvg
   End Get
   Set(ByVal value As Short)
     _Cod_dvg = value
   End Set
 End Property

 Public Overridable Property Descr_dvg() As String
   Get
     Return _Descr_dvg
   End Get
   Set(ByVal value As String)
     _Descr_dvg = value
   End Set
 End Property

 Public Overridable Property Login_dvg() As String
   Get
     Return _Login_dvg
   End Get
   Set(ByVal value As String)
     _Login_dvg = value
   End Set
 End Property

 Public Overridable Property DtCad_dvg() As DateTime
   Get
     Return _DtCad_dvg
   End Get
   Set(ByVal value As DateTime)
     _DtCad_dvg = value
   End Set
 End Property

 Public Overridable Property AtInat_dvg() As Byte
   Get
     Return _AtInat_dvg
   End Get
   Set(ByVal value As Byte)
     _AtInat_dvg = value
   End Set
 End Property


#Region "ColumnNames"

 Private _columnNames As _Divulgacao.DivulgacaoColumnNames

 '<summary>
 ' Quick access to column names.
 '</summary>
 Public Function ColumnNames() As _Divulgacao.DivulgacaoColumnNames
   ' First call creates the holder and stores it in _columnNames. Later calls on the same object
   ' skip creation and return it.
   If _columnNames Is Nothing Then
     _columnNames = New _Divulgacao.DivulgacaoColumnNames()
   End If
   Return _columnNames
 End Function

#End Region

End Class
