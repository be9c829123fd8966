' Extends the _Rescisao entity with two query helpers. The first is an aggregate property that
' creates a parameter for the VlrDedIRRFDependente_Res column and registers it on the entity's
' query. The second is a JoinClause that drives a single JoinParameter: it passes result-column
' calls straight through and builds join conditions keyed by a column name, optionally qualified
' with another clause's joined alias, reusing any condition already stored under that key. Its
' per-column properties fetch their condition from a lazily built TearOffJoinParameter that shares
' the same JoinParameter, then cache it in a private field. The clause must be constructed with
' its JoinParameter first; ClearJoinConditions then empties the stored conditions and the cache
' fields together, so later reads start over.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Rescisao
    Inherits SqlClientEntity

#Region " Aggregate Clause "

    Partial Public Class AggregateClause


        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read of this property builds a new aggregate parameter and registers it on the
            ''' entity's query. Reading it twice therefore adds the column twice, so callers should
            ''' keep the returned object rather than read the property again.
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFDependente_Res() As AggregateParameter
                Get
                    ' The text name and Parameters.VlrDedIRRFDependente_Res must refer to the same
                    ' column and have to change together if the column is renamed.
                    Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFDependente_Res", Parameters.VlrDedIRRFDependente_Res)
                    ' This step needs _clause and its _entity to be assigned before the property
                    ' is read; otherwise the getter fails here and nothing is registered or
                    ' returned.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class
    End Class

#End Region


