' Gives a join clause for _UnidadeDetalhe one JoinCondition per column, all kept in the
' JoinConditions dictionary of the single JoinParameter passed to the constructor. Each column
' property on JoinClause caches its condition in a private field. On the first read it asks
' TearOffJoinParameter, which returns the entry under the column's bare name or creates and
' registers one. AddJoinCondition reaches the same dictionary with keys that are either a bare
' parameter name or another clause's alias and column in brackets. ClearJoinConditions empties the
' dictionary and the cached fields together, so reads after it register fresh conditions, while
' result columns bypass the dictionary and go straight to the join parameter.
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _UnidadeDetalhe
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

#Region "Join Parameter Properties"
#End Region

        ''' <summary>
        ''' JParameter must not be Nothing. Nothing here checks it, and every later member uses
        ''' it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' The reference is stored as given, so two clauses built on one JoinParameter see and
            ' change the same dictionary and the same result columns. AddJoinCondition also reads
            ' this field on another clause to get that clause's JoinedAlias.
            _joinparameter = JParameter
        End Sub

#Region "Properties"

        ''' <summary>
        ''' Created on the first read and kept for the life of this clause. It wraps the same
        ''' join parameter, so every condition it registers lands in the dictionary that
        ''' AddJoinCondition searches.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off is built on the first read of TearOff, or of any column property
                ' whose field is still Nothing. It is never rebuilt afterwards, not even by
                ' ClearJoinConditions.
                If _tearOff Is Nothing Then
                    ' The tear-off keeps no cache of its own, so reusing this one instance after
                    ' ClearJoinConditions does no harm: its next lookup sees the emptied
                    ' dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Result columns are kept in the join parameter, not in this clause.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed through unchanged, and this method adds no check for Nothing,
            ' empty or repeated names. What happens on those inputs is decided by
            ' AddResultColumnFromJoinedTable.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes only the result columns taken from the joined table. Registered join
        ''' conditions stay in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Neither the join conditions nor the cached column fields are touched here, so a
            ' fully reset clause needs both this call and ClearJoinConditions.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and sets the _..._J fields of this clause back to
        ''' Nothing. TearOff reads after this build and register new ones,
        ''' because their lookups now miss.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Both steps below are needed. Clearing only the dictionary would leave each property
            ' returning its old cached condition, which is no longer registered. Resetting only
            ' the fields would let the tear-off find and hand back the same old entries.
            _joinparameter.JoinConditions.Clear()
            ' Every column property's backing field has to appear in this list. A field left out
            ' keeps serving its pre-clear condition after the dictionary is emptied, and its
            ' property never registers a new one.
            _Empresa_udt_J = Nothing
            _Prod_udt_J = Nothing
            _NumPer_udt_J = Nothing
            _ComplEnd_udt_J = Nothing
            _ReferEnd_udt_J = Nothing
            _DiasAlugar_udt_J = Nothing
            _PorcTaxaAdm_udt_J = Nothing
            _ValCondominio_udt_J = Nothing
            _CodPesCapta_udt_J = Nothing
            _DataCapta_udt_J = Nothing
            _UsrCad_udt_J = Nothing
            _DataCad_udt_J = Nothing
            _TipoContrato_udt_J = Nothing
            _NumEdf_udt_J = Nothing
            _NumFin_udt_J = Nothing
            _NumBrrLogBrr_udt_J = Nothing
            _NumLogrLogBrr_udt_J = Nothing
            _Anuncio_udt_J = Nothing
            _CodPesRespon_udt_J = Nothing
            _ReterPrimAluguel_udt_J = Nothing
            _NaoDeclaraDimob_udt_J = Nothing
            _TipoImovel_Udt_J = Nothing
            _Descr_udt_J = Nothing
            _QtdeParcPrimAluguel_udt_J = Nothing
            _PorcPrimAluguel_udt_J = Nothing
            _QtdeAnuncio_udt_J = Nothing
            _QtdeQuarto_udt_J = Nothing
            _QtdeSuite_udt_J = Nothing
            _QtdeGaragem_udt_J = Nothing
            _TipoUnidShop_udt_J = Nothing
            _NumLojaShop_udt_J = Nothing
            _FrenteShop_udt_J = Nothing
            _LarguraShop_udt_J = Nothing
            _ProfundShop_udt_J = Nothing
            _AreaUtilConstruida_udt_J = Nothing
            _NumFatorLocal_udt_J = Nothing
            _DataContrato_udt_J = Nothing
            _UnidadesCRD_udt_J = Nothing
            _ValorM2_udt_J = Nothing
            _PorcentCRD_udt_J = Nothing
            _AreaTotalConstruida_udt_J = Nothing
            _NumEnd_udt_J = Nothing
            _AreaTerreno_udt_J = Nothing
            _QtdeBanheiros_udt_J = Nothing
            _TipoImovelDAI_udt_J = Nothing
            _NumQT_udt_J = Nothing
            _Pavimento_udt_J = Nothing
            _IdentificacaoOnus_udt_J = Nothing
            _ClassificacaoDirecionamento_udt_J = Nothing
            _StatusUnidade_udt_J = Nothing
            _TipoUnidMultipropriedade_udt_J = Nothing
            ' The order of these resets does not matter, because no property is read between them.
            ' Adding a column means adding its field here, a property on this clause and a member
            ' on the tear-off.
            _NumUnidFisica_udt_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition registered under a derived name. It creates and registers one
        ''' only when the name is new, so repeated calls with the same clause and parameter
        ''' return one shared object. ColumnParameter must not be Nothing, because its Name is
        ''' read on both branches.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Both locals are set on every path before the Return: ConditionName by the first If
            ' and item by the second.
            Dim item As Talledex.UAU.DAL.JoinCondition
            Dim ConditionName As String

            ' Nothing means the condition is tied to no other clause and the key takes the bare
            ' form. Any clause passed in, this one included, gives the bracketed form.
            If FromJoinClause Is Nothing Then
                ' Without a source clause the key is the bare name. Replace drops every "@",
                ' not only a leading one, so "@Prod_udt" becomes "Prod_udt". When that result
                ' equals a column property's key, this call and that property share the same
                ' registered condition.
                ConditionName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The key pairs the other clause's alias with this parameter's column name.
                ' With alias "U" and a parameter named "@Prod_udt", the key is
                ' "[U].[Prod_udt]". A bracketed key never equals the bare keys the column
                ' properties use, so qualified conditions and column-property conditions sit
                ' side by side in the dictionary.
                ConditionName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup is by the exact string built above. Names that differ only in
            ' brackets or alias count as different conditions.
            If _joinparameter.JoinConditions.ContainsKey(ConditionName) = True Then
                ' The existing object is returned unchanged. Nothing from this call's
                ' arguments is applied to it.
                item = _joinparameter.JoinConditions(ConditionName)
            Else
                ' The caller's Operand is stored only here, at creation. The last argument is
                ' Nothing, whereas the tear-off properties pass "UnidadeDetalhe". When a bare key
                ' from this method matches a column's key, the form the dictionary holds depends
                ' on which call ran first.
                item = New Talledex.UAU.DAL.JoinCondition(ConditionName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                ' Registration goes through the join parameter, so the condition is visible to
                ' anything that later reads JoinConditions. This line runs only when the key
                ' is absent, so this method never registers the same name twice.
                _joinparameter.AddJoinCondition(item)
            End If

            ' Never Nothing: it is either the condition already registered or the one just
            ' created.
            Return item
        End Function

        ''' <summary>
        ''' The first read may register a new condition in the shared join parameter, so reading
        ''' this property has an effect. Later reads return the cached object until
        ''' ClearJoinConditions resets the field.
        ''' </summary>
        Public ReadOnly Property Empresa_udt As Talledex.UAU.DAL.JoinCondition
            Get
                ' The field test skips the tear-off call once a condition is cached. Clearing
                ' the dictionary through ClearJoinConditions also resets the field.
                If _Empresa_udt_J Is Nothing Then
                    ' Only a Nothing field triggers this call. If other code empties
                    ' JoinConditions directly while this field still holds a condition, that stale
                    ' condition keeps being returned here.
                    _Empresa_udt_J = Me.TearOff.Empresa_udt
                End If

                ' The same instance comes back on every read, so settings made on it carry
                ' over to later reads.
                Return _Empresa_udt_J
            End Get
        End Property
        Public ReadOnly Property Prod_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _Prod_udt_J Is Nothing Then
                    _Prod_udt_J = Me.TearOff.Prod_udt
                End If

                ' From here on, the dictionary is not consulted again until ClearJoinConditions
                ' sets _Prod_udt_J back to Nothing.
                Return _Prod_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Example: the first read registers "NumPer_udt", so the dictionary grows by one. A second
        ''' read returns the field without touching the dictionary, so the count stays the same.
        ''' </summary>
        Public ReadOnly Property NumPer_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPer_udt_J Is Nothing Then
                    _NumPer_udt_J = Me.TearOff.NumPer_udt
                End If

                Return _NumPer_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Two clauses on one JoinParameter each keep their own _ComplEnd_udt_J, but both fields
        ''' end up on the single condition stored under "ComplEnd_udt". The second clause's tear-off
        ''' finds the first clause's entry.
        ''' </summary>
        Public ReadOnly Property ComplEnd_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _ComplEnd_udt_J Is Nothing Then
                    _ComplEnd_udt_J = Me.TearOff.ComplEnd_udt
                End If

                Return _ComplEnd_udt_J
            End Get
        End Property
        ''' <summary>
        ''' After ClearJoinConditions runs on one of two clauses that share a JoinParameter, the
        ''' other clause's _ReferEnd_udt_J still holds the old condition, which is no longer in the
        ''' dictionary.
        ''' </summary>
        Public ReadOnly Property ReferEnd_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _ReferEnd_udt_J Is Nothing Then
                    _ReferEnd_udt_J = Me.TearOff.ReferEnd_udt
                End If

                Return _ReferEnd_udt_J
            End Get
        End Property
        ''' <summary>
        ''' The getter returns the field, not a fresh tear-off result. If a caller later replaces
        ''' the dictionary entry under "DiasAlugar_udt", this property still returns the first
        ''' object it cached.
        ''' </summary>
        Public ReadOnly Property DiasAlugar_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _DiasAlugar_udt_J Is Nothing Then
                    _DiasAlugar_udt_J = Me.TearOff.DiasAlugar_udt
                End If

                Return _DiasAlugar_udt_J
            End Get
        End Property
        ''' <summary>
        ''' The condition cached in _PorcTaxaAdm_udt_J has operand Equal, unless the key
        ''' "PorcTaxaAdm_udt" already held an entry created some other way.
        ''' </summary>
        Public ReadOnly Property PorcTaxaAdm_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcTaxaAdm_udt_J Is Nothing Then
                    _PorcTaxaAdm_udt_J = Me.TearOff.PorcTaxaAdm_udt
                End If

                Return _PorcTaxaAdm_udt_J
            End Get
        End Property
        ''' <summary>
        ''' A bracketed entry such as "[U].[ValCondominio_udt]" from AddJoinCondition has a
        ''' different key. Reading this property therefore still creates its own bare-key condition
        ''' beside it, and the dictionary then holds two entries for this column.
        ''' </summary>
        Public ReadOnly Property ValCondominio_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValCondominio_udt_J Is Nothing Then
                    _ValCondominio_udt_J = Me.TearOff.ValCondominio_udt
                End If

                Return _ValCondominio_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _CodPesCapta_udt_J. The tear-off builds it with
        ''' _UnidadeDetalhe.Parameters.CodPesCapta_udt as its parameter.
        ''' </summary>
        Public ReadOnly Property CodPesCapta_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodPesCapta_udt_J Is Nothing Then
                    _CodPesCapta_udt_J = Me.TearOff.CodPesCapta_udt
                End If

                Return _CodPesCapta_udt_J
            End Get
        End Property
        ''' <summary>
        ''' A read before any write to the dictionary always takes the create branch of the
        ''' tear-off, so the first reader decides nothing but the timing of registration.
        ''' </summary>
        Public ReadOnly Property DataCapta_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCapta_udt_J Is Nothing Then
                    _DataCapta_udt_J = Me.TearOff.DataCapta_udt
                End If

                Return _DataCapta_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Same cache pattern over _UsrCad_udt_J. Its key "UsrCad_udt" is reached through
        ''' AddJoinCondition only when the parameter's name, minus every "@", is exactly that
        ''' string.
        ''' </summary>
        Public ReadOnly Property UsrCad_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_udt_J Is Nothing Then
                    _UsrCad_udt_J = Me.TearOff.UsrCad_udt
                End If

                Return _UsrCad_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Reading this property inside a loop costs one field test per pass after the first,
        ''' because the tear-off is skipped once _DataCad_udt_J is set.
        ''' </summary>
        Public ReadOnly Property DataCad_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_udt_J Is Nothing Then
                    _DataCad_udt_J = Me.TearOff.DataCad_udt
                End If

                Return _DataCad_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Backed by _TipoContrato_udt_J. A clause never read through this property leaves no
        ''' "TipoContrato_udt" entry in the dictionary.
        ''' </summary>
        Public ReadOnly Property TipoContrato_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoContrato_udt_J Is Nothing Then
                    _TipoContrato_udt_J = Me.TearOff.TipoContrato_udt
                End If

                Return _TipoContrato_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Backed by _NumEdf_udt_J. The tear-off key is "NumEdf_udt".
        ''' </summary>
        Public ReadOnly Property NumEdf_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumEdf_udt_J Is Nothing Then
                    _NumEdf_udt_J = Me.TearOff.NumEdf_udt
                End If

                Return _NumEdf_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Backed by _NumFin_udt_J. The tear-off key is "NumFin_udt", and the condition is built
        ''' from _UnidadeDetalhe.Parameters.NumFin_udt.
        ''' </summary>
        Public ReadOnly Property NumFin_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumFin_udt_J Is Nothing Then
                    _NumFin_udt_J = Me.TearOff.NumFin_udt
                End If

                Return _NumFin_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Backed by _NumBrrLogBrr_udt_J. The key "NumBrrLogBrr_udt" is a plain string here, so
        ''' renaming the property alone does not change the key.
        ''' </summary>
        Public ReadOnly Property NumBrrLogBrr_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumBrrLogBrr_udt_J Is Nothing Then
                    _NumBrrLogBrr_udt_J = Me.TearOff.NumBrrLogBrr_udt
                End If

                Return _NumBrrLogBrr_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Backed by _NumLogrLogBrr_udt_J. Like its neighbours, it registers on the first read
        ''' only.
        ''' </summary>
        Public ReadOnly Property NumLogrLogBrr_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumLogrLogBrr_udt_J Is Nothing Then
                    _NumLogrLogBrr_udt_J = Me.TearOff.NumLogrLogBrr_udt
                End If

                Return _NumLogrLogBrr_udt_J
            End Get
        End Property
        ''' <summary>
        ''' From this column on, the condition comes from the tear-off member of the same name,
        ''' called only while _Anuncio_udt_J is Nothing.
        ''' </summary>
        Public ReadOnly Property Anuncio_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anuncio_udt_J Is Nothing Then
                    _Anuncio_udt_J = Me.TearOff.Anuncio_udt
                End If

                Return _Anuncio_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _CodPesRespon_udt_J. Repeated reads return one instance until the next
        ''' ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property CodPesRespon_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodPesRespon_udt_J Is Nothing Then
                    _CodPesRespon_udt_J = Me.TearOff.CodPesRespon_udt
                End If

                Return _CodPesRespon_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _ReterPrimAluguel_udt_J. Any change made on the returned condition is seen by
        ''' every later reader of this property on this clause.
        ''' </summary>
        Public ReadOnly Property ReterPrimAluguel_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _ReterPrimAluguel_udt_J Is Nothing Then
                    _ReterPrimAluguel_udt_J = Me.TearOff.ReterPrimAluguel_udt
                End If

                Return _ReterPrimAluguel_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _NaoDeclaraDimob_udt_J and reset with the other fields in ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property NaoDeclaraDimob_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NaoDeclaraDimob_udt_J Is Nothing Then
                    _NaoDeclaraDimob_udt_J = Me.TearOff.NaoDeclaraDimob_udt
                End If

                Return _NaoDeclaraDimob_udt_J
            End Get
        End Property
        ''' <summary>
        ''' The property and its field keep the capital U of TipoImovel_Udt. The tear-off member it
        ''' reads carries the same spelling.
        ''' </summary>
        Public ReadOnly Property TipoImovel_Udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoImovel_Udt_J Is Nothing Then
                    _TipoImovel_Udt_J = Me.TearOff.TipoImovel_Udt
                End If

                Return _TipoImovel_Udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _Descr_udt_J. The first read may add an entry to the shared dictionary.
        ''' </summary>
        Public ReadOnly Property Descr_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descr_udt_J Is Nothing Then
                    _Descr_udt_J = Me.TearOff.Descr_udt
                End If

                Return _Descr_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _QtdeParcPrimAluguel_udt_J. It follows the same single-fetch rule as the
        ''' columns above.
        ''' </summary>
        Public ReadOnly Property QtdeParcPrimAluguel_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeParcPrimAluguel_udt_J Is Nothing Then
                    _QtdeParcPrimAluguel_udt_J = Me.TearOff.QtdeParcPrimAluguel_udt
                End If

                Return _QtdeParcPrimAluguel_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _PorcPrimAluguel_udt_J.
        ''' </summary>
        Public ReadOnly Property PorcPrimAluguel_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcPrimAluguel_udt_J Is Nothing Then
                    _PorcPrimAluguel_udt_J = Me.TearOff.PorcPrimAluguel_udt
                End If

                Return _PorcPrimAluguel_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _QtdeAnuncio_udt_J. This field is distinct from _Anuncio_udt_J, so the two
        ''' properties never share a condition through this clause's cache.
        ''' </summary>
        Public ReadOnly Property QtdeAnuncio_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeAnuncio_udt_J Is Nothing Then
                    _QtdeAnuncio_udt_J = Me.TearOff.QtdeAnuncio_udt
                End If

                Return _QtdeAnuncio_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _QtdeQuarto_udt_J.
        ''' </summary>
        Public ReadOnly Property QtdeQuarto_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeQuarto_udt_J Is Nothing Then
                    _QtdeQuarto_udt_J = Me.TearOff.QtdeQuarto_udt
                End If

                Return _QtdeQuarto_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _QtdeSuite_udt_J.
        ''' </summary>
        Public ReadOnly Property QtdeSuite_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeSuite_udt_J Is Nothing Then
                    _QtdeSuite_udt_J = Me.TearOff.QtdeSuite_udt
                End If

                Return _QtdeSuite_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _QtdeGaragem_udt_J.
        ''' </summary>
        Public ReadOnly Property QtdeGaragem_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeGaragem_udt_J Is Nothing Then
                    _QtdeGaragem_udt_J = Me.TearOff.QtdeGaragem_udt
                End If

                Return _QtdeGaragem_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _TipoUnidShop_udt_J. It and the other Shop columns below each keep a separate
        ''' field and tear-off member.
        ''' </summary>
        Public ReadOnly Property TipoUnidShop_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoUnidShop_udt_J Is Nothing Then
                    _TipoUnidShop_udt_J = Me.TearOff.TipoUnidShop_udt
                End If

                Return _TipoUnidShop_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _NumLojaShop_udt_J.
        ''' </summary>
        Public ReadOnly Property NumLojaShop_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumLojaShop_udt_J Is Nothing Then
                    _NumLojaShop_udt_J = Me.TearOff.NumLojaShop_udt
                End If

                Return _NumLojaShop_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _FrenteShop_udt_J.
        ''' </summary>
        Public ReadOnly Property FrenteShop_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _FrenteShop_udt_J Is Nothing Then
                    _FrenteShop_udt_J = Me.TearOff.FrenteShop_udt
                End If

                Return _FrenteShop_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _LarguraShop_udt_J.
        ''' </summary>
        Public ReadOnly Property LarguraShop_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _LarguraShop_udt_J Is Nothing Then
                    _LarguraShop_udt_J = Me.TearOff.LarguraShop_udt
                End If

                Return _LarguraShop_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _ProfundShop_udt_J.
        ''' </summary>
        Public ReadOnly Property ProfundShop_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _ProfundShop_udt_J Is Nothing Then
                    _ProfundShop_udt_J = Me.TearOff.ProfundShop_udt
                End If

                Return _ProfundShop_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _AreaUtilConstruida_udt_J. This is not the same field as
        ''' _AreaTotalConstruida_udt_J further down.
        ''' </summary>
        Public ReadOnly Property AreaUtilConstruida_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _AreaUtilConstruida_udt_J Is Nothing Then
                    _AreaUtilConstruida_udt_J = Me.TearOff.AreaUtilConstruida_udt
                End If

                Return _AreaUtilConstruida_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _NumFatorLocal_udt_J.
        ''' </summary>
        Public ReadOnly Property NumFatorLocal_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumFatorLocal_udt_J Is Nothing Then
                    _NumFatorLocal_udt_J = Me.TearOff.NumFatorLocal_udt
                End If

                Return _NumFatorLocal_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _DataContrato_udt_J.
        ''' </summary>
        Public ReadOnly Property DataContrato_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataContrato_udt_J Is Nothing Then
                    _DataContrato_udt_J = Me.TearOff.DataContrato_udt
                End If

                Return _DataContrato_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _UnidadesCRD_udt_J.
        ''' </summary>
        Public ReadOnly Property UnidadesCRD_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _UnidadesCRD_udt_J Is Nothing Then
                    _UnidadesCRD_udt_J = Me.TearOff.UnidadesCRD_udt
                End If

                Return _UnidadesCRD_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _ValorM2_udt_J.
        ''' </summary>
        Public ReadOnly Property ValorM2_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValorM2_udt_J Is Nothing Then
                    _ValorM2_udt_J = Me.TearOff.ValorM2_udt
                End If

                Return _ValorM2_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _PorcentCRD_udt_J.
        ''' </summary>
        Public ReadOnly Property PorcentCRD_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcentCRD_udt_J Is Nothing Then
                    _PorcentCRD_udt_J = Me.TearOff.PorcentCRD_udt
                End If

                Return _PorcentCRD_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _AreaTotalConstruida_udt_J.
        ''' </summary>
        Public ReadOnly Property AreaTotalConstruida_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _AreaTotalConstruida_udt_J Is Nothing Then
                    _AreaTotalConstruida_udt_J = Me.TearOff.AreaTotalConstruida_udt
                End If

                Return _AreaTotalConstruida_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _NumEnd_udt_J.
        ''' </summary>
        Public ReadOnly Property NumEnd_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumEnd_udt_J Is Nothing Then
                    _NumEnd_udt_J = Me.TearOff.NumEnd_udt
                End If

                Return _NumEnd_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _AreaTerreno_udt_J.
        ''' </summary>
        Public ReadOnly Property AreaTerreno_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _AreaTerreno_udt_J Is Nothing Then
                    _AreaTerreno_udt_J = Me.TearOff.AreaTerreno_udt
                End If

                Return _AreaTerreno_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _QtdeBanheiros_udt_J.
        ''' </summary>
        Public ReadOnly Property QtdeBanheiros_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeBanheiros_udt_J Is Nothing Then
                    _QtdeBanheiros_udt_J = Me.TearOff.QtdeBanheiros_udt
                End If

                Return _QtdeBanheiros_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _TipoImovelDAI_udt_J. This field is separate from _TipoImovel_Udt_J, so the
        ''' two properties cache independently.
        ''' </summary>
        Public ReadOnly Property TipoImovelDAI_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoImovelDAI_udt_J Is Nothing Then
                    _TipoImovelDAI_udt_J = Me.TearOff.TipoImovelDAI_udt
                End If

                Return _TipoImovelDAI_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _NumQT_udt_J.
        ''' </summary>
        Public ReadOnly Property NumQT_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumQT_udt_J Is Nothing Then
                    _NumQT_udt_J = Me.TearOff.NumQT_udt
                End If

                Return _NumQT_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _Pavimento_udt_J.
        ''' </summary>
        Public ReadOnly Property Pavimento_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _Pavimento_udt_J Is Nothing Then
                    _Pavimento_udt_J = Me.TearOff.Pavimento_udt
                End If

                Return _Pavimento_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _IdentificacaoOnus_udt_J.
        ''' </summary>
        Public ReadOnly Property IdentificacaoOnus_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _IdentificacaoOnus_udt_J Is Nothing Then
                    _IdentificacaoOnus_udt_J = Me.TearOff.IdentificacaoOnus_udt
                End If

                Return _IdentificacaoOnus_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _ClassificacaoDirecionamento_udt_J.
        ''' </summary>
        Public ReadOnly Property ClassificacaoDirecionamento_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _ClassificacaoDirecionamento_udt_J Is Nothing Then
                    _ClassificacaoDirecionamento_udt_J = Me.TearOff.ClassificacaoDirecionamento_udt
                End If

                Return _ClassificacaoDirecionamento_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _StatusUnidade_udt_J.
        ''' </summary>
        Public ReadOnly Property StatusUnidade_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _StatusUnidade_udt_J Is Nothing Then
                    _StatusUnidade_udt_J = Me.TearOff.StatusUnidade_udt
                End If

                Return _StatusUnidade_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _TipoUnidMultipropriedade_udt_J.
        ''' </summary>
        Public ReadOnly Property TipoUnidMultipropriedade_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoUnidMultipropriedade_udt_J Is Nothing Then
                    _TipoUnidMultipropriedade_udt_J = Me.TearOff.TipoUnidMultipropriedade_udt
                End If

                Return _TipoUnidMultipropriedade_udt_J
            End Get
        End Property
        ''' <summary>
        ''' Cached in _NumUnidFisica_udt_J. It is the last field reset in ClearJoinConditions, and
        ''' any column added after it needs its own reset line there too.
        ''' </summary>
        Public ReadOnly Property NumUnidFisica_udt As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumUnidFisica_udt_J Is Nothing Then
                    _NumUnidFisica_udt_J = Me.TearOff.NumUnidFisica_udt
                End If

                ' As with every column property here, the value is never Nothing once the tear-off
                ' has returned a condition.
                Return _NumUnidFisica_udt_J
            End Get
        End Property
#End Region

        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' Offers one property per column. Each finds or creates the condition under that
            ''' column's fixed key. It holds only the join parameter and keeps no state of its
            ''' own, so the dictionary decides what exists.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Only the reference is stored. A Nothing clause is not caught here; it fails on
                ' the first property read, where JoinConditions is dereferenced.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' This is the only field, and every property reads and writes the live dictionary
            ''' through it, never a copy.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' In Visual Basic, assigning to the property name sets the value the getter
            ''' returns. Every read checks the dictionary first, so repeated reads return the
            ''' registered instance rather than a fresh one.
            ''' </summary>
            Public ReadOnly Property Empresa_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The key string appears three times: in the lookup, the indexer and the
                    ' constructor. All three must stay identical. If they diverge, the lookup
                    ' never matches and every read builds and registers another condition.
                    If _clause.JoinConditions.ContainsKey("Empresa_udt") Then
                        ' On a hit, the dictionary is searched twice, once by ContainsKey and once
                        ' by the indexer, and nothing is written.
                        Empresa_udt = _clause.JoinConditions("Empresa_udt")
                    Else
                        ' The arguments are fixed: an empty string, operand Equal, False, Nothing,
                        ' and "UnidadeDetalhe" last, with the parameter from
                        ' _UnidadeDetalhe.Parameters. Getting a different operand under this key
                        ' means registering it first through JoinClause.AddJoinCondition with no
                        ' source clause.
                        Empresa_udt = New Talledex.UAU.DAL.JoinCondition("Empresa_udt", _UnidadeDetalhe.Parameters.Empresa_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        ' Registration happens after the return value is set. The next read keyed
                        ' "Empresa_udt", on this or any other tear-off over the same
                        ' JoinParameter, then takes the lookup branch.
                        _clause.AddJoinCondition(Empresa_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same find-or-create rule as Empresa_udt, keyed "Prod_udt". A condition added
            ''' through AddJoinCondition without a source clause under that same bare name is
            ''' picked up here too.
            ''' </summary>
            Public ReadOnly Property Prod_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Prod_udt") Then
                        Prod_udt = _clause.JoinConditions("Prod_udt")
                    Else
                        ' The arguments follow the Empresa_udt layout; only the key string and the
                        ' parameter differ.
                        Prod_udt = New Talledex.UAU.DAL.JoinCondition("Prod_udt", _UnidadeDetalhe.Parameters.Prod_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(Prod_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "NumPer_udt". A miss adds exactly one entry, and a hit adds
            ''' none.
            ''' </summary>
            Public ReadOnly Property NumPer_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumPer_udt") Then
                        NumPer_udt = _clause.JoinConditions("NumPer_udt")
                    Else
                        NumPer_udt = New Talledex.UAU.DAL.JoinCondition("NumPer_udt", _UnidadeDetalhe.Parameters.NumPer_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(NumPer_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "ComplEnd_udt", built from
            ''' _UnidadeDetalhe.Parameters.ComplEnd_udt on a miss.
            ''' </summary>
            Public ReadOnly Property ComplEnd_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ComplEnd_udt") Then
                        ComplEnd_udt = _clause.JoinConditions("ComplEnd_udt")
                    Else
                        ComplEnd_udt = New Talledex.UAU.DAL.JoinCondition("ComplEnd_udt", _UnidadeDetalhe.Parameters.ComplEnd_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(ComplEnd_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "ReferEnd_udt". A tear-off made by another clause over the same
            ''' JoinParameter returns the same entry.
            ''' </summary>
            Public ReadOnly Property ReferEnd_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ReferEnd_udt") Then
                        ReferEnd_udt = _clause.JoinConditions("ReferEnd_udt")
                    Else
                        ReferEnd_udt = New Talledex.UAU.DAL.JoinCondition("ReferEnd_udt", _UnidadeDetalhe.Parameters.ReferEnd_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(ReferEnd_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "DiasAlugar_udt". The created condition always starts with
            ''' operand Equal.
            ''' </summary>
            Public ReadOnly Property DiasAlugar_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DiasAlugar_udt") Then
                        DiasAlugar_udt = _clause.JoinConditions("DiasAlugar_udt")
                    Else
                        DiasAlugar_udt = New Talledex.UAU.DAL.JoinCondition("DiasAlugar_udt", _UnidadeDetalhe.Parameters.DiasAlugar_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(DiasAlugar_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "PorcTaxaAdm_udt".
            ''' </summary>
            Public ReadOnly Property PorcTaxaAdm_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcTaxaAdm_udt") Then
                        PorcTaxaAdm_udt = _clause.JoinConditions("PorcTaxaAdm_udt")
                    Else
                        PorcTaxaAdm_udt = New Talledex.UAU.DAL.JoinCondition("PorcTaxaAdm_udt", _UnidadeDetalhe.Parameters.PorcTaxaAdm_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(PorcTaxaAdm_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "ValCondominio_udt". Bracketed keys for this column from
            ''' JoinClause.AddJoinCondition are never matched here.
            ''' </summary>
            Public ReadOnly Property ValCondominio_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("ValCondominio_udt") Then
                        ValCondominio_udt = _clause.JoinConditions("ValCondominio_udt")
                    Else
                        ValCondominio_udt = New Talledex.UAU.DAL.JoinCondition("ValCondominio_udt", _UnidadeDetalhe.Parameters.ValCondominio_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(ValCondominio_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "CodPesCapta_udt".
            ''' </summary>
            Public ReadOnly Property CodPesCapta_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodPesCapta_udt") Then
                        CodPesCapta_udt = _clause.JoinConditions("CodPesCapta_udt")
                    Else
                        CodPesCapta_udt = New Talledex.UAU.DAL.JoinCondition("CodPesCapta_udt", _UnidadeDetalhe.Parameters.CodPesCapta_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(CodPesCapta_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "DataCapta_udt".
            ''' </summary>
            Public ReadOnly Property DataCapta_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCapta_udt") Then
                        DataCapta_udt = _clause.JoinConditions("DataCapta_udt")
                    Else
                        DataCapta_udt = New Talledex.UAU.DAL.JoinCondition("DataCapta_udt", _UnidadeDetalhe.Parameters.DataCapta_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(DataCapta_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "UsrCad_udt".
            ''' </summary>
            Public ReadOnly Property UsrCad_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrCad_udt") Then
                        UsrCad_udt = _clause.JoinConditions("UsrCad_udt")
                    Else
                        UsrCad_udt = New Talledex.UAU.DAL.JoinCondition("UsrCad_udt", _UnidadeDetalhe.Parameters.UsrCad_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(UsrCad_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "DataCad_udt".
            ''' </summary>
            Public ReadOnly Property DataCad_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCad_udt") Then
                        DataCad_udt = _clause.JoinConditions("DataCad_udt")
                    Else
                        DataCad_udt = New Talledex.UAU.DAL.JoinCondition("DataCad_udt", _UnidadeDetalhe.Parameters.DataCad_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(DataCad_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "TipoContrato_udt".
            ''' </summary>
            Public ReadOnly Property TipoContrato_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoContrato_udt") Then
                        TipoContrato_udt = _clause.JoinConditions("TipoContrato_udt")
                    Else
                        TipoContrato_udt = New Talledex.UAU.DAL.JoinCondition("TipoContrato_udt", _UnidadeDetalhe.Parameters.TipoContrato_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(TipoContrato_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "NumEdf_udt".
            ''' </summary>
            Public ReadOnly Property NumEdf_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumEdf_udt") Then
                        NumEdf_udt = _clause.JoinConditions("NumEdf_udt")
                    Else
                        NumEdf_udt = New Talledex.UAU.DAL.JoinCondition("NumEdf_udt", _UnidadeDetalhe.Parameters.NumEdf_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(NumEdf_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "NumFin_udt".
            ''' </summary>
            Public ReadOnly Property NumFin_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumFin_udt") Then
                        NumFin_udt = _clause.JoinConditions("NumFin_udt")
                    Else
                        NumFin_udt = New Talledex.UAU.DAL.JoinCondition("NumFin_udt", _UnidadeDetalhe.Parameters.NumFin_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(NumFin_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "NumBrrLogBrr_udt".
            ''' </summary>
            Public ReadOnly Property NumBrrLogBrr_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumBrrLogBrr_udt") Then
                        NumBrrLogBrr_udt = _clause.JoinConditions("NumBrrLogBrr_udt")
                    Else
                        NumBrrLogBrr_udt = New Talledex.UAU.DAL.JoinCondition("NumBrrLogBrr_udt", _UnidadeDetalhe.Parameters.NumBrrLogBrr_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(NumBrrLogBrr_udt)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Find-or-create under "NumLogrLogBrr_udt". Like every tear-off member, it does no
            ''' caching and so re-checks the dictionary on each call.
            ''' </summary>
            Public ReadOnly Property NumLogrLogBrr_udt() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumLogrLogBrr_udt") Then
                        NumLogrLogBrr_udt = _clause.JoinConditions("NumLogrLogBrr_udt")
                    Else
                        NumLogrLogBrr_udt = New Talledex.UAU.DAL.JoinCondition("NumLogrLogBrr_udt", _UnidadeDetalhe.Parameters.NumLogrLogBrr_udt, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "UnidadeDetalhe")
                        _clause.AddJoinCondition(NumLogrLogBrr_udt)
                    End If
                End Get
            End Property

        End Class

    End Class
#End Region
End Class
