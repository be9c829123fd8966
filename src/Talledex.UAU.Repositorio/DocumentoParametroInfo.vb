' Holds one row's thirteen values as plain typed fields, each behind an Overridable property with
' no checks on get or set. A caller fills it either through the parameterless constructor followed
' by property assignments, or through the full constructor, which routes every argument through
' the setters. No field is Nullable, so an unset member reads as its type default: 0, False or
' Nothing. ColumnNames lazily builds and caches one column-name holder per instance. Option Strict
' Off allows implicit narrowing into the Byte members, which is checked at run time.
Option Strict Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' A data object class directly mapped to DocumentoParametro.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DocumentoParametroInfo
Inherits Info


' member variables
 Private _NumEtc_dpr As Integer
 ''' <summary>
 ''' String, so it stays Nothing until assigned. The full constructor stores whatever it is given,
 ''' including Nothing or an empty string.
 ''' </summary>
 Private _Parametro_dpr As String
 Private _NumCons_dpr As Integer
 Private _NumEcg_dpr As Integer
 ''' <summary>
 ''' Tipo_dpr, IntExtCons_dpr, IntExtEstrut_dpr and ConsParam_dpr are all Byte, limited to 0 to 255.
 ''' For example, an Integer variable holding 256 assigned to Tipo_dpr throws OverflowException.
 ''' </summary>
 Private _Tipo_dpr As Byte
 Private _Descr_dpr As String
 Private _ValorDef_dpr As String
 Private _Origem_dpr As Integer
 Private _IntExtCons_dpr As Byte
 Private _IntExtEstrut_dpr As Byte
 Private _ConsParam_dpr As Byte
 ''' <summary>
 ''' Restrito_dpr and MultiSelecao_dpr default to False when never set.
 ''' </summary>
 Private _Restrito_dpr As Boolean
 Private _MultiSelecao_dpr As Boolean

' constructors
 Public Sub New()
   MyBase.New()
 End Sub


 ''' <summary>
 ''' Assigns through the properties in parameter order, so overridden setters in a derived class run
 ''' during construction. Those overrides see only the members already assigned above them.
 ''' </summary>
 Public Sub New(ByVal NumEtc_dpr As Integer, 
                 ByVal Parametro_dpr As String, 
                 ByVal NumCons_dpr As Integer, 
                 ByVal NumEcg_dpr As Integer, 
                 ByVal Tipo_dpr As Byte, 
                 ByVal Descr_dpr As String, 
                 ByVal ValorDef_dpr As String, 
                 ByVal Origem_dpr As Integer, 
                 ByVal IntExtCons_dpr As Byte, 
                 ByVal IntExtEstrut_dpr As Byte, 
                 ByVal ConsParam_dpr As Byte, 
                 ByVal Restrito_dpr As Boolean, 
                 ByVal MultiSelecao_dpr As Boolean )
   Me.NumEtc_dpr = NumEtc_dpr
   Me.Parametro_dpr = Parametro_dpr
   Me.NumCons_dpr = NumCons_dpr
   Me.NumEcg_dpr = NumEcg_dpr
   Me.Tipo_dpr = Tipo_dpr
   Me.Descr_dpr = Descr_dpr
   Me.ValorDef_dpr = ValorDef_dpr
   Me.Origem_dpr = Origem_dpr
   Me.IntExtCons_dpr = IntExtCons_dpr
   Me.IntExtEstrut_dpr = IntExtEstrut_dpr
   Me.ConsParam_dpr = ConsParam_dpr
   Me.Restrito_dpr = Restrito_dpr
   Me.MultiSelecao_dpr = MultiSelecao_dpr
 End Sub

' public properties

 Public Overridable Property NumEtc_dpr() As Integer
   Get
     Return _NumEtc_dpr
   End Get
   Set(ByVal value As Integer)
     _NumEtc_dpr = value
   End Set
 End Property

 Public Overridable Property Parametro_dpr() As String
   Get
     Return _Parametro_dpr
   End Get
   Set(ByVal value As String)
     _Parametro_dpr = value
   End Set
 End Property

 Public Overridable Property NumCons_dpr() As Integer
   Get
     Return _NumCons_dpr
   End Get
   Set(ByVal value As Integer)
     _NumCons_dpr = value
   End Set
 End Property

 Public Overridable Property NumEcg_dpr() As Integer
   Get
     Return _NumEcg_dpr
   End Get
   Set(ByVal value As Integer)
     _NumEcg_dpr = value
   End Set
 End Property

 Public Overridable Property Tipo_dpr() As Byte
   Get
     Return _Tipo_dpr
   End Get
   Set(ByVal value As Byte)
     _Tipo_dpr = value
   End Set
 End Property

 Public Overridable Property Descr_dpr() As String
   Get
     Return _Descr_dpr
   End Get
   Set(ByVal value As String)
     _Descr_dpr = value
   End Set
 End Property

 Public Overridable Property ValorDef_dpr() As String
   Get
     Return _ValorDef_dpr
   End Get
   Set(ByVal value As String)
     _ValorDef_dpr = value
   End Set
 End Property

 Public Overridable Property Origem_dpr() As Integer
   Get
     Return _Origem_dpr
   End Get
   Set(ByVal value As Integer)
     _Origem_dpr = value
   End Set
 End Property

 Public Overridable Property IntExtCons_dpr() As Byte
   Get
     Return _IntExtCons_dpr
   End Get
   Set(ByVal value As Byte)
     _IntExtCons_dpr = value
   End Set
 End Property

 Public Overridable Property IntExtEstrut_dpr() As Byte
   Get
     Return _IntExtEstrut_dpr
   End Get
   Set(ByVal value As Byte)
     _IntExtEstrut_dpr = value
   End Set
 End Property

 Public Overridable Property ConsParam_dpr() As Byte
   Get
     Return _ConsParam_dpr
   End Get
   Set(ByVal value As Byte)
     _ConsParam_dpr = value
   End Set
 End Property

 Public Overridable Property Restrito_dpr() As Boolean
   Get
     Return _Restrito_dpr
   End Get
   Set(ByVal value As Boolean)
     _Restrito_dpr = value
   End Set
 End Property

 Public Overridable Property MultiSelecao_dpr() As Boolean
   Get
     Return _MultiSelecao_dpr
   End Get
   Set(ByVal value As Boolean)
     _MultiSelecao_dpr = value
   End Set
 End Property


#Region "ColumnNames"

 Private _columnNames As _DocumentoParametro.DocumentoParametroColumnNames

 '<summary>
 ' Quick access to column names.
 '</summary>
 Public Function ColumnNames() As _DocumentoParametro.DocumentoParametroColumnNames
   ' Created on first access and cached per instance, so repeated calls return the same holder.
   If _columnNames Is Nothing Then
     _columnNames = New _DocumentoParametro.DocumentoParametroColumnNames()
   End If
   Return _columnNames
 End Function

#End Region

End Class
