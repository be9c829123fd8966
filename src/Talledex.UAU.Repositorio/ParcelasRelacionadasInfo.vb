' Holds the thirteen values ID_prp through Observacao_prp in a plain Info-derived data object
' exposed to COM through an AutoDual class interface. An instance is filled either by the
' thirteen-argument constructor, which stores each value through its Overridable property, or
' field by field after the parameterless constructor. None of the fields is nullable, so every
' getter returns a value even when nothing was set: 0 for numbers and Nothing for strings.
' ColumnNames lazily creates one _ParcelasRelacionadas.ParcelasRelacionadasColumnNames per
' instance and reuses it.
Option Explicit On

Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcelasRelacionadasInfo 
Inherits Info

#Region "Membros"

  ''' <summary>
  ''' ID_prp, IDrap_prp and SeuNumero_prp are the three Int64 fields. Every field is Protected, so a
  ''' subclass can assign them directly and bypass the setters.
  ''' </summary>
  Protected _ID_prp As Int64
  Protected _IDrap_prp As Int64
  ''' <summary>
  ''' Banco_prp and Empresa_prp are Int16, so they hold only -32768 through 32767.
  ''' </summary>
  Protected _Banco_prp As Int16
  Protected _SeuNumero_prp As Int64
  Protected _Empresa_prp As Int16
  Protected _Obra_prp As String
  Protected _NumVendProp_prp As Int32
  Protected _NumParc_prp As Int32
  Protected _NumParcGer_prp As Int32
  Protected _TipoParc_prp As String
  ''' <summary>
  ''' Because TipoContrato_prp is a Byte, it can only hold 0 through 255.
  ''' </summary>
  Protected _TipoContrato_prp As Byte
  Protected _TipoOperacao_prp As String
  ''' <summary>
  ''' Obra_prp, TipoParc_prp, TipoOperacao_prp and Observacao_prp stay Nothing, not empty strings,
  ''' until they are assigned.
  ''' </summary>
  Protected _Observacao_prp As String


#End Region

#Region "Construtores"

  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' Assigns the arguments in declaration order through the Overridable properties, so a derived
  ''' class's setter overrides run here too; the base Info parameterless constructor runs implicitly
  ''' before the first assignment.
  ''' </summary>
  Public Sub New(ID_prp As Int64, IDrap_prp As Int64, Banco_prp As Int16, SeuNumero_prp As Int64, Empresa_prp As Int16, Obra_prp As String, NumVendProp_prp As Int32, NumParc_prp As Int32, NumParcGer_prp As Int32, TipoParc_prp As String, TipoContrato_prp As Byte, TipoOperacao_prp As String, Observacao_prp As String)
    Me.ID_prp = ID_prp
    Me.IDrap_prp = IDrap_prp
    Me.Banco_prp = Banco_prp
    Me.SeuNumero_prp = SeuNumero_prp
    Me.Empresa_prp = Empresa_prp
    Me.Obra_prp = Obra_prp
    Me.NumVendProp_prp = NumVendProp_prp
    Me.NumParc_prp = NumParc_prp
    Me.NumParcGer_prp = NumParcGer_prp
    Me.TipoParc_prp = TipoParc_prp
    Me.TipoContrato_prp = TipoContrato_prp
    Me.TipoOperacao_prp = TipoOperacao_prp
    Me.Observacao_prp = Observacao_prp
  End Sub

#End Region 

#Region "Propriedades"

  Public Overridable Property ID_prp() As Int64
    Get
      Return _ID_prp
    End Get
    Set(Value As Int64)
       _ID_prp = value 
    End Set
  End Property

  Public Overridable Property IDrap_prp() As Int64
    Get
      Return _IDrap_prp
    End Get
    Set(Value As Int64)
       _IDrap_prp = value 
    End Set
  End Property

  Public Overridable Property Banco_prp() As Int16
    Get
      Return _Banco_prp
    End Get
    Set(Value As Int16)
       _Banco_prp = value 
    End Set
  End Property

  Public Overridable Property SeuNumero_prp() As Int64
    Get
      Return _SeuNumero_prp
    End Get
    Set(Value As Int64)
       _SeuNumero_prp = value 
    End Set
  End Property

  Public Overridable Property Empresa_prp() As Int16
    Get
      Return _Empresa_prp
    End Get
    Set(Value As Int16)
       _Empresa_prp = value 
    End Set
  End Property

  Public Overridable Property Obra_prp() As String
    Get
      Return _Obra_prp
    End Get
    Set(Value As String)
       _Obra_prp = value 
    End Set
  End Property

  Public Overridable Property NumVendProp_prp() As Int32
    Get
      Return _NumVendProp_prp
    End Get
    Set(Value As Int32)
       _NumVendProp_prp = value 
    End Set
  End Property

  Public Overridable Property NumParc_prp() As Int32
    Get
      Return _NumParc_prp
    End Get
    Set(Value As Int32)
       _NumParc_prp = value 
    End Set
  End Property

  Public Overridable Property NumParcGer_prp() As Int32
    Get
      Return _NumParcGer_prp
    End Get
    Set(Value As Int32)
       _NumParcGer_prp = value 
    End Set
  End Property

  Public Overridable Property TipoParc_prp() As String
    Get
      Return _TipoParc_prp
    End Get
    Set(Value As String)
       _TipoParc_prp = value 
    End Set
  End Property

  Public Overridable Property TipoContrato_prp() As Byte
    Get
      Return _TipoContrato_prp
    End Get
    Set(Value As Byte)
       _TipoContrato_prp = value 
    End Set
  End Property

  Public Overridable Property TipoOperacao_prp() As String
    Get
      Return _TipoOperacao_prp
    End Get
    Set(Value As String)
       _TipoOperacao_prp = value 
    End Set
  End Property

  Public Overridable Property Observacao_prp() As String
    Get
      Return _Observacao_prp
    End Get
    Set(Value As String)
       _Observacao_prp = value 
    End Set
  End Property


#End Region
  
#Region "ColumnNames"

  Private _columnNames As _ParcelasRelacionadas.ParcelasRelacionadasColumnNames

  ''' <summary>
  ''' Declared Shadows, not Overrides, so an Info-typed reference does not reach it. The object is
  ''' built on the first call and the same instance is returned on each later call.
  ''' </summary>
  Shadows Function ColumnNames() As _ParcelasRelacionadas.ParcelasRelacionadasColumnNames
    If _columnNames Is Nothing Then _columnNames = New _ParcelasRelacionadas.ParcelasRelacionadasColumnNames()
    Return _columnNames
  End Function

#End Region 

End Class
