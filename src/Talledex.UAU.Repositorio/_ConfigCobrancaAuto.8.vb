' Gives the _ConfigCobrancaAuto entity a way to build join conditions on its ConfigCobrancaAuto
' columns, and a way to fetch stored joins by alias. A caller reads a column property on a
' TearOffJoinParameter. The getter either builds a JoinCondition from the matching Parameters
' entry and registers it in _clause, or returns the one already registered under that column name.
' All column properties read and write the same _clause, keyed by column name, so the conditions
' gathered there are the ones the join carries. JoinsProxy keeps joins in its
' DynamicQuery.ListJoinsParameter base and hands each one back wrapped in a new JoinClause, or
' Nothing when the alias is not present.
Imports System.Linq.Expressions
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ConfigCobrancaAuto
    Inherits SqlClientEntity

#Region "Join Clause"
    Partial Public Class JoinClause

#Region "TearOff's"
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Conditions are created lazily. The first read builds the condition and stores it
            ''' in _clause, and later reads return that same instance. Settings made on it
            ''' therefore carry over between reads, and the clause holds at most one condition
            ''' per column name.
            ''' </summary>
            Public ReadOnly Property ImprimirPersonDoProdNaMsgBoleto_cca() As JoinCondition
                Get
                    ' The key tested here, the name passed to the constructor and the key read
                    ' back in the Else branch must be the same string. If they differ, every
                    ' read adds another condition for the column instead of reusing the first
                    ' one.
                    If Not Me._clause.JoinConditions.ContainsKey("ImprimirPersonDoProdNaMsgBoleto_cca") Then
                        ' A new condition compares with Operand.Equal against the matching
                        ' Parameters column and is tagged with the table name
                        ' ConfigCobrancaAuto. The remaining arguments are passed as an empty
                        ' string, False and Nothing.
                        Dim condition As JoinCondition = New JoinCondition("ImprimirPersonDoProdNaMsgBoleto_cca", Parameters.ImprimirPersonDoProdNaMsgBoleto_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        ' The condition is registered before it is returned. Just reading the
                        ' property adds the column to the join, even if the caller sets
                        ' nothing on the result.
                        Me._clause.AddJoinCondition(condition)
                        ' The object returned here is the same one just passed to
                        ' AddJoinCondition, not a fresh one built for the caller. Whatever the
                        ' caller sets on it is set on the instance registered under this column
                        ' name.
                        Return condition
                    Else
                        ' Trace of a second read: the first read stored the key, so ContainsKey is
                        ' True and construction is skipped. AddJoinCondition is not called again,
                        ' and the clause still holds one condition for this column.
                        Return Me._clause.JoinConditions("ImprimirPersonDoProdNaMsgBoleto_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This uses the same lazy create-or-reuse pattern as above. Only the column name
            ''' and its Parameters entry differ, and that holds for every property that follows.
            ''' </summary>
            Public ReadOnly Property BoletoComReciboSacadoDetalhado_cca() As JoinCondition
                Get
                    ' The test runs against _clause, which every property in this tear-off shares.
                    ' Reads of different columns therefore add to one common set of conditions,
                    ' not to separate sets per property.
                    If Not Me._clause.JoinConditions.ContainsKey("BoletoComReciboSacadoDetalhado_cca") Then
                        ' The operand is fixed at Operand.Equal when the condition is built. This
                        ' getter takes no argument that could choose another comparison on first
                        ' creation.
                        Dim condition As JoinCondition = New JoinCondition("BoletoComReciboSacadoDetalhado_cca", Parameters.BoletoComReciboSacadoDetalhado_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        ' Up to this point the clause gains exactly one entry, under the key
                        ' BoletoComReciboSacadoDetalhado_cca, and the caller gets that entry back.
                        Return condition
                    Else
                        ' This indexed read uses the same literal that ContainsKey just found,
                        ' which is why the lookup is expected to succeed here.
                        Return Me._clause.JoinConditions("BoletoComReciboSacadoDetalhado_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This key differs from BoletoComReciboSacadoDetalhado_cca only by the word Shop. Each
            ''' is tested and stored under its own full string, so reading both properties yields
            ''' two separate conditions in the clause.
            ''' </summary>
            Public ReadOnly Property BoletoComReciboSacadoDetalhadoShop_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("BoletoComReciboSacadoDetalhadoShop_cca") Then
                        ' The Parameters member passed here also ends in Shop. Pairing it with the
                        ' plain BoletoComReciboSacadoDetalhado_cca entry would give a condition
                        ' whose key and parameter name different columns.
                        Dim condition As JoinCondition = New JoinCondition("BoletoComReciboSacadoDetalhadoShop_cca", Parameters.BoletoComReciboSacadoDetalhadoShop_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("BoletoComReciboSacadoDetalhadoShop_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Worked example for a fresh clause: the first read finds no EmailRemetente_cca key,
            ''' builds a condition from Parameters.EmailRemetente_cca, registers it and returns it.
            ''' A second read then takes the Else branch and returns that stored object.
            ''' </summary>
            Public ReadOnly Property EmailRemetente_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("EmailRemetente_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("EmailRemetente_cca", Parameters.EmailRemetente_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        ' Registration happens before the Return, so the key already exists when
                        ' control leaves the getter. A caller that reads this property again at
                        ' once lands in the Else branch.
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("EmailRemetente_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Reading the property and discarding the result still leaves
            ''' NaoGerarBoletosDadosIncomp_cca registered, because the getter has no branch that
            ''' creates a condition without adding it.
            ''' </summary>
            Public ReadOnly Property NaoGerarBoletosDadosIncomp_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("NaoGerarBoletosDadosIncomp_cca") Then
                        ' Apart from the column name and its Parameters member, the arguments
                        ' match every other property: an empty string, Operand.Equal, False,
                        ' Nothing and the table tag ConfigCobrancaAuto.
                        Dim condition As JoinCondition = New JoinCondition("NaoGerarBoletosDadosIncomp_cca", Parameters.NaoGerarBoletosDadosIncomp_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("NaoGerarBoletosDadosIncomp_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The getter reads and writes only _clause and the shared Parameters set, so its
            ''' result depends on which properties were read earlier on the same clause.
            ''' </summary>
            Public ReadOnly Property AcrescentarResiduo_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("AcrescentarResiduo_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("AcrescentarResiduo_cca", Parameters.AcrescentarResiduo_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        ' When the Else branch returns, nothing is built and nothing is
                        ' registered.
                        Return Me._clause.JoinConditions("AcrescentarResiduo_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Changing the table tag in one getter alone would mark just that column's condition
            ''' with a different table, while the other properties keep ConfigCobrancaAuto.
            ''' </summary>
            Public ReadOnly Property DataCalculoIgualProrrogacao_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("DataCalculoIgualProrrogacao_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("DataCalculoIgualProrrogacao_cca", Parameters.DataCalculoIgualProrrogacao_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        ' A caller that configured DataCalculoIgualProrrogacao_cca on an earlier
                        ' read gets those settings back here, because the stored object is
                        ' returned as is.
                        Return Me._clause.JoinConditions("DataCalculoIgualProrrogacao_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The two paths differ only in whether a condition already sits under
            ''' SomenteParcCorrecaoProRata_cca, and both return a JoinCondition bearing that name.
            ''' </summary>
            Public ReadOnly Property SomenteParcCorrecaoProRata_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("SomenteParcCorrecaoProRata_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("SomenteParcCorrecaoProRata_cca", Parameters.SomenteParcCorrecaoProRata_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("SomenteParcCorrecaoProRata_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Renaming this property without changing its three string literals leaves the stored
            ''' key as NaoIncluirParcStatusEmBanco_cca. Code that looks the condition up by key
            ''' would still need the old string.
            ''' </summary>
            Public ReadOnly Property NaoIncluirParcStatusEmBanco_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("NaoIncluirParcStatusEmBanco_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("NaoIncluirParcStatusEmBanco_cca", Parameters.NaoIncluirParcStatusEmBanco_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("NaoIncluirParcStatusEmBanco_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key ExcluirBoletosExpirados_cca is the same text as the property name, so a
            ''' caller can find this condition in JoinConditions by the property's name.
            ''' </summary>
            Public ReadOnly Property ExcluirBoletosExpirados_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("ExcluirBoletosExpirados_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("ExcluirBoletosExpirados_cca", Parameters.ExcluirBoletosExpirados_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("ExcluirBoletosExpirados_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' UtilizarFiltrosGeracaoCarne_cca and the filter-suffixed columns after it follow the
            ''' same create-or-reuse path. Their suffixes are part of the key and must be written
            ''' out in full in lookups.
            ''' </summary>
            Public ReadOnly Property UtilizarFiltrosGeracaoCarne_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("UtilizarFiltrosGeracaoCarne_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("UtilizarFiltrosGeracaoCarne_cca", Parameters.UtilizarFiltrosGeracaoCarne_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("UtilizarFiltrosGeracaoCarne_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Whatever type the QtdeMesesGeracaoBoletoFiltro_cca parameter carries, the getter
            ''' passes it straight through. Any value checks are left to JoinCondition and the query
            ''' that consumes it.
            ''' </summary>
            Public ReadOnly Property QtdeMesesGeracaoBoletoFiltro_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("QtdeMesesGeracaoBoletoFiltro_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("QtdeMesesGeracaoBoletoFiltro_cca", Parameters.QtdeMesesGeracaoBoletoFiltro_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("QtdeMesesGeracaoBoletoFiltro_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property NaoInserirVendasComParcAtrasoFiltro_cca() As JoinCondition
                Get
                    ' Each of the three literals here carries the full
                    ' NaoInserirVendasComParcAtrasoFiltro_cca text. A truncated copy in any one of
                    ' them would break the match between the test, the stored key and the
                    ' read-back key.
                    If Not Me._clause.JoinConditions.ContainsKey("NaoInserirVendasComParcAtrasoFiltro_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("NaoInserirVendasComParcAtrasoFiltro_cca", Parameters.NaoInserirVendasComParcAtrasoFiltro_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("NaoInserirVendasComParcAtrasoFiltro_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property DiasCarenciaParcEmAtrasoFiltro_cca() As JoinCondition
                Get
                    ' Trace with two columns: reading DiasCarenciaParcEmAtrasoFiltro_cca then
                    ' NaoBuscarParcAposViradaFiltro_cca on a fresh clause registers two
                    ' conditions. Reading the first one again adds none.
                    If Not Me._clause.JoinConditions.ContainsKey("DiasCarenciaParcEmAtrasoFiltro_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("DiasCarenciaParcEmAtrasoFiltro_cca", Parameters.DiasCarenciaParcEmAtrasoFiltro_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("DiasCarenciaParcEmAtrasoFiltro_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property NaoBuscarParcAposViradaFiltro_cca() As JoinCondition
                Get
                    ' Nothing in this getter refers to the previous property, so the order in
                    ' which column properties are read has no effect on which conditions they
                    ' return.
                    If Not Me._clause.JoinConditions.ContainsKey("NaoBuscarParcAposViradaFiltro_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("NaoBuscarParcAposViradaFiltro_cca", Parameters.NaoBuscarParcAposViradaFiltro_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("NaoBuscarParcAposViradaFiltro_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_cca() As JoinCondition
                Get
                    ' DataCad_cca, UsrCad_cca and AtInat_cca are built with the same Equal operand
                    ' and the same trailing arguments as every other column here.
                    If Not Me._clause.JoinConditions.ContainsKey("DataCad_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("DataCad_cca", Parameters.DataCad_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("DataCad_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_cca() As JoinCondition
                Get
                    ' The key lookup and the constructor name share the literal UsrCad_cca, which
                    ' is what lets the Else branch return the object stored on the first read.
                    If Not Me._clause.JoinConditions.ContainsKey("UsrCad_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("UsrCad_cca", Parameters.UsrCad_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("UsrCad_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property AtInat_cca() As JoinCondition
                Get
                    ' Each fresh clause starts the cycle again: reading AtInat_cca on a different
                    ' tear-off with its own _clause registers a separate condition there.
                    If Not Me._clause.JoinConditions.ContainsKey("AtInat_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("AtInat_cca", Parameters.AtInat_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("AtInat_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property UtilizarPadraoCobrancaDaObra_cca() As JoinCondition
                Get
                    ' UtilizarPadraoCobrancaDaObra_cca and UtilizarPadraoCobrancaAvulsoDaObra_cca
                    ' are separate keys, because the word Avulso sits in the middle of the second
                    ' string. Each gets its own condition.
                    If Not Me._clause.JoinConditions.ContainsKey("UtilizarPadraoCobrancaDaObra_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("UtilizarPadraoCobrancaDaObra_cca", Parameters.UtilizarPadraoCobrancaDaObra_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("UtilizarPadraoCobrancaDaObra_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property UtilizarPadraoCobrancaAvulsoDaObra_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("UtilizarPadraoCobrancaAvulsoDaObra_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("UtilizarPadraoCobrancaAvulsoDaObra_cca", Parameters.UtilizarPadraoCobrancaAvulsoDaObra_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("UtilizarPadraoCobrancaAvulsoDaObra_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property ExecutarRecorrente_cca() As JoinCondition
                Get
                    ' Only the first read of ExecutarRecorrente_cca on a clause builds a condition
                    ' and calls AddJoinCondition. Every later read on that clause takes the Else
                    ' branch.
                    If Not Me._clause.JoinConditions.ContainsKey("ExecutarRecorrente_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("ExecutarRecorrente_cca", Parameters.ExecutarRecorrente_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("ExecutarRecorrente_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property QtdeDiasVendasCriadas_cca() As JoinCondition
                Get
                    ' The key QtdeDiasVendasCriadas_cca is the last key in this block to end in
                    ' _cca before the one exception that follows.
                    If Not Me._clause.JoinConditions.ContainsKey("QtdeDiasVendasCriadas_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("QtdeDiasVendasCriadas_cca", Parameters.QtdeDiasVendasCriadas_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("QtdeDiasVendasCriadas_cca")
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Unlike the other columns, this name has no _cca suffix. Lookups in
            ''' JoinConditions must use the name exactly as written here.
            ''' </summary>
            Public ReadOnly Property NaoUtilizaRegistroOnline() As JoinCondition
                Get
                    ' Only the key and the Parameters member lose the suffix. The operand, the
                    ' trailing arguments and the table tag ConfigCobrancaAuto are the same as for
                    ' the suffixed columns.
                    If Not Me._clause.JoinConditions.ContainsKey("NaoUtilizaRegistroOnline") Then
                        Dim condition As JoinCondition = New JoinCondition("NaoUtilizaRegistroOnline", Parameters.NaoUtilizaRegistroOnline, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("NaoUtilizaRegistroOnline")
                    End If
                End Get
            End Property

            Public ReadOnly Property Antecipado_cca() As JoinCondition
                Get
                    ' Antecipado_cca is a short name, but the full literal including _cca must
                    ' appear in the test, the constructor and the Else lookup alike.
                    If Not Me._clause.JoinConditions.ContainsKey("Antecipado_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("Antecipado_cca", Parameters.Antecipado_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("Antecipado_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property ValidarTermo_cca() As JoinCondition
                Get
                    If Not Me._clause.JoinConditions.ContainsKey("ValidarTermo_cca") Then
                        ' As with every column here, the first argument and the Parameters member
                        ' name the same column, ValidarTermo_cca.
                        Dim condition As JoinCondition = New JoinCondition("ValidarTermo_cca", Parameters.ValidarTermo_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("ValidarTermo_cca")
                    End If
                End Get
            End Property

            Public ReadOnly Property SoAgrupaVendaVinc_cca() As JoinCondition
                Get
                    ' SoAgrupaVendaVinc_cca closes the set of columns this tear-off offers. A
                    ' column without a property here cannot be given a condition through this
                    ' class.
                    If Not Me._clause.JoinConditions.ContainsKey("SoAgrupaVendaVinc_cca") Then
                        Dim condition As JoinCondition = New JoinCondition("SoAgrupaVendaVinc_cca", Parameters.SoAgrupaVendaVinc_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    Else
                        Return Me._clause.JoinConditions("SoAgrupaVendaVinc_cca")
                    End If
                End Get
            End Property

        End Class
#End Region    'TearOff's

    End Class
#End Region

#Region "Joins Proxy Clause"

    ''' <summary>
    ''' This class is excluded from COM exposure.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' This public parameterless constructor lets the proxy be created without arguments.
        ''' The class declares no fields of its own, so all of its state lives in the base list.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Looks up a join by its alias. Each read wraps the stored entry in a new JoinClause,
        ''' so two reads of the same alias give two different objects, and reference equality
        ''' between them does not hold.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing instead of throwing, so callers must test
                ' the result before using it.
                If MyBase.Contains(JoinedAlias) Then
                    ' MyBase.Item is called only after MyBase.Contains has confirmed the alias,
                    ' and the entry it returns is handed to the JoinClause constructor. Two reads
                    ' with the same alias therefore both start from the same stored entry.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Example: if no join was stored under the alias passed in, the base Contains
                    ' test fails and this branch returns Nothing. The base indexer is never called
                    ' for that alias.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

End Class
