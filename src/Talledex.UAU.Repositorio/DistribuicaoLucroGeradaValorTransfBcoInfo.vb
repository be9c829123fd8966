' Holds one row's values in memory. Each private field backs an Overridable property. A caller
' fills the object either property by property after the parameterless constructor, or all at once
' through the full constructor. Two fields are Nullable, but their properties expose plain
' Integer, so the no-value state exists only inside the object. ColumnNames builds one column-name
' holder per instance on first use and caches it. Option Strict Off allows implicit narrowing
' conversions in this file, and they are checked when they run.
Option Strict Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' A data object class directly mapped to DistribuicaoLucroGeradaValorTransfBco.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaValorTransfBcoInfo
Inherits Info


' member variables
 Private _Id_dlgvt As Integer
 ''' <summary>
 ''' Starts with no value and is filled only by the Iddlgv_dlgvt setter. That setter takes a plain
 ''' Integer, so nothing in this class can set the field back to no value.
 ''' </summary>
 Private _Iddlgv_dlgvt As Nullable(Of Integer)
 Private _Empresa_dlgvt As Integer
 Private _ContaDeb_dlgvt As String
 Private _BcoDeb_dlgvt As Integer
 Private _ObraDeb_dlgvt As String
 Private _EmpresaCred_dlgvt As Nullable(Of Integer)
 Private _BcoCred_dlgvt As Integer
 Private _ContaCred_dlgvt As String
 Private _ObraCred_dlgvt As String
 Private _NumDoc_dlgvt As Integer
 ''' <summary>
 ''' Non-nullable, so an object built with the parameterless constructor reports DateTime.MinValue
 ''' here until the property is assigned.
 ''' </summary>
 Private _Data_dlgvt As DateTime
 Private _Valor_dlgvt As Double

' constructors
 Public Sub New()
   MyBase.New()
 End Sub


 ''' <summary>
 ''' Assigns through the properties rather than the fields, so an override of any setter in a
 ''' derived class runs during construction. Every parameter is non-nullable, so both Nullable
 ''' fields always come out holding a value. For example, passing 0 for EmpresaCred_dlgvt stores 0,
 ''' not no value.
 ''' </summary>
 Public Sub New(ByVal Id_dlgvt As Integer, 
                 ByVal Iddlgv_dlgvt As Integer, 
                 ByVal Empresa_dlgvt As Integer, 
                 ByVal ContaDeb_dlgvt As String, 
                 ByVal BcoDeb_dlgvt As Integer, 
                 ByVal ObraDeb_dlgvt As String, 
                 ByVal EmpresaCred_dlgvt As Integer, 
                 ByVal BcoCred_dlgvt As Integer, 
                 ByVal ContaCred_dlgvt As String, 
                 ByVal ObraCred_dlgvt As String, 
                 ByVal NumDoc_dlgvt As Integer, 
                 ByVal Data_dlgvt As DateTime, 
                 ByVal Valor_dlgvt As Double )
   Me.Id_dlgvt = Id_dlgvt
   Me.Iddlgv_dlgvt = Iddlgv_dlgvt
   Me.Empresa_dlgvt = Empresa_dlgvt
   Me.ContaDeb_dlgvt = ContaDeb_dlgvt
   Me.BcoDeb_dlgvt = BcoDeb_dlgvt
   Me.ObraDeb_dlgvt = ObraDeb_dlgvt
   Me.EmpresaCred_dlgvt = EmpresaCred_dlgvt
   Me.BcoCred_dlgvt = BcoCred_dlgvt
   Me.ContaCred_dlgvt = ContaCred_dlgvt
   Me.ObraCred_dlgvt = ObraCred_dlgvt
   Me.NumDoc_dlgvt = NumDoc_dlgvt
   Me.Data_dlgvt = Data_dlgvt
   Me.Valor_dlgvt = Valor_dlgvt
 End Sub

