' Provides per-column access to join conditions on the ConfigSPEDPisCofins columns, in two nested
' layers. JoinClause has one read-only property per column. Each one fetches a
' Talledex.UAU.DAL.JoinCondition from TearOff on its first non-Nothing read and caches it in that
' column's own field, so later reads hand back the same object. TearOffJoinParameter wraps the
' single Talledex.UAU.DAL.JoinParameter given to its constructor and keeps no per-column state.
' Each of its column properties looks the column name up in the clause's JoinConditions. Only when
' the name is absent does it build a condition with Operand.Equal and the matching Parameters
' member, add it to the clause and return it. Reading a tear-off property is therefore what puts a
' condition into the clause, and conditions enter in the order their properties are first read.
Partial Public MustInherit Class _ConfigSPEDPisCofins
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class JoinClause

        ''' <summary>
        ''' Each property in JoinClause hands out one JoinCondition per JoinClause instance and
        ''' keeps it in its own backing field. Repeated reads return the same object, so changes a
        ''' caller makes to it are still there on later reads.
        ''' </summary>
        Public ReadOnly Property Num_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The field is filled only while it is Nothing. If TearOff yields Nothing, nothing
                ' is cached, and the next read asks TearOff again.
                If _Num_cspc_J Is Nothing Then
                    ' After the first non-Nothing result, this property no longer consults
                    ' TearOff. A different object that TearOff might return later is never seen
                    ' here.
                    _Num_cspc_J = TearOff.Num_cspc
                End If
                ' The value returned is whatever the field holds after the check, which is Nothing
                ' when TearOff gave Nothing on this read. Nothing here replaces it with a default,
                ' so callers that set operands or values on the result must allow for Nothing.
                Return _Num_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' This property and every following one in JoinClause repeat the Num_cspc steps, each with
        ''' its own backing field. A new column needs a field of its own, because two properties
        ''' sharing one field would hand out the same cached condition for different columns.
        ''' </summary>
        Public ReadOnly Property Descricao_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The field also records whether the fetch has happened, since there is no
                ' separate flag. If any code sets it back to Nothing, the next read goes to
                ' TearOff again and may cache a different object.
                If _Descricao_cspc_J Is Nothing Then
                    ' TearOff is evaluated on every call until this line stores a non-Nothing
                    ' result. If TearOff itself is Nothing, the member access throws a
                    ' NullReferenceException and the field stays Nothing, so each later read fails
                    ' the same way.
                    _Descricao_cspc_J = TearOff.Descricao_cspc
                End If
                ' Worked trace: the first read finds the field Nothing, fetches D from
                ' TearOff.Descricao_cspc, stores D and returns it. A second read skips TearOff and
                ' returns D, so an operand set through the first result shows through the second.
                Return _Descricao_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' There is no setter and the getter takes no arguments. The condition this property hands
        ''' out is fixed by the first non-Nothing fetch and cannot be swapped from outside through
        ''' the property.
        ''' </summary>
        Public ReadOnly Property EmpresaEscr_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EmpresaEscr_cspc_J Is Nothing Then
                    ' The TearOff member read here must carry the same name as this property. A
                    ' copied block that still read TearOff.Descricao_cspc would compile, cache
                    ' that other column's condition in this field and return it from then on.
                    _EmpresaEscr_cspc_J = TearOff.EmpresaEscr_cspc
                End If
                ' Two callers reading EmpresaEscr_cspc from the same JoinClause receive one shared
                ' object, so each sees the other's edits. A caller that needs an independent
                ' condition for this column cannot get one from this property.
                Return _EmpresaEscr_cspc_J
            End Get
        End Property

        Public ReadOnly Property Tributacao_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The If, the assignment and the Return must all name the same field. Worked case:
                ' if the test used _Tributacao_cspc_J but the assignment used another field, the
                ' tested one would stay Nothing, and every read would call TearOff again and
                ' return Nothing.
                If _Tributacao_cspc_J Is Nothing Then
                    _Tributacao_cspc_J = TearOff.Tributacao_cspc
                End If
                ' The getter reads and writes only its own field and TearOff, never the fields of
                ' other columns. Reading Tributacao_cspc therefore leaves what the other
                ' properties of this JoinClause return untouched.
                Return _Tributacao_cspc_J
            End Get
        End Property

        Public ReadOnly Property Escrituracao_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Escrituracao_cspc_J Is Nothing Then
                    ' Worked trace with TearOff yielding Nothing, Nothing and then E: the first
                    ' two reads return Nothing and store nothing, the third stores E, and each
                    ' read after that returns E without evaluating TearOff.
                    _Escrituracao_cspc_J = TearOff.Escrituracao_cspc
                End If
                Return _Escrituracao_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' TearOff is not touched for a column until its property is first read. Whatever TearOff's
        ''' members do when evaluated therefore happens only for columns a caller actually asks for,
        ''' and only at that first read.
        ''' </summary>
        Public ReadOnly Property BuscarReceita_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _BuscarReceita_cspc_J Is Nothing Then
                    _BuscarReceita_cspc_J = TearOff.BuscarReceita_cspc
                End If
                ' Once the field is filled, identity is stable: comparing two results of
                ' BuscarReceita_cspc with Is gives True. The same holds for every column property
                ' here after its own field is set.
                Return _BuscarReceita_cspc_J
            End Get
        End Property

        Public ReadOnly Property AtividadePreponderante_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtividadePreponderante_cspc_J Is Nothing Then
                    _AtividadePreponderante_cspc_J = TearOff.AtividadePreponderante_cspc
                End If
                Return _AtividadePreponderante_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' Each JoinClause instance has its own set of fields, so two instances cache separately
        ''' and each fetches from its own TearOff on first read. An edit through one reaches the
        ''' other only if both TearOff reads returned the same object.
        ''' </summary>
        Public ReadOnly Property IncidenciaTributaria_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IncidenciaTributaria_cspc_J Is Nothing Then
                    _IncidenciaTributaria_cspc_J = TearOff.IncidenciaTributaria_cspc
                End If
                Return _IncidenciaTributaria_cspc_J
            End Get
        End Property

        Public ReadOnly Property IndicadorSituacao_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IndicadorSituacao_cspc_J Is Nothing Then
                    _IndicadorSituacao_cspc_J = TearOff.IndicadorSituacao_cspc
                End If
                Return _IndicadorSituacao_cspc_J
            End Get
        End Property

        Public ReadOnly Property ApropriacaoCreditos_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ApropriacaoCreditos_cspc_J Is Nothing Then
                    _ApropriacaoCreditos_cspc_J = TearOff.ApropriacaoCreditos_cspc
                End If
                Return _ApropriacaoCreditos_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' A new column added to JoinClause needs its own private field in the same _J pattern,
        ''' declared in the class, because the getter assigns to it. Without that field the property
        ''' does not compile.
        ''' </summary>
        Public ReadOnly Property NaturezaJuridica_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NaturezaJuridica_cspc_J Is Nothing Then
                    _NaturezaJuridica_cspc_J = TearOff.NaturezaJuridica_cspc
                End If
                Return _NaturezaJuridica_cspc_J
            End Get
        End Property

        Public ReadOnly Property TipoContribuicao_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoContribuicao_cspc_J Is Nothing Then
                    _TipoContribuicao_cspc_J = TearOff.TipoContribuicao_cspc
                End If
                Return _TipoContribuicao_cspc_J
            End Get
        End Property

        Public ReadOnly Property PossuiParceiro_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PossuiParceiro_cspc_J Is Nothing Then
                    _PossuiParceiro_cspc_J = TearOff.PossuiParceiro_cspc
                End If
                Return _PossuiParceiro_cspc_J
            End Get
        End Property

        Public ReadOnly Property ParticipaReceita_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ParticipaReceita_cspc_J Is Nothing Then
                    _ParticipaReceita_cspc_J = TearOff.ParticipaReceita_cspc
                End If
                Return _ParticipaReceita_cspc_J
            End Get
        End Property

        Public ReadOnly Property ParticipaDespesa_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ParticipaDespesa_cspc_J Is Nothing Then
                    _ParticipaDespesa_cspc_J = TearOff.ParticipaDespesa_cspc
                End If
                Return _ParticipaDespesa_cspc_J
            End Get
        End Property

        Public ReadOnly Property PorcParceria_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcParceria_cspc_J Is Nothing Then
                    _PorcParceria_cspc_J = TearOff.PorcParceria_cspc
                End If
                Return _PorcParceria_cspc_J
            End Get
        End Property

        Public ReadOnly Property GerarReceitaFutura_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _GerarReceitaFutura_cspc_J Is Nothing Then
                    _GerarReceitaFutura_cspc_J = TearOff.GerarReceitaFutura_cspc
                End If
                Return _GerarReceitaFutura_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' The result is typed Talledex.UAU.DAL.JoinCondition, the same type the
        ''' TearOffJoinParameter properties construct. Callers can therefore adjust a condition
        ''' obtained from either class in the same way.
        ''' </summary>
        Public ReadOnly Property ApuracaoReceitaBruta_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ApuracaoReceitaBruta_cspc_J Is Nothing Then
                    _ApuracaoReceitaBruta_cspc_J = TearOff.ApuracaoReceitaBruta_cspc
                End If
                Return _ApuracaoReceitaBruta_cspc_J
            End Get
        End Property

        Public ReadOnly Property CodigoReceita_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodigoReceita_cspc_J Is Nothing Then
                    _CodigoReceita_cspc_J = TearOff.CodigoReceita_cspc
                End If
                Return _CodigoReceita_cspc_J
            End Get
        End Property

        Public ReadOnly Property AtivoInat_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtivoInat_cspc_J Is Nothing Then
                    _AtivoInat_cspc_J = TearOff.AtivoInat_cspc
                End If
                Return _AtivoInat_cspc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_cspc_J Is Nothing Then
                    _DataCad_cspc_J = TearOff.DataCad_cspc
                End If
                Return _DataCad_cspc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_cspc_J Is Nothing Then
                    _UsrCad_cspc_J = TearOff.UsrCad_cspc
                End If
                Return _UsrCad_cspc_J
            End Get
        End Property

        Public ReadOnly Property Anexos_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anexos_cspc_J Is Nothing Then
                    _Anexos_cspc_J = TearOff.Anexos_cspc
                End If
                Return _Anexos_cspc_J
            End Get
        End Property

        Public ReadOnly Property PeriodoApuracao_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PeriodoApuracao_cspc_J Is Nothing Then
                    _PeriodoApuracao_cspc_J = TearOff.PeriodoApuracao_cspc
                End If
                Return _PeriodoApuracao_cspc_J
            End Get
        End Property

        Public ReadOnly Property PercentualCisao_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PercentualCisao_cspc_J Is Nothing Then
                    _PercentualCisao_cspc_J = TearOff.PercentualCisao_cspc
                End If
                Return _PercentualCisao_cspc_J
            End Get
        End Property

        Public ReadOnly Property DataSituacaoEspecial_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataSituacaoEspecial_cspc_J Is Nothing Then
                    _DataSituacaoEspecial_cspc_J = TearOff.DataSituacaoEspecial_cspc
                End If
                Return _DataSituacaoEspecial_cspc_J
            End Get
        End Property

        Public ReadOnly Property EstimativaLucroRealAnual_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EstimativaLucroRealAnual_cspc_J Is Nothing Then
                    _EstimativaLucroRealAnual_cspc_J = TearOff.EstimativaLucroRealAnual_cspc
                End If
                Return _EstimativaLucroRealAnual_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' For this column the three names that must agree are PorcAliqIRPJ_cspc,
        ''' _PorcAliqIRPJ_cspc_J and TearOff.PorcAliqIRPJ_cspc. A text search for the column name
        ''' should turn up all of them within this block.
        ''' </summary>
        Public ReadOnly Property PorcAliqIRPJ_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqIRPJ_cspc_J Is Nothing Then
                    _PorcAliqIRPJ_cspc_J = TearOff.PorcAliqIRPJ_cspc
                End If
                Return _PorcAliqIRPJ_cspc_J
            End Get
        End Property

        Public ReadOnly Property PorcAliqCSLL_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqCSLL_cspc_J Is Nothing Then
                    _PorcAliqCSLL_cspc_J = TearOff.PorcAliqCSLL_cspc
                End If
                Return _PorcAliqCSLL_cspc_J
            End Get
        End Property

        Public ReadOnly Property ValLimiteAdicIRPJ_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ValLimiteAdicIRPJ_cspc_J Is Nothing Then
                    _ValLimiteAdicIRPJ_cspc_J = TearOff.ValLimiteAdicIRPJ_cspc
                End If
                Return _ValLimiteAdicIRPJ_cspc_J
            End Get
        End Property

        Public ReadOnly Property PorcAliqAdicIRPJ_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAliqAdicIRPJ_cspc_J Is Nothing Then
                    _PorcAliqAdicIRPJ_cspc_J = TearOff.PorcAliqAdicIRPJ_cspc
                End If
                Return _PorcAliqAdicIRPJ_cspc_J
            End Get
        End Property

        Public ReadOnly Property CodigoCmf_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodigoCmf_cspc_J Is Nothing Then
                    _CodigoCmf_cspc_J = TearOff.CodigoCmf_cspc
                End If
                Return _CodigoCmf_cspc_J
            End Get
        End Property

        Public ReadOnly Property Padrao_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Padrao_cspc_J Is Nothing Then
                    _Padrao_cspc_J = TearOff.Padrao_cspc
                End If
                Return _Padrao_cspc_J
            End Get
        End Property

        ''' <summary>
        ''' Reading CapIRRFRetido_cspc and then CapIRPJTotal_cspc fills two separate fields. Neither
        ''' read affects the other, and reading either one again returns its own cached condition.
        ''' </summary>
        Public ReadOnly Property CapIRRFRetido_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapIRRFRetido_cspc_J Is Nothing Then
                    _CapIRRFRetido_cspc_J = TearOff.CapIRRFRetido_cspc
                End If
                Return _CapIRRFRetido_cspc_J
            End Get
        End Property

        Public ReadOnly Property CapIRPJTotal_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapIRPJTotal_cspc_J Is Nothing Then
                    _CapIRPJTotal_cspc_J = TearOff.CapIRPJTotal_cspc
                End If
                Return _CapIRPJTotal_cspc_J
            End Get
        End Property

        Public ReadOnly Property CapIRPJCredito_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapIRPJCredito_cspc_J Is Nothing Then
                    _CapIRPJCredito_cspc_J = TearOff.CapIRPJCredito_cspc
                End If
                Return _CapIRPJCredito_cspc_J
            End Get
        End Property

        Public ReadOnly Property CapCSLLRetida_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapCSLLRetida_cspc_J Is Nothing Then
                    _CapCSLLRetida_cspc_J = TearOff.CapCSLLRetida_cspc
                End If
                Return _CapCSLLRetida_cspc_J
            End Get
        End Property

        Public ReadOnly Property CapCSLLTotal_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapCSLLTotal_cspc_J Is Nothing Then
                    _CapCSLLTotal_cspc_J = TearOff.CapCSLLTotal_cspc
                End If
                Return _CapCSLLTotal_cspc_J
            End Get
        End Property

        Public ReadOnly Property CapCSLLCredito_cspc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CapCSLLCredito_cspc_J Is Nothing Then
                    _CapCSLLCredito_cspc_J = TearOff.CapCSLLCredito_cspc
                End If
                ' This is the last column property in JoinClause. A column added after it repeats
                ' the same test, fetch and return on a field of its own.
                Return _CapCSLLCredito_cspc_J
            End Get
        End Property

