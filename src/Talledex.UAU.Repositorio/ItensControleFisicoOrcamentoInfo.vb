''' <summary>
''' Carries the values listed under LOJ.ItensControleFisicoOrcamento as a mutable Info object that
''' COM can see through a generated dual interface. Four fields are nullable: NumIabc_icfo,
''' DataAlteracaoVinculo_icfo, NumJusPadrao_icfo and Anexos_icfo. Their getters throw until a value
''' is assigned, while the other fields fall back to type defaults. Two extra auto-implemented
''' String properties, CodInsProc_Item and UnidProc_Item, are not touched by either constructor and
''' stay Nothing unless a caller sets them. ColumnNames gives each instance one lazily created
''' column-name object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensControleFisicoOrcamentoInfo
   Inherits Talledex.UAU.DAL.Info

   ''' <summary>
   ''' Plain fields such as Num_icfo and NumCfo_icfo read 0 after the empty constructor, with no
   ''' marker that they were never filled.
   ''' </summary>
   Private _Num_icfo as integer
   ''' <summary>
   ''' NumIabc_icfo, and later DataAlteracaoVinculo_icfo, NumJusPadrao_icfo and Anexos_icfo, are the
   ''' fields that can stay unset; each remains Nothing until its setter runs.
   ''' </summary>
   Private _NumIabc_icfo as integer?
   Private _NumCfo_icfo as integer
   Private _CodIns_icfo as string
   ''' <summary>
   ''' Unlike DataAlteracaoVinculo_icfo, this is a plain Date, so an unfilled object reads
   ''' Date.MinValue here instead of throwing.
   ''' </summary>
   Private _DataCadastro_icfo as date
   Private _Quem_icfo as string
   ''' <summary>
   ''' These three quantity fields are plain Doubles, so they read 0 when unset and accept any
   ''' value, negatives and fractions included.
   ''' </summary>
   Private _QuantidadeEmPedido_icfo as double
   Private _QuantidadeComprasRealizadas_icfo as double
   Private _DataAlteracaoVinculo_icfo as date?
   Private _QuemAlterou_icfo as string
   Private _NumJusPadrao_icfo as integer?
   Private _QuantidadeEmContrato_icfo as double
   ''' <summary>
   ''' A plain Byte: it reads 0 when never set, and the setter only takes values from 0 to 255.
   ''' </summary>
   Private _TipoControle_icfo as byte
   ''' <summary>
   ''' Nullable Byte, unlike TipoControle_icfo, so reading Anexos_icfo before it is assigned throws.
   ''' </summary>
   Private _Anexos_icfo as byte?

   Public Sub New()

   End Sub

   ''' <summary>
   ''' Every nullable column arrives as a non-nullable argument, so an object built here always has
   ''' DataAlteracaoVinculo_icfo and NumJusPadrao_icfo set; to leave them unset, use the empty
   ''' constructor and skip their setters.
   ''' </summary>
   Public Sub New(
      Num_icfo as integer,
      NumIabc_icfo as integer,
      NumCfo_icfo as integer,
      CodIns_icfo as string,
      DataCadastro_icfo as date,
      Quem_icfo as string,
      QuantidadeEmPedido_icfo as double,
      QuantidadeComprasRealizadas_icfo as double,
      DataAlteracaoVinculo_icfo as date,
      QuemAlterou_icfo as string,
      NumJusPadrao_icfo as integer,
      QuantidadeEmContrato_icfo as double,
      TipoControle_icfo as byte,
      Anexos_icfo as byte
      )

      Me.Num_icfo = Num_icfo
      Me.NumIabc_icfo = NumIabc_icfo
      Me.NumCfo_icfo = NumCfo_icfo
      Me.CodIns_icfo = CodIns_icfo
      Me.DataCadastro_icfo = DataCadastro_icfo
      Me.Quem_icfo = Quem_icfo
      Me.QuantidadeEmPedido_icfo = QuantidadeEmPedido_icfo
      Me.QuantidadeComprasRealizadas_icfo = QuantidadeComprasRealizadas_icfo
      ' Goes through the DataAlteracaoVinculo_icfo setter, which wraps the Date so the nullable
      ' field has HasValue True from here on.
      Me.DataAlteracaoVinculo_icfo = DataAlteracaoVinculo_icfo
      Me.QuemAlterou_icfo = QuemAlterou_icfo
      Me.NumJusPadrao_icfo = NumJusPadrao_icfo
      Me.QuantidadeEmContrato_icfo = QuantidadeEmContrato_icfo
      Me.TipoControle_icfo = TipoControle_icfo
      Me.Anexos_icfo = Anexos_icfo

   End Sub

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.Num_icfo
   '''</summary>
   Public Overridable Property Num_icfo() As integer
      Get
         Return _Num_icfo
      End Get
      Set(ByVal value As integer)
         _Num_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.NumIabc_icfo
   '''</summary>
   Public Overridable Property NumIabc_icfo() As integer
      Get
         ' Throws InvalidOperationException while _NumIabc_icfo is Nothing; after any assignment
         ' it returns the stored integer.
         Return _NumIabc_icfo.Value
      End Get
      Set(ByVal value As integer)
         _NumIabc_icfo = New System.Nullable(Of integer)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.NumCfo_icfo
   '''</summary>
   Public Overridable Property NumCfo_icfo() As integer
      Get
         Return _NumCfo_icfo
      End Get
      Set(ByVal value As integer)
         _NumCfo_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.CodIns_icfo
   '''</summary>
   Public Overridable Property CodIns_icfo() As string
      Get
         Return _CodIns_icfo
      End Get
      Set(ByVal value As string)
         _CodIns_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.DataCadastro_icfo
   '''</summary>
   Public Overridable Property DataCadastro_icfo() As date
      Get
         Return _DataCadastro_icfo
      End Get
      Set(ByVal value As date)
         _DataCadastro_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.Quem_icfo
   '''</summary>
   Public Overridable Property Quem_icfo() As string
      Get
         Return _Quem_icfo
      End Get
      Set(ByVal value As string)
         _Quem_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.QuantidadeEmPedido_icfo
   '''</summary>
   Public Overridable Property QuantidadeEmPedido_icfo() As double
      Get
         Return _QuantidadeEmPedido_icfo
      End Get
      Set(ByVal value As double)
         _QuantidadeEmPedido_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.QuantidadeComprasRealizadas_icfo
   '''</summary>
   Public Overridable Property QuantidadeComprasRealizadas_icfo() As double
      Get
         Return _QuantidadeComprasRealizadas_icfo
      End Get
      Set(ByVal value As double)
         _QuantidadeComprasRealizadas_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.DataAlteracaoVinculo_icfo
   '''</summary>
   Public Overridable Property DataAlteracaoVinculo_icfo() As date
      Get
         ' For an object built with the empty constructor and never given this date, .Value throws
         ' rather than returning Date.MinValue.
         Return _DataAlteracaoVinculo_icfo.Value
      End Get
      Set(ByVal value As date)
         _DataAlteracaoVinculo_icfo = New System.Nullable(Of date)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.QuemAlterou_icfo
   '''</summary>
   Public Overridable Property QuemAlterou_icfo() As string
      Get
         Return _QuemAlterou_icfo
      End Get
      Set(ByVal value As string)
         _QuemAlterou_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.NumJusPadrao_icfo
   '''</summary>
   Public Overridable Property NumJusPadrao_icfo() As integer
      Get
         ' Same rule as NumIabc_icfo: this read is valid only after NumJusPadrao_icfo has been
         ' assigned once.
         Return _NumJusPadrao_icfo.Value
      End Get
      Set(ByVal value As integer)
         _NumJusPadrao_icfo = New System.Nullable(Of integer)(value)
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.QuantidadeEmContrato_icfo
   '''</summary>
   Public Overridable Property QuantidadeEmContrato_icfo() As double
      Get
         Return _QuantidadeEmContrato_icfo
      End Get
      Set(ByVal value As double)
         _QuantidadeEmContrato_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.TipoControle_icfo
   '''</summary>
   Public Overridable Property TipoControle_icfo() As byte
      Get
         Return _TipoControle_icfo
      End Get
      Set(ByVal value As byte)
         _TipoControle_icfo = value
      End Set
   End Property

   '''<summary>
   ''' LOJ.ItensControleFisicoOrcamento.Anexos_icfo
   '''</summary>
   Public Overridable Property Anexos_icfo() As byte
      Get
         ' Throws while _Anexos_icfo is Nothing; once the setter has run, it returns the stored
         ' byte.
         Return _Anexos_icfo.Value
      End Get
      Set(ByVal value As byte)
         _Anexos_icfo = New System.Nullable(Of byte)(value)
      End Set
   End Property

   ''' <summary>
   ''' The Static local is kept per ItensControleFisicoOrcamentoInfo instance, so the first call
   ''' creates the column-name object and every later call on the same object returns it.
   ''' </summary>
   Public Function ColumnNames() As _ItensControleFisicoOrcamento.ItensControleFisicoOrcamentoColumnNames
      Static _columnNames As _ItensControleFisicoOrcamento.ItensControleFisicoOrcamentoColumnNames
      If _columnNames Is Nothing Then
          _columnNames = new _ItensControleFisicoOrcamento.ItensControleFisicoOrcamentoColumnNames()
      End If
      Return _columnNames
   End Function

   ''' <summary>
   ''' Itens_Proc.CodInsProc_Item, filled when a query joins the process items.
   ''' </summary>
   Public Overridable Property CodInsProc_Item() As String

   ''' <summary>
   ''' Itens_Proc.UnidProc_Item, filled when a query joins the process items.
   ''' </summary>
   Public Overridable Property UnidProc_Item() As String

End Class
