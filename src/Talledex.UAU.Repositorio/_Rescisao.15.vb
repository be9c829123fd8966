' Builds equality filters for the _Rescisao entity's query, with one read-only property per
' column. Each getter creates a WhereParameter from a literal column name and the Parameters
' member of the same name, using the Equal operand. It then passes the parameter to
' AddWhereParemeter on the query, which it reaches through the owning clause's entity, together
' with that entity's QuerySource, and returns the same parameter. Reading a property is therefore
' never free of side effects: every read registers one more parameter on the query, and the order
' of reads sets the order of those calls.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Rescisao
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each read adds a new filter. Just evaluating the property, for example in a debugger
            ''' watch or a log statement, adds another condition to the query. Read it once and keep
            ''' the returned object if it is needed again.
            ''' </summary>
            Public ReadOnly Property UsrCad_Res() As WhereParameter
                Get
                    ' The column name is a literal, and the parameter comes from the Parameters
                    ' member with the same name. The two are paired by hand in every property, so
                    ' renaming one without the other would register a filter whose column text no
                    ' longer matches the parameter it carries.
                    Dim where As WhereParameter = New WhereParameter("UsrCad_Res", Parameters.UsrCad_Res, WhereParameter.Operand.Equal)
                    ' This call is what puts the filter on the query. QuerySource is passed along
                    ' with the parameter so the filter is tied to the entity's current source.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object just registered is returned so the caller can keep it. Reading
                    ' the property again to refer to this filter would register a second, separate
                    ' one instead.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading UsrCad_Res and then this property makes two calls to AddWhereParemeter, one
            ''' per column, and both conditions use Equal.
            ''' </summary>
            Public ReadOnly Property DataCad_Res() As WhereParameter
                Get
                    ' Equal is fixed in the constructor call here, as in every getter of this
                    ' class. No property here builds a range or inequality comparison.
                    Dim where As WhereParameter = New WhereParameter("DataCad_Res", Parameters.DataCad_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter keeps no state of its own. It reads nothing from earlier calls and stores
            ''' nothing, so its result depends only on Parameters.PorcAliqInss_Res and on the entity
            ''' reached through _clause at the moment of the read.
            ''' </summary>
            Public ReadOnly Property PorcAliqInss_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqInss_Res", Parameters.PorcAliqInss_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTSDecTerc_Res() As WhereParameter
                Get
                    ' The steps are build, register, return. If _clause or its _entity is Nothing,
                    ' the member access on the next line throws a NullReferenceException, and
                    ' nothing is added to the query.
                    Dim where As WhereParameter = New WhereParameter("ValorTribFGTSDecTerc_Res", Parameters.ValorTribFGTSDecTerc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property twice without resetting the query registers two Equal filters
            ''' on the same column. Whether duplicates collapse depends on AddWhereParemeter, not on
            ''' this getter.
            ''' </summary>
            Public ReadOnly Property PagarFGTSSefip_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PagarFGTSSefip_Res", Parameters.PagarFGTSSefip_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorSalFamilia_Res() As WhereParameter
                Get
                    ' The getter neither checks nor assigns any value on the parameter. It only
                    ' wraps whatever Parameters.ValorSalFamilia_Res holds and registers it.
                    Dim where As WhereParameter = New WhereParameter("ValorSalFamilia_Res", Parameters.ValorSalFamilia_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoResContrato_Res() As WhereParameter
                Get
                    ' The first constructor argument is only a string, so a misspelled column name
                    ' here compiles without complaint. The mistake would surface only when the
                    ' query is used.
                    Dim where As WhereParameter = New WhereParameter("TipoResContrato_Res", Parameters.TipoResContrato_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrGerGrrf_Res() As WhereParameter
                Get
                    ' Registration happens before the return. If AddWhereParemeter throws, the
                    ' caller never receives the parameter, even though it has already been
                    ' constructed.
                    Dim where As WhereParameter = New WhereParameter("UsrGerGrrf_Res", Parameters.UsrGerGrrf_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGerGrrf_Res() As WhereParameter
                Get
                    ' Query and QuerySource are fetched anew through _clause._entity on every
                    ' read. If either is replaced between reads, later filters go to the new one
                    ' while earlier filters stay where they were added.
                    Dim where As WhereParameter = New WhereParameter("DataGerGrrf_Res", Parameters.DataGerGrrf_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EmpresaProc_Res and ObraProc_Res are separate filters. Reading both adds two
            ''' conditions, each on its own column and each compared with Equal.
            ''' </summary>
            Public ReadOnly Property EmpresaProc_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaProc_Res", Parameters.EmpresaProc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraProc_Res", Parameters.ObraProc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The order of properties in this class has no effect on the query. Only the order in
            ''' which callers read them decides the order of the AddWhereParemeter calls.
            ''' </summary>
            Public ReadOnly Property DataInicAviso_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataInicAviso_Res", Parameters.DataInicAviso_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every property in this class it is ReadOnly. A filter is added by reading the
            ''' property, never by assigning to it.
            ''' </summary>
            Public ReadOnly Property ValorRemuneracao_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorRemuneracao_Res", Parameters.ValorRemuneracao_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeRemuneracao_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeRemuneracao_Res", Parameters.QtdeRemuneracao_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_Res() As WhereParameter
                Get
                    ' The literal passed in is spelled exactly like the property name, here and in
                    ' every other getter of the class. A maintainer can find the column by
                    ' searching for the property name.
                    Dim where As WhereParameter = New WhereParameter("DataPgto_Res", Parameters.DataPgto_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoSaldoSalario_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoSaldoSalario_Res", Parameters.TipoSaldoSalario_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nothing distinguishes this getter from the others except the column. The Equal
            ''' operand and the same QuerySource are used regardless of what kind of value the
            ''' column holds.
            ''' </summary>
            Public ReadOnly Property TipoCalculoFalta_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoCalculoFalta_Res", Parameters.TipoCalculoFalta_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Example: a caller that reads ValorProvRemuneracao_Res and then
            ''' ValorDescRemuneracao_Res causes two calls with the same QuerySource. The first names
            ''' column ValorProvRemuneracao_Res, the second ValorDescRemuneracao_Res, and both use
            ''' Equal.
            ''' </summary>
            Public ReadOnly Property ValorProvRemuneracao_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorProvRemuneracao_Res", Parameters.ValorProvRemuneracao_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDescRemuneracao_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorDescRemuneracao_Res", Parameters.ValorDescRemuneracao_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMediasDecTerc_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorMediasDecTerc_Res", Parameters.ValorMediasDecTerc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each property touches only its own column. Reading DescValeTransEntregue_Res does
            ''' not register or alter the filter for any other column already on the query.
            ''' </summary>
            Public ReadOnly Property DescValeTransEntregue_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DescValeTransEntregue_Res", Parameters.DescValeTransEntregue_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasUteisTrab_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeDiasUteisTrab_Res", Parameters.QtdeDiasUteisTrab_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CAP_Res is used as it stands, both as the literal column text and as the Parameters
            ''' member name.
            ''' </summary>
            Public ReadOnly Property CAP_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CAP_Res", Parameters.CAP_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSefip_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataSefip_Res", Parameters.DataSefip_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFGTSExtrato_Res() As WhereParameter
                Get
                    ' The Parameters member is looked up on every read rather than cached in the
                    ' tear-off. A change to Parameters.ValorFGTSExtrato_Res between reads is
                    ' reflected in filters registered afterwards.
                    Dim where As WhereParameter = New WhereParameter("ValorFGTSExtrato_Res", Parameters.ValorFGTSExtrato_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMediasFeriasVenc_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorMediasFeriasVenc_Res", Parameters.ValorMediasFeriasVenc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrAprov_Res, DataAprov_Res and Aprovada_Res are independent filters. Reading one
            ''' does not add the others, so a caller that needs all three must read all three.
            ''' </summary>
            Public ReadOnly Property UsrAprov_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAprov_Res", Parameters.UsrAprov_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAprov_Res", Parameters.DataAprov_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovada_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Aprovada_Res", Parameters.Aprovada_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The query receives a new WhereParameter instance on each read, never one shared
            ''' across reads or across properties.
            ''' </summary>
            Public ReadOnly Property Anexos_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_Res", Parameters.Anexos_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasUteis_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeDiasUteis_Res", Parameters.QtdeDiasUteis_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter does not look at what filters the query already holds. It adds its own
            ''' unconditionally, even when an Equal filter on DataPrevistaPgto_Res is already
            ''' present.
            ''' </summary>
            Public ReadOnly Property DataPrevistaPgto_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataPrevistaPgto_Res", Parameters.DataPrevistaPgto_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorSalBase_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValorSalBase_Res", Parameters.ValorSalBase_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' To add a filter for another column, copy this getter and change three things
            ''' together: the property name, the literal and the Parameters member. Leaving the
            ''' literal unchanged would register a filter for the column it still names.
            ''' </summary>
            Public ReadOnly Property CodCargo_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodCargo_Res", Parameters.CodCargo_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFunc_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumFunc_Res", Parameters.NumFunc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimAviso_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataFimAviso_Res", Parameters.DataFimAviso_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeAvisoPrevioTrab_Res, QtdeAvisoPrevioTrabDesc_Res, QtdeAvisoPrevioTrabInd_Res and
            ''' QtdeAvisoPrevioInd_Res differ only in column. Reading all four adds four conditions,
            ''' one call each.
            ''' </summary>
            Public ReadOnly Property QtdeAvisoPrevioTrab_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeAvisoPrevioTrab_Res", Parameters.QtdeAvisoPrevioTrab_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeAvisoPrevioTrabDesc_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeAvisoPrevioTrabDesc_Res", Parameters.QtdeAvisoPrevioTrabDesc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeAvisoPrevioTrabInd_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeAvisoPrevioTrabInd_Res", Parameters.QtdeAvisoPrevioTrabInd_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeAvisoPrevioInd_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QtdeAvisoPrevioInd_Res", Parameters.QtdeAvisoPrevioInd_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDep_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodDep_Res", Parameters.CodDep_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The tear-off builds only the condition. It does not run the query or load rows,
            ''' which stays with the entity that owns Query.
            ''' </summary>
            Public ReadOnly Property NumReintegracao_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumReintegracao_Res", Parameters.NumReintegracao_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeqAvPr_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumSeqAvPr_Res", Parameters.NumSeqAvPr_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A read made after the query has been used still adds to the same Query object.
            ''' Whether a later run picks the filter up depends on the entity, not on this getter.
            ''' </summary>
            Public ReadOnly Property DataProjetada_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataProjetada_Res", Parameters.DataProjetada_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The IRRF-named columns follow the same build, register, return order as every other
            ''' property.
            ''' </summary>
            Public ReadOnly Property BaseBrutaIRRF_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BaseBrutaIRRF_Res", Parameters.BaseBrutaIRRF_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrDedIRRFPensao_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlrDedIRRFPensao_Res", Parameters.VlrDedIRRFPensao_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicaCalculoIRRF_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IndicaCalculoIRRF_Res", Parameters.IndicaCalculoIRRF_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BaseBrutaIRRFDecterc_Res() As WhereParameter
                Get
                    ' BaseBrutaIRRFDecterc_Res and BaseBrutaIRRF_Res name different columns.
                    ' Reading one adds no filter on the other, even though the names share a
                    ' prefix.
                    Dim where As WhereParameter = New WhereParameter("BaseBrutaIRRFDecterc_Res", Parameters.BaseBrutaIRRFDecterc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrDedIRRFPensaoDecterc_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlrDedIRRFPensaoDecterc_Res", Parameters.VlrDedIRRFPensaoDecterc_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlrDedIRRFDependente_Res closes the list of properties in this part of the class.
            ''' Like the rest, it gives no way to get its parameter without also registering it on
            ''' the query.
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFDependente_Res() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VlrDedIRRFDependente_Res", Parameters.VlrDedIRRFDependente_Res, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class
#End Region

    End Class
#End Region

End Class
