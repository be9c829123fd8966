' Holds one planned service row in memory: company, project, item, month, service, product and
' contract, plus quantity, start and end dates and attachments. Private fields sit behind
' overridable properties, and the full constructor fills every one of them. Qdade_pls, Dini_pls,
' Dfim_pls and Anexos_pls are Nullable underneath and are unwrapped when read. FormatarChave
' builds a lookup key from five of these properties, and ColumnNames lazily supplies a column-name
' helper that is reused per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanServInfo
  Inherits Info

  ''' <summary>
  ''' The fields are Private, so every write goes through a setter, and no Nullable field here can
  ''' be set back to empty.
  ''' </summary>
  Private _Empresa_pls As Short
  Private _Obra_pls As String
  Private _Item_pls As String
  Private _Mes_pls As Date
  Private _Serv_pls As String
  Private _Prod_pls As Integer
  Private _Contrato_pls As Integer
  ''' <summary>
  ''' Qdade_pls and the three fields after it stay empty only on an object made with the
  ''' parameterless constructor whose properties are still unset. Reading them then raises
  ''' InvalidOperationException.
  ''' </summary>
  Private _Qdade_pls As Nullable(Of Double)
  Private _Dini_pls As Nullable(Of Date)
  Private _Dfim_pls As Nullable(Of Date)
  Private _Anexos_pls As Nullable(Of Byte)

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Assignments go through the properties, so derived setter overrides run here. Every Nullable
  ''' field holds a value afterwards.
  ''' </summary>
  Public Sub New(ByVal Empresa_pls As Short, ByVal Obra_pls As String, ByVal Item_pls As String, ByVal Mes_pls As Date, ByVal Serv_pls As String, ByVal Prod_pls As Integer, ByVal Contrato_pls As Integer, ByVal Qdade_pls As Double, ByVal Dini_pls As Date, ByVal Dfim_pls As Date, ByVal Anexos_pls As Byte)
    Me.Empresa_pls = Empresa_pls
    Me.Obra_pls = Obra_pls
    Me.Item_pls = Item_pls
    Me.Mes_pls = Mes_pls
    Me.Serv_pls = Serv_pls
    Me.Prod_pls = Prod_pls
    Me.Contrato_pls = Contrato_pls
    Me.Qdade_pls = Qdade_pls
    Me.Dini_pls = Dini_pls
    Me.Dfim_pls = Dfim_pls
    Me.Anexos_pls = Anexos_pls
  End Sub

  Public Overridable Property Empresa_pls() As Short
    Get
      Return _Empresa_pls
    End Get
    Set(ByVal value As Short)
      _Empresa_pls = value
    End Set
  End Property

  Public Overridable Property Obra_pls() As String
    Get
      Return _Obra_pls
    End Get
    Set(ByVal value As String)
      _Obra_pls = value
    End Set
  End Property

  Public Overridable Property Item_pls() As String
    Get
      Return _Item_pls
    End Get
    Set(ByVal value As String)
      _Item_pls = value
    End Set
  End Property

  Public Overridable Property Mes_pls() As Date
    Get
      Return _Mes_pls
    End Get
    Set(ByVal value As Date)
      _Mes_pls = value
    End Set
  End Property

  Public Overridable Property Serv_pls() As String
    Get
      Return _Serv_pls
    End Get
    Set(ByVal value As String)
      _Serv_pls = value
    End Set
  End Property

  Public Overridable Property Prod_pls() As Integer
    Get
      Return _Prod_pls
    End Get
    Set(ByVal value As Integer)
      _Prod_pls = value
    End Set
  End Property

  Public Overridable Property Contrato_pls() As Integer
    Get
      Return _Contrato_pls
    End Get
    Set(ByVal value As Integer)
      _Contrato_pls = value
    End Set
  End Property

  Public Overridable Property Qdade_pls() As Double
    Get
      ' Unwraps the quantity. If none was assigned, the read throws instead of returning 0.
      Return _Qdade_pls
    End Get
    Set(ByVal value As Double)
      _Qdade_pls = value
    End Set
  End Property

  Public Overridable Property Dini_pls() As Date
    Get
      Return _Dini_pls
    End Get
    Set(ByVal value As Date)
      _Dini_pls = value
    End Set
  End Property

  Public Overridable Property Dfim_pls() As Date
    Get
      Return _Dfim_pls
    End Get
    Set(ByVal value As Date)
      _Dfim_pls = value
    End Set
  End Property

  Public Overridable Property Anexos_pls() As Byte
    Get
      Return _Anexos_pls
    End Get
    Set(ByVal value As Byte)
      _Anexos_pls = value
    End Set
  End Property


  ''' <summary>
  ''' Holds the per-instance cache for the column-name helper. It is Nothing until ColumnNames runs.
  ''' </summary>
  Private cig As _PlanServ.PlanServColumnNames
  Public Function ColumnNames() As _PlanServ.PlanServColumnNames
    ' Creates the helper once, and later calls hand back the same instance.
    If cig Is Nothing Then cig = New _PlanServ.PlanServColumnNames
    Return cig
  End Function

    ''' <summary>
    ''' Service key as produto, contrato, item, serviço and month run together, in the order the
    ''' callers build it.
    ''' </summary>
    Public Function FormatarChave() As String
        ' No separator is placed between the parts. A Nothing Item_pls or Serv_pls contributes an
        ' empty string, and Mes_pls is formatted with the current culture's general date pattern,
        ' so the key text depends on that culture. For example, Prod_pls 12, Contrato_pls 3,
        ' Item_pls "01" and Serv_pls "A" give "12301A" followed by the formatted month.
        Return String.Format("{0}{1}{2}{3}{4}", Prod_pls, Contrato_pls, Item_pls, Serv_pls, Mes_pls)
    End Function

End Class
