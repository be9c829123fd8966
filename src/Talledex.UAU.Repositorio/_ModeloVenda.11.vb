' Keeps the join filters that can be put on ModeloVenda parameters, and looks joins up by alias.
' TearOffJoinParameter has one getter for each ModeloVenda parameter, and every getter works
' through the JoinConditions collection of the same _clause. A getter either finds its condition
' by key or creates it once with an Equal operand and adds it, so the collection becomes a lazily
' filled set with at most one entry per getter. JoinsProxy is a ListJoinsParameter whose alias
' indexer wraps the stored entry in a new _ModeloVenda.JoinClause. The caller edits the conditions
' it gets back in place, so nothing has to be written back to the join afterwards.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data.SqlClient
Partial Public MustInherit Class _ModeloVenda
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Classes para Joins com condições pré-definidas"

    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter
            ''' <summary>
            ''' Every property below follows one pattern. It returns the condition already
            ''' registered under its name, or else creates, registers and returns a new one. Reading
            ''' a property therefore adds a condition to the join, even if the caller ignores the
            ''' result.
            ''' </summary>
            Public ReadOnly Property ZerarCorrecaoNegativa_Mven() As JoinCondition
                Get
                    ' The literal checked here and the name given to the new condition below are
                    ' the same string. They must stay identical, or a second read would miss the
                    ' first condition and register another one.
                    If _clause.JoinConditions.ContainsKey("ZerarCorrecaoNegativa_Mven") Then
                        ' On a found key the stored object comes back unchanged. An operand or
                        ' value a caller set on it after an earlier read is still in force here,
                        ' because this branch never resets it to Equal.
                        Return _clause.JoinConditions("ZerarCorrecaoNegativa_Mven")
                    Else
                        ' A new condition starts as an equality test on the matching _ModeloVenda
                        ' parameter. A caller that needs another operand or value sets it on the
                        ' returned object.
                        Dim e As New JoinCondition("ZerarCorrecaoNegativa_Mven", _ModeloVenda.Parameters.ZerarCorrecaoNegativa_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        ' The condition is registered before it is returned. Later changes made by
                        ' the caller then land on the instance the join already holds, and
                        ' repeated reads return that same instance.
                        _clause.AddJoinCondition(e)
                        ' After this line the key is present, so every later read of this property
                        ' on the same _clause takes the lookup branch and returns this object.
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This name ends in a lowercase suffix, as several others here do. The lookup literal
            ''' must follow the spelling of the parameter name exactly, letter case included.
            ''' </summary>
            Public ReadOnly Property JuroAtrasoMensal_mven() As JoinCondition
                Get
                    ' Worked example: on a join with no conditions yet, the first read finds no
                    ' key, and JoinConditions grows from zero entries to one. A second read finds
                    ' the key, and the count stays at one.
                    If _clause.JoinConditions.ContainsKey("JuroAtrasoMensal_mven") Then
                        Return _clause.JoinConditions("JuroAtrasoMensal_mven")
                    Else
                        ' Only the first two arguments differ between getters. The empty string,
                        ' the Equal operand, False, Nothing and the table name are the same in
                        ' every getter, so a change to any of them has to be repeated in each
                        ' getter to keep the conditions built alike.
                        Dim e As New JoinCondition("JuroAtrasoMensal_mven", _ModeloVenda.Parameters.JuroAtrasoMensal_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading this property and then JuroAtrasoMensal_mven leaves two entries under two
            ''' distinct keys. Each property adds at most one entry, under its own key.
            ''' </summary>
            Public ReadOnly Property CorrecaoCrescente_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CorrecaoCrescente_Mven") Then
                        Return _clause.JoinConditions("CorrecaoCrescente_Mven")
                    Else
                        ' Within each getter the key literal appears three times: in ContainsKey,
                        ' in the dictionary indexer and as the condition's name. The Parameters
                        ' member has the same spelling, so renaming a parameter means changing all
                        ' four together.
                        Dim e As New JoinCondition("CorrecaoCrescente_Mven", _ModeloVenda.Parameters.CorrecaoCrescente_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' No getter here removes a condition. Once this property has been read, its condition
            ''' stays in JoinConditions even if the caller later decides not to filter on it.
            ''' </summary>
            Public ReadOnly Property CorrecaoAtrasoPerson_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CorrecaoAtrasoPerson_mven") Then
                        Return _clause.JoinConditions("CorrecaoAtrasoPerson_mven")
                    Else
                        Dim e As New JoinCondition("CorrecaoAtrasoPerson_mven", _ModeloVenda.Parameters.CorrecaoAtrasoPerson_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The lookup makes two dictionary accesses, ContainsKey and then the indexer. The
            ''' indexer read depends on the key seen a moment before, and nothing between the two
            ''' calls removes it.
            ''' </summary>
            Public ReadOnly Property DiaRepasse_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DiaRepasse_Mven") Then
                        Return _clause.JoinConditions("DiaRepasse_Mven")
                    Else
                        Dim e As New JoinCondition("DiaRepasse_Mven", _ModeloVenda.Parameters.DiaRepasse_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property Anexos_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Anexos_mven") Then
                        Return _clause.JoinConditions("Anexos_mven")
                    Else
                        Dim e As New JoinCondition("Anexos_mven", _ModeloVenda.Parameters.Anexos_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Default example: reading PendAprov_mven and changing nothing on the result leaves a
            ''' condition named PendAprov_mven whose operand is WhereParameter.Operand.Equal, on
            ''' _ModeloVenda.Parameters.PendAprov_mven.
            ''' </summary>
            Public ReadOnly Property PendAprov_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PendAprov_mven") Then
                        Return _clause.JoinConditions("PendAprov_mven")
                    Else
                        Dim e As New JoinCondition("PendAprov_mven", _ModeloVenda.Parameters.PendAprov_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This key is separate from JurosAnualPercent_Mven, so both conditions can be on the
            ''' same join at once.
            ''' </summary>
            Public ReadOnly Property JurosAnual_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("JurosAnual_Mven") Then
                        Return _clause.JoinConditions("JurosAnual_Mven")
                    Else
                        Dim e As New JoinCondition("JurosAnual_Mven", _ModeloVenda.Parameters.JurosAnual_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property PeriodoMesJuros_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PeriodoMesJuros_Mven") Then
                        Return _clause.JoinConditions("PeriodoMesJuros_Mven")
                    Else
                        ' The last argument is the fixed string ModeloVenda, not a value taken
                        ' from the join. Every getter passes this literal, and the join's alias
                        ' plays no part in building the condition.
                        Dim e As New JoinCondition("PeriodoMesJuros_Mven", _ModeloVenda.Parameters.PeriodoMesJuros_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This key shares the DataBaseResiduo part with the two getters that follow, but
            ''' dictionary keys match only as whole strings. A read of DataBaseResiduo_mven
            ''' therefore never finds this entry, and the reverse holds too.
            ''' </summary>
            Public ReadOnly Property BuscaDtContrDataBaseResiduo_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("BuscaDtContrDataBaseResiduo_mven") Then
                        Return _clause.JoinConditions("BuscaDtContrDataBaseResiduo_mven")
                    Else
                        Dim e As New JoinCondition("BuscaDtContrDataBaseResiduo_mven", _ModeloVenda.Parameters.BuscaDtContrDataBaseResiduo_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property DataBaseResiduo_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataBaseResiduo_mven") Then
                        Return _clause.JoinConditions("DataBaseResiduo_mven")
                    Else
                        Dim e As New JoinCondition("DataBaseResiduo_mven", _ModeloVenda.Parameters.DataBaseResiduo_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Example with two reads and one change: read this property once, set another operand
            ''' on the result, then read it again. The second read returns the changed instance, so
            ''' the join holds one condition with the new operand, not two conditions.
            ''' </summary>
            Public ReadOnly Property QtdDifMesesDataBaseResiduo_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("QtdDifMesesDataBaseResiduo_mven") Then
                        Return _clause.JoinConditions("QtdDifMesesDataBaseResiduo_mven")
                    Else
                        Dim e As New JoinCondition("QtdDifMesesDataBaseResiduo_mven", _ModeloVenda.Parameters.QtdDifMesesDataBaseResiduo_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' As in every getter here, the check-then-add is not synchronized. Two threads reading
            ''' it at the same time on the same join can both miss the key and both register a
            ''' condition, so use one join from one thread at a time.
            ''' </summary>
            Public ReadOnly Property AnteciparCorrecaoProxPer_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AnteciparCorrecaoProxPer_Mven") Then
                        Return _clause.JoinConditions("AnteciparCorrecaoProxPer_Mven")
                    Else
                        Dim e As New JoinCondition("AnteciparCorrecaoProxPer_Mven", _ModeloVenda.Parameters.AnteciparCorrecaoProxPer_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The four HistLanc getters each check and add only their own key. The order in which
            ''' a caller reads them does not change which conditions exist, but AddJoinCondition
            ''' receives them in the order they were read.
            ''' </summary>
            Public ReadOnly Property HistLancVenda_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("HistLancVenda_mven") Then
                        Return _clause.JoinConditions("HistLancVenda_mven")
                    Else
                        Dim e As New JoinCondition("HistLancVenda_mven", _ModeloVenda.Parameters.HistLancVenda_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property HistLancRecebidas_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("HistLancRecebidas_mven") Then
                        Return _clause.JoinConditions("HistLancRecebidas_mven")
                    Else
                        Dim e As New JoinCondition("HistLancRecebidas_mven", _ModeloVenda.Parameters.HistLancRecebidas_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property HistLancProvJurosCorre_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("HistLancProvJurosCorre_mven") Then
                        Return _clause.JoinConditions("HistLancProvJurosCorre_mven")
                    Else
                        Dim e As New JoinCondition("HistLancProvJurosCorre_mven", _ModeloVenda.Parameters.HistLancProvJurosCorre_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property HistLancImposto_mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("HistLancImposto_mven") Then
                        Return _clause.JoinConditions("HistLancImposto_mven")
                    Else
                        Dim e As New JoinCondition("HistLancImposto_mven", _ModeloVenda.Parameters.HistLancImposto_mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading CobrarHonorario_Mven does not bring in PercentHonorario_Mven. A related
            ''' parameter is added only when its own getter is read.
            ''' </summary>
            Public ReadOnly Property CobrarHonorario_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CobrarHonorario_Mven") Then
                        Return _clause.JoinConditions("CobrarHonorario_Mven")
                    Else
                        Dim e As New JoinCondition("CobrarHonorario_Mven", _ModeloVenda.Parameters.CobrarHonorario_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property PercentHonorario_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PercentHonorario_Mven") Then
                        Return _clause.JoinConditions("PercentHonorario_Mven")
                    Else
                        Dim e As New JoinCondition("PercentHonorario_Mven", _ModeloVenda.Parameters.PercentHonorario_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Construction runs only in the Else branch, which runs once per key for each _clause
            ''' when reads come from one thread. A JoinCondition is therefore built only on the
            ''' first read of each property.
            ''' </summary>
            Public ReadOnly Property TipoContrato_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("TipoContrato_Mven") Then
                        Return _clause.JoinConditions("TipoContrato_Mven")
                    Else
                        Dim e As New JoinCondition("TipoContrato_Mven", _ModeloVenda.Parameters.TipoContrato_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property MetodoAmortizacao_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("MetodoAmortizacao_Mven") Then
                        Return _clause.JoinConditions("MetodoAmortizacao_Mven")
                    Else
                        Dim e As New JoinCondition("MetodoAmortizacao_Mven", _ModeloVenda.Parameters.MetodoAmortizacao_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The empty string passed here is the same value the other getters pass. Nothing in
            ''' this getter sets the condition's value, so any other comparison is set on the
            ''' returned object.
            ''' </summary>
            Public ReadOnly Property IndicePrecoPreObra_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("IndicePrecoPreObra_Mven") Then
                        Return _clause.JoinConditions("IndicePrecoPreObra_Mven")
                    Else
                        Dim e As New JoinCondition("IndicePrecoPreObra_Mven", _ModeloVenda.Parameters.IndicePrecoPreObra_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This key is separate from IndicePrecoPreObra_Mven, so a join can filter on both
            ''' index fields without one replacing the other.
            ''' </summary>
            Public ReadOnly Property IndicePrecoPosObra_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("IndicePrecoPosObra_Mven") Then
                        Return _clause.JoinConditions("IndicePrecoPosObra_Mven")
                    Else
                        Dim e As New JoinCondition("IndicePrecoPosObra_Mven", _ModeloVenda.Parameters.IndicePrecoPosObra_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            Public ReadOnly Property JurosAnualPercent_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("JurosAnualPercent_Mven") Then
                        Return _clause.JoinConditions("JurosAnualPercent_Mven")
                    Else
                        Dim e As New JoinCondition("JurosAnualPercent_Mven", _ModeloVenda.Parameters.JurosAnualPercent_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

            ''' <summary>
            ''' A getter for another ModeloVenda parameter would follow this same shape: one name,
            ''' spelled identically, used as the lookup key, the condition name and the Parameters
            ''' member.
            ''' </summary>
            Public ReadOnly Property AplicacaoJuros_Mven() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("AplicacaoJuros_Mven") Then
                        Return _clause.JoinConditions("AplicacaoJuros_Mven")
                    Else
                        Dim e As New JoinCondition("AplicacaoJuros_Mven", _ModeloVenda.Parameters.AplicacaoJuros_Mven, "", WhereParameter.Operand.Equal, False, Nothing, "ModeloVenda")
                        _clause.AddJoinCondition(e)
                        Return e
                    End If
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Classes para facilitar o uso de Joins"

    ''' <summary>
    ''' This type is hidden from COM, so only .NET callers can use it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' The constructor body is empty. The implicit call to the parameterless ListJoinsParameter
        ''' constructor does all setup, so a new proxy starts with whatever the base list holds by
        ''' default.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Hides the base indexer so that a lookup by alias returns the typed
        ''' _ModeloVenda.JoinClause instead of the untyped entry. Through it the predefined
        ''' ModeloVenda conditions can be reached by alias.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _ModeloVenda.JoinClause
            Get
                ' An alias that is not in the list returns Nothing rather than throwing. Callers
                ' must test the result before they chain a condition property onto it.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read builds a new JoinClause around the stored entry, so two reads of
                    ' one alias never return the same reference. Compare by alias, not by
                    ' identity.
                    Return New _ModeloVenda.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' This branch adds nothing to the list. A missing alias is not created on
                    ' demand, whereas the condition getters register their entry on the first
                    ' read.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

End Class
