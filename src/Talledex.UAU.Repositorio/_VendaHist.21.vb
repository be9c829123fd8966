' Builds and caches join conditions, one per VendaHist column, inside the JoinConditions
' collection of the enclosing clause. Every property follows the same lazy path. It looks the
' column name up in JoinConditions and returns the stored condition if one is found. Otherwise it
' constructs a JoinCondition with equality defaults and the VendaHist table, passes it to
' AddJoinCondition and hands it back. The only state the properties share is that collection,
' reached through _clause, so the first read of each property fixes when its condition joins the
' clause. No property has a setter, so callers change a condition only through the object a read
' returns.
Imports Talledex.UAU.DAL
  
Partial Public MustInherit Class _VendaHist
  Inherits SqlClientEntity

#Region "Where Clause"
  Partial Public Class JoinClause

    Partial Public Class TearOffJoinParameter

#Region "TearOffJoinParameter"

      ''' <summary>
      ''' Returns the join condition for CorrecaoAtr_vhist, creating it on first read. Reading the
      ''' property is not free of side effects: the first read, even one made only to inspect it,
      ''' hands a new condition to the clause.
      ''' </summary>
      Public ReadOnly Property CorrecaoAtr_vhist() As JoinCondition
        Get
          ' Any later read returns the object already stored under this name rather than a new
          ' one. Settings made through an earlier read are therefore kept, and the condition is
          ' not created a second time. The string here, the first constructor argument and the
          ' Parameters member all name the same column, so a rename must change all three
          ' together.
          If Me._clause.JoinConditions.ContainsKey("CorrecaoAtr_vhist") Then Return Me._clause.JoinConditions("CorrecaoAtr_vhist")
          ' Every new condition starts with the same arguments: an equality operand, an empty
          ' string, False and Nothing, all bound to the VendaHist table. Only the name and the
          ' parameter differ from column to column, so changing a default means editing every
          ' property in this class.
          Dim where As JoinCondition = New JoinCondition("CorrecaoAtr_vhist", Parameters.CorrecaoAtr_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          ' This call is made only on the first read of each property. The order in which
          ' properties are first read is therefore the order in which their conditions reach
          ' AddJoinCondition.
          Me._clause.AddJoinCondition(where)
          ' On the first read the getter returns the local instance it has just registered, rather
          ' than reading it back from JoinConditions; later reads take the early-return branch and
          ' return the stored entry instead.
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Same pattern as CorrecaoAtr_vhist. The lookup literal, the constructor name and
      ''' Parameters.AniversarioContr_vhist must stay in step.
      ''' </summary>
      Public ReadOnly Property AniversarioContr_vhist() As JoinCondition
        Get
          ' Precondition: _clause must already refer to an object when any of these properties is
          ' read. If it is Nothing, the member access here throws NullReferenceException before
          ' any condition is built or added.
          If Me._clause.JoinConditions.ContainsKey("AniversarioContr_vhist") Then Return Me._clause.JoinConditions("AniversarioContr_vhist")
          ' Parameters.AniversarioContr_vhist is read only on this path. Once the condition
          ' exists, later reads return the stored object and never look at Parameters again, so a
          ' change to that member after the first read does not reach the clause through this
          ' property.
          Dim where As JoinCondition = New JoinCondition("AniversarioContr_vhist", Parameters.AniversarioContr_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          ' If AddJoinCondition throws, the exception leaves the getter and the caller receives no
          ' condition; the local where is then simply dropped.
          Me._clause.AddJoinCondition(where)
          ' where is returned only after AddJoinCondition has returned normally, so a caller never
          ' holds a condition from this getter that the add step did not see.
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Worked example for a fresh clause: reading PlanoIndexador_vhist, then
      ''' CarenciaAtrasoCorrecao_vhist, then PlanoIndexador_vhist again calls AddJoinCondition
      ''' twice, first for PlanoIndexador_vhist and then for CarenciaAtrasoCorrecao_vhist. The third
      ''' read takes the early return and adds nothing.
      ''' </summary>
      Public ReadOnly Property PlanoIndexador_vhist() As JoinCondition
        Get
          ' ContainsKey and the indexer each perform their own lookup, so the key literal appears
          ' twice on this line. Both copies have to change together with the constructor's first
          ' argument.
          If Me._clause.JoinConditions.ContainsKey("PlanoIndexador_vhist") Then Return Me._clause.JoinConditions("PlanoIndexador_vhist")
          Dim where As JoinCondition = New JoinCondition("PlanoIndexador_vhist", Parameters.PlanoIndexador_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CarenciaAtrasoCorrecao_vhist() As JoinCondition
        Get
          ' Reading this property touches only the CarenciaAtrasoCorrecao_vhist key. No getter
          ' here creates or changes another column's condition, so reads of different properties
          ' do not interfere with one another.
          If Me._clause.JoinConditions.ContainsKey("CarenciaAtrasoCorrecao_vhist") Then Return Me._clause.JoinConditions("CarenciaAtrasoCorrecao_vhist")
          Dim where As JoinCondition = New JoinCondition("CarenciaAtrasoCorrecao_vhist", Parameters.CarenciaAtrasoCorrecao_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Evaluating AntecipaCorrecao_vhist in a debugger watch or tooltip runs this getter as well,
      ''' so a condition can be added to the clause merely by inspecting it while paused.
      ''' </summary>
      Public ReadOnly Property AntecipaCorrecao_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("AntecipaCorrecao_vhist") Then Return Me._clause.JoinConditions("AntecipaCorrecao_vhist")
          Dim where As JoinCondition = New JoinCondition("AntecipaCorrecao_vhist", Parameters.AntecipaCorrecao_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CobrarJurosRecPosChave_vhist() As JoinCondition
        Get
          ' If other code has already put an entry under CobrarJurosRecPosChave_vhist into
          ' JoinConditions, for instance by calling AddJoinCondition directly, this guard returns
          ' that entry and the property never builds its own.
          If Me._clause.JoinConditions.ContainsKey("CobrarJurosRecPosChave_vhist") Then Return Me._clause.JoinConditions("CobrarJurosRecPosChave_vhist")
          Dim where As JoinCondition = New JoinCondition("CobrarJurosRecPosChave_vhist", Parameters.CobrarJurosRecPosChave_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataMnt_vhist() As JoinCondition
        Get
          ' If JoinConditions holds Nothing under DataMnt_vhist, ContainsKey still matches and the
          ' getter returns Nothing instead of building a condition.
          If Me._clause.JoinConditions.ContainsKey("DataMnt_vhist") Then Return Me._clause.JoinConditions("DataMnt_vhist")
          Dim where As JoinCondition = New JoinCondition("DataMnt_vhist", Parameters.DataMnt_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Worked example: on a fresh clause, reading ObraFiscal_vhist, MultaFracionada_vhist and
      ''' AntecipaJurosLinear_vhist makes three AddJoinCondition calls. Reading the same three again
      ''' makes none, because each guard now finds its key.
      ''' </summary>
      Public ReadOnly Property ObraFiscal_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("ObraFiscal_vhist") Then Return Me._clause.JoinConditions("ObraFiscal_vhist")
          Dim where As JoinCondition = New JoinCondition("ObraFiscal_vhist", Parameters.ObraFiscal_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property MultaFracionada_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("MultaFracionada_vhist") Then Return Me._clause.JoinConditions("MultaFracionada_vhist")
          Dim where As JoinCondition = New JoinCondition("MultaFracionada_vhist", Parameters.MultaFracionada_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property AntecipaJurosLinear_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("AntecipaJurosLinear_vhist") Then Return Me._clause.JoinConditions("AntecipaJurosLinear_vhist")
          Dim where As JoinCondition = New JoinCondition("AntecipaJurosLinear_vhist", Parameters.AntecipaJurosLinear_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' The position of a property in this file has no bearing on when its condition is added.
      ''' PeriodoMesReajuste_vhist reaches AddJoinCondition only when a caller first reads it,
      ''' whether that is before or after the properties declared above it.
      ''' </summary>
      Public ReadOnly Property PeriodoMesReajuste_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("PeriodoMesReajuste_vhist") Then Return Me._clause.JoinConditions("PeriodoMesReajuste_vhist")
          Dim where As JoinCondition = New JoinCondition("PeriodoMesReajuste_vhist", Parameters.PeriodoMesReajuste_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Same pattern. Reading Contrato_vhist just to check its state still adds a condition to
      ''' the clause if none exists yet.
      ''' </summary>
      Public ReadOnly Property Contrato_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("Contrato_vhist") Then Return Me._clause.JoinConditions("Contrato_vhist")
          ' The key literals are plain strings that the compiler does not compare with the
          ' property name, with the Parameters member or with each other, so a typo in any one of
          ' them still compiles.
          Dim where As JoinCondition = New JoinCondition("Contrato_vhist", Parameters.Contrato_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Vendedor_vhist() As JoinCondition
        Get
          ' Renaming the property alone changes nothing in the clause. The getter uses only the
          ' literals, so the key and the column name stay exactly as written on these lines.
          If Me._clause.JoinConditions.ContainsKey("Vendedor_vhist") Then Return Me._clause.JoinConditions("Vendedor_vhist")
          Dim where As JoinCondition = New JoinCondition("Vendedor_vhist", Parameters.Vendedor_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' There is no setter, so code cannot assign a JoinCondition to Cliente_vhist; in Visual
      ''' Basic, assigning to a ReadOnly property is a compile-time error.
      ''' </summary>
      Public ReadOnly Property Cliente_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("Cliente_vhist") Then Return Me._clause.JoinConditions("Cliente_vhist")
          Dim where As JoinCondition = New JoinCondition("Cliente_vhist", Parameters.Cliente_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ValorTot_vhist() As JoinCondition
        Get
          ' Worked example: if a caller reads ValorTot_vhist five times on one clause,
          ' AddJoinCondition runs once, on the first read, and the other four reads return the
          ' stored entry.
          If Me._clause.JoinConditions.ContainsKey("ValorTot_vhist") Then Return Me._clause.JoinConditions("ValorTot_vhist")
          Dim where As JoinCondition = New JoinCondition("ValorTot_vhist", Parameters.ValorTot_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ValDesconto_vhist() As JoinCondition
        Get
          ' With an empty JoinConditions, the guard fails for every property, so the first read of
          ' each one always builds and adds a condition.
          If Me._clause.JoinConditions.ContainsKey("ValDesconto_vhist") Then Return Me._clause.JoinConditions("ValDesconto_vhist")
          Dim where As JoinCondition = New JoinCondition("ValDesconto_vhist", Parameters.ValDesconto_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property UsrCadVen_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("UsrCadVen_vhist") Then Return Me._clause.JoinConditions("UsrCadVen_vhist")
          Dim where As JoinCondition = New JoinCondition("UsrCadVen_vhist", Parameters.UsrCadVen_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property UsrStatus_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("UsrStatus_vhist") Then Return Me._clause.JoinConditions("UsrStatus_vhist")
          Dim where As JoinCondition = New JoinCondition("UsrStatus_vhist", Parameters.UsrStatus_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property IntExt_vhist() As JoinCondition
        Get
          ' Both branches return a JoinCondition, so the caller cannot tell from the result
          ' whether this read created the condition or found an existing one. Where that matters,
          ' check JoinConditions.ContainsKey for IntExt_vhist before reading.
          If Me._clause.JoinConditions.ContainsKey("IntExt_vhist") Then Return Me._clause.JoinConditions("IntExt_vhist")
          Dim where As JoinCondition = New JoinCondition("IntExt_vhist", Parameters.IntExt_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Same pattern. The operand is Equal when the condition is created, whatever the type of
      ''' DataVen_vhist.
      ''' </summary>
      Public ReadOnly Property DataVen_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DataVen_vhist") Then Return Me._clause.JoinConditions("DataVen_vhist")
          Dim where As JoinCondition = New JoinCondition("DataVen_vhist", Parameters.DataVen_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property StatusVen_vhist() As JoinCondition
        Get
          ' The getter checks nothing about _clause except whether this key exists, so a late
          ' first read of StatusVen_vhist still adds a condition at that moment.
          If Me._clause.JoinConditions.ContainsKey("StatusVen_vhist") Then Return Me._clause.JoinConditions("StatusVen_vhist")
          Dim where As JoinCondition = New JoinCondition("StatusVen_vhist", Parameters.StatusVen_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ValAcrescimo_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("ValAcrescimo_vhist") Then Return Me._clause.JoinConditions("ValAcrescimo_vhist")
          Dim where As JoinCondition = New JoinCondition("ValAcrescimo_vhist", Parameters.ValAcrescimo_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Worked example: reads in the order Adiantamento_vhist, StatusEscritura_vhist,
      ''' Adiantamento_vhist, StatusCobranca_vhist give three AddJoinCondition calls, in the order
      ''' Adiantamento_vhist, StatusEscritura_vhist, StatusCobranca_vhist. The repeated read adds
      ''' nothing.
      ''' </summary>
      Public ReadOnly Property Adiantamento_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("Adiantamento_vhist") Then Return Me._clause.JoinConditions("Adiantamento_vhist")
          Dim where As JoinCondition = New JoinCondition("Adiantamento_vhist", Parameters.Adiantamento_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property StatusEscritura_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("StatusEscritura_vhist") Then Return Me._clause.JoinConditions("StatusEscritura_vhist")
          Dim where As JoinCondition = New JoinCondition("StatusEscritura_vhist", Parameters.StatusEscritura_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property StatusCobranca_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("StatusCobranca_vhist") Then Return Me._clause.JoinConditions("StatusCobranca_vhist")
          Dim where As JoinCondition = New JoinCondition("StatusCobranca_vhist", Parameters.StatusCobranca_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ValCorretagem_vhist() As JoinCondition
        Get
          ' The key is fixed text and the guard returns any existing entry, so through this
          ' property a single JoinConditions collection yields at most one condition for
          ' ValCorretagem_vhist.
          If Me._clause.JoinConditions.ContainsKey("ValCorretagem_vhist") Then Return Me._clause.JoinConditions("ValCorretagem_vhist")
          Dim where As JoinCondition = New JoinCondition("ValCorretagem_vhist", Parameters.ValCorretagem_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ValLiberarCorretor_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("ValLiberarCorretor_vhist") Then Return Me._clause.JoinConditions("ValLiberarCorretor_vhist")
          Dim where As JoinCondition = New JoinCondition("ValLiberarCorretor_vhist", Parameters.ValLiberarCorretor_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Anexos_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("Anexos_vhist") Then Return Me._clause.JoinConditions("Anexos_vhist")
          Dim where As JoinCondition = New JoinCondition("Anexos_vhist", Parameters.Anexos_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataCessao_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DataCessao_vhist") Then Return Me._clause.JoinConditions("DataCessao_vhist")
          Dim where As JoinCondition = New JoinCondition("DataCessao_vhist", Parameters.DataCessao_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataCancel_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DataCancel_vhist") Then Return Me._clause.JoinConditions("DataCancel_vhist")
          Dim where As JoinCondition = New JoinCondition("DataCancel_vhist", Parameters.DataCancel_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodDvg_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CodDvg_vhist") Then Return Me._clause.JoinConditions("CodDvg_vhist")
          Dim where As JoinCondition = New JoinCondition("CodDvg_vhist", Parameters.CodDvg_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property NumFin_vhist() As JoinCondition
        Get
          ' If evaluating the constructor arguments throws, for example while reading
          ' Parameters.NumFin_vhist, nothing reaches AddJoinCondition. The next read starts again
          ' from the top, because the guard still finds no key.
          If Me._clause.JoinConditions.ContainsKey("NumFin_vhist") Then Return Me._clause.JoinConditions("NumFin_vhist")
          Dim where As JoinCondition = New JoinCondition("NumFin_vhist", Parameters.NumFin_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CobrarTaxaBol_vhist() As JoinCondition
        Get
          ' The guard reads JoinConditions on every call rather than a cached copy. Replacing or
          ' removing the entry directly in that collection therefore changes what the next read of
          ' CobrarTaxaBol_vhist returns, and after a removal the next read builds a fresh
          ' condition.
          If Me._clause.JoinConditions.ContainsKey("CobrarTaxaBol_vhist") Then Return Me._clause.JoinConditions("CobrarTaxaBol_vhist")
          Dim where As JoinCondition = New JoinCondition("CobrarTaxaBol_vhist", Parameters.CobrarTaxaBol_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataCadVen_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DataCadVen_vhist") Then Return Me._clause.JoinConditions("DataCadVen_vhist")
          Dim where As JoinCondition = New JoinCondition("DataCadVen_vhist", Parameters.DataCadVen_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property AlmoxCentral_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("AlmoxCentral_vhist") Then Return Me._clause.JoinConditions("AlmoxCentral_vhist")
          Dim where As JoinCondition = New JoinCondition("AlmoxCentral_vhist", Parameters.AlmoxCentral_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property TipoVenda_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("TipoVenda_vhist") Then Return Me._clause.JoinConditions("TipoVenda_vhist")
          Dim where As JoinCondition = New JoinCondition("TipoVenda_vhist", Parameters.TipoVenda_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Same pattern. To add a column, copy one of these properties and change all three names
      ''' together. A lookup string that differs from the constructor name would never find the
      ''' stored entry, and each read would create another condition.
      ''' </summary>
      Public ReadOnly Property DiaRepasse_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DiaRepasse_vhist") Then Return Me._clause.JoinConditions("DiaRepasse_vhist")
          Dim where As JoinCondition = New JoinCondition("DiaRepasse_vhist", Parameters.DiaRepasse_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property ValProvisaoCurto_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("ValProvisaoCurto_vhist") Then Return Me._clause.JoinConditions("ValProvisaoCurto_vhist")
          Dim where As JoinCondition = New JoinCondition("ValProvisaoCurto_vhist", Parameters.ValProvisaoCurto_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' ValProvisaoCurto_vhist and ValProvisaoLongo_vhist differ only in the last word of each
      ''' literal. When one is copied to make the other, every occurrence on these lines has to
      ''' change, or both properties end up sharing one key.
      ''' </summary>
      Public ReadOnly Property ValProvisaoLongo_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("ValProvisaoLongo_vhist") Then Return Me._clause.JoinConditions("ValProvisaoLongo_vhist")
          Dim where As JoinCondition = New JoinCondition("ValProvisaoLongo_vhist", Parameters.ValProvisaoLongo_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CapProvisaoCurto_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CapProvisaoCurto_vhist") Then Return Me._clause.JoinConditions("CapProvisaoCurto_vhist")
          Dim where As JoinCondition = New JoinCondition("CapProvisaoCurto_vhist", Parameters.CapProvisaoCurto_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CapProvisaoLongo_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("CapProvisaoLongo_vhist") Then Return Me._clause.JoinConditions("CapProvisaoLongo_vhist")
          Dim where As JoinCondition = New JoinCondition("CapProvisaoLongo_vhist", Parameters.CapProvisaoLongo_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' DataIniContrato_vhist and DataFimContrato_vhist each start with their own Equal operand;
      ''' nothing in these getters links the two conditions to each other.
      ''' </summary>
      Public ReadOnly Property DataIniContrato_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DataIniContrato_vhist") Then Return Me._clause.JoinConditions("DataIniContrato_vhist")
          Dim where As JoinCondition = New JoinCondition("DataIniContrato_vhist", Parameters.DataIniContrato_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataFimContrato_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("DataFimContrato_vhist") Then Return Me._clause.JoinConditions("DataFimContrato_vhist")
          Dim where As JoinCondition = New JoinCondition("DataFimContrato_vhist", Parameters.DataFimContrato_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property TipoFianca_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("TipoFianca_vhist") Then Return Me._clause.JoinConditions("TipoFianca_vhist")
          Dim where As JoinCondition = New JoinCondition("TipoFianca_vhist", Parameters.TipoFianca_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Txt1Fianca_vhist and Txt2Fianca_vhist differ by one digit in every literal, so a
      ''' one-character slip in either property makes it share the other's key and return the
      ''' other's condition.
      ''' </summary>
      Public ReadOnly Property Txt1Fianca_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("Txt1Fianca_vhist") Then Return Me._clause.JoinConditions("Txt1Fianca_vhist")
          Dim where As JoinCondition = New JoinCondition("Txt1Fianca_vhist", Parameters.Txt1Fianca_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      ''' <summary>
      ''' Last column in this class. Each column has exactly one property, so each name appears
      ''' once as a JoinConditions key within a single clause.
      ''' </summary>
      Public ReadOnly Property Txt2Fianca_vhist() As JoinCondition
        Get
          If Me._clause.JoinConditions.ContainsKey("Txt2Fianca_vhist") Then Return Me._clause.JoinConditions("Txt2Fianca_vhist")
          Dim where As JoinCondition = New JoinCondition("Txt2Fianca_vhist", Parameters.Txt2Fianca_vhist,"",WhereParameter.Operand.Equal,False,Nothing,"VendaHist")
          ' Once every property has been read on a fresh clause, AddJoinCondition has run exactly
          ' once per property, however often the properties are read afterwards.
          Me._clause.AddJoinCondition(where)
          Return where
        End Get
      End Property


#End Region

    End Class

  End Class

#End Region

End Class
