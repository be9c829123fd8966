' Gives typed access to the join conditions of one join clause and to the joined clauses of a
' query. Each property of TearOffJoinParameter looks up its own fixed key in the JoinConditions of
' the shared _clause field. On a miss it builds a JoinCondition from the matching Parameters
' member and registers it through AddJoinCondition, so the first read of a property decides when
' its condition enters the clause. Callers then set values or operands on the returned object, and
' every accessor passes the same remaining constructor arguments, so conditions differ only by key
' and parameter. JoinsProxy is a list of join parameters whose string indexer wraps the entry for
' an alias in a new _Rescisao.JoinClause, or returns Nothing when the alias is absent.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Rescisao
    Inherits SqlClientEntity

#Region "JoinClause Class"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Get-or-create: the first read adds an equality condition for this field to the
            ''' clause, and later reads return that same object. Reading the property therefore
            ''' changes the clause, so don't touch it only to inspect it.
            ''' </summary>
            Public ReadOnly Property ValorRemuneracao_Res() As JoinCondition
                Get
                    ' Holds either the stored condition or the one built below; both branches
                    ' assign it, so the Return never sees an unset local.
                    Dim e As JoinCondition
                    ' The key checked here and the name given to the new condition below are the
                    ' same literal. Keep them in step, or every read would build and add another
                    ' condition.
                    If Me._clause.JoinConditions.ContainsKey("ValorRemuneracao_Res") Then
                        ' The stored object comes back as it is: an operand or value a caller set
                        ' on an earlier read is kept, because this branch resets nothing.
                        e = Me._clause.JoinConditions("ValorRemuneracao_Res")
                    Else
                        ' New conditions always start with the Equal operand and the fixed
                        ' "Rescisao" literal. Callers change the condition through the returned
                        ' object, not through this getter.
                        e = New JoinCondition("ValorRemuneracao_Res", Parameters.ValorRemuneracao_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        ' The condition is added before it is returned, so changes the caller
                        ' makes later act on the object held by the clause.
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Example: on a clause with no conditions, the first read takes the Else
                    ' branch and calls AddJoinCondition once; a second read finds the key and
                    ' calls nothing, so two reads register one condition, provided
                    ' AddJoinCondition stores it under its name as the lookup expects.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "QtdeRemuneracao_Res".
            ''' </summary>
            Public ReadOnly Property QtdeRemuneracao_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' The check runs against every condition in the clause, not only the ones this
                    ' getter made, so a condition added under this name by any other call is
                    ' returned here instead of a new one.
                    If Me._clause.JoinConditions.ContainsKey("QtdeRemuneracao_Res") Then
                        e = Me._clause.JoinConditions("QtdeRemuneracao_Res")
                    Else
                        ' Only the key and the Parameters member change from one accessor to the
                        ' next; String.Empty, Equal, False, Nothing and "Rescisao" are passed
                        ' identically by every property in this class.
                        e = New JoinCondition("QtdeRemuneracao_Res", Parameters.QtdeRemuneracao_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "DataPgto_Res".
            ''' </summary>
            Public ReadOnly Property DataPgto_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' ContainsKey and the indexer below make two lookups with the same literal,
                    ' and nothing in the getter runs between them, so the indexer only reads a key
                    ' that was just confirmed present.
                    If Me._clause.JoinConditions.ContainsKey("DataPgto_Res") Then
                        e = Me._clause.JoinConditions("DataPgto_Res")
                    Else
                        ' The key and the Parameters member share a name; if one were edited
                        ' alone, the condition stored under this key would carry another field's
                        ' parameter.
                        e = New JoinCondition("DataPgto_Res", Parameters.DataPgto_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Order follows first reads across accessors: reading DataPgto_Res before
                    ' QtdeRemuneracao_Res makes the AddJoinCondition call for DataPgto_Res happen
                    ' first.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "TipoSaldoSalario_Res".
            ''' </summary>
            Public ReadOnly Property TipoSaldoSalario_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoSaldoSalario_Res") Then
                        ' Returned without any type or operand check, so whatever is stored under
                        ' this name is what the caller gets.
                        e = Me._clause.JoinConditions("TipoSaldoSalario_Res")
                    Else
                        ' The Equal operand is set only here, at creation; a later change made
                        ' through the returned object is not undone by later reads.
                        e = New JoinCondition("TipoSaldoSalario_Res", Parameters.TipoSaldoSalario_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' The result is Nothing only if JoinConditions itself holds Nothing under this
                    ' key; otherwise it is either the stored entry or the object just built.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "TipoCalculoFalta_Res".
            ''' </summary>
            Public ReadOnly Property TipoCalculoFalta_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' Example: read TipoCalculoFalta_Res, then TipoSaldoSalario_Res, then
                    ' TipoCalculoFalta_Res again; that makes two AddJoinCondition calls, and the
                    ' third read takes the True side of this test.
                    If Me._clause.JoinConditions.ContainsKey("TipoCalculoFalta_Res") Then
                        e = Me._clause.JoinConditions("TipoCalculoFalta_Res")
                    Else
                        e = New JoinCondition("TipoCalculoFalta_Res", Parameters.TipoCalculoFalta_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        ' Registered before the Return, so even a caller that discards the result
                        ' has still added the condition to the clause.
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "ValorProvRemuneracao_Res".
            ''' </summary>
            Public ReadOnly Property ValorProvRemuneracao_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' A missing key is not an error here; it is the normal path on the first read
                    ' and leads to the Else branch.
                    If Me._clause.JoinConditions.ContainsKey("ValorProvRemuneracao_Res") Then
                        e = Me._clause.JoinConditions("ValorProvRemuneracao_Res")
                    Else
                        e = New JoinCondition("ValorProvRemuneracao_Res", Parameters.ValorProvRemuneracao_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        ' Through this getter, AddJoinCondition is reached at most once per key,
                        ' since after it the ContainsKey check above is expected to succeed.
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Code that wants this condition only if it already exists has to test
                    ' JoinConditions.ContainsKey itself, because this getter cannot answer that
                    ' question without adding one.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "ValorDescRemuneracao_Res".
            ''' </summary>
            Public ReadOnly Property ValorDescRemuneracao_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorDescRemuneracao_Res") Then
                        e = Me._clause.JoinConditions("ValorDescRemuneracao_Res")
                    Else
                        ' ValorDescRemuneracao_Res and ValorProvRemuneracao_Res build separate
                        ' conditions with separate Parameters members, so reading one does not
                        ' create the other.
                        e = New JoinCondition("ValorDescRemuneracao_Res", Parameters.ValorDescRemuneracao_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' The property has no setter, so the returned reference is the only way a
                    ' caller gives this condition its value through this accessor.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "ValorMediasDecTerc_Res".
            ''' </summary>
            Public ReadOnly Property ValorMediasDecTerc_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' Each read costs one ContainsKey call and, on a hit, one indexed read; a miss
                    ' instead costs one constructor call and one AddJoinCondition.
                    If Me._clause.JoinConditions.ContainsKey("ValorMediasDecTerc_Res") Then
                        e = Me._clause.JoinConditions("ValorMediasDecTerc_Res")
                    Else
                        ' Parameters.ValorMediasDecTerc_Res is read only when the condition is
                        ' built; later reads return the stored condition and do not touch
                        ' Parameters again.
                        e = New JoinCondition("ValorMediasDecTerc_Res", Parameters.ValorMediasDecTerc_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Example: after reading ValorMediasDecTerc_Res and then
                    ' ValorMediasFeriasVenc_Res, the clause holds both, each with the Equal
                    ' operand until a caller changes it.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "DescValeTransEntregue_Res".
            ''' </summary>
            Public ReadOnly Property DescValeTransEntregue_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DescValeTransEntregue_Res") Then
                        e = Me._clause.JoinConditions("DescValeTransEntregue_Res")
                    Else
                        e = New JoinCondition("DescValeTransEntregue_Res", Parameters.DescValeTransEntregue_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Both branches return the same type, so a caller cannot tell from the result
                    ' whether this read created the condition.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "QtdeDiasUteisTrab_Res". It is a different key
            ''' from QtdeDiasUteis_Res, so each one adds its own condition.
            ''' </summary>
            Public ReadOnly Property QtdeDiasUteisTrab_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeDiasUteisTrab_Res") Then
                        e = Me._clause.JoinConditions("QtdeDiasUteisTrab_Res")
                    Else
                        e = New JoinCondition("QtdeDiasUteisTrab_Res", Parameters.QtdeDiasUteisTrab_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Example: reading this property and QtdeDiasUteis_Res once each gives two
                    ' AddJoinCondition calls, and reading either of them again gives none.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "CAP_Res".
            ''' </summary>
            Public ReadOnly Property CAP_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' The getter never removes or replaces an entry; if the key is gone from
                    ' JoinConditions, the next read builds a fresh condition that starts with the
                    ' Equal operand again.
                    If Me._clause.JoinConditions.ContainsKey("CAP_Res") Then
                        e = Me._clause.JoinConditions("CAP_Res")
                    Else
                        e = New JoinCondition("CAP_Res", Parameters.CAP_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "DataSefip_Res".
            ''' </summary>
            Public ReadOnly Property DataSefip_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataSefip_Res") Then
                        ' A hit returns the object JoinConditions holds under the key, unlike
                        ' JoinsProxy.Item, which builds a new wrapper on each read.
                        e = Me._clause.JoinConditions("DataSefip_Res")
                    Else
                        e = New JoinCondition("DataSefip_Res", Parameters.DataSefip_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Date keys such as DataSefip_Res get the same Equal start as the numeric
                    ' ones; the getter does not vary the operand by field.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "ValorFGTSExtrato_Res".
            ''' </summary>
            Public ReadOnly Property ValorFGTSExtrato_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorFGTSExtrato_Res") Then
                        e = Me._clause.JoinConditions("ValorFGTSExtrato_Res")
                    Else
                        ' Construction happens only on the miss path, so this getter never gives a
                        ' clause that already holds this key a second ValorFGTSExtrato_Res
                        ' condition.
                        e = New JoinCondition("ValorFGTSExtrato_Res", Parameters.ValorFGTSExtrato_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "ValorMediasFeriasVenc_Res".
            ''' </summary>
            Public ReadOnly Property ValorMediasFeriasVenc_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorMediasFeriasVenc_Res") Then
                        e = Me._clause.JoinConditions("ValorMediasFeriasVenc_Res")
                    Else
                        e = New JoinCondition("ValorMediasFeriasVenc_Res", Parameters.ValorMediasFeriasVenc_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' On the hit path the caller shares the stored object with the clause; on the
                    ' miss path it receives the object that was just handed to AddJoinCondition.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "UsrAprov_Res".
            ''' </summary>
            Public ReadOnly Property UsrAprov_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' Example: a clause that already holds UsrAprov_Res and DataAprov_Res from
                    ' earlier reads gets no new entry from either getter, and only a first read of
                    ' Aprovada_Res would add one.
                    If Me._clause.JoinConditions.ContainsKey("UsrAprov_Res") Then
                        e = Me._clause.JoinConditions("UsrAprov_Res")
                    Else
                        e = New JoinCondition("UsrAprov_Res", Parameters.UsrAprov_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Returning ends the only work the getter does; it performs no validation and
                    ' leaves every other condition in the clause as it was.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "DataAprov_Res".
            ''' </summary>
            Public ReadOnly Property DataAprov_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAprov_Res") Then
                        e = Me._clause.JoinConditions("DataAprov_Res")
                    Else
                        e = New JoinCondition("DataAprov_Res", Parameters.DataAprov_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "Aprovada_Res".
            ''' </summary>
            Public ReadOnly Property Aprovada_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Aprovada_Res") Then
                        e = Me._clause.JoinConditions("Aprovada_Res")
                    Else
                        ' Building the JoinCondition has no effect on the clause by itself; only
                        ' the AddJoinCondition call on the next line registers it.
                        e = New JoinCondition("Aprovada_Res", Parameters.Aprovada_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "Anexos_Res".
            ''' </summary>
            Public ReadOnly Property Anexos_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Anexos_Res") Then
                        e = Me._clause.JoinConditions("Anexos_Res")
                    Else
                        ' Anexos_Res gets its condition the same way as the value fields, and
                        ' nothing in the getter depends on what the field holds.
                        e = New JoinCondition("Anexos_Res", Parameters.Anexos_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' A read that only passes the result along, without setting anything on it,
                    ' still leaves the condition registered with its creation-time settings.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "QtdeDiasUteis_Res".
            ''' </summary>
            Public ReadOnly Property QtdeDiasUteis_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeDiasUteis_Res") Then
                        e = Me._clause.JoinConditions("QtdeDiasUteis_Res")
                    Else
                        ' Parameters.QtdeDiasUteis_Res is the only argument besides the key that
                        ' differs from the call in the QtdeDiasUteisTrab_Res getter.
                        e = New JoinCondition("QtdeDiasUteis_Res", Parameters.QtdeDiasUteis_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "DataPrevistaPgto_Res". It is separate from the
            ''' DataPgto_Res condition.
            ''' </summary>
            Public ReadOnly Property DataPrevistaPgto_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataPrevistaPgto_Res") Then
                        ' Whatever was stored first under this key wins; the getter has no path
                        ' that rebuilds it from a newer Parameters value.
                        e = Me._clause.JoinConditions("DataPrevistaPgto_Res")
                    Else
                        e = New JoinCondition("DataPrevistaPgto_Res", Parameters.DataPrevistaPgto_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "ValorSalBase_Res".
            ''' </summary>
            Public ReadOnly Property ValorSalBase_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorSalBase_Res") Then
                        e = Me._clause.JoinConditions("ValorSalBase_Res")
                    Else
                        e = New JoinCondition("ValorSalBase_Res", Parameters.ValorSalBase_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        ' After this call, JoinConditions is expected to answer True to
                        ' ContainsKey("ValorSalBase_Res"); if it did not, every read would add
                        ' another condition.
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "CodCargo_Res".
            ''' </summary>
            Public ReadOnly Property CodCargo_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' The key is passed to ContainsKey as written, and the getter does no trimming
                    ' or case folding of its own before the lookup.
                    If Me._clause.JoinConditions.ContainsKey("CodCargo_Res") Then
                        e = Me._clause.JoinConditions("CodCargo_Res")
                    Else
                        e = New JoinCondition("CodCargo_Res", Parameters.CodCargo_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "NumFunc_Res".
            ''' </summary>
            Public ReadOnly Property NumFunc_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumFunc_Res") Then
                        e = Me._clause.JoinConditions("NumFunc_Res")
                    Else
                        e = New JoinCondition("NumFunc_Res", Parameters.NumFunc_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' The same NumFunc_Res condition serves every later read on this clause, so
                    ' values set through one reference are seen through the others.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "DataFimAviso_Res".
            ''' </summary>
            Public ReadOnly Property DataFimAviso_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataFimAviso_Res") Then
                        e = Me._clause.JoinConditions("DataFimAviso_Res")
                    Else
                        ' Because every accessor passes WhereParameter.Operand.Equal, any other
                        ' comparison for DataFimAviso_Res can only come from changing the returned
                        ' object.
                        e = New JoinCondition("DataFimAviso_Res", Parameters.DataFimAviso_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "QtdeAvisoPrevioTrab_Res". The Desc, Ind and
            ''' TrabInd variants below use separate keys and conditions.
            ''' </summary>
            Public ReadOnly Property QtdeAvisoPrevioTrab_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeAvisoPrevioTrab_Res") Then
                        e = Me._clause.JoinConditions("QtdeAvisoPrevioTrab_Res")
                    Else
                        e = New JoinCondition("QtdeAvisoPrevioTrab_Res", Parameters.QtdeAvisoPrevioTrab_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "QtdeAvisoPrevioTrabDesc_Res".
            ''' </summary>
            Public ReadOnly Property QtdeAvisoPrevioTrabDesc_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeAvisoPrevioTrabDesc_Res") Then
                        e = Me._clause.JoinConditions("QtdeAvisoPrevioTrabDesc_Res")
                    Else
                        e = New JoinCondition("QtdeAvisoPrevioTrabDesc_Res", Parameters.QtdeAvisoPrevioTrabDesc_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "QtdeAvisoPrevioTrabInd_Res".
            ''' </summary>
            Public ReadOnly Property QtdeAvisoPrevioTrabInd_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeAvisoPrevioTrabInd_Res") Then
                        e = Me._clause.JoinConditions("QtdeAvisoPrevioTrabInd_Res")
                    Else
                        e = New JoinCondition("QtdeAvisoPrevioTrabInd_Res", Parameters.QtdeAvisoPrevioTrabInd_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "QtdeAvisoPrevioInd_Res".
            ''' </summary>
            Public ReadOnly Property QtdeAvisoPrevioInd_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("QtdeAvisoPrevioInd_Res") Then
                        e = Me._clause.JoinConditions("QtdeAvisoPrevioInd_Res")
                    Else
                        e = New JoinCondition("QtdeAvisoPrevioInd_Res", Parameters.QtdeAvisoPrevioInd_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Reading each of the four QtdeAvisoPrevio accessors once adds four
                    ' conditions, and no read of one of them returns another's.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "CodDep_Res".
            ''' </summary>
            Public ReadOnly Property CodDep_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodDep_Res") Then
                        e = Me._clause.JoinConditions("CodDep_Res")
                    Else
                        e = New JoinCondition("CodDep_Res", Parameters.CodDep_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        ' The condition is added to the same _clause that the lookup above
                        ' searched, which is what lets the next read find it.
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "NumReintegracao_Res".
            ''' </summary>
            Public ReadOnly Property NumReintegracao_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumReintegracao_Res") Then
                        e = Me._clause.JoinConditions("NumReintegracao_Res")
                    Else
                        e = New JoinCondition("NumReintegracao_Res", Parameters.NumReintegracao_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "NumSeqAvPr_Res".
            ''' </summary>
            Public ReadOnly Property NumSeqAvPr_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumSeqAvPr_Res") Then
                        e = Me._clause.JoinConditions("NumSeqAvPr_Res")
                    Else
                        e = New JoinCondition("NumSeqAvPr_Res", Parameters.NumSeqAvPr_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' On a hit this getter allocates nothing; on a miss it allocates exactly one
                    ' JoinCondition.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "DataProjetada_Res".
            ''' </summary>
            Public ReadOnly Property DataProjetada_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataProjetada_Res") Then
                        e = Me._clause.JoinConditions("DataProjetada_Res")
                    Else
                        e = New JoinCondition("DataProjetada_Res", Parameters.DataProjetada_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "BaseBrutaIRRF_Res". The Decterc variant
            ''' further down is a separate condition.
            ''' </summary>
            Public ReadOnly Property BaseBrutaIRRF_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("BaseBrutaIRRF_Res") Then
                        e = Me._clause.JoinConditions("BaseBrutaIRRF_Res")
                    Else
                        ' Built only from BaseBrutaIRRF_Res and its own Parameters member, so the
                        ' Decterc condition is not created as a side effect.
                        e = New JoinCondition("BaseBrutaIRRF_Res", Parameters.BaseBrutaIRRF_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "VlrDedIRRFPensao_Res".
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFPensao_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("VlrDedIRRFPensao_Res") Then
                        e = Me._clause.JoinConditions("VlrDedIRRFPensao_Res")
                    Else
                        ' This condition carries Parameters.VlrDedIRRFPensao_Res, not the Decterc
                        ' member that the VlrDedIRRFPensaoDecterc_Res getter uses.
                        e = New JoinCondition("VlrDedIRRFPensao_Res", Parameters.VlrDedIRRFPensao_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "IndicaCalculoIRRF_Res".
            ''' </summary>
            Public ReadOnly Property IndicaCalculoIRRF_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    ' The key test runs on every read, so what the getter does depends on the
                    ' clause's current contents, not on anything kept in this object.
                    If Me._clause.JoinConditions.ContainsKey("IndicaCalculoIRRF_Res") Then
                        e = Me._clause.JoinConditions("IndicaCalculoIRRF_Res")
                    Else
                        e = New JoinCondition("IndicaCalculoIRRF_Res", Parameters.IndicaCalculoIRRF_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "BaseBrutaIRRFDecterc_Res". The lower-case
            ''' "terc" must match exactly, because the key lookup is by string.
            ''' </summary>
            Public ReadOnly Property BaseBrutaIRRFDecterc_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("BaseBrutaIRRFDecterc_Res") Then
                        e = Me._clause.JoinConditions("BaseBrutaIRRFDecterc_Res")
                    Else
                        e = New JoinCondition("BaseBrutaIRRFDecterc_Res", Parameters.BaseBrutaIRRFDecterc_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Example: reading BaseBrutaIRRF_Res and then this property makes two
                    ' AddJoinCondition calls, and reading this property twice more makes none.
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "VlrDedIRRFPensaoDecterc_Res".
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFPensaoDecterc_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("VlrDedIRRFPensaoDecterc_Res") Then
                        e = Me._clause.JoinConditions("VlrDedIRRFPensaoDecterc_Res")
                    Else
                        e = New JoinCondition("VlrDedIRRFPensaoDecterc_Res", Parameters.VlrDedIRRFPensaoDecterc_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        ' Reading VlrDedIRRFPensao_Res, this property and VlrDedIRRFDependente_Res
                        ' once each adds three distinct conditions.
                        Me._clause.AddJoinCondition(e)
                    End If
                    Return e
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern, keyed by "VlrDedIRRFDependente_Res".
            ''' </summary>
            Public ReadOnly Property VlrDedIRRFDependente_Res() As JoinCondition
                Get
                    Dim e As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("VlrDedIRRFDependente_Res") Then
                        e = Me._clause.JoinConditions("VlrDedIRRFDependente_Res")
                    Else
                        e = New JoinCondition("VlrDedIRRFDependente_Res", Parameters.VlrDedIRRFDependente_Res, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "Rescisao")
                        Me._clause.AddJoinCondition(e)
                    End If
                    ' Like every getter here, it only looks up, builds or adds a condition, and
                    ' never reads or changes a condition's value.
                    Return e
                End Get
            End Property

        End Class

    End Class
#End Region

    ''' <summary>
    ''' This hides the list wrapper from COM clients; only .NET callers can reach it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Adds no fields and no setup of its own, so a JoinsProxy starts in the same state as a
        ''' ListJoinsParameter built with its parameterless constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' Shadows hides the base indexer only when the object is typed as JoinsProxy. A reference
        ''' typed as the base list still gets the base item, not a JoinClause.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As _Rescisao.JoinClause
            Get
                ' Holds either a freshly built wrapper or Nothing; it is never taken from a cache.
                Dim e As _Rescisao.JoinClause
                ' An alias that isn't in the list gives Nothing instead of an exception, so
                ' callers must check the result before using it.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every read, so two reads of the same alias return
                    ' different objects. Compare them by content, not by reference.
                    e = New _Rescisao.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' MyBase.Item is not called for an absent alias, so the base indexer's own
                    ' handling of unknown keys never comes into play through this property.
                    e = Nothing
                End If
                ' Example: with one entry under the alias "a", Item("a") builds a JoinClause
                ' around that entry and Item("b") returns Nothing; neither call changes the list.
                Return e
            End Get
        End Property

    End Class
End Class
