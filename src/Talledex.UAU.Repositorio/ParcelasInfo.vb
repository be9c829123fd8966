' Holds the seventeen values Tipo_par through TipoNovaParcelaParcial_par in an Info-derived data
' object exposed to COM through an AutoDual class interface. An instance is filled by the
' seventeen-argument constructor, which sets everything through the properties, or one property at
' a time after the parameterless constructor. Four of the fields are nullable, and their getters
' throw until a value has been stored. The other fields simply read as their type's default.
' ColumnNames lazily builds one _Parcelas.ParcelasColumnNames per instance and returns it on every
' call.
Option Explicit On

Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcelasInfo 
Inherits Info

#Region "Membros"

  ''' <summary>
  ''' Every field is Protected, so a subclass can set these directly without passing through the
  ''' Overridable setters, including putting a nullable field back to Nothing.
  ''' </summary>
  Protected _Tipo_par As String
  Protected _Descricao_par As String
  ''' <summary>
  ''' AtInat_par is a non-nullable Byte (0 through 255), while CategParc_par and TipoSerie_par below
  ''' are nullable Bytes.
  ''' </summary>
  Protected _AtInat_par As Byte
  ''' <summary>
  ''' The four nullable fields are DataCad_par, CategParc_par, ForaIRPF_par and TipoSerie_par, and
  ''' each is Nothing after the parameterless constructor.
  ''' </summary>
  Protected _DataCad_par As Nullable(Of DateTime)
  Protected _TipoPara_par As String
  Protected _UsrCad_par As String
  Protected _CategParc_par As Nullable(Of Byte)
  Protected _ForaIRPF_par As Nullable(Of Boolean)
  ''' <summary>
  ''' Non-nullable Booleans like this one start as False, so an unset flag reads the same as an
  ''' explicit False.
  ''' </summary>
  Protected _DesconsiderarNoDescQuitacao_par As Boolean
  Protected _DesconsiderarNoEnvioPorEmail_par As Boolean
  Protected _DesconsiderarNoRateioCobranca_par As Boolean
  Protected _CategMovFin_par As String
  Protected _Financiamento_par As Boolean
  Protected _Cap_par As String
  Protected _TipoSerie_par As Nullable(Of Byte)
  Protected _AplicarCurvaObra_par As Boolean
  Protected _TipoNovaParcelaParcial_par As String


#End Region