#Region "JoinParameter Class"
        ''' <summary>
        ''' JoinParameter Class
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Wraps one JoinParameter and exposes a property per column. Reading a property is not
            ''' free of side effects: the first read for a column adds a condition to the wrapped
            ''' clause.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                ' The clause is stored without a check. If Nothing is passed, construction still
                ' succeeds, but every property read then fails with a NullReferenceException at
                ' the JoinConditions access.
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Returns the condition the clause already holds for this column, or creates one and
            ''' registers it. Callers can read the property many times and get back the condition
            ''' that the first read put in place.
            ''' </summary>
            Public ReadOnly Property Num_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The local is assigned on both branches before the Return, so the getter
                    ' never returns an unassigned value. The result is either the stored condition
                    ' or the one just built.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' The lookup key, the indexer key and the name passed to the constructor below
                    ' are the same literal. Change all of them together when renaming a column.
                    If Me._clause.JoinConditions.ContainsKey("Num_cspc") Then
                        ' A condition found here is returned as it stands, including any operand
                        ' or value a caller set on it earlier. The defaults below apply only when
                        ' the condition is first created.
                        where = Me._clause.JoinConditions("Num_cspc")
                    Else
                        ' A new condition starts with Operand.Equal and the matching member of
                        ' _ConfigSPEDPisCofins.Parameters. Its last argument is
                        ' "ConfigSPEDPisCofins", the same for every column of this class.
                        where = New Talledex.UAU.DAL.JoinCondition("Num_cspc", _ConfigSPEDPisCofins.Parameters.Num_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        ' The condition is registered before it is returned. Later changes the
                        ' caller makes to the returned object therefore act on the one held by the
                        ' clause, with no further call needed.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' When this read created the condition, the result cannot be Nothing, because
                    ' New never yields Nothing. When the clause already held an entry, the stored
                    ' value comes back as it is, so a Nothing stored under this key would be
                    ' returned as Nothing.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Descricao_cspc and every following property repeat the Num_cspc steps. The column
            ''' literal appears three times per property: in the lookup, in the indexer and as the
            ''' constructor's first argument. Each property also uses its own member of Parameters.
            ''' When copying a property for a new column, all four places must change.
            ''' </summary>
            Public ReadOnly Property Descricao_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' Unlike JoinClause, this class keeps no field per column. Each read runs the
                    ' ContainsKey lookup again, and the clause's collection is the only place
                    ' where the condition is remembered between reads.
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Repeated reads return the first condition only if AddJoinCondition makes it
                    ' findable under "Descricao_cspc". If it were stored under another key, this
                    ' test would fail every time, and each read would build and add a further
                    ' condition.
                    If Me._clause.JoinConditions.ContainsKey("Descricao_cspc") Then
                        ' The indexer is read only after ContainsKey is True. Moving it ahead of
                        ' the test would depend on how JoinConditions treats an absent key, which
                        ' this getter does not handle.
                        where = Me._clause.JoinConditions("Descricao_cspc")
                    Else
                        ' The Parameters member here must match the column literal. A copied
                        ' property that kept the previous member would build a condition whose
                        ' name says one column while its parameter belongs to another.
                        where = New Talledex.UAU.DAL.JoinCondition("Descricao_cspc", _ConfigSPEDPisCofins.Parameters.Descricao_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        ' The Parameters member on the line above is read only when the condition
                        ' is first created. Once the condition exists, later reads never consult
                        ' Parameters again, so a Parameters value that changes afterwards does not
                        ' reach the stored condition.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Reading Descricao_cspc never touches the entry for Num_cspc or any other
                    ' column. Each getter looks up and adds only under its own literal, so at most
                    ' one condition, for its own column, is added per read.
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaEscr_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Keys are matched by whatever comparer JoinConditions uses. The literal here
                    ' must equal the name the condition was stored under as that comparer sees it,
                    ' or the lookup misses and a second condition is built.
                    If Me._clause.JoinConditions.ContainsKey("EmpresaEscr_cspc") Then
                        where = Me._clause.JoinConditions("EmpresaEscr_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EmpresaEscr_cspc", _ConfigSPEDPisCofins.Parameters.EmpresaEscr_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        ' The add comes before the return, so the condition stays in the clause
                        ' even if the caller discards the result unused. A bare read of the
                        ' property is enough to register it.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Worked case on an empty clause: reading EmpresaEscr_cspc, then
                    ' Tributacao_cspc, then EmpresaEscr_cspc again makes two AddJoinCondition
                    ' calls, in that order. The third read takes the found branch and adds
                    ' nothing.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tributacao_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tributacao_cspc") Then
                        where = Me._clause.JoinConditions("Tributacao_cspc")
                    Else
                        ' The arguments after the Parameters member are the same fixed values in
                        ' every property of this class. Only the column literal and the Parameters
                        ' member tell one column's new condition from another's.
                        where = New Talledex.UAU.DAL.JoinCondition("Tributacao_cspc", _ConfigSPEDPisCofins.Parameters.Tributacao_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Escrituracao_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Escrituracao_cspc") Then
                        where = Me._clause.JoinConditions("Escrituracao_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Escrituracao_cspc", _ConfigSPEDPisCofins.Parameters.Escrituracao_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading a property only to inspect it, for example in a debugger watch or a log
            ''' line, still runs this getter. When the clause holds no entry for the column, that
            ''' read adds a condition and so changes what the clause carries.
            ''' </summary>
            Public ReadOnly Property BuscarReceita_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("BuscarReceita_cspc") Then
                        where = Me._clause.JoinConditions("BuscarReceita_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("BuscarReceita_cspc", _ConfigSPEDPisCofins.Parameters.BuscarReceita_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For this column the four places that must agree are the lookup key, the indexer key,
            ''' the first constructor argument and Parameters.AtividadePreponderante_cspc. A search
            ''' for AtividadePreponderante_cspc finds all of them on three lines.
            ''' </summary>
            Public ReadOnly Property AtividadePreponderante_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AtividadePreponderante_cspc") Then
                        where = Me._clause.JoinConditions("AtividadePreponderante_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("AtividadePreponderante_cspc", _ConfigSPEDPisCofins.Parameters.AtividadePreponderante_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read costs one key lookup, and on the column's first read also a construction
            ''' and an add. A caller that adjusts a condition several times can keep the returned
            ''' object instead of reading the property again.
            ''' </summary>
            Public ReadOnly Property IncidenciaTributaria_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IncidenciaTributaria_cspc") Then
                        where = Me._clause.JoinConditions("IncidenciaTributaria_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("IncidenciaTributaria_cspc", _ConfigSPEDPisCofins.Parameters.IncidenciaTributaria_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing in this getter removes a condition. Once an entry for IndicadorSituacao_cspc
            ''' is in the clause, every later read only finds it, however many times the property is
            ''' read.
            ''' </summary>
            Public ReadOnly Property IndicadorSituacao_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IndicadorSituacao_cspc") Then
                        where = Me._clause.JoinConditions("IndicadorSituacao_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("IndicadorSituacao_cspc", _ConfigSPEDPisCofins.Parameters.IndicadorSituacao_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApropriacaoCreditos_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ApropriacaoCreditos_cspc") Then
                        where = Me._clause.JoinConditions("ApropriacaoCreditos_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ApropriacaoCreditos_cspc", _ConfigSPEDPisCofins.Parameters.ApropriacaoCreditos_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaturezaJuridica_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NaturezaJuridica_cspc") Then
                        where = Me._clause.JoinConditions("NaturezaJuridica_cspc")
                    Else
                        ' The trailing literal "ConfigSPEDPisCofins" has no leading underscore,
                        ' unlike the enclosing class name. Copy it exactly as written into any new
                        ' property.
                        where = New Talledex.UAU.DAL.JoinCondition("NaturezaJuridica_cspc", _ConfigSPEDPisCofins.Parameters.NaturezaJuridica_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoContribuicao_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoContribuicao_cspc") Then
                        where = Me._clause.JoinConditions("TipoContribuicao_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoContribuicao_cspc", _ConfigSPEDPisCofins.Parameters.TipoContribuicao_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PossuiParceiro_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PossuiParceiro_cspc") Then
                        where = Me._clause.JoinConditions("PossuiParceiro_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PossuiParceiro_cspc", _ConfigSPEDPisCofins.Parameters.PossuiParceiro_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaReceita_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ParticipaReceita_cspc") Then
                        where = Me._clause.JoinConditions("ParticipaReceita_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ParticipaReceita_cspc", _ConfigSPEDPisCofins.Parameters.ParticipaReceita_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParticipaDespesa_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ParticipaDespesa_cspc") Then
                        where = Me._clause.JoinConditions("ParticipaDespesa_cspc")
                    Else
                        ' Worked case with ParticipaReceita_cspc already in the clause and
                        ' ParticipaDespesa_cspc absent: reading both leaves the first entry
                        ' untouched and adds only the second, so the clause grows by one entry.
                        where = New Talledex.UAU.DAL.JoinCondition("ParticipaDespesa_cspc", _ConfigSPEDPisCofins.Parameters.ParticipaDespesa_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcParceria_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PorcParceria_cspc") Then
                        where = Me._clause.JoinConditions("PorcParceria_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PorcParceria_cspc", _ConfigSPEDPisCofins.Parameters.PorcParceria_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The property name and the column literal are kept identical throughout the class, so
            ''' the property a caller uses also tells which key it reads. A rename must change both,
            ''' or the property would read one key while its name shows another.
            ''' </summary>
            Public ReadOnly Property GerarReceitaFutura_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("GerarReceitaFutura_cspc") Then
                        where = Me._clause.JoinConditions("GerarReceitaFutura_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("GerarReceitaFutura_cspc", _ConfigSPEDPisCofins.Parameters.GerarReceitaFutura_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ApuracaoReceitaBruta_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ApuracaoReceitaBruta_cspc") Then
                        where = Me._clause.JoinConditions("ApuracaoReceitaBruta_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ApuracaoReceitaBruta_cspc", _ConfigSPEDPisCofins.Parameters.ApuracaoReceitaBruta_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' No getter here checks the other columns. A clause can therefore end up holding any
            ''' subset of this class's column conditions: exactly those whose properties were read,
            ''' plus any added by other means.
            ''' </summary>
            Public ReadOnly Property CodigoReceita_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodigoReceita_cspc") Then
                        where = Me._clause.JoinConditions("CodigoReceita_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodigoReceita_cspc", _ConfigSPEDPisCofins.Parameters.CodigoReceita_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtivoInat_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AtivoInat_cspc") Then
                        where = Me._clause.JoinConditions("AtivoInat_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("AtivoInat_cspc", _ConfigSPEDPisCofins.Parameters.AtivoInat_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The condition is created and added within one getter call. If the constructor
            ''' throws, AddJoinCondition is never reached and the clause holds nothing for
            ''' DataCad_cspc, so the next read tries the creation again.
            ''' </summary>
            Public ReadOnly Property DataCad_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_cspc") Then
                        where = Me._clause.JoinConditions("DataCad_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataCad_cspc", _ConfigSPEDPisCofins.Parameters.DataCad_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_cspc") Then
                        where = Me._clause.JoinConditions("UsrCad_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrCad_cspc", _ConfigSPEDPisCofins.Parameters.UsrCad_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If AddJoinCondition throws, the exception leaves the getter and the built condition
            ''' is not returned. Whether the clause kept it depends on AddJoinCondition, and the
            ''' next read's ContainsKey decides between finding it and building another.
            ''' </summary>
            Public ReadOnly Property Anexos_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Anexos_cspc") Then
                        where = Me._clause.JoinConditions("Anexos_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Anexos_cspc", _ConfigSPEDPisCofins.Parameters.Anexos_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PeriodoApuracao_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PeriodoApuracao_cspc") Then
                        where = Me._clause.JoinConditions("PeriodoApuracao_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PeriodoApuracao_cspc", _ConfigSPEDPisCofins.Parameters.PeriodoApuracao_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter takes no value or operand from the caller. The condition starts from the
            ''' fixed defaults, and every further setting is made on the returned object.
            ''' </summary>
            Public ReadOnly Property PercentualCisao_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PercentualCisao_cspc") Then
                        where = Me._clause.JoinConditions("PercentualCisao_cspc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("PercentualCisao_cspc", _ConfigSPEDPisCofins.Parameters.PercentualCisao_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSituacaoEspecial_cspc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataSituacaoEspecial_cspc") Then
                        where = Me._clause.JoinConditions("DataSituacaoEspecial_cspc")
                    Else
                        ' This is the last column property in TearOffJoinParameter. A new property
                        ' added after it copies this block and keeps the constructor's argument
                        ' order: the column literal first, then the Parameters member, then the
                        ' same fixed arguments.
                        where = New Talledex.UAU.DAL.JoinCondition("DataSituacaoEspecial_cspc", _ConfigSPEDPisCofins.Parameters.DataSituacaoEspecial_cspc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' The wrapper keeps nothing but _clause. A fresh TearOffJoinParameter built
                    ' around the same JoinParameter therefore returns these same conditions, while
                    ' one built around a different JoinParameter sees only that clause's entries.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set by the constructor and read by every property. All conditions created through
            ''' one TearOffJoinParameter land in this single JoinParameter, and the lookups see only
            ''' conditions already held there.
            ''' </summary>
            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
#End Region	

    End Class


#End Region	


End Class
