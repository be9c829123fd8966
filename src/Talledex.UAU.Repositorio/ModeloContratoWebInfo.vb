' Holds one row of the ModeloContratoWeb table as four typed properties over private fields,
' derived from Info, with a per-instance column-name object from ColumnNames. All fields are
' non-nullable value types or Strings, so an unfilled object reads as 0, Nothing and
' DateTime.MinValue.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

''' <summary>
''' O objeto ModeloContratoWeb representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ModeloContratoWebInfo
  Inherits Info

  #Region "Declarações"

  Private _Num_mcw As Integer
  Private _NomeDoc_mcw As String
  Private _UsrCad_mcw As String
  Private _DataCad_mcw As DateTime

  #End Region


  #Region "Construtores"

  Public Sub New()

  End Sub

  ''' <summary>
  ''' Goes through the Overridable setters, so overrides in a derived class run while the object is
  ''' being built.
  ''' </summary>
  Public Sub New(ByVal Num_mcw As Integer, ByVal NomeDoc_mcw As String, ByVal UsrCad_mcw As String, ByVal DataCad_mcw As DateTime)
    Me.Num_mcw = Num_mcw
    Me.NomeDoc_mcw = NomeDoc_mcw
    Me.UsrCad_mcw = UsrCad_mcw
    Me.DataCad_mcw = DataCad_mcw
  End Sub

  #End Region


  #Region "Colunas"

  Public Overridable Property Num_mcw() As Integer
    Get
      Return _Num_mcw
    End Get
    Set(ByVal Value As Integer)
      _Num_mcw = Value
    End Set
  End Property

  Public Overridable Property NomeDoc_mcw() As String
    Get
      Return _NomeDoc_mcw
    End Get
    Set(ByVal Value As String)
      _NomeDoc_mcw = Value
    End Set
  End Property

  Public Overridable Property UsrCad_mcw() As String
    Get
      Return _UsrCad_mcw
    End Get
    Set(ByVal Value As String)
      _UsrCad_mcw = Value
    End Set
  End Property

  ''' <summary>
  ''' DataCad_mcw is a plain DateTime with no empty state, so an unset value reads as
  ''' DateTime.MinValue.
  ''' </summary>
  Public Overridable Property DataCad_mcw() As DateTime
    Get
      Return _DataCad_mcw
    End Get
    Set(ByVal Value As DateTime)
      _DataCad_mcw = Value
    End Set
  End Property

  #End Region


  #Region "Nome das Colunas"

  Private _NomesColunas As _ModeloContratoWeb.ModeloContratoWebColumnNames
  ''' <summary>
  ''' Lazy, instance-level cache: built on the first call, then the same object is returned.
  ''' </summary>
  Public Function ColumnNames() As _ModeloContratoWeb.ModeloContratoWebColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _ModeloContratoWeb.ModeloContratoWebColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function

  #End Region


End Class
