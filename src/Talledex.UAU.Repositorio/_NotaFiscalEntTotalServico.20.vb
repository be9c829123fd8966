' Builds and caches one join condition per column of the NotaFiscalEntTotalServico table, each
' exposed as a read-only property of the nested TearOffJoinParameter class. Every getter looks up
' its own column name in the JoinConditions dictionary of the clause held in _clause and returns
' the stored condition when one is there. Otherwise it builds a JoinCondition from the matching
' Parameters entry, with the Equal operand and the table name, registers it through
' AddJoinCondition and returns it. Simply reading a property therefore adds that column to the
' clause, and later reads hand back the same object. All getters share that single _clause and
' keep no state of their own, so the order in which properties are read decides the order in which
' conditions are added.
Partial Public MustInherit Class _NotaFiscalEntTotalServico
   Inherits Talledex.UAU.DAL.SqlClientEntity

   Partial Public Class JoinClause
      Partial Public Class TearOffJoinParameter

         ''' <summary>
         ''' The first read registers a ValBaseCalculoINSS_nfets condition in the shared clause, and
         ''' every later read returns that stored object, so changes a caller makes to it stay in
         ''' effect.
         ''' </summary>
         Public ReadOnly Property ValBaseCalculoINSS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               ' Starts as Nothing, but both branches below assign it before the return, so the
               ' getter yields Nothing only if the dictionary itself holds Nothing under this key.
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' The same literal appears three times in this getter: as the lookup key, as the
               ' indexer key and as the new condition's name. A rename must change all three
               ' together.
               If (Me._clause.JoinConditions.ContainsKey("ValBaseCalculoINSS_nfets")) Then
                  where = Me._clause.JoinConditions("ValBaseCalculoINSS_nfets")
               Else
                  ' A new condition always starts with Operand.Equal. The empty string, False and
                  ' Nothing arguments are identical in every getter here, so only the column name
                  ' and its Parameters entry vary from property to property.
                  where = New Talledex.UAU.DAL.JoinCondition("ValBaseCalculoINSS_nfets", Parameters.ValBaseCalculoINSS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  ' Registration happens before the return, so the clause already contains the
                  ' condition by the time the caller receives it.
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Same get-or-create pattern, keyed on ValParcDeduzirIRRF_nfets. Reading the property has
         ''' a side effect on the clause even if the caller then ignores the result.
         ''' </summary>
         Public ReadOnly Property ValParcDeduzirIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' ContainsKey is checked first so that the indexer on the next line is only used
               ' for a key that is present.
               If (Me._clause.JoinConditions.ContainsKey("ValParcDeduzirIRRF_nfets")) Then
                  where = Me._clause.JoinConditions("ValParcDeduzirIRRF_nfets")
               Else
                  ' The Parameters.ValParcDeduzirIRRF_nfets entry passed here ties the join
                  ' condition to this column's parameter definition.
                  where = New Talledex.UAU.DAL.JoinCondition("ValParcDeduzirIRRF_nfets", Parameters.ValParcDeduzirIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Example: if the clause holds 3 conditions and none is keyed ValBasePisCredito_nfets,
         ''' the first read takes the else branch and the clause grows to 4. A second read takes the
         ''' ContainsKey branch and the count stays at 4.
         ''' </summary>
         Public ReadOnly Property ValBasePisCredito_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("ValBasePisCredito_nfets")) Then
                  where = Me._clause.JoinConditions("ValBasePisCredito_nfets")
               Else
                  ' The last argument is the table name, which is the same in every getter of this
                  ' class, so all of these conditions refer to NotaFiscalEntTotalServico.
                  where = New Talledex.UAU.DAL.JoinCondition("ValBasePisCredito_nfets", Parameters.ValBasePisCredito_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Returns the ValPisCredito_nfets condition, creating and registering it on first access.
         ''' </summary>
         Public ReadOnly Property ValPisCredito_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' The check and the add below are two separate steps on the shared dictionary. Two
               ' reads running at the same time could both find the key missing.
               If (Me._clause.JoinConditions.ContainsKey("ValPisCredito_nfets")) Then
                  where = Me._clause.JoinConditions("ValPisCredito_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("ValPisCredito_nfets", Parameters.ValPisCredito_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  ' Without this call the condition would be a detached object: the next read
                  ' would miss the key and build another one, and nothing added to the first
                  ' object would reach the clause.
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for ValBaseCofinsCredito_nfets, built the same way as the PIS credit base
         ''' getter above but with its own key and parameter.
         ''' </summary>
         Public ReadOnly Property ValBaseCofinsCredito_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("ValBaseCofinsCredito_nfets")) Then
                  where = Me._clause.JoinConditions("ValBaseCofinsCredito_nfets")
               Else
                  ' Builds the ValBaseCofinsCredito_nfets condition with the default Equal
                  ' operand; any other comparison has to be applied to the returned object by the
                  ' caller.
                  where = New Talledex.UAU.DAL.JoinCondition("ValBaseCofinsCredito_nfets", Parameters.ValBaseCofinsCredito_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Reading ValCofinsCredito_nfets adds it to the join clause, so a property should be read
         ''' only when its column is meant to take part in the join.
         ''' </summary>
         Public ReadOnly Property ValCofinsCredito_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("ValCofinsCredito_nfets")) Then
                  where = Me._clause.JoinConditions("ValCofinsCredito_nfets")
               Else
                  ' Built from Parameters.ValCofinsCredito_nfets; the key string and the
                  ' Parameters member share the same name.
                  where = New Talledex.UAU.DAL.JoinCondition("ValCofinsCredito_nfets", Parameters.ValCofinsCredito_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' The first access creates the NumCimpISS_nfets condition; later accesses reuse the
         ''' registered instance.
         ''' </summary>
         Public ReadOnly Property NumCimpISS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("NumCimpISS_nfets")) Then
                  ' Returns the existing object by reference instead of building a new one, so
                  ' earlier settings are kept.
                  where = Me._clause.JoinConditions("NumCimpISS_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpISS_nfets", Parameters.NumCimpISS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for NumCimpIRRF_nfets against the same clause as every other property
         ''' here.
         ''' </summary>
         Public ReadOnly Property NumCimpIRRF_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' The key lookup is the only guard against registering this column twice.
               If (Me._clause.JoinConditions.ContainsKey("NumCimpIRRF_nfets")) Then
                  where = Me._clause.JoinConditions("NumCimpIRRF_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpIRRF_nfets", Parameters.NumCimpIRRF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Lazily registers the NumCimpPIS_nfets condition and returns the cached one on later
         ''' reads.
         ''' </summary>
         Public ReadOnly Property NumCimpPIS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("NumCimpPIS_nfets")) Then
                  where = Me._clause.JoinConditions("NumCimpPIS_nfets")
               Else
                  ' Only the name and Parameters.NumCimpPIS_nfets set this condition apart from
                  ' the others built in this class.
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpPIS_nfets", Parameters.NumCimpPIS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' NumCimpCOFINS_nfets follows the same pattern: a lookup first, then creation and
         ''' registration only on a miss.
         ''' </summary>
         Public ReadOnly Property NumCimpCOFINS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("NumCimpCOFINS_nfets")) Then
                  where = Me._clause.JoinConditions("NumCimpCOFINS_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpCOFINS_nfets", Parameters.NumCimpCOFINS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  ' Adds the new condition to the shared clause so that this getter and any other
                  ' code reading JoinConditions see it from then on.
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' The first read of NumCimpCSLL_nfets changes the clause; repeated reads do not add more
         ''' conditions.
         ''' </summary>
         Public ReadOnly Property NumCimpCSLL_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' A hit here skips construction entirely, so a second read allocates nothing new.
               If (Me._clause.JoinConditions.ContainsKey("NumCimpCSLL_nfets")) Then
                  where = Me._clause.JoinConditions("NumCimpCSLL_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpCSLL_nfets", Parameters.NumCimpCSLL_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Returns the NumCimpINSS_nfets condition, creating and registering it on first use.
         ''' </summary>
         Public ReadOnly Property NumCimpINSS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("NumCimpINSS_nfets")) Then
                  where = Me._clause.JoinConditions("NumCimpINSS_nfets")
               Else
                  ' The arguments follow the same fixed pattern, with NumCimpINSS_nfets as both
                  ' the name and the Parameters member.
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpINSS_nfets", Parameters.NumCimpINSS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for OrigemBaseCalcINSSAdicional_nfets, keyed by the exact property name
         ''' with the _nfets suffix.
         ''' </summary>
         Public ReadOnly Property OrigemBaseCalcINSSAdicional_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' The key carries the _nfets suffix. A lookup with a different spelling would miss
               ' and trigger a new registration.
               If (Me._clause.JoinConditions.ContainsKey("OrigemBaseCalcINSSAdicional_nfets")) Then
                  where = Me._clause.JoinConditions("OrigemBaseCalcINSSAdicional_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("OrigemBaseCalcINSSAdicional_nfets", Parameters.OrigemBaseCalcINSSAdicional_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' The first read of PorcBaseCalculoINSSAdicional_nfets adds it to the clause; later reads
         ''' return the same instance.
         ''' </summary>
         Public ReadOnly Property PorcBaseCalculoINSSAdicional_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoINSSAdicional_nfets")) Then
                  where = Me._clause.JoinConditions("PorcBaseCalculoINSSAdicional_nfets")
               Else
                  ' The condition is constructed from the matching Parameters entry, so a column
                  ' missing from Parameters would not compile here.
                  where = New Talledex.UAU.DAL.JoinCondition("PorcBaseCalculoINSSAdicional_nfets", Parameters.PorcBaseCalculoINSSAdicional_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Lazily builds the PorcINSSAdicional_nfets condition with the standard Equal operand and
         ''' table name.
         ''' </summary>
         Public ReadOnly Property PorcINSSAdicional_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' Because of this guard, reading the property several times leaves exactly one
               ' PorcINSSAdicional_nfets entry, provided no other code adds one under this key.
               If (Me._clause.JoinConditions.ContainsKey("PorcINSSAdicional_nfets")) Then
                  where = Me._clause.JoinConditions("PorcINSSAdicional_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("PorcINSSAdicional_nfets", Parameters.PorcINSSAdicional_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Returns the DeduzirNfINSSAdicional_nfets condition, registering it the first time the
         ''' property is read.
         ''' </summary>
         Public ReadOnly Property DeduzirNfINSSAdicional_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("DeduzirNfINSSAdicional_nfets")) Then
                  where = Me._clause.JoinConditions("DeduzirNfINSSAdicional_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("DeduzirNfINSSAdicional_nfets", Parameters.DeduzirNfINSSAdicional_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  ' Registration is done once, on the miss branch only; the hit branch never calls
                  ' AddJoinCondition.
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for TipoINSSAdicional_nfets against the shared _clause.
         ''' </summary>
         Public ReadOnly Property TipoINSSAdicional_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("TipoINSSAdicional_nfets")) Then
                  where = Me._clause.JoinConditions("TipoINSSAdicional_nfets")
               Else
                  ' Name, parameter and table name go into the new condition here; the remaining
                  ' arguments are the same fixed values used in every getter.
                  where = New Talledex.UAU.DAL.JoinCondition("TipoINSSAdicional_nfets", Parameters.TipoINSSAdicional_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' The first access adds ValINSSAdicional_nfets to the clause, and every later access
         ''' returns that object.
         ''' </summary>
         Public ReadOnly Property ValINSSAdicional_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' The lookup runs before any construction, so nothing is allocated when the
               ' condition already exists.
               If (Me._clause.JoinConditions.ContainsKey("ValINSSAdicional_nfets")) Then
                  where = Me._clause.JoinConditions("ValINSSAdicional_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("ValINSSAdicional_nfets", Parameters.ValINSSAdicional_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for ValBaseCalculoINSSAdicional_nfets. Its key differs from
         ''' ValBaseCalculoINSS_nfets only by the Adicional part, so the two are separate entries.
         ''' </summary>
         Public ReadOnly Property ValBaseCalculoINSSAdicional_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("ValBaseCalculoINSSAdicional_nfets")) Then
                  where = Me._clause.JoinConditions("ValBaseCalculoINSSAdicional_nfets")
               Else
                  ' Uses Parameters.ValBaseCalculoINSSAdicional_nfets, not the INSS base parameter
                  ' used by the first property in this class.
                  where = New Talledex.UAU.DAL.JoinCondition("ValBaseCalculoINSSAdicional_nfets", Parameters.ValBaseCalculoINSSAdicional_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Reading ISSPossuiDiferencaXML_nfets registers the condition once and returns it on
         ''' every read.
         ''' </summary>
         Public ReadOnly Property ISSPossuiDiferencaXML_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("ISSPossuiDiferencaXML_nfets")) Then
                  where = Me._clause.JoinConditions("ISSPossuiDiferencaXML_nfets")
               Else
                  ' As with every column here, Equal is the starting comparison, whatever the
                  ' column's data type.
                  where = New Talledex.UAU.DAL.JoinCondition("ISSPossuiDiferencaXML_nfets", Parameters.ISSPossuiDiferencaXML_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Lazily creates and caches the IRRFPossuiDiferencaXML_nfets condition in the shared
         ''' clause.
         ''' </summary>
         Public ReadOnly Property IRRFPossuiDiferencaXML_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("IRRFPossuiDiferencaXML_nfets")) Then
                  where = Me._clause.JoinConditions("IRRFPossuiDiferencaXML_nfets")
               Else
                  ' The key literal and the condition name must match the ContainsKey check above
                  ' for later reads to reuse this object.
                  where = New Talledex.UAU.DAL.JoinCondition("IRRFPossuiDiferencaXML_nfets", Parameters.IRRFPossuiDiferencaXML_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for PISPossuiDiferencaXML_nfets; the first read mutates the clause.
         ''' </summary>
         Public ReadOnly Property PISPossuiDiferencaXML_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' If the key is already there, this getter leaves the clause unchanged.
               If (Me._clause.JoinConditions.ContainsKey("PISPossuiDiferencaXML_nfets")) Then
                  where = Me._clause.JoinConditions("PISPossuiDiferencaXML_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("PISPossuiDiferencaXML_nfets", Parameters.PISPossuiDiferencaXML_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Returns the COFINSPossuiDiferencaXML_nfets condition, building and registering it only
         ''' when the dictionary lacks the key.
         ''' </summary>
         Public ReadOnly Property COFINSPossuiDiferencaXML_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("COFINSPossuiDiferencaXML_nfets")) Then
                  where = Me._clause.JoinConditions("COFINSPossuiDiferencaXML_nfets")
               Else
                  ' Built with the same fixed arguments as the other flag-style columns in this
                  ' class.
                  where = New Talledex.UAU.DAL.JoinCondition("COFINSPossuiDiferencaXML_nfets", Parameters.COFINSPossuiDiferencaXML_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' CSLLPossuiDiferencaXML_nfets follows the same lookup-then-create sequence.
         ''' </summary>
         Public ReadOnly Property CSLLPossuiDiferencaXML_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("CSLLPossuiDiferencaXML_nfets")) Then
                  where = Me._clause.JoinConditions("CSLLPossuiDiferencaXML_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("CSLLPossuiDiferencaXML_nfets", Parameters.CSLLPossuiDiferencaXML_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  ' Without this add, each read would build a fresh, unregistered condition.
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' The first read registers INSSPossuiDiferencaXML_nfets; every later read returns the
         ''' stored instance.
         ''' </summary>
         Public ReadOnly Property INSSPossuiDiferencaXML_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' Skipping this check would register a new condition on every read.
               If (Me._clause.JoinConditions.ContainsKey("INSSPossuiDiferencaXML_nfets")) Then
                  where = Me._clause.JoinConditions("INSSPossuiDiferencaXML_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("INSSPossuiDiferencaXML_nfets", Parameters.INSSPossuiDiferencaXML_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for PorcCBS_nfets; reading it makes the column part of the clause.
         ''' </summary>
         Public ReadOnly Property PorcCBS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("PorcCBS_nfets")) Then
                  where = Me._clause.JoinConditions("PorcCBS_nfets")
               Else
                  ' Takes Parameters.PorcCBS_nfets. PorcCBSEfetiva_nfets below is a separate key
                  ' and a separate condition.
                  where = New Talledex.UAU.DAL.JoinCondition("PorcCBS_nfets", Parameters.PorcCBS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Lazily registers PorcCBSEfetiva_nfets, independently of PorcCBS_nfets.
         ''' </summary>
         Public ReadOnly Property PorcCBSEfetiva_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' The key differs from PorcCBS_nfets by the Efetiva suffix, so reading both
               ' properties adds two conditions.
               If (Me._clause.JoinConditions.ContainsKey("PorcCBSEfetiva_nfets")) Then
                  where = Me._clause.JoinConditions("PorcCBSEfetiva_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("PorcCBSEfetiva_nfets", Parameters.PorcCBSEfetiva_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Returns the PorcIBSUF_nfets condition, creating and registering it on first read.
         ''' </summary>
         Public ReadOnly Property PorcIBSUF_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("PorcIBSUF_nfets")) Then
                  where = Me._clause.JoinConditions("PorcIBSUF_nfets")
               Else
                  ' Constructed with the Equal operand and the NotaFiscalEntTotalServico table
                  ' name, like every sibling getter.
                  where = New Talledex.UAU.DAL.JoinCondition("PorcIBSUF_nfets", Parameters.PorcIBSUF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' PorcIBSUFEfetiva_nfets gets its own cached condition, separate from PorcIBSUF_nfets.
         ''' </summary>
         Public ReadOnly Property PorcIBSUFEfetiva_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("PorcIBSUFEfetiva_nfets")) Then
                  where = Me._clause.JoinConditions("PorcIBSUFEfetiva_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("PorcIBSUFEfetiva_nfets", Parameters.PorcIBSUFEfetiva_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  ' Registers the new condition so that the ContainsKey check above succeeds on
                  ' the next read.
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for PorcIBSMunicipio_nfets in the shared clause.
         ''' </summary>
         Public ReadOnly Property PorcIBSMunicipio_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' Once the condition has been added, repeated reads only cost a dictionary lookup.
               If (Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipio_nfets")) Then
                  where = Me._clause.JoinConditions("PorcIBSMunicipio_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("PorcIBSMunicipio_nfets", Parameters.PorcIBSMunicipio_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' PorcIBSMunicipioEfetiva_nfets is cached under its own key, apart from
         ''' PorcIBSMunicipio_nfets.
         ''' </summary>
         Public ReadOnly Property PorcIBSMunicipioEfetiva_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("PorcIBSMunicipioEfetiva_nfets")) Then
                  where = Me._clause.JoinConditions("PorcIBSMunicipioEfetiva_nfets")
               Else
                  ' Uses the fixed argument pattern with Parameters.PorcIBSMunicipioEfetiva_nfets.
                  where = New Talledex.UAU.DAL.JoinCondition("PorcIBSMunicipioEfetiva_nfets", Parameters.PorcIBSMunicipioEfetiva_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' The first read adds ValBaseCBSIBS_nfets to the clause, and later reads reuse it.
         ''' </summary>
         Public ReadOnly Property ValBaseCBSIBS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("ValBaseCBSIBS_nfets")) Then
                  where = Me._clause.JoinConditions("ValBaseCBSIBS_nfets")
               Else
                  ' A single condition covers this column; the name combines CBS and IBS, but it
                  ' is one key and one Parameters entry.
                  where = New Talledex.UAU.DAL.JoinCondition("ValBaseCBSIBS_nfets", Parameters.ValBaseCBSIBS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Returns the cached ValCBS_nfets condition, or creates and registers it when absent.
         ''' </summary>
         Public ReadOnly Property ValCBS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("ValCBS_nfets")) Then
                  where = Me._clause.JoinConditions("ValCBS_nfets")
               Else
                  ' The Parameters.ValCBS_nfets entry is passed as the parameter definition for
                  ' this column.
                  where = New Talledex.UAU.DAL.JoinCondition("ValCBS_nfets", Parameters.ValCBS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for ValIBSUF_nfets, sharing _clause with every other property in this
         ''' class.
         ''' </summary>
         Public ReadOnly Property ValIBSUF_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' The stored condition is returned as is, with no reset of the operand or other
               ' settings.
               If (Me._clause.JoinConditions.ContainsKey("ValIBSUF_nfets")) Then
                  where = Me._clause.JoinConditions("ValIBSUF_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("ValIBSUF_nfets", Parameters.ValIBSUF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Lazily registers the ValIBSMunicipio_nfets condition.
         ''' </summary>
         Public ReadOnly Property ValIBSMunicipio_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("ValIBSMunicipio_nfets")) Then
                  where = Me._clause.JoinConditions("ValIBSMunicipio_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("ValIBSMunicipio_nfets", Parameters.ValIBSMunicipio_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  ' The add happens only on the miss path, so the clause keeps one entry for this
                  ' key.
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' The first read of NumCimpCBS_nfets registers it; later reads return that same
         ''' condition.
         ''' </summary>
         Public ReadOnly Property NumCimpCBS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("NumCimpCBS_nfets")) Then
                  where = Me._clause.JoinConditions("NumCimpCBS_nfets")
               Else
                  ' Same fixed constructor arguments, with NumCimpCBS_nfets as name and parameter.
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpCBS_nfets", Parameters.NumCimpCBS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for NumCimpIBSUF_nfets.
         ''' </summary>
         Public ReadOnly Property NumCimpIBSUF_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               ' The key is the full property name; a shortened form would not match.
               If (Me._clause.JoinConditions.ContainsKey("NumCimpIBSUF_nfets")) Then
                  where = Me._clause.JoinConditions("NumCimpIBSUF_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpIBSUF_nfets", Parameters.NumCimpIBSUF_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' NumCimpIBSMun_nfets uses the abbreviated Mun in its key, unlike ValIBSMunicipio_nfets,
         ''' so the exact literal matters when the key is looked up elsewhere.
         ''' </summary>
         Public ReadOnly Property NumCimpIBSMun_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("NumCimpIBSMun_nfets")) Then
                  where = Me._clause.JoinConditions("NumCimpIBSMun_nfets")
               Else
                  ' Takes Parameters.NumCimpIBSMun_nfets, whose name matches the abbreviated key.
                  where = New Talledex.UAU.DAL.JoinCondition("NumCimpIBSMun_nfets", Parameters.NumCimpIBSMun_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Returns the PorcentReducaoCBS_nfets condition, creating it once and reusing it
         ''' afterwards.
         ''' </summary>
         Public ReadOnly Property PorcentReducaoCBS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("PorcentReducaoCBS_nfets")) Then
                  where = Me._clause.JoinConditions("PorcentReducaoCBS_nfets")
               Else
                  ' Built with the Equal operand; no other operand is chosen anywhere in this
                  ' class.
                  where = New Talledex.UAU.DAL.JoinCondition("PorcentReducaoCBS_nfets", Parameters.PorcentReducaoCBS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' Get-or-create for PorcentReducaoIBS_nfets, with a key separate from the CBS reduction
         ''' column.
         ''' </summary>
         Public ReadOnly Property PorcentReducaoIBS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("PorcentReducaoIBS_nfets")) Then
                  where = Me._clause.JoinConditions("PorcentReducaoIBS_nfets")
               Else
                  where = New Talledex.UAU.DAL.JoinCondition("PorcentReducaoIBS_nfets", Parameters.PorcentReducaoIBS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  ' Registering here makes later reads of PorcentReducaoIBS_nfets return this
                  ' object.
                  Me._clause.AddJoinCondition(where)
               End If

               Return where
            End Get
         End Property

         ''' <summary>
         ''' The first read adds CodImpostoCBS_nfets to the clause, and every later read returns the
         ''' registered instance.
         ''' </summary>
         Public ReadOnly Property CodImpostoCBS_nfets() As Talledex.UAU.DAL.JoinCondition
            Get
               Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
               If (Me._clause.JoinConditions.ContainsKey("CodImpostoCBS_nfets")) Then
                  where = Me._clause.JoinConditions("CodImpostoCBS_nfets")
               Else
                  ' Uses Parameters.CodImpostoCBS_nfets with the same fixed arguments as every
                  ' other getter in this class.
                  where = New Talledex.UAU.DAL.JoinCondition("CodImpostoCBS_nfets", Parameters.CodImpostoCBS_nfets, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEntTotalServico")
                  Me._clause.AddJoinCondition(where)
               End If

               ' Returns either the stored or the newly registered condition; both paths leave
               ' exactly one CodImpostoCBS_nfets entry, provided no other code adds one under this
               ' key.
               Return where
            End Get
         End Property

      End Class


   End Class

End Class
