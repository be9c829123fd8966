' Builds equality filter conditions on the contract entity's query, one condition per column. Each
' WhereClause property reads its WhereParameter from the tear-off object the first time and caches
' it. The tear-off creates a parameter from the column name and its Parameters entry with
' Operand.Equal, then adds it to the owning entity's Query under QuerySource. Because of the cache
' in the _..._W fields, repeated reads register a column's condition only once. WhereClauseReset
' empties that cache and flushes the query's where parameters together, keeping both in step.
' AggregateClause here only declares its per-column AggregateParameter slots, owning entity and
' tear-off reference.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Contratos
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

        ''' <summary>
        ''' Returns the Situacao_cont equality condition. The first read builds and registers it
        ''' through TearOff and keeps it in _Situacao_cont_W; later reads return that instance
        ''' without touching the query. Example: reading Situacao_cont twice leaves one
        ''' Situacao_cont condition registered, not two.
        ''' </summary>
        Public ReadOnly Property Situacao_cont() As WhereParameter
            Get
                ' This Nothing test is the only guard against registering twice. The field is
                ' Nothing before the first read and again after WhereClauseReset; Is Nothing also
                ' shows WhereParameter is a reference type.
                If _Situacao_cont_W Is Nothing Then
                    ' Reading the tear-off member is not a plain lookup: it adds the new parameter
                    ' to the entity's query before returning it, so this line is where the
                    ' condition enters the query.
                    _Situacao_cont_W = TearOff.Situacao_cont
                End If
                ' Hands back the same object that was passed to AddWhereParemeter, not a copy, so
                ' work done through the returned reference acts on the registered condition.
                Return _Situacao_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Tipo_Cont_W. If this is read, then WhereClauseReset runs, then it is read
        ''' again, the second read builds and registers a new instance because the reset set the
        ''' field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Tipo_Cont() As WhereParameter
            Get
                If _Tipo_Cont_W Is Nothing Then
                    _Tipo_Cont_W = TearOff.Tipo_Cont
                End If
                Return _Tipo_Cont_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern, cached in _Estagio_Cont_W. Until the first read, no Estagio_Cont
        ''' condition is added, so merely constructing the clause filters nothing.
        ''' </summary>
        Public ReadOnly Property Estagio_Cont() As WhereParameter
            Get
                If _Estagio_Cont_W Is Nothing Then
                    _Estagio_Cont_W = TearOff.Estagio_Cont
                End If
                Return _Estagio_Cont_W
            End Get
        End Property

        ''' <summary>
        ''' The condition starts as an equality test, because the tear-off passes Operand.Equal. Any
        ''' other comparison has to come from the returned parameter.
        ''' </summary>
        Public ReadOnly Property Obs_cont() As WhereParameter
            Get
                If _Obs_cont_W Is Nothing Then
                    _Obs_cont_W = TearOff.Obs_cont
                End If
                Return _Obs_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Status_cont_W. Each property reads and writes only its own field, so reading
        ''' Status_cont never registers or clears another column's condition.
        ''' </summary>
        Public ReadOnly Property Status_cont() As WhereParameter
            Get
                If _Status_cont_W Is Nothing Then
                    _Status_cont_W = TearOff.Status_cont
                End If
                Return _Status_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _CondPag_cont_W. A column is registered in the order its property is first
        ''' read, not in the order the properties are declared.
        ''' </summary>
        Public ReadOnly Property CondPag_cont() As WhereParameter
            Get
                If _CondPag_cont_W Is Nothing Then
                    _CondPag_cont_W = TearOff.CondPag_cont
                End If
                Return _CondPag_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _EndPag_cont_W. Like every accessor here, it needs TearOff to return a live
        ''' tear-off; the getter does not check it for Nothing.
        ''' </summary>
        Public ReadOnly Property EndPag_cont() As WhereParameter
            Get
                If _EndPag_cont_W Is Nothing Then
                    _EndPag_cont_W = TearOff.EndPag_cont
                End If
                Return _EndPag_cont_W
            End Get
        End Property

        Public ReadOnly Property CondEnt_cont() As WhereParameter
            Get
                If _CondEnt_cont_W Is Nothing Then
                    _CondEnt_cont_W = TearOff.CondEnt_cont
                End If
                Return _CondEnt_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _TipoPgto_cont_W. The cache sits on the clause instance, so two separate
        ''' WhereClause objects would each register their own TipoPgto_cont condition.
        ''' </summary>
        Public ReadOnly Property TipoPgto_cont() As WhereParameter
            Get
                If _TipoPgto_cont_W Is Nothing Then
                    _TipoPgto_cont_W = TearOff.TipoPgto_cont
                End If
                Return _TipoPgto_cont_W
            End Get
        End Property

        Public ReadOnly Property TipoEndPag_cont() As WhereParameter
            Get
                If _TipoEndPag_cont_W Is Nothing Then
                    _TipoEndPag_cont_W = TearOff.TipoEndPag_cont
                End If
                Return _TipoEndPag_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Anexos_Cont_W. It registers through the same tear-off path as the other
        ''' columns, with no special handling for this column.
        ''' </summary>
        Public ReadOnly Property Anexos_Cont() As WhereParameter
            Get
                If _Anexos_Cont_W Is Nothing Then
                    _Anexos_Cont_W = TearOff.Anexos_Cont
                End If
                Return _Anexos_Cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Controle_cont_W. Reading this property in a loop still adds only one
        ''' condition until the next WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Controle_cont() As WhereParameter
            Get
                If _Controle_cont_W Is Nothing Then
                    _Controle_cont_W = TearOff.Controle_cont
                End If
                Return _Controle_cont_W
            End Get
        End Property

        Public ReadOnly Property TipoCont_cont() As WhereParameter
            Get
                If _TipoCont_cont_W Is Nothing Then
                    _TipoCont_cont_W = TearOff.TipoCont_cont
                End If
                Return _TipoCont_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _EmpPaga_cont_W. The field has no setter, so the cache can only be filled by
        ''' this getter and emptied by WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property EmpPaga_cont() As WhereParameter
            Get
                If _EmpPaga_cont_W Is Nothing Then
                    _EmpPaga_cont_W = TearOff.EmpPaga_cont
                End If
                Return _EmpPaga_cont_W
            End Get
        End Property

        Public ReadOnly Property EmpFatura_cont() As WhereParameter
            Get
                If _EmpFatura_cont_W Is Nothing Then
                    _EmpFatura_cont_W = TearOff.EmpFatura_cont
                End If
                Return _EmpFatura_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _TipoServMat_Cont_W. It follows the same check, fill and return sequence as
        ''' the properties above.
        ''' </summary>
        Public ReadOnly Property TipoServMat_Cont() As WhereParameter
            Get
                If _TipoServMat_Cont_W Is Nothing Then
                    _TipoServMat_Cont_W = TearOff.TipoServMat_Cont
                End If
                Return _TipoServMat_Cont_W
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_Cont() As WhereParameter
            Get
                If _CasaDecQtde_Cont_W Is Nothing Then
                    _CasaDecQtde_Cont_W = TearOff.CasaDecQtde_Cont
                End If
                Return _CasaDecQtde_Cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _CasaDecPreco_Cont_W. It is independent of CasaDecQtde_Cont: reading one never
        ''' registers the other.
        ''' </summary>
        Public ReadOnly Property CasaDecPreco_Cont() As WhereParameter
            Get
                If _CasaDecPreco_Cont_W Is Nothing Then
                    _CasaDecPreco_Cont_W = TearOff.CasaDecPreco_Cont
                End If
                Return _CasaDecPreco_Cont_W
            End Get
        End Property

        Public ReadOnly Property MotivoAlter_cont() As WhereParameter
            Get
                If _MotivoAlter_cont_W Is Nothing Then
                    _MotivoAlter_cont_W = TearOff.MotivoAlter_cont
                End If
                Return _MotivoAlter_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _CarenciaBloqueioPrazo_cont_W. The field name, the tear-off member and the
        ''' reset line must all use this same name for the cache to work.
        ''' </summary>
        Public ReadOnly Property CarenciaBloqueioPrazo_cont() As WhereParameter
            Get
                If _CarenciaBloqueioPrazo_cont_W Is Nothing Then
                    _CarenciaBloqueioPrazo_cont_W = TearOff.CarenciaBloqueioPrazo_cont
                End If
                Return _CarenciaBloqueioPrazo_cont_W
            End Get
        End Property

        Public ReadOnly Property Banco_cont() As WhereParameter
            Get
                If _Banco_cont_W Is Nothing Then
                    _Banco_cont_W = TearOff.Banco_cont
                End If
                Return _Banco_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Conta_cont_W. Reading Banco_cont and Conta_cont registers two separate
        ''' conditions, one per column.
        ''' </summary>
        Public ReadOnly Property Conta_cont() As WhereParameter
            Get
                If _Conta_cont_W Is Nothing Then
                    _Conta_cont_W = TearOff.Conta_cont
                End If
                Return _Conta_cont_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_cont() As WhereParameter
            Get
                If _CategMovFin_cont_W Is Nothing Then
                    _CategMovFin_cont_W = TearOff.CategMovFin_cont
                End If
                Return _CategMovFin_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ContratoAtual_cont_W. It behaves exactly like the other lazily registered
        ''' columns.
        ''' </summary>
        Public ReadOnly Property ContratoAtual_cont() As WhereParameter
            Get
                If _ContratoAtual_cont_W Is Nothing Then
                    _ContratoAtual_cont_W = TearOff.ContratoAtual_cont
                End If
                Return _ContratoAtual_cont_W
            End Get
        End Property

        Public ReadOnly Property AdiantParcial_cont() As WhereParameter
            Get
                If _AdiantParcial_cont_W Is Nothing Then
                    _AdiantParcial_cont_W = TearOff.AdiantParcial_cont
                End If
                Return _AdiantParcial_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Cached in _NaoControlarEstAdiant_cont_W. Its first read adds the condition; later reads
        ''' are plain field returns.
        ''' </summary>
        Public ReadOnly Property NaoControlarEstAdiant_cont() As WhereParameter
            Get
                If _NaoControlarEstAdiant_cont_W Is Nothing Then
                    _NaoControlarEstAdiant_cont_W = TearOff.NaoControlarEstAdiant_cont
                End If
                Return _NaoControlarEstAdiant_cont_W
            End Get
        End Property

        Public ReadOnly Property TipoValorLimiteAdiant_cont() As WhereParameter
            Get
                If _TipoValorLimiteAdiant_cont_W Is Nothing Then
                    _TipoValorLimiteAdiant_cont_W = TearOff.TipoValorLimiteAdiant_cont
                End If
                Return _TipoValorLimiteAdiant_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached accessor. A column added here also needs a line in WhereClauseReset;
        ''' otherwise a reset would leave a cached parameter that the flushed query no longer holds,
        ''' and the column could not be registered again.
        ''' </summary>
        Public ReadOnly Property ValorLimiteAdiant_cont() As WhereParameter
            Get
                If _ValorLimiteAdiant_cont_W Is Nothing Then
                    _ValorLimiteAdiant_cont_W = TearOff.ValorLimiteAdiant_cont
                End If
                Return _ValorLimiteAdiant_cont_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the condition cache and the query's where parameters together, so the next read
        ''' of any property registers a fresh condition. Flushing only the query would leave the
        ''' cached getters returning parameters the query had dropped, and since those getters skip
        ''' TearOff while their field is set, the columns could not be filtered again.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' The reset covers all 37 columns, starting with Empresa_cont through Quem_cont, which
            ' have fields here as well as the 28 cached accessors above.
            _Empresa_cont_W = Nothing
            _Cod_cont_W = Nothing
            _Obra_cont_W = Nothing
            _CodPes_cont_W = Nothing
            _Objeto_cont_W = Nothing
            _DtCriacao_cont_W = Nothing
            _DtInicio_cont_W = Nothing
            _DtFim_cont_W = Nothing
            _Quem_cont_W = Nothing
            _Situacao_cont_W = Nothing
            _Tipo_Cont_W = Nothing
            _Estagio_Cont_W = Nothing
            _Obs_cont_W = Nothing
            _Status_cont_W = Nothing
            _CondPag_cont_W = Nothing
            _EndPag_cont_W = Nothing
            _CondEnt_cont_W = Nothing
            _TipoPgto_cont_W = Nothing
            _TipoEndPag_cont_W = Nothing
            _Anexos_Cont_W = Nothing
            _Controle_cont_W = Nothing
            _TipoCont_cont_W = Nothing
            _EmpPaga_cont_W = Nothing
            _EmpFatura_cont_W = Nothing
            _TipoServMat_Cont_W = Nothing
            _CasaDecQtde_Cont_W = Nothing
            _CasaDecPreco_Cont_W = Nothing
            _MotivoAlter_cont_W = Nothing
            _CarenciaBloqueioPrazo_cont_W = Nothing
            _Banco_cont_W = Nothing
            _Conta_cont_W = Nothing
            _CategMovFin_cont_W = Nothing
            _ContratoAtual_cont_W = Nothing
            _AdiantParcial_cont_W = Nothing
            _NaoControlarEstAdiant_cont_W = Nothing
            _TipoValorLimiteAdiant_cont_W = Nothing
            _ValorLimiteAdiant_cont_W = Nothing
            ' Runs after every field is cleared. It asks the entity's query to flush its where
            ' parameters, including any added by reading tear-off members directly.
            _entity.Query.FlushWhereParameters()
        End Sub

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' ComVisible(False) keeps this tear-off type from being exposed to COM. This attribute is
        ''' the reason System.Runtime.InteropServices is imported.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause so each getter can reach that clause's entity, its Query and
            ''' its QuerySource. The clause's entity must be set before any getter runs.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the cached WhereClause properties, each read of a tear-off property builds a
            ''' new WhereParameter and adds it to the query. Reading Empresa_cont here twice adds
            ''' two Empresa_cont conditions; the WhereClause properties read each getter at most
            ''' once per reset.
            ''' </summary>
            Public ReadOnly Property Empresa_cont() As WhereParameter
                Get
                    ' The string literal is the column name given to the parameter, separate from
                    ' the property name, so renaming the property leaves the filtered column
                    ' unchanged. Parameters.Empresa_cont supplies the parameter paired with that
                    ' column.
                    Dim where As WhereParameter = New WhereParameter("Empresa_cont", Parameters.Empresa_cont, WhereParameter.Operand.Equal)
                    ' QuerySource is read from the entity at the moment of the call, so the source
                    ' in effect at the first read is the one this condition is registered under.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the same object that was just registered, so callers act on the
                    ' condition now held by the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds another Cod_cont condition, because nothing here checks whether one
            ''' is already registered.
            ''' </summary>
            Public ReadOnly Property Cod_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cod_cont", Parameters.Cod_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obra_cont", Parameters.Obra_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPes_cont", Parameters.CodPes_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every getter in this class, it builds the parameter, registers it, then returns
            ''' it, in that order. The caller receives an object that is already part of the query.
            ''' </summary>
            Public ReadOnly Property Objeto_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Objeto_cont", Parameters.Objeto_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCriacao_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtCriacao_cont", Parameters.DtCriacao_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicio_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtInicio_cont", Parameters.DtInicio_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFim_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtFim_cont", Parameters.DtFim_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quem_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Quem_cont", Parameters.Quem_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Target of WhereClause.Situacao_cont. The cache there calls this getter once per
            ''' reset.
            ''' </summary>
            Public ReadOnly Property Situacao_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Situacao_cont", Parameters.Situacao_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_Cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tipo_Cont", Parameters.Tipo_Cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estagio_Cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Estagio_Cont", Parameters.Estagio_Cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obs_cont", Parameters.Obs_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_cont", Parameters.Status_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondPag_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CondPag_cont", Parameters.CondPag_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndPag_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EndPag_cont", Parameters.EndPag_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondEnt_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CondEnt_cont", Parameters.CondEnt_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read creates a distinct WhereParameter, so two reads give two different
            ''' objects, both registered.
            ''' </summary>
            Public ReadOnly Property TipoPgto_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoPgto_cont", Parameters.TipoPgto_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEndPag_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoEndPag_cont", Parameters.TipoEndPag_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_Cont", Parameters.Anexos_Cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Controle_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Controle_cont", Parameters.Controle_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCont_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoCont_cont", Parameters.TipoCont_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpPaga_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpPaga_cont", Parameters.EmpPaga_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpFatura_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpFatura_cont", Parameters.EmpFatura_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoServMat_Cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoServMat_Cont", Parameters.TipoServMat_Cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column literal and the Parameters member both use the CasaDecQtde_Cont spelling;
            ''' they must stay in step for the condition to refer to the intended column.
            ''' </summary>
            Public ReadOnly Property CasaDecQtde_Cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CasaDecQtde_Cont", Parameters.CasaDecQtde_Cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_Cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CasaDecPreco_Cont", Parameters.CasaDecPreco_Cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoAlter_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MotivoAlter_cont", Parameters.MotivoAlter_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaBloqueioPrazo_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CarenciaBloqueioPrazo_cont", Parameters.CarenciaBloqueioPrazo_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Banco_cont", Parameters.Banco_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Conta_cont", Parameters.Conta_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Goes through _clause._entity on every read, so it depends on the owning clause still
            ''' having its entity.
            ''' </summary>
            Public ReadOnly Property CategMovFin_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategMovFin_cont", Parameters.CategMovFin_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoAtual_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContratoAtual_cont", Parameters.ContratoAtual_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AdiantParcial_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AdiantParcial_cont", Parameters.AdiantParcial_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaoControlarEstAdiant_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NaoControlarEstAdiant_cont", Parameters.NaoControlarEstAdiant_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoValorLimiteAdiant_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoValorLimiteAdiant_cont", Parameters.TipoValorLimiteAdiant_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last column in the tear-off. A new column needs its own literal, its Parameters
            ''' member, a cached WhereClause property and a reset line, all added together.
            ''' </summary>
            Public ReadOnly Property ValorLimiteAdiant_cont() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorLimiteAdiant_cont", Parameters.ValorLimiteAdiant_cont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only in the constructor. Every getter dereferences it with no Nothing check, so
            ''' a tear-off built with Nothing fails on its first property read.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

    End Class
#End Region

#Region "Aggregate Clause"
    <ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' One AggregateParameter slot per column, the same 37 columns as the where clause. They
        ''' keep the _W suffix used by WhereClause's fields even though they hold aggregate
        ''' parameters.
        ''' </summary>
        Private _Empresa_cont_W As AggregateParameter
        Private _Cod_cont_W As AggregateParameter
        Private _Obra_cont_W As AggregateParameter
        Private _CodPes_cont_W As AggregateParameter
        Private _Objeto_cont_W As AggregateParameter
        Private _DtCriacao_cont_W As AggregateParameter
        Private _DtInicio_cont_W As AggregateParameter
        Private _DtFim_cont_W As AggregateParameter
        Private _Quem_cont_W As AggregateParameter
        Private _Situacao_cont_W As AggregateParameter
        Private _Tipo_Cont_W As AggregateParameter
        Private _Estagio_Cont_W As AggregateParameter
        Private _Obs_cont_W As AggregateParameter
        Private _Status_cont_W As AggregateParameter
        Private _CondPag_cont_W As AggregateParameter
        Private _EndPag_cont_W As AggregateParameter
        Private _CondEnt_cont_W As AggregateParameter
        Private _TipoPgto_cont_W As AggregateParameter
        Private _TipoEndPag_cont_W As AggregateParameter
        Private _Anexos_Cont_W As AggregateParameter
        Private _Controle_cont_W As AggregateParameter
        Private _TipoCont_cont_W As AggregateParameter
        Private _EmpPaga_cont_W As AggregateParameter
        Private _EmpFatura_cont_W As AggregateParameter
        Private _TipoServMat_Cont_W As AggregateParameter
        Private _CasaDecQtde_Cont_W As AggregateParameter
        Private _CasaDecPreco_Cont_W As AggregateParameter
        Private _MotivoAlter_cont_W As AggregateParameter
        Private _CarenciaBloqueioPrazo_cont_W As AggregateParameter
        Private _Banco_cont_W As AggregateParameter
        Private _Conta_cont_W As AggregateParameter
        Private _CategMovFin_cont_W As AggregateParameter
        Private _ContratoAtual_cont_W As AggregateParameter
        Private _AdiantParcial_cont_W As AggregateParameter
        Private _NaoControlarEstAdiant_cont_W As AggregateParameter
        Private _TipoValorLimiteAdiant_cont_W As AggregateParameter
        Private _ValorLimiteAdiant_cont_W As AggregateParameter

        ''' <summary>
        ''' The entity this aggregate clause belongs to, matching the role of the entity the where
        ''' tear-off reaches through its clause.
        ''' </summary>
        Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Per-clause reference to the aggregate tear-off object. This is the counterpart of the
        ''' where clause's TearOff.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
#End Region

    End Class
#End Region

End Class