#Region "Construtores"

  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' Takes plain DateTime, Byte and Boolean for the four nullable values, so an instance built here
  ''' has all of them set. Each assignment passes through an Overridable property, and the base Info
  ''' constructor runs implicitly first.
  ''' </summary>
  Public Sub New(Tipo_par As String, Descricao_par As String, AtInat_par As Byte, DataCad_par As DateTime, TipoPara_par As String, UsrCad_par As String, CategParc_par As Byte, ForaIRPF_par As Boolean, DesconsiderarNoDescQuitacao_par As Boolean, DesconsiderarNoEnvioPorEmail_par As Boolean, DesconsiderarNoRateioCobranca_par As Boolean, CategMovFin_par As String, Financiamento_par As Boolean, Cap_par As String, TipoSerie_par As Byte, AplicarCurvaObra_par As Boolean, TipoNovaParcelaParcial_par As String)
    Me.Tipo_par = Tipo_par
    Me.Descricao_par = Descricao_par
    Me.AtInat_par = AtInat_par
    Me.DataCad_par = DataCad_par
    Me.TipoPara_par = TipoPara_par
    Me.UsrCad_par = UsrCad_par
    Me.CategParc_par = CategParc_par
    Me.ForaIRPF_par = ForaIRPF_par
    Me.DesconsiderarNoDescQuitacao_par = DesconsiderarNoDescQuitacao_par
    Me.DesconsiderarNoEnvioPorEmail_par = DesconsiderarNoEnvioPorEmail_par
    Me.DesconsiderarNoRateioCobranca_par = DesconsiderarNoRateioCobranca_par
    Me.CategMovFin_par = CategMovFin_par
    Me.Financiamento_par = Financiamento_par
    Me.Cap_par = Cap_par
    Me.TipoSerie_par = TipoSerie_par
    Me.AplicarCurvaObra_par = AplicarCurvaObra_par
    Me.TipoNovaParcelaParcial_par = TipoNovaParcelaParcial_par
  End Sub

#End Region 

#Region "Propriedades"

  Public Overridable Property Tipo_par() As String
    Get
      Return _Tipo_par
    End Get
    Set(Value As String)
       _Tipo_par = value 
    End Set
  End Property

  Public Overridable Property Descricao_par() As String
    Get
      Return _Descricao_par
    End Get
    Set(Value As String)
       _Descricao_par = value 
    End Set
  End Property

  Public Overridable Property AtInat_par() As Byte
    Get
      Return _AtInat_par
    End Get
    Set(Value As Byte)
       _AtInat_par = value 
    End Set
  End Property

  Public Overridable Property DataCad_par() As DateTime
    Get
      ' Throws InvalidOperationException while _DataCad_par is Nothing; it needs a prior
      ' assignment through the setter or the full constructor.
      Return _DataCad_par.Value
    End Get
    Set(Value As DateTime)
       _DataCad_par = value 
    End Set
  End Property

  Public Overridable Property TipoPara_par() As String
    Get
      Return _TipoPara_par
    End Get
    Set(Value As String)
       _TipoPara_par = value 
    End Set
  End Property

  Public Overridable Property UsrCad_par() As String
    Get
      Return _UsrCad_par
    End Get
    Set(Value As String)
       _UsrCad_par = value 
    End Set
  End Property

  Public Overridable Property CategParc_par() As Byte
    Get
      ' Throws when _CategParc_par is Nothing; after CategParc_par = 2 it returns 2.
      Return _CategParc_par.Value
    End Get
    Set(Value As Byte)
       _CategParc_par = value 
    End Set
  End Property

  Public Overridable Property ForaIRPF_par() As Boolean
    Get
      ' The field can hold three states (Nothing, False, True), but the property exposes only two:
      ' reading it while Nothing throws instead of returning False.
      Return _ForaIRPF_par.Value
    End Get
    Set(Value As Boolean)
       _ForaIRPF_par = value 
    End Set
  End Property

  Public Overridable Property DesconsiderarNoDescQuitacao_par() As Boolean
    Get
      Return _DesconsiderarNoDescQuitacao_par
    End Get
    Set(Value As Boolean)
       _DesconsiderarNoDescQuitacao_par = value 
    End Set
  End Property

  Public Overridable Property DesconsiderarNoEnvioPorEmail_par() As Boolean
    Get
      Return _DesconsiderarNoEnvioPorEmail_par
    End Get
    Set(Value As Boolean)
       _DesconsiderarNoEnvioPorEmail_par = value 
    End Set
  End Property

  Public Overridable Property DesconsiderarNoRateioCobranca_par() As Boolean
    Get
      Return _DesconsiderarNoRateioCobranca_par
    End Get
    Set(Value As Boolean)
       _DesconsiderarNoRateioCobranca_par = value 
    End Set
  End Property

  Public Overridable Property CategMovFin_par() As String
    Get
      Return _CategMovFin_par
    End Get
    Set(Value As String)
       _CategMovFin_par = value 
    End Set
  End Property

  Public Overridable Property Financiamento_par() As Boolean
    Get
      Return _Financiamento_par
    End Get
    Set(Value As Boolean)
       _Financiamento_par = value 
    End Set
  End Property

  Public Overridable Property Cap_par() As String
    Get
      Return _Cap_par
    End Get
    Set(Value As String)
       _Cap_par = value 
    End Set
  End Property

  Public Overridable Property TipoSerie_par() As Byte
    Get
      ' Same precondition as CategParc_par: the getter needs TipoSerie_par to have been assigned,
      ' or it throws InvalidOperationException.
      Return _TipoSerie_par.Value
    End Get
    Set(Value As Byte)
       _TipoSerie_par = value 
    End Set
  End Property

  Public Overridable Property AplicarCurvaObra_par() As Boolean
    Get
      Return _AplicarCurvaObra_par
    End Get
    Set(Value As Boolean)
       _AplicarCurvaObra_par = value 
    End Set
  End Property

  Public Overridable Property TipoNovaParcelaParcial_par() As String
    Get
      Return _TipoNovaParcelaParcial_par
    End Get
    Set(Value As String)
       _TipoNovaParcelaParcial_par = value 
    End Set
  End Property


#End Region
  
#Region "ColumnNames"

  Private _columnNames As _Parcelas.ParcelasColumnNames

  ''' <summary>
  ''' Declared Shadows, so a call through an Info-typed reference does not reach this version. The
  ''' cached _columnNames is created on the first call and returned unchanged afterwards.
  ''' </summary>
  Shadows Function ColumnNames() As _Parcelas.ParcelasColumnNames
    If _columnNames Is Nothing Then _columnNames = New _Parcelas.ParcelasColumnNames()
    Return _columnNames
  End Function

#End Region 

End Class
