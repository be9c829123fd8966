' Holds one row of column values as properties for COM callers, plus a column-names object that is
' created lazily and cached. Values come from the five-argument constructor or from the setters.
' NumCxAdiant_CxProc and Origem_CxProc are Nullable fields behind plain properties, so reading
' either before it is set throws.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CaixaProcInfo : Inherits Talledex.UAU.DAL.Info

#Region " Membros de Dados - Colunas"

  Private _NumProc_CxProc As Integer
  Private _NumCx_CxProc As Integer
  ''' <summary>
  ''' This field starts empty, and so does Origem_CxProc; both getters use .Value and throw
  ''' InvalidOperationException until a value is assigned.
  ''' </summary>
  Private _NumCxAdiant_CxProc As Nullable(Of Integer)
  Private _Origem_CxProc As Nullable(Of Byte)
  ''' <summary>
  ''' ValorProc_CxProc is a plain Double, so it reads as 0 when never set.
  ''' </summary>
  Private _ValorProc_CxProc As Double

#End Region

#Region " Construtores"

  Public Sub New()

  End Sub

  ''' <summary>
  ''' Every argument passes through its property setter, so both Nullable fields end up holding
  ''' values.
  ''' </summary>
  Public Sub New(ByVal NumProc_CxProc As Integer, ByVal NumCx_CxProc As Integer, ByVal NumCxAdiant_CxProc As Integer, ByVal Origem_CxProc As Byte, ByVal ValorProc_CxProc As Double)
    Me.NumProc_CxProc = NumProc_CxProc
    Me.NumCx_CxProc = NumCx_CxProc
    Me.NumCxAdiant_CxProc = NumCxAdiant_CxProc
    Me.Origem_CxProc = Origem_CxProc
    Me.ValorProc_CxProc = ValorProc_CxProc
  End Sub

#End Region

#Region " Propriedades"

  Public Overridable Property NumProc_CxProc() As Integer
    Get
      Return _NumProc_CxProc
    End Get
    Set(ByVal Value As Integer)
      _NumProc_CxProc = Value
    End Set
  End Property

  Public Overridable Property NumCx_CxProc() As Integer
    Get
      Return _NumCx_CxProc
    End Get
    Set(ByVal Value As Integer)
      _NumCx_CxProc = Value
    End Set
  End Property

  Public Overridable Property NumCxAdiant_CxProc() As Integer
    Get
      Return _NumCxAdiant_CxProc.Value
    End Get
    Set(ByVal Value As Integer)
      _NumCxAdiant_CxProc = Value
    End Set
  End Property

  Public Overridable Property Origem_CxProc() As Byte
    Get
      Return _Origem_CxProc.Value
    End Get
    Set(ByVal Value As Byte)
      _Origem_CxProc = Value
    End Set
  End Property

  Public Overridable Property ValorProc_CxProc() As Double
    Get
      Return _ValorProc_CxProc
    End Get
    Set(ByVal Value As Double)
      _ValorProc_CxProc = Value
    End Set
  End Property

#End Region

#Region " Colunas"

  ''' <summary>
  ''' Creates the column-names object on the first call, caches it in bcy, and returns the same
  ''' object on later calls.
  ''' </summary>
  Public Function ColumnNames() As _CaixaProc.CaixaProcColumnNames
    If (bcy Is Nothing) Then
      bcy = New _CaixaProc.CaixaProcColumnNames
    End If
    Return bcy
  End Function

  Private bcy As _CaixaProc.CaixaProcColumnNames

#End Region

End Class
