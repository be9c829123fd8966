' Holds the eight values Id_pcc through Cliente_pcc in a plain Info-derived data object exposed to
' COM through an AutoDual class interface. Values arrive either through the eight-argument
' constructor, which assigns them through the properties, or individually after the parameterless
' constructor. ColumnNames creates its _ParcelaClientesCobranca.ParcelaClientesCobrancaColumnNames
' object once per instance and returns it on every later call.
Option Explicit On

Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcelaClientesCobrancaInfo 
Inherits Info

#Region "Membros"

  ''' <summary>
  ''' Unlike the Int32 and Int16 fields below, this one is Int64, and it starts at 0 after the
  ''' parameterless constructor. All fields are Protected, so a subclass can write them without
  ''' going through the setters.
  ''' </summary>
  Protected _Id_pcc As Int64
  Protected _Empresa_pcc As Int16
  Protected _Obra_pcc As String
  Protected _NumVend_pcc As Int32
  Protected _NumParc_pcc As Int32
  Protected _NumParcGer_pcc As Int32
  ''' <summary>
  ''' Obra_pcc and TipoParc_pcc remain Nothing until they are assigned.
  ''' </summary>
  Protected _TipoParc_pcc As String
  Protected _Cliente_pcc As Int32


#End Region

#Region "Construtores"

  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' Assigns through the Overridable properties, so any derived setter overrides run during
  ''' construction.
  ''' </summary>
  Public Sub New(Id_pcc As Int64, Empresa_pcc As Int16, Obra_pcc As String, NumVend_pcc As Int32, NumParc_pcc As Int32, NumParcGer_pcc As Int32, TipoParc_pcc As String, Cliente_pcc As Int32)
    Me.Id_pcc = Id_pcc
    Me.Empresa_pcc = Empresa_pcc
    Me.Obra_pcc = Obra_pcc
    Me.NumVend_pcc = NumVend_pcc
    Me.NumParc_pcc = NumParc_pcc
    Me.NumParcGer_pcc = NumParcGer_pcc
    Me.TipoParc_pcc = TipoParc_pcc
    Me.Cliente_pcc = Cliente_pcc
  End Sub

#End Region 

#Region "Propriedades"

  Public Overridable Property Id_pcc() As Int64
    Get
      Return _Id_pcc
    End Get
    Set(Value As Int64)
       _Id_pcc = value 
    End Set
  End Property

  Public Overridable Property Empresa_pcc() As Int16
    Get
      Return _Empresa_pcc
    End Get
    Set(Value As Int16)
       _Empresa_pcc = value 
    End Set
  End Property

  Public Overridable Property Obra_pcc() As String
    Get
      Return _Obra_pcc
    End Get
    Set(Value As String)
       _Obra_pcc = value 
    End Set
  End Property

  Public Overridable Property NumVend_pcc() As Int32
    Get
      Return _NumVend_pcc
    End Get
    Set(Value As Int32)
       _NumVend_pcc = value 
    End Set
  End Property

  Public Overridable Property NumParc_pcc() As Int32
    Get
      Return _NumParc_pcc
    End Get
    Set(Value As Int32)
       _NumParc_pcc = value 
    End Set
  End Property

  Public Overridable Property NumParcGer_pcc() As Int32
    Get
      Return _NumParcGer_pcc
    End Get
    Set(Value As Int32)
       _NumParcGer_pcc = value 
    End Set
  End Property

  Public Overridable Property TipoParc_pcc() As String
    Get
      Return _TipoParc_pcc
    End Get
    Set(Value As String)
       _TipoParc_pcc = value 
    End Set
  End Property

  Public Overridable Property Cliente_pcc() As Int32
    Get
      Return _Cliente_pcc
    End Get
    Set(Value As Int32)
       _Cliente_pcc = value 
    End Set
  End Property


#End Region
  
#Region "ColumnNames"

  Private _columnNames As _ParcelaClientesCobranca.ParcelaClientesCobrancaColumnNames

  ''' <summary>
  ''' Declared Shadows rather than Overrides, so a call through an Info-typed reference does not
  ''' return this cached object.
  ''' </summary>
  Shadows Function ColumnNames() As _ParcelaClientesCobranca.ParcelaClientesCobrancaColumnNames
    If _columnNames Is Nothing Then _columnNames = New _ParcelaClientesCobranca.ParcelaClientesCobrancaColumnNames()
    Return _columnNames
  End Function

#End Region 

End Class
