' Represents one row of the ModeloNF table as eight typed properties, derived from Info, with a
' lazily created column-name object. Its backing fields are Protected, so derived classes may set
' them directly and skip any overridden setter. DataAlt_mnf is stored as Nullable(Of DateTime) but
' exposed as DateTime, so it can be empty only until first assigned.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

  ''' <summary>
''' O objeto ModeloNF representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ModeloNFInfo
  Inherits Info

  #Region "Declarações"

  Protected _Num_mnf As Integer
  Protected _Descr_mnf As String
  Protected _CodModelo_mnf As String
  Protected _UsrCad_mnf As String
  Protected _DataCad_mnf As DateTime
  Protected _AtInat_mnf As Byte
  Protected _UsrAlt_mnf As String
  ''' <summary>
  ''' Empty after the parameterless constructor. The full constructor and the DateTime setter always
  ''' give it a value.
  ''' </summary>
  Protected _DataAlt_mnf As Nullable(Of DateTime)

  #End Region


  #Region "Construtores"

  ''' <summary>
  ''' Integer and Byte fields start at 0, strings at Nothing, DataCad_mnf at DateTime.MinValue, and
  ''' DataAlt_mnf without a value.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Assigns through the Overridable properties, so a derived override of any setter runs during
  ''' construction. DataAlt_mnf must be passed as a DateTime here, so this constructor always stores
  ''' a value in it.
  ''' </summary>
  Public Sub New(ByVal Num_mnf As Integer, ByVal Descr_mnf As String, ByVal CodModelo_mnf As String, ByVal UsrCad_mnf As String, ByVal DataCad_mnf As DateTime, ByVal AtInat_mnf As Byte, ByVal UsrAlt_mnf As String, ByVal DataAlt_mnf As DateTime)
    Me.Num_mnf = Num_mnf
    Me.Descr_mnf = Descr_mnf
    Me.CodModelo_mnf = CodModelo_mnf
    Me.UsrCad_mnf = UsrCad_mnf
    Me.DataCad_mnf = DataCad_mnf
    Me.AtInat_mnf = AtInat_mnf
    Me.UsrAlt_mnf = UsrAlt_mnf
    Me.DataAlt_mnf = DataAlt_mnf
  End Sub

  #End Region


  #Region "Colunas"

  Public Overridable Property Num_mnf() As Integer
    Get
      Return _Num_mnf
    End Get

    Set(ByVal Value As Integer)
      _Num_mnf = Value
    End Set
  End Property

  Public Overridable Property Descr_mnf() As String
    Get
      Return _Descr_mnf
    End Get

    Set(ByVal Value As String)
      _Descr_mnf = Value
    End Set
  End Property

  Public Overridable Property CodModelo_mnf() As String
    Get
      Return _CodModelo_mnf
    End Get

    Set(ByVal Value As String)
      _CodModelo_mnf = Value
    End Set
  End Property

  Public Overridable Property UsrCad_mnf() As String
    Get
      Return _UsrCad_mnf
    End Get

    Set(ByVal Value As String)
      _UsrCad_mnf = Value
    End Set
  End Property

  Public Overridable Property DataCad_mnf() As DateTime
    Get
      Return _DataCad_mnf
    End Get

    Set(ByVal Value As DateTime)
      _DataCad_mnf = Value
    End Set
  End Property

  Public Overridable Property AtInat_mnf() As Byte
    Get
      Return _AtInat_mnf
    End Get

    Set(ByVal Value As Byte)
      _AtInat_mnf = Value
    End Set
  End Property

  Public Overridable Property UsrAlt_mnf() As String
    Get
      Return _UsrAlt_mnf
    End Get

    Set(ByVal Value As String)
      _UsrAlt_mnf = Value
    End Set
  End Property

  ''' <summary>
  ''' The getter narrows the Nullable(Of DateTime) field to DateTime. If nothing has been stored,
  ''' the read raises InvalidOperationException instead of returning DateTime.MinValue.
  ''' </summary>
  Public Overridable Property DataAlt_mnf() As DateTime
    Get
      Return _DataAlt_mnf
    End Get

    Set(ByVal Value As DateTime)
      _DataAlt_mnf = Value
    End Set
  End Property

  #End Region


  #Region "Nome das Colunas"

  Private _NomesColunas As _ModeloNF.ModeloNFColumnNames
  ''' <summary>
  ''' Creates the column-name object once per instance on the first call and returns the cached one
  ''' afterwards.
  ''' </summary>
  Public Function ColumnNames() As _ModeloNF.ModeloNFColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _ModeloNF.ModeloNFColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function

  #End Region


End Class
