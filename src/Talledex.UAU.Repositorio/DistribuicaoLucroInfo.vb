' Carries one row's values between callers as a plain object, with one private field behind each
' Overridable property. It can be filled property by property after the parameterless constructor,
' or in one call through the full constructor, which routes every value through the setters. Two
' fields are Nullable, but their properties expose plain types, so a value must be set before
' those properties are read. ColumnNames lazily creates and caches a column-name holder per
' instance. Option Strict Off allows implicit narrowing conversions here, and they are checked at
' run time.
Option Strict Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' A data object class directly mapped to DistribuicaoLucro.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroInfo
Inherits Info


' member variables
 Private _Id_dl As Integer
 ''' <summary>
 ''' A Byte holds only 0 to 255. Under Option Strict Off, assigning an Integer variable holding 300
 ''' to TipoContrato_dl compiles but throws OverflowException at the conversion.
 ''' </summary>
 Private _TipoContrato_dl As Byte
 ''' <summary>
 ''' Nullable Short that starts with no value. The Empresa_dl setter wraps a plain Short, so once
 ''' assigned it always holds a value.
 ''' </summary>
 Private _Empresa_dl As Nullable(Of Short)
 Private _Obra_dl As String
 Private _ItemProc_dl As String
 Private _ItemSI_dl As String
 Private _HistProcPag_dl As String
 Private _HistTransf_dl As String
 Private _UsrCad_dl As String
 Private _DataCad_dl As DateTime
 Private _CapDebito_dl As String
 Private _CategMovFin_dl As String
 Private _NumContratoEspecial_dl As Nullable(Of Integer)
 ''' <summary>
 ''' Defaults to False when the parameterless constructor is used and the property is never set.
 ''' </summary>
 Private _GerarDocFiscalAutomatico_dl As Boolean

' constructors
 Public Sub New()
   MyBase.New()
 End Sub


 ''' <summary>
 ''' Each assignment goes through the Overridable property, so derived setters run here. Because
 ''' Empresa_dl and NumContratoEspecial_dl are taken as plain Short and Integer, this constructor
 ''' cannot record "no value" for them. Passing 0 stores 0.
 ''' </summary>
 Public Sub New(ByVal Id_dl As Integer, 
                 ByVal TipoContrato_dl As Byte, 
                 ByVal Empresa_dl As Short, 
                 ByVal Obra_dl As String, 
                 ByVal ItemProc_dl As String, 
                 ByVal ItemSI_dl As String, 
                 ByVal HistProcPag_dl As String, 
                 ByVal HistTransf_dl As String, 
                 ByVal UsrCad_dl As String, 
                 ByVal DataCad_dl As DateTime, 
                 ByVal CapDebito_dl As String, 
                 ByVal CategMovFin_dl As String, 
                 ByVal NumContratoEspecial_dl As Integer, 
                 ByVal GerarDocFiscalAutomatico_dl As Boolean )
   Me.Id_dl = Id_dl
   Me.TipoContrato_dl = TipoContrato_dl
   Me.Empresa_dl = Empresa_dl
   Me.Obra_dl = Obra_dl
   Me.ItemProc_dl = ItemProc_dl
   Me.ItemSI_dl = ItemSI_dl
   Me.HistProcPag_dl = HistProcPag_dl
   Me.HistTransf_dl = HistTransf_dl
   Me.UsrCad_dl = UsrCad_dl
   Me.DataCad_dl = DataCad_dl
   Me.CapDebito_dl = CapDebito_dl
   Me.CategMovFin_dl = CategMovFin_dl
   Me.NumContratoEspecial_dl = NumContratoEspecial_dl
   Me.GerarDocFiscalAutomatico_dl = GerarDocFiscalAutomatico_dl
 End Sub

' public properties

 Public Overridable Property Id_dl() As Integer
   Get
     Return _Id_dl
   End Get
   Set(ByVal value As Integer)
     _Id_dl = value
   End Set
 End Property

 Public Overridable Property TipoContrato_dl() As Byte
   Get
     Return _TipoContrato_dl
   End Get
   Set(ByVal value As Byte)
     _TipoContrato_dl = value
   End Set
 End Property

 Public Overridable Property Empresa_dl() As Short
   Get
     ' CType needs the Nullable to hold a value. Reading Empresa_dl before it has been set throws
     ' InvalidOperationException rather than returning 0.
     Return CType(_Empresa_dl, Short)
   End Get
   Set(ByVal value As Short)
     _Empresa_dl = value
   End Set
 End Property

 Public Overridable Property Obra_dl() As String
   Get
     Return _Obra_dl
   End Get
   Set(ByVal value As String)
     _Obra_dl = value
   End Set
 End Property

 Public Overridable Property ItemProc_dl() As String
   Get
     Return _ItemProc_dl
   End Get
   Set(ByVal value As String)
     _ItemProc_dl = value
   End Set
 End Property

 Public Overridable Property ItemSI_dl() As String
   Get
     Return _ItemSI_dl
   End Get
   Set(ByVal value As String)
     _ItemSI_dl = value
   End Set
 End Property

 Public Overridable Property HistProcPag_dl() As String
   Get
     Return _HistProcPag_dl
   End Get
   Set(ByVal value As String)
     _HistProcPag_dl = value
   End Set
 End Property

 Public Overridable Property HistTransf_dl() As String
   Get
     Return _HistTransf_dl
   End Get
   Set(ByVal value As String)
     _HistTransf_dl = value
   End Set
 End Property

 Public Overridable Property UsrCad_dl() As String
   Get
     Return _UsrCad_dl
   End Get
   Set(ByVal value As String)
     _UsrCad_dl = value
   End Set
 End Property

 Public Overridable Property DataCad_dl() As DateTime
   Get
     Return _DataCad_dl
   End Get
   Set(ByVal value As DateTime)
     _DataCad_dl = value
   End Set
 End Property

 Public Overridable Property CapDebito_dl() As String
   Get
     Return _CapDebito_dl
   End Get
   Set(ByVal value As String)
     _CapDebito_dl = value
   End Set
 End Property

 Public Overridable Property CategMovFin_dl() As String
   Get
     Return _CategMovFin_dl
   End Get
   Set(ByVal value As String)
     _CategMovFin_dl = value
   End Set
 End Property

 Public Overridable Property NumContratoEspecial_dl() As Integer
   Get
     ' Same rule as Empresa_dl: NumContratoEspecial_dl must be assigned before the getter runs, or
     ' the unwrapping conversion throws.
     Return CType(_NumContratoEspecial_dl, Integer)
   End Get
   Set(ByVal value As Integer)
     _NumContratoEspecial_dl = value
   End Set
 End Property

 Public Overridable Property GerarDocFiscalAutomatico_dl() As Boolean
   Get
     Return _GerarDocFiscalAutomatico_dl
   End Get
   Set(ByVal value As Boolean)
     _GerarDocFiscalAutomatico_dl = value
   End Set
 End Property


#Region "ColumnNames"

 Private _columnNames As _DistribuicaoLucro.DistribuicaoLucroColumnNames

 '<summary>
 ' Quick access to column names.
 '</summary>
 Public Function ColumnNames() As _DistribuicaoLucro.DistribuicaoLucroColumnNames
   ' The holder is built on the first call and reused afterwards, so repeated calls on one object
   ' return the same instance.
   If _columnNames Is Nothing Then
     _columnNames = New _DistribuicaoLucro.DistribuicaoLucroColumnNames()
   End If
   Return _columnNames
 End Function

#End Region

End Class
