' Holds one row of data per product, month and sale installment in memory. Each column is backed
' by a private field and exposed through an overridable property, and the full constructor sets
' all thirteen in order. Data_Pr, Valor_Pr and ValorReaj_Pr are Nullable underneath but
' plain-typed outside. ColumnNames returns a column-name helper that is created once per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public properties to COM through a generated dual interface that follows
''' their order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanRecProdInfo
  Inherits Info

  ''' <summary>
  ''' The fields are Private, so even a derived class must go through the setters. Once a Nullable
  ''' field here receives a value, nothing can make it empty again.
  ''' </summary>
  Private _Empresa_pr As Short
  Private _Obra_pr As String
  Private _Mes_pr As Date
  Private _Prod_pr As Integer
  Private _Contrato_pr As Integer
  Private _Venda_pr As Integer
  Private _DtVen_Pr As Date
  Private _Plano_pr As String
  Private _TipoParc_Pr As String
  Private _Parcela_pr As Short
  ''' <summary>
  ''' These three Nullable fields are empty only on an object made with the parameterless
  ''' constructor that has not yet had them set. Reading them in that state raises
  ''' InvalidOperationException.
  ''' </summary>
  Private _Data_Pr As Nullable(Of Date)
  Private _Valor_Pr As Nullable(Of Double)
  Private _ValorReaj_Pr As Nullable(Of Double)

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Writes through the overridable properties, so derived setter overrides run during
  ''' construction. All three Nullable fields end up holding values.
  ''' </summary>
  Public Sub New(ByVal Empresa_pr As Short, ByVal Obra_pr As String, ByVal Mes_pr As Date, ByVal Prod_pr As Integer, ByVal Contrato_pr As Integer, ByVal Venda_pr As Integer, ByVal DtVen_Pr As Date, ByVal Plano_pr As String, ByVal TipoParc_Pr As String, ByVal Parcela_pr As Short, ByVal Data_Pr As Date, ByVal Valor_Pr As Double, ByVal ValorReaj_Pr As Double)
    Me.Empresa_pr = Empresa_pr
    Me.Obra_pr = Obra_pr
    Me.Mes_pr = Mes_pr
    Me.Prod_pr = Prod_pr
    Me.Contrato_pr = Contrato_pr
    Me.Venda_pr = Venda_pr
    Me.DtVen_Pr = DtVen_Pr
    Me.Plano_pr = Plano_pr
    Me.TipoParc_Pr = TipoParc_Pr
    Me.Parcela_pr = Parcela_pr
    Me.Data_Pr = Data_Pr
    Me.Valor_Pr = Valor_Pr
    Me.ValorReaj_Pr = ValorReaj_Pr
  End Sub

  Public Overridable Property Empresa_pr() As Short
    Get
      Return _Empresa_pr
    End Get
    Set(ByVal value As Short)
      _Empresa_pr = value
    End Set
  End Property

  Public Overridable Property Obra_pr() As String
    Get
      Return _Obra_pr
    End Get
    Set(ByVal value As String)
      _Obra_pr = value
    End Set
  End Property

  Public Overridable Property Mes_pr() As Date
    Get
      Return _Mes_pr
    End Get
    Set(ByVal value As Date)
      _Mes_pr = value
    End Set
  End Property

  Public Overridable Property Prod_pr() As Integer
    Get
      Return _Prod_pr
    End Get
    Set(ByVal value As Integer)
      _Prod_pr = value
    End Set
  End Property

  Public Overridable Property Contrato_pr() As Integer
    Get
      Return _Contrato_pr
    End Get
    Set(ByVal value As Integer)
      _Contrato_pr = value
    End Set
  End Property

  Public Overridable Property Venda_pr() As Integer
    Get
      Return _Venda_pr
    End Get
    Set(ByVal value As Integer)
      _Venda_pr = value
    End Set
  End Property

  Public Overridable Property DtVen_Pr() As Date
    Get
      Return _DtVen_Pr
    End Get
    Set(ByVal value As Date)
      _DtVen_Pr = value
    End Set
  End Property

  Public Overridable Property Plano_pr() As String
    Get
      Return _Plano_pr
    End Get
    Set(ByVal value As String)
      _Plano_pr = value
    End Set
  End Property

  Public Overridable Property TipoParc_Pr() As String
    Get
      Return _TipoParc_Pr
    End Get
    Set(ByVal value As String)
      _TipoParc_Pr = value
    End Set
  End Property

  Public Overridable Property Parcela_pr() As Short
    Get
      Return _Parcela_pr
    End Get
    Set(ByVal value As Short)
      _Parcela_pr = value
    End Set
  End Property

  Public Overridable Property Data_Pr() As Date
    Get
      ' Unwraps Data_Pr. With no value assigned, this throws rather than returning Date.MinValue.
      Return _Data_Pr
    End Get
    Set(ByVal value As Date)
      _Data_Pr = value
    End Set
  End Property

  Public Overridable Property Valor_Pr() As Double
    Get
      Return _Valor_Pr
    End Get
    Set(ByVal value As Double)
      _Valor_Pr = value
    End Set
  End Property

  Public Overridable Property ValorReaj_Pr() As Double
    Get
      Return _ValorReaj_Pr
    End Get
    Set(ByVal value As Double)
      _ValorReaj_Pr = value
    End Set
  End Property


  ''' <summary>
  ''' Holds the cached column-name helper for this instance. It is Nothing until first requested.
  ''' </summary>
  Private cif As _PlanRecProd.PlanRecProdColumnNames
  Public Function ColumnNames() As _PlanRecProd.PlanRecProdColumnNames
    ' Creates the helper on the first call and returns that same object on every later call.
    If cif Is Nothing Then cif = New _PlanRecProd.PlanRecProdColumnNames
    Return cif
  End Function

End Class
