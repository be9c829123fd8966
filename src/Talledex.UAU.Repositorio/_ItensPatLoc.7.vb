' Gives typed, column-by-column access to join conditions for the ItensPatLoc table, in three
' layers. JoinsProxy looks up an alias in the list of joins and wraps the entry it finds in a new
' JoinClause. JoinClause passes each column request to its TearOff and keeps the returned
' JoinCondition in a per-column field, so later reads skip TearOff. TearOffJoinParameter does the
' real work: it finds a column's condition by name in the wrapped JoinParameter's JoinConditions,
' or else creates an Equal condition for that column and registers it there. State is shared
' through that JoinConditions collection, so the first read of a column is what adds it to the
' join.
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ItensPatLoc
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Join Clause"

    ''' <summary>
    ''' ComVisible(False) keeps this type out of COM type-library export, whatever the
    ''' assembly-level setting is.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Hides the base indexer by signature, so looking up an alias returns the typed JoinClause
        ''' for this table instead of the base entry. Each call builds a new JoinClause around the
        ''' stored entry. The cached conditions inside a JoinClause therefore last only as long as
        ''' the caller keeps that instance, so keep it in a local when reading several columns.
        ''' </summary>
        Default Public Overloads ReadOnly Property _
        Item(ByVal JoinedAlias As String) As JoinClause

            Get
                ' An unknown alias returns Nothing rather than throwing, so callers must test the
                ' result before reading a column from it. Checking Contains first means the base
                ' indexer is reached only for an alias that is present.
                If Me.Contains(JoinedAlias) Then
                    ' MyBase is needed here: Me.Item with a String resolves to this same property
                    ' and would recurse without end.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' For example, with only alias "A" present, Item("B") skips the If branch and
                    ' returns here without building a JoinClause. A caller that writes
                    ' proxy("B").UsrAlt_ItensLoc then fails with a NullReferenceException on the
                    ' member access.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    Partial Public Class JoinClause

        ''' <summary>
        ''' On the first read the condition comes from TearOff; later reads return the cached
        ''' object. Repeated reads in one query thus hand back a single JoinCondition, and any
        ''' setting made on it is kept. Every property below follows the same pattern.
        ''' </summary>
        Public ReadOnly Property UsrAlt_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Is Nothing is the only test. If TearOff ever yields Nothing, the field stays
                ' Nothing and the next read goes back to TearOff instead of using a cached value.
                If Me._UsrAlt_ItensLoc_J Is Nothing Then
                    ' The field is assigned only here and only while it is Nothing, so the first
                    ' object stored is never replaced.
                    Me._UsrAlt_ItensLoc_J = Me.TearOff.UsrAlt_ItensLoc
                End If
                ' The field is returned rather than a local, so the caller gets exactly the object
                ' stored, whether it was stored on this read or an earlier one.
                Return Me._UsrAlt_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' DataAlt_ItensLoc uses the same cache-then-return pattern as UsrAlt_ItensLoc, with its
        ''' own field. Caching one column therefore never fills the field of another.
        ''' </summary>
        Public ReadOnly Property DataAlt_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' On a new JoinClause, the first read finds _DataAlt_ItensLoc_J Nothing and takes
                ' TearOff's value. A second read on the same JoinClause skips this block entirely.
                If Me._DataAlt_ItensLoc_J Is Nothing Then
                    ' The JoinClause property and the TearOff member share the column name, so a
                    ' new column needs both, spelled the same way.
                    Me._DataAlt_ItensLoc_J = Me.TearOff.DataAlt_ItensLoc
                End If
                Return Me._DataAlt_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' For UsrEntr_ItensLoc, TearOff is consulted at most once while the field holds a value,
        ''' and every later read returns the cached condition.
        ''' </summary>
        Public ReadOnly Property UsrEntr_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Each cache field is tested on its own. Reading UsrEntr_ItensLoc after
                ' DataAlt_ItensLoc still goes to TearOff once for this column.
                If Me._UsrEntr_ItensLoc_J Is Nothing Then
                    Me._UsrEntr_ItensLoc_J = Me.TearOff.UsrEntr_ItensLoc
                End If
                Return Me._UsrEntr_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' Nothing here checks the condition, so whatever TearOff returns for UsrDev_ItensLoc is
        ''' what the caller receives and what gets cached.
        ''' </summary>
        Public ReadOnly Property UsrDev_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrDev_ItensLoc_J Is Nothing Then
                    Me._UsrDev_ItensLoc_J = Me.TearOff.UsrDev_ItensLoc
                End If
                Return Me._UsrDev_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' The property is ReadOnly, so callers cannot swap the cached condition through it. They
        ''' can only change the object it returns.
        ''' </summary>
        Public ReadOnly Property DataEntr_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' On the first read, TearOff.DataEntr_ItensLoc is stored in _DataEntr_ItensLoc_J.
                ' Reads two and beyond return that stored object without touching TearOff.
                If Me._DataEntr_ItensLoc_J Is Nothing Then
                    Me._DataEntr_ItensLoc_J = Me.TearOff.DataEntr_ItensLoc
                End If
                Return Me._DataEntr_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' For DataDev_ItensLoc, the number of TearOff calls does not grow with the number of reads
        ''' once the field is set. Ten reads cost one TearOff access.
        ''' </summary>
        Public ReadOnly Property DataDev_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataDev_ItensLoc_J Is Nothing Then
                    Me._DataDev_ItensLoc_J = Me.TearOff.DataDev_ItensLoc
                End If
                Return Me._DataDev_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' Obs_ItensLoc follows the same pattern. A setting made on the returned condition after
        ''' the first read is still there on the next read, because the same object comes back.
        ''' </summary>
        Public ReadOnly Property Obs_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Obs_ItensLoc_J Is Nothing Then
                    Me._Obs_ItensLoc_J = Me.TearOff.Obs_ItensLoc
                End If
                Return Me._Obs_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' The Anexos_ItensLoc property only delegates and caches, and no column name literal
        ''' appears in JoinClause, so the key spelling lives entirely on the TearOff side.
        ''' </summary>
        Public ReadOnly Property Anexos_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Anexos_ItensLoc_J Is Nothing Then
                    Me._Anexos_ItensLoc_J = Me.TearOff.Anexos_ItensLoc
                End If
                Return Me._Anexos_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' UsrReceb_ItensLoc, DataReceb_ItensLoc, DataCadReceb_ItensLoc and ObsReceb_ItensLoc each
        ''' cache independently. Reading one of them never fills the field of another.
        ''' </summary>
        Public ReadOnly Property UsrReceb_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._UsrReceb_ItensLoc_J Is Nothing Then
                    Me._UsrReceb_ItensLoc_J = Me.TearOff.UsrReceb_ItensLoc
                End If
                Return Me._UsrReceb_ItensLoc_J
            End Get
        End Property

        Public ReadOnly Property DataReceb_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataReceb_ItensLoc_J Is Nothing Then
                    Me._DataReceb_ItensLoc_J = Me.TearOff.DataReceb_ItensLoc
                End If
                Return Me._DataReceb_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' For DataCadReceb_ItensLoc, the field name adds a _J suffix to the column name. Keep that
        ''' pairing when adding columns so the If test and the Return use the same field.
        ''' </summary>
        Public ReadOnly Property DataCadReceb_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataCadReceb_ItensLoc_J Is Nothing Then
                    Me._DataCadReceb_ItensLoc_J = Me.TearOff.DataCadReceb_ItensLoc
                End If
                Return Me._DataCadReceb_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' ObsReceb_ItensLoc and ObsDev_ItensLoc are separate columns with separate fields, so
        ''' their conditions never share state here.
        ''' </summary>
        Public ReadOnly Property ObsReceb_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ObsReceb_ItensLoc_J Is Nothing Then
                    Me._ObsReceb_ItensLoc_J = Me.TearOff.ObsReceb_ItensLoc
                End If
                Return Me._ObsReceb_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' For ObsDev_ItensLoc, as with every property here, the If test, the assignment and the
        ''' Return must all name the same field. Otherwise the cache is checked in one place and
        ''' filled in another.
        ''' </summary>
        Public ReadOnly Property ObsDev_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ObsDev_ItensLoc_J Is Nothing Then
                    Me._ObsDev_ItensLoc_J = Me.TearOff.ObsDev_ItensLoc
                End If
                Return Me._ObsDev_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' CodRespEq_ItensLoc and DataRespEq_ItensLoc are independent. Caching one leaves the other
        ''' to be fetched from TearOff on its own first read.
        ''' </summary>
        Public ReadOnly Property CodRespEq_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CodRespEq_ItensLoc_J Is Nothing Then
                    Me._CodRespEq_ItensLoc_J = Me.TearOff.CodRespEq_ItensLoc
                End If
                Return Me._CodRespEq_ItensLoc_J
            End Get
        End Property

        Public ReadOnly Property DataRespEq_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._DataRespEq_ItensLoc_J Is Nothing Then
                    Me._DataRespEq_ItensLoc_J = Me.TearOff.DataRespEq_ItensLoc
                End If
                Return Me._DataRespEq_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' CodLocArm_ItensLoc follows the same first-read-then-cache pattern, and the result is
        ''' taken as TearOff returns it.
        ''' </summary>
        Public ReadOnly Property CodLocArm_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._CodLocArm_ItensLoc_J Is Nothing Then
                    Me._CodLocArm_ItensLoc_J = Me.TearOff.CodLocArm_ItensLoc
                End If
                Return Me._CodLocArm_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' For QtdeTempoLoc_ItensLoc, the cached object is a JoinCondition, not a number, so
        ''' nothing is computed here from the column's value.
        ''' </summary>
        Public ReadOnly Property QtdeTempoLoc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._QtdeTempoLoc_ItensLoc_J Is Nothing Then
                    Me._QtdeTempoLoc_ItensLoc_J = Me.TearOff.QtdeTempoLoc_ItensLoc
                End If
                Return Me._QtdeTempoLoc_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' This name ends in _Pat where its neighbours end in _ItensLoc. The field, the property
        ''' and the TearOff member all use that exact spelling, so rename them together.
        ''' </summary>
        Public ReadOnly Property PrecoLocImprodutivo_Pat() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PrecoLocImprodutivo_Pat_J Is Nothing Then
                    ' TearOff must expose a member with this exact _Pat name, or this line does
                    ' not build.
                    Me._PrecoLocImprodutivo_Pat_J = Me.TearOff.PrecoLocImprodutivo_Pat
                End If
                Return Me._PrecoLocImprodutivo_Pat_J
            End Get
        End Property

        ''' <summary>
        ''' ValorAcresc_ItensLoc, ValorDesc_ItensLoc and ValorTotal_ItensLoc are cached separately.
        ''' Nothing here relates their conditions to one another.
        ''' </summary>
        Public ReadOnly Property ValorAcresc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValorAcresc_ItensLoc_J Is Nothing Then
                    Me._ValorAcresc_ItensLoc_J = Me.TearOff.ValorAcresc_ItensLoc
                End If
                Return Me._ValorAcresc_ItensLoc_J
            End Get
        End Property

        Public ReadOnly Property ValorDesc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValorDesc_ItensLoc_J Is Nothing Then
                    Me._ValorDesc_ItensLoc_J = Me.TearOff.ValorDesc_ItensLoc
                End If
                Return Me._ValorDesc_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' ValorTotal_ItensLoc is the last cached column in JoinClause, and it mirrors the last
        ''' property of TearOffJoinParameter below.
        ''' </summary>
        Public ReadOnly Property ValorTotal_ItensLoc() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ValorTotal_ItensLoc_J Is Nothing Then
                    Me._ValorTotal_ItensLoc_J = Me.TearOff.ValorTotal_ItensLoc
                End If
                Return Me._ValorTotal_ItensLoc_J
            End Get
        End Property

        ''' <summary>
        ''' Wraps one JoinParameter and exposes a JoinCondition for each column of this table.
        ''' Conditions live in the wrapped parameter's JoinConditions and are keyed by column name.
        ''' Two wrappers over the same parameter therefore see and share the same conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The wrapped parameter. Every property reads its JoinConditions and adds to them, so
            ''' this wrapper holds no condition state of its own.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter

            ''' <summary>
            ''' The clause is stored without a check. Passing Nothing fails only later, with a
            ''' NullReferenceException on the first property read.
            ''' </summary>
            Public Sub New(clause As Talledex.UAU.DAL.JoinParameter)
                ' The clause is assigned once here and never reassigned in this class, so every
                ' property works against this one clause.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Get-or-create: returns the condition already registered under "EmpLoc_ItensLoc",
            ''' otherwise builds one for that column with Equal as the operand and registers it on
            ''' the clause. Reading the property is enough to add the condition to the join, so read
            ''' only the columns the join should use. Every property below has this same shape and
            ''' differs only in the column name.
            ''' </summary>
            Public ReadOnly Property EmpLoc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The local is declared without a value. Each branch of the If below assigns
                    ' it, so the Return always hands back either the stored condition or the newly
                    ' added one.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' The key looked up here and the name given to the new condition in the Else
                    ' branch are the same literal. A condition added on first read is then looked
                    ' up on later reads by the name it was given. Change both together.
                    If Me._clause.JoinConditions.ContainsKey("EmpLoc_ItensLoc") Then
                        ' ContainsKey has just confirmed the key, so this lookup takes the
                        ' existing entry. JoinCondition is a reference type, so the caller gets
                        ' the stored object itself, and changes to it affect that entry.
                        where = Me._clause.JoinConditions.Item("EmpLoc_ItensLoc")
                    Else
                        ' Parameters.EmpLoc_ItensLoc supplies this column's parameter, and
                        ' "ItensPatLoc" is the table name. All the other arguments are the same
                        ' for every column in this class.
                        where = New Talledex.UAU.DAL.JoinCondition("EmpLoc_ItensLoc", _ItensPatLoc.Parameters.EmpLoc_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        ' Registering before returning means a second read, or another wrapper
                        ' over the same clause, gets this instance back instead of a fresh one
                        ' with default settings.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' On an empty JoinConditions, the first read adds one entry and returns it. A
                    ' second read finds the key and returns that same object, leaving the count at
                    ' one.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading EmpLoc_ItensLoc and then this property on a clause with no conditions leaves
            ''' two entries. Reading either one again adds none.
            ''' </summary>
            Public ReadOnly Property ObraLoc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObraLoc_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("ObraLoc_ItensLoc")
                    Else
                        ' Each new condition is tied to its own Parameters member. If this line is
                        ' copied for a new column without changing both the name and the
                        ' Parameters member, a condition for the wrong column is registered under
                        ' the new key.
                        where = New Talledex.UAU.DAL.JoinCondition("ObraLoc_ItensLoc", _ItensPatLoc.Parameters.ObraLoc_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Lookup is by key only. A condition stored on the clause elsewhere under
            ''' "CodLoc_ItensLoc" is returned here as it is, with whatever operand it already has.
            ''' </summary>
            Public ReadOnly Property CodLoc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodLoc_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("CodLoc_ItensLoc")
                    Else
                        ' Equal is only the operand a new condition starts with. Once the
                        ' condition exists, later reads return it unchanged, so an operand set
                        ' after the first read stays in place.
                        where = New Talledex.UAU.DAL.JoinCondition("CodLoc_ItensLoc", _ItensPatLoc.Parameters.CodLoc_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No argument of a new NumPat_ItensLoc condition depends on the clause or on earlier
            ''' reads. It is built from constants and its Parameters member alone.
            ''' </summary>
            Public ReadOnly Property NumPat_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumPat_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("NumPat_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumPat_ItensLoc", _ItensPatLoc.Parameters.NumPat_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Trace for CodIns_ItensLoc on a clause without this key: the Else branch builds and
            ''' registers the condition, and the Return yields that same object.
            ''' </summary>
            Public ReadOnly Property CodIns_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodIns_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("CodIns_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodIns_ItensLoc", _ItensPatLoc.Parameters.CodIns_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For NumSolic_ItensLoc, reading the property through two TearOffJoinParameter
            ''' wrappers over one clause creates the condition once. The second wrapper finds the
            ''' key the first one added.
            ''' </summary>
            Public ReadOnly Property NumSolic_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumSolic_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("NumSolic_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumSolic_ItensLoc", _ItensPatLoc.Parameters.NumSolic_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PrecoLoc_ItensLoc and PrecoLocImprodutivo_Pat are different keys. Reading one never
            ''' returns or creates the other's condition.
            ''' </summary>
            Public ReadOnly Property PrecoLoc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PrecoLoc_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("PrecoLoc_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PrecoLoc_ItensLoc", _ItensPatLoc.Parameters.PrecoLoc_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataIni_ItensLoc and DataFim_ItensLoc each get their own Equal condition on first
            ''' read, and nothing here links the two.
            ''' </summary>
            Public ReadOnly Property DataIni_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataIni_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("DataIni_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataIni_ItensLoc", _ItensPatLoc.Parameters.DataIni_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataFim_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("DataFim_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataFim_ItensLoc", _ItensPatLoc.Parameters.DataFim_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For Status_ItensLoc, a read on a clause that already holds this key adds nothing.
            ''' The collection's size changes only on a column's first read.
            ''' </summary>
            Public ReadOnly Property Status_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Status_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("Status_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Status_ItensLoc", _ItensPatLoc.Parameters.Status_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' From this column on, each property also has a cached counterpart on JoinClause
            ''' above. A column added here needs a matching field and property there to be read
            ''' through JoinClause's cached properties.
            ''' </summary>
            Public ReadOnly Property UsrAlt_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Reading UsrAlt_ItensLoc here registers the condition on the clause, the same
                    ' side effect as every other property of this wrapper.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("UsrAlt_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrAlt_ItensLoc", _ItensPatLoc.Parameters.UsrAlt_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataAlt_ItensLoc is another get-or-create. The Else branch runs at most once per
            ''' clause for this key, as long as the entry is not removed from JoinConditions.
            ''' </summary>
            Public ReadOnly Property DataAlt_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("DataAlt_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataAlt_ItensLoc", _ItensPatLoc.Parameters.DataAlt_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrEntr_ItensLoc and UsrDev_ItensLoc use separate keys, so both can be present in
            ''' JoinConditions at once, each with its own operand.
            ''' </summary>
            Public ReadOnly Property UsrEntr_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrEntr_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("UsrEntr_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrEntr_ItensLoc", _ItensPatLoc.Parameters.UsrEntr_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For UsrDev_ItensLoc, the check runs before the add, so AddJoinCondition is called
            ''' only when the key is absent and a second condition is never added under this name.
            ''' </summary>
            Public ReadOnly Property UsrDev_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrDev_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("UsrDev_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrDev_ItensLoc", _ItensPatLoc.Parameters.UsrDev_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataEntr_ItensLoc follows the same shape. The literal key and the constructor's
            ''' first argument are the only places the column name appears as text.
            ''' </summary>
            Public ReadOnly Property DataEntr_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataEntr_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("DataEntr_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataEntr_ItensLoc", _ItensPatLoc.Parameters.DataEntr_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For DataDev_ItensLoc, once the first read has registered the condition, later reads
            ''' through any path that looks up this key see the same object.
            ''' </summary>
            Public ReadOnly Property DataDev_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataDev_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("DataDev_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataDev_ItensLoc", _ItensPatLoc.Parameters.DataDev_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For Obs_ItensLoc, only the column name passed in makes this condition differ from
            ''' its neighbours. The operand, the flags and the table argument are identical.
            ''' </summary>
            Public ReadOnly Property Obs_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obs_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("Obs_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Obs_ItensLoc", _ItensPatLoc.Parameters.Obs_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Anexos_ItensLoc is handled like every other column, with no special case for its
            ''' kind of data.
            ''' </summary>
            Public ReadOnly Property Anexos_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Anexos_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("Anexos_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Anexos_ItensLoc", _ItensPatLoc.Parameters.Anexos_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrReceb_ItensLoc, DataReceb_ItensLoc, DataCadReceb_ItensLoc and ObsReceb_ItensLoc
            ''' each add at most one condition. Reading all four on an empty clause leaves four
            ''' entries.
            ''' </summary>
            Public ReadOnly Property UsrReceb_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrReceb_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("UsrReceb_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrReceb_ItensLoc", _ItensPatLoc.Parameters.UsrReceb_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataReceb_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataReceb_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("DataReceb_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataReceb_ItensLoc", _ItensPatLoc.Parameters.DataReceb_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For DataCadReceb_ItensLoc, a misspelt key in only the ContainsKey test would never
            ''' match the stored name. Each read would then take the Else branch and try to add
            ''' again.
            ''' </summary>
            Public ReadOnly Property DataCadReceb_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCadReceb_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("DataCadReceb_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCadReceb_ItensLoc", _ItensPatLoc.Parameters.DataCadReceb_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ObsReceb_ItensLoc and ObsDev_ItensLoc share a prefix but not a key, so lookups for
            ''' one never find the other.
            ''' </summary>
            Public ReadOnly Property ObsReceb_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObsReceb_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("ObsReceb_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ObsReceb_ItensLoc", _ItensPatLoc.Parameters.ObsReceb_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsDev_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObsDev_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("ObsDev_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ObsDev_ItensLoc", _ItensPatLoc.Parameters.ObsDev_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For CodRespEq_ItensLoc, the condition's initial operand is Equal, like every column
            ''' in this class. Any other comparison must be set on the returned object.
            ''' </summary>
            Public ReadOnly Property CodRespEq_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodRespEq_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("CodRespEq_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodRespEq_ItensLoc", _ItensPatLoc.Parameters.CodRespEq_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataRespEq_ItensLoc uses the same get-or-create steps. Reading it from two places in
            ''' one query returns a single shared condition.
            ''' </summary>
            Public ReadOnly Property DataRespEq_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataRespEq_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("DataRespEq_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataRespEq_ItensLoc", _ItensPatLoc.Parameters.DataRespEq_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodLocArm_ItensLoc is registered on first read just as the others are. Read it only
            ''' when the join should include this column.
            ''' </summary>
            Public ReadOnly Property CodLocArm_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodLocArm_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("CodLocArm_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodLocArm_ItensLoc", _ItensPatLoc.Parameters.CodLocArm_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For QtdeTempoLoc_ItensLoc, the returned object is a condition to configure, not a
            ''' quantity, so nothing is measured or summed here.
            ''' </summary>
            Public ReadOnly Property QtdeTempoLoc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeTempoLoc_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("QtdeTempoLoc_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("QtdeTempoLoc_ItensLoc", _ItensPatLoc.Parameters.QtdeTempoLoc_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The _Pat suffix is used as it stands: the key, the constructor's name argument, the
            ''' Parameters member and both property names share this exact spelling. Renaming one
            ''' without the others either breaks the build or stops the lookup from finding the
            ''' stored condition.
            ''' </summary>
            Public ReadOnly Property PrecoLocImprodutivo_Pat() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' This key must match the literal passed to the constructor below, character
                    ' for character, including the _Pat suffix.
                    If Me._clause.JoinConditions.ContainsKey("PrecoLocImprodutivo_Pat") Then
                        where = Me._clause.JoinConditions.Item("PrecoLocImprodutivo_Pat")
                    Else
                        ' As with every column here, the table argument stays "ItensPatLoc". Only
                        ' the column name carries the _Pat suffix.
                        where = New Talledex.UAU.DAL.JoinCondition("PrecoLocImprodutivo_Pat", _ItensPatLoc.Parameters.PrecoLocImprodutivo_Pat, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorAcresc_ItensLoc and ValorDesc_ItensLoc are separate keys, each created on its
            ''' own first read.
            ''' </summary>
            Public ReadOnly Property ValorAcresc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorAcresc_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("ValorAcresc_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValorAcresc_ItensLoc", _ItensPatLoc.Parameters.ValorAcresc_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDesc_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorDesc_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("ValorDesc_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValorDesc_ItensLoc", _ItensPatLoc.Parameters.ValorDesc_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorTotal_ItensLoc gets no special treatment. It starts with Equal like any other
            ''' column, and nothing here derives it from ValorAcresc_ItensLoc or ValorDesc_ItensLoc.
            ''' </summary>
            Public ReadOnly Property ValorTotal_ItensLoc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorTotal_ItensLoc") Then
                        where = Me._clause.JoinConditions.Item("ValorTotal_ItensLoc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ValorTotal_ItensLoc", _ItensPatLoc.Parameters.ValorTotal_ItensLoc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensPatLoc")
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' This is the last column of the class. A new column goes in as another
                    ' property of this same shape, with its key, name and Parameters member all
                    ' matching.
                    Return where
                End Get
            End Property
        End Class

    End Class

#End Region

End Class