#Region " JoinClause "

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

            ''' <summary>
            ''' The JoinParameter passed here is stored as given and is not checked. Every
            ''' result-column and join-condition call on this clause goes to it, so Nothing only
            ''' fails at the first such call.
            ''' </summary>
            Public Sub New(ByVal JParameter As JoinParameter)

                'joinparameter is the instance of JoinParameter class which fields are set by this class.
                _joinparameter = JParameter

            End Sub

            ''' <summary>
            ''' Built on first use and reused afterwards. The tear-off is given the same
            ''' JoinParameter as this clause, so both work against one object.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
                    ' ClearJoinConditions does not reset _tearOff, so a cleared clause keeps using
                    ' the same tear-off instance, and the column properties go back to it after a
                    ' reset.
                    If _tearOff Is Nothing Then
                        _tearOff = new TearOffJoinParameter(_joinparameter)
                    End If

                    return _tearOff
                End Get
            End Property

            ''' <summary>
            ''' The column goes into the list of result columns taken from the joined table;
            ''' ClearResultColumn empties that same list.
            ''' </summary>
            Public Sub AddResultColumn(ByVal ColumnName As String)
                ' No check is made on the name here; it goes to the JoinParameter as given, so
                ' whether a repeated name is listed twice is up to the JoinParameter.
                _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

            ''' <summary>
            ''' Only the result-column list is emptied; the stored join conditions and the cached
            ''' column properties stay as they are, and resetting those is ClearJoinConditions' job.
            ''' </summary>
            Public Sub ClearResultColumn()
                _joinparameter.ClearResultColumnFromJoinedTable()
            End Sub

            ''' <summary>
            ''' The conditions held by the join parameter are removed, and fields such as
            ''' _Num_Res_J are set back to Nothing, so the column properties register new
            ''' conditions on their next read.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                ' Clearing the stored conditions and the cache fields in the same call keeps them
                ' in step; if a cache field kept its value, its property would go on returning a
                ' condition that is no longer in JoinConditions. Being Protected, this reset is
                ' reachable only from within the class and types derived from it.
                _joinparameter.JoinConditions.Clear()
                ' The resets follow the declaration order of the cache fields further down. A
                ' column field added there needs a matching line here, or its cached condition
                ' would outlive a clear.
                _NumCapRH_Res_J = Nothing
                _Num_Res_J = Nothing
                _DataRescisao_Res_J = Nothing
                _DataAviso_Res_J = Nothing
                _QtdeFerias_Res_J = Nothing
                _ValorTetoINSS_Res_J = Nothing
                _IndenizacaoAviso_Res_J = Nothing
                _Aviso_Res_J = Nothing
                _AvisoIndenizado_Res_J = Nothing
                _QtdeDiasAviso_Res_J = Nothing
                _IndMesConvencao_Res_J = Nothing
                _FimContratoExperiencia_Res_J = Nothing
                _ValorAdiantamento_Res_J = Nothing
                _ValorFGTSAnt_Res_J = Nothing
                _ValorFGTSMulta_Res_J = Nothing
                _QtdeHoraTrab_Res_J = Nothing
                _ValorSalario_Res_J = Nothing
                _ValorMedias_Res_J = Nothing
                _Semana_Res_J = Nothing
                _DataMedia_Res_J = Nothing
                _CalculaDSR_Res_J = Nothing
                _NumMesesMedia_Res_J = Nothing
                _QtdeDiasDSR_Res_J = Nothing
                _DescValeTrans_Res_J = Nothing
                _ValorFixo_Res_J = Nothing
                _PagaDecTerceiro_Res_J = Nothing
                _CodSaqueFGTS_Res_J = Nothing
                _QtdeDiasFerColetivas_Res_J = Nothing
                _HorasExtras_Res_J = Nothing
                _ValorMediasFerias_Res_J = Nothing
                _MesAntFechado_Res_J = Nothing
                _PagaMedia_Res_J = Nothing
                _TodosMeses_Res_J = Nothing
                _ValeTransSalBase_Res_J = Nothing
                _QtdeDiasTrab_Res_J = Nothing
                _ValorProvento_Res_J = Nothing
                _ValorDesconto_Res_J = Nothing
                _ValorLiquido_Res_J = Nothing
                _ValorFGTS_Res_J = Nothing
                _ValorTribINSS_Res_J = Nothing
                _ValorTribFGTS_Res_J = Nothing
                _ValorTribIRRF_Res_J = Nothing
                _QtdeFaltas_Res_J = Nothing
                _PorcAliqIRRF_Res_J = Nothing
                _QtdeHoraExt_Res_J = Nothing
                _QtdeMesDecTerc_Res_J = Nothing
                _QtdeMesesFerias_Res_J = Nothing
                _ValorBaseFerias_Res_J = Nothing
                _ValorBaseDecTerc_Res_J = Nothing
                _ValorFGTSDecTerc_Res_J = Nothing
                _Complementar_Res_J = Nothing
                _NumProc_Res_J = Nothing
                _ValorIndenizacaoAviso_Res_J = Nothing
                _TipoRes_Res_J = Nothing
                _UsrCad_Res_J = Nothing
                _DataCad_Res_J = Nothing
                _PorcAliqInss_Res_J = Nothing
                _ValorTribFGTSDecTerc_Res_J = Nothing
                _PagarFGTSSefip_Res_J = Nothing
                _ValorSalFamilia_Res_J = Nothing
                _TipoResContrato_Res_J = Nothing
                _UsrGerGrrf_Res_J = Nothing
                _DataGerGrrf_Res_J = Nothing
                _EmpresaProc_Res_J = Nothing
                _ObraProc_Res_J = Nothing
                _DataInicAviso_Res_J = Nothing
                _ValorRemuneracao_Res_J = Nothing
                _QtdeRemuneracao_Res_J = Nothing
                _DataPgto_Res_J = Nothing
                _TipoSaldoSalario_Res_J = Nothing
                _TipoCalculoFalta_Res_J = Nothing
                _ValorProvRemuneracao_Res_J = Nothing
                _ValorDescRemuneracao_Res_J = Nothing
                _ValorMediasDecTerc_Res_J = Nothing
                _DescValeTransEntregue_Res_J = Nothing
                _QtdeDiasUteisTrab_Res_J = Nothing
                _CAP_Res_J = Nothing
                _DataSefip_Res_J = Nothing
                _ValorFGTSExtrato_Res_J = Nothing
                _ValorMediasFeriasVenc_Res_J = Nothing
                _UsrAprov_Res_J = Nothing
                _DataAprov_Res_J = Nothing
                _Aprovada_Res_J = Nothing
                _Anexos_Res_J = Nothing
                _QtdeDiasUteis_Res_J = Nothing
                _DataPrevistaPgto_Res_J = Nothing
                _ValorSalBase_Res_J = Nothing
                _CodCargo_Res_J = Nothing
                _NumFunc_Res_J = Nothing
                _DataFimAviso_Res_J = Nothing
                _QtdeAvisoPrevioTrab_Res_J = Nothing
                _QtdeAvisoPrevioTrabDesc_Res_J = Nothing
                _QtdeAvisoPrevioTrabInd_Res_J = Nothing
                _QtdeAvisoPrevioInd_Res_J = Nothing
                _CodDep_Res_J = Nothing
                _NumReintegracao_Res_J = Nothing
                _NumSeqAvPr_Res_J = Nothing
                _DataProjetada_Res_J = Nothing
                _BaseBrutaIRRF_Res_J = Nothing
                _VlrDedIRRFPensao_Res_J = Nothing
                _IndicaCalculoIRRF_Res_J = Nothing
                _BaseBrutaIRRFDecterc_Res_J = Nothing
                _VlrDedIRRFPensaoDecterc_Res_J = Nothing
                _VlrDedIRRFDependente_Res_J = Nothing
            End Sub
            
            ''' <summary>
            ''' Returns the condition for one column, either the one already stored under its key or
            ''' a new one. Operand only has an effect when the condition is new; when the key
            ''' already exists the stored condition comes back unchanged, whatever Operand this call
            ''' passed. Passing this clause itself as FromJoinClause qualifies the column with its
            ''' own JoinedAlias.
            ''' </summary>
            Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                                            Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
                
                ' sFQC is both the lookup key and the first argument given to a new JoinCondition,
                ' so a new condition carries the exact text it was looked up by.
                Dim sFQC As String
                
                ' With no source clause the key carries no alias, so every unqualified use of a
                ' column shares one condition.
                If FromJoinClause Is Nothing then
                    ' Replace removes every "@" in the name, not only a leading one; "@Num_Res"
                    ' becomes "Num_Res". A ColumnParameter of Nothing fails at this point, before
                    ' anything is stored.
                    sFQC = ColumnParameter.Name.Replace("@", "")
                Else
                    ' Reading FromJoinClause._joinparameter works because both objects are
                    ' JoinClause instances, so the private field of another instance is reachable.
                    ' Worked example: JoinedAlias "R" and parameter name "@Num_Res" give the key
                    ' "[R].[Num_Res]", which differs from the unqualified "Num_Res", so the two
                    ' never collide.
                    sFQC = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
                End If
                
                ' The lookup uses the same key that is used when adding, which keeps
                ' JoinConditions free of duplicates. The same column reached through two different
                ' aliases gives two separate conditions.
                If _joinparameter.JoinConditions.ContainsKey(sFQC) Then
                    ' The stored condition itself is returned, so two callers asking for the same
                    ' key share one object and see each other's changes to it.
                    AddJoinCondition = _joinparameter.JoinConditions.Item(sFQC)
                Else
                    ' Besides the key, the column parameter and Operand, every new condition built
                    ' here gets the same fixed arguments: an empty string, False and two Nothing
                    ' values.
                    AddJoinCondition = New JoinCondition(sFQC, ColumnParameter, "", Operand, False, Nothing, Nothing)
                    ' The new condition is stored before it is returned, so the next call with the
                    ' same key finds it instead of building another.
                    _joinparameter.AddJoinCondition(AddJoinCondition)
                End If
            End Function

			''' <summary>
			''' Each column property caches the condition from TearOff on its first read. Later
			''' reads return the same object, so TearOff is asked once per column for this clause
			''' until ClearJoinConditions resets the field; the properties below follow the same
			''' rule.
			''' </summary>
			Public ReadOnly Property NumCapRH_Res() As JoinCondition
                Get
                    If _NumCapRH_Res_J Is Nothing Then
                        _NumCapRH_Res_J = TearOff.NumCapRH_Res
                    End If
                    Return _NumCapRH_Res_J
                End Get
            End Property

			''' <summary>
			''' The first read of any column property may also be the clause's first use of TearOff;
			''' in that case the tear-off is built at this point and kept from then on.
			''' </summary>
			Public ReadOnly Property Num_Res() As JoinCondition
                Get
                    If _Num_Res_J Is Nothing Then
                        _Num_Res_J = TearOff.Num_Res
                    End If
                    Return _Num_Res_J
                End Get
            End Property

			''' <summary>
			''' This property does not go through AddJoinCondition or its key lookup; it relies only
			''' on its own field and on what TearOff returns.
			''' </summary>
			Public ReadOnly Property DataRescisao_Res() As JoinCondition
                Get
                    If _DataRescisao_Res_J Is Nothing Then
                        _DataRescisao_Res_J = TearOff.DataRescisao_Res
                    End If
                    Return _DataRescisao_Res_J
                End Get
            End Property

			''' <summary>
			''' The test is Is Nothing, so if TearOff ever returned Nothing, nothing would be cached
			''' and the next read would ask TearOff again.
			''' </summary>
			Public ReadOnly Property DataAviso_Res() As JoinCondition
                Get
                    If _DataAviso_Res_J Is Nothing Then
                        _DataAviso_Res_J = TearOff.DataAviso_Res
                    End If
                    Return _DataAviso_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeFerias_Res() As JoinCondition
                Get
                    If _QtdeFerias_Res_J Is Nothing Then
                        _QtdeFerias_Res_J = TearOff.QtdeFerias_Res
                    End If
                    Return _QtdeFerias_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorTetoINSS_Res() As JoinCondition
                Get
                    If _ValorTetoINSS_Res_J Is Nothing Then
                        _ValorTetoINSS_Res_J = TearOff.ValorTetoINSS_Res
                    End If
                    Return _ValorTetoINSS_Res_J
                End Get
            End Property

			''' <summary>
			''' When copying one of these blocks for a new column, both references to the field and
			''' the TearOff member must be changed together; a leftover name would make two
			''' properties share one cache or return the wrong column's condition.
			''' </summary>
			Public ReadOnly Property IndenizacaoAviso_Res() As JoinCondition
                Get
                    If _IndenizacaoAviso_Res_J Is Nothing Then
                        _IndenizacaoAviso_Res_J = TearOff.IndenizacaoAviso_Res
                    End If
                    Return _IndenizacaoAviso_Res_J
                End Get
            End Property

			Public ReadOnly Property Aviso_Res() As JoinCondition
                Get
                    If _Aviso_Res_J Is Nothing Then
                        _Aviso_Res_J = TearOff.Aviso_Res
                    End If
                    Return _Aviso_Res_J
                End Get
            End Property

			''' <summary>
			''' After the first read, each further read is only a field test and a return, with no
			''' call to TearOff, so reading a property repeatedly costs little.
			''' </summary>
			Public ReadOnly Property AvisoIndenizado_Res() As JoinCondition
                Get
                    If _AvisoIndenizado_Res_J Is Nothing Then
                        _AvisoIndenizado_Res_J = TearOff.AvisoIndenizado_Res
                    End If
                    Return _AvisoIndenizado_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeDiasAviso_Res() As JoinCondition
                Get
                    If _QtdeDiasAviso_Res_J Is Nothing Then
                        _QtdeDiasAviso_Res_J = TearOff.QtdeDiasAviso_Res
                    End If
                    Return _QtdeDiasAviso_Res_J
                End Get
            End Property

			Public ReadOnly Property IndMesConvencao_Res() As JoinCondition
                Get
                    If _IndMesConvencao_Res_J Is Nothing Then
                        _IndMesConvencao_Res_J = TearOff.IndMesConvencao_Res
                    End If
                    Return _IndMesConvencao_Res_J
                End Get
            End Property

			Public ReadOnly Property FimContratoExperiencia_Res() As JoinCondition
                Get
                    If _FimContratoExperiencia_Res_J Is Nothing Then
                        _FimContratoExperiencia_Res_J = TearOff.FimContratoExperiencia_Res
                    End If
                    Return _FimContratoExperiencia_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorAdiantamento_Res() As JoinCondition
                Get
                    If _ValorAdiantamento_Res_J Is Nothing Then
                        _ValorAdiantamento_Res_J = TearOff.ValorAdiantamento_Res
                    End If
                    Return _ValorAdiantamento_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorFGTSAnt_Res() As JoinCondition
                Get
                    If _ValorFGTSAnt_Res_J Is Nothing Then
                        _ValorFGTSAnt_Res_J = TearOff.ValorFGTSAnt_Res
                    End If
                    Return _ValorFGTSAnt_Res_J
                End Get
            End Property

			''' <summary>
			''' Adding a column takes three matching edits: a property like this one, its cache
			''' field below, and its reset line in ClearJoinConditions.
			''' </summary>
			Public ReadOnly Property ValorFGTSMulta_Res() As JoinCondition
                Get
                    If _ValorFGTSMulta_Res_J Is Nothing Then
                        _ValorFGTSMulta_Res_J = TearOff.ValorFGTSMulta_Res
                    End If
                    Return _ValorFGTSMulta_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeHoraTrab_Res() As JoinCondition
                Get
                    If _QtdeHoraTrab_Res_J Is Nothing Then
                        _QtdeHoraTrab_Res_J = TearOff.QtdeHoraTrab_Res
                    End If
                    Return _QtdeHoraTrab_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorSalario_Res() As JoinCondition
                Get
                    If _ValorSalario_Res_J Is Nothing Then
                        _ValorSalario_Res_J = TearOff.ValorSalario_Res
                    End If
                    Return _ValorSalario_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorMedias_Res() As JoinCondition
                Get
                    If _ValorMedias_Res_J Is Nothing Then
                        _ValorMedias_Res_J = TearOff.ValorMedias_Res
                    End If
                    Return _ValorMedias_Res_J
                End Get
            End Property

			Public ReadOnly Property Semana_Res() As JoinCondition
                Get
                    If _Semana_Res_J Is Nothing Then
                        _Semana_Res_J = TearOff.Semana_Res
                    End If
                    Return _Semana_Res_J
                End Get
            End Property

			Public ReadOnly Property DataMedia_Res() As JoinCondition
                Get
                    If _DataMedia_Res_J Is Nothing Then
                        _DataMedia_Res_J = TearOff.DataMedia_Res
                    End If
                    Return _DataMedia_Res_J
                End Get
            End Property

			Public ReadOnly Property CalculaDSR_Res() As JoinCondition
                Get
                    If _CalculaDSR_Res_J Is Nothing Then
                        _CalculaDSR_Res_J = TearOff.CalculaDSR_Res
                    End If
                    Return _CalculaDSR_Res_J
                End Get
            End Property

			Public ReadOnly Property NumMesesMedia_Res() As JoinCondition
                Get
                    If _NumMesesMedia_Res_J Is Nothing Then
                        _NumMesesMedia_Res_J = TearOff.NumMesesMedia_Res
                    End If
                    Return _NumMesesMedia_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeDiasDSR_Res() As JoinCondition
                Get
                    If _QtdeDiasDSR_Res_J Is Nothing Then
                        _QtdeDiasDSR_Res_J = TearOff.QtdeDiasDSR_Res
                    End If
                    Return _QtdeDiasDSR_Res_J
                End Get
            End Property

			Public ReadOnly Property DescValeTrans_Res() As JoinCondition
                Get
                    If _DescValeTrans_Res_J Is Nothing Then
                        _DescValeTrans_Res_J = TearOff.DescValeTrans_Res
                    End If
                    Return _DescValeTrans_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorFixo_Res() As JoinCondition
                Get
                    If _ValorFixo_Res_J Is Nothing Then
                        _ValorFixo_Res_J = TearOff.ValorFixo_Res
                    End If
                    Return _ValorFixo_Res_J
                End Get
            End Property

			Public ReadOnly Property PagaDecTerceiro_Res() As JoinCondition
                Get
                    If _PagaDecTerceiro_Res_J Is Nothing Then
                        _PagaDecTerceiro_Res_J = TearOff.PagaDecTerceiro_Res
                    End If
                    Return _PagaDecTerceiro_Res_J
                End Get
            End Property

			Public ReadOnly Property CodSaqueFGTS_Res() As JoinCondition
                Get
                    If _CodSaqueFGTS_Res_J Is Nothing Then
                        _CodSaqueFGTS_Res_J = TearOff.CodSaqueFGTS_Res
                    End If
                    Return _CodSaqueFGTS_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeDiasFerColetivas_Res() As JoinCondition
                Get
                    If _QtdeDiasFerColetivas_Res_J Is Nothing Then
                        _QtdeDiasFerColetivas_Res_J = TearOff.QtdeDiasFerColetivas_Res
                    End If
                    Return _QtdeDiasFerColetivas_Res_J
                End Get
            End Property

			Public ReadOnly Property HorasExtras_Res() As JoinCondition
                Get
                    If _HorasExtras_Res_J Is Nothing Then
                        _HorasExtras_Res_J = TearOff.HorasExtras_Res
                    End If
                    Return _HorasExtras_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorMediasFerias_Res() As JoinCondition
                Get
                    If _ValorMediasFerias_Res_J Is Nothing Then
                        _ValorMediasFerias_Res_J = TearOff.ValorMediasFerias_Res
                    End If
                    Return _ValorMediasFerias_Res_J
                End Get
            End Property

			Public ReadOnly Property MesAntFechado_Res() As JoinCondition
                Get
                    If _MesAntFechado_Res_J Is Nothing Then
                        _MesAntFechado_Res_J = TearOff.MesAntFechado_Res
                    End If
                    Return _MesAntFechado_Res_J
                End Get
            End Property

			Public ReadOnly Property PagaMedia_Res() As JoinCondition
                Get
                    If _PagaMedia_Res_J Is Nothing Then
                        _PagaMedia_Res_J = TearOff.PagaMedia_Res
                    End If
                    Return _PagaMedia_Res_J
                End Get
            End Property

			Public ReadOnly Property TodosMeses_Res() As JoinCondition
                Get
                    If _TodosMeses_Res_J Is Nothing Then
                        _TodosMeses_Res_J = TearOff.TodosMeses_Res
                    End If
                    Return _TodosMeses_Res_J
                End Get
            End Property

			Public ReadOnly Property ValeTransSalBase_Res() As JoinCondition
                Get
                    If _ValeTransSalBase_Res_J Is Nothing Then
                        _ValeTransSalBase_Res_J = TearOff.ValeTransSalBase_Res
                    End If
                    Return _ValeTransSalBase_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeDiasTrab_Res() As JoinCondition
                Get
                    If _QtdeDiasTrab_Res_J Is Nothing Then
                        _QtdeDiasTrab_Res_J = TearOff.QtdeDiasTrab_Res
                    End If
                    Return _QtdeDiasTrab_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorProvento_Res() As JoinCondition
                Get
                    If _ValorProvento_Res_J Is Nothing Then
                        _ValorProvento_Res_J = TearOff.ValorProvento_Res
                    End If
                    Return _ValorProvento_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorDesconto_Res() As JoinCondition
                Get
                    If _ValorDesconto_Res_J Is Nothing Then
                        _ValorDesconto_Res_J = TearOff.ValorDesconto_Res
                    End If
                    Return _ValorDesconto_Res_J
                End Get
            End Property

			''' <summary>
			''' Two reads return the cached reference, so comparing them with Is gives True until
			''' ClearJoinConditions sets the field back to Nothing.
			''' </summary>
			Public ReadOnly Property ValorLiquido_Res() As JoinCondition
                Get
                    If _ValorLiquido_Res_J Is Nothing Then
                        _ValorLiquido_Res_J = TearOff.ValorLiquido_Res
                    End If
                    Return _ValorLiquido_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorFGTS_Res() As JoinCondition
                Get
                    If _ValorFGTS_Res_J Is Nothing Then
                        _ValorFGTS_Res_J = TearOff.ValorFGTS_Res
                    End If
                    Return _ValorFGTS_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorTribINSS_Res() As JoinCondition
                Get
                    If _ValorTribINSS_Res_J Is Nothing Then
                        _ValorTribINSS_Res_J = TearOff.ValorTribINSS_Res
                    End If
                    Return _ValorTribINSS_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorTribFGTS_Res() As JoinCondition
                Get
                    If _ValorTribFGTS_Res_J Is Nothing Then
                        _ValorTribFGTS_Res_J = TearOff.ValorTribFGTS_Res
                    End If
                    Return _ValorTribFGTS_Res_J
                End Get
            End Property

			Public ReadOnly Property ValorTribIRRF_Res() As JoinCondition
                Get
                    If _ValorTribIRRF_Res_J Is Nothing Then
                        _ValorTribIRRF_Res_J = TearOff.ValorTribIRRF_Res
                    End If
                    Return _ValorTribIRRF_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeFaltas_Res() As JoinCondition
                Get
                    If _QtdeFaltas_Res_J Is Nothing Then
                        _QtdeFaltas_Res_J = TearOff.QtdeFaltas_Res
                    End If
                    Return _QtdeFaltas_Res_J
                End Get
            End Property

			Public ReadOnly Property PorcAliqIRRF_Res() As JoinCondition
                Get
                    If _PorcAliqIRRF_Res_J Is Nothing Then
                        _PorcAliqIRRF_Res_J = TearOff.PorcAliqIRRF_Res
                    End If
                    Return _PorcAliqIRRF_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeHoraExt_Res() As JoinCondition
                Get
                    If _QtdeHoraExt_Res_J Is Nothing Then
                        _QtdeHoraExt_Res_J = TearOff.QtdeHoraExt_Res
                    End If
                    Return _QtdeHoraExt_Res_J
                End Get
            End Property

			Public ReadOnly Property QtdeMesDecTerc_Res() As JoinCondition
                Get
                    If _QtdeMesDecTerc_Res_J Is Nothing Then
                        _QtdeMesDecTerc_Res_J = TearOff.QtdeMesDecTerc_Res
                    End If
                    Return _QtdeMesDecTerc_Res_J
                End Get
            End Property

			''' <summary>
			''' Like every column property above, its field appears both in the declarations below
			''' and in the reset list of ClearJoinConditions.
			''' </summary>
			Public ReadOnly Property QtdeMesesFerias_Res() As JoinCondition
                Get
                    If _QtdeMesesFerias_Res_J Is Nothing Then
                        _QtdeMesesFerias_Res_J = TearOff.QtdeMesesFerias_Res
                    End If
                    Return _QtdeMesesFerias_Res_J
                End Get
            End Property


            ''' <summary>
            ''' Each field caches the condition for one column and stays Nothing until the matching
            ''' property is first read.
            ''' </summary>
            Private _NumCapRH_Res_J As JoinCondition = Nothing
            ''' <summary>
            ''' Each cache field is read and written only by its own property and by
            ''' ClearJoinConditions, so field names must stay unique per column.
            ''' </summary>
            Private _Num_Res_J As JoinCondition = Nothing
            Private _DataRescisao_Res_J As JoinCondition = Nothing
            Private _DataAviso_Res_J As JoinCondition = Nothing
            Private _QtdeFerias_Res_J As JoinCondition = Nothing
            Private _ValorTetoINSS_Res_J As JoinCondition = Nothing
            Private _IndenizacaoAviso_Res_J As JoinCondition = Nothing
            Private _Aviso_Res_J As JoinCondition = Nothing
            Private _AvisoIndenizado_Res_J As JoinCondition = Nothing
            Private _QtdeDiasAviso_Res_J As JoinCondition = Nothing
            Private _IndMesConvencao_Res_J As JoinCondition = Nothing
            Private _FimContratoExperiencia_Res_J As JoinCondition = Nothing
            Private _ValorAdiantamento_Res_J As JoinCondition = Nothing
            Private _ValorFGTSAnt_Res_J As JoinCondition = Nothing
            Private _ValorFGTSMulta_Res_J As JoinCondition = Nothing
            Private _QtdeHoraTrab_Res_J As JoinCondition = Nothing
            Private _ValorSalario_Res_J As JoinCondition = Nothing
            Private _ValorMedias_Res_J As JoinCondition = Nothing
            Private _Semana_Res_J As JoinCondition = Nothing
            Private _DataMedia_Res_J As JoinCondition = Nothing
            Private _CalculaDSR_Res_J As JoinCondition = Nothing
            Private _NumMesesMedia_Res_J As JoinCondition = Nothing
            Private _QtdeDiasDSR_Res_J As JoinCondition = Nothing
            Private _DescValeTrans_Res_J As JoinCondition = Nothing
            Private _ValorFixo_Res_J As JoinCondition = Nothing
            Private _PagaDecTerceiro_Res_J As JoinCondition = Nothing
            Private _CodSaqueFGTS_Res_J As JoinCondition = Nothing
            Private _QtdeDiasFerColetivas_Res_J As JoinCondition = Nothing
            Private _HorasExtras_Res_J As JoinCondition = Nothing
            Private _ValorMediasFerias_Res_J As JoinCondition = Nothing
            Private _MesAntFechado_Res_J As JoinCondition = Nothing
            Private _PagaMedia_Res_J As JoinCondition = Nothing
            Private _TodosMeses_Res_J As JoinCondition = Nothing
            Private _ValeTransSalBase_Res_J As JoinCondition = Nothing
            Private _QtdeDiasTrab_Res_J As JoinCondition = Nothing
            Private _ValorProvento_Res_J As JoinCondition = Nothing
            Private _ValorDesconto_Res_J As JoinCondition = Nothing
            Private _ValorLiquido_Res_J As JoinCondition = Nothing
            Private _ValorFGTS_Res_J As JoinCondition = Nothing
            Private _ValorTribINSS_Res_J As JoinCondition = Nothing
            Private _ValorTribFGTS_Res_J As JoinCondition = Nothing
            Private _ValorTribIRRF_Res_J As JoinCondition = Nothing
            Private _QtdeFaltas_Res_J As JoinCondition = Nothing
            Private _PorcAliqIRRF_Res_J As JoinCondition = Nothing
            Private _QtdeHoraExt_Res_J As JoinCondition = Nothing
            Private _QtdeMesDecTerc_Res_J As JoinCondition = Nothing
            Private _QtdeMesesFerias_Res_J As JoinCondition = Nothing
            ''' <summary>
            ''' The fields from here down to _VlrDedIRRFDependente_Res_J follow the same rule and
            ''' are reset by ClearJoinConditions in this same order.
            ''' </summary>
            Private _ValorBaseFerias_Res_J As JoinCondition = Nothing
            Private _ValorBaseDecTerc_Res_J As JoinCondition = Nothing
            Private _ValorFGTSDecTerc_Res_J As JoinCondition = Nothing
            Private _Complementar_Res_J As JoinCondition = Nothing
            Private _NumProc_Res_J As JoinCondition = Nothing
            Private _ValorIndenizacaoAviso_Res_J As JoinCondition = Nothing
            Private _TipoRes_Res_J As JoinCondition = Nothing
            Private _UsrCad_Res_J As JoinCondition = Nothing
            Private _DataCad_Res_J As JoinCondition = Nothing
            Private _PorcAliqInss_Res_J As JoinCondition = Nothing
            Private _ValorTribFGTSDecTerc_Res_J As JoinCondition = Nothing
            Private _PagarFGTSSefip_Res_J As JoinCondition = Nothing
            Private _ValorSalFamilia_Res_J As JoinCondition = Nothing
            Private _TipoResContrato_Res_J As JoinCondition = Nothing
            Private _UsrGerGrrf_Res_J As JoinCondition = Nothing
            Private _DataGerGrrf_Res_J As JoinCondition = Nothing
            Private _EmpresaProc_Res_J As JoinCondition = Nothing
            Private _ObraProc_Res_J As JoinCondition = Nothing
            Private _DataInicAviso_Res_J As JoinCondition = Nothing
            Private _ValorRemuneracao_Res_J As JoinCondition = Nothing
            Private _QtdeRemuneracao_Res_J As JoinCondition = Nothing
            Private _DataPgto_Res_J As JoinCondition = Nothing
            Private _TipoSaldoSalario_Res_J As JoinCondition = Nothing
            Private _TipoCalculoFalta_Res_J As JoinCondition = Nothing
            Private _ValorProvRemuneracao_Res_J As JoinCondition = Nothing
            Private _ValorDescRemuneracao_Res_J As JoinCondition = Nothing
            Private _ValorMediasDecTerc_Res_J As JoinCondition = Nothing
            Private _DescValeTransEntregue_Res_J As JoinCondition = Nothing
            Private _QtdeDiasUteisTrab_Res_J As JoinCondition = Nothing
            Private _CAP_Res_J As JoinCondition = Nothing
            Private _DataSefip_Res_J As JoinCondition = Nothing
            Private _ValorFGTSExtrato_Res_J As JoinCondition = Nothing
            Private _ValorMediasFeriasVenc_Res_J As JoinCondition = Nothing
            Private _UsrAprov_Res_J As JoinCondition = Nothing
            Private _DataAprov_Res_J As JoinCondition = Nothing
            Private _Aprovada_Res_J As JoinCondition = Nothing
            Private _Anexos_Res_J As JoinCondition = Nothing
            Private _QtdeDiasUteis_Res_J As JoinCondition = Nothing
            Private _DataPrevistaPgto_Res_J As JoinCondition = Nothing
            Private _ValorSalBase_Res_J As JoinCondition = Nothing
            Private _CodCargo_Res_J As JoinCondition = Nothing
            Private _NumFunc_Res_J As JoinCondition = Nothing
            Private _DataFimAviso_Res_J As JoinCondition = Nothing
            Private _QtdeAvisoPrevioTrab_Res_J As JoinCondition = Nothing
            Private _QtdeAvisoPrevioTrabDesc_Res_J As JoinCondition = Nothing
            Private _QtdeAvisoPrevioTrabInd_Res_J As JoinCondition = Nothing
            Private _QtdeAvisoPrevioInd_Res_J As JoinCondition = Nothing
            Private _CodDep_Res_J As JoinCondition = Nothing
            Private _NumReintegracao_Res_J As JoinCondition = Nothing
            Private _NumSeqAvPr_Res_J As JoinCondition = Nothing
            Private _DataProjetada_Res_J As JoinCondition = Nothing
            Private _BaseBrutaIRRF_Res_J As JoinCondition = Nothing
            Private _VlrDedIRRFPensao_Res_J As JoinCondition = Nothing
            Private _IndicaCalculoIRRF_Res_J As JoinCondition = Nothing
            Private _BaseBrutaIRRFDecterc_Res_J As JoinCondition = Nothing
            Private _VlrDedIRRFPensaoDecterc_Res_J As JoinCondition = Nothing
            ''' <summary>
            ''' This field uses the same column name, VlrDedIRRFDependente_Res, as the aggregate
            ''' tear-off property at the top of the entity, here on the join side.
            ''' </summary>
            Private _VlrDedIRRFDependente_Res_J As JoinCondition = Nothing
            ''' <summary>
            ''' Set only in the constructor; this clause and its tear-off both act on this one
            ''' object.
            ''' </summary>
            Private _joinparameter As JoinParameter
            ''' <summary>
            ''' Nothing until TearOff is first read, then kept for the life of the clause.
            ''' </summary>
            Private _tearOff As TearOffJoinParameter
    End Class

#End Region

End Class
