' Builds the query pieces for an entity whose join conditions are tagged "BoletoConfirmado".
' Aggregate tear-off properties each create an aggregate parameter and register it on the owning
' entity's query. JoinClause wraps one JoinParameter that the constructor requires. All conditions
' live in that parameter's JoinConditions dictionary, keyed by a bare column name or by an
' alias-qualified name. Column properties on the clause fetch their condition once through a
' shared TearOffJoinParameter and cache it in a field. The tear-off creates an equality condition
' on the first read of each key. ClearJoinConditions empties the dictionary and the caches
' together, so the next reads start fresh.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _BoletoConfirmado
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reaches the entity through the owning clause's _entity field. The new parameter is
            ''' added to that entity's Query before anything else can see it. The string passed
            ''' first repeats the column name, and Parameters supplies the matching parameter
            ''' object.
            ''' </summary>
            Public ReadOnly Property IdUnicoIntermediario_bol() As AggregateParameter
                Get
                    ' Each read builds a new aggregate parameter and adds it to the entity's
                    ' query, so reading this property twice adds two aggregates. Keep the
                    ' returned object to configure it rather than reading the property again.
                    ' The properties below work the same way.
                    Dim where As AggregateParameter = New AggregateParameter("IdUnicoIntermediario_bol", Parameters.IdUnicoIntermediario_bol)
                    ' Registration happens before the return, so even a caller who ignores the
                    ' returned object has already added an aggregate to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the same reference that was just handed to
                    ' AddAggregateParameter, not a second object.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-register-return sequence as the property above, with "CodigoDeBarras_Bol"
            ''' as the name. The name string and the Parameters member must stay in step if the
            ''' column is renamed.
            ''' </summary>
            Public ReadOnly Property CodigoDeBarras_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoDeBarras_Bol", Parameters.CodigoDeBarras_Bol)
                    ' Unconditional, with no check for an existing aggregate on this column, so
                    ' each read grows the query's aggregate list by one.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Follows the same pattern for IdUnicoCancelamento_bol. Unlike the join clause's
            ''' property of the same name, nothing here is cached.
            ''' </summary>
            Public ReadOnly Property IdUnicoCancelamento_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IdUnicoCancelamento_bol", Parameters.IdUnicoCancelamento_bol)
                    ' Like the two properties above, this registers on every read rather than only
                    ' on the first.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class
#End Region

    End Class
#End Region

#Region "Join Clause"
    <ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' Every condition and result column added through this clause goes to JParameter. The
        ''' clause holds no condition list of its own.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' Stored without a check. If JParameter is Nothing, the failure shows up later, on the
            ' first member that reads through _joinparameter, not here.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Both the clause's column properties and any outside caller that reads TearOff get this
        ''' one instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Created on first use and reused after that, so all column properties share
                ' one tear-off bound to this clause's join parameter.
                If _tearOff Is Nothing Then
                    ' The tear-off is given the same join parameter as the clause. Conditions it
                    ' creates therefore land in the dictionary that AddJoinCondition searches,
                    ' which lets the two lookup paths meet on a shared key.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                ' Later reads skip construction. Because the tear-off's only state is the join
                ' parameter, reusing it after ClearJoinConditions still sees the emptied
                ' dictionary.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Names a column of the joined table to include in the result. ClearResultColumn
        ''' removes every such column at once.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Only records the column name on the join parameter. Nothing here checks that the
            ' column exists in the joined table or has not been added already.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub


        ''' <summary>
        ''' Affects only result columns added through AddResultColumn. Join conditions and the
        ''' cached condition fields are left as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Delegates entirely to the join parameter. The clause keeps no result-column state
            ' that would need resetting.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' The join parameter's dictionary is emptied, and the fields above are set back to
        ''' Nothing, so the next read of a column property registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary must be cleared along with the fields. Clearing only the fields would
            ' let TearOff find and return the old conditions. Clearing only the dictionary would
            ' leave the properties returning cached conditions that are no longer registered on
            ' the join parameter.
            Me._joinparameter.JoinConditions.Clear()
            ' Every cached condition field of this clause needs a reset line in this list. A
            ' column property added later without its line here would keep returning its old
            ' condition after a clear.
            Me._SeuNum_Bol_J = Nothing
            Me._Banco_Bol_J = Nothing
            Me._Num_Bol_J = Nothing
            Me._NumDoc_Bol_J = Nothing
            Me._Aceite_Bol_J = Nothing
            Me._Especie_Bol_J = Nothing
            Me._Carteira_Bol_J = Nothing
            Me._EspecieDoc_Bol_J = Nothing
            Me._AgCodCed_Bol_J = Nothing
            Me._NossoNum_Bol_J = Nothing
            Me._ValDesconto_Bol_J = Nothing
            Me._ValDeducao_Bol_J = Nothing
            Me._ValMoraMulta_Bol_J = Nothing
            Me._ValAcrescimo_Bol_J = Nothing
            Me._ValCobrado_Bol_J = Nothing
            Me._ValDoc_Bol_J = Nothing
            Me._DataCorrecao_Bol_J = Nothing
            Me._UsoBanco_Bol_J = Nothing
            Me._ClienteVen_Bol_J = Nothing
            Me._Empresa_Bol_J = Nothing
            Me._ContaBanco_Bol_J = Nothing
            Me._BoletoParcial_Bol_J = Nothing
            Me._LinhaDigitavel_Bol_J = Nothing
            Me._DataEmis_Bol_J = Nothing
            Me._DataGera_Bol_J = Nothing
            Me._NumArq_Bol_J = Nothing
            Me._LocalPgto_Bol_J = Nothing
            Me._Instrucao_Bol_J = Nothing
            Me._CampoLivre_Bol_J = Nothing
            Me._DataVenc_Bol_J = Nothing
            Me._ValDiaAtraso_Bol_J = Nothing
            Me._ValMultaAtraso_Bol_J = Nothing
            Me._InstrucaoImp_Bol_J = Nothing
            Me._StatusBanco_Bol_J = Nothing
            Me._CedenteRemessa_bol_J = Nothing
            Me._EnviaPorEmail_bol_J = Nothing
            Me._DataEnvioPorEmail_bol_J = Nothing
            Me._TipoCobranca_bol_J = Nothing
            Me._DataReenvioPorEmail_bol_J = Nothing
            Me._EmpresaPcb_bol_J = Nothing
            Me._NumPcb_bol_J = Nothing
            Me._Origem_bol_J = Nothing
            Me._Agencia_bol_J = Nothing
            Me._Convenio_bol_J = Nothing
            Me._TipoInsc_bol_J = Nothing
            Me._CGC_bol_J = Nothing
            Me._RegistroOnLine_Bol_J = Nothing
            Me._OrigemBoleto_bol_J = Nothing
            Me._DataAlt_bol_J = Nothing
            Me._Ididc_bol_J = Nothing
            Me._BoletoBase64_bol_J = Nothing
            Me._IdUnicoIntermediario_bol_J = Nothing
            Me._CodigoDeBarras_Bol_J = Nothing
            ' _tearOff is not reset. It needs no reset, because it reads the join parameter's
            ' dictionary live and holds no copy of its own.
            Me._IdUnicoCancelamento_bol_J = Nothing
        End Sub


        ''' <summary>
        ''' Returns the condition for ColumnParameter on this join, creating and registering it
        ''' on the first request. ColumnParameter must not be Nothing, since its Name is read in
        ''' both branches. Pass Nothing for FromJoinClause to key by the column alone.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Both branches of the If below assign Key. The Nothing start value is never used as a
            ' dictionary key.
            Dim Key As String = Nothing
            Dim Result As JoinCondition
            ' The choice of branch alone decides which key shape is used. The same column can hold
            ' one unqualified condition plus one condition per source alias, all at once.
            If (FromJoinClause Is Nothing) Then
                ' With no source clause the key is the bare column name, so "@Banco_Bol"
                ' becomes "Banco_Bol". Every "@" is removed, not only a leading one. When the
                ' name without "@" equals the column name, this is the key the tear-off uses,
                ' so both paths share one condition.
                Key = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualifying the key with the other clause's alias keeps conditions on the
                ' same column from different joined clauses apart. Example: alias "B" with
                ' parameter "@Num_Bol" gives the key "[B].[Num_Bol]".
                Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Keys are unique within one join parameter. Asking again for the same column from
            ' the same source clause returns the first condition unchanged, and no second
            ' condition is added.
            If (Me._joinparameter.JoinConditions.ContainsKey(Key)) Then
                ' On this path the Operand argument is ignored. An existing condition keeps the
                ' operand it was created with, even when the caller now asks for a different one.
                ' Example: asking first with Equal and later with another operand returns the
                ' Equal condition.
                Result = Me._joinparameter.JoinConditions(Key)
            Else
                ' Conditions created here pass Nothing as the last argument, while the
                ' tear-off passes "BoletoConfirmado".
                Result = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registered through the join parameter's own AddJoinCondition, the same call the
                ' tear-off uses. Either path can then find the condition under its key.
                Me._joinparameter.AddJoinCondition(Result)
            End If
            ' On both paths the returned object is the one stored in the join parameter's
            ' dictionary under Key.
            Return Result
        End Function


        ''' <summary>
        ''' The cache for this column. It holds Nothing until the property is first read, and again
        ''' after ClearJoinConditions.
        ''' </summary>
        Private _SeuNum_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property SeuNum_Bol() As JoinCondition
            Get
                ' The first read goes through TearOff and keeps the result. Later reads return
                ' the kept object without checking the join parameter's conditions again.
                ' Every column property below follows this pattern.
                If (_SeuNum_Bol_J Is Nothing) Then
                    ' Goes through the shared tear-off rather than AddJoinCondition. The key is
                    ' therefore the bare column name and the operand is always Equal.
                    _SeuNum_Bol_J = TearOff.SeuNum_Bol
                End If
                Return _SeuNum_Bol_J
            End Get
        End Property


        ''' <summary>
        ''' The cache field for Banco_Bol. Like every field of this kind, it is reset only by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Banco_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property Banco_Bol() As JoinCondition
            Get
                If (_Banco_Bol_J Is Nothing) Then
                    ' The cached object is the same one stored under the key "Banco_Bol".
                    ' AddJoinCondition called with no source clause and a parameter named
                    ' "@Banco_Bol" returns the same instance.
                    _Banco_Bol_J = TearOff.Banco_Bol
                End If
                Return _Banco_Bol_J
            End Get
        End Property


        Private _Num_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property Num_Bol() As JoinCondition
            Get
                If (_Num_Bol_J Is Nothing) Then
                    _Num_Bol_J = TearOff.Num_Bol
                End If
                ' If JoinConditions is emptied other than through ClearJoinConditions, for example
                ' directly on the join parameter, this field keeps the old condition. From then on
                ' the property stops matching the dictionary.
                Return _Num_Bol_J
            End Get
        End Property


        Private _NumDoc_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property NumDoc_Bol() As JoinCondition
            Get
                If (_NumDoc_Bol_J Is Nothing) Then
                    _NumDoc_Bol_J = TearOff.NumDoc_Bol
                End If
                Return _NumDoc_Bol_J
            End Get
        End Property


        Private _Aceite_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property Aceite_Bol() As JoinCondition
            Get
                If (_Aceite_Bol_J Is Nothing) Then
                    _Aceite_Bol_J = TearOff.Aceite_Bol
                End If
                Return _Aceite_Bol_J
            End Get
        End Property


        Private _Especie_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property Especie_Bol() As JoinCondition
            Get
                If (_Especie_Bol_J Is Nothing) Then
                    _Especie_Bol_J = TearOff.Especie_Bol
                End If
                Return _Especie_Bol_J
            End Get
        End Property


        Private _Carteira_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property Carteira_Bol() As JoinCondition
            Get
                If (_Carteira_Bol_J Is Nothing) Then
                    ' The tear-off's Carteira_Bol property registers the condition only when the
                    ' key "Carteira_Bol" is absent. Reading it here for the first time after a
                    ' clear creates a new object.
                    _Carteira_Bol_J = TearOff.Carteira_Bol
                End If
                Return _Carteira_Bol_J
            End Get
        End Property


        Private _EspecieDoc_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property EspecieDoc_Bol() As JoinCondition
            Get
                If (_EspecieDoc_Bol_J Is Nothing) Then
                    _EspecieDoc_Bol_J = TearOff.EspecieDoc_Bol
                End If
                Return _EspecieDoc_Bol_J
            End Get
        End Property


        Private _AgCodCed_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property AgCodCed_Bol() As JoinCondition
            Get
                If (_AgCodCed_Bol_J Is Nothing) Then
                    _AgCodCed_Bol_J = TearOff.AgCodCed_Bol
                End If
                Return _AgCodCed_Bol_J
            End Get
        End Property


        Private _NossoNum_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property NossoNum_Bol() As JoinCondition
            Get
                If (_NossoNum_Bol_J Is Nothing) Then
                    _NossoNum_Bol_J = TearOff.NossoNum_Bol
                End If
                Return _NossoNum_Bol_J
            End Get
        End Property


        Private _ValDesconto_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ValDesconto_Bol() As JoinCondition
            Get
                If (_ValDesconto_Bol_J Is Nothing) Then
                    _ValDesconto_Bol_J = TearOff.ValDesconto_Bol
                End If
                Return _ValDesconto_Bol_J
            End Get
        End Property


        Private _ValDeducao_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ValDeducao_Bol() As JoinCondition
            Get
                If (_ValDeducao_Bol_J Is Nothing) Then
                    _ValDeducao_Bol_J = TearOff.ValDeducao_Bol
                End If
                Return _ValDeducao_Bol_J
            End Get
        End Property


        Private _ValMoraMulta_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ValMoraMulta_Bol() As JoinCondition
            Get
                If (_ValMoraMulta_Bol_J Is Nothing) Then
                    _ValMoraMulta_Bol_J = TearOff.ValMoraMulta_Bol
                End If
                Return _ValMoraMulta_Bol_J
            End Get
        End Property


        Private _ValAcrescimo_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ValAcrescimo_Bol() As JoinCondition
            Get
                If (_ValAcrescimo_Bol_J Is Nothing) Then
                    _ValAcrescimo_Bol_J = TearOff.ValAcrescimo_Bol
                End If
                Return _ValAcrescimo_Bol_J
            End Get
        End Property


        Private _ValCobrado_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ValCobrado_Bol() As JoinCondition
            Get
                If (_ValCobrado_Bol_J Is Nothing) Then
                    _ValCobrado_Bol_J = TearOff.ValCobrado_Bol
                End If
                Return _ValCobrado_Bol_J
            End Get
        End Property


        Private _ValDoc_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ValDoc_Bol() As JoinCondition
            Get
                If (_ValDoc_Bol_J Is Nothing) Then
                    _ValDoc_Bol_J = TearOff.ValDoc_Bol
                End If
                ' Like the other column properties, this value does not depend on the order of
                ' reads. Whichever column is read first gets its own key, and reading one column
                ' never registers another.
                Return _ValDoc_Bol_J
            End Get
        End Property


        Private _DataCorrecao_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property DataCorrecao_Bol() As JoinCondition
            Get
                If (_DataCorrecao_Bol_J Is Nothing) Then
                    _DataCorrecao_Bol_J = TearOff.DataCorrecao_Bol
                End If
                Return _DataCorrecao_Bol_J
            End Get
        End Property


        Private _UsoBanco_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property UsoBanco_Bol() As JoinCondition
            Get
                If (_UsoBanco_Bol_J Is Nothing) Then
                    _UsoBanco_Bol_J = TearOff.UsoBanco_Bol
                End If
                Return _UsoBanco_Bol_J
            End Get
        End Property


        Private _ClienteVen_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ClienteVen_Bol() As JoinCondition
            Get
                If (_ClienteVen_Bol_J Is Nothing) Then
                    _ClienteVen_Bol_J = TearOff.ClienteVen_Bol
                End If
                Return _ClienteVen_Bol_J
            End Get
        End Property


        Private _Empresa_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property Empresa_Bol() As JoinCondition
            Get
                If (_Empresa_Bol_J Is Nothing) Then
                    _Empresa_Bol_J = TearOff.Empresa_Bol
                End If
                Return _Empresa_Bol_J
            End Get
        End Property


        Private _ContaBanco_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ContaBanco_Bol() As JoinCondition
            Get
                If (_ContaBanco_Bol_J Is Nothing) Then
                    _ContaBanco_Bol_J = TearOff.ContaBanco_Bol
                End If
                Return _ContaBanco_Bol_J
            End Get
        End Property


        Private _BoletoParcial_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property BoletoParcial_Bol() As JoinCondition
            Get
                If (_BoletoParcial_Bol_J Is Nothing) Then
                    _BoletoParcial_Bol_J = TearOff.BoletoParcial_Bol
                End If
                ' Once cached, this returns the same object on every read. Any change a caller
                ' makes to the returned condition is seen by later callers of this property.
                Return _BoletoParcial_Bol_J
            End Get
        End Property


        Private _LinhaDigitavel_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property LinhaDigitavel_Bol() As JoinCondition
            Get
                If (_LinhaDigitavel_Bol_J Is Nothing) Then
                    _LinhaDigitavel_Bol_J = TearOff.LinhaDigitavel_Bol
                End If
                Return _LinhaDigitavel_Bol_J
            End Get
        End Property


        Private _DataEmis_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property DataEmis_Bol() As JoinCondition
            Get
                If (_DataEmis_Bol_J Is Nothing) Then
                    _DataEmis_Bol_J = TearOff.DataEmis_Bol
                End If
                Return _DataEmis_Bol_J
            End Get
        End Property


        Private _DataGera_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property DataGera_Bol() As JoinCondition
            Get
                If (_DataGera_Bol_J Is Nothing) Then
                    _DataGera_Bol_J = TearOff.DataGera_Bol
                End If
                Return _DataGera_Bol_J
            End Get
        End Property


        Private _NumArq_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property NumArq_Bol() As JoinCondition
            Get
                If (_NumArq_Bol_J Is Nothing) Then
                    _NumArq_Bol_J = TearOff.NumArq_Bol
                End If
                Return _NumArq_Bol_J
            End Get
        End Property


        Private _LocalPgto_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property LocalPgto_Bol() As JoinCondition
            Get
                If (_LocalPgto_Bol_J Is Nothing) Then
                    _LocalPgto_Bol_J = TearOff.LocalPgto_Bol
                End If
                Return _LocalPgto_Bol_J
            End Get
        End Property


        Private _Instrucao_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property Instrucao_Bol() As JoinCondition
            Get
                If (_Instrucao_Bol_J Is Nothing) Then
                    _Instrucao_Bol_J = TearOff.Instrucao_Bol
                End If
                Return _Instrucao_Bol_J
            End Get
        End Property


        Private _CampoLivre_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property CampoLivre_Bol() As JoinCondition
            Get
                If (_CampoLivre_Bol_J Is Nothing) Then
                    _CampoLivre_Bol_J = TearOff.CampoLivre_Bol
                End If
                Return _CampoLivre_Bol_J
            End Get
        End Property


        Private _DataVenc_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property DataVenc_Bol() As JoinCondition
            Get
                If (_DataVenc_Bol_J Is Nothing) Then
                    _DataVenc_Bol_J = TearOff.DataVenc_Bol
                End If
                Return _DataVenc_Bol_J
            End Get
        End Property


        Private _ValDiaAtraso_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ValDiaAtraso_Bol() As JoinCondition
            Get
                If (_ValDiaAtraso_Bol_J Is Nothing) Then
                    _ValDiaAtraso_Bol_J = TearOff.ValDiaAtraso_Bol
                End If
                Return _ValDiaAtraso_Bol_J
            End Get
        End Property


        Private _ValMultaAtraso_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property ValMultaAtraso_Bol() As JoinCondition
            Get
                If (_ValMultaAtraso_Bol_J Is Nothing) Then
                    _ValMultaAtraso_Bol_J = TearOff.ValMultaAtraso_Bol
                End If
                ' Each column property is independent. Reading ValMultaAtraso_Bol registers only
                ' its own key and does not touch the caches of the columns around it.
                Return _ValMultaAtraso_Bol_J
            End Get
        End Property


        Private _InstrucaoImp_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property InstrucaoImp_Bol() As JoinCondition
            Get
                If (_InstrucaoImp_Bol_J Is Nothing) Then
                    _InstrucaoImp_Bol_J = TearOff.InstrucaoImp_Bol
                End If
                Return _InstrucaoImp_Bol_J
            End Get
        End Property


        Private _StatusBanco_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property StatusBanco_Bol() As JoinCondition
            Get
                If (_StatusBanco_Bol_J Is Nothing) Then
                    _StatusBanco_Bol_J = TearOff.StatusBanco_Bol
                End If
                Return _StatusBanco_Bol_J
            End Get
        End Property


        Private _CedenteRemessa_bol_J As JoinCondition = Nothing
        Public ReadOnly Property CedenteRemessa_bol() As JoinCondition
            Get
                If (_CedenteRemessa_bol_J Is Nothing) Then
                    _CedenteRemessa_bol_J = TearOff.CedenteRemessa_bol
                End If
                Return _CedenteRemessa_bol_J
            End Get
        End Property


        Private _EnviaPorEmail_bol_J As JoinCondition = Nothing
        Public ReadOnly Property EnviaPorEmail_bol() As JoinCondition
            Get
                If (_EnviaPorEmail_bol_J Is Nothing) Then
                    _EnviaPorEmail_bol_J = TearOff.EnviaPorEmail_bol
                End If
                Return _EnviaPorEmail_bol_J
            End Get
        End Property


        Private _DataEnvioPorEmail_bol_J As JoinCondition = Nothing
        Public ReadOnly Property DataEnvioPorEmail_bol() As JoinCondition
            Get
                If (_DataEnvioPorEmail_bol_J Is Nothing) Then
                    _DataEnvioPorEmail_bol_J = TearOff.DataEnvioPorEmail_bol
                End If
                Return _DataEnvioPorEmail_bol_J
            End Get
        End Property


        Private _TipoCobranca_bol_J As JoinCondition = Nothing
        Public ReadOnly Property TipoCobranca_bol() As JoinCondition
            Get
                If (_TipoCobranca_bol_J Is Nothing) Then
                    _TipoCobranca_bol_J = TearOff.TipoCobranca_bol
                End If
                Return _TipoCobranca_bol_J
            End Get
        End Property


        Private _DataReenvioPorEmail_bol_J As JoinCondition = Nothing
        Public ReadOnly Property DataReenvioPorEmail_bol() As JoinCondition
            Get
                If (_DataReenvioPorEmail_bol_J Is Nothing) Then
                    _DataReenvioPorEmail_bol_J = TearOff.DataReenvioPorEmail_bol
                End If
                Return _DataReenvioPorEmail_bol_J
            End Get
        End Property


        Private _EmpresaPcb_bol_J As JoinCondition = Nothing
        Public ReadOnly Property EmpresaPcb_bol() As JoinCondition
            Get
                If (_EmpresaPcb_bol_J Is Nothing) Then
                    _EmpresaPcb_bol_J = TearOff.EmpresaPcb_bol
                End If
                Return _EmpresaPcb_bol_J
            End Get
        End Property


        Private _NumPcb_bol_J As JoinCondition = Nothing
        Public ReadOnly Property NumPcb_bol() As JoinCondition
            Get
                If (_NumPcb_bol_J Is Nothing) Then
                    _NumPcb_bol_J = TearOff.NumPcb_bol
                End If
                Return _NumPcb_bol_J
            End Get
        End Property


        Private _Origem_bol_J As JoinCondition = Nothing
        Public ReadOnly Property Origem_bol() As JoinCondition
            Get
                If (_Origem_bol_J Is Nothing) Then
                    _Origem_bol_J = TearOff.Origem_bol
                End If
                ' The cached condition stays bound to this clause's join parameter. It is never
                ' moved to another JoinClause, even one built on a different JoinParameter.
                Return _Origem_bol_J
            End Get
        End Property


        Private _Agencia_bol_J As JoinCondition = Nothing
        Public ReadOnly Property Agencia_bol() As JoinCondition
            Get
                If (_Agencia_bol_J Is Nothing) Then
                    _Agencia_bol_J = TearOff.Agencia_bol
                End If
                Return _Agencia_bol_J
            End Get
        End Property


        Private _Convenio_bol_J As JoinCondition = Nothing
        Public ReadOnly Property Convenio_bol() As JoinCondition
            Get
                If (_Convenio_bol_J Is Nothing) Then
                    _Convenio_bol_J = TearOff.Convenio_bol
                End If
                Return _Convenio_bol_J
            End Get
        End Property


        Private _TipoInsc_bol_J As JoinCondition = Nothing
        Public ReadOnly Property TipoInsc_bol() As JoinCondition
            Get
                If (_TipoInsc_bol_J Is Nothing) Then
                    _TipoInsc_bol_J = TearOff.TipoInsc_bol
                End If
                Return _TipoInsc_bol_J
            End Get
        End Property


        Private _CGC_bol_J As JoinCondition = Nothing
        Public ReadOnly Property CGC_bol() As JoinCondition
            Get
                If (_CGC_bol_J Is Nothing) Then
                    _CGC_bol_J = TearOff.CGC_bol
                End If
                Return _CGC_bol_J
            End Get
        End Property


        Private _RegistroOnLine_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property RegistroOnLine_Bol() As JoinCondition
            Get
                If (_RegistroOnLine_Bol_J Is Nothing) Then
                    _RegistroOnLine_Bol_J = TearOff.RegistroOnLine_Bol
                End If
                Return _RegistroOnLine_Bol_J
            End Get
        End Property


        Private _OrigemBoleto_bol_J As JoinCondition = Nothing
        Public ReadOnly Property OrigemBoleto_bol() As JoinCondition
            Get
                If (_OrigemBoleto_bol_J Is Nothing) Then
                    _OrigemBoleto_bol_J = TearOff.OrigemBoleto_bol
                End If
                Return _OrigemBoleto_bol_J
            End Get
        End Property


        Private _DataAlt_bol_J As JoinCondition = Nothing
        Public ReadOnly Property DataAlt_bol() As JoinCondition
            Get
                If (_DataAlt_bol_J Is Nothing) Then
                    _DataAlt_bol_J = TearOff.DataAlt_bol
                End If
                ' Repeated reads cost no dictionary lookup. Only the first read, or the first
                ' after a clear, reaches the tear-off.
                Return _DataAlt_bol_J
            End Get
        End Property


        Private _Ididc_bol_J As JoinCondition = Nothing
        Public ReadOnly Property Ididc_bol() As JoinCondition
            Get
                If (_Ididc_bol_J Is Nothing) Then
                    _Ididc_bol_J = TearOff.Ididc_bol
                End If
                Return _Ididc_bol_J
            End Get
        End Property


        Private _BoletoBase64_bol_J As JoinCondition = Nothing
        Public ReadOnly Property BoletoBase64_bol() As JoinCondition
            Get
                If (_BoletoBase64_bol_J Is Nothing) Then
                    _BoletoBase64_bol_J = TearOff.BoletoBase64_bol
                End If
                Return _BoletoBase64_bol_J
            End Get
        End Property


        ''' <summary>
        ''' The aggregate tear-off also has a property with this name. That one adds an aggregate on
        ''' every read, while this one adds its join condition only once per clear.
        ''' </summary>
        Private _IdUnicoIntermediario_bol_J As JoinCondition = Nothing
        Public ReadOnly Property IdUnicoIntermediario_bol() As JoinCondition
            Get
                If (_IdUnicoIntermediario_bol_J Is Nothing) Then
                    _IdUnicoIntermediario_bol_J = TearOff.IdUnicoIntermediario_bol
                End If
                Return _IdUnicoIntermediario_bol_J
            End Get
        End Property


        ''' <summary>
        ''' Same contrast as above. The aggregate CodigoDeBarras_Bol adds a new aggregate each time,
        ''' while this property returns one cached join condition.
        ''' </summary>
        Private _CodigoDeBarras_Bol_J As JoinCondition = Nothing
        Public ReadOnly Property CodigoDeBarras_Bol() As JoinCondition
            Get
                If (_CodigoDeBarras_Bol_J Is Nothing) Then
                    _CodigoDeBarras_Bol_J = TearOff.CodigoDeBarras_Bol
                End If
                Return _CodigoDeBarras_Bol_J
            End Get
        End Property


        ''' <summary>
        ''' The last cached field. Its reset is the final line of ClearJoinConditions, and a column
        ''' added after it needs a reset line there too.
        ''' </summary>
        Private _IdUnicoCancelamento_bol_J As JoinCondition = Nothing
        Public ReadOnly Property IdUnicoCancelamento_bol() As JoinCondition
            Get
                If (_IdUnicoCancelamento_bol_J Is Nothing) Then
                    _IdUnicoCancelamento_bol_J = TearOff.IdUnicoCancelamento_bol
                End If
                ' Returns the same instance for the life of the clause until ClearJoinConditions
                ' sets the field back to Nothing.
                Return _IdUnicoCancelamento_bol_J
            End Get
        End Property


        ''' <summary>
        ''' Set only by the constructor. Every member of this clause reads and writes through
        ''' it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

#Region "JoinParameter TearOff's"
        <ComVisible(False)>
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off keeps no conditions of its own. Everything lives in the
            ''' JoinParameter passed here, so two tear-offs on the same parameter see the same
            ''' conditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' No check for Nothing is made here. A tear-off built on Nothing fails at the
                ' first column property, when JoinConditions is read.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The key, the Parameters member and the dictionary entry all use the column name
            ''' "SeuNum_Bol". This is the form AddJoinCondition produces when it is given no source
            ''' clause.
            ''' </summary>
            Public ReadOnly Property SeuNum_Bol() As JoinCondition
                Get
                    ' The local receives either the stored condition or a new one. Both branches
                    ' assign it before the return.
                    Dim mee As JoinCondition
                    ' Reading a column property here has a side effect. The first read creates
                    ' an equality condition keyed by the column name and registers it on the
                    ' join parameter. Later reads, here or through AddJoinCondition with the
                    ' same key, return that same object.
                    If Me._clause.JoinConditions.ContainsKey("SeuNum_Bol") Then
                        ' An existing condition is returned as stored, whatever its operand. A
                        ' condition that AddJoinCondition created under this key with another
                        ' operand comes back here unchanged.
                        mee = Me._clause.JoinConditions("SeuNum_Bol")
                    Else
                        ' Always created with Equal. The tear-off has no way to choose another
                        ' operand, so callers who need one must use AddJoinCondition before the
                        ' first read of this property.
                        mee = New JoinCondition("SeuNum_Bol", Parameters.SeuNum_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        ' Adding to the join parameter, not to a local list, is what makes the
                        ' condition visible to the clause's AddJoinCondition and to any other
                        ' tear-off on the same parameter.
                        Me._clause.AddJoinCondition(mee)
                    End If
                    Return mee

                End Get
            End Property

            ''' <summary>
            ''' The literal "Banco_Bol" appears three times in this getter, and all three must
            ''' match. If the ContainsKey literal differed from the key given to JoinCondition,
            ''' every read would register yet another condition.
            ''' </summary>
            Public ReadOnly Property Banco_Bol() As JoinCondition
                Get
                    Dim mee As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Banco_Bol") Then
                        mee = Me._clause.JoinConditions("Banco_Bol")
                    Else
                        mee = New JoinCondition("Banco_Bol", Parameters.Banco_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(mee)
                    End If
                    Return mee

                End Get
            End Property

            Public ReadOnly Property Num_Bol() As JoinCondition
                Get
                    Dim mee As JoinCondition
                    ' Lookup and insert are separate steps on the dictionary. The single key per
                    ' column rests on that check running before each insert.
                    If Me._clause.JoinConditions.ContainsKey("Num_Bol") Then
                        mee = Me._clause.JoinConditions("Num_Bol")
                    Else
                        mee = New JoinCondition("Num_Bol", Parameters.Num_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(mee)
                    End If
                    Return mee

                End Get
            End Property

            Public ReadOnly Property NumDoc_Bol() As JoinCondition
                Get
                    Dim mee As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumDoc_Bol") Then
                        mee = Me._clause.JoinConditions("NumDoc_Bol")
                    Else
                        ' The last argument tags every condition this tear-off creates with
                        ' "BoletoConfirmado", whatever clause the tear-off belongs to.
                        mee = New JoinCondition("NumDoc_Bol", Parameters.NumDoc_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(mee)
                    End If
                    Return mee

                End Get
            End Property

            Public ReadOnly Property Aceite_Bol() As JoinCondition
                Get
                    Dim mee As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Aceite_Bol") Then
                        mee = Me._clause.JoinConditions("Aceite_Bol")
                    Else
                        ' The same rule holds as for the properties above: the first read creates
                        ' and registers, and each later read returns the stored object unchanged.
                        mee = New JoinCondition("Aceite_Bol", Parameters.Aceite_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(mee)
                    End If
                    Return mee

                End Get
            End Property

            Public ReadOnly Property Especie_Bol() As JoinCondition
                Get
                    Dim mee As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Especie_Bol") Then
                        mee = Me._clause.JoinConditions("Especie_Bol")
                    Else
                        ' Reading this property for its side effect alone registers an Especie_Bol
                        ' equality condition on the join, even if the result is thrown away.
                        mee = New JoinCondition("Especie_Bol", Parameters.Especie_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(mee)
                    End If
                    Return mee

                End Get
            End Property

            Public ReadOnly Property Carteira_Bol() As JoinCondition
                Get
                    Dim mee As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Carteira_Bol") Then
                        mee = Me._clause.JoinConditions("Carteira_Bol")
                    Else
                        ' Key and parameter both name Carteira_Bol. A condition on this key passed
                        ' to AddJoinCondition as a parameter named "@Carteira_Bol", with no source
                        ' clause, resolves to this entry.
                        mee = New JoinCondition("Carteira_Bol", Parameters.Carteira_Bol, "", WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
                        Me._clause.AddJoinCondition(mee)
                    End If
                    Return mee

                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor, and the only state this tear-off has.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

    End Class
#End Region

End Class
