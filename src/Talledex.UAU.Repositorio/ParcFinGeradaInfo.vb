' Carries the fourteen values Empresa_pfg through UsrCad_pfg as a plain Info-derived data object
' exposed to COM through an AutoDual class interface. An instance is filled either by the
' fourteen-argument constructor, which stores each value through its property, or one property at
' a time after the parameterless constructor. No field here is nullable, so every getter returns
' the type's default until something is assigned. ColumnNames creates its
' _ParcFinGerada.ParcFinGeradaColumnNames object on the first request and reuses it afterwards.
Option Explicit On

Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcFinGeradaInfo 
Inherits Info

#Region "Membros"

  ''' <summary>
  ''' Backing fields are Protected, so a subclass can change them directly and in doing so skip any
  ''' override of the matching property setter.
  ''' </summary>
  Protected _Empresa_pfg As Int16
  Protected _Obra_pfg As String
  Protected _NumVend_pfg As Int32
  Protected _NumParc_pfg As Int32
  Protected _NumParcGer_pfg As Int32
  Protected _Tipo_pfg As String
  ''' <summary>
  ''' The four DateTime fields start at DateTime.MinValue and the two Double fields at 0 when the
  ''' parameterless constructor is used. An unset value therefore reads exactly like a stored
  ''' minimum date or a stored zero.
  ''' </summary>
  Protected _Competencia_pfg As DateTime
  Protected _DataVcto_pfg As DateTime
  Protected _ValorParc_pfg As Double
  Protected _ValorFinAtual_pfg As Double
  Protected _DataCad_pfg As DateTime
  Protected _DataCalc_pfg As DateTime
  Protected _IdParamVendaFin_pfg As Int32
  ''' <summary>
  ''' Like Obra_pfg and Tipo_pfg, this stays Nothing, not an empty string, until it is assigned.
  ''' </summary>
  Protected _UsrCad_pfg As String


#End Region

#Region "Construtores"

  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' Stores the arguments in declaration order through the Overridable properties, so a derived
  ''' class's setter overrides also take effect here; the base Info parameterless constructor runs
  ''' implicitly before the first assignment.
  ''' </summary>
  Public Sub New(Empresa_pfg As Int16, Obra_pfg As String, NumVend_pfg As Int32, NumParc_pfg As Int32, NumParcGer_pfg As Int32, Tipo_pfg As String, Competencia_pfg As DateTime, DataVcto_pfg As DateTime, ValorParc_pfg As Double, ValorFinAtual_pfg As Double, DataCad_pfg As DateTime, DataCalc_pfg As DateTime, IdParamVendaFin_pfg As Int32, UsrCad_pfg As String)
    Me.Empresa_pfg = Empresa_pfg
    Me.Obra_pfg = Obra_pfg
    Me.NumVend_pfg = NumVend_pfg
    Me.NumParc_pfg = NumParc_pfg
    Me.NumParcGer_pfg = NumParcGer_pfg
    Me.Tipo_pfg = Tipo_pfg
    Me.Competencia_pfg = Competencia_pfg
    Me.DataVcto_pfg = DataVcto_pfg
    Me.ValorParc_pfg = ValorParc_pfg
    Me.ValorFinAtual_pfg = ValorFinAtual_pfg
    Me.DataCad_pfg = DataCad_pfg
    Me.DataCalc_pfg = DataCalc_pfg
    Me.IdParamVendaFin_pfg = IdParamVendaFin_pfg
    Me.UsrCad_pfg = UsrCad_pfg
  End Sub

#End Region 

#Region "Propriedades"

  ''' <summary>
  ''' Int16 limits Empresa_pfg to -32768 through 32767, while NumVend_pfg, NumParc_pfg,
  ''' NumParcGer_pfg and IdParamVendaFin_pfg use the wider Int32 range.
  ''' </summary>
  Public Overridable Property Empresa_pfg() As Int16
    Get
      Return _Empresa_pfg
    End Get
    Set(Value As Int16)
       _Empresa_pfg = value 
    End Set
  End Property

  Public Overridable Property Obra_pfg() As String
    Get
      Return _Obra_pfg
    End Get
    Set(Value As String)
       _Obra_pfg = value 
    End Set
  End Property

  Public Overridable Property NumVend_pfg() As Int32
    Get
      Return _NumVend_pfg
    End Get
    Set(Value As Int32)
       _NumVend_pfg = value 
    End Set
  End Property

  Public Overridable Property NumParc_pfg() As Int32
    Get
      Return _NumParc_pfg
    End Get
    Set(Value As Int32)
       _NumParc_pfg = value 
    End Set
  End Property

  Public Overridable Property NumParcGer_pfg() As Int32
    Get
      Return _NumParcGer_pfg
    End Get
    Set(Value As Int32)
       _NumParcGer_pfg = value 
    End Set
  End Property

  Public Overridable Property Tipo_pfg() As String
    Get
      Return _Tipo_pfg
    End Get
    Set(Value As String)
       _Tipo_pfg = value 
    End Set
  End Property

  Public Overridable Property Competencia_pfg() As DateTime
    Get
      Return _Competencia_pfg
    End Get
    Set(Value As DateTime)
       _Competencia_pfg = value 
    End Set
  End Property

  Public Overridable Property DataVcto_pfg() As DateTime
    Get
      Return _DataVcto_pfg
    End Get
    Set(Value As DateTime)
       _DataVcto_pfg = value 
    End Set
  End Property

  Public Overridable Property ValorParc_pfg() As Double
    Get
      Return _ValorParc_pfg
    End Get
    Set(Value As Double)
       _ValorParc_pfg = value 
    End Set
  End Property

  Public Overridable Property ValorFinAtual_pfg() As Double
    Get
      Return _ValorFinAtual_pfg
    End Get
    Set(Value As Double)
       _ValorFinAtual_pfg = value 
    End Set
  End Property

  Public Overridable Property DataCad_pfg() As DateTime
    Get
      Return _DataCad_pfg
    End Get
    Set(Value As DateTime)
       _DataCad_pfg = value 
    End Set
  End Property

  Public Overridable Property DataCalc_pfg() As DateTime
    Get
      Return _DataCalc_pfg
    End Get
    Set(Value As DateTime)
       _DataCalc_pfg = value 
    End Set
  End Property

  Public Overridable Property IdParamVendaFin_pfg() As Int32
    Get
      Return _IdParamVendaFin_pfg
    End Get
    Set(Value As Int32)
       _IdParamVendaFin_pfg = value 
    End Set
  End Property

  Public Overridable Property UsrCad_pfg() As String
    Get
      Return _UsrCad_pfg
    End Get
    Set(Value As String)
       _UsrCad_pfg = value 
    End Set
  End Property


#End Region
  
#Region "ColumnNames"

  Private _columnNames As _ParcFinGerada.ParcFinGeradaColumnNames

  ''' <summary>
  ''' Declared Shadows, so it is reached only through a reference typed as ParcFinGeradaInfo or a
  ''' subclass. Later calls on the same instance get back the object cached in _columnNames instead
  ''' of a new one.
  ''' </summary>
  Shadows Function ColumnNames() As _ParcFinGerada.ParcFinGeradaColumnNames
    If _columnNames Is Nothing Then _columnNames = New _ParcFinGerada.ParcFinGeradaColumnNames()
    Return _columnNames
  End Function

#End Region 

End Class
