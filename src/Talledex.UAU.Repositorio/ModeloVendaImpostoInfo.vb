' Holds one row of the ModeloVendaImposto table, an Integer and two String columns, as typed
' properties on top of Info. It also offers a column-name object that ColumnNames creates on first
' use and reuses afterwards.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

''' <summary>
''' O objeto ModeloVendaImposto representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ModeloVendaImpostoInfo
  Inherits Info

  #Region "Declarações"

  Private _NumMven_mvi As Integer
  Private _CodDescCon_mvi As String
  Private _CAP_mvi As String

  #End Region


  #Region "Construtores"

  ''' <summary>
  ''' NumMven_mvi starts at 0 and both strings at Nothing.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Values go through the Overridable properties, so setters overridden in a derived class take
  ''' part in construction.
  ''' </summary>
  Public Sub New(ByVal NumMven_mvi As Integer, ByVal CodDescCon_mvi As String, ByVal CAP_mvi As String)
    Me.NumMven_mvi = NumMven_mvi
    Me.CodDescCon_mvi = CodDescCon_mvi
    Me.CAP_mvi = CAP_mvi
  End Sub

  #End Region


  #Region "Colunas"

  Public Overridable Property NumMven_mvi() As Integer
    Get
      Return _NumMven_mvi
    End Get
    Set(ByVal Value As Integer)
      _NumMven_mvi = Value
    End Set
  End Property

  Public Overridable Property CodDescCon_mvi() As String
    Get
      Return _CodDescCon_mvi
    End Get
    Set(ByVal Value As String)
      _CodDescCon_mvi = Value
    End Set
  End Property


  Public Overridable Property CAP_mvi() As String
    Get
      Return _CAP_mvi
    End Get
    Set(ByVal Value As String)
      _CAP_mvi = Value
    End Set
  End Property

  #End Region


  #Region "Nome das Colunas"

  Private _NomesColunas As _ModeloVendaImposto.ModeloVendaImpostoColumnNames
  ''' <summary>
  ''' Lazily creates and then reuses one column-name object per instance.
  ''' </summary>
  Public Function ColumnNames() As _ModeloVendaImposto.ModeloVendaImpostoColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _ModeloVendaImposto.ModeloVendaImpostoColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function

  #End Region


End Class
