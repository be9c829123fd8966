' Gives the _Rescisao entity one read-only property per column. Each property builds an
' AggregateParameter from a quoted column name and the matching Parameters member, registers it on
' the entity's Query and hands it back. Control runs from the tear-off through its _clause field
' to that clause's _entity and on to Query.AddAggregateParameter, so every property writes into
' the one Query of that entity. Entries arrive in the order the properties are read, and nothing
' here removes or reorders them. The Imports line lets AggregateParameter be written unqualified
' inside the nested classes.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AggregateParameter TearOff's"
    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this property changes the query: each Get builds a new AggregateParameter
            ''' and registers it. Reading it twice registers two parameters for the same column, so
            ''' read it once and keep the returned object.
            ''' </summary>
            Public ReadOnly Property ValorFixo_Res() As AggregateParameter
                Get
                    ' The string literal and the Parameters member are matched by hand in every
                    ' property of this class. Renaming a column means changing both, in this
                    ' property and in any other that names it.
                    Dim where As AggregateParameter = New AggregateParameter("ValorFixo_Res", Parameters.ValorFixo_Res)
                    ' The parameter is registered before it is returned, so it is part of the
                    ' query even if the caller drops the result.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The returned object is the same one passed to AddAggregateParameter, not a
                    ' second one built for the caller.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like ValorFixo_Res, this getter and every one after it has a side effect. Each read,
            ''' including one made by a debugger watch or a property grid, adds another parameter to
            ''' the query.
            ''' </summary>
            Public ReadOnly Property PagaDecTerceiro_Res() As AggregateParameter
                Get
                    ' PagaDecTerceiro_Res ends in DecTerceiro, while columns such as
                    ' QtdeMesDecTerc_Res end in DecTerc. A text search for DecTerceiro does not
                    ' find those, though a search for DecTerc finds both.
                    Dim where As AggregateParameter = New AggregateParameter("PagaDecTerceiro_Res", Parameters.PagaDecTerceiro_Res)
                    ' The chain is followed only after the parameter has been constructed. If
                    ' _clause, its _entity or Query is Nothing, this line throws a
                    ' NullReferenceException and the new parameter is never registered or
                    ' returned.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodSaqueFGTS_Res is the first property here without its own summary. It and every
            ''' one after it repeat the same construct, register and return sequence, so a change to
            ''' that sequence has to be made in each getter separately.
            ''' </summary>
            Public ReadOnly Property CodSaqueFGTS_Res() As AggregateParameter
                Get
                    ' Visual Basic resolves Parameters.CodSaqueFGTS_Res without regard to letter
                    ' case. In each getter, the casing that is carried through unchanged is the
                    ' one inside the quoted literal.
                    Dim where As AggregateParameter = New AggregateParameter("CodSaqueFGTS_Res", Parameters.CodSaqueFGTS_Res)
                    ' The tear-off keeps no list of its own. The only record of this read is the
                    ' call on the entity's Query, reached through _clause and _entity.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column name is passed as written, with the "_Res" suffix. A literal that does
            ''' not match the column exactly is not caught here.
            ''' </summary>
            Public ReadOnly Property QtdeDiasFerColetivas_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeDiasFerColetivas_Res", Parameters.QtdeDiasFerColetivas_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' HorasExtras_Res and QtdeHoraExt_Res, further down, name separate columns with
            ''' different wording. Reading both adds two entries, with HorasExtras_Res first if it
            ''' is read first.
            ''' </summary>
            Public ReadOnly Property HorasExtras_Res() As AggregateParameter
                Get
                    ' The compiler checks that Parameters.HorasExtras_Res exists, so a misspelled
                    ' member stops the build, while the quoted literal compiles whatever text it
                    ' holds.
                    Dim where As AggregateParameter = New AggregateParameter("HorasExtras_Res", Parameters.HorasExtras_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorMediasFerias_Res is separate from ValorMediasFeriasVenc_Res. A replace on the
            ''' text ValorMediasFerias without the suffix would also rewrite the Venc column, in
            ''' both its literal and its member reference.
            ''' </summary>
            Public ReadOnly Property ValorMediasFerias_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorMediasFerias_Res", Parameters.ValorMediasFerias_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read of MesAntFechado_Res allocates a fresh AggregateParameter. Two reads give
            ''' two distinct objects, compared with Is, even though both carry the same name and
            ''' Parameters member.
            ''' </summary>
            Public ReadOnly Property MesAntFechado_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("MesAntFechado_Res", Parameters.MesAntFechado_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PagaMedia_Res uses the singular Media, while ValorMediasFerias_Res and
            ''' ValorMediasDecTerc_Res use Medias. The literals keep those spellings exactly, so
            ''' each stays paired with its own member.
            ''' </summary>
            Public ReadOnly Property PagaMedia_Res() As AggregateParameter
                Get
                    ' The local is scoped to this Get, so nothing carries over between reads. The
                    ' tear-off stores no reference to the parameter it just built.
                    Dim where As AggregateParameter = New AggregateParameter("PagaMedia_Res", Parameters.PagaMedia_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TodosMeses_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TodosMeses_Res", Parameters.TodosMeses_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValeTransSalBase_Res and ValorSalBase_Res both end in SalBase_Res, but they are
            ''' separate literals and separate Parameters members. Reading one registers only that
            ''' column.
            ''' </summary>
            Public ReadOnly Property ValeTransSalBase_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValeTransSalBase_Res", Parameters.ValeTransSalBase_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeDiasTrab_Res is a third column beside QtdeDiasUteisTrab_Res and
            ''' QtdeDiasUteis_Res. Reading all three once each adds three entries under three
            ''' different names.
            ''' </summary>
            Public ReadOnly Property QtdeDiasTrab_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeDiasTrab_Res", Parameters.QtdeDiasTrab_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Being ReadOnly, the property has no setter. Through this class, the parameter
            ''' registered for ValorProvento_Res can only come from this Get.
            ''' </summary>
            Public ReadOnly Property ValorProvento_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorProvento_Res", Parameters.ValorProvento_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorProvento_Res, ValorDesconto_Res and ValorLiquido_Res each register their own
            ''' parameter. Reading all three adds three entries in the order they were read; no
            ''' value is derived from the others here.
            ''' </summary>
            Public ReadOnly Property ValorDesconto_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorDesconto_Res", Parameters.ValorDesconto_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked case: reading ValorLiquido_Res, then ValorProvento_Res, then ValorLiquido_Res
            ''' again makes three AddAggregateParameter calls in that order. The first and third are
            ''' both named ValorLiquido_Res.
            ''' </summary>
            Public ReadOnly Property ValorLiquido_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorLiquido_Res", Parameters.ValorLiquido_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The text ValorFGTS also begins ValorFGTSDecTerc_Res and ValorFGTSExtrato_Res. Each
            ''' of the three has its own property, literal and Parameters member, and none of them
            ''' registers the others.
            ''' </summary>
            Public ReadOnly Property ValorFGTS_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorFGTS_Res", Parameters.ValorFGTS_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The three ValorTrib properties (INSS, FGTS and IRRF) each add a separate entry.
            ''' Reading one does not register the others.
            ''' </summary>
            Public ReadOnly Property ValorTribINSS_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribINSS_Res", Parameters.ValorTribINSS_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorTribFGTS_Res and ValorTribFGTSDecTerc_Res differ only by DecTerc. Editing this
            ''' literal into the longer name would leave two properties naming one column.
            ''' </summary>
            Public ReadOnly Property ValorTribFGTS_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribFGTS_Res", Parameters.ValorTribFGTS_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorTribIRRF_Res, PorcAliqIRRF_Res, BaseBrutaIRRF_Res and IndicaCalculoIRRF_Res all
            ''' contain IRRF but are independent. A change to one literal does not reach the others,
            ''' and reading one does not register the rest.
            ''' </summary>
            Public ReadOnly Property ValorTribIRRF_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribIRRF_Res", Parameters.ValorTribIRRF_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeFaltas_Res is plural, while TipoCalculoFalta_Res is singular. The two are
            ''' separate columns, each with its own literal.
            ''' </summary>
            Public ReadOnly Property QtdeFaltas_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeFaltas_Res", Parameters.QtdeFaltas_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcAliqIRRF_Res writes IRRF in capitals, while its neighbour PorcAliqInss_Res
            ''' writes Inss in mixed case. Each literal keeps its own casing.
            ''' </summary>
            Public ReadOnly Property PorcAliqIRRF_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcAliqIRRF_Res", Parameters.PorcAliqIRRF_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHoraExt_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeHoraExt_Res", Parameters.QtdeHoraExt_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeMesDecTerc_Res has the singular Mes, while QtdeMesesFerias_Res has Meses. The
            ''' literal must keep the form its Parameters member uses.
            ''' </summary>
            Public ReadOnly Property QtdeMesDecTerc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeMesDecTerc_Res", Parameters.QtdeMesDecTerc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeMesesFerias_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeMesesFerias_Res", Parameters.QtdeMesesFerias_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorBaseFerias_Res and ValorBaseDecTerc_Res are two columns behind two reads.
            ''' Reading the pair adds two entries in the order they were read.
            ''' </summary>
            Public ReadOnly Property ValorBaseFerias_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorBaseFerias_Res", Parameters.ValorBaseFerias_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorBaseDecTerc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorBaseDecTerc_Res", Parameters.ValorBaseDecTerc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorFGTSDecTerc_Res and ValorTribFGTSDecTerc_Res name different columns despite
            ''' their similar names. Each literal has to match its own Parameters member.
            ''' </summary>
            Public ReadOnly Property ValorFGTSDecTerc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorFGTSDecTerc_Res", Parameters.ValorFGTSDecTerc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Complementar_Res has no Valor, Qtde or Data prefix, and the getter treats it exactly
            ''' like the prefixed columns.
            ''' </summary>
            Public ReadOnly Property Complementar_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Complementar_Res", Parameters.Complementar_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumProc_Res, EmpresaProc_Res and ObraProc_Res share the Proc ending but are
            ''' registered one at a time. Reading all three adds three entries.
            ''' </summary>
            Public ReadOnly Property NumProc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumProc_Res", Parameters.NumProc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorIndenizacaoAviso_Res ends in Aviso, like DataInicAviso_Res and
            ''' DataFimAviso_Res, but it is a separate column. No property here registers more than
            ''' one of them.
            ''' </summary>
            Public ReadOnly Property ValorIndenizacaoAviso_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorIndenizacaoAviso_Res", Parameters.ValorIndenizacaoAviso_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The text TipoRes is also the start of TipoResContrato_Res. A replace on TipoRes
            ''' would alter that column's literal and member reference too.
            ''' </summary>
            Public ReadOnly Property TipoRes_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoRes_Res", Parameters.TipoRes_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrCad_Res and DataCad_Res are registered by separate reads. Asking for both adds
            ''' two entries, and reading only one adds only that one.
            ''' </summary>
            Public ReadOnly Property UsrCad_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_Res", Parameters.UsrCad_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Date columns go through the same constructor as the amount columns. This getter does
            ''' not limit which aggregate applies to a date; it only names the column.
            ''' </summary>
            Public ReadOnly Property DataCad_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_Res", Parameters.DataCad_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcAliqInss_Res and ValorTribINSS_Res use the same letters in different case.
            ''' Visual Basic identifiers ignore case, so only the quoted literals actually carry the
            ''' difference.
            ''' </summary>
            Public ReadOnly Property PorcAliqInss_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcAliqInss_Res", Parameters.PorcAliqInss_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Visual Basic treats names that differ only in letter case as the same. This class
            ''' could not also declare a ValorTribFGTSDecterc_Res property beside this DecTerc one,
            ''' so a column with that spelling would need a different property name.
            ''' </summary>
            Public ReadOnly Property ValorTribFGTSDecTerc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorTribFGTSDecTerc_Res", Parameters.ValorTribFGTSDecTerc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PagarFGTSSefip_Res and DataSefip_Res both contain Sefip, and each is registered on
            ''' its own read. Pagar here differs from the Paga in PagaMedia_Res and
            ''' PagaDecTerceiro_Res, and the literal keeps it.
            ''' </summary>
            Public ReadOnly Property PagarFGTSSefip_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PagarFGTSSefip_Res", Parameters.PagarFGTSSefip_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorSalFamilia_Res shares the Sal text with ValeTransSalBase_Res and
            ''' ValorSalBase_Res. Its literal and Parameters member must carry the same spelling.
            ''' </summary>
            Public ReadOnly Property ValorSalFamilia_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorSalFamilia_Res", Parameters.ValorSalFamilia_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoResContrato_Res is declared far from TipoRes_Res, but declaration order has no
            ''' effect: entries follow the order of reads, not the order of declarations.
            ''' </summary>
            Public ReadOnly Property TipoResContrato_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoResContrato_Res", Parameters.TipoResContrato_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrGerGrrf_Res writes Grrf in mixed case and pairs by name with DataGerGrrf_Res
            ''' below. Reading both adds two entries, and reading one adds only that one.
            ''' </summary>
            Public ReadOnly Property UsrGerGrrf_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrGerGrrf_Res", Parameters.UsrGerGrrf_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGerGrrf_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataGerGrrf_Res", Parameters.DataGerGrrf_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_Res", Parameters.EmpresaProc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObraProc_Res", Parameters.ObraProc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataInicAviso_Res and DataFimAviso_Res register independent parameters. Reading one
            ''' does not add the other, and nothing here relates or checks the two dates.
            ''' </summary>
            Public ReadOnly Property DataInicAviso_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataInicAviso_Res", Parameters.DataInicAviso_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Four columns end in Remuneracao_Res: this one, QtdeRemuneracao_Res,
            ''' ValorProvRemuneracao_Res and ValorDescRemuneracao_Res. Reading each once adds four
            ''' entries, and none is computed from another here.
            ''' </summary>
            Public ReadOnly Property ValorRemuneracao_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorRemuneracao_Res", Parameters.ValorRemuneracao_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeRemuneracao_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeRemuneracao_Res", Parameters.QtdeRemuneracao_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataPgto_Res and DataPrevistaPgto_Res both end in Pgto_Res but are separate
            ''' literals. Swapping them would aggregate the other column without any error here.
            ''' </summary>
            Public ReadOnly Property DataPgto_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataPgto_Res", Parameters.DataPgto_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoSaldoSalario_Res is one of several Tipo columns, with TipoRes_Res,
            ''' TipoResContrato_Res and TipoCalculoFalta_Res. Each Tipo column is registered only by
            ''' its own getter.
            ''' </summary>
            Public ReadOnly Property TipoSaldoSalario_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoSaldoSalario_Res", Parameters.TipoSaldoSalario_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCalculoFalta_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoCalculoFalta_Res", Parameters.TipoCalculoFalta_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorProvRemuneracao_Res has Prov where ValorProvento_Res has Provento. A text
            ''' search for Provento finds only the latter.
            ''' </summary>
            Public ReadOnly Property ValorProvRemuneracao_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorProvRemuneracao_Res", Parameters.ValorProvRemuneracao_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorDescRemuneracao_Res has Desc where ValorDesconto_Res has Desconto, and
            ''' DescValeTransEntregue_Res puts Desc first. Each of the three is a separate column.
            ''' </summary>
            Public ReadOnly Property ValorDescRemuneracao_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorDescRemuneracao_Res", Parameters.ValorDescRemuneracao_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValorMediasDecTerc_Res joins ValorMediasFerias_Res and ValorMediasFeriasVenc_Res in
            ''' the Medias group. The getter registers only this column.
            ''' </summary>
            Public ReadOnly Property ValorMediasDecTerc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorMediasDecTerc_Res", Parameters.ValorMediasDecTerc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DescValeTransEntregue_Res and ValeTransSalBase_Res share ValeTrans in the middle and
            ''' at the start of the name. A replace on ValeTrans would touch both.
            ''' </summary>
            Public ReadOnly Property DescValeTransEntregue_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DescValeTransEntregue_Res", Parameters.DescValeTransEntregue_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' QtdeDiasUteisTrab_Res and QtdeDiasUteis_Res are separate columns. Swapping the
            ''' literals would aggregate the wrong column without any error at this point.
            ''' </summary>
            Public ReadOnly Property QtdeDiasUteisTrab_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeDiasUteisTrab_Res", Parameters.QtdeDiasUteisTrab_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CAP_Res is written in capitals, and the literal passes those capitals through as
            ''' they are.
            ''' </summary>
            Public ReadOnly Property CAP_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CAP_Res", Parameters.CAP_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataSefip_Res is built the same way as the Valor and Qtde columns, and the returned
            ''' type is AggregateParameter here too.
            ''' </summary>
            Public ReadOnly Property DataSefip_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataSefip_Res", Parameters.DataSefip_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFGTSExtrato_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorFGTSExtrato_Res", Parameters.ValorFGTSExtrato_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorMediasFeriasVenc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorMediasFeriasVenc_Res", Parameters.ValorMediasFeriasVenc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrAprov_Res, DataAprov_Res and Aprovada_Res are three separate reads. For example,
            ''' reading Aprovada_Res and then UsrAprov_Res adds two entries, with Aprovada_Res
            ''' first.
            ''' </summary>
            Public ReadOnly Property UsrAprov_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAprov_Res", Parameters.UsrAprov_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAprov_Res", Parameters.DataAprov_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aprovada_Res has the full word where UsrAprov_Res and DataAprov_Res have Aprov. A
            ''' search for Aprovada finds only this column.
            ''' </summary>
            Public ReadOnly Property Aprovada_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Aprovada_Res", Parameters.Aprovada_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter does not inspect the type or content of the Anexos_Res column. It only
            ''' passes the name and the Parameters member.
            ''' </summary>
            Public ReadOnly Property Anexos_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_Res", Parameters.Anexos_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasUteis_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeDiasUteis_Res", Parameters.QtdeDiasUteis_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataPrevistaPgto_Res", Parameters.DataPrevistaPgto_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorSalBase_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorSalBase_Res", Parameters.ValorSalBase_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodCargo_Res, CodSaqueFGTS_Res and CodDep_Res all begin with Cod. Each is its own
            ''' property and literal, and reading one registers only that column.
            ''' </summary>
            Public ReadOnly Property CodCargo_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCargo_Res", Parameters.CodCargo_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumFunc_Res belongs to the Num group with NumProc_Res, NumReintegracao_Res and
            ''' NumSeqAvPr_Res. Each Num column is registered only when its own property is read.
            ''' </summary>
            Public ReadOnly Property NumFunc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumFunc_Res", Parameters.NumFunc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataFimAviso_Res is declared far from DataInicAviso_Res. Reading the end column
            ''' first and the start column second registers them in that order, because entries
            ''' follow reads.
            ''' </summary>
            Public ReadOnly Property DataFimAviso_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataFimAviso_Res", Parameters.DataFimAviso_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The four QtdeAvisoPrevio properties differ only by the Trab, TrabDesc, TrabInd and
            ''' Ind parts of their names. Each literal must keep its exact suffix to stay paired
            ''' with the matching Parameters member.
            ''' </summary>
            Public ReadOnly Property QtdeAvisoPrevioTrab_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeAvisoPrevioTrab_Res", Parameters.QtdeAvisoPrevioTrab_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked case: reading QtdeAvisoPrevioTrab_Res twice and QtdeAvisoPrevioInd_Res once
            ''' adds three entries, two of them for the same column. No entry is added for TrabDesc
            ''' or TrabInd.
            ''' </summary>
            Public ReadOnly Property QtdeAvisoPrevioTrabDesc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeAvisoPrevioTrabDesc_Res", Parameters.QtdeAvisoPrevioTrabDesc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Replacing the text Ind_Res would change both QtdeAvisoPrevioTrabInd_Res and
            ''' QtdeAvisoPrevioInd_Res, so an edit to either literal should use the full name.
            ''' </summary>
            Public ReadOnly Property QtdeAvisoPrevioTrabInd_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeAvisoPrevioTrabInd_Res", Parameters.QtdeAvisoPrevioTrabInd_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeAvisoPrevioInd_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeAvisoPrevioInd_Res", Parameters.QtdeAvisoPrevioInd_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDep_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodDep_Res", Parameters.CodDep_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReintegracao_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumReintegracao_Res", Parameters.NumReintegracao_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSeqAvPr_Res mixes case inside the name at AvPr, and the literal keeps that casing
            ''' exactly as written.
            ''' </summary>
            Public ReadOnly Property NumSeqAvPr_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumSeqAvPr_Res", Parameters.NumSeqAvPr_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataProjetada_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataProjetada_Res", Parameters.DataProjetada_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' BaseBrutaIRRF_Res and BaseBrutaIRRFDecterc_Res are distinct columns. Note the
            ''' lower-case "terc" in Decterc, which must match the Parameters member as written.
            ''' </summary>
            Public ReadOnly Property BaseBrutaIRRF_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BaseBrutaIRRF_Res", Parameters.BaseBrutaIRRF_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlrDedIRRFPensao_Res starts with Vlr where most amount-style names here start with
            ''' Valor. A search for the Valor prefix will not list this column or
            ''' VlrDedIRRFPensaoDecterc_Res.
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFPensao_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFPensao_Res", Parameters.VlrDedIRRFPensao_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicaCalculoIRRF_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IndicaCalculoIRRF_Res", Parameters.IndicaCalculoIRRF_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Worked case: reading BaseBrutaIRRF_Res and then BaseBrutaIRRFDecterc_Res adds two
            ''' entries with those two names, in that order. Reading only the Decterc one adds just
            ''' that entry.
            ''' </summary>
            Public ReadOnly Property BaseBrutaIRRFDecterc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BaseBrutaIRRFDecterc_Res", Parameters.BaseBrutaIRRFDecterc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' VlrDedIRRFPensaoDecterc_Res uses the same "Decterc" spelling as
            ''' BaseBrutaIRRFDecterc_Res, unlike the "DecTerc" spelling used by the earlier
            ''' properties. Copying a name from one group to the other would break the pairing.
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFPensaoDecterc_Res() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFPensaoDecterc_Res", Parameters.VlrDedIRRFPensaoDecterc_Res)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class
    End Class
#End Region


End Class
