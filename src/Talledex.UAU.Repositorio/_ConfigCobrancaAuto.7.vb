' Builds join conditions on the columns of the ConfigCobrancaAuto table, held in a JoinParameter
' and nested inside the _ConfigCobrancaAuto entity class. A JoinClause wraps one JoinParameter,
' and each of its column properties asks a lazily built TearOffJoinParameter for the condition,
' then caches the result in a private field. TearOffJoinParameter looks the column name up in the
' JoinParameter's JoinConditions dictionary and creates and adds an Equal condition only when the
' name is absent. AddJoinCondition writes to that same dictionary for any parameter, optionally
' qualified with another clause's alias. The dictionary and the cached fields have to be reset
' together, and ClearJoinConditions does both.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ConfigCobrancaAuto
    Inherits SqlClientEntity

#Region "Join Clauses"

    <ComVisible(False)> _
    Partial Public Class JoinClause

        ''' <summary>
        ''' Holds the join conditions on the ConfigCobrancaAuto columns for one JoinParameter.
        ''' Each field caches the condition its property first returned, so repeated reads of a
        ''' property give the same object and add nothing more to the join.
        ''' </summary>
        Private _Num_cca_J As JoinCondition = Nothing
        ''' <summary>
        ''' Every field in this list has a matching reset in ClearJoinConditions. A field added here
        ''' without that reset would keep returning its old condition after the dictionary is
        ''' cleared, because its property sees a non-Nothing field and never calls TearOff again, so
        ''' the join would lose that column's condition without any error.
        ''' </summary>
        Private _Descr_cca_J As JoinCondition = Nothing
        Private _GerarParcelasDeVendas_cca_J As JoinCondition = Nothing
        Private _GerarParcelasDeTransFin_cca_J As JoinCondition = Nothing
        Private _ExecutarTodoDia_cca_J As JoinCondition = Nothing
        Private _ValorMinimoBoleto_cca_J As JoinCondition = Nothing
        Private _QtdeMesesVencBoleto_cca_J As JoinCondition = Nothing
        Private _QtdeMesesGeracaoBoleto_cca_J As JoinCondition = Nothing
        Private _GerarBoletosAgrupados_cca_J As JoinCondition = Nothing
        Private _AgruparBoletosContratosDiferentes_cca_J As JoinCondition = Nothing
        Private _DesconsiderarLinksDasVendas_cca_J As JoinCondition = Nothing
        Private _EnviarBoletosPorEmail_cca_J As JoinCondition = Nothing
        Private _ImprimirPersonDoProdNaMsgBoleto_cca_J As JoinCondition = Nothing
        Private _BoletoComReciboSacadoDetalhado_cca_J As JoinCondition = Nothing
        Private _BoletoComReciboSacadoDetalhadoShop_cca_J As JoinCondition = Nothing
        Private _EmailRemetente_cca_J As JoinCondition = Nothing
        Private _NaoGerarBoletosDadosIncomp_cca_J As JoinCondition = Nothing
        Private _AcrescentarResiduo_cca_J As JoinCondition = Nothing
        Private _DataCalculoIgualProrrogacao_cca_J As JoinCondition = Nothing
        Private _SomenteParcCorrecaoProRata_cca_J As JoinCondition = Nothing
        Private _NaoIncluirParcStatusEmBanco_cca_J As JoinCondition = Nothing
        Private _ExcluirBoletosExpirados_cca_J As JoinCondition = Nothing
        Private _UtilizarFiltrosGeracaoCarne_cca_J As JoinCondition = Nothing
        Private _QtdeMesesGeracaoBoletoFiltro_cca_J As JoinCondition = Nothing
        Private _NaoInserirVendasComParcAtrasoFiltro_cca_J As JoinCondition = Nothing
        Private _DiasCarenciaParcEmAtrasoFiltro_cca_J As JoinCondition = Nothing
        Private _NaoBuscarParcAposViradaFiltro_cca_J As JoinCondition = Nothing
        Private _DataCad_cca_J As JoinCondition = Nothing
        Private _UsrCad_cca_J As JoinCondition = Nothing
        Private _AtInat_cca_J As JoinCondition = Nothing
        Private _UtilizarPadraoCobrancaDaObra_cca_J As JoinCondition = Nothing
        Private _UtilizarPadraoCobrancaAvulsoDaObra_cca_J As JoinCondition = Nothing
        Private _ExecutarRecorrente_cca_J As JoinCondition = Nothing
        Private _QtdeDiasVendasCriadas_cca_J As JoinCondition = Nothing
        ''' <summary>
        ''' This field and its property have no _cca suffix, unlike the others; the TearOff
        ''' member it reads is named the same way.
        ''' </summary>
        Private _NaoUtilizaRegistroOnline_J As JoinCondition = Nothing
        Private _Antecipado_cca_J As JoinCondition = Nothing
        Private _ValidarTermo_cca_J As JoinCondition = Nothing
        Private _SoAgrupaVendaVinc_cca_J As JoinCondition = Nothing

        ''' <summary>
        ''' Every member reads or writes this one JoinParameter, and the JoinClause keeps no
        ''' conditions of its own. Two JoinClause objects built on the same JoinParameter
        ''' therefore see and add the same conditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' JParameter is stored without a check. If it is Nothing, the first call that reaches
        ''' _joinparameter throws a NullReferenceException.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            ' The reference is kept, not copied. Conditions and result columns added through this
            ' JoinClause land in the caller's JoinParameter object, and anything the caller
            ' already put into it is seen by the lookups in this class.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and then kept, so every property of this JoinClause goes
        ''' through one TearOffJoinParameter bound to the same JoinParameter. Callers can also
        ''' use TearOff directly to bypass the cached fields below.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The first read of any cached column property reaches this line through the
                    ' TearOff property. A JoinClause whose column properties and TearOff are never
                    ' read never creates a TearOffJoinParameter.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column goes to the result columns of the joined table, not to the join
        ''' conditions. ClearResultColumn empties only that list and leaves the conditions
        ''' alone.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            ' The name is passed on unchanged. Unlike AddJoinCondition, this removes no "@" and
            ' adds no brackets or alias, so a caller that wants a qualified column name must build
            ' it first.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This is Public while ClearJoinConditions is Protected. Outside code can reset the result
        ''' column list, but only this class or a subclass can reset the conditions.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary that TearOff also reads. After this call, a TearOff property
        ''' builds and adds a fresh condition on its next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary also drops the conditions that AddJoinCondition added,
            ' qualified or not, because they share it. The fields are reset after it so that each
            ' property's Is Nothing test succeeds again. The next read then goes back through
            ' TearOff, finds no entry and adds a new condition. Without the resets, a property
            ' would hand back an object that is no longer in the join.
            _joinparameter.JoinConditions.Clear()
            _Num_cca_J = Nothing
            _Descr_cca_J = Nothing
            _GerarParcelasDeVendas_cca_J = Nothing
            _GerarParcelasDeTransFin_cca_J = Nothing
            _ExecutarTodoDia_cca_J = Nothing
            _ValorMinimoBoleto_cca_J = Nothing
            _QtdeMesesVencBoleto_cca_J = Nothing
            _QtdeMesesGeracaoBoleto_cca_J = Nothing
            _GerarBoletosAgrupados_cca_J = Nothing
            _AgruparBoletosContratosDiferentes_cca_J = Nothing
            _DesconsiderarLinksDasVendas_cca_J = Nothing
            _EnviarBoletosPorEmail_cca_J = Nothing
            _ImprimirPersonDoProdNaMsgBoleto_cca_J = Nothing
            _BoletoComReciboSacadoDetalhado_cca_J = Nothing
            _BoletoComReciboSacadoDetalhadoShop_cca_J = Nothing
            _EmailRemetente_cca_J = Nothing
            _NaoGerarBoletosDadosIncomp_cca_J = Nothing
            _AcrescentarResiduo_cca_J = Nothing
            _DataCalculoIgualProrrogacao_cca_J = Nothing
            _SomenteParcCorrecaoProRata_cca_J = Nothing
            _NaoIncluirParcStatusEmBanco_cca_J = Nothing
            _ExcluirBoletosExpirados_cca_J = Nothing
            _UtilizarFiltrosGeracaoCarne_cca_J = Nothing
            _QtdeMesesGeracaoBoletoFiltro_cca_J = Nothing
            _NaoInserirVendasComParcAtrasoFiltro_cca_J = Nothing
            _DiasCarenciaParcEmAtrasoFiltro_cca_J = Nothing
            _NaoBuscarParcAposViradaFiltro_cca_J = Nothing
            _DataCad_cca_J = Nothing
            _UsrCad_cca_J = Nothing
            _AtInat_cca_J = Nothing
            _UtilizarPadraoCobrancaDaObra_cca_J = Nothing
            _UtilizarPadraoCobrancaAvulsoDaObra_cca_J = Nothing
            _ExecutarRecorrente_cca_J = Nothing
            _QtdeDiasVendasCriadas_cca_J = Nothing
            _NaoUtilizaRegistroOnline_J = Nothing
            _Antecipado_cca_J = Nothing
            _ValidarTermo_cca_J = Nothing
            _SoAgrupaVendaVinc_cca_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the one condition stored under a key taken from the parameter name, and creates
        ''' it on first use. The key is the parameter name with every "@" removed, bracket-qualified
        ''' with FromJoinClause's joined alias when FromJoinClause is given. A ColumnParameter of
        ''' Nothing throws a NullReferenceException when Name is read.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinCondition As JoinCondition
            Dim ColumnName As String

            ' An unqualified key lives in the same dictionary as the keys the TearOff
            ' properties use. A stripped name equal to one of them returns that same
            ' condition.
            If FromJoinClause Is Nothing Then
                ' Example: a parameter named "@Num_cca" gives the key "Num_cca", the same key
                ' TearOff.Num_cca uses. Replace removes every "@", not only a leading one, so
                ' "@a@b" becomes "ab".
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Reads the private _joinparameter of the other JoinClause directly, which
                ' Visual Basic allows within the same class. The brackets quote alias and
                ' column as SQL Server identifiers, so names with spaces or reserved words
                ' still work.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A condition already stored under this key is returned as it is, and the
            ' ColumnParameter passed in this call is not applied to it. The first call for a
            ' given key decides its parameter.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                ' The Operand argument is also ignored on this path. Example: a first call with
                ' the default Equal and a second call for the same key with another Operand both
                ' return the Equal condition.
                JoinCondition = _joinparameter.JoinConditions(ColumnName)
            Else
                ' Unlike the TearOff properties, this passes Nothing rather than a table name
                ' as the last argument.
                JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Here and in TearOff, a condition is added only after the ContainsKey check
                ' fails. That check is what keeps a single entry per key.
                _joinparameter.AddJoinCondition(JoinCondition)
            End If

            ' JoinCondition is a reference type, since the fields are compared with Is Nothing.
            ' The caller gets the object that was looked up or just added, not a copy, so changing
            ' it changes the join.
            Return JoinCondition
        End Function

        ''' <summary>
        ''' Reads once through TearOff and caches the result. TearOff returns the condition
        ''' already in the dictionary when there is one, so this field and the dictionary entry
        ''' are the same object. Every property below follows this pattern for its own column.
        ''' </summary>
        Public ReadOnly Property [Num_cca]() As JoinCondition
            Get
                ' The field goes back to Nothing only in ClearJoinConditions. After that, the next
                ' read calls TearOff again and, finding the dictionary empty, adds a fresh
                ' condition.
                If _Num_cca_J Is Nothing Then
                    ' If a condition under "Num_cca" was already added, either by TearOff directly
                    ' or by AddJoinCondition with a parameter named "@Num_cca", this caches that
                    ' existing object with whatever parameter and operand it carries.
                    _Num_cca_J = TearOff.Num_cca
                End If
                Return _Num_cca_J
            End Get
        End Property

        Public ReadOnly Property [Descr_cca]() As JoinCondition
            Get
                If _Descr_cca_J Is Nothing Then
                    ' Reading the property is enough to add the condition to the join; the
                    ' returned object does not have to be used. Example: reading Descr_cca once on
                    ' a fresh JoinParameter leaves one entry, "Descr_cca", in JoinConditions, and
                    ' later reads add none.
                    _Descr_cca_J = TearOff.Descr_cca
                End If
                Return _Descr_cca_J
            End Get
        End Property

        Public ReadOnly Property [GerarParcelasDeVendas_cca]() As JoinCondition
            Get
                If _GerarParcelasDeVendas_cca_J Is Nothing Then
                    ' Caching lets later reads skip TearOff's dictionary lookup. While the
                    ' dictionary still holds the entry, the result is the same object either way,
                    ' because TearOff would find the entry it added on the first read.
                    _GerarParcelasDeVendas_cca_J = TearOff.GerarParcelasDeVendas_cca
                End If
                Return _GerarParcelasDeVendas_cca_J
            End Get
        End Property

        Public ReadOnly Property [GerarParcelasDeTransFin_cca]() As JoinCondition
            Get
                If _GerarParcelasDeTransFin_cca_J Is Nothing Then
                    _GerarParcelasDeTransFin_cca_J = TearOff.GerarParcelasDeTransFin_cca
                End If
                Return _GerarParcelasDeTransFin_cca_J
            End Get
        End Property

        Public ReadOnly Property [ExecutarTodoDia_cca]() As JoinCondition
            Get
                If _ExecutarTodoDia_cca_J Is Nothing Then
                    _ExecutarTodoDia_cca_J = TearOff.ExecutarTodoDia_cca
                End If
                Return _ExecutarTodoDia_cca_J
            End Get
        End Property

        Public ReadOnly Property [ValorMinimoBoleto_cca]() As JoinCondition
            Get
                If _ValorMinimoBoleto_cca_J Is Nothing Then
                    _ValorMinimoBoleto_cca_J = TearOff.ValorMinimoBoleto_cca
                End If
                Return _ValorMinimoBoleto_cca_J
            End Get
        End Property

        Public ReadOnly Property [QtdeMesesVencBoleto_cca]() As JoinCondition
            Get
                If _QtdeMesesVencBoleto_cca_J Is Nothing Then
                    _QtdeMesesVencBoleto_cca_J = TearOff.QtdeMesesVencBoleto_cca
                End If
                Return _QtdeMesesVencBoleto_cca_J
            End Get
        End Property

        Public ReadOnly Property [QtdeMesesGeracaoBoleto_cca]() As JoinCondition
            Get
                If _QtdeMesesGeracaoBoleto_cca_J Is Nothing Then
                    _QtdeMesesGeracaoBoleto_cca_J = TearOff.QtdeMesesGeracaoBoleto_cca
                End If
                Return _QtdeMesesGeracaoBoleto_cca_J
            End Get
        End Property

        Public ReadOnly Property [GerarBoletosAgrupados_cca]() As JoinCondition
            Get
                If _GerarBoletosAgrupados_cca_J Is Nothing Then
                    _GerarBoletosAgrupados_cca_J = TearOff.GerarBoletosAgrupados_cca
                End If
                Return _GerarBoletosAgrupados_cca_J
            End Get
        End Property

        Public ReadOnly Property [AgruparBoletosContratosDiferentes_cca]() As JoinCondition
            Get
                If _AgruparBoletosContratosDiferentes_cca_J Is Nothing Then
                    _AgruparBoletosContratosDiferentes_cca_J = TearOff.AgruparBoletosContratosDiferentes_cca
                End If
                Return _AgruparBoletosContratosDiferentes_cca_J
            End Get
        End Property

        Public ReadOnly Property [DesconsiderarLinksDasVendas_cca]() As JoinCondition
            Get
                If _DesconsiderarLinksDasVendas_cca_J Is Nothing Then
                    _DesconsiderarLinksDasVendas_cca_J = TearOff.DesconsiderarLinksDasVendas_cca
                End If
                Return _DesconsiderarLinksDasVendas_cca_J
            End Get
        End Property

        Public ReadOnly Property [EnviarBoletosPorEmail_cca]() As JoinCondition
            Get
                If _EnviarBoletosPorEmail_cca_J Is Nothing Then
                    _EnviarBoletosPorEmail_cca_J = TearOff.EnviarBoletosPorEmail_cca
                End If
                Return _EnviarBoletosPorEmail_cca_J
            End Get
        End Property

        Public ReadOnly Property [ImprimirPersonDoProdNaMsgBoleto_cca]() As JoinCondition
            Get
                If _ImprimirPersonDoProdNaMsgBoleto_cca_J Is Nothing Then
                    _ImprimirPersonDoProdNaMsgBoleto_cca_J = TearOff.ImprimirPersonDoProdNaMsgBoleto_cca
                End If
                Return _ImprimirPersonDoProdNaMsgBoleto_cca_J
            End Get
        End Property

        Public ReadOnly Property [BoletoComReciboSacadoDetalhado_cca]() As JoinCondition
            Get
                If _BoletoComReciboSacadoDetalhado_cca_J Is Nothing Then
                    _BoletoComReciboSacadoDetalhado_cca_J = TearOff.BoletoComReciboSacadoDetalhado_cca
                End If
                Return _BoletoComReciboSacadoDetalhado_cca_J
            End Get
        End Property

        Public ReadOnly Property [BoletoComReciboSacadoDetalhadoShop_cca]() As JoinCondition
            Get
                If _BoletoComReciboSacadoDetalhadoShop_cca_J Is Nothing Then
                    _BoletoComReciboSacadoDetalhadoShop_cca_J = TearOff.BoletoComReciboSacadoDetalhadoShop_cca
                End If
                Return _BoletoComReciboSacadoDetalhadoShop_cca_J
            End Get
        End Property

        Public ReadOnly Property [EmailRemetente_cca]() As JoinCondition
            Get
                If _EmailRemetente_cca_J Is Nothing Then
                    _EmailRemetente_cca_J = TearOff.EmailRemetente_cca
                End If
                Return _EmailRemetente_cca_J
            End Get
        End Property

        Public ReadOnly Property [NaoGerarBoletosDadosIncomp_cca]() As JoinCondition
            Get
                If _NaoGerarBoletosDadosIncomp_cca_J Is Nothing Then
                    ' Like every cached property here, a JoinClause built on a Nothing
                    ' JoinParameter fails inside TearOff's dictionary lookup on this read.
                    ' Building the TearOff itself does not fail.
                    _NaoGerarBoletosDadosIncomp_cca_J = TearOff.NaoGerarBoletosDadosIncomp_cca
                End If
                Return _NaoGerarBoletosDadosIncomp_cca_J
            End Get
        End Property

        Public ReadOnly Property [AcrescentarResiduo_cca]() As JoinCondition
            Get
                If _AcrescentarResiduo_cca_J Is Nothing Then
                    _AcrescentarResiduo_cca_J = TearOff.AcrescentarResiduo_cca
                End If
                Return _AcrescentarResiduo_cca_J
            End Get
        End Property

        Public ReadOnly Property [DataCalculoIgualProrrogacao_cca]() As JoinCondition
            Get
                If _DataCalculoIgualProrrogacao_cca_J Is Nothing Then
                    _DataCalculoIgualProrrogacao_cca_J = TearOff.DataCalculoIgualProrrogacao_cca
                End If
                Return _DataCalculoIgualProrrogacao_cca_J
            End Get
        End Property

        Public ReadOnly Property [SomenteParcCorrecaoProRata_cca]() As JoinCondition
            Get
                If _SomenteParcCorrecaoProRata_cca_J Is Nothing Then
                    _SomenteParcCorrecaoProRata_cca_J = TearOff.SomenteParcCorrecaoProRata_cca
                End If
                Return _SomenteParcCorrecaoProRata_cca_J
            End Get
        End Property

        Public ReadOnly Property [NaoIncluirParcStatusEmBanco_cca]() As JoinCondition
            Get
                If _NaoIncluirParcStatusEmBanco_cca_J Is Nothing Then
                    _NaoIncluirParcStatusEmBanco_cca_J = TearOff.NaoIncluirParcStatusEmBanco_cca
                End If
                Return _NaoIncluirParcStatusEmBanco_cca_J
            End Get
        End Property

        Public ReadOnly Property [ExcluirBoletosExpirados_cca]() As JoinCondition
            Get
                If _ExcluirBoletosExpirados_cca_J Is Nothing Then
                    _ExcluirBoletosExpirados_cca_J = TearOff.ExcluirBoletosExpirados_cca
                End If
                Return _ExcluirBoletosExpirados_cca_J
            End Get
        End Property

        Public ReadOnly Property [UtilizarFiltrosGeracaoCarne_cca]() As JoinCondition
            Get
                If _UtilizarFiltrosGeracaoCarne_cca_J Is Nothing Then
                    _UtilizarFiltrosGeracaoCarne_cca_J = TearOff.UtilizarFiltrosGeracaoCarne_cca
                End If
                Return _UtilizarFiltrosGeracaoCarne_cca_J
            End Get
        End Property

        Public ReadOnly Property [QtdeMesesGeracaoBoletoFiltro_cca]() As JoinCondition
            Get
                If _QtdeMesesGeracaoBoletoFiltro_cca_J Is Nothing Then
                    _QtdeMesesGeracaoBoletoFiltro_cca_J = TearOff.QtdeMesesGeracaoBoletoFiltro_cca
                End If
                Return _QtdeMesesGeracaoBoletoFiltro_cca_J
            End Get
        End Property

        Public ReadOnly Property [NaoInserirVendasComParcAtrasoFiltro_cca]() As JoinCondition
            Get
                If _NaoInserirVendasComParcAtrasoFiltro_cca_J Is Nothing Then
                    _NaoInserirVendasComParcAtrasoFiltro_cca_J = TearOff.NaoInserirVendasComParcAtrasoFiltro_cca
                End If
                Return _NaoInserirVendasComParcAtrasoFiltro_cca_J
            End Get
        End Property

        Public ReadOnly Property [DiasCarenciaParcEmAtrasoFiltro_cca]() As JoinCondition
            Get
                If _DiasCarenciaParcEmAtrasoFiltro_cca_J Is Nothing Then
                    _DiasCarenciaParcEmAtrasoFiltro_cca_J = TearOff.DiasCarenciaParcEmAtrasoFiltro_cca
                End If
                Return _DiasCarenciaParcEmAtrasoFiltro_cca_J
            End Get
        End Property

        Public ReadOnly Property [NaoBuscarParcAposViradaFiltro_cca]() As JoinCondition
            Get
                If _NaoBuscarParcAposViradaFiltro_cca_J Is Nothing Then
                    _NaoBuscarParcAposViradaFiltro_cca_J = TearOff.NaoBuscarParcAposViradaFiltro_cca
                End If
                Return _NaoBuscarParcAposViradaFiltro_cca_J
            End Get
        End Property

        Public ReadOnly Property [DataCad_cca]() As JoinCondition
            Get
                If _DataCad_cca_J Is Nothing Then
                    ' The properties differ only in their field and TearOff member. A new column
                    ' needs a field, a reset line in ClearJoinConditions, a property here and a
                    ' matching member in TearOffJoinParameter, all with the same column name.
                    _DataCad_cca_J = TearOff.DataCad_cca
                End If
                Return _DataCad_cca_J
            End Get
        End Property

        Public ReadOnly Property [UsrCad_cca]() As JoinCondition
            Get
                If _UsrCad_cca_J Is Nothing Then
                    _UsrCad_cca_J = TearOff.UsrCad_cca
                End If
                Return _UsrCad_cca_J
            End Get
        End Property

        Public ReadOnly Property [AtInat_cca]() As JoinCondition
            Get
                If _AtInat_cca_J Is Nothing Then
                    _AtInat_cca_J = TearOff.AtInat_cca
                End If
                Return _AtInat_cca_J
            End Get
        End Property

        Public ReadOnly Property [UtilizarPadraoCobrancaDaObra_cca]() As JoinCondition
            Get
                If _UtilizarPadraoCobrancaDaObra_cca_J Is Nothing Then
                    _UtilizarPadraoCobrancaDaObra_cca_J = TearOff.UtilizarPadraoCobrancaDaObra_cca
                End If
                Return _UtilizarPadraoCobrancaDaObra_cca_J
            End Get
        End Property

        Public ReadOnly Property [UtilizarPadraoCobrancaAvulsoDaObra_cca]() As JoinCondition
            Get
                If _UtilizarPadraoCobrancaAvulsoDaObra_cca_J Is Nothing Then
                    _UtilizarPadraoCobrancaAvulsoDaObra_cca_J = TearOff.UtilizarPadraoCobrancaAvulsoDaObra_cca
                End If
                Return _UtilizarPadraoCobrancaAvulsoDaObra_cca_J
            End Get
        End Property

        Public ReadOnly Property [ExecutarRecorrente_cca]() As JoinCondition
            Get
                If _ExecutarRecorrente_cca_J Is Nothing Then
                    _ExecutarRecorrente_cca_J = TearOff.ExecutarRecorrente_cca
                End If
                Return _ExecutarRecorrente_cca_J
            End Get
        End Property

        Public ReadOnly Property [QtdeDiasVendasCriadas_cca]() As JoinCondition
            Get
                If _QtdeDiasVendasCriadas_cca_J Is Nothing Then
                    _QtdeDiasVendasCriadas_cca_J = TearOff.QtdeDiasVendasCriadas_cca
                End If
                Return _QtdeDiasVendasCriadas_cca_J
            End Get
        End Property

        Public ReadOnly Property [NaoUtilizaRegistroOnline]() As JoinCondition
            Get
                If _NaoUtilizaRegistroOnline_J Is Nothing Then
                    ' This reads TearOff.NaoUtilizaRegistroOnline, so renaming the field, this
                    ' property, that TearOff member or the reset line in ClearJoinConditions means
                    ' changing the others along with it.
                    _NaoUtilizaRegistroOnline_J = TearOff.NaoUtilizaRegistroOnline
                End If
                Return _NaoUtilizaRegistroOnline_J
            End Get
        End Property

        Public ReadOnly Property [Antecipado_cca]() As JoinCondition
            Get
                If _Antecipado_cca_J Is Nothing Then
                    _Antecipado_cca_J = TearOff.Antecipado_cca
                End If
                Return _Antecipado_cca_J
            End Get
        End Property

        Public ReadOnly Property [ValidarTermo_cca]() As JoinCondition
            Get
                If _ValidarTermo_cca_J Is Nothing Then
                    _ValidarTermo_cca_J = TearOff.ValidarTermo_cca
                End If
                Return _ValidarTermo_cca_J
            End Get
        End Property

        Public ReadOnly Property [SoAgrupaVendaVinc_cca]() As JoinCondition
            Get
                If _SoAgrupaVendaVinc_cca_J Is Nothing Then
                    ' Like the others it has no setter. The only way to change what it returns is
                    ' to call ClearJoinConditions and then read it again.
                    _SoAgrupaVendaVinc_cca_J = TearOff.SoAgrupaVendaVinc_cca
                End If
                Return _SoAgrupaVendaVinc_cca_J
            End Get
        End Property

        <ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' Builds the conditions for the ConfigCobrancaAuto columns directly on a
            ''' JoinParameter, keyed by the bare column name. Unlike JoinClause it caches
            ''' nothing itself, so the dictionary is the only store.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' The clause is stored without a check, and a Nothing clause fails on the first
            ''' property read, when JoinConditions is accessed. Because the class is public, it can
            ''' also be constructed directly on any JoinParameter, and it then writes to that
            ''' parameter's dictionary with no JoinClause cache in front.
            ''' </summary>
            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up "Num_cca" first so that repeated reads never add a second condition for
            ''' the column. Otherwise it creates one comparing with Equal, tagged with the table
            ''' name "ConfigCobrancaAuto", and adds it. The properties below repeat this with
            ''' their own column name and parameter.
            ''' </summary>
            Public ReadOnly Property [Num_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key and the first argument of the new condition are the same
                    ' literal, as in AddJoinCondition. Keep them equal in each property, or
                    ' repeated reads will miss the stored entry.
                    If _clause.JoinConditions.ContainsKey("Num_cca") Then
                        where = _clause.JoinConditions("Num_cca")
                    Else
                        ' Parameters.Num_cca is evaluated only on this creating path. Later reads
                        ' return the condition built here without consulting Parameters again, and
                        ' the operand is fixed at Equal.
                        where = New JoinCondition("Num_cca", Parameters.Num_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    ' The same variable is returned whichever branch ran. JoinClause's cached
                    ' field and this dictionary entry are therefore the same object.
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Descr_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descr_cca") Then
                        where = _clause.JoinConditions("Descr_cca")
                    Else
                        ' Example: with an empty dictionary, the first read adds "Descr_cca" and
                        ' the count goes from 0 to 1. A second read takes the ContainsKey branch
                        ' and the count stays at 1.
                        where = New JoinCondition("Descr_cca", Parameters.Descr_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [GerarParcelasDeVendas_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("GerarParcelasDeVendas_cca") Then
                        where = _clause.JoinConditions("GerarParcelasDeVendas_cca")
                    Else
                        ' If JoinClause.AddJoinCondition already stored
                        ' "GerarParcelasDeVendas_cca", that entry is returned instead. It carries
                        ' the caller's parameter and operand and has Nothing where this path would
                        ' pass the "ConfigCobrancaAuto" table name.
                        where = New JoinCondition("GerarParcelasDeVendas_cca", Parameters.GerarParcelasDeVendas_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [GerarParcelasDeTransFin_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("GerarParcelasDeTransFin_cca") Then
                        where = _clause.JoinConditions("GerarParcelasDeTransFin_cca")
                    Else
                        where = New JoinCondition("GerarParcelasDeTransFin_cca", Parameters.GerarParcelasDeTransFin_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ExecutarTodoDia_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ExecutarTodoDia_cca") Then
                        where = _clause.JoinConditions("ExecutarTodoDia_cca")
                    Else
                        ' Entries belong to one JoinParameter. Two TearOffJoinParameter objects on
                        ' different JoinParameters each create their own ExecutarTodoDia_cca
                        ' condition, while two on the same JoinParameter share a single entry.
                        where = New JoinCondition("ExecutarTodoDia_cca", Parameters.ExecutarTodoDia_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ValorMinimoBoleto_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorMinimoBoleto_cca") Then
                        where = _clause.JoinConditions("ValorMinimoBoleto_cca")
                    Else
                        ' The operand stays Equal here. To compare this column another way, call
                        ' JoinClause.AddJoinCondition with a parameter named
                        ' "@ValorMinimoBoleto_cca" and the operand you want before this property
                        ' is first read. After that, both paths return that condition.
                        where = New JoinCondition("ValorMinimoBoleto_cca", Parameters.ValorMinimoBoleto_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [QtdeMesesVencBoleto_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("QtdeMesesVencBoleto_cca") Then
                        where = _clause.JoinConditions("QtdeMesesVencBoleto_cca")
                    Else
                        where = New JoinCondition("QtdeMesesVencBoleto_cca", Parameters.QtdeMesesVencBoleto_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [QtdeMesesGeracaoBoleto_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("QtdeMesesGeracaoBoleto_cca") Then
                        where = _clause.JoinConditions("QtdeMesesGeracaoBoleto_cca")
                    Else
                        where = New JoinCondition("QtdeMesesGeracaoBoleto_cca", Parameters.QtdeMesesGeracaoBoleto_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [GerarBoletosAgrupados_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("GerarBoletosAgrupados_cca") Then
                        where = _clause.JoinConditions("GerarBoletosAgrupados_cca")
                    Else
                        ' Example: reading JoinClause.GerarBoletosAgrupados_cca and then
                        ' TearOff.GerarBoletosAgrupados_cca returns one object twice, and the
                        ' dictionary holds a single GerarBoletosAgrupados_cca entry.
                        where = New JoinCondition("GerarBoletosAgrupados_cca", Parameters.GerarBoletosAgrupados_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [AgruparBoletosContratosDiferentes_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AgruparBoletosContratosDiferentes_cca") Then
                        where = _clause.JoinConditions("AgruparBoletosContratosDiferentes_cca")
                    Else
                        where = New JoinCondition("AgruparBoletosContratosDiferentes_cca", Parameters.AgruparBoletosContratosDiferentes_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DesconsiderarLinksDasVendas_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DesconsiderarLinksDasVendas_cca") Then
                        where = _clause.JoinConditions("DesconsiderarLinksDasVendas_cca")
                    Else
                        where = New JoinCondition("DesconsiderarLinksDasVendas_cca", Parameters.DesconsiderarLinksDasVendas_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [EnviarBoletosPorEmail_cca]() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("EnviarBoletosPorEmail_cca") Then
                        where = _clause.JoinConditions("EnviarBoletosPorEmail_cca")
                    Else
                        ' The steps here only look up and add. Removing the entry is done by
                        ' JoinClause.ClearJoinConditions on the same JoinParameter, which also
                        ' resets the JoinClause's cached field for this column.
                        where = New JoinCondition("EnviarBoletosPorEmail_cca", Parameters.EnviarBoletosPorEmail_cca, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAuto")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
