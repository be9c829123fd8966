' Holds the eleven values Num_pcr through NumParcGerOrigem_pcr in a plain Info-derived data object
' exposed to COM through an AutoDual class interface. The eleven-argument constructor sets every
' value through its property, while the parameterless constructor leaves the two origin numbers
' empty. As a result, reading NumParcOrigem_pcr or NumParcGerOrigem_pcr depends on a prior
' assignment. ColumnNames builds its
' _ParcelasCriadasNaRenegociacao.ParcelasCriadasNaRenegociacaoColumnNames object once and caches
' it.
Option Explicit On

Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcelasCriadasNaRenegociacaoInfo 
Inherits Info

#Region "Membros"

  ''' <summary>
  ''' Num_pcr is Int64 and the remaining numeric keys are Int32 or Int16. The fields are Protected,
  ''' so subclasses can write them directly and bypass the setters.
  ''' </summary>
  Protected _Num_pcr As Int64
  Protected _Empresa_pcr As Int16
  Protected _Obra_pcr As String
  Protected _NumVend_pcr As Int32
  Protected _Tipo_pcr As String
  Protected _NumParc_pcr As Int32
  Protected _NumParcGer_pcr As Int32
  Protected _NumVhist_pcr As Int32
  Protected _TipoOrigem_pcr As String
  ''' <summary>
  ''' NumParcOrigem_pcr and NumParcGerOrigem_pcr are the only nullable fields here. They are Nothing
  ''' after the parameterless constructor, and a subclass with its Protected access can reset them
  ''' to Nothing afterwards.
  ''' </summary>
  Protected _NumParcOrigem_pcr As Nullable(Of Int32)
  Protected _NumParcGerOrigem_pcr As Nullable(Of Int32)


#End Region

#Region "Construtores"

  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' Takes plain Int32 values for the two origin numbers, so an instance built here always has both
  ''' set; leaving them empty requires the parameterless constructor. Assignments run through the
  ''' Overridable properties.
  ''' </summary>
  Public Sub New(Num_pcr As Int64, Empresa_pcr As Int16, Obra_pcr As String, NumVend_pcr As Int32, Tipo_pcr As String, NumParc_pcr As Int32, NumParcGer_pcr As Int32, NumVhist_pcr As Int32, TipoOrigem_pcr As String, NumParcOrigem_pcr As Int32, NumParcGerOrigem_pcr As Int32)
    Me.Num_pcr = Num_pcr
    Me.Empresa_pcr = Empresa_pcr
    Me.Obra_pcr = Obra_pcr
    Me.NumVend_pcr = NumVend_pcr
    Me.Tipo_pcr = Tipo_pcr
    Me.NumParc_pcr = NumParc_pcr
    Me.NumParcGer_pcr = NumParcGer_pcr
    Me.NumVhist_pcr = NumVhist_pcr
    Me.TipoOrigem_pcr = TipoOrigem_pcr
    Me.NumParcOrigem_pcr = NumParcOrigem_pcr
    Me.NumParcGerOrigem_pcr = NumParcGerOrigem_pcr
  End Sub

#End Region 

#Region "Propriedades"

  Public Overridable Property Num_pcr() As Int64
    Get
      Return _Num_pcr
    End Get
    Set(Value As Int64)
       _Num_pcr = value 
    End Set
  End Property

  Public Overridable Property Empresa_pcr() As Int16
    Get
      Return _Empresa_pcr
    End Get
    Set(Value As Int16)
       _Empresa_pcr = value 
    End Set
  End Property

  Public Overridable Property Obra_pcr() As String
    Get
      Return _Obra_pcr
    End Get
    Set(Value As String)
       _Obra_pcr = value 
    End Set
  End Property

  Public Overridable Property NumVend_pcr() As Int32
    Get
      Return _NumVend_pcr
    End Get
    Set(Value As Int32)
       _NumVend_pcr = value 
    End Set
  End Property

  Public Overridable Property Tipo_pcr() As String
    Get
      Return _Tipo_pcr
    End Get
    Set(Value As String)
       _Tipo_pcr = value 
    End Set
  End Property

  Public Overridable Property NumParc_pcr() As Int32
    Get
      Return _NumParc_pcr
    End Get
    Set(Value As Int32)
       _NumParc_pcr = value 
    End Set
  End Property

  Public Overridable Property NumParcGer_pcr() As Int32
    Get
      Return _NumParcGer_pcr
    End Get
    Set(Value As Int32)
       _NumParcGer_pcr = value 
    End Set
  End Property

  Public Overridable Property NumVhist_pcr() As Int32
    Get
      Return _NumVhist_pcr
    End Get
    Set(Value As Int32)
       _NumVhist_pcr = value 
    End Set
  End Property

  Public Overridable Property TipoOrigem_pcr() As String
    Get
      Return _TipoOrigem_pcr
    End Get
    Set(Value As String)
       _TipoOrigem_pcr = value 
    End Set
  End Property

  Public Overridable Property NumParcOrigem_pcr() As Int32
    Get
      ' Throws InvalidOperationException while the field is Nothing, so code that may hold an
      ' instance with no origin set must not read this property until it has been assigned.
      Return _NumParcOrigem_pcr.Value
    End Get
    Set(Value As Int32)
       _NumParcOrigem_pcr = value 
    End Set
  End Property

  Public Overridable Property NumParcGerOrigem_pcr() As Int32
    Get
      ' Same rule as NumParcOrigem_pcr: after NumParcGerOrigem_pcr = 3 it returns 3, but with no
      ' assignment it throws rather than returning 0.
      Return _NumParcGerOrigem_pcr.Value
    End Get
    Set(Value As Int32)
       _NumParcGerOrigem_pcr = value 
    End Set
  End Property


#End Region
  
#Region "ColumnNames"

  Private _columnNames As _ParcelasCriadasNaRenegociacao.ParcelasCriadasNaRenegociacaoColumnNames

  ''' <summary>
  ''' Declared Shadows, so only references typed as this class or a subclass reach it; the object is
  ''' built on the first call and reused afterwards.
  ''' </summary>
  Shadows Function ColumnNames() As _ParcelasCriadasNaRenegociacao.ParcelasCriadasNaRenegociacaoColumnNames
    If _columnNames Is Nothing Then _columnNames = New _ParcelasCriadasNaRenegociacao.ParcelasCriadasNaRenegociacaoColumnNames()
    Return _columnNames
  End Function

#End Region 

End Class
