' Holds one row of column values as properties for COM callers, plus a column-names object that is
' created on demand and cached. Values come from the seven-argument constructor or from the
' individual setters. CodIBGE_uf and DataCad_uf are Nullable fields behind plain properties, so
' reading either one before it is set throws.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CadastroUFInfo : Inherits Talledex.UAU.DAL.Info

#Region " Membros de Dados - Colunas"

  Private _Desc_uf As String
  ''' <summary>
  ''' Starts empty; the getter's .Value throws InvalidOperationException until a value is assigned,
  ''' and DataCad_uf behaves the same way.
  ''' </summary>
  Private _CodIBGE_uf As Nullable(Of Integer)
  Private _Nome_uf As String
  Private _CodNacao_uf As String
  Private _UsrCad_uf As String
  Private _DataCad_uf As Nullable(Of Date)
  ''' <summary>
  ''' A plain Boolean, so it reads as False until it is set.
  ''' </summary>
  Private _AtInat_uf As Boolean

#End Region

#Region " Construtores"

  Public Sub New()

  End Sub

  ''' <summary>
  ''' Every argument is routed through its property, so both Nullable fields end up holding values.
  ''' </summary>
  Public Sub New(ByVal Desc_uf As String, ByVal CodIBGE_uf As Integer, ByVal Nome_uf As String, ByVal CodNacao_uf As String, ByVal UsrCad_uf As String, ByVal DataCad_uf As Date, ByVal AtInat_uf As Boolean)
    Me.Desc_uf = Desc_uf
    Me.CodIBGE_uf = CodIBGE_uf
    Me.Nome_uf = Nome_uf
    Me.CodNacao_uf = CodNacao_uf
    Me.UsrCad_uf = UsrCad_uf
    Me.DataCad_uf = DataCad_uf
    Me.AtInat_uf = AtInat_uf
  End Sub

#End Region

#Region " Propriedades"

  Public Overridable Property Desc_uf() As String
    Get
      Return _Desc_uf
    End Get
    Set(ByVal Value As String)
      _Desc_uf = Value
    End Set
  End Property

  Public Overridable Property CodIBGE_uf() As Integer
    Get
      Return _CodIBGE_uf.Value
    End Get
    Set(ByVal Value As Integer)
      _CodIBGE_uf = Value
    End Set
  End Property

  Public Overridable Property Nome_uf() As String
    Get
      Return _Nome_uf
    End Get
    Set(ByVal Value As String)
      _Nome_uf = Value
    End Set
  End Property

  Public Overridable Property CodNacao_uf() As String
    Get
      Return _CodNacao_uf
    End Get
    Set(ByVal Value As String)
      _CodNacao_uf = Value
    End Set
  End Property

  Public Overridable Property UsrCad_uf() As String
    Get
      Return _UsrCad_uf
    End Get
    Set(ByVal Value As String)
      _UsrCad_uf = Value
    End Set
  End Property

  Public Overridable Property DataCad_uf() As Date
    Get
      Return _DataCad_uf.Value
    End Get
    Set(ByVal Value As Date)
      _DataCad_uf = Value
    End Set
  End Property

  Public Overridable Property AtInat_uf() As Boolean
    Get
      Return _AtInat_uf
    End Get
    Set(ByVal Value As Boolean)
      _AtInat_uf = Value
    End Set
  End Property

#End Region

#Region " Colunas"

  ''' <summary>
  ''' The first call builds the column-names object and keeps it in bcv, and later calls on this
  ''' instance return that cached object.
  ''' </summary>
  Public Function ColumnNames() As _CadastroUF.CadastroUFColumnNames
    If (bcv Is Nothing) Then
      bcv = New _CadastroUF.CadastroUFColumnNames
    End If
    Return bcv
  End Function

  Private bcv As _CadastroUF.CadastroUFColumnNames

#End Region

End Class
