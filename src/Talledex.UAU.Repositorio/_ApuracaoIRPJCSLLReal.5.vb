' Builds equality filters on the columns of _ApuracaoIRPJCSLLReal and registers each one with the
' entity's query. TearOffWhereParameter does the work: each of its getters pairs a column name
' with its Parameters entry, fixes the operand to Equal, adds the new condition to the entity's
' Query against QuerySource, and returns it. The WhereClause properties sit in front of those
' getters and keep the first result for each column in a backing field. Later reads return that
' stored instance without registering anything more. The only shared state is the entity's Query
' and these backing fields. WhereClauseReset clears both, and a caller should run it between
' queries before reading any property again.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ApuracaoIRPJCSLLReal
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Kept out of COM so that only .NET callers build filters through this type.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Every getter below goes through this clause's entity. A clause passed as Nothing is
            ''' accepted here, but then any getter throws NullReferenceException.
            ''' </summary>
            Private _clause As _ApuracaoIRPJCSLLReal.WhereClause

            ''' <summary>
            ''' The tear-off keeps no state of its own. It holds a reference to the clause, so
            ''' conditions land in whichever query that clause's entity owns when a getter runs.
            ''' </summary>
            Public Sub New(ByVal clause As _ApuracaoIRPJCSLLReal.WhereClause)
                ' Only the reference is stored. The entity, its Query and its QuerySource are
                ' looked up through this clause each time a getter runs, so nothing about the
                ' query is fixed when the tear-off is built.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each getter in this class has a side effect: it builds a new equality condition and
            ''' registers it with the entity's query on every read. Reading Num_aicr twice adds two
            ''' separate conditions on that column. Callers that want one condition per column read
            ''' through the caching properties of WhereClause instead.
            ''' </summary>
            Public ReadOnly Property Num_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The first argument is the column name, passed exactly as spelled. It must
                    ' match both the stored column and the Parameters entry on the same line.
                    ' Renaming one without the other pairs a column with the wrong parameter
                    ' definition.
                    Dim where As WhereParameter = New WhereParameter("Num_aicr", Parameters.Num_aicr, WhereParameter.Operand.Equal)
                    ' Registration happens before the condition is returned. The query already
                    ' holds this condition even if the caller discards the result.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned object is the one that was just registered, not a copy built
                    ' here.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The WhereClause cache only knows about its own first read. Reading this getter
            ''' directly and also reading WhereClause.Empresa_aicr in the same reset cycle leaves
            ''' two Empresa_aicr conditions in the query.
            ''' </summary>
            Public ReadOnly Property Empresa_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Every getter in this class uses Operand.Equal. No member here produces a
                    ' range, inequality or pattern comparison on this or any other column.
                    Dim where As WhereParameter = New WhereParameter("Empresa_aicr", Parameters.Empresa_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller receives the same instance that was handed to AddWhereParemeter,
                    ' so whatever it then sets on the returned object is set on that instance.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every getter here, this one takes no arguments and reads nothing from the
            ''' caller. The only input is the column pairing written into its body.
            ''' </summary>
            Public ReadOnly Property TipoApur_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' If a mistyped column name were passed here, nothing in this getter would
                    ' check it against Parameters.TipoApur_aicr. The mismatch would only surface
                    ' wherever the query later uses the condition.
                    Dim where As WhereParameter = New WhereParameter("TipoApur_aicr", Parameters.TipoApur_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: reading MesAnoApuracao_aicr and then Trimestre_aicr on this tear-off
            ''' registers two conditions, one per column, each with its own WhereParameter instance.
            ''' </summary>
            Public ReadOnly Property MesAnoApuracao_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MesAnoApuracao_aicr", Parameters.MesAnoApuracao_aicr, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both read off the entity at this moment. If the
                    ' entity's Query is replaced between two getter calls, the second condition
                    ' goes to the new query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Trimestre_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Each call constructs a fresh object, so two reads of Trimestre_aicr return
                    ' two distinct instances, and comparing them with Is gives False.
                    Dim where As WhereParameter = New WhereParameter("Trimestre_aicr", Parameters.Trimestre_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Only the column name string and the Parameters member differ from getter to getter.
            ''' A new column copies these three statements and changes both names together.
            ''' </summary>
            Public ReadOnly Property ValTotResultado_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Parameters.ValTotResultado_aicr provides whatever parameter definition the
                    ' condition carries for this column. Nothing in this getter alters or
                    ' overrides it.
                    Dim where As WhereParameter = New WhereParameter("ValTotResultado_aicr", Parameters.ValTotResultado_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotAdicoesIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotAdicoesIRPJ_aicr", Parameters.ValTotAdicoesIRPJ_aicr, WhereParameter.Operand.Equal)
                    ' If AddWhereParemeter throws, the exception leaves this getter before Return.
                    ' The condition is then neither returned nor stored in the WhereClause cache.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotAdicoesCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The IRPJ and CSLL members come in sibling pairs with nearly identical names.
                    ' Choosing the wrong sibling here would silently filter the other column.
                    Dim where As WhereParameter = New WhereParameter("ValTotAdicoesCSLL_aicr", Parameters.ValTotAdicoesCSLL_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotExclusoesIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' When read through WhereClause.ValTotExclusoesIRPJ_aicr, this getter runs at
                    ' most once per reset cycle. When read directly, it runs on every access.
                    Dim where As WhereParameter = New WhereParameter("ValTotExclusoesIRPJ_aicr", Parameters.ValTotExclusoesIRPJ_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotExclusoesCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The condition is registered even if the caller never assigns anything to the
                    ' returned object. It stays in the query until FlushWhereParameters runs.
                    Dim where As WhereParameter = New WhereParameter("ValTotExclusoesCSLL_aicr", Parameters.ValTotExclusoesCSLL_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotLucroRealIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Both the column string and the Parameters member name must end in the same
                    ' suffix as the property. Here that suffix is "_aicr".
                    Dim where As WhereParameter = New WhereParameter("ValTotLucroRealIRPJ_aicr", Parameters.ValTotLucroRealIRPJ_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotLucroRealCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Like the IRPJ getter just above it, this one registers against the same
                    ' QuerySource, so both lucro real conditions target one source.
                    Dim where As WhereParameter = New WhereParameter("ValTotLucroRealCSLL_aicr", Parameters.ValTotLucroRealCSLL_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotPrejuizoFiscalAnterior_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Every getter passes the same QuerySource, so all conditions produced by one
                    ' tear-off apply to the same source of that entity.
                    Dim where As WhereParameter = New WhereParameter("ValTotPrejuizoFiscalAnterior_aicr", Parameters.ValTotPrejuizoFiscalAnterior_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotPrejuizoFiscalIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' No value is given to the condition inside this getter. The body only builds,
                    ' registers and returns.
                    Dim where As WhereParameter = New WhereParameter("ValTotPrejuizoFiscalIRPJ_aicr", Parameters.ValTotPrejuizoFiscalIRPJ_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotPrejuizoFiscalCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Creating the condition and registering it cannot be separated through this
                    ' class. Every read does both steps.
                    Dim where As WhereParameter = New WhereParameter("ValTotPrejuizoFiscalCSLL_aicr", Parameters.ValTotPrejuizoFiscalCSLL_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotBaseIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The returned reference is the only handle the caller gets to this particular
                    ' condition in the query.
                    Dim where As WhereParameter = New WhereParameter("ValTotBaseIRPJ_aicr", Parameters.ValTotBaseIRPJ_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Reading ValIRPJ_aicr twice on the tear-off leaves two ValIRPJ_aicr
                    ' conditions. Reading it twice on WhereClause leaves one.
                    Dim where As WhereParameter = New WhereParameter("ValIRPJ_aicr", Parameters.ValIRPJ_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAdicIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The column string and the Parameters member are spelled identically, and the
                    ' same holds in every getter of this class.
                    Dim where As WhereParameter = New WhereParameter("ValAdicIRPJ_aicr", Parameters.ValAdicIRPJ_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotCreditoIRRF_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Registration uses the entity reached through _clause, so a tear-off built
                    ' for one clause never adds conditions to another clause's query.
                    Dim where As WhereParameter = New WhereParameter("ValTotCreditoIRRF_aicr", Parameters.ValTotCreditoIRRF_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJpagar_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The name mixes case ("pagar" in lower case), and the string must match that
                    ' case exactly as spelled.
                    Dim where As WhereParameter = New WhereParameter("ValIRPJpagar_aicr", Parameters.ValIRPJpagar_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotBaseCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' This is the CSLL counterpart of ValTotBaseIRPJ_aicr. The two use distinct
                    ' column names and distinct Parameters members.
                    Dim where As WhereParameter = New WhereParameter("ValTotBaseCSLL_aicr", Parameters.ValTotBaseCSLL_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Nothing here checks whether the query already holds a ValCSLL_aicr
                    ' condition. Duplicates are prevented only by the WhereClause cache.
                    Dim where As WhereParameter = New WhereParameter("ValCSLL_aicr", Parameters.ValCSLL_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotCreditoCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The sequence is build, register, return. Swapping the last two steps is
                    ' impossible here, because Return ends the getter.
                    Dim where As WhereParameter = New WhereParameter("ValTotCreditoCSLL_aicr", Parameters.ValTotCreditoCSLL_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLpagar_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The lower-case "pagar" in this name matches the IRPJ member's, and it must
                    ' stay identical in the string and in the Parameters reference.
                    Dim where As WhereParameter = New WhereParameter("ValCSLLpagar_aicr", Parameters.ValCSLLpagar_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJliquido_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The lower-case "liquido" in the name is part of the column name and is
                    ' passed exactly as spelled.
                    Dim where As WhereParameter = New WhereParameter("ValIRPJliquido_aicr", Parameters.ValIRPJliquido_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLLliquido_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' This is the CSLL sibling of ValIRPJliquido_aicr. It is registered
                    ' independently of that one, so filtering on both adds two conditions.
                    Dim where As WhereParameter = New WhereParameter("ValCSLLliquido_aicr", Parameters.ValCSLLliquido_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The same construct-register-return body as the other getters, applied to the
                    ' NumCimpIRPJ_aicr column.
                    Dim where As WhereParameter = New WhereParameter("NumCimpIRPJ_aicr", Parameters.NumCimpIRPJ_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The CSLL counterpart of NumCimpIRPJ_aicr. Each has its own Parameters entry,
                    ' and the two are never combined by this getter.
                    Dim where As WhereParameter = New WhereParameter("NumCimpCSLL_aicr", Parameters.NumCimpCSLL_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This column name and its Parameters entry end in "_aicrv", not "_aicr" like the
            ''' others. Both spellings must stay as they are, or the condition targets a different
            ''' column.
            ''' </summary>
            Public ReadOnly Property ValCreditoIRRFProxExercicio_aicrv() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Here the string, the Parameters member and the property name all use
                    ' "_aicrv". This three-way match is what keeps the column paired with its
                    ' definition.
                    Dim where As WhereParameter = New WhereParameter("ValCreditoIRRFProxExercicio_aicrv", Parameters.ValCreditoIRRFProxExercicio_aicrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCreditoCSLLProxExercicio_aicrv() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' This is the second "_aicrv" column, and it follows the same spelling rule as
                    ' ValCreditoIRRFProxExercicio_aicrv.
                    Dim where As WhereParameter = New WhereParameter("ValCreditoCSLLProxExercicio_aicrv", Parameters.ValCreditoCSLLProxExercicio_aicrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' This getter has no special handling for its column. It builds and registers
                    ' an equality condition the same way as every other getter.
                    Dim where As WhereParameter = New WhereParameter("UsrCad_aicr", Parameters.UsrCad_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_aicr() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The last tear-off getter. A condition built here is registered at once,
                    ' exactly as with every other getter.
                    Dim where As WhereParameter = New WhereParameter("DataCad_aicr", Parameters.DataCad_aicr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region

        ''' <summary>
        ''' Lazy cache over the tear-off. The first read creates the condition and registers it with
        ''' the query. Later reads return that same instance and add nothing. So one reset cycle
        ''' registers at most one condition per column, no matter how often the property is read.
        ''' </summary>
        Public ReadOnly Property Empresa_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                ' This Nothing-check is what prevents duplicate registration. Reading
                ' TearOff.Empresa_aicr directly on each access would register a new condition
                ' every time. Three reads would leave three Empresa_aicr conditions in the query.
                If _Empresa_aicr_W Is Nothing Then
                    ' A single delegation that both builds and registers the condition, so caching
                    ' the result also caches the fact that the condition is already in the query.
                    _Empresa_aicr_W = TearOff.Empresa_aicr
                End If
                ' Callers get the cached instance, so every read after the first refers to the
                ' condition already in the query.
                Return _Empresa_aicr_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading TipoApur_aicr three times in one cycle calls TearOff once, adds one
        ''' condition, and returns the same object all three times.
        ''' </summary>
        Public ReadOnly Property TipoApur_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The test looks only at the field. If the tear-off getter threw on an earlier
                ' read, the field is still Nothing and the next read tries to register again.
                If _TipoApur_aicr_W Is Nothing Then
                    _TipoApur_aicr_W = TearOff.TipoApur_aicr
                End If
                Return _TipoApur_aicr_W
            End Get
        End Property

        Public ReadOnly Property MesAnoApuracao_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _MesAnoApuracao_aicr_W Is Nothing Then
                    ' Once set, this field is cleared only by WhereClauseReset. Nothing else in
                    ' this file assigns it.
                    _MesAnoApuracao_aicr_W = TearOff.MesAnoApuracao_aicr
                End If
                Return _MesAnoApuracao_aicr_W
            End Get
        End Property

        Public ReadOnly Property Trimestre_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Trimestre_aicr_W Is Nothing Then
                    ' TearOff is used to reach the tear-off's getter. The caching here depends
                    ' only on whether the field is Nothing.
                    _Trimestre_aicr_W = TearOff.Trimestre_aicr
                End If
                Return _Trimestre_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotResultado_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotResultado_aicr_W Is Nothing Then
                    ' Because the field is cached per clause, two separate WhereClause instances
                    ' each register their own ValTotResultado_aicr condition.
                    _ValTotResultado_aicr_W = TearOff.ValTotResultado_aicr
                End If
                Return _ValTotResultado_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotAdicoesIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotAdicoesIRPJ_aicr_W Is Nothing Then
                    ' After this assignment, the field and the query both refer to the same
                    ' condition instance until the next reset.
                    _ValTotAdicoesIRPJ_aicr_W = TearOff.ValTotAdicoesIRPJ_aicr
                End If
                Return _ValTotAdicoesIRPJ_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotAdicoesCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotAdicoesCSLL_aicr_W Is Nothing Then
                    ' The field holds Nothing until the first read, so a clause that never reads
                    ' this property never adds a ValTotAdicoesCSLL_aicr condition.
                    _ValTotAdicoesCSLL_aicr_W = TearOff.ValTotAdicoesCSLL_aicr
                End If
                Return _ValTotAdicoesCSLL_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotExclusoesIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotExclusoesIRPJ_aicr_W Is Nothing Then
                    ' This assignment is the only place the IRPJ exclusoes condition is created
                    ' for this clause during a cycle.
                    _ValTotExclusoesIRPJ_aicr_W = TearOff.ValTotExclusoesIRPJ_aicr
                End If
                Return _ValTotExclusoesIRPJ_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotExclusoesCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotExclusoesCSLL_aicr_W Is Nothing Then
                    ' This property has the same shape as every caching property here: check,
                    ' delegate once, return.
                    _ValTotExclusoesCSLL_aicr_W = TearOff.ValTotExclusoesCSLL_aicr
                End If
                Return _ValTotExclusoesCSLL_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotLucroRealIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotLucroRealIRPJ_aicr_W Is Nothing Then
                    ' Reading this property and ValTotLucroRealCSLL_aicr caches two independent
                    ' fields, and each registers once.
                    _ValTotLucroRealIRPJ_aicr_W = TearOff.ValTotLucroRealIRPJ_aicr
                End If
                Return _ValTotLucroRealIRPJ_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotLucroRealCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotLucroRealCSLL_aicr_W Is Nothing Then
                    _ValTotLucroRealCSLL_aicr_W = TearOff.ValTotLucroRealCSLL_aicr
                End If
                Return _ValTotLucroRealCSLL_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotPrejuizoFiscalAnterior_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotPrejuizoFiscalAnterior_aicr_W Is Nothing Then
                    ' Cached separately from the IRPJ and CSLL prejuizo fields, so reading one of
                    ' the three registers nothing for the other two.
                    _ValTotPrejuizoFiscalAnterior_aicr_W = TearOff.ValTotPrejuizoFiscalAnterior_aicr
                End If
                Return _ValTotPrejuizoFiscalAnterior_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotPrejuizoFiscalIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotPrejuizoFiscalIRPJ_aicr_W Is Nothing Then
                    _ValTotPrejuizoFiscalIRPJ_aicr_W = TearOff.ValTotPrejuizoFiscalIRPJ_aicr
                End If
                Return _ValTotPrejuizoFiscalIRPJ_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotPrejuizoFiscalCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotPrejuizoFiscalCSLL_aicr_W Is Nothing Then
                    ' The check and the assignment are not guarded against concurrent reads. This
                    ' cache is intended for use by a single caller at a time.
                    _ValTotPrejuizoFiscalCSLL_aicr_W = TearOff.ValTotPrejuizoFiscalCSLL_aicr
                End If
                Return _ValTotPrejuizoFiscalCSLL_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotBaseIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotBaseIRPJ_aicr_W Is Nothing Then
                    ' The delegation runs only while the field is Nothing, so the first read of
                    ' each cycle is the one that touches the query.
                    _ValTotBaseIRPJ_aicr_W = TearOff.ValTotBaseIRPJ_aicr
                End If
                Return _ValTotBaseIRPJ_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJ_aicr_W Is Nothing Then
                    ' Returning the field rather than the tear-off result keeps every read in the
                    ' cycle tied to one instance.
                    _ValIRPJ_aicr_W = TearOff.ValIRPJ_aicr
                End If
                Return _ValIRPJ_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValAdicIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValAdicIRPJ_aicr_W Is Nothing Then
                    ' This field starts as Nothing, and it is set to Nothing again by
                    ' WhereClauseReset.
                    _ValAdicIRPJ_aicr_W = TearOff.ValAdicIRPJ_aicr
                End If
                Return _ValAdicIRPJ_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotCreditoIRRF_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotCreditoIRRF_aicr_W Is Nothing Then
                    ' A single tear-off call per cycle means a single ValTotCreditoIRRF_aicr
                    ' condition per cycle when it is read only through this property.
                    _ValTotCreditoIRRF_aicr_W = TearOff.ValTotCreditoIRRF_aicr
                End If
                Return _ValTotCreditoIRRF_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJpagar_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJpagar_aicr_W Is Nothing Then
                    ' The tear-off member has the same name as this property, lower-case "pagar"
                    ' included.
                    _ValIRPJpagar_aicr_W = TearOff.ValIRPJpagar_aicr
                End If
                Return _ValIRPJpagar_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotBaseCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotBaseCSLL_aicr_W Is Nothing Then
                    ' Example: read ValTotBaseCSLL_aicr, reset, then read again. That makes two
                    ' tear-off calls in total, and the query ends up holding only the second
                    ' condition.
                    _ValTotBaseCSLL_aicr_W = TearOff.ValTotBaseCSLL_aicr
                End If
                Return _ValTotBaseCSLL_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLL_aicr_W Is Nothing Then
                    ' The first read both stores the condition and adds it to the query. Every
                    ' later read in the cycle is a plain field read.
                    _ValCSLL_aicr_W = TearOff.ValCSLL_aicr
                End If
                Return _ValCSLL_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValTotCreditoCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValTotCreditoCSLL_aicr_W Is Nothing Then
                    ' Same cache pattern. The field name is the property name plus the "_W"
                    ' suffix, which WhereClauseReset relies on to find it.
                    _ValTotCreditoCSLL_aicr_W = TearOff.ValTotCreditoCSLL_aicr
                End If
                Return _ValTotCreditoCSLL_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLpagar_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLpagar_aicr_W Is Nothing Then
                    ' Only the first read of the cycle reaches the tear-off, so only that read can
                    ' throw from registration.
                    _ValCSLLpagar_aicr_W = TearOff.ValCSLLpagar_aicr
                End If
                Return _ValCSLLpagar_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJliquido_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValIRPJliquido_aicr_W Is Nothing Then
                    ' This field and the CSLL liquido field are independent, so resetting clears
                    ' both but reading one never sets the other.
                    _ValIRPJliquido_aicr_W = TearOff.ValIRPJliquido_aicr
                End If
                Return _ValIRPJliquido_aicr_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLliquido_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCSLLliquido_aicr_W Is Nothing Then
                    ' After the first read, later reads never call the tear-off again until a
                    ' reset.
                    _ValCSLLliquido_aicr_W = TearOff.ValCSLLliquido_aicr
                End If
                Return _ValCSLLliquido_aicr_W
            End Get
        End Property

        Public ReadOnly Property NumCimpIRPJ_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCimpIRPJ_aicr_W Is Nothing Then
                    ' The NumCimp fields cache the same way as the value columns. No column here
                    ' is treated differently.
                    _NumCimpIRPJ_aicr_W = TearOff.NumCimpIRPJ_aicr
                End If
                Return _NumCimpIRPJ_aicr_W
            End Get
        End Property

        Public ReadOnly Property NumCimpCSLL_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCimpCSLL_aicr_W Is Nothing Then
                    ' The first read registers the NumCimpCSLL_aicr condition. The stored field
                    ' then keeps every later read off the query.
                    _NumCimpCSLL_aicr_W = TearOff.NumCimpCSLL_aicr
                End If
                Return _NumCimpCSLL_aicr_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as the other properties. The field and the tear-off member both carry
        ''' the "_aicrv" spelling, so both must be renamed together.
        ''' </summary>
        Public ReadOnly Property ValCreditoIRRFProxExercicio_aicrv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCreditoIRRFProxExercicio_aicrv_W Is Nothing Then
                    ' The field name carries the "_aicrv" spelling as well, and WhereClauseReset
                    ' clears it under that spelling.
                    _ValCreditoIRRFProxExercicio_aicrv_W = TearOff.ValCreditoIRRFProxExercicio_aicrv
                End If
                Return _ValCreditoIRRFProxExercicio_aicrv_W
            End Get
        End Property

        Public ReadOnly Property ValCreditoCSLLProxExercicio_aicrv() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ValCreditoCSLLProxExercicio_aicrv_W Is Nothing Then
                    ' This is the second "_aicrv" cache, following the same rule as the field
                    ' above it.
                    _ValCreditoCSLLProxExercicio_aicrv_W = TearOff.ValCreditoCSLLProxExercicio_aicrv
                End If
                Return _ValCreditoCSLLProxExercicio_aicrv_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                ' This property is cached and reset like every other property. No column gets its
                ' own lifetime.
                If _UsrCad_aicr_W Is Nothing Then
                    _UsrCad_aicr_W = TearOff.UsrCad_aicr
                End If
                Return _UsrCad_aicr_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached column. WhereClauseReset must clear every field that backs one of these
        ''' properties, including this one. A field it misses would keep its old instance across a
        ''' reset.
        ''' </summary>
        Public ReadOnly Property DataCad_aicr() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Once this field is set, later reads return it until WhereClauseReset sets it
                ' back to Nothing.
                If _DataCad_aicr_W Is Nothing Then
                    _DataCad_aicr_W = TearOff.DataCad_aicr
                End If
                Return _DataCad_aicr_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to the state where no column condition exists. Both halves are
        ''' required. If only the cached fields were cleared, the query would still hold the old
        ''' conditions, and the next read would add a second one beside them. If only the query were
        ''' flushed, the cached fields would keep their old instances. The next read would then
        ''' return an instance that is no longer in the query, and that filter would silently stop
        ''' applying.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' One assignment per cached field. A column added to the entity needs its field
            ' cleared here as well as a caching property above, or it keeps its stale condition
            ' after a reset.
            Me._Num_aicr_W = Nothing
            ' The fields are independent and none of them is read during the reset, so the order
            ' of these assignments has no effect.
            Me._Empresa_aicr_W = Nothing
            Me._TipoApur_aicr_W = Nothing
            Me._MesAnoApuracao_aicr_W = Nothing
            Me._Trimestre_aicr_W = Nothing
            Me._ValTotResultado_aicr_W = Nothing
            Me._ValTotAdicoesIRPJ_aicr_W = Nothing
            Me._ValTotAdicoesCSLL_aicr_W = Nothing
            Me._ValTotExclusoesIRPJ_aicr_W = Nothing
            Me._ValTotExclusoesCSLL_aicr_W = Nothing
            Me._ValTotLucroRealIRPJ_aicr_W = Nothing
            Me._ValTotLucroRealCSLL_aicr_W = Nothing
            Me._ValTotPrejuizoFiscalAnterior_aicr_W = Nothing
            Me._ValTotPrejuizoFiscalIRPJ_aicr_W = Nothing
            Me._ValTotPrejuizoFiscalCSLL_aicr_W = Nothing
            Me._ValTotBaseIRPJ_aicr_W = Nothing
            ' Clearing a field that was never set is harmless. It simply stays Nothing.
            Me._ValIRPJ_aicr_W = Nothing
            Me._ValAdicIRPJ_aicr_W = Nothing
            Me._ValTotCreditoIRRF_aicr_W = Nothing
            Me._ValIRPJpagar_aicr_W = Nothing
            Me._ValTotBaseCSLL_aicr_W = Nothing
            Me._ValCSLL_aicr_W = Nothing
            Me._ValTotCreditoCSLL_aicr_W = Nothing
            Me._ValCSLLpagar_aicr_W = Nothing
            Me._ValIRPJliquido_aicr_W = Nothing
            Me._ValCSLLliquido_aicr_W = Nothing
            Me._NumCimpIRPJ_aicr_W = Nothing
            Me._NumCimpCSLL_aicr_W = Nothing
            ' These two lines clear the "_aicrv" fields under the same spelling their properties
            ' use.
            Me._ValCreditoIRRFProxExercicio_aicrv_W = Nothing
            Me._ValCreditoCSLLProxExercicio_aicrv_W = Nothing
            Me._UsrCad_aicr_W = Nothing
            ' After this line, every caching property will call its tear-off getter again on its
            ' next read.
            Me._DataCad_aicr_W = Nothing
            ' Runs after all fields are cleared. If this call throws, the fields are already
            ' Nothing while the query may still hold its conditions. A later read would then
            ' register a second condition on that column.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region

End Class