' public properties

 Public Overridable Property Id_dlgvt() As Integer
   Get
     Return _Id_dlgvt
   End Get
   Set(ByVal value As Integer)
     _Id_dlgvt = value
   End Set
 End Property

 Public Overridable Property Iddlgv_dlgvt() As Integer
   Get
     ' CType unwraps the Nullable, which needs a value. If the property is read after the
     ' parameterless constructor and was never set, the conversion throws
     ' InvalidOperationException instead of returning 0.
     Return CType(_Iddlgv_dlgvt, Integer)
   End Get
   Set(ByVal value As Integer)
     _Iddlgv_dlgvt = value
   End Set
 End Property

 Public Overridable Property Empresa_dlgvt() As Integer
   Get
     Return _Empresa_dlgvt
   End Get
   Set(ByVal value As Integer)
     _Empresa_dlgvt = value
   End Set
 End Property

 Public Overridable Property ContaDeb_dlgvt() As String
   Get
     Return _ContaDeb_dlgvt
   End Get
   Set(ByVal value As String)
     _ContaDeb_dlgvt = value
   End Set
 End Property

 Public Overridable Property BcoDeb_dlgvt() As Integer
   Get
     Return _BcoDeb_dlgvt
   End Get
   Set(ByVal value As Integer)
     _BcoDeb_dlgvt = value
   End Set
 End Property

 Public Overridable Property ObraDeb_dlgvt() As String
   Get
     Return _ObraDeb_dlgvt
   End Get
   Set(ByVal value As String)
     _ObraDeb_dlgvt = value
   End Set
 End Property

 Public Overridable Property EmpresaCred_dlgvt() As Integer
   Get
     ' Unwrapped the same way as Iddlgv_dlgvt, so EmpresaCred_dlgvt must be assigned, directly or
     ' by the full constructor, before it is read.
     Return CType(_EmpresaCred_dlgvt, Integer)
   End Get
   Set(ByVal value As Integer)
     _EmpresaCred_dlgvt = value
   End Set
 End Property

 Public Overridable Property BcoCred_dlgvt() As Integer
   Get
     Return _BcoCred_dlgvt
   End Get
   Set(ByVal value As Integer)
     _BcoCred_dlgvt = value
   End Set
 End Property

 Public Overridable Property ContaCred_dlgvt() As String
   Get
     Return _ContaCred_dlgvt
   End Get
   Set(ByVal value As String)
     _ContaCred_dlgvt = value
   End Set
 End Property

 Public Overridable Property ObraCred_dlgvt() As String
   Get
     Return _ObraCred_dlgvt
   End Get
   Set(ByVal value As String)
     _ObraCred_dlgvt = value
   End Set
 End Property

 Public Overridable Property NumDoc_dlgvt() As Integer
   Get
     Return _NumDoc_dlgvt
   End Get
   Set(ByVal value As Integer)
     _NumDoc_dlgvt = value
   End Set
 End Property

 Public Overridable Property Data_dlgvt() As DateTime
   Get
     Return _Data_dlgvt
   End Get
   Set(ByVal value As DateTime)
     _Data_dlgvt = value
   End Set
 End Property

 ''' <summary>
 ''' Stored as Double, so an amount such as 0.1 is kept as the nearest binary value rather than
 ''' exactly, and sums or equality tests on it follow floating-point rules.
 ''' </summary>
 Public Overridable Property Valor_dlgvt() As Double
   Get
     Return _Valor_dlgvt
   End Get
   Set(ByVal value As Double)
     _Valor_dlgvt = value
   End Set
 End Property


#Region "ColumnNames"

 Private _columnNames As _DistribuicaoLucroGeradaValorTransfBco.DistribuicaoLucroGeradaValorTransfBcoColumnNames

 '<summary>
 ' Quick access to column names.
 '</summary>
 Public Function ColumnNames() As _DistribuicaoLucroGeradaValorTransfBco.DistribuicaoLucroGeradaValorTransfBcoColumnNames
   ' Created on the first call and kept in _columnNames, so later calls on the same instance
   ' return that same object. Separate instances each build their own.
   If _columnNames Is Nothing Then
     _columnNames = New _DistribuicaoLucroGeradaValorTransfBco.DistribuicaoLucroGeradaValorTransfBcoColumnNames()
   End If
   Return _columnNames
 End Function

#End Region

End Class
