' Holds one row's values, three Integer, two String and two Byte, each behind an Overridable
' property with a plain backing field. An object is filled either property by property after the
' parameterless constructor or all at once through the full constructor, which assigns through the
' properties. No field is Nullable, so an unset value reads as its type default: 0 for numbers and
' Nothing for strings. ColumnNames lazily creates and caches a column-name holder per instance.
Option Strict Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

''' <summary>
''' A data object class directly mapped to DocumentoCampoFormato.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DocumentoCampoFormatoInfo
Inherits Info


' member variables
 Private _NumEtc_dcf As Integer
 Private _NumCons_dcf As Integer
 Private _NumEcg_dcf As Integer
 Private _Campo_dcf As String
 Private _Formatacao_dcf As String
 ''' <summary>
 ''' The two Byte fields accept only 0 to 255. Wider Integer values assigned through the properties
 ''' throw OverflowException at the implicit conversion.
 ''' </summary>
 Private _IntExtCons_dcf As Byte
 Private _IntExtEstrut_dcf As Byte

' constructors
 Public Sub New()
   MyBase.New()
 End Sub


 ''' <summary>
 ''' Every value goes through its Overridable setter, so a derived class's override runs here as
 ''' well.
 ''' </summary>
 Public Sub New(ByVal NumEtc_dcf As Integer, 
                 ByVal NumCons_dcf As Integer, 
                 ByVal NumEcg_dcf As Integer, 
                 ByVal Campo_dcf As String, 
                 ByVal Formatacao_dcf As String, 
                 ByVal IntExtCons_dcf As Byte, 
                 ByVal IntExtEstrut_dcf As Byte )
   Me.NumEtc_dcf = NumEtc_dcf
   Me.NumCons_dcf = NumCons_dcf
   Me.NumEcg_dcf = NumEcg_dcf
   Me.Campo_dcf = Campo_dcf
   Me.Formatacao_dcf = Formatacao_dcf
   Me.IntExtCons_dcf = IntExtCons_dcf
   Me.IntExtEstrut_dcf = IntExtEstrut_dcf
 End Sub

' public properties

 Public Overridable Property NumEtc_dcf() As Integer
   Get
     Return _NumEtc_dcf
   End Get
   Set(ByVal value As Integer)
     _NumEtc_dcf = value
   End Set
 End Property

 Public Overridable Property NumCons_dcf() As Integer
   Get
     Return _NumCons_dcf
   End Get
   Set(ByVal value As Integer)
     _NumCons_dcf = value
   End Set
 End Property

 Public Overridable Property NumEcg_dcf() As Integer
   Get
     Return _NumEcg_dcf
   End Get
   Set(ByVal value As Integer)
     _NumEcg_dcf = value
   End Set
 End Property

 Public Overridable Property Campo_dcf() As String
   Get
     Return _Campo_dcf
   End Get
   Set(ByVal value As String)
     _Campo_dcf = value
   End Set
 End Property

 Public Overridable Property Formatacao_dcf() As String
   Get
     Return _Formatacao_dcf
   End Get
   Set(ByVal value As String)
     _Formatacao_dcf = value
   End Set
 End Property

 Public Overridable Property IntExtCons_dcf() As Byte
   Get
     Return _IntExtCons_dcf
   End Get
   Set(ByVal value As Byte)
     _IntExtCons_dcf = value
   End Set
 End Property

 Public Overridable Property IntExtEstrut_dcf() As Byte
   Get
     Return _IntExtEstrut_dcf
   End Get
   Set(ByVal value As Byte)
     _IntExtEstrut_dcf = value
   End Set
 End Property


#Region "ColumnNames"

 Private _columnNames As _DocumentoCampoFormato.DocumentoCampoFormatoColumnNames

 '<summary>
 ' Quick access to column names.
 '</summary>
 Public Function ColumnNames() As _DocumentoCampoFormato.DocumentoCampoFormatoColumnNames
   ' Lazily built once per instance and cached in _columnNames. Every call after the first returns
   ' that same object.
   If _columnNames Is Nothing Then
     _columnNames = New _DocumentoCampoFormato.DocumentoCampoFormatoColumnNames()
   End If
   Return _columnNames
 End Function

#End Region

End Class
