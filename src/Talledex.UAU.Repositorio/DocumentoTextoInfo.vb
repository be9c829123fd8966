' Holds one row's six values in plain typed fields behind Overridable properties that read and
' write them without checks. The object is filled either property by property after the
' parameterless constructor, or at once through the full constructor, which goes through the
' setters. ColumnNames lazily creates and caches one column-name holder per instance.
Option Strict Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' A data object class directly mapped to DocumentoTexto.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DocumentoTextoInfo
Inherits Info


' member variables
 Private _NumEtc_dtx As Integer
 Private _NumCons_dtx As Integer
 Private _NumEcg_dtx As Integer
 ''' <summary>
 ''' String that stays Nothing until assigned. The property passes any length through unchanged.
 ''' </summary>
 Private _Texto_dtx As String
 Private _IntExtCons_dtx As Byte
 Private _IntExtEstrut_dtx As Byte

' constructors
 Public Sub New()
   MyBase.New()
 End Sub


 ''' <summary>
 ''' Routes every argument through its Overridable setter, so derived overrides run during
 ''' construction. The two Byte parameters already restrict callers to 0 to 255.
 ''' </summary>
 Public Sub New(ByVal NumEtc_dtx As Integer, 
                 ByVal NumCons_dtx As Integer, 
                 ByVal NumEcg_dtx As Integer, 
                 ByVal Texto_dtx As String, 
                 ByVal IntExtCons_dtx As Byte, 
                 ByVal IntExtEstrut_dtx As Byte )
   Me.NumEtc_dtx = NumEtc_dtx
   Me.NumCons_dtx = NumCons_dtx
   Me.NumEcg_dtx = NumEcg_dtx
   Me.Texto_dtx = Texto_dtx
   Me.IntExtCons_dtx = IntExtCons_dtx
   Me.IntExtEstrut_dtx = IntExtEstrut_dtx
 End Sub

' public properties

 Public Overridable Property NumEtc_dtx() As Integer
   Get
     Return _NumEtc_dtx
   End Get
   Set(ByVal value As Integer)
     _NumEtc_dtx = value
   End Set
 End Property

 Public Overridable Property NumCons_dtx() As Integer
   Get
     Return _NumCons_dtx
   End Get
   Set(ByVal value As Integer)
     _NumCons_dtx = value
   End Set
 End Property

 Public Overridable Property NumEcg_dtx() As Integer
   Get
     Return _NumEcg_dtx
   End Get
   Set(ByVal value As Integer)
     _NumEcg_dtx = value
   End Set
 End Property

 Public Overridable Property Texto_dtx() As String
   Get
     Return _Texto_dtx
   End Get
   Set(ByVal value As String)
     _Texto_dtx = value
   End Set
 End Property

 Public Overridable Property IntExtCons_dtx() As Byte
   Get
     Return _IntExtCons_dtx
   End Get
   Set(ByVal value As Byte)
     _IntExtCons_dtx = value
   End Set
 End Property

 Public Overridable Property IntExtEstrut_dtx() As Byte
   Get
     Return _IntExtEstrut_dtx
   End Get
   Set(ByVal value As Byte)
     _IntExtEstrut_dtx = value
   End Set
 End Property


#Region "ColumnNames"

 Private _columnNames As _DocumentoTexto.DocumentoTextoColumnNames

 '<summary>
 ' Quick access to column names.
 '</summary>
 Public Function ColumnNames() As _DocumentoTexto.DocumentoTextoColumnNames
   ' Builds the holder only on the first call and keeps it for later calls on this instance.
   If _columnNames Is Nothing Then
     _columnNames = New _DocumentoTexto.DocumentoTextoColumnNames()
   End If
   Return _columnNames
 End Function

#End Region

End Class
