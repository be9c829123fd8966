' Holds the eight values Empresa_parc through NumEnt_parc in an Info-derived data object exposed
' to COM through an AutoDual class interface. It is filled either by the eight-argument
' constructor or property by property after the parameterless one. Dtvenc_parc and Valorvenc_parc
' sit in nullable fields whose getters need a prior assignment. ColumnNames lazily creates one
' _Parcela_cot.Parcela_cotColumnNames and reuses it.
Option Explicit On

Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Parcela_cotInfo 
Inherits Info

#Region "Membros"

  Private _Empresa_parc As Int16
  Private _NumCot_parc As Int32
  ''' <summary>
  ''' Because this field is a Byte, CondPag_parc can only hold 0 through 255.
  ''' </summary>
  Private _CondPag_parc As Byte
  Private _CodForn_parc As Int32
  Private _Parcela_parc As Int16
  ''' <summary>
  ''' Both nullable fields are Nothing after the parameterless constructor and gain a value only
  ''' through their setters or through the full constructor.
  ''' </summary>
  Private _Dtvenc_parc As Nullable(Of DateTime)
  Private _Valorvenc_parc As Nullable(Of Double)
  Private _NumEnt_parc As Int32


#End Region

#Region "Construtores"

  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' Each argument goes through its Overridable property setter, so both nullable fields are always
  ''' set on this path.
  ''' </summary>
  Public Sub New(Empresa_parc As Int16, NumCot_parc As Int32, CondPag_parc As Byte, CodForn_parc As Int32, Parcela_parc As Int16, Dtvenc_parc As DateTime, Valorvenc_parc As Double, NumEnt_parc As Int32)
    Me.Empresa_parc = Empresa_parc
    Me.NumCot_parc = NumCot_parc
    Me.CondPag_parc = CondPag_parc
    Me.CodForn_parc = CodForn_parc
    Me.Parcela_parc = Parcela_parc
    Me.Dtvenc_parc = Dtvenc_parc
    Me.Valorvenc_parc = Valorvenc_parc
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

  Public Overridable Property NumCot_parc() As Int32
    Get
      Return _NumCot_parc
    End Get
    Set(Value As Int32)
       _NumCot_parc = value 
    End Set
  End Property

  Public Overridable Property CondPag_parc() As Byte
    Get
      Return _CondPag_parc
    End Get
    Set(Value As Byte)
       _CondPag_parc = value 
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
      ' Throws InvalidOperationException if read before any assignment, because .Value requires
      ' HasValue to be True.
      Return _Dtvenc_parc.Value
    End Get
    Set(Value As DateTime)
       _Dtvenc_parc = value 
    End Set
  End Property

  Public Overridable Property Valorvenc_parc() As Double
    Get
      ' Same precondition as Dtvenc_parc: after Valorvenc_parc = 0 the getter returns 0, yet with
      ' no assignment at all it throws.
      Return _Valorvenc_parc.Value
    End Get
    Set(Value As Double)
       _Valorvenc_parc = value 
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

  Private _columnNames As _Parcela_cot.Parcela_cotColumnNames

  ''' <summary>
  ''' Declared Shadows, so only references typed as Parcela_cotInfo reach it. The first call fills
  ''' _columnNames and later calls return that same object.
  ''' </summary>
  Shadows Function ColumnNames() As _Parcela_cot.Parcela_cotColumnNames
    If _columnNames Is Nothing Then _columnNames = New _Parcela_cot.Parcela_cotColumnNames()
    Return _columnNames
  End Function

#End Region 

End Class
