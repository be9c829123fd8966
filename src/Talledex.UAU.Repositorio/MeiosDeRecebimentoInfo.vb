' Represents one row of the MeiosDeRecebimento table with three typed properties, derived from
' Info, plus a lazily created column-name object. Its backing fields are Protected, so derived
' classes can read and write them directly without passing through the property setters.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

''' <summary>
''' O objeto MeiosDeRecebimento representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MeiosDeRecebimentoInfo
  Inherits Info

  #Region "Declarações"

  Protected _Num_Mdr As Integer
  Protected _Descricao_Mdr As String
  Protected _AtInat_Mdr As Byte

  #End Region


  #Region "Construtores"

  ''' <summary>
  ''' Leaves Num_Mdr and AtInat_Mdr at 0 and Descricao_Mdr as Nothing.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Assigns via the Overridable properties, so overriding setters in a derived class take part in
  ''' construction.
  ''' </summary>
  Public Sub New(ByVal Num_Mdr As Integer, ByVal Descricao_Mdr As String, ByVal AtInat_Mdr As Byte)
    Me.Num_Mdr = Num_Mdr
    Me.Descricao_Mdr = Descricao_Mdr
    Me.AtInat_Mdr = AtInat_Mdr
  End Sub

  #End Region


  #Region "Colunas"

  Public Overridable Property Num_Mdr() As Integer
    Get
      Return _Num_Mdr
    End Get
    Set(ByVal Value As Integer)
      _Num_Mdr = Value
    End Set
  End Property

  Public Overridable Property Descricao_Mdr() As String
    Get
      Return _Descricao_Mdr
    End Get
    Set(ByVal Value As String)
      _Descricao_Mdr = Value
    End Set
  End Property

  Public Overridable Property AtInat_Mdr() As Byte
    Get
      Return _AtInat_Mdr
    End Get
    Set(ByVal Value As Byte)
      _AtInat_Mdr = Value
    End Set
  End Property

  #End Region


  #Region "Nome das Colunas"

  Private _NomesColunas As _MeiosDeRecebimento.MeiosDeRecebimentoColumnNames
  ''' <summary>
  ''' Built on the first call and cached per instance, so every later call returns the same object.
  ''' </summary>
  Public Function ColumnNames() As _MeiosDeRecebimento.MeiosDeRecebimentoColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _MeiosDeRecebimento.MeiosDeRecebimentoColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function

  #End Region


End Class
