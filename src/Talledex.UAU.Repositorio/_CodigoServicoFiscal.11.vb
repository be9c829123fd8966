' Builds query pieces for the _CodigoServicoFiscal entity: aggregate parameters for four columns
' and cached join conditions for each column listed in JoinClause. In
' AggregateClause.TearOffAggregateParameter, each property read creates an AggregateParameter and
' appends it to the owning entity's query, so these reads have side effects. JoinClause wraps one
' JoinParameter given at construction, creates a TearOffJoinParameter over that same parameter on
' first use, and keeps per column the JoinCondition that the tear-off returns. AddJoinCondition
' registers conditions in the JoinParameter's JoinConditions keyed by column text and reuses an
' existing entry, while ClearJoinConditions empties that collection and resets every cached column
' field so later reads fetch fresh conditions.
#Region "Imports"
Imports System
Imports System.Runtime.CompilerServices


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
#End Region

Partial Public MustInherit Class _CodigoServicoFiscal
	Inherits SqlClientEntity

#Region "Where Clause"

#Region "AggregateClause class"

    Partial Public Class AggregateClause

        #Region "AggregateParameter TearOff's"
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The column name appears twice, once as the literal string and once through the
            ''' matching Parameters member. When a column is renamed, both must change together,
            ''' because nothing here checks that they agree.
            ''' </summary>
            Public ReadOnly Property NumSTCBSIBSReg_csf() As AggregateParameter
                Get
                    ' Each read of this property builds a new AggregateParameter and appends it to
                    ' the entity's query. Reading it twice therefore adds the column twice. Keep
                    ' the returned object rather than reading the property again.
                    Dim where As AggregateParameter = New AggregateParameter("NumSTCBSIBSReg_csf", Parameters.NumSTCBSIBSReg_csf)
                    ' The tear-off reaches the query through _clause._entity, so the aggregate is
                    ' registered on the entity that owns this AggregateClause before the caller
                    ' gets the object back.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller gets the same instance that was just passed to
                    ' AddAggregateParameter, not a second one, so any settings put on it are made
                    ' on the object the query was given.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same side effect as NumSTCBSIBSReg_csf: every read appends another aggregate
            ''' parameter for this column to the query.
            ''' </summary>
            Public ReadOnly Property NumClassTribReg_csf() As AggregateParameter
                Get
                    ' Creating the object alone does not touch the query. Only the
                    ' AddAggregateParameter call on the next line registers it.
                    Dim where As AggregateParameter = New AggregateParameter("NumClassTribReg_csf", Parameters.NumClassTribReg_csf)
                    ' Registration happens inside a property getter, so a debugger watch or any
                    ' tool that evaluates this property also adds the column to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same side effect as NumSTCBSIBSReg_csf: every read appends another aggregate
            ''' parameter for this column to the query.
            ''' </summary>
            Public ReadOnly Property CodigoTiop_csf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoTiop_csf", Parameters.CodigoTiop_csf)
                    ' This call comes before the return, so if AddAggregateParameter throws, the
                    ' caller gets no object from this read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same side effect as NumSTCBSIBSReg_csf: every read appends another aggregate
            ''' parameter for this column to the query.
            ''' </summary>
            Public ReadOnly Property TipoOperacao_csf() As AggregateParameter
                Get
                    ' TipoOperacao_csf is the last column with an aggregate tear-off in this
                    ' class. A new column needs its own property built the same way: a name
                    ' string, a Parameters member and an AddAggregateParameter call.
                    Dim where As AggregateParameter = New AggregateParameter("TipoOperacao_csf", Parameters.TipoOperacao_csf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class
        #End Region	

    End Class

#End Region	

#Region "JoinClause class"

    <System.Runtime.InteropServices.ComVisible(False)>  _
    Partial Public Class JoinClause

        ''' <summary>
        ''' JParameter is stored as given and every member of this class reads it. If it is Nothing,
        ''' members that call into it throw NullReferenceException when first used, not here.
        ''' </summary>
        Sub New(ByVal JParameter As JoinParameter)
            ' The value is kept without any check. It is later handed to the tear-off, used as the
            ' owner of JoinConditions in AddJoinCondition, and read for JoinedAlias when this
            ' clause is passed as FromJoinClause to another clause.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' This property is public, so callers can read conditions straight from the tear-off.
        ''' Those reads skip this class's per-column cache fields, which are the fields
        ''' ClearJoinConditions resets.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' TearOff is created at most once per JoinClause and wraps the same JoinParameter
                ' as this clause. Every tear-off read therefore works on this join's conditions.
                If _tearOff Is Nothing Then
                    ' The tear-off is built from the field rather than the constructor argument,
                    ' so it sees the parameter this clause holds.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards ColumnName to the join parameter as a result column taken from the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
        	' ColumnName is passed on unchanged. Unlike the key built in AddJoinCondition, no "@"
        	' is removed and no brackets or alias are added.
        	_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Drops every result column this join had added from the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
        	' Only result columns are affected. JoinConditions and the cached column fields keep
        	' their values; ClearJoinConditions handles those separately.
        	_joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only this class and derived classes can drop the join's conditions. The
        ''' cached per-column fields are set back to Nothing as well.
        ''' </summary>
        Protected Sub ClearJoinConditions()
         	' The collection is emptied before the cached fields are reset. A column property asks
         	' TearOff only while its field is Nothing, so a field left set would keep returning a
         	' condition that is no longer in JoinConditions.
         	Me._joinparameter.JoinConditions.Clear()
         	' There is one reset line for each cached column property. If a new column property is
         	' added without a line here, it will keep returning the dropped condition after a
         	' clear.
         	Me._Num_csf_J = Nothing
         	Me._Descr_csf_J = Nothing
         	Me._PorcBaseCalculoIRRF_csf_J = Nothing
         	Me._PorcIRRF_csf_J = Nothing
         	Me._DeduzirNfIRRF_csf_J = Nothing
         	Me._ReterINSSMenorQueMinimo_csf_J = Nothing
         	Me._PorcBaseCalculoINSS_csf_J = Nothing
         	Me._PorcINSS_csf_J = Nothing
         	Me._DeduzirNfINSS_csf_J = Nothing
         	Me._PorcBaseCalculoPIS_csf_J = Nothing
         	Me._PorcPIS_csf_J = Nothing
         	Me._DeduzirNfPIS_csf_J = Nothing
         	Me._PorcBaseCalculoCOFINS_csf_J = Nothing
         	Me._PorcCOFINS_csf_J = Nothing
         	Me._DeduzirNfCOFINS_csf_J = Nothing
         	Me._PorcBaseCalculoCSLL_csf_J = Nothing
         	Me._PorcCSLL_csf_J = Nothing
         	Me._DeduzirNfCSLL_csf_J = Nothing
         	Me._UsrCad_csf_J = Nothing
         	Me._DataCad_csf_J = Nothing
         	Me._AtInat_csf_J = Nothing
         	Me._NumCimpIRRF_csf_J = Nothing
         	Me._NumCimpPIS_csf_J = Nothing
         	Me._NumCimpCOFINS_csf_J = Nothing
         	Me._NumCimpCSLL_csf_J = Nothing
         	Me._NumCimpINSS_csf_J = Nothing
         	Me._PorcBaseCalculoISS_csf_J = Nothing
         	Me._PorcISS_csf_J = Nothing
         	Me._DeduzirNfISS_csf_J = Nothing
         	Me._NumCimpISS_csf_J = Nothing
         	Me._UsoPara_csf_J = Nothing
         	Me._CodigoTtsr_csf_J = Nothing
         	Me._PorcBaseCalculoINSSAdicional_csf_J = Nothing
         	Me._PorcINSSAdicional_csf_J = Nothing
         	Me._DeduzirNfINSSAdicional_csf_J = Nothing
         	Me._TipoINSSAdicional_csf_J = Nothing
         	Me._CodigoCsrf_csf_J = Nothing
         	Me._CapISS_csf_J = Nothing
         	Me._CapIRRF_csf_J = Nothing
         	Me._CapPIS_csf_J = Nothing
         	Me._CapCOFINS_csf_J = Nothing
         	Me._CapCSLL_csf_J = Nothing
         	Me._CapINSS_csf_J = Nothing
         	Me._CodigoTnrr_csf_J = Nothing
         	Me._CodigoNbs_csf_J = Nothing
         	' The CBS/IBS fields are reset in the same pass as the older tax columns, so one call
         	' clears the cached conditions of every column group.
         	Me._NumSTCBSIBS_csf_J = Nothing
         	Me._NumClassTrib_csf_J = Nothing
         	Me._NumCimpCBS_csf_J = Nothing
         	Me._NumCimpIBSUF_csf_J = Nothing
         	Me._NumCimpIBSMun_csf_J = Nothing
         	Me._CapCBS_csf_J = Nothing
         	Me._CapIBSUF_csf_J = Nothing
         	Me._CapIBSMun_csf_J = Nothing
         	Me._PorcentReducaoCBS_csf_J = Nothing
         	Me._PorcentReducaoIBS_csf_J = Nothing
         	Me._CodigoTctn_csf_J = Nothing
         	Me._NumSTCBSIBSReg_csf_J = Nothing
         	Me._NumClassTribReg_csf_J = Nothing
         	Me._CodigoTiop_csf_J = Nothing
         	' This is the last reset. _tearOff is kept, so the next column read reuses the
         	' existing tear-off over the same JoinParameter.
         	Me._TipoOperacao_csf_J = Nothing
        End Sub	

        ''' <summary>
        ''' Adds a condition on ColumnParameter's column to this join, or returns the condition
        ''' already registered under the same joined column text.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As _CodigoServicoFiscal.JoinClause, _
                                     ColumnParameter As UAUADODB.Parameter, _
                                     Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition


            ' JoinedColumn is used both as the lookup key in JoinConditions and as the column text
            ' given to the new JoinCondition, so the key and the condition's column match.
            Dim JoinedColumn As String

            ' With no FromJoinClause the key is the bare column name. Otherwise it is qualified by
            ' the other clause's alias. For example, a parameter named "@Num_csf" with JoinedAlias
            ' "csf2" gives "[csf2].[Num_csf]", and with Nothing it gives "Num_csf". The same
            ' column joined through two different clauses therefore yields two separate
            ' conditions.
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not just a leading one. ColumnParameter
                ' must not be Nothing, because its Name is read on both branches.
                JoinedColumn = ColumnParameter.Name.replace("@","")
            Else
                ' Only Name is taken from ColumnParameter to build the key, while the parameter
                ' object itself goes into the JoinCondition below. The alias comes from the other
                ' clause's JoinParameter, not from this clause's.
                JoinedColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.replace("@","") & "]"
            End If

            ' Conditions are keyed by the joined column text. A second call for the same column
            ' through the same FromJoinClause returns the first condition unchanged, and the
            ' ColumnParameter passed in that second call is not used.
            If Me._joinparameter.JoinConditions.ContainsKey(JoinedColumn) Then
                ' Operand is also ignored on this path. A later call with a different operand
                ' still gets the condition built with the first call's operand.
                Return Me._joinparameter.JoinConditions(JoinedColumn)
            Else

                ' Only the column text, ColumnParameter and Operand come from the caller. The
                ' remaining arguments are fixed as an empty string, False, Nothing and Nothing, so
                ' this method cannot set them.
                Dim cond As JoinCondition = New JoinCondition(JoinedColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The condition is added through the JoinParameter rather than written into the
                ' dictionary directly. The ContainsKey check above is what stops a second
                ' condition for the same key from reaching this call.
                Me._joinparameter.AddJoinCondition(cond)
                ' The instance returned is the one just passed to AddJoinCondition.
                Return cond

            End If
        End Function

        Public ReadOnly Property Num_csf() As JoinCondition
            Get
                ' The condition is fetched from TearOff on the first read and cached. Later reads
                ' return the same JoinCondition without asking TearOff again. ClearJoinConditions
                ' also sets these cached fields back to Nothing, so after a clear this property
                ' asks TearOff again and registers a new condition. Every column property
                ' below follows this same pattern.
                If _Num_csf_J Is Nothing Then
                    ' TearOff is read through the property, not the _tearOff field, so this read
                    ' also creates the tear-off if no other member has done so yet.
                    _Num_csf_J = TearOff.Num_csf
                End If
                Return _Num_csf_J
            End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until Num_csf is first read, then holds that condition until
        ''' ClearJoinConditions sets it back to Nothing.
        ''' </summary>
        Private _Num_csf_J As JoinCondition = Nothing

        ''' <summary>
        ''' Descr_csf has its own cache field, separate from the one behind Num_csf, so reading or
        ''' resetting one does not fill or clear the other.
        ''' </summary>
        Public ReadOnly Property Descr_csf() As JoinCondition
            Get
                If _Descr_csf_J Is Nothing Then
                    _Descr_csf_J = TearOff.Descr_csf
                End If
                Return _Descr_csf_J
            End Get
        End Property

        Private _Descr_csf_J As JoinCondition = Nothing

        ''' <summary>
        ''' PorcBaseCalculoIRRF_csf, PorcIRRF_csf and DeduzirNfIRRF_csf each keep a separate cache
        ''' field, so a condition cached for one of them is independent of the other two.
        ''' </summary>
        Public ReadOnly Property PorcBaseCalculoIRRF_csf() As JoinCondition
            Get
                If _PorcBaseCalculoIRRF_csf_J Is Nothing Then
                    _PorcBaseCalculoIRRF_csf_J = TearOff.PorcBaseCalculoIRRF_csf
                End If
                Return _PorcBaseCalculoIRRF_csf_J
            End Get
        End Property

        ''' <summary>
        ''' The field starts at Nothing on purpose, because the property's Is Nothing test relies on
        ''' it being empty until the first read.
        ''' </summary>
        Private _PorcBaseCalculoIRRF_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcIRRF_csf() As JoinCondition
            Get
                If _PorcIRRF_csf_J Is Nothing Then
                    _PorcIRRF_csf_J = TearOff.PorcIRRF_csf
                End If
                Return _PorcIRRF_csf_J
            End Get
        End Property

        Private _PorcIRRF_csf_J As JoinCondition = Nothing

        Public ReadOnly Property DeduzirNfIRRF_csf() As JoinCondition
            Get
                If _DeduzirNfIRRF_csf_J Is Nothing Then
                    _DeduzirNfIRRF_csf_J = TearOff.DeduzirNfIRRF_csf
                End If
                Return _DeduzirNfIRRF_csf_J
            End Get
        End Property

        Private _DeduzirNfIRRF_csf_J As JoinCondition = Nothing

        ''' <summary>
        ''' Whatever TearOff returns on the first read is stored. If that value is Nothing, nothing
        ''' is cached and the next read asks TearOff again.
        ''' </summary>
        Public ReadOnly Property ReterINSSMenorQueMinimo_csf() As JoinCondition
            Get
                If _ReterINSSMenorQueMinimo_csf_J Is Nothing Then
                    _ReterINSSMenorQueMinimo_csf_J = TearOff.ReterINSSMenorQueMinimo_csf
                End If
                Return _ReterINSSMenorQueMinimo_csf_J
            End Get
        End Property

        Private _ReterINSSMenorQueMinimo_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcBaseCalculoINSS_csf() As JoinCondition
            Get
                If _PorcBaseCalculoINSS_csf_J Is Nothing Then
                    _PorcBaseCalculoINSS_csf_J = TearOff.PorcBaseCalculoINSS_csf
                End If
                Return _PorcBaseCalculoINSS_csf_J
            End Get
        End Property

        Private _PorcBaseCalculoINSS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcINSS_csf() As JoinCondition
            Get
                If _PorcINSS_csf_J Is Nothing Then
                    _PorcINSS_csf_J = TearOff.PorcINSS_csf
                End If
                Return _PorcINSS_csf_J
            End Get
        End Property

        Private _PorcINSS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property DeduzirNfINSS_csf() As JoinCondition
            Get
                If _DeduzirNfINSS_csf_J Is Nothing Then
                    _DeduzirNfINSS_csf_J = TearOff.DeduzirNfINSS_csf
                End If
                Return _DeduzirNfINSS_csf_J
            End Get
        End Property

        Private _DeduzirNfINSS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcBaseCalculoPIS_csf() As JoinCondition
            Get
                If _PorcBaseCalculoPIS_csf_J Is Nothing Then
                    _PorcBaseCalculoPIS_csf_J = TearOff.PorcBaseCalculoPIS_csf
                End If
                Return _PorcBaseCalculoPIS_csf_J
            End Get
        End Property

        Private _PorcBaseCalculoPIS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcPIS_csf() As JoinCondition
            Get
                If _PorcPIS_csf_J Is Nothing Then
                    _PorcPIS_csf_J = TearOff.PorcPIS_csf
                End If
                Return _PorcPIS_csf_J
            End Get
        End Property

        Private _PorcPIS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property DeduzirNfPIS_csf() As JoinCondition
            Get
                If _DeduzirNfPIS_csf_J Is Nothing Then
                    _DeduzirNfPIS_csf_J = TearOff.DeduzirNfPIS_csf
                End If
                Return _DeduzirNfPIS_csf_J
            End Get
        End Property

        Private _DeduzirNfPIS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcBaseCalculoCOFINS_csf() As JoinCondition
            Get
                If _PorcBaseCalculoCOFINS_csf_J Is Nothing Then
                    _PorcBaseCalculoCOFINS_csf_J = TearOff.PorcBaseCalculoCOFINS_csf
                End If
                Return _PorcBaseCalculoCOFINS_csf_J
            End Get
        End Property

        Private _PorcBaseCalculoCOFINS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcCOFINS_csf() As JoinCondition
            Get
                If _PorcCOFINS_csf_J Is Nothing Then
                    _PorcCOFINS_csf_J = TearOff.PorcCOFINS_csf
                End If
                Return _PorcCOFINS_csf_J
            End Get
        End Property

        Private _PorcCOFINS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property DeduzirNfCOFINS_csf() As JoinCondition
            Get
                If _DeduzirNfCOFINS_csf_J Is Nothing Then
                    _DeduzirNfCOFINS_csf_J = TearOff.DeduzirNfCOFINS_csf
                End If
                Return _DeduzirNfCOFINS_csf_J
            End Get
        End Property

        Private _DeduzirNfCOFINS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcBaseCalculoCSLL_csf() As JoinCondition
            Get
                If _PorcBaseCalculoCSLL_csf_J Is Nothing Then
                    _PorcBaseCalculoCSLL_csf_J = TearOff.PorcBaseCalculoCSLL_csf
                End If
                Return _PorcBaseCalculoCSLL_csf_J
            End Get
        End Property

        Private _PorcBaseCalculoCSLL_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcCSLL_csf() As JoinCondition
            Get
                If _PorcCSLL_csf_J Is Nothing Then
                    _PorcCSLL_csf_J = TearOff.PorcCSLL_csf
                End If
                Return _PorcCSLL_csf_J
            End Get
        End Property

        Private _PorcCSLL_csf_J As JoinCondition = Nothing

        Public ReadOnly Property DeduzirNfCSLL_csf() As JoinCondition
            Get
                If _DeduzirNfCSLL_csf_J Is Nothing Then
                    _DeduzirNfCSLL_csf_J = TearOff.DeduzirNfCSLL_csf
                End If
                Return _DeduzirNfCSLL_csf_J
            End Get
        End Property

        Private _DeduzirNfCSLL_csf_J As JoinCondition = Nothing

        ''' <summary>
        ''' UsrCad_csf, DataCad_csf and AtInat_csf are cached exactly like the tax columns, since no
        ''' column gets special handling in this class.
        ''' </summary>
        Public ReadOnly Property UsrCad_csf() As JoinCondition
            Get
                If _UsrCad_csf_J Is Nothing Then
                    _UsrCad_csf_J = TearOff.UsrCad_csf
                End If
                Return _UsrCad_csf_J
            End Get
        End Property

        Private _UsrCad_csf_J As JoinCondition = Nothing

        Public ReadOnly Property DataCad_csf() As JoinCondition
            Get
                If _DataCad_csf_J Is Nothing Then
                    _DataCad_csf_J = TearOff.DataCad_csf
                End If
                Return _DataCad_csf_J
            End Get
        End Property

        Private _DataCad_csf_J As JoinCondition = Nothing

        Public ReadOnly Property AtInat_csf() As JoinCondition
            Get
                If _AtInat_csf_J Is Nothing Then
                    _AtInat_csf_J = TearOff.AtInat_csf
                End If
                Return _AtInat_csf_J
            End Get
        End Property

        Private _AtInat_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpIRRF_csf() As JoinCondition
            Get
                If _NumCimpIRRF_csf_J Is Nothing Then
                    _NumCimpIRRF_csf_J = TearOff.NumCimpIRRF_csf
                End If
                Return _NumCimpIRRF_csf_J
            End Get
        End Property

        Private _NumCimpIRRF_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpPIS_csf() As JoinCondition
            Get
                If _NumCimpPIS_csf_J Is Nothing Then
                    _NumCimpPIS_csf_J = TearOff.NumCimpPIS_csf
                End If
                Return _NumCimpPIS_csf_J
            End Get
        End Property

        Private _NumCimpPIS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpCOFINS_csf() As JoinCondition
            Get
                If _NumCimpCOFINS_csf_J Is Nothing Then
                    _NumCimpCOFINS_csf_J = TearOff.NumCimpCOFINS_csf
                End If
                Return _NumCimpCOFINS_csf_J
            End Get
        End Property

        Private _NumCimpCOFINS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpCSLL_csf() As JoinCondition
            Get
                If _NumCimpCSLL_csf_J Is Nothing Then
                    _NumCimpCSLL_csf_J = TearOff.NumCimpCSLL_csf
                End If
                Return _NumCimpCSLL_csf_J
            End Get
        End Property

        Private _NumCimpCSLL_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpINSS_csf() As JoinCondition
            Get
                If _NumCimpINSS_csf_J Is Nothing Then
                    _NumCimpINSS_csf_J = TearOff.NumCimpINSS_csf
                End If
                Return _NumCimpINSS_csf_J
            End Get
        End Property

        Private _NumCimpINSS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcBaseCalculoISS_csf() As JoinCondition
            Get
                If _PorcBaseCalculoISS_csf_J Is Nothing Then
                    _PorcBaseCalculoISS_csf_J = TearOff.PorcBaseCalculoISS_csf
                End If
                Return _PorcBaseCalculoISS_csf_J
            End Get
        End Property

        Private _PorcBaseCalculoISS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcISS_csf() As JoinCondition
            Get
                If _PorcISS_csf_J Is Nothing Then
                    _PorcISS_csf_J = TearOff.PorcISS_csf
                End If
                Return _PorcISS_csf_J
            End Get
        End Property

        Private _PorcISS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property DeduzirNfISS_csf() As JoinCondition
            Get
                If _DeduzirNfISS_csf_J Is Nothing Then
                    _DeduzirNfISS_csf_J = TearOff.DeduzirNfISS_csf
                End If
                Return _DeduzirNfISS_csf_J
            End Get
        End Property

        Private _DeduzirNfISS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpISS_csf() As JoinCondition
            Get
                If _NumCimpISS_csf_J Is Nothing Then
                    _NumCimpISS_csf_J = TearOff.NumCimpISS_csf
                End If
                Return _NumCimpISS_csf_J
            End Get
        End Property

        Private _NumCimpISS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property UsoPara_csf() As JoinCondition
            Get
                If _UsoPara_csf_J Is Nothing Then
                    _UsoPara_csf_J = TearOff.UsoPara_csf
                End If
                Return _UsoPara_csf_J
            End Get
        End Property

        Private _UsoPara_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CodigoTtsr_csf() As JoinCondition
            Get
                If _CodigoTtsr_csf_J Is Nothing Then
                    _CodigoTtsr_csf_J = TearOff.CodigoTtsr_csf
                End If
                Return _CodigoTtsr_csf_J
            End Get
        End Property

        Private _CodigoTtsr_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcBaseCalculoINSSAdicional_csf() As JoinCondition
            Get
                If _PorcBaseCalculoINSSAdicional_csf_J Is Nothing Then
                    _PorcBaseCalculoINSSAdicional_csf_J = TearOff.PorcBaseCalculoINSSAdicional_csf
                End If
                Return _PorcBaseCalculoINSSAdicional_csf_J
            End Get
        End Property

        Private _PorcBaseCalculoINSSAdicional_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcINSSAdicional_csf() As JoinCondition
            Get
                If _PorcINSSAdicional_csf_J Is Nothing Then
                    _PorcINSSAdicional_csf_J = TearOff.PorcINSSAdicional_csf
                End If
                Return _PorcINSSAdicional_csf_J
            End Get
        End Property

        Private _PorcINSSAdicional_csf_J As JoinCondition = Nothing

        Public ReadOnly Property DeduzirNfINSSAdicional_csf() As JoinCondition
            Get
                If _DeduzirNfINSSAdicional_csf_J Is Nothing Then
                    _DeduzirNfINSSAdicional_csf_J = TearOff.DeduzirNfINSSAdicional_csf
                End If
                Return _DeduzirNfINSSAdicional_csf_J
            End Get
        End Property

        Private _DeduzirNfINSSAdicional_csf_J As JoinCondition = Nothing

        Public ReadOnly Property TipoINSSAdicional_csf() As JoinCondition
            Get
                If _TipoINSSAdicional_csf_J Is Nothing Then
                    _TipoINSSAdicional_csf_J = TearOff.TipoINSSAdicional_csf
                End If
                Return _TipoINSSAdicional_csf_J
            End Get
        End Property

        Private _TipoINSSAdicional_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CodigoCsrf_csf() As JoinCondition
            Get
                If _CodigoCsrf_csf_J Is Nothing Then
                    _CodigoCsrf_csf_J = TearOff.CodigoCsrf_csf
                End If
                Return _CodigoCsrf_csf_J
            End Get
        End Property

        Private _CodigoCsrf_csf_J As JoinCondition = Nothing

        ''' <summary>
        ''' The Cap columns follow the same pattern. A column whose property is never read never
        ''' calls into TearOff from this class.
        ''' </summary>
        Public ReadOnly Property CapISS_csf() As JoinCondition
            Get
                If _CapISS_csf_J Is Nothing Then
                    _CapISS_csf_J = TearOff.CapISS_csf
                End If
                Return _CapISS_csf_J
            End Get
        End Property

        Private _CapISS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CapIRRF_csf() As JoinCondition
            Get
                If _CapIRRF_csf_J Is Nothing Then
                    _CapIRRF_csf_J = TearOff.CapIRRF_csf
                End If
                Return _CapIRRF_csf_J
            End Get
        End Property

        Private _CapIRRF_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CapPIS_csf() As JoinCondition
            Get
                If _CapPIS_csf_J Is Nothing Then
                    _CapPIS_csf_J = TearOff.CapPIS_csf
                End If
                Return _CapPIS_csf_J
            End Get
        End Property

        Private _CapPIS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CapCOFINS_csf() As JoinCondition
            Get
                If _CapCOFINS_csf_J Is Nothing Then
                    _CapCOFINS_csf_J = TearOff.CapCOFINS_csf
                End If
                Return _CapCOFINS_csf_J
            End Get
        End Property

        Private _CapCOFINS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CapCSLL_csf() As JoinCondition
            Get
                If _CapCSLL_csf_J Is Nothing Then
                    _CapCSLL_csf_J = TearOff.CapCSLL_csf
                End If
                Return _CapCSLL_csf_J
            End Get
        End Property

        Private _CapCSLL_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CapINSS_csf() As JoinCondition
            Get
                If _CapINSS_csf_J Is Nothing Then
                    _CapINSS_csf_J = TearOff.CapINSS_csf
                End If
                Return _CapINSS_csf_J
            End Get
        End Property

        Private _CapINSS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CodigoTnrr_csf() As JoinCondition
            Get
                If _CodigoTnrr_csf_J Is Nothing Then
                    _CodigoTnrr_csf_J = TearOff.CodigoTnrr_csf
                End If
                Return _CodigoTnrr_csf_J
            End Get
        End Property

        Private _CodigoTnrr_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CodigoNbs_csf() As JoinCondition
            Get
                If _CodigoNbs_csf_J Is Nothing Then
                    _CodigoNbs_csf_J = TearOff.CodigoNbs_csf
                End If
                Return _CodigoNbs_csf_J
            End Get
        End Property

        Private _CodigoNbs_csf_J As JoinCondition = Nothing

        ''' <summary>
        ''' The CBS/IBS columns from here on use the same read-once caching as the older tax columns
        ''' above.
        ''' </summary>
        Public ReadOnly Property NumSTCBSIBS_csf() As JoinCondition
            Get
                If _NumSTCBSIBS_csf_J Is Nothing Then
                    _NumSTCBSIBS_csf_J = TearOff.NumSTCBSIBS_csf
                End If
                Return _NumSTCBSIBS_csf_J
            End Get
        End Property

        Private _NumSTCBSIBS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumClassTrib_csf() As JoinCondition
            Get
                If _NumClassTrib_csf_J Is Nothing Then
                    _NumClassTrib_csf_J = TearOff.NumClassTrib_csf
                End If
                Return _NumClassTrib_csf_J
            End Get
        End Property

        Private _NumClassTrib_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpCBS_csf() As JoinCondition
            Get
                If _NumCimpCBS_csf_J Is Nothing Then
                    _NumCimpCBS_csf_J = TearOff.NumCimpCBS_csf
                End If
                Return _NumCimpCBS_csf_J
            End Get
        End Property

        Private _NumCimpCBS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpIBSUF_csf() As JoinCondition
            Get
                If _NumCimpIBSUF_csf_J Is Nothing Then
                    _NumCimpIBSUF_csf_J = TearOff.NumCimpIBSUF_csf
                End If
                Return _NumCimpIBSUF_csf_J
            End Get
        End Property

        Private _NumCimpIBSUF_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumCimpIBSMun_csf() As JoinCondition
            Get
                If _NumCimpIBSMun_csf_J Is Nothing Then
                    _NumCimpIBSMun_csf_J = TearOff.NumCimpIBSMun_csf
                End If
                Return _NumCimpIBSMun_csf_J
            End Get
        End Property

        Private _NumCimpIBSMun_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CapCBS_csf() As JoinCondition
            Get
                If _CapCBS_csf_J Is Nothing Then
                    _CapCBS_csf_J = TearOff.CapCBS_csf
                End If
                Return _CapCBS_csf_J
            End Get
        End Property

        Private _CapCBS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CapIBSUF_csf() As JoinCondition
            Get
                If _CapIBSUF_csf_J Is Nothing Then
                    _CapIBSUF_csf_J = TearOff.CapIBSUF_csf
                End If
                Return _CapIBSUF_csf_J
            End Get
        End Property

        Private _CapIBSUF_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CapIBSMun_csf() As JoinCondition
            Get
                If _CapIBSMun_csf_J Is Nothing Then
                    _CapIBSMun_csf_J = TearOff.CapIBSMun_csf
                End If
                Return _CapIBSMun_csf_J
            End Get
        End Property

        Private _CapIBSMun_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcentReducaoCBS_csf() As JoinCondition
            Get
                If _PorcentReducaoCBS_csf_J Is Nothing Then
                    _PorcentReducaoCBS_csf_J = TearOff.PorcentReducaoCBS_csf
                End If
                Return _PorcentReducaoCBS_csf_J
            End Get
        End Property

        Private _PorcentReducaoCBS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property PorcentReducaoIBS_csf() As JoinCondition
            Get
                If _PorcentReducaoIBS_csf_J Is Nothing Then
                    _PorcentReducaoIBS_csf_J = TearOff.PorcentReducaoIBS_csf
                End If
                Return _PorcentReducaoIBS_csf_J
            End Get
        End Property

        Private _PorcentReducaoIBS_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CodigoTctn_csf() As JoinCondition
            Get
                If _CodigoTctn_csf_J Is Nothing Then
                    _CodigoTctn_csf_J = TearOff.CodigoTctn_csf
                End If
                Return _CodigoTctn_csf_J
            End Get
        End Property

        Private _CodigoTctn_csf_J As JoinCondition = Nothing

        ''' <summary>
        ''' The Reg columns also have aggregate properties in AggregateClause, but this join cache
        ''' and those aggregate properties share no state in this class.
        ''' </summary>
        Public ReadOnly Property NumSTCBSIBSReg_csf() As JoinCondition
            Get
                If _NumSTCBSIBSReg_csf_J Is Nothing Then
                    _NumSTCBSIBSReg_csf_J = TearOff.NumSTCBSIBSReg_csf
                End If
                Return _NumSTCBSIBSReg_csf_J
            End Get
        End Property

        Private _NumSTCBSIBSReg_csf_J As JoinCondition = Nothing

        Public ReadOnly Property NumClassTribReg_csf() As JoinCondition
            Get
                If _NumClassTribReg_csf_J Is Nothing Then
                    _NumClassTribReg_csf_J = TearOff.NumClassTribReg_csf
                End If
                Return _NumClassTribReg_csf_J
            End Get
        End Property

        Private _NumClassTribReg_csf_J As JoinCondition = Nothing

        Public ReadOnly Property CodigoTiop_csf() As JoinCondition
            Get
                If _CodigoTiop_csf_J Is Nothing Then
                    _CodigoTiop_csf_J = TearOff.CodigoTiop_csf
                End If
                Return _CodigoTiop_csf_J
            End Get
        End Property

        Private _CodigoTiop_csf_J As JoinCondition = Nothing

        ''' <summary>
        ''' TipoOperacao_csf is the last cached column. A new column needs a property, a backing
        ''' field and a reset line in ClearJoinConditions to behave like these.
        ''' </summary>
        Public ReadOnly Property TipoOperacao_csf() As JoinCondition
            Get
                If _TipoOperacao_csf_J Is Nothing Then
                    _TipoOperacao_csf_J = TearOff.TipoOperacao_csf
                End If
                Return _TipoOperacao_csf_J
            End Get
        End Property

        Private _TipoOperacao_csf_J As JoinCondition = Nothing

        #Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>  _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Keeps the join parameter so tear-off members can build conditions against it.
            ''' JoinClause.TearOff creates one of these per JoinClause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' clause is stored without any check. JoinClause.TearOff passes its own
                ' _joinparameter here.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Conditions built through the tear-off work against this JoinParameter, which is the
            ''' same one the owning JoinClause holds.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
        #End Region	

        ''' <summary>
        ''' Stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Set once in the constructor and never replaced in this class. The tear-off and all join
        ''' conditions depend on it.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class

#End Region	


#End Region	

End Class
