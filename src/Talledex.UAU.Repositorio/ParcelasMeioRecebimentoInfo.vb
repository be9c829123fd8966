' Holds the seven values Num_Pmr through DataCad_Pmr in a plain Info-derived data object exposed
' to COM through an AutoDual class interface. Values arrive either through the seven-argument
' constructor, which assigns through the properties, or one at a time after the parameterless
' constructor. No field is nullable, so each getter returns the type's default until it is set.
' ColumnNames creates its _ParcelasMeioRecebimento.ParcelasMeioRecebimentoColumnNames object once
' per instance.
Option Explicit On

Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcelasMeioRecebimentoInfo 
Inherits Info

#Region "Membros"

  ''' <summary>
  ''' Num_Pmr is Int64 and NumMdr_Pmr is Int32. All fields are Protected, so subclasses can write
  ''' them without going through the setters.
  ''' </summary>
  Protected _Num_Pmr As Int64
  Protected _NumMdr_Pmr As Int32
  Protected _TipoPar_Pmr As String
  Protected _Empresa_Pmr As Int16
  Protected _Obra_Pmr As String
  Protected _UsrCad_Pmr As String
  ''' <summary>
  ''' DataCad_Pmr is a non-nullable DateTime, so after the parameterless constructor it reads as
  ''' DateTime.MinValue rather than throwing.
  ''' </summary>
  Protected _DataCad_Pmr As DateTime


#End Region

#Region "Construtores"

  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' Each argument passes through its Overridable property, so derived setter overrides run during
  ''' construction.
  ''' </summary>
  Public Sub New(Num_Pmr As Int64, NumMdr_Pmr As Int32, TipoPar_Pmr As String, Empresa_Pmr As Int16, Obra_Pmr As String, UsrCad_Pmr As String, DataCad_Pmr As DateTime)
    Me.Num_Pmr = Num_Pmr
    Me.NumMdr_Pmr = NumMdr_Pmr
    Me.TipoPar_Pmr = TipoPar_Pmr
    Me.Empresa_Pmr = Empresa_Pmr
    Me.Obra_Pmr = Obra_Pmr
    Me.UsrCad_Pmr = UsrCad_Pmr
    Me.DataCad_Pmr = DataCad_Pmr
  End Sub

#End Region 

#Region "Propriedades"

  Public Overridable Property Num_Pmr() As Int64
    Get
      Return _Num_Pmr
    End Get
    Set(Value As Int64)
       _Num_Pmr = value 
    End Set
  End Property

  Public Overridable Property NumMdr_Pmr() As Int32
    Get
      Return _NumMdr_Pmr
    End Get
    Set(Value As Int32)
       _NumMdr_Pmr = value 
    End Set
  End Property

  Public Overridable Property TipoPar_Pmr() As String
    Get
      Return _TipoPar_Pmr
    End Get
    Set(Value As String)
       _TipoPar_Pmr = value 
    End Set
  End Property

  Public Overridable Property Empresa_Pmr() As Int16
    Get
      Return _Empresa_Pmr
    End Get
    Set(Value As Int16)
       _Empresa_Pmr = value 
    End Set
  End Property

  Public Overridable Property Obra_Pmr() As String
    Get
      Return _Obra_Pmr
    End Get
    Set(Value As String)
       _Obra_Pmr = value 
    End Set
  End Property

  Public Overridable Property UsrCad_Pmr() As String
    Get
      Return _UsrCad_Pmr
    End Get
    Set(Value As String)
       _UsrCad_Pmr = value 
    End Set
  End Property

  Public Overridable Property DataCad_Pmr() As DateTime
    Get
      Return _DataCad_Pmr
    End Get
    Set(Value As DateTime)
       _DataCad_Pmr = value 
    End Set
  End Property


#End Region
  
#Region "ColumnNames"

  Private _columnNames As _ParcelasMeioRecebimento.ParcelasMeioRecebimentoColumnNames

  ''' <summary>
  ''' Declared Shadows, so it is reached only through a reference typed as this class or a subclass.
  ''' The first call fills _columnNames and later calls return that object.
  ''' </summary>
  Shadows Function ColumnNames() As _ParcelasMeioRecebimento.ParcelasMeioRecebimentoColumnNames
    If _columnNames Is Nothing Then _columnNames = New _ParcelasMeioRecebimento.ParcelasMeioRecebimentoColumnNames()
    Return _columnNames
  End Function

#End Region 

End Class
