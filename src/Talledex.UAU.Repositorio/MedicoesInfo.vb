' Carries one row of the Medicoes table as typed properties over private fields, derived from
' Info. Most numeric and date columns are stored as Nullable fields but exposed as plain Double,
' Date, Byte or Integer, so they can hold "no value" only until something is assigned. The
' exceptions are the first three columns, Ultima_med, CalcAprov_med and the strings. Values enter
' either one property at a time after the empty constructor, or all at once through the full
' constructor, which goes through the setters. ColumnNames supplies a column-name object created
' lazily for each instance.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

  ''' <summary>
''' O objeto Medicoes representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MedicoesInfo
  Inherits Info

  #Region "Declarações"
    Private _Empresa_med As Short
    Private _Contrato_med As Integer
    Private _Cod_med As Integer
    ''' <summary>
    ''' These Nullable fields start empty after the parameterless constructor. Every matching
    ''' property setter takes a non-nullable value, so a field that has been assigned can't be
    ''' returned to empty through this class.
    ''' </summary>
    Private _Acres_med As Nullable(Of Double)
    Private _Desc_med As Nullable(Of Double)
    Private _Valor_med As Nullable(Of Double)
    Private _DtCriacao_med As Nullable(Of Date)
    Private _Quem_med As String
    Private _Obs_med As String
    Private _Status_med As Nullable(Of Byte)
    Private _UsrAprov_med As String
    Private _DataAprov_med As Nullable(Of Date)
    ''' <summary>
    ''' Unlike its Nullable neighbours, Ultima_med is a plain Byte and reads as 0 when never set.
    ''' </summary>
    Private _Ultima_med As Byte
    Private _Anexos_med As Nullable(Of Byte)
    Private _ValorExcedente_med As Nullable(Of Double)
    Private _DescVinc_med As Nullable(Of Double)
    Private _DataReajuste_med As Nullable(Of Date)
    Private _CalcAprov_med As Boolean
    Private _CodPes_med As Nullable(Of Integer)
    Private _NumCid_med As Nullable(Of Integer)
    Private _CodServicoNFSe_med As String
  #End Region


  #Region "Construtores"

  ''' <summary>
  ''' All fields take their type defaults: Short and Integer 0, strings Nothing, CalcAprov_med
  ''' False, Ultima_med 0, and every Nullable field without a value. Reading the properties backed
  ''' by those Nullable fields before assigning them therefore fails.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Each argument goes through its Overridable property, so overrides in a derived class run
  ''' during construction. The parameters are non-nullable, so every Nullable field ends up with a
  ''' value. For example, DataAprov_med receives whatever Date is passed, even Date.MinValue, and is
  ''' never left empty by this constructor.
  ''' </summary>
  Public Sub New(ByVal Empresa_med As Short, ByVal Contrato_med As Integer, ByVal Cod_med As Integer, ByVal Acres_med As Double, ByVal Desc_med As Double, ByVal Valor_med As Double, ByVal DtCriacao_med As Date, ByVal Quem_med As String, ByVal Obs_med As String, ByVal Status_med As Byte, ByVal UsrAprov_med As String, ByVal DataAprov_med As Date, ByVal Ultima_med As Byte, ByVal Anexos_med As Byte, ByVal ValorExcedente_med As Double, ByVal DescVinc_med As Double, ByVal DataReajuste_med As Date, ByVal CalcAprov_med As Boolean, ByVal CodPes_med As Integer, ByVal NumCid_med As Integer, ByVal CodServicoNFSe_med As String)
    Me.Empresa_med = Empresa_med
    Me.Contrato_med = Contrato_med
    Me.Cod_med = Cod_med
    Me.Acres_med = Acres_med
    Me.Desc_med = Desc_med
    Me.Valor_med = Valor_med
    Me.DtCriacao_med = DtCriacao_med
    Me.Quem_med = Quem_med
    Me.Obs_med = Obs_med
    Me.Status_med = Status_med
    Me.UsrAprov_med = UsrAprov_med
    Me.DataAprov_med = DataAprov_med
    Me.Ultima_med = Ultima_med
    Me.Anexos_med = Anexos_med
    Me.ValorExcedente_med = ValorExcedente_med
    Me.DescVinc_med = DescVinc_med
    Me.DataReajuste_med = DataReajuste_med
    Me.CalcAprov_med = CalcAprov_med
    Me.CodPes_med = CodPes_med
    Me.NumCid_med = NumCid_med
    Me.CodServicoNFSe_med = CodServicoNFSe_med
  End Sub

  #End Region


  #Region "Colunas"

    Public Overridable Property Empresa_med() As Short
      Get
        Return _Empresa_med
      End Get
      Set(ByVal Value As Short)
        _Empresa_med = Value
      End Set
    End Property

    Public Overridable Property Contrato_med() As Integer
      Get
        Return _Contrato_med
      End Get
      Set(ByVal Value As Integer)
        _Contrato_med = Value
      End Set
    End Property

    Public Overridable Property Cod_med() As Integer
      Get
        Return _Cod_med
      End Get
      Set(ByVal Value As Integer)
        _Cod_med = Value
      End Set
    End Property

    ''' <summary>
    ''' The getter converts the Nullable(Of Double) field to Double. With no value stored, the
    ''' conversion raises InvalidOperationException instead of returning 0. The same holds for every
    ''' other property here that is backed by a Nullable field.
    ''' </summary>
    Public Overridable Property Acres_med() As Double
      Get
        Return _Acres_med
      End Get
      Set(ByVal Value As Double)
        _Acres_med = Value
      End Set
    End Property

    Public Overridable Property Desc_med() As Double
      Get
        Return _Desc_med
      End Get
      Set(ByVal Value As Double)
        _Desc_med = Value
      End Set
    End Property

    Public Overridable Property Valor_med() As Double
      Get
        Return _Valor_med
      End Get
      Set(ByVal Value As Double)
        _Valor_med = Value
      End Set
    End Property

    ''' <summary>
    ''' Date getters behave like the Double ones: an unset field makes the read fail rather than
    ''' yield Date.MinValue.
    ''' </summary>
    Public Overridable Property DtCriacao_med() As Date
      Get
        Return _DtCriacao_med
      End Get
      Set(ByVal Value As Date)
        _DtCriacao_med = Value
      End Set
    End Property

    Public Overridable Property Quem_med() As String
      Get
        Return _Quem_med
      End Get
      Set(ByVal Value As String)
        _Quem_med = Value
      End Set
    End Property

    Public Overridable Property Obs_med() As String
      Get
        Return _Obs_med
      End Get
      Set(ByVal Value As String)
        _Obs_med = Value
      End Set
    End Property

    Public Overridable Property Status_med() As Byte
      Get
        Return _Status_med
      End Get
      Set(ByVal Value As Byte)
        _Status_med = Value
      End Set
    End Property

    Public Overridable Property UsrAprov_med() As String
      Get
        Return _UsrAprov_med
      End Get
      Set(ByVal Value As String)
        _UsrAprov_med = Value
      End Set
    End Property

    Public Overridable Property DataAprov_med() As Date
      Get
        Return _DataAprov_med
      End Get
      Set(ByVal Value As Date)
        _DataAprov_med = Value
      End Set
    End Property

    Public Overridable Property Ultima_med() As Byte
      Get
        Return _Ultima_med
      End Get
      Set(ByVal Value As Byte)
        _Ultima_med = Value
      End Set
    End Property

    Public Overridable Property Anexos_med() As Byte
      Get
        Return _Anexos_med
      End Get
      Set(ByVal Value As Byte)
        _Anexos_med = Value
      End Set
    End Property

    Public Overridable Property ValorExcedente_med() As Double
      Get
        Return _ValorExcedente_med
      End Get
      Set(ByVal Value As Double)
        _ValorExcedente_med = Value
      End Set
    End Property

    Public Overridable Property DescVinc_med() As Double
      Get
        Return _DescVinc_med
      End Get
      Set(ByVal Value As Double)
        _DescVinc_med = Value
      End Set
    End Property

    Public Overridable Property DataReajuste_med() As Date
      Get
        Return _DataReajuste_med
      End Get
      Set(ByVal Value As Date)
        _DataReajuste_med = Value
      End Set
    End Property

    Public Overridable Property CalcAprov_med() As Boolean
      Get
        Return _CalcAprov_med
      End Get
      Set(ByVal Value As Boolean)
        _CalcAprov_med = Value
      End Set
    End Property

    ''' <summary>
    ''' CodPes_med and NumCid_med wrap Nullable(Of Integer) the same way. Assigning 0 stores a real
    ''' value of 0, which is distinct from never having been set.
    ''' </summary>
    Public Overridable Property CodPes_med() As Integer
      Get
        Return _CodPes_med
      End Get
      Set(ByVal Value As Integer)
        _CodPes_med = Value
      End Set
    End Property

    Public Overridable Property NumCid_med() As Integer
      Get
        Return _NumCid_med
      End Get
      Set(ByVal Value As Integer)
        _NumCid_med = Value
      End Set
    End Property

    Public Overridable Property CodServicoNFSe_med() As String
      Get
        Return _CodServicoNFSe_med
      End Get
      Set(ByVal Value As String)
        _CodServicoNFSe_med = Value
      End Set
    End Property


#End Region


#Region "Nome das Colunas"

  Private _NomesColunas As _Medicoes.MedicoesColumnNames
  ''' <summary>
  ''' Creates the column-name object on first use and keeps it in _NomesColunas, so repeated calls
  ''' on one instance return the same object.
  ''' </summary>
  Public Function ColumnNames() As _Medicoes.MedicoesColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _Medicoes.MedicoesColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function


#End Region


End Class
