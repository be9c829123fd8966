' Builds query pieces for one entity on top of SqlClientEntity. The aggregate tear-off turns each
' column into an AggregateParameter and registers it on the owning entity's query, while
' JoinClause wraps a single JoinParameter and exposes the entity's columns as join conditions.
' Aggregate properties create and register a fresh object on every read. Join column properties
' instead fetch a condition once from a lazily built TearOffJoinParameter and cache it per column.
' AddJoinCondition keeps conditions unique by a key built from the column name and an optional
' alias, and ClearJoinConditions empties that shared collection and drops the cached conditions so
' later reads fetch them again.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ControleComissao
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this property is not side-effect free: each read builds a new
            ''' AggregateParameter and registers it on the entity's query. Reading it twice adds two
            ''' aggregates for the same column, so read it once and keep the returned object. The
            ''' same holds for every property in this class.
            ''' </summary>
            Public ReadOnly Property Obra_ctrc() As AggregateParameter
                Get
                    ' The column name string must match the column behind Parameters.Obra_ctrc.
                    ' The two are kept in step by hand in every property below.
                    Dim where As AggregateParameter = New AggregateParameter("Obra_ctrc", Parameters.Obra_ctrc)
                    ' Registration happens before the object is returned, so anything the caller
                    ' sets on it afterwards changes the aggregate already held by the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the very object the query now holds, so configuring it
                    ' needs no second attach call. Discarding the return value still leaves the
                    ' aggregate registered on the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Follows the same create, register and return steps as Obra_ctrc. Any read counts,
            ''' including one made by a debugger watch or a logging statement, and each one adds
            ''' another aggregate for NumVend_ctrc.
            ''' </summary>
            Public ReadOnly Property NumVend_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumVend_ctrc", Parameters.NumVend_ctrc)
                    ' The query is reached through the enclosing AggregateClause's _clause link to
                    ' its entity. Aggregates from this tear-off therefore pile up on that one
                    ' entity's query and on no other entity's.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumComissao_ctrc() As AggregateParameter
                Get
                    ' Nothing here looks for an aggregate already registered for NumComissao_ctrc.
                    ' Three reads leave three aggregates for this column on the query.
                    Dim where As AggregateParameter = New AggregateParameter("NumComissao_ctrc", Parameters.NumComissao_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCargo_ctrc", Parameters.CodCargo_ctrc)
                    ' If _clause, its _entity or the Query is Nothing, this line throws, and the
                    ' freshly built parameter is dropped without being returned.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValComissao_ctrc() As AggregateParameter
                Get
                    ' Every read constructs a new AggregateParameter, so two reads return two
                    ' distinct objects. A setting made on the first is not seen through the
                    ' second, although both stay registered.
                    Dim where As AggregateParameter = New AggregateParameter("ValComissao_ctrc", Parameters.ValComissao_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_ctrc() As AggregateParameter
                Get
                    ' Despite its name, the local where holds an aggregate parameter. It is passed
                    ' only to AddAggregateParameter and returned, never used as a filter.
                    Dim where As AggregateParameter = New AggregateParameter("DataPgto_ctrc", Parameters.DataPgto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentVenda_ctrc() As AggregateParameter
                Get
                    ' The only per-column parts of this body are the name string and the
                    ' Parameters member, and the rest is identical. A new column is added by
                    ' copying a property and changing exactly those two spots.
                    Dim where As AggregateParameter = New AggregateParameter("PorcentVenda_ctrc", Parameters.PorcentVenda_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_ctrc() As AggregateParameter
                Get
                    ' Parameters.Status_ctrc is read on every call, so the aggregate takes
                    ' whatever parameter object that member yields at the moment of the read.
                    Dim where As AggregateParameter = New AggregateParameter("Status_ctrc", Parameters.Status_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarProcesso_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("GerarProcesso_ctrc", Parameters.GerarProcesso_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumProc_ctrc", Parameters.NumProc_ctrc)
                    ' A read inside a loop registers one aggregate per iteration. Move the read
                    ' above the loop when a single aggregate on NumProc_ctrc is wanted.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataLiberacao_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataLiberacao_ctrc", Parameters.DataLiberacao_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrPagou_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrPagou_ctrc", Parameters.UsrPagou_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCancelou_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCancelou_ctrc", Parameters.UsrCancelou_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelou_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCancelou_ctrc", Parameters.DataCancelou_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_ctrc() As AggregateParameter
                Get
                    ' Reading this property only to test it for Nothing still registers an
                    ' aggregate. The Get never yields Nothing, because New always produces an
                    ' object and the line that could throw comes before the return.
                    Dim where As AggregateParameter = New AggregateParameter("Obs_ctrc", Parameters.Obs_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ctrc() As AggregateParameter
                Get
                    ' The class offers no way to obtain the AggregateParameter for Anexos_ctrc
                    ' without also registering it, because building and registering happen in the
                    ' same getter.
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_ctrc", Parameters.Anexos_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_ctrc", Parameters.EmpresaProc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_ctrc() As AggregateParameter
                Get
                    ' ObraProc_ctrc and Obra_ctrc are separate names here and build separate
                    ' aggregates. A slip that swaps the two strings still compiles and aggregates
                    ' the other column.
                    Dim where As AggregateParameter = New AggregateParameter("ObraProc_ctrc", Parameters.ObraProc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcrescimo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAcrescimo_ctrc", Parameters.DataAcrescimo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAcrescimo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAcrescimo_ctrc", Parameters.UsrAcrescimo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAcrescimo_ctrc() As AggregateParameter
                Get
                    ' The getter neither reads nor changes any state of the tear-off itself. All
                    ' of its effect lands on the entity's query.
                    Dim where As AggregateParameter = New AggregateParameter("ValAcrescimo_ctrc", Parameters.ValAcrescimo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDesconto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataDesconto_ctrc", Parameters.DataDesconto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrDesconto_ctrc() As AggregateParameter
                Get
                    ' The target query is looked up through _clause._entity on each read rather
                    ' than held by the tear-off. Any tear-off reaching the same entity therefore
                    ' registers onto the same query.
                    Dim where As AggregateParameter = New AggregateParameter("UsrDesconto_ctrc", Parameters.UsrDesconto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDesconto_ctrc", Parameters.ValDesconto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PgtoDireto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PgtoDireto_ctrc", Parameters.PgtoDireto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLanc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoLanc_ctrc", Parameters.TipoLanc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRecibo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumRecibo_ctrc", Parameters.NumRecibo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrLiberacao_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrLiberacao_ctrc", Parameters.UsrLiberacao_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpresaBanco_ctrc", Parameters.EmpresaBanco_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ctrc() As AggregateParameter
                Get
                    ' The order in which a caller reads these properties is the order in which
                    ' AddAggregateParameter is called on the query.
                    Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_ctrc", Parameters.NumeroBanco_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContaBanco_ctrc", Parameters.ContaBanco_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevPgto_ctrc() As AggregateParameter
                Get
                    ' Reading several of these properties in one expression, for example as two
                    ' arguments of one call, registers each of them as the arguments are
                    ' evaluated.
                    Dim where As AggregateParameter = New AggregateParameter("DataPrevPgto_ctrc", Parameters.DataPrevPgto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumParc_ctrc", Parameters.NumParc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_ctc() As AggregateParameter
                Get
                    ' The column string keeps the _ctc suffix of this property and its Parameters
                    ' member, unlike the _ctrc columns above. When copying a neighbouring
                    ' property, the suffix must be adjusted in both places.
                    Dim where As AggregateParameter = New AggregateParameter("NumParcGer_ctc", Parameters.NumParcGer_ctc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_ctc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoPar_ctc", Parameters.TipoPar_ctc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusEscritura_ctc() As AggregateParameter
                Get
                    ' The Parameters member is checked by the compiler, but the column string is
                    ' not. A mistyped name in the string still builds, and the two halves of the
                    ' aggregate then name different columns.
                    Dim where As AggregateParameter = New AggregateParameter("StatusEscritura_ctc", Parameters.StatusEscritura_ctc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class
    End Class

#End Region
#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' All members delegate to this JoinParameter. Two JoinClause instances built over the same
        ''' JoinParameter therefore share join conditions and result columns.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' No check for Nothing is made here. A Nothing JParameter is stored as is, and the
            ' failure shows up later at the first member that reaches through _joinparameter.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and reused afterwards, so all column properties of this clause work
        ''' through one TearOffJoinParameter bound to the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' ClearJoinConditions does not reset _tearOff, so the tear-off built here keeps
                ' serving the column properties after conditions are cleared.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column name goes to the joined table's result list as given. No alias or brackets
        ''' are added here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' No duplicate check happens here. Passing the same name twice hands it to the
            ' JoinParameter twice, and what that produces is decided by
            ' AddResultColumnFromJoinedTable.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column taken from the joined table, not only the ones added through
        ''' this clause.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' The cached join conditions and the JoinConditions collection are left untouched;
            ' only result columns are removed.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared condition collection, including conditions added through
        ''' AddJoinCondition. Other JoinClause instances over the same JoinParameter see the change.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Being Protected, this reset is reachable from this class and types derived from it,
            ' not from outside callers. The collection is emptied first. Clearing it alone would
            ' leave each column property returning a condition fetched before the clear.
            Me._joinparameter.JoinConditions.Clear()
            ' Setting each cache to Nothing makes the next read of a column property ask TearOff
            ' again. Only this instance's fields are reset. Another JoinClause over the same
            ' JoinParameter keeps its cached conditions even though the shared collection is now
            ' empty.
            Me._Empresa_ctrc_J = Nothing
            Me._CodPes_ctrc_J = Nothing
            Me._Obra_ctrc_J = Nothing
            Me._NumVend_ctrc_J = Nothing
            Me._NumComissao_ctrc_J = Nothing
            Me._CodCargo_ctrc_J = Nothing
            Me._ValComissao_ctrc_J = Nothing
            Me._DataPgto_ctrc_J = Nothing
            Me._PorcentVenda_ctrc_J = Nothing
            Me._Status_ctrc_J = Nothing
            Me._GerarProcesso_ctrc_J = Nothing
            Me._NumProc_ctrc_J = Nothing
            Me._DataLiberacao_ctrc_J = Nothing
            Me._UsrPagou_ctrc_J = Nothing
            Me._UsrCancelou_ctrc_J = Nothing
            Me._DataCancelou_ctrc_J = Nothing
            Me._Obs_ctrc_J = Nothing
            Me._Anexos_ctrc_J = Nothing
            Me._EmpresaProc_ctrc_J = Nothing
            Me._ObraProc_ctrc_J = Nothing
            Me._DataAcrescimo_ctrc_J = Nothing
            Me._UsrAcrescimo_ctrc_J = Nothing
            Me._ValAcrescimo_ctrc_J = Nothing
            Me._DataDesconto_ctrc_J = Nothing
            Me._UsrDesconto_ctrc_J = Nothing
            Me._ValDesconto_ctrc_J = Nothing
            Me._PgtoDireto_ctrc_J = Nothing
            Me._TipoLanc_ctrc_J = Nothing
            Me._NumRecibo_ctrc_J = Nothing
            Me._UsrLiberacao_ctrc_J = Nothing
            Me._EmpresaBanco_ctrc_J = Nothing
            Me._NumeroBanco_ctrc_J = Nothing
            Me._ContaBanco_ctrc_J = Nothing
            Me._DataPrevPgto_ctrc_J = Nothing
            Me._NumParc_ctrc_J = Nothing
            ' Every backing field declared below has a matching reset in this list. A column added
            ' later needs its own line here, or its property keeps returning the condition cached
            ' before the clear.
            Me._NumParcGer_ctc_J = Nothing
            Me._TipoPar_ctc_J = Nothing
            Me._StatusEscritura_ctc_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for the source column, creating it only if none is registered yet.
        ''' A second call for the same source column returns the first condition instead of adding a
        ''' duplicate.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause _
                                          , ByVal ColumnParameter As UAUADODB.Parameter _
                                          , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
                                          ) As JoinCondition

            ' This name is both the left side of the condition and the key in JoinConditions.
            Dim FromColumnName As String

            ' With no source clause the name stays unqualified. With one, it is qualified by that
            ' clause's alias, so the same column coming from two different joined tables yields
            ' two distinct keys and two conditions.
            If FromJoinClause Is Nothing Then
                ' Parameter names carry an "@" prefix; stripping it gives the bare column name.
                ' Example: "@Obra_ctrc" becomes "Obra_ctrc". Every "@" in the name is removed, not
                ' only a leading one.
                FromColumnName = CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "")
            Else
                ' Example: alias "C1" with parameter "@Obra_ctrc" gives "[C1].[Obra_ctrc]". The
                ' brackets keep aliases or column names that clash with SQL keywords usable.
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & CType(ColumnParameter, UAUADODB._Parameter).Name.Replace("@", "") & "]"
            End If
            ' Exactly one branch below assigns jc, so the function ends with a condition unless
            ' something throws first. For example, a Nothing ColumnParameter fails at its Name
            ' read above.
            Dim jc As JoinCondition

            ' Lookup is by the exact key built above. A qualified and an unqualified name for the
            ' same column are different keys.
            If Me._joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                ' The stored condition comes back as it is, and the Operand and ColumnParameter of
                ' this call are not applied. Example: a first call with Equal and a later call
                ' with another operand for the same key both return the condition built with
                ' Equal.
                jc = Me._joinparameter.JoinConditions.Item(FromColumnName)
            Else
                ' A new condition is built with the given operand and the column parameter on its
                ' right side.
                jc = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Adding it to the JoinParameter is what makes the lookup above find it on later
                ' calls with the same source column.
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        ''' <summary>
        ''' Fetched from TearOff on first read and cached in the backing field. Later reads return
        ''' the same JoinCondition instance, so settings made on it persist across reads. Every
        ''' column property below follows this pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_ctrc() As JoinCondition
            Get
                ' The Nothing test is the only guard. If TearOff.Empresa_ctrc itself returns
                ' Nothing, the field stays Nothing and every later read asks TearOff again.
                If _Empresa_ctrc_J Is Nothing Then
                    ' The first column read on a clause also triggers creation of the tear-off
                    ' through the TearOff property.
                    _Empresa_ctrc_J = TearOff.Empresa_ctrc
                End If

                Return _Empresa_ctrc_J

            End Get
        End Property

        Public ReadOnly Property CodPes_ctrc() As JoinCondition
            Get
                If _CodPes_ctrc_J Is Nothing Then
                    ' The cache is per JoinClause, not per JoinParameter. A second JoinClause over
                    ' the same JoinParameter has its own field and its own tear-off, and fetches
                    ' CodPes_ctrc separately.
                    _CodPes_ctrc_J = TearOff.CodPes_ctrc
                End If

                Return _CodPes_ctrc_J

            End Get
        End Property

        Public ReadOnly Property Obra_ctrc() As JoinCondition
            Get
                If _Obra_ctrc_J Is Nothing Then
                    _Obra_ctrc_J = TearOff.Obra_ctrc
                End If

                Return _Obra_ctrc_J

            End Get
        End Property

        Public ReadOnly Property NumVend_ctrc() As JoinCondition
            Get
                If _NumVend_ctrc_J Is Nothing Then
                    ' After ClearJoinConditions runs on this instance, the field is Nothing again.
                    ' The next read then fetches NumVend_ctrc anew instead of returning the
                    ' condition from before the clear.
                    _NumVend_ctrc_J = TearOff.NumVend_ctrc
                End If

                Return _NumVend_ctrc_J

            End Get
        End Property

        Public ReadOnly Property NumComissao_ctrc() As JoinCondition
            Get
                If _NumComissao_ctrc_J Is Nothing Then
                    _NumComissao_ctrc_J = TearOff.NumComissao_ctrc
                End If

                Return _NumComissao_ctrc_J

            End Get
        End Property

        Public ReadOnly Property CodCargo_ctrc() As JoinCondition
            Get
                If _CodCargo_ctrc_J Is Nothing Then
                    ' The property has no setter. ClearJoinConditions followed by a fresh read is
                    ' how the cached CodCargo_ctrc condition gets replaced.
                    _CodCargo_ctrc_J = TearOff.CodCargo_ctrc
                End If

                Return _CodCargo_ctrc_J

            End Get
        End Property

        Public ReadOnly Property ValComissao_ctrc() As JoinCondition
            Get
                If _ValComissao_ctrc_J Is Nothing Then
                    _ValComissao_ctrc_J = TearOff.ValComissao_ctrc
                End If

                Return _ValComissao_ctrc_J

            End Get
        End Property

        Public ReadOnly Property DataPgto_ctrc() As JoinCondition
            Get
                If _DataPgto_ctrc_J Is Nothing Then
                    ' Two reads of DataPgto_ctrc return the same object reference until a clear,
                    ' so reference comparisons between them are equal.
                    _DataPgto_ctrc_J = TearOff.DataPgto_ctrc
                End If

                Return _DataPgto_ctrc_J

            End Get
        End Property

        Public ReadOnly Property PorcentVenda_ctrc() As JoinCondition
            Get
                If _PorcentVenda_ctrc_J Is Nothing Then
                    _PorcentVenda_ctrc_J = TearOff.PorcentVenda_ctrc
                End If

                Return _PorcentVenda_ctrc_J

            End Get
        End Property

        Public ReadOnly Property Status_ctrc() As JoinCondition
            Get
                If _Status_ctrc_J Is Nothing Then
                    ' This Status_ctrc and Status_ctrc on the aggregate tear-off take different
                    ' paths. This one hands back a cached JoinCondition, while that one registers
                    ' a new aggregate on each read.
                    _Status_ctrc_J = TearOff.Status_ctrc
                End If

                Return _Status_ctrc_J

            End Get
        End Property

        Public ReadOnly Property GerarProcesso_ctrc() As JoinCondition
            Get
                If _GerarProcesso_ctrc_J Is Nothing Then
                    _GerarProcesso_ctrc_J = TearOff.GerarProcesso_ctrc
                End If

                Return _GerarProcesso_ctrc_J

            End Get
        End Property

        Public ReadOnly Property NumProc_ctrc() As JoinCondition
            Get
                If _NumProc_ctrc_J Is Nothing Then
                    ' References a caller kept from reads made before a clear still point to the
                    ' old condition object. Only the cache inside this clause is dropped.
                    _NumProc_ctrc_J = TearOff.NumProc_ctrc
                End If

                Return _NumProc_ctrc_J

            End Get
        End Property

        Public ReadOnly Property DataLiberacao_ctrc() As JoinCondition
            Get
                If _DataLiberacao_ctrc_J Is Nothing Then
                    _DataLiberacao_ctrc_J = TearOff.DataLiberacao_ctrc
                End If

                Return _DataLiberacao_ctrc_J

            End Get
        End Property

        Public ReadOnly Property UsrPagou_ctrc() As JoinCondition
            Get
                If _UsrPagou_ctrc_J Is Nothing Then
                    _UsrPagou_ctrc_J = TearOff.UsrPagou_ctrc
                End If

                Return _UsrPagou_ctrc_J

            End Get
        End Property

        Public ReadOnly Property UsrCancelou_ctrc() As JoinCondition
            Get
                If _UsrCancelou_ctrc_J Is Nothing Then
                    _UsrCancelou_ctrc_J = TearOff.UsrCancelou_ctrc
                End If

                Return _UsrCancelou_ctrc_J

            End Get
        End Property

        Public ReadOnly Property DataCancelou_ctrc() As JoinCondition
            Get
                If _DataCancelou_ctrc_J Is Nothing Then
                    ' Cached conditions stay for the life of this JoinClause. Nothing in this
                    ' class releases them apart from ClearJoinConditions.
                    _DataCancelou_ctrc_J = TearOff.DataCancelou_ctrc
                End If

                Return _DataCancelou_ctrc_J

            End Get
        End Property

        Public ReadOnly Property Obs_ctrc() As JoinCondition
            Get
                If _Obs_ctrc_J Is Nothing Then
                    _Obs_ctrc_J = TearOff.Obs_ctrc
                End If

                Return _Obs_ctrc_J

            End Get
        End Property

        Public ReadOnly Property Anexos_ctrc() As JoinCondition
            Get
                If _Anexos_ctrc_J Is Nothing Then
                    _Anexos_ctrc_J = TearOff.Anexos_ctrc
                End If

                Return _Anexos_ctrc_J

            End Get
        End Property

        Public ReadOnly Property EmpresaProc_ctrc() As JoinCondition
            Get
                If _EmpresaProc_ctrc_J Is Nothing Then
                    _EmpresaProc_ctrc_J = TearOff.EmpresaProc_ctrc
                End If

                Return _EmpresaProc_ctrc_J

            End Get
        End Property

        Public ReadOnly Property ObraProc_ctrc() As JoinCondition
            Get
                If _ObraProc_ctrc_J Is Nothing Then
                    ' ObraProc_ctrc and Obra_ctrc have separate fields and separate conditions.
                    ' Fetching one never fills the other's cache.
                    _ObraProc_ctrc_J = TearOff.ObraProc_ctrc
                End If

                Return _ObraProc_ctrc_J

            End Get
        End Property

        Public ReadOnly Property DataAcrescimo_ctrc() As JoinCondition
            Get
                If _DataAcrescimo_ctrc_J Is Nothing Then
                    _DataAcrescimo_ctrc_J = TearOff.DataAcrescimo_ctrc
                End If

                Return _DataAcrescimo_ctrc_J

            End Get
        End Property

        Public ReadOnly Property UsrAcrescimo_ctrc() As JoinCondition
            Get
                If _UsrAcrescimo_ctrc_J Is Nothing Then
                    _UsrAcrescimo_ctrc_J = TearOff.UsrAcrescimo_ctrc
                End If

                Return _UsrAcrescimo_ctrc_J

            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_ctrc() As JoinCondition
            Get
                If _ValAcrescimo_ctrc_J Is Nothing Then
                    _ValAcrescimo_ctrc_J = TearOff.ValAcrescimo_ctrc
                End If

                Return _ValAcrescimo_ctrc_J

            End Get
        End Property

        Public ReadOnly Property DataDesconto_ctrc() As JoinCondition
            Get
                If _DataDesconto_ctrc_J Is Nothing Then
                    ' Each column property touches only its own backing field, so reading
                    ' DataDesconto_ctrc leaves every other cached condition as it was.
                    _DataDesconto_ctrc_J = TearOff.DataDesconto_ctrc
                End If

                Return _DataDesconto_ctrc_J

            End Get
        End Property

        Public ReadOnly Property UsrDesconto_ctrc() As JoinCondition
            Get
                If _UsrDesconto_ctrc_J Is Nothing Then
                    _UsrDesconto_ctrc_J = TearOff.UsrDesconto_ctrc
                End If

                Return _UsrDesconto_ctrc_J

            End Get
        End Property

        Public ReadOnly Property ValDesconto_ctrc() As JoinCondition
            Get
                If _ValDesconto_ctrc_J Is Nothing Then
                    _ValDesconto_ctrc_J = TearOff.ValDesconto_ctrc
                End If

                Return _ValDesconto_ctrc_J

            End Get
        End Property

        Public ReadOnly Property PgtoDireto_ctrc() As JoinCondition
            Get
                If _PgtoDireto_ctrc_J Is Nothing Then
                    _PgtoDireto_ctrc_J = TearOff.PgtoDireto_ctrc
                End If

                Return _PgtoDireto_ctrc_J

            End Get
        End Property

        Public ReadOnly Property TipoLanc_ctrc() As JoinCondition
            Get
                If _TipoLanc_ctrc_J Is Nothing Then
                    _TipoLanc_ctrc_J = TearOff.TipoLanc_ctrc
                End If

                Return _TipoLanc_ctrc_J

            End Get
        End Property

        Public ReadOnly Property NumRecibo_ctrc() As JoinCondition
            Get
                If _NumRecibo_ctrc_J Is Nothing Then
                    _NumRecibo_ctrc_J = TearOff.NumRecibo_ctrc
                End If

                Return _NumRecibo_ctrc_J

            End Get
        End Property

        Public ReadOnly Property UsrLiberacao_ctrc() As JoinCondition
            Get
                If _UsrLiberacao_ctrc_J Is Nothing Then
                    _UsrLiberacao_ctrc_J = TearOff.UsrLiberacao_ctrc
                End If

                Return _UsrLiberacao_ctrc_J

            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_ctrc() As JoinCondition
            Get
                If _EmpresaBanco_ctrc_J Is Nothing Then
                    _EmpresaBanco_ctrc_J = TearOff.EmpresaBanco_ctrc
                End If

                Return _EmpresaBanco_ctrc_J

            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ctrc() As JoinCondition
            Get
                If _NumeroBanco_ctrc_J Is Nothing Then
                    ' Like each column property, this returns Nothing only when
                    ' TearOff.NumeroBanco_ctrc does. Otherwise the first fetched condition is
                    ' returned on every later read.
                    _NumeroBanco_ctrc_J = TearOff.NumeroBanco_ctrc
                End If

                Return _NumeroBanco_ctrc_J

            End Get
        End Property

        ''' <summary>
        ''' Backing fields for the cached join conditions. Nothing means the condition has not been
        ''' fetched from TearOff yet.
        ''' </summary>
        Private _Empresa_ctrc_J As JoinCondition = Nothing
        ''' <summary>
        ''' Each of these fields is also reset in ClearJoinConditions. Renaming or adding one means
        ''' updating that list too.
        ''' </summary>
        Private _CodPes_ctrc_J As JoinCondition = Nothing
        Private _Obra_ctrc_J As JoinCondition = Nothing
        Private _NumVend_ctrc_J As JoinCondition = Nothing
        Private _NumComissao_ctrc_J As JoinCondition = Nothing
        Private _CodCargo_ctrc_J As JoinCondition = Nothing
        Private _ValComissao_ctrc_J As JoinCondition = Nothing
        Private _DataPgto_ctrc_J As JoinCondition = Nothing
        Private _PorcentVenda_ctrc_J As JoinCondition = Nothing
        Private _Status_ctrc_J As JoinCondition = Nothing
        Private _GerarProcesso_ctrc_J As JoinCondition = Nothing
        Private _NumProc_ctrc_J As JoinCondition = Nothing
        Private _DataLiberacao_ctrc_J As JoinCondition = Nothing
        Private _UsrPagou_ctrc_J As JoinCondition = Nothing
        Private _UsrCancelou_ctrc_J As JoinCondition = Nothing
        Private _DataCancelou_ctrc_J As JoinCondition = Nothing
        Private _Obs_ctrc_J As JoinCondition = Nothing
        Private _Anexos_ctrc_J As JoinCondition = Nothing
        Private _EmpresaProc_ctrc_J As JoinCondition = Nothing
        Private _ObraProc_ctrc_J As JoinCondition = Nothing
        Private _DataAcrescimo_ctrc_J As JoinCondition = Nothing
        Private _UsrAcrescimo_ctrc_J As JoinCondition = Nothing
        Private _ValAcrescimo_ctrc_J As JoinCondition = Nothing
        Private _DataDesconto_ctrc_J As JoinCondition = Nothing
        Private _UsrDesconto_ctrc_J As JoinCondition = Nothing
        Private _ValDesconto_ctrc_J As JoinCondition = Nothing
        Private _PgtoDireto_ctrc_J As JoinCondition = Nothing
        Private _TipoLanc_ctrc_J As JoinCondition = Nothing
        Private _NumRecibo_ctrc_J As JoinCondition = Nothing
        Private _UsrLiberacao_ctrc_J As JoinCondition = Nothing
        Private _EmpresaBanco_ctrc_J As JoinCondition = Nothing
        Private _NumeroBanco_ctrc_J As JoinCondition = Nothing
        Private _ContaBanco_ctrc_J As JoinCondition = Nothing
        Private _DataPrevPgto_ctrc_J As JoinCondition = Nothing
        Private _NumParc_ctrc_J As JoinCondition = Nothing
        Private _NumParcGer_ctc_J As JoinCondition = Nothing
        Private _TipoPar_ctc_J As JoinCondition = Nothing
        Private _StatusEscritura_ctc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once in the constructor and shared with TearOff; all conditions and result columns
        ''' of this clause live here.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Stays Nothing until the TearOff property is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

#End Region
End Class
