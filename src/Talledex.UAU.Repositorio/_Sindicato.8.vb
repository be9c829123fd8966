' Builds and caches the join conditions for one join parameter, one per named column. JoinClause
' wraps that parameter, forwards result-column calls to it, and exposes one lazily filled property
' per column. Each property reads once through a TearOffJoinParameter built on first use. That
' tear-off looks the column key up in the parameter's JoinConditions and creates and registers an
' Equal condition when the key is absent. AddJoinCondition offers the same lookup-or-create for
' any parameter, optionally qualified by another clause's joined alias. JoinConditions is the
' state both paths share, so the first path to create a key decides the stored condition, and
' ClearJoinConditions empties it and resets the property caches so later reads rebuild.
Imports System.Data.Common
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _Sindicato
    Inherits SqlClientEntity
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

        ''' <summary>
        ''' Wraps one join parameter and exposes its join conditions by column name. Each condition
        ''' is created on first access and then handed back as the same instance. All state is held
        ''' by the wrapped parameter. This class only adds per-property caching on top of it.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        ''' <summary>
        ''' Every member below reaches the join through this single field; apart from the tear-off
        ''' and the cached conditions, the clause stores nothing of its own about the join.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            ' No null check is made here. A Nothing argument only fails later, when TearOff or any
            ' member that reaches the join parameter is first used.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Backing field for TearOff; it is Nothing until the first read and is never reset, not
        ''' even by ClearJoinConditions, since the tear-off keeps no conditions of its own and
        ''' rereads JoinConditions on every access.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off is built once per clause and shares the same join parameter.
                ' Conditions it creates are therefore visible to AddJoinCondition and the reverse.
                ' The check and assignment are not synchronised, so simultaneous first calls from
                ' two threads can each build one.
                If _tearOff Is Nothing Then
                    ' Built over the current field value; no shown code reassigns _joinparameter
                    ' after the constructor, so the clause and its tear-off stay bound to the same
                    ' join parameter.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                ' Later calls return this same instance, so callers may keep a reference to it
                ' instead of calling TearOff again.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' ColumnName is passed through unchanged: no "@" is stripped and no brackets are added,
        ''' unlike the keys AddJoinCondition builds.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column of the joined table to the result. This neither touches nor depends on
            ' the join conditions held by this clause.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears only the result columns taken from the joined table. Join conditions and the
            ' conditions cached by the properties below are left intact.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Being Protected, this can be called only from JoinClause itself or a class derived from
        ''' it; outside code holding a clause cannot reset the cached conditions through it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The condition collection is emptied and the cached fields behind the JoinClause
            ' properties are set back to Nothing. Result columns stay. After a clear, those
            ' properties go through TearOff again, which creates fresh ones.
            _joinparameter.JoinConditions.Clear()
            ' Every cache field behind a JoinClause property must appear in this list. A property
            ' added later without a matching reset here would keep returning a condition the
            ' cleared collection no longer holds, while a fresh read through TearOff would build
            ' another one.
            _CodPes_Sind_J = Nothing
            _CodigoSind_Sind_J = Nothing
            ' The field keeps the shorter NumMeses_Sin spelling of its property and is reset like
            ' the rest.
            _NumMeses_Sin_J = Nothing
            _NumMesesMaior_Sind_J = Nothing
            _PorcValeTrans_Sind_J = Nothing
            _MaiorRemun_Sind_J = Nothing
            _UsrCad_Sind_J = Nothing
            _DataCad_Sind_J = Nothing
            _Anexos_Sind_J = Nothing
            _PorcAssist_Sind_J = Nothing
            _TodosMesesFer_Sind_J = Nothing
            _CalcSobreAqFer_Sind_J = Nothing
            _AbonoAssid_Sind_J = Nothing
            _MaiorRemHoraExt_Sind_J = Nothing
            _PorcFatorDSR_Sind_J = Nothing
            _DataDissidio_Sind_J = Nothing
            _Tarefa_Sind_J = Nothing
            _AssidHoraExt_Sind_J = Nothing
            _PericulHoraExt_Sind_J = Nothing
            _InsalubHoraExt_Sind_J = Nothing
            _PorcReducaoValeTrans_Sind_J = Nothing
            _TempoCompletado_Sind_J = Nothing
            _QtdeAnoAvisoPrevio_Sind_J = Nothing
            _QtdeHorasDia_Sind_J = Nothing
            _QtdeHorasMensal_Sind_J = Nothing
            _UsrAlt_Sind_J = Nothing
            _DataAlt_Sind_J = Nothing
            _AvisoPrevioNovo_Sind_J = Nothing
            _AvisoPrevioDia_Sind_J = Nothing
            _AvisoPrevioIndeniz_Sind_J = Nothing
            _AvisoPrevioCompoeInd_Sind_J = Nothing
            _FeriasConvencao_Sind_J = Nothing
            _FolhaLicenca_Sind_J = Nothing
            _ParametroQtde_Sind_J = Nothing
            _TrctPortaria_Sind_J = Nothing
            _MediaHoraExtraQtde_Sind_J = Nothing
            _MediasAvisoPrevioSeparado_Sind_J = Nothing
            _QtdeMesesAvisoPrevio_Sind_J = Nothing
            _TarefaBaseHoraExtra_Sind_J = Nothing
            _AvisoIndenizIntegralAcordo_Sind_J = Nothing
            ' The fields are reset in the same order as the properties are declared, which makes a
            ' missing entry easy to spot. Conditions added through AddJoinCondition have no cache
            ' field, so emptying the collection above is the only reset they need.
            _RemuneracaoUmTercoFer_Sind_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition registered on this clause's join parameter under a key derived
        ''' from the column and optional source clause. The condition is created and registered on
        ''' first use. ColumnParameter must not be Nothing, because its Name is read before any
        ''' check.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Holds the dictionary key and is also passed as the condition's first constructor
            ' argument, so the stored key and the condition's own name text are the same string.
            ' For example, a parameter named @@CodPes_Sind gives f = CodPes_Sind, because Replace
            ' removes both signs.
            Dim f As String

            If FromJoinClause Is Nothing Then
                ' Without a source clause the key is the bare parameter name with every "@"
                ' removed, not only a leading one. This is the same key form the TearOff
                ' properties use. A parameter whose stripped name is, for example, CodPes_Sind
                ' therefore returns the very object TearOff.CodPes_Sind creates, or is returned by
                ' it, whichever comes first.
                f = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's joined alias. For
                ' alias S and parameter @CodPes_Sind the key is [S].[CodPes_Sind]. Two calls
                ' naming the same column through different clauses therefore give separate
                ' conditions.
                f = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Conditions are deduplicated by key. When the key already exists, the stored
            ' condition is returned unchanged and the parameter passed on this call is not applied
            ' to it. A later call cannot swap in a different parameter under the same key.
            If _joinparameter.JoinConditions.ContainsKey(f) Then
                ' A key built with a source clause contains brackets, so it can never equal a bare
                ' tear-off key such as CodPes_Sind. Only the branch without a FromJoinClause can
                ' hand back a condition the tear-off created, and assigning to the function name
                ' sets what is returned.
                AddJoinCondition = _joinparameter.JoinConditions.Item(f)
            Else
                ' A new condition built here passes Nothing as its last constructor argument. The
                ' TearOff properties pass "Sindicato" in that position. A condition keyed the same
                ' way may therefore differ depending on which path created it first.
                AddJoinCondition = New JoinCondition(f, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registration follows construction straight away, so the object returned here is
                ' the one now stored under f, and any later call producing the same key gets this
                ' instance back.
                _joinparameter.AddJoinCondition(AddJoinCondition)
            End If
        End Function


        ''' <summary>
        ''' Cache for CodPes_Sind. Nothing means not fetched yet, and ClearJoinConditions puts it
        ''' back to Nothing; every field below of this form follows the same rule.
        ''' </summary>
        Private _CodPes_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property CodPes_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The cache in this field sits on top of the key lookup in TearOff. Once set, it
                ' is re-read from JoinConditions only after ClearJoinConditions. Removing an
                ' entry from that collection any other way does not change what it returns.
                If _CodPes_Sind_J Is Nothing Then
                    _CodPes_Sind_J = TearOff.CodPes_Sind
                End If
                Return _CodPes_Sind_J
            End Get
        End Property

        Private _CodigoSind_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Trace of a first read on a new clause: the field is Nothing, so TearOff is built. Its
        ''' CodigoSind_Sind finds no key CodigoSind_Sind, creates and registers the condition, and
        ''' the result lands in the field. A second read returns the field without reaching TearOff
        ''' at all.
        ''' </summary>
        Public ReadOnly Property CodigoSind_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodigoSind_Sind_J Is Nothing Then
                    _CodigoSind_Sind_J = TearOff.CodigoSind_Sind
                End If
                Return _CodigoSind_Sind_J
            End Get
        End Property

        Private _NumMeses_Sin_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property NumMeses_Sin() As Talledex.UAU.DAL.JoinCondition
            Get
                ' The property name NumMeses_Sin differs from the other _Sind names. It forwards
                ' to the tear-off member of the same spelling, so renaming one side alone breaks
                ' the link.
                If _NumMeses_Sin_J Is Nothing Then
                    ' Forwards to the tear-off getter that uses the key NumMeses_Sin, so the
                    ' JoinConditions entry behind this property carries that shorter key as well.
                    _NumMeses_Sin_J = TearOff.NumMeses_Sin
                End If
                Return _NumMeses_Sin_J
            End Get
        End Property

        Private _NumMesesMaior_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property NumMesesMaior_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumMesesMaior_Sind_J Is Nothing Then
                    _NumMesesMaior_Sind_J = TearOff.NumMesesMaior_Sind
                End If
                Return _NumMesesMaior_Sind_J
            End Get
        End Property

        Private _PorcValeTrans_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' A first read is not side-effect free: it registers a condition on the join parameter.
        ''' Reading this property only to inspect it therefore still adds an entry to
        ''' JoinConditions.
        ''' </summary>
        Public ReadOnly Property PorcValeTrans_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcValeTrans_Sind_J Is Nothing Then
                    _PorcValeTrans_Sind_J = TearOff.PorcValeTrans_Sind
                End If
                Return _PorcValeTrans_Sind_J
            End Get
        End Property

        Private _MaiorRemun_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Reading MaiorRemun_Sind twice adds one entry, not two. The first read fills both the
        ''' field and the collection, and the second read returns the field.
        ''' </summary>
        Public ReadOnly Property MaiorRemun_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _MaiorRemun_Sind_J Is Nothing Then
                    _MaiorRemun_Sind_J = TearOff.MaiorRemun_Sind
                End If
                Return _MaiorRemun_Sind_J
            End Get
        End Property

        Private _UsrCad_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property UsrCad_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_Sind_J Is Nothing Then
                    _UsrCad_Sind_J = TearOff.UsrCad_Sind
                End If
                Return _UsrCad_Sind_J
            End Get
        End Property

        Private _DataCad_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Clauses built over different join parameters keep separate DataCad_Sind conditions,
        ''' because both this field and the tear-off's key lookup belong to one clause and its own
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property DataCad_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_Sind_J Is Nothing Then
                    _DataCad_Sind_J = TearOff.DataCad_Sind
                End If
                Return _DataCad_Sind_J
            End Get
        End Property

        Private _Anexos_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property Anexos_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anexos_Sind_J Is Nothing Then
                    _Anexos_Sind_J = TearOff.Anexos_Sind
                End If
                Return _Anexos_Sind_J
            End Get
        End Property

        Private _PorcAssist_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property PorcAssist_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcAssist_Sind_J Is Nothing Then
                    _PorcAssist_Sind_J = TearOff.PorcAssist_Sind
                End If
                Return _PorcAssist_Sind_J
            End Get
        End Property

        Private _TodosMesesFer_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' JoinCondition is compared with Is Nothing, so it is a reference type. The object
        ''' returned here is the one held in JoinConditions, and changes a caller makes to it are
        ''' seen by the join parameter.
        ''' </summary>
        Public ReadOnly Property TodosMesesFer_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TodosMesesFer_Sind_J Is Nothing Then
                    _TodosMesesFer_Sind_J = TearOff.TodosMesesFer_Sind
                End If
                Return _TodosMesesFer_Sind_J
            End Get
        End Property

        Private _CalcSobreAqFer_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Among the members on JoinClause, only ClearJoinConditions, which is Protected, resets
        ''' this cache. The same holds for every cached property in this class.
        ''' </summary>
        Public ReadOnly Property CalcSobreAqFer_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CalcSobreAqFer_Sind_J Is Nothing Then
                    _CalcSobreAqFer_Sind_J = TearOff.CalcSobreAqFer_Sind
                End If
                Return _CalcSobreAqFer_Sind_J
            End Get
        End Property

        Private _AbonoAssid_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property AbonoAssid_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AbonoAssid_Sind_J Is Nothing Then
                    _AbonoAssid_Sind_J = TearOff.AbonoAssid_Sind
                End If
                Return _AbonoAssid_Sind_J
            End Get
        End Property

        Private _MaiorRemHoraExt_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property MaiorRemHoraExt_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _MaiorRemHoraExt_Sind_J Is Nothing Then
                    _MaiorRemHoraExt_Sind_J = TearOff.MaiorRemHoraExt_Sind
                End If
                Return _MaiorRemHoraExt_Sind_J
            End Get
        End Property

        Private _PorcFatorDSR_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property PorcFatorDSR_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcFatorDSR_Sind_J Is Nothing Then
                    _PorcFatorDSR_Sind_J = TearOff.PorcFatorDSR_Sind
                End If
                Return _PorcFatorDSR_Sind_J
            End Get
        End Property

        Private _DataDissidio_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property DataDissidio_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataDissidio_Sind_J Is Nothing Then
                    _DataDissidio_Sind_J = TearOff.DataDissidio_Sind
                End If
                Return _DataDissidio_Sind_J
            End Get
        End Property

        Private _Tarefa_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Tarefa_Sind and TarefaBaseHoraExtra_Sind are separate keys with separate fields, so
        ''' reading one never creates or returns the other.
        ''' </summary>
        Public ReadOnly Property Tarefa_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Tarefa_Sind_J Is Nothing Then
                    _Tarefa_Sind_J = TearOff.Tarefa_Sind
                End If
                Return _Tarefa_Sind_J
            End Get
        End Property

        Private _AssidHoraExt_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property AssidHoraExt_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AssidHoraExt_Sind_J Is Nothing Then
                    _AssidHoraExt_Sind_J = TearOff.AssidHoraExt_Sind
                End If
                Return _AssidHoraExt_Sind_J
            End Get
        End Property

        Private _PericulHoraExt_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property PericulHoraExt_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PericulHoraExt_Sind_J Is Nothing Then
                    _PericulHoraExt_Sind_J = TearOff.PericulHoraExt_Sind
                End If
                Return _PericulHoraExt_Sind_J
            End Get
        End Property

        Private _InsalubHoraExt_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property InsalubHoraExt_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _InsalubHoraExt_Sind_J Is Nothing Then
                    _InsalubHoraExt_Sind_J = TearOff.InsalubHoraExt_Sind
                End If
                Return _InsalubHoraExt_Sind_J
            End Get
        End Property

        Private _PorcReducaoValeTrans_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' PorcReducaoValeTrans_Sind is keyed apart from PorcValeTrans_Sind. The shared prefix has
        ''' no effect, because ContainsKey matches whole strings.
        ''' </summary>
        Public ReadOnly Property PorcReducaoValeTrans_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _PorcReducaoValeTrans_Sind_J Is Nothing Then
                    _PorcReducaoValeTrans_Sind_J = TearOff.PorcReducaoValeTrans_Sind
                End If
                Return _PorcReducaoValeTrans_Sind_J
            End Get
        End Property

        Private _TempoCompletado_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property TempoCompletado_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TempoCompletado_Sind_J Is Nothing Then
                    _TempoCompletado_Sind_J = TearOff.TempoCompletado_Sind
                End If
                Return _TempoCompletado_Sind_J
            End Get
        End Property

        Private _QtdeAnoAvisoPrevio_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' QtdeAnoAvisoPrevio_Sind and QtdeMesesAvisoPrevio_Sind are distinct keys, and a condition
        ''' set on one leaves the other untouched.
        ''' </summary>
        Public ReadOnly Property QtdeAnoAvisoPrevio_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeAnoAvisoPrevio_Sind_J Is Nothing Then
                    _QtdeAnoAvisoPrevio_Sind_J = TearOff.QtdeAnoAvisoPrevio_Sind
                End If
                Return _QtdeAnoAvisoPrevio_Sind_J
            End Get
        End Property

        Private _QtdeHorasDia_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property QtdeHorasDia_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeHorasDia_Sind_J Is Nothing Then
                    _QtdeHorasDia_Sind_J = TearOff.QtdeHorasDia_Sind
                End If
                Return _QtdeHorasDia_Sind_J
            End Get
        End Property

        Private _QtdeHorasMensal_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property QtdeHorasMensal_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeHorasMensal_Sind_J Is Nothing Then
                    _QtdeHorasMensal_Sind_J = TearOff.QtdeHorasMensal_Sind
                End If
                Return _QtdeHorasMensal_Sind_J
            End Get
        End Property

        Private _UsrAlt_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property UsrAlt_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrAlt_Sind_J Is Nothing Then
                    _UsrAlt_Sind_J = TearOff.UsrAlt_Sind
                End If
                Return _UsrAlt_Sind_J
            End Get
        End Property

        Private _DataAlt_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Each first read adds at most one entry to JoinConditions. Reading a property that is
        ''' already cached adds nothing.
        ''' </summary>
        Public ReadOnly Property DataAlt_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataAlt_Sind_J Is Nothing Then
                    _DataAlt_Sind_J = TearOff.DataAlt_Sind
                End If
                Return _DataAlt_Sind_J
            End Get
        End Property

        Private _AvisoPrevioNovo_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property AvisoPrevioNovo_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AvisoPrevioNovo_Sind_J Is Nothing Then
                    _AvisoPrevioNovo_Sind_J = TearOff.AvisoPrevioNovo_Sind
                End If
                Return _AvisoPrevioNovo_Sind_J
            End Get
        End Property

        Private _AvisoPrevioDia_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Conditions reach AddJoinCondition on the join parameter in the order their properties
        ''' are first read, not in the order the properties are declared here.
        ''' </summary>
        Public ReadOnly Property AvisoPrevioDia_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AvisoPrevioDia_Sind_J Is Nothing Then
                    _AvisoPrevioDia_Sind_J = TearOff.AvisoPrevioDia_Sind
                End If
                Return _AvisoPrevioDia_Sind_J
            End Get
        End Property

        Private _AvisoPrevioIndeniz_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property AvisoPrevioIndeniz_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AvisoPrevioIndeniz_Sind_J Is Nothing Then
                    _AvisoPrevioIndeniz_Sind_J = TearOff.AvisoPrevioIndeniz_Sind
                End If
                Return _AvisoPrevioIndeniz_Sind_J
            End Get
        End Property

        Private _AvisoPrevioCompoeInd_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property AvisoPrevioCompoeInd_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AvisoPrevioCompoeInd_Sind_J Is Nothing Then
                    _AvisoPrevioCompoeInd_Sind_J = TearOff.AvisoPrevioCompoeInd_Sind
                End If
                Return _AvisoPrevioCompoeInd_Sind_J
            End Get
        End Property

        Private _FeriasConvencao_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property FeriasConvencao_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _FeriasConvencao_Sind_J Is Nothing Then
                    _FeriasConvencao_Sind_J = TearOff.FeriasConvencao_Sind
                End If
                Return _FeriasConvencao_Sind_J
            End Get
        End Property

        Private _FolhaLicenca_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The same lazy fill applies here: the field is Nothing after construction and after
        ''' ClearJoinConditions, and holds the tear-off's result at every other time.
        ''' </summary>
        Public ReadOnly Property FolhaLicenca_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _FolhaLicenca_Sind_J Is Nothing Then
                    _FolhaLicenca_Sind_J = TearOff.FolhaLicenca_Sind
                End If
                Return _FolhaLicenca_Sind_J
            End Get
        End Property

        Private _ParametroQtde_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property ParametroQtde_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ParametroQtde_Sind_J Is Nothing Then
                    _ParametroQtde_Sind_J = TearOff.ParametroQtde_Sind
                End If
                Return _ParametroQtde_Sind_J
            End Get
        End Property

        Private _TrctPortaria_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property TrctPortaria_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TrctPortaria_Sind_J Is Nothing Then
                    _TrctPortaria_Sind_J = TearOff.TrctPortaria_Sind
                End If
                Return _TrctPortaria_Sind_J
            End Get
        End Property

        Private _MediaHoraExtraQtde_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property MediaHoraExtraQtde_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _MediaHoraExtraQtde_Sind_J Is Nothing Then
                    _MediaHoraExtraQtde_Sind_J = TearOff.MediaHoraExtraQtde_Sind
                End If
                Return _MediaHoraExtraQtde_Sind_J
            End Get
        End Property

        Private _MediasAvisoPrevioSeparado_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The long property name is used unchanged as the tear-off member name, so the two must
        ''' stay spelled alike for this forward to compile.
        ''' </summary>
        Public ReadOnly Property MediasAvisoPrevioSeparado_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _MediasAvisoPrevioSeparado_Sind_J Is Nothing Then
                    _MediasAvisoPrevioSeparado_Sind_J = TearOff.MediasAvisoPrevioSeparado_Sind
                End If
                Return _MediasAvisoPrevioSeparado_Sind_J
            End Get
        End Property

        Private _QtdeMesesAvisoPrevio_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property QtdeMesesAvisoPrevio_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeMesesAvisoPrevio_Sind_J Is Nothing Then
                    _QtdeMesesAvisoPrevio_Sind_J = TearOff.QtdeMesesAvisoPrevio_Sind
                End If
                Return _QtdeMesesAvisoPrevio_Sind_J
            End Get
        End Property

        Private _TarefaBaseHoraExtra_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property TarefaBaseHoraExtra_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TarefaBaseHoraExtra_Sind_J Is Nothing Then
                    _TarefaBaseHoraExtra_Sind_J = TearOff.TarefaBaseHoraExtra_Sind
                End If
                Return _TarefaBaseHoraExtra_Sind_J
            End Get
        End Property

        Private _AvisoIndenizIntegralAcordo_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Public ReadOnly Property AvisoIndenizIntegralAcordo_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AvisoIndenizIntegralAcordo_Sind_J Is Nothing Then
                    _AvisoIndenizIntegralAcordo_Sind_J = TearOff.AvisoIndenizIntegralAcordo_Sind
                End If
                Return _AvisoIndenizIntegralAcordo_Sind_J
            End Get
        End Property

        Private _RemuneracaoUmTercoFer_Sind_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Last of the cached properties, whose field is also the last one reset in
        ''' ClearJoinConditions. A new column needs a field, a property here, a reset line there and
        ''' a tear-off member.
        ''' </summary>
        Public ReadOnly Property RemuneracaoUmTercoFer_Sind() As Talledex.UAU.DAL.JoinCondition
            Get
                If _RemuneracaoUmTercoFer_Sind_J Is Nothing Then
                    _RemuneracaoUmTercoFer_Sind_J = TearOff.RemuneracaoUmTercoFer_Sind
                End If
                Return _RemuneracaoUmTercoFer_Sind_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Looks up or creates the fixed, named conditions on a join parameter. Each property
            ''' keys its condition by the literal column name. The same name is passed as the
            ''' condition's column and paired with the matching entry in Parameters. Repeated reads
            ''' return the stored instance and never add a duplicate key.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Stores the join parameter handed over by JoinClause.TearOff. No Nothing check is
                ' made, so a Nothing argument fails at the first property read, when
                ' JoinConditions is accessed.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The only state of the tear-off. Each property reads and writes JoinConditions on it
            ''' directly and caches nothing locally.
            ''' </summary>
            Private _clause As JoinParameter

            Public ReadOnly Property CodPes_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' The key string must match the one used on the creating branch below. If the
                    ' two differ, every read adds a new entry or fails on the duplicate, depending
                    ' on how AddJoinCondition treats repeats.
                    If _clause.JoinConditions.ContainsKey("CodPes_Sind") Then
                        ' Assigning to the property name sets the value the getter returns; there
                        ' is no explicit Return in this getter or in the others below.
                        CodPes_Sind = _clause.JoinConditions.Item("CodPes_Sind")
                    Else
                        ' Created with Equal as the operand. The last argument is "Sindicato", and
                        ' the condition is registered at once, so the next ContainsKey for this
                        ' name finds it.
                        CodPes_Sind = New JoinCondition("CodPes_Sind", Parameters.CodPes_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        ' Registration follows the assignment, so the object returned and the
                        ' object stored under the key are the same instance.
                        _clause.AddJoinCondition(CodPes_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lookup-or-create steps as CodPes_Sind. The key CodigoSind_Sind appears in
            ''' ContainsKey, Item and the constructor, and all three must agree.
            ''' </summary>
            Public ReadOnly Property CodigoSind_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodigoSind_Sind") Then
                        CodigoSind_Sind = _clause.JoinConditions.Item("CodigoSind_Sind")
                    Else
                        ' The operand is fixed at Equal. This key can get a different operand only
                        ' if AddJoinCondition is called without a source clause, using a parameter
                        ' named @CodigoSind_Sind, before the first read of this property.
                        CodigoSind_Sind = New JoinCondition("CodigoSind_Sind", Parameters.CodigoSind_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(CodigoSind_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key here is NumMeses_Sin, without the final "d" used by the other keys. Lookups
            ''' through AddJoinCondition or direct access to JoinConditions must use that exact
            ''' spelling to reach this entry.
            ''' </summary>
            Public ReadOnly Property NumMeses_Sin() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumMeses_Sin") Then
                        NumMeses_Sin = _clause.JoinConditions.Item("NumMeses_Sin")
                    Else
                        NumMeses_Sin = New JoinCondition("NumMeses_Sin", Parameters.NumMeses_Sin, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        ' Registers under NumMeses_Sin. A JoinClause.AddJoinCondition call with a
                        ' parameter named @NumMeses_Sind would build a different key and a second,
                        ' separate condition.
                        _clause.AddJoinCondition(NumMeses_Sin)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Parameters.NumMesesMaior_Sind is read only on the creating branch. Once the key
            ''' exists, later reads return the stored condition without touching Parameters.
            ''' </summary>
            Public ReadOnly Property NumMesesMaior_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("NumMesesMaior_Sind") Then
                        NumMesesMaior_Sind = _clause.JoinConditions.Item("NumMesesMaior_Sind")
                    Else
                        NumMesesMaior_Sind = New JoinCondition("NumMesesMaior_Sind", Parameters.NumMesesMaior_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(NumMesesMaior_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The check and the add are not synchronised. If two threads both find no
            ''' PorcValeTrans_Sind key, each builds a condition, and the outcome then depends on how
            ''' AddJoinCondition on the join parameter handles a key already present.
            ''' </summary>
            Public ReadOnly Property PorcValeTrans_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcValeTrans_Sind") Then
                        PorcValeTrans_Sind = _clause.JoinConditions.Item("PorcValeTrans_Sind")
                    Else
                        PorcValeTrans_Sind = New JoinCondition("PorcValeTrans_Sind", Parameters.PorcValeTrans_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(PorcValeTrans_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reached from JoinClause.MaiorRemun_Sind only while that property's field is Nothing.
            ''' A direct read of TearOff.MaiorRemun_Sind works as well and reaches the same entry.
            ''' </summary>
            Public ReadOnly Property MaiorRemun_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MaiorRemun_Sind") Then
                        MaiorRemun_Sind = _clause.JoinConditions.Item("MaiorRemun_Sind")
                    Else
                        MaiorRemun_Sind = New JoinCondition("MaiorRemun_Sind", Parameters.MaiorRemun_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(MaiorRemun_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The Parameters member paired with this condition bears the same name as the key,
            ''' UsrCad_Sind, so renaming the column means changing that member too.
            ''' </summary>
            Public ReadOnly Property UsrCad_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrCad_Sind") Then
                        UsrCad_Sind = _clause.JoinConditions.Item("UsrCad_Sind")
                    Else
                        UsrCad_Sind = New JoinCondition("UsrCad_Sind", Parameters.UsrCad_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(UsrCad_Sind)
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataCad_Sind") Then
                        ' After ClearJoinConditions on the owning clause, this lookup misses again
                        ' and a new DataCad_Sind condition is built, even though the tear-off
                        ' instance itself is kept.
                        DataCad_Sind = _clause.JoinConditions.Item("DataCad_Sind")
                    Else
                        DataCad_Sind = New JoinCondition("DataCad_Sind", Parameters.DataCad_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(DataCad_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The empty string third argument and the False fifth argument are the same for every
            ''' condition built in this class and in JoinClause.AddJoinCondition. Only the key, the
            ''' parameter, the operand and the last argument vary.
            ''' </summary>
            Public ReadOnly Property Anexos_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexos_Sind") Then
                        Anexos_Sind = _clause.JoinConditions.Item("Anexos_Sind")
                    Else
                        Anexos_Sind = New JoinCondition("Anexos_Sind", Parameters.Anexos_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(Anexos_Sind)
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcAssist_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PorcAssist_Sind") Then
                        PorcAssist_Sind = _clause.JoinConditions.Item("PorcAssist_Sind")
                    Else
                        PorcAssist_Sind = New JoinCondition("PorcAssist_Sind", Parameters.PorcAssist_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(PorcAssist_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' ContainsKey followed by Item performs two lookups of the same key, and nothing in
            ''' this class changes the collection between them.
            ''' </summary>
            Public ReadOnly Property TodosMesesFer_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TodosMesesFer_Sind") Then
                        TodosMesesFer_Sind = _clause.JoinConditions.Item("TodosMesesFer_Sind")
                    Else
                        TodosMesesFer_Sind = New JoinCondition("TodosMesesFer_Sind", Parameters.TodosMesesFer_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(TodosMesesFer_Sind)
                    End If
                End Get
            End Property

            Public ReadOnly Property CalcSobreAqFer_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CalcSobreAqFer_Sind") Then
                        CalcSobreAqFer_Sind = _clause.JoinConditions.Item("CalcSobreAqFer_Sind")
                    Else
                        CalcSobreAqFer_Sind = New JoinCondition("CalcSobreAqFer_Sind", Parameters.CalcSobreAqFer_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(CalcSobreAqFer_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' AbonoAssid_Sind is handled like the others: the stored entry wins if present,
            ''' otherwise an Equal condition labelled Sindicato is created and registered.
            ''' </summary>
            Public ReadOnly Property AbonoAssid_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AbonoAssid_Sind") Then
                        AbonoAssid_Sind = _clause.JoinConditions.Item("AbonoAssid_Sind")
                    Else
                        AbonoAssid_Sind = New JoinCondition("AbonoAssid_Sind", Parameters.AbonoAssid_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(AbonoAssid_Sind)
                    End If
                End Get
            End Property

            ''' <summary>
            ''' MaiorRemHoraExt_Sind is built the same way as the properties above. The JoinClause
            ''' property of the same name depends on this getter for its first value and then caches
            ''' it.
            ''' </summary>
            Public ReadOnly Property MaiorRemHoraExt_Sind() As Talledex.UAU.DAL.JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MaiorRemHoraExt_Sind") Then
                        MaiorRemHoraExt_Sind = _clause.JoinConditions.Item("MaiorRemHoraExt_Sind")
                    Else
                        MaiorRemHoraExt_Sind = New JoinCondition("MaiorRemHoraExt_Sind", Parameters.MaiorRemHoraExt_Sind, "", WhereParameter.Operand.Equal, False, Nothing, "Sindicato")
                        _clause.AddJoinCondition(MaiorRemHoraExt_Sind)
                    End If
                End Get
            End Property

        End Class

    End Class
End Class
