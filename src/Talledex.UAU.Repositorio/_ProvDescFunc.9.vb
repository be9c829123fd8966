' Adds equality filters on named columns to the query of a _ProvDescFunc entity through its nested
' WhereClause. TearOffWhereParameter builds a WhereParameter with the Equal operand for one column
' on every property read and passes it at once to the entity Query's AddWhereParemeter.
' WhereClause wraps many of those reads in properties that store the first result in a per-column
' field, so later reads return that object and add nothing. Both paths share one state, the
' entity's Query, and only the cached path records what it added. WhereClauseReset sets every
' cached field to Nothing and flushes the query's where parameters, so the next filters start from
' an empty clause.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescFunc
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each property of this tear-off builds a filter for one column and adds it to the
            ''' query of this clause's entity. The constructor sets this field and nothing here
            ''' changes it afterwards.
            ''' </summary>
            Private _clause As _ProvDescFunc.WhereClause

            ''' <summary>
            ''' The clause must not be Nothing. Nothing checks it here, so a Nothing clause
            ''' fails with a NullReferenceException on the first property read, not at
            ''' construction.
            ''' </summary>
            Public Sub New(ByVal clause As _ProvDescFunc.WhereClause)
                ' Only the reference to the clause is kept. Every property reaches the entity
                ' through it at the moment of the read, so the tear-off holds no query state of
                ' its own.
                _clause = clause
            End Sub

            ''' <summary>
            ''' These getters have a side effect. Every read creates a new parameter and adds it
            ''' to the entity's query, so reading the same property twice puts two filters on
            ''' the same column. Code that wants at most one filter per column reads the cached
            ''' properties of WhereClause.
            ''' </summary>
            Public ReadOnly Property CodProvDesc_PDFunc() As WhereParameter
                Get
                    ' The column name is a string literal, separate from the property name and
                    ' from Parameters.CodProvDesc_PDFunc. Renaming one does not rename the
                    ' others, so all three must stay in step by hand. Every parameter built in
                    ' this class starts with the Equal operand.
                    Dim where As WhereParameter = New WhereParameter("CodProvDesc_PDFunc", Parameters.CodProvDesc_PDFunc, WhereParameter.Operand.Equal)
                    ' The parameter is added before it is returned, so it stays in the query
                    ' even if the caller discards the result.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets the object that was just passed to AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same three steps as CodProvDesc_PDFunc: build, add, return.
            ''' Parameters.NumCapRH_PDFunc is evaluated anew on each read, not stored in the
            ''' tear-off.
            ''' </summary>
            Public ReadOnly Property NumCapRH_PDFunc() As WhereParameter
                Get
                    ' Every read runs New, so each read gives a distinct object. Two reads never
                    ' share a parameter, even for the same column.
                    Dim where As WhereParameter = New WhereParameter("NumCapRH_PDFunc", Parameters.NumCapRH_PDFunc, WhereParameter.Operand.Equal)
                    ' QuerySource is read from the entity on each call, so the parameter is added
                    ' against whatever source the entity holds at the time of this read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller holds the same object that went to AddWhereParemeter, so any
                    ' later work on it acts on the parameter that was added.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading Descricao_PDFunc and then Tipo_PDFunc adds one parameter for each column.
            ''' Nothing in this getter links or replaces parameters of other columns.
            ''' </summary>
            Public ReadOnly Property Descricao_PDFunc() As WhereParameter
                Get
                    ' The operand is fixed at Equal here. No argument from the caller can choose
                    ' another one when the parameter is built.
                    Dim where As WhereParameter = New WhereParameter("Descricao_PDFunc", Parameters.Descricao_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For example, reading Tipo_PDFunc twice gives two different WhereParameter objects,
            ''' both added, and both named Tipo_PDFunc.
            ''' </summary>
            Public ReadOnly Property Tipo_PDFunc() As WhereParameter
                Get
                    ' The literal "Tipo_PDFunc" is a different string from "TipoCalculo_PDFunc"
                    ' below. Copying one getter to make another needs both the literal and the
                    ' Parameters member changed.
                    Dim where As WhereParameter = New WhereParameter("Tipo_PDFunc", Parameters.Tipo_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every tear-off getter, this one has no guard. A Nothing _entity or Query raises
            ''' NullReferenceException, and then nothing is added.
            ''' </summary>
            Public ReadOnly Property TipoCalculo_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoCalculo_PDFunc", Parameters.TipoCalculo_PDFunc, WhereParameter.Operand.Equal)
                    ' The add happens inside the getter, so even a debugger evaluating this
                    ' property adds a parameter to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The QtdeValor_PDFunc filter is built with the same Equal operand as every other
            ''' column in this class.
            ''' </summary>
            Public ReadOnly Property QtdeValor_PDFunc() As WhereParameter
                Get
                    ' If Parameters.QtdeValor_PDFunc throws, New is never reached and the query
                    ' stays as it was.
                    Dim where As WhereParameter = New WhereParameter("QtdeValor_PDFunc", Parameters.QtdeValor_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Porcentual_PDFunc and PorcDSR_PDFunc are separate columns with separate getters. A
            ''' read of one never adds a filter on the other.
            ''' </summary>
            Public ReadOnly Property Porcentual_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Porcentual_PDFunc", Parameters.Porcentual_PDFunc, WhereParameter.Operand.Equal)
                    ' An exception thrown by AddWhereParemeter leaves the new parameter
                    ' unreturned, and it has no reference anywhere in this class.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' BaseCalculo_PDFunc follows the same build, add and return sequence, with no caching
            ''' at this level.
            ''' </summary>
            Public ReadOnly Property BaseCalculo_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BaseCalculo_PDFunc", Parameters.BaseCalculo_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading HoraExtraDSR_PDFunc through WhereClause.TearOff bypasses any cached field,
            ''' so WhereClause cannot tell that this filter exists.
            ''' </summary>
            Public ReadOnly Property HoraExtraDSR_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("HoraExtraDSR_PDFunc", Parameters.HoraExtraDSR_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcDSR_PDFunc gets its own parameter per read. Filtering on both DSR columns takes
            ''' one read of each getter.
            ''' </summary>
            Public ReadOnly Property PorcDSR_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcDSR_PDFunc", Parameters.PorcDSR_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Even with the upper-case name, the column literal "RAIS_PDFunc" must match the
            ''' Parameters member exactly.
            ''' </summary>
            Public ReadOnly Property RAIS_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("RAIS_PDFunc", Parameters.RAIS_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CategDirf_PDFunc is built the same way, and every read adds one more parameter to
            ''' the query.
            ''' </summary>
            Public ReadOnly Property CategDirf_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategDirf_PDFunc", Parameters.CategDirf_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A getter throws nothing special when the query already holds a Rescisao_PDFunc
            ''' filter. It simply adds another one.
            ''' </summary>
            Public ReadOnly Property Rescisao_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Rescisao_PDFunc", Parameters.Rescisao_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Irrf_PDFunc, Inss_PDFunc and Fgts_PDFunc getters are independent. Reading all
            ''' three adds three parameters, one per column.
            ''' </summary>
            Public ReadOnly Property Irrf_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Irrf_PDFunc", Parameters.Irrf_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The parameter gets the column literal "Inss_PDFunc" here, not VerbaInss_PDFunc or
            ''' CodIncINSS_PDFunc, which have their own getters.
            ''' </summary>
            Public ReadOnly Property Inss_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Inss_PDFunc", Parameters.Inss_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Fgts_PDFunc is built, added and returned in that order, like the getters above.
            ''' </summary>
            Public ReadOnly Property Fgts_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Fgts_PDFunc", Parameters.Fgts_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DecTerceiro_PDFunc and VerbaDec_PDFunc are different columns, each with its own
            ''' literal and Parameters member.
            ''' </summary>
            Public ReadOnly Property DecTerceiro_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DecTerceiro_PDFunc", Parameters.DecTerceiro_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Ferias_PDFunc behaves like every tear-off getter here. Each read adds one parameter,
            ''' and none is ever removed here.
            ''' </summary>
            Public ReadOnly Property Ferias_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Ferias_PDFunc", Parameters.Ferias_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PensaoAl_PDFunc uses the Equal operand, the same as each other column.
            ''' </summary>
            Public ReadOnly Property PensaoAl_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PensaoAl_PDFunc", Parameters.PensaoAl_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The ContSindical_PDFunc parameter is added against the entity's current QuerySource
            ''' at the time of the read.
            ''' </summary>
            Public ReadOnly Property ContSindical_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContSindical_PDFunc", Parameters.ContSindical_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' BaseAdtoQuinz_PDFunc reads are not remembered here. Only WhereClause's fields record
            ''' what was added.
            ''' </summary>
            Public ReadOnly Property BaseAdtoQuinz_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BaseAdtoQuinz_PDFunc", Parameters.BaseAdtoQuinz_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AtInat_PDFunc gets a new parameter per read. To keep one filter on it, read it once
            ''' and keep the returned object.
            ''' </summary>
            Public ReadOnly Property AtInat_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AtInat_PDFunc", Parameters.AtInat_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VerbaIrrf_PDFunc is a separate column from VerbaIrrfPlr_PDFunc, whose cached
            ''' property is in WhereClause below.
            ''' </summary>
            Public ReadOnly Property VerbaIrrf_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VerbaIrrf_PDFunc", Parameters.VerbaIrrf_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VerbaDec_PDFunc is built and added each time, with no check for an earlier filter on
            ''' the same column.
            ''' </summary>
            Public ReadOnly Property VerbaDec_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VerbaDec_PDFunc", Parameters.VerbaDec_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' WhereClause.VerbaInss_PDFunc calls this getter the first time and then stores the
            ''' result, so this body runs once per reset through that path.
            ''' </summary>
            Public ReadOnly Property VerbaInss_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VerbaInss_PDFunc", Parameters.VerbaInss_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Fixo_PDFunc is read through this getter by WhereClause.Fixo_PDFunc whenever that
            ''' property's field is Nothing.
            ''' </summary>
            Public ReadOnly Property Fixo_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Fixo_PDFunc", Parameters.Fixo_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorLimite_PDFunc is reached the same way from its cached property. A direct read
            ''' here still adds its own parameter.
            ''' </summary>
            Public ReadOnly Property ValorLimite_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorLimite_PDFunc", Parameters.ValorLimite_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorExterno_PDFunc: one call to AddWhereParemeter per read, whichever path made the
            ''' read.
            ''' </summary>
            Public ReadOnly Property ValorExterno_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorExterno_PDFunc", Parameters.ValorExterno_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Instituto_PDFunc is the last tear-off getter shown, and the cached Instituto_PDFunc
            ''' property in WhereClause relies on it.
            ''' </summary>
            Public ReadOnly Property Instituto_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Instituto_PDFunc", Parameters.Instituto_PDFunc, WhereParameter.Operand.Equal)
                    ' Like every add here, the parameter goes into _entity.Query, so
                    ' WhereClauseReset's flush removes it along with the others.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

#End Region	'TearOffWhereParameter class

#Region "WhereParameter TearOff's"

        ''' <summary>
        ''' Cached form of the tear-off property. The first read since the last reset goes
        ''' through TearOff, which adds the parameter to the query. Later reads return the
        ''' stored object and add nothing. For example, reading VerbaInss_PDFunc three times
        ''' here adds one parameter, while reading TearOff.VerbaInss_PDFunc three times adds
        ''' three.
        ''' </summary>
        Public ReadOnly Property VerbaInss_PDFunc() As WhereParameter
            Get
                ' Nothing means no parameter has been built for this column since the last
                ' WhereClauseReset. WhereClauseReset is the only code shown that sets the
                ' field back to Nothing.
                If _VerbaInss_PDFunc_W Is Nothing Then
                    ' This TearOff read is the step that adds the parameter to the query. The
                    ' field only remembers the result so the next read does not add it again.
                    _VerbaInss_PDFunc_W = TearOff.VerbaInss_PDFunc
                End If
                ' The same object comes back on every read until a reset, so changes made through
                ' one reference show through every other.
                Return _VerbaInss_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' If the TearOff read throws, the assignment never happens and the field stays Nothing, so
        ''' the next read tries again.
        ''' </summary>
        Public ReadOnly Property Fixo_PDFunc() As WhereParameter
            Get
                ' The test looks at the stored reference only. It does not check whether the query
                ' still holds this parameter.
                If _Fixo_PDFunc_W Is Nothing Then
                    _Fixo_PDFunc_W = TearOff.Fixo_PDFunc
                End If
                Return _Fixo_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading ValorLimite_PDFunc, then WhereClauseReset, then ValorLimite_PDFunc
        ''' again adds two parameters in all, and the first one is flushed.
        ''' </summary>
        Public ReadOnly Property ValorLimite_PDFunc() As WhereParameter
            Get
                If _ValorLimite_PDFunc_W Is Nothing Then
                    _ValorLimite_PDFunc_W = TearOff.ValorLimite_PDFunc
                End If
                Return _ValorLimite_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Between resets, every read after the first skips TearOff entirely, so
        ''' Parameters.ValorExterno_PDFunc is not evaluated again.
        ''' </summary>
        Public ReadOnly Property ValorExterno_PDFunc() As WhereParameter
            Get
                If _ValorExterno_PDFunc_W Is Nothing Then
                    _ValorExterno_PDFunc_W = TearOff.ValorExterno_PDFunc
                End If
                Return _ValorExterno_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Reading TearOff.Instituto_PDFunc after this property adds a second Instituto_PDFunc
        ''' filter that this field does not track.
        ''' </summary>
        Public ReadOnly Property Instituto_PDFunc() As WhereParameter
            Get
                If _Instituto_PDFunc_W Is Nothing Then
                    _Instituto_PDFunc_W = TearOff.Instituto_PDFunc
                End If
                Return _Instituto_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as the properties above. The first read adds one parameter for
        ''' UsrCad_PDFunc, and later reads return it until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property UsrCad_PDFunc() As WhereParameter
            Get
                ' The test and the assignment are two separate steps. The one-parameter rule holds
                ' only while one thread at a time uses the clause.
                If _UsrCad_PDFunc_W Is Nothing Then
                    _UsrCad_PDFunc_W = TearOff.UsrCad_PDFunc
                End If
                Return _UsrCad_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' DataCad_PDFunc has its own field, so filtering on both UsrCad_PDFunc and DataCad_PDFunc
        ''' adds two parameters.
        ''' </summary>
        Public ReadOnly Property DataCad_PDFunc() As WhereParameter
            Get
                If _DataCad_PDFunc_W Is Nothing Then
                    _DataCad_PDFunc_W = TearOff.DataCad_PDFunc
                End If
                Return _DataCad_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' CodEntidade_PDFunc is cached like the others. Its field is cleared in WhereClauseReset
        ''' along with the rest.
        ''' </summary>
        Public ReadOnly Property CodEntidade_PDFunc() As WhereParameter
            Get
                If _CodEntidade_PDFunc_W Is Nothing Then
                    _CodEntidade_PDFunc_W = TearOff.CodEntidade_PDFunc
                End If
                Return _CodEntidade_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Cap_PDFunc and CapEstorno_PDFunc use different fields, so caching one leaves the other
        ''' Nothing until it is read.
        ''' </summary>
        Public ReadOnly Property Cap_PDFunc() As WhereParameter
            Get
                If _Cap_PDFunc_W Is Nothing Then
                    _Cap_PDFunc_W = TearOff.Cap_PDFunc
                End If
                Return _Cap_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' UsrAlt_PDFunc and DataAlt_PDFunc pair like UsrCad_PDFunc and DataCad_PDFunc, with one
        ''' field and one parameter each.
        ''' </summary>
        Public ReadOnly Property UsrAlt_PDFunc() As WhereParameter
            Get
                If _UsrAlt_PDFunc_W Is Nothing Then
                    _UsrAlt_PDFunc_W = TearOff.UsrAlt_PDFunc
                End If
                Return _UsrAlt_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_PDFunc() As WhereParameter
            Get
                If _DataAlt_PDFunc_W Is Nothing Then
                    _DataAlt_PDFunc_W = TearOff.DataAlt_PDFunc
                End If
                Return _DataAlt_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Retencao_PDFunc: the first read since a reset adds the parameter, and later reads only
        ''' return it.
        ''' </summary>
        Public ReadOnly Property Retencao_PDFunc() As WhereParameter
            Get
                If _Retencao_PDFunc_W Is Nothing Then
                    _Retencao_PDFunc_W = TearOff.Retencao_PDFunc
                End If
                Return _Retencao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' CodTv_PDFunc is cached the same way. Its stored reference is the one the caller gets on
        ''' every later read.
        ''' </summary>
        Public ReadOnly Property CodTv_PDFunc() As WhereParameter
            Get
                If _CodTv_PDFunc_W Is Nothing Then
                    _CodTv_PDFunc_W = TearOff.CodTv_PDFunc
                End If
                Return _CodTv_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' For CodPesFav_PDFunc, a first read that throws leaves no partial state behind in this
        ''' property.
        ''' </summary>
        Public ReadOnly Property CodPesFav_PDFunc() As WhereParameter
            Get
                If _CodPesFav_PDFunc_W Is Nothing Then
                    _CodPesFav_PDFunc_W = TearOff.CodPesFav_PDFunc
                End If
                Return _CodPesFav_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' ChequeNominal_PDFunc follows the same check, fill and return sequence.
        ''' </summary>
        Public ReadOnly Property ChequeNominal_PDFunc() As WhereParameter
            Get
                If _ChequeNominal_PDFunc_W Is Nothing Then
                    _ChequeNominal_PDFunc_W = TearOff.ChequeNominal_PDFunc
                End If
                Return _ChequeNominal_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' DiasTrab_PDFunc has its own field, separate from the three DiasTrabDesc columns further
        ''' down.
        ''' </summary>
        Public ReadOnly Property DiasTrab_PDFunc() As WhereParameter
            Get
                If _DiasTrab_PDFunc_W Is Nothing Then
                    _DiasTrab_PDFunc_W = TearOff.DiasTrab_PDFunc
                End If
                Return _DiasTrab_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' CodEventoRes_PDFunc and CodEventoPonto_PDFunc are different columns and each is cached
        ''' on its own.
        ''' </summary>
        Public ReadOnly Property CodEventoRes_PDFunc() As WhereParameter
            Get
                If _CodEventoRes_PDFunc_W Is Nothing Then
                    _CodEventoRes_PDFunc_W = TearOff.CodEventoRes_PDFunc
                End If
                Return _CodEventoRes_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Anexos_PDFunc is cached the same way. A reset is the only way to get a new parameter for
        ''' it through this property.
        ''' </summary>
        Public ReadOnly Property Anexos_PDFunc() As WhereParameter
            Get
                If _Anexos_PDFunc_W Is Nothing Then
                    _Anexos_PDFunc_W = TearOff.Anexos_PDFunc
                End If
                Return _Anexos_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' For example, three reads of Salario_PDFunc between resets add one parameter and return
        ''' it three times.
        ''' </summary>
        Public ReadOnly Property Salario_PDFunc() As WhereParameter
            Get
                If _Salario_PDFunc_W Is Nothing Then
                    _Salario_PDFunc_W = TearOff.Salario_PDFunc
                End If
                Return _Salario_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' NumProcINSS_PDFunc, NumProcIRRF_PDFunc and NumProcFGTS_PDFunc each keep their own field,
        ''' so one query can filter on all three.
        ''' </summary>
        Public ReadOnly Property NumProcINSS_PDFunc() As WhereParameter
            Get
                If _NumProcINSS_PDFunc_W Is Nothing Then
                    _NumProcINSS_PDFunc_W = TearOff.NumProcINSS_PDFunc
                End If
                Return _NumProcINSS_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property NumProcIRRF_PDFunc() As WhereParameter
            Get
                If _NumProcIRRF_PDFunc_W Is Nothing Then
                    _NumProcIRRF_PDFunc_W = TearOff.NumProcIRRF_PDFunc
                End If
                Return _NumProcIRRF_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property NumProcFGTS_PDFunc() As WhereParameter
            Get
                If _NumProcFGTS_PDFunc_W Is Nothing Then
                    _NumProcFGTS_PDFunc_W = TearOff.NumProcFGTS_PDFunc
                End If
                Return _NumProcFGTS_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' VerbaIrrfPlr_PDFunc is cached here. VerbaIrrf_PDFunc is reached only through the
        ''' tear-off getter in this code.
        ''' </summary>
        Public ReadOnly Property VerbaIrrfPlr_PDFunc() As WhereParameter
            Get
                If _VerbaIrrfPlr_PDFunc_W Is Nothing Then
                    _VerbaIrrfPlr_PDFunc_W = TearOff.VerbaIrrfPlr_PDFunc
                End If
                Return _VerbaIrrfPlr_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' DiasHoras_PDFunc adds one parameter on its first read after a reset.
        ''' </summary>
        Public ReadOnly Property DiasHoras_PDFunc() As WhereParameter
            Get
                If _DiasHoras_PDFunc_W Is Nothing Then
                    _DiasHoras_PDFunc_W = TearOff.DiasHoras_PDFunc
                End If
                Return _DiasHoras_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' The three CodInc properties behave like the NumProc trio, with one field and one
        ''' parameter per column.
        ''' </summary>
        Public ReadOnly Property CodIncINSS_PDFunc() As WhereParameter
            Get
                If _CodIncINSS_PDFunc_W Is Nothing Then
                    _CodIncINSS_PDFunc_W = TearOff.CodIncINSS_PDFunc
                End If
                Return _CodIncINSS_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CodIncIRRF_PDFunc() As WhereParameter
            Get
                If _CodIncIRRF_PDFunc_W Is Nothing Then
                    _CodIncIRRF_PDFunc_W = TearOff.CodIncIRRF_PDFunc
                End If
                Return _CodIncIRRF_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CodIncFGTS_PDFunc() As WhereParameter
            Get
                If _CodIncFGTS_PDFunc_W Is Nothing Then
                    _CodIncFGTS_PDFunc_W = TearOff.CodIncFGTS_PDFunc
                End If
                Return _CodIncFGTS_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' ExtensaoDecisao_PDFunc: the same object is returned until WhereClauseReset sets its
        ''' field to Nothing.
        ''' </summary>
        Public ReadOnly Property ExtensaoDecisao_PDFunc() As WhereParameter
            Get
                If _ExtensaoDecisao_PDFunc_W Is Nothing Then
                    _ExtensaoDecisao_PDFunc_W = TearOff.ExtensaoDecisao_PDFunc
                End If
                Return _ExtensaoDecisao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' InicioValidade_PDFunc and TerminoValidade_PDFunc are cached in separate fields. One
        ''' query can filter on both, with one parameter added for each.
        ''' </summary>
        Public ReadOnly Property InicioValidade_PDFunc() As WhereParameter
            Get
                If _InicioValidade_PDFunc_W Is Nothing Then
                    _InicioValidade_PDFunc_W = TearOff.InicioValidade_PDFunc
                End If
                Return _InicioValidade_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_PDFunc() As WhereParameter
            Get
                If _TerminoValidade_PDFunc_W Is Nothing Then
                    _TerminoValidade_PDFunc_W = TearOff.TerminoValidade_PDFunc
                End If
                Return _TerminoValidade_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' DiasTrabDescFolha_PDFunc, DiasTrabDescAdiant_PDFunc and DiasTrabDescRescisao_PDFunc are
        ''' independent, and reading one does not fill the others.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescFolha_PDFunc() As WhereParameter
            Get
                If _DiasTrabDescFolha_PDFunc_W Is Nothing Then
                    _DiasTrabDescFolha_PDFunc_W = TearOff.DiasTrabDescFolha_PDFunc
                End If
                Return _DiasTrabDescFolha_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As WhereParameter
            Get
                If _DiasTrabDescAdiant_PDFunc_W Is Nothing Then
                    _DiasTrabDescAdiant_PDFunc_W = TearOff.DiasTrabDescAdiant_PDFunc
                End If
                Return _DiasTrabDescAdiant_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As WhereParameter
            Get
                If _DiasTrabDescRescisao_PDFunc_W Is Nothing Then
                    _DiasTrabDescRescisao_PDFunc_W = TearOff.DiasTrabDescRescisao_PDFunc
                End If
                Return _DiasTrabDescRescisao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' CapEstorno_PDFunc is cached apart from Cap_PDFunc, as noted at Cap_PDFunc.
        ''' </summary>
        Public ReadOnly Property CapEstorno_PDFunc() As WhereParameter
            Get
                If _CapEstorno_PDFunc_W Is Nothing Then
                    _CapEstorno_PDFunc_W = TearOff.CapEstorno_PDFunc
                End If
                Return _CapEstorno_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Observacao_PDFunc follows the same rule: one parameter per reset, however many reads.
        ''' </summary>
        Public ReadOnly Property Observacao_PDFunc() As WhereParameter
            Get
                If _Observacao_PDFunc_W Is Nothing Then
                    _Observacao_PDFunc_W = TearOff.Observacao_PDFunc
                End If
                Return _Observacao_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' CodEmp_PDFunc is cached like the rest, and a direct TearOff read would still add a
        ''' separate filter.
        ''' </summary>
        Public ReadOnly Property CodEmp_PDFunc() As WhereParameter
            Get
                If _CodEmp_PDFunc_W Is Nothing Then
                    _CodEmp_PDFunc_W = TearOff.CodEmp_PDFunc
                End If
                Return _CodEmp_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property CodEventoPonto_PDFunc() As WhereParameter
            Get
                If _CodEventoPonto_PDFunc_W Is Nothing Then
                    _CodEventoPonto_PDFunc_W = TearOff.CodEventoPonto_PDFunc
                End If
                Return _CodEventoPonto_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Natureza_PDFunc stores its first result and returns it until the next reset.
        ''' </summary>
        Public ReadOnly Property Natureza_PDFunc() As WhereParameter
            Get
                If _Natureza_PDFunc_W Is Nothing Then
                    _Natureza_PDFunc_W = TearOff.Natureza_PDFunc
                End If
                Return _Natureza_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' Alocacao_PDFunc and AlocacaoDiasTrabDesc_PDFunc are distinct columns with distinct
        ''' fields.
        ''' </summary>
        Public ReadOnly Property Alocacao_PDFunc() As WhereParameter
            Get
                If _Alocacao_PDFunc_W Is Nothing Then
                    _Alocacao_PDFunc_W = TearOff.Alocacao_PDFunc
                End If
                Return _Alocacao_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As WhereParameter
            Get
                If _AlocacaoDiasTrabDesc_PDFunc_W Is Nothing Then
                    _AlocacaoDiasTrabDesc_PDFunc_W = TearOff.AlocacaoDiasTrabDesc_PDFunc
                End If
                Return _AlocacaoDiasTrabDesc_PDFunc_W
            End Get
        End Property

        ''' <summary>
        ''' IncImp_PDFunc is the last cached property, and its field is the last one cleared in
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property IncImp_PDFunc() As WhereParameter
            Get
                If _IncImp_PDFunc_W Is Nothing Then
                    _IncImp_PDFunc_W = TearOff.IncImp_PDFunc
                End If
                Return _IncImp_PDFunc_W
            End Get
        End Property

#End Region	'WhereParameter TearOff's


        ''' <summary>
        ''' Returns the clause to a state with no filters. It drops every cached parameter and
        ''' flushes the query's where parameters. After this, the next read of any cached
        ''' property builds a new parameter and adds it again.
        ''' </summary>
        Public Sub WhereClauseReset()


            ' Clearing the fields and flushing the query must happen together. With only the
            ' flush, the cached properties would keep returning parameters that are no longer
            ' in the query, so values set on them would filter nothing. With only the fields
            ' cleared, the old parameters would stay in the query and the next read would add
            ' a second filter on the same column.
            _CodProvDesc_PDFunc_W = Nothing
            ' The fields run in the same column order as the tear-off getters and then the cached
            ' properties. Keeping that order makes a missing line easier to see.
            _NumCapRH_PDFunc_W = Nothing
            _Descricao_PDFunc_W = Nothing
            _Tipo_PDFunc_W = Nothing
            _TipoCalculo_PDFunc_W = Nothing
            _QtdeValor_PDFunc_W = Nothing
            _Porcentual_PDFunc_W = Nothing
            _BaseCalculo_PDFunc_W = Nothing
            _HoraExtraDSR_PDFunc_W = Nothing
            _PorcDSR_PDFunc_W = Nothing
            _RAIS_PDFunc_W = Nothing
            _CategDirf_PDFunc_W = Nothing
            _Rescisao_PDFunc_W = Nothing
            _Irrf_PDFunc_W = Nothing
            _Inss_PDFunc_W = Nothing
            _Fgts_PDFunc_W = Nothing
            _DecTerceiro_PDFunc_W = Nothing
            _Ferias_PDFunc_W = Nothing
            _PensaoAl_PDFunc_W = Nothing
            _ContSindical_PDFunc_W = Nothing
            _BaseAdtoQuinz_PDFunc_W = Nothing
            _AtInat_PDFunc_W = Nothing
            _VerbaIrrf_PDFunc_W = Nothing
            _VerbaDec_PDFunc_W = Nothing
            ' _VerbaInss_PDFunc_W is where the cached properties begin. The fields above it have
            ' no cached property anywhere in this code.
            _VerbaInss_PDFunc_W = Nothing
            ' Setting a field to Nothing only drops this clause's reference. Callers that kept the
            ' old parameter still hold it after the reset.
            _Fixo_PDFunc_W = Nothing
            _ValorLimite_PDFunc_W = Nothing
            _ValorExterno_PDFunc_W = Nothing
            _Instituto_PDFunc_W = Nothing
            _UsrCad_PDFunc_W = Nothing
            _DataCad_PDFunc_W = Nothing
            _CodEntidade_PDFunc_W = Nothing
            _Cap_PDFunc_W = Nothing
            _UsrAlt_PDFunc_W = Nothing
            _DataAlt_PDFunc_W = Nothing
            _Retencao_PDFunc_W = Nothing
            _CodTv_PDFunc_W = Nothing
            _CodPesFav_PDFunc_W = Nothing
            _ChequeNominal_PDFunc_W = Nothing
            _DiasTrab_PDFunc_W = Nothing
            _CodEventoRes_PDFunc_W = Nothing
            _Anexos_PDFunc_W = Nothing
            _Salario_PDFunc_W = Nothing
            ' The NumProc fields are cleared one by one like every other field. No single call
            ' resets them as a group.
            _NumProcINSS_PDFunc_W = Nothing
            _NumProcIRRF_PDFunc_W = Nothing
            _NumProcFGTS_PDFunc_W = Nothing
            _VerbaIrrfPlr_PDFunc_W = Nothing
            _DiasHoras_PDFunc_W = Nothing
            _CodIncINSS_PDFunc_W = Nothing
            _CodIncIRRF_PDFunc_W = Nothing
            _CodIncFGTS_PDFunc_W = Nothing
            _ExtensaoDecisao_PDFunc_W = Nothing
            ' Clearing both validity fields means a later read of either one adds a new parameter
            ' for that column alone.
            _InicioValidade_PDFunc_W = Nothing
            _TerminoValidade_PDFunc_W = Nothing
            _DiasTrabDescFolha_PDFunc_W = Nothing
            _DiasTrabDescAdiant_PDFunc_W = Nothing
            _DiasTrabDescRescisao_PDFunc_W = Nothing
            _CapEstorno_PDFunc_W = Nothing
            _Observacao_PDFunc_W = Nothing
            _CodEmp_PDFunc_W = Nothing
            _CodEventoPonto_PDFunc_W = Nothing
            _Natureza_PDFunc_W = Nothing
            _Alocacao_PDFunc_W = Nothing
            ' Setting a field that is already Nothing does no harm, so the reset can run on a
            ' clause that has no filters yet.
            _AlocacaoDiasTrabDesc_PDFunc_W = Nothing
            ' Every cached property needs its field reset in this list. A field left out would
            ' survive the flush and keep returning a parameter the query no longer holds.
            _IncImp_PDFunc_W = Nothing
            ' Tear-off reads that went around the cache left nothing in these fields. This
            ' flush is the only step here that reaches the parameters they added.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class
#End Region	'Where Clause


End Class
