' Holds the nine values Empresa_parc through NumEnt_parc in a plain data object derived from Info
' and exposed to COM through a dual class interface (ClassInterfaceType.AutoDual). An instance is
' filled either by the nine-argument constructor or property by property after the parameterless
' one. Dtvenc_parc and ValorVenc_parc sit in nullable fields, so whether they can be read depends
' on which of those paths was taken. ColumnNames builds one _ParcCotConf.ParcCotConfColumnNames
' per instance on first use.
Option Explicit On

Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcCotConfInfo 
Inherits Info

#Region "Membros"

  Private _Empresa_parc As Int16
  Private _ObraCot_parc As String
  Private _NumCot_parc As Int32
  Private _NumSimu_parc As Int16
  Private _CodForn_parc As Int32
  Private _Parcela_parc As Int16
  ''' <summary>
  ''' Stays Nothing until Dtvenc_parc is assigned; the parameterless constructor never assigns it,
  ''' so a fresh instance has no value here, and the same holds for the field below.
  ''' </summary>
  Private _Dtvenc_parc As Nullable(Of DateTime)
  Private _ValorVenc_parc As Nullable(Of Double)
  Private _NumEnt_parc As Int32


#End Region

#Region "Construtores"

  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' Each line assigns through the Overridable property rather than the field, so a subclass's
  ''' setter override runs during construction; the base Info parameterless constructor runs
  ''' implicitly first. Because DateTime and Double are passed as plain values, both nullable fields
  ''' always end up holding a value on this path.
  ''' </summary>
  Public Sub New(Empresa_parc As Int16, ObraCot_parc As String, NumCot_parc As Int32, NumSimu_parc As Int16, CodForn_parc As Int32, Parcela_parc As Int16, Dtvenc_parc As DateTime, ValorVenc_parc As Double, NumEnt_parc As Int32)
    Me.Empresa_parc = Empresa_parc
    Me.ObraCot_parc = ObraCot_parc
    Me.NumCot_parc = NumCot_parc
    Me.NumSimu_parc = NumSimu_parc
    Me.CodForn_parc = CodForn_parc
    Me.Parcela_parc = Parcela_parc
    Me.Dtvenc_parc = Dtvenc_parc
    Me.ValorVenc_parc = ValorVenc_parc
    Me.NumEnt_parc = NumEnt_parc
  End Sub

#End Region 

#Region "Propriedades"

  Public Overridable Property Empresa_parc() As Int16
    Get
      Return _Empresa_parc
    End Get
    Set(Value As Int16)
       _Empresa_parc = value 
    End Set
  End Property

  Public Overridable Property ObraCot_parc() As String
    Get
      Return _ObraCot_parc
    End Get
    Set(Value As String)
       _ObraCot_parc = value 
    End Set
  End Property

  Public Overridable Property NumCot_parc() As Int32
    Get
      Return _NumCot_parc
    End Get
    Set(Value As Int32)
       _NumCot_parc = value 
    End Set
  End Property

  Public Overridable Property NumSimu_parc() As Int16
    Get
      Return _NumSimu_parc
    End Get
    Set(Value As Int16)
       _NumSimu_parc = value 
    End Set
  End Property

  Public Overridable Property CodForn_parc() As Int32
    Get
      Return _CodForn_parc
    End Get
    Set(Value As Int32)
       _CodForn_parc = value 
    End Set
  End Property

  Public Overridable Property Parcela_parc() As Int16
    Get
      Return _Parcela_parc
    End Get
    Set(Value As Int16)
       _Parcela_parc = value 
    End Set
  End Property

  Public Overridable Property Dtvenc_parc() As DateTime
    Get
      ' Reading .Value throws InvalidOperationException while _Dtvenc_parc is Nothing, for example
      ' right after New() with no assignment; once the setter has run, the stored value comes back
      ' unchanged.
      Return _Dtvenc_parc.Value
    End Get
    Set(Value As DateTime)
       _Dtvenc_parc = value 
    End Set
  End Property

  Public Overridable Property ValorVenc_parc() As Double
    Get
      ' Same precondition as Dtvenc_parc: after ValorVenc_parc = 150.5 this returns 150.5, but
      ' with no assignment at all it throws instead of returning 0.
      Return _ValorVenc_parc.Value
    End Get
    Set(Value As Double)
       _ValorVenc_parc = value 
    End Set
  End Property

  Public Overridable Property NumEnt_parc() As Int32
    Get
      Return _NumEnt_parc
    End Get
    Set(Value As Int32)
       _NumEnt_parc = value 
    End Set
  End Property


#End Region
  
#Region "ColumnNames"

  Private _columnNames As _ParcCotConf.ParcCotConfColumnNames

  ''' <summary>
  ''' Declared Shadows, not Overrides, so a call made through a reference typed as Info does not
  ''' reach this version. The first call creates the object and caches it in _columnNames, and every
  ''' later call on the same instance returns that same object.
  ''' </summary>
  Shadows Function ColumnNames() As _ParcCotConf.ParcCotConfColumnNames
    If _columnNames Is Nothing Then _columnNames = New _ParcCotConf.ParcCotConfColumnNames()
    Return _columnNames
  End Function

#End Region 

End Class
