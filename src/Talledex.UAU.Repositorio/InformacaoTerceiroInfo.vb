' Holds one record of descriptive data with a numeric value as a plain data object that COM
' clients can reach through the AutoDual interface. The fields are Protected, so subclasses may
' bypass the Overridable properties. The full constructor routes every argument through those
' properties. NumProce_InfoTer is nullable and must be assigned before it is read. ColumnNames
' creates its column-names object on first use and caches it.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InformacaoTerceiroInfo
Inherits Info

''' <summary>
''' The Short type limits Num_InfoTer and NumLotTrib_InfoTer to -32768 through 32767.
''' </summary>
Protected _Num_InfoTer As Short
Protected _CodTerc_InfoTer As String
Protected _Desc_InfoTer As String
''' <summary>
''' Valor_InfoTer is a binary Double, so decimal amounts such as 0.1 are held only approximately.
''' </summary>
Protected _Valor_InfoTer As Double
Protected _NumLotTrib_InfoTer As Short
''' <summary>
''' NumProce_InfoTer is the only nullable field, and it stays empty after New() until assigned.
''' </summary>
Protected _NumProce_InfoTer As Nullable(Of Integer)
Protected _DtAlteracao_InfoTer As DateTime
Protected _UsrAlt_InfoTer As String

Public Sub New()
End sub

''' <summary>
''' NumProce_InfoTer arrives as a plain Integer, so this constructor always fills it. The other
''' values also pass through the Overridable setters.
''' </summary>
Public Sub New(Num_InfoTer As Short, CodTerc_InfoTer As String, Desc_InfoTer As String, Valor_InfoTer As Double, NumLotTrib_InfoTer As Short, NumProce_InfoTer As Integer, DtAlteracao_InfoTer As DateTime, UsrAlt_InfoTer As String)
Me.Num_InfoTer = Num_InfoTer
Me.CodTerc_InfoTer = CodTerc_InfoTer
Me.Desc_InfoTer = Desc_InfoTer
Me.Valor_InfoTer = Valor_InfoTer
Me.NumLotTrib_InfoTer = NumLotTrib_InfoTer
Me.NumProce_InfoTer = NumProce_InfoTer
Me.DtAlteracao_InfoTer = DtAlteracao_InfoTer
Me.UsrAlt_InfoTer = UsrAlt_InfoTer
End Sub

Public Overridable Property Num_InfoTer As Short
Get
Return _Num_InfoTer
End Get
Set(value As Short)
_Num_InfoTer = value
End Set
End Property

Public Overridable Property CodTerc_InfoTer As String
Get
Return _CodTerc_InfoTer
End Get
Set(value As String)
_CodTerc_InfoTer = value
End Set
End Property

Public Overridable Property Desc_InfoTer As String
Get
Return _Desc_InfoTer
End Get
Set(value As String)
_Desc_InfoTer = value
End Set
End Property

Public Overridable Property Valor_InfoTer As Double
Get
Return _Valor_InfoTer
End Get
Set(value As Double)
_Valor_InfoTer = value
End Set
End Property

Public Overridable Property NumLotTrib_InfoTer As Short
Get
Return _NumLotTrib_InfoTer
End Get
Set(value As Short)
_NumLotTrib_InfoTer = value
End Set
End Property

Public Overridable Property NumProce_InfoTer As Integer
Get
' Throws InvalidOperationException if NumProce_InfoTer was never set, because .Value is read on an
' empty Nullable.
Return _NumProce_InfoTer.Value
End Get
Set(value As Integer)
_NumProce_InfoTer = value
End Set
End Property

Public Overridable Property DtAlteracao_InfoTer As DateTime
Get
Return _DtAlteracao_InfoTer
End Get
Set(value As DateTime)
_DtAlteracao_InfoTer = value
End Set
End Property

Public Overridable Property UsrAlt_InfoTer As String
Get
Return _UsrAlt_InfoTer
End Get
Set(value As String)
_UsrAlt_InfoTer = value
End Set
End Property

''' <summary>
''' Nothing until ColumnNames first runs; that call creates the instance that later calls reuse.
''' </summary>
Private buf As _InformacaoTerceiro.InformacaoTerceiroColumnNames
 
Public Function ColumnNames() As _InformacaoTerceiro.InformacaoTerceiroColumnNames
If buf Is Nothing Then
buf = New _InformacaoTerceiro.InformacaoTerceiroColumnNames()
End If
Return buf
End Function

End Class
