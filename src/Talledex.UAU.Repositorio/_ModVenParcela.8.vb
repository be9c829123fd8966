' Builds and caches join conditions on the columns of a joined table, for a class derived from
' SqlClientEntity; the column names all end in _MvPar. JoinClause wraps one JoinParameter, and its
' JoinConditions dictionary, keyed by column name, is the single store for every condition; the
' clause only keeps references to conditions it has already handed out. A column property on
' JoinClause returns its cached field or asks the lazily built TearOffJoinParameter, which looks
' up the bare column name in the dictionary and, on a miss, creates a JoinCondition bound to the
' matching Parameters entry and adds it. AddJoinCondition is the general route: it takes any
' parameter, an optional other clause whose alias qualifies the key, and an operand.
' ClearJoinConditions empties the dictionary and resets the cached fields together, while result
' columns go straight to the JoinParameter and do not touch the condition store.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ModVenParcela
	Inherits SqlClientEntity
#Region "Join Classes"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

#Region " Constructor "

        ''' <summary>
        ''' The parameter is stored without a check. If it is Nothing, the failure surfaces as a
        ''' NullReferenceException on the first member that uses it, not here.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)

            ' _tearOff is not created here. It stays Nothing until TearOff, or any column property
            ' that goes through it, is first read.
            _joinparameter = JParameter

        End Sub

#End Region

#Region " Private members "

        ''' <summary>
        ''' Each field holds the condition returned by the matching tear-off property. Nothing means
        ''' the property has not been read yet on this clause.
        ''' </summary>
        Private _NumMven_MvPar_J As JoinCondition = Nothing
        ''' <summary>
        ''' Like the field above, each of these starts as Nothing and is filled by one getter.
        ''' ClearJoinConditions is the only place that empties it again.
        ''' </summary>
        Private _Num_MvPar_J As JoinCondition = Nothing
        Private _TipoPar_MvPar_J As JoinCondition = Nothing
        Private _Qtde_MvPar_J As JoinCondition = Nothing
        Private _Reajuste_MvPar_J As JoinCondition = Nothing
        Private _PlanoIdx_MvPar_J As JoinCondition = Nothing
        Private _Juros_MvPar_J As JoinCondition = Nothing
        Private _Amortizacao_MvPar_J As JoinCondition = Nothing
        Private _PossuiCorrecao_MvPar_J As JoinCondition = Nothing
        Private _Frequencia_MvPar_J As JoinCondition = Nothing
        Private _PorcParc_MvPar_J As JoinCondition = Nothing
        Private _DtJurosComJuros_MvPar_J As JoinCondition = Nothing
        Private _DataIniParc_MvPar_J As JoinCondition = Nothing
        Private _BuscaDtContrParc_MvPar_J As JoinCondition = Nothing
        Private _DataIniReaj_MvPar_J As JoinCondition = Nothing
        Private _BuscaDtContrReaj_MvPar_J As JoinCondition = Nothing
        Private _TipoValor_MvPar_J As JoinCondition = Nothing
        Private _QtdeParcelaCalculado_MvPar_J As JoinCondition = Nothing
        Private _DataIniJuros_MvPar_J As JoinCondition = Nothing
        Private _BuscaDtContrJuros_MvPar_J As JoinCondition = Nothing
        Private _PorcSegJuros_MvPar_J As JoinCondition = Nothing
        Private _DataSegJuros_MvPar_J As JoinCondition = Nothing
        Private _CarenciaAtraso_mvpar_J As JoinCondition = Nothing
        Private _CarenciaAtrasoCorrecao_mvpar_J As JoinCondition = Nothing
        Private _CobrarJurosProRata_mvpar_J As JoinCondition = Nothing
        Private _QtdDifMesesDtContrReaj_MvPar_J As JoinCondition = Nothing
        Private _QtdDifMesesDtContrJuros_MvPar_J As JoinCondition = Nothing
        Private _QtdDifMesesDtContrParc_MvPar_J As JoinCondition = Nothing
        Private _CobrarJurosProRataPrimeiroMes_MvPar_J As JoinCondition = Nothing
        Private _Competencia_MvPar_J As JoinCondition = Nothing
        Private _TipoParcContrato_MvPar_J As JoinCondition = Nothing
        Private _NumCtp_MvPar_J As JoinCondition = Nothing
        Private _OrigemCusta_MvPar_J As JoinCondition = Nothing
        Private _CobrarMulta_MvPar_J As JoinCondition = Nothing
        Private _CobrarJurosAtr_MvPar_J As JoinCondition = Nothing
        Private _CobrarTxAdm_MvPar_J As JoinCondition = Nothing
        Private _CobrarImposto_MvPar_J As JoinCondition = Nothing
        Private _CobrarCorrecao_MvPar_J As JoinCondition = Nothing
        Private _CobrarCPMF_MvPar_J As JoinCondition = Nothing
        Private _RepassarLocador_MvPar_J As JoinCondition = Nothing
        ''' <summary>
        ''' This is the last cache field. A new column needs a field here, a reset line in
        ''' ClearJoinConditions and a getter, or a cleared clause would keep returning the condition
        ''' from before the clear.
        ''' </summary>
        Private _BegEndParc_MvPar_J As JoinCondition = Nothing
        ''' <summary>
        ''' This is the shared join state that every member of this clause reads and writes. It is
        ''' set only in the constructor.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' This holds the lazily created wrapper returned by TearOff. It is never reset, not even
        ''' by ClearJoinConditions, because it holds no conditions of its own.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

#End Region

#Region " Public members "

        ''' <summary>
        ''' This exposes per-column accessors that create conditions on demand in the shared
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off is created lazily, once per clause, and wraps the same
                ' JoinParameter as this clause. Conditions it adds are therefore seen by
                ' AddJoinCondition and ClearJoinConditions. The check is not synchronized, but the
                ' tear-off keeps no state beyond that reference, so a second instance would behave
                ' the same.
                If _tearOff Is Nothing Then
                    ' The wrapper gets the same reference as this clause, so it reads and writes
                    ' the same dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                ' Every later read returns this same instance.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' ColumnName is passed on unchanged. No "@" is stripped and no alias is added, unlike the
        ''' keys built in AddJoinCondition.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column is recorded on the joined table's result list held by the shared
            ' JoinParameter, not on this clause.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This affects every clause that shares the same JoinParameter, because the result list
        ''' lives there.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' This clears only the result columns taken from the joined table. Join conditions are
            ' left in place.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The method is Protected, so only this class and derived classes can reset the condition
        ''' store this way.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' This empties the dictionary shared by this clause, its tear-off and any other clause
            ' built on the same JoinParameter. It removes conditions created through every one of
            ' those paths.
            _joinparameter.JoinConditions.Clear()
            ' The cache fields are reset after the dictionary is emptied. Without this, each
            ' getter would keep returning a condition that the dictionary no longer holds, and a
            ' fresh read would never re-register it.
            _NumMven_MvPar_J = Nothing
            _Num_MvPar_J = Nothing
            _TipoPar_MvPar_J = Nothing
            _Qtde_MvPar_J = Nothing
            _Reajuste_MvPar_J = Nothing
            _PlanoIdx_MvPar_J = Nothing
            _Juros_MvPar_J = Nothing
            _Amortizacao_MvPar_J = Nothing
            _PossuiCorrecao_MvPar_J = Nothing
            _Frequencia_MvPar_J = Nothing
            _PorcParc_MvPar_J = Nothing
            _DtJurosComJuros_MvPar_J = Nothing
            _DataIniParc_MvPar_J = Nothing
            _BuscaDtContrParc_MvPar_J = Nothing
            _DataIniReaj_MvPar_J = Nothing
            _BuscaDtContrReaj_MvPar_J = Nothing
            _TipoValor_MvPar_J = Nothing
            _QtdeParcelaCalculado_MvPar_J = Nothing
            _DataIniJuros_MvPar_J = Nothing
            _BuscaDtContrJuros_MvPar_J = Nothing
            _PorcSegJuros_MvPar_J = Nothing
            _DataSegJuros_MvPar_J = Nothing
            _CarenciaAtraso_mvpar_J = Nothing
            _CarenciaAtrasoCorrecao_mvpar_J = Nothing
            _CobrarJurosProRata_mvpar_J = Nothing
            _QtdDifMesesDtContrReaj_MvPar_J = Nothing
            _QtdDifMesesDtContrJuros_MvPar_J = Nothing
            _QtdDifMesesDtContrParc_MvPar_J = Nothing
            _CobrarJurosProRataPrimeiroMes_MvPar_J = Nothing
            _Competencia_MvPar_J = Nothing
            _TipoParcContrato_MvPar_J = Nothing
            _NumCtp_MvPar_J = Nothing
            _OrigemCusta_MvPar_J = Nothing
            _CobrarMulta_MvPar_J = Nothing
            _CobrarJurosAtr_MvPar_J = Nothing
            _CobrarTxAdm_MvPar_J = Nothing
            _CobrarImposto_MvPar_J = Nothing
            _CobrarCorrecao_MvPar_J = Nothing
            _CobrarCPMF_MvPar_J = Nothing
            _RepassarLocador_MvPar_J = Nothing
            ' This list must stay in step with the field declarations above. A field left out here
            ' keeps its old condition after a clear.
            _BegEndParc_MvPar_J = Nothing
        End Sub

        ''' <summary>
        ''' This returns an existing condition or registers a new one for the parameter's column.
        ''' FromJoinClause decides whether the key is alias-qualified.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' columnName is both the dictionary key and the name given to a new condition, so the
            ' two never differ.
            Dim columnName As String
            ' Passing Me as FromJoinClause qualifies the key with this clause's own joined alias.
            ' For example, alias "mp" with "@Qtde_MvPar" gives "[mp].[Qtde_MvPar]", which never
            ' matches the bare "Qtde_MvPar" key the tear-off uses.
            If FromJoinClause Is Nothing Then
                ' Without a source clause, the key is the bare column name. Replace strips every
                ' "@", not only a leading one, so "@Num_MvPar" becomes "Num_MvPar". A Nothing
                ' ColumnParameter throws NullReferenceException here.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The column is qualified with the other clause's joined alias, so the same column
                ' joined through two aliases gives two separate keys. For example, alias "mp" and
                ' parameter "@Num_MvPar" give the key "[mp].[Num_MvPar]".
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Conditions are keyed by column name, so asking twice for the same key returns the
            ' first object created. The ColumnParameter passed on later calls is not applied to
            ' it, and no second condition is added.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                ' The stored object keeps the Operand it was created with. Asking again with
                ' Operand.Equal after the first call used another operand returns the first
                ' operand's condition unchanged.
                Return _joinparameter.JoinConditions(columnName)
            Else
                ' This is created with an empty third argument, False, two Nothing arguments and
                ' the caller's Operand. The tear-off fixes Operand to Equal and sets the last
                ' argument to "ModVenParcela" instead.
                Dim param As New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The condition is registered before it is returned, so the caller's object is the
                ' one stored under columnName.
                _joinparameter.AddJoinCondition(param)
                ' A later call with the same key returns this object. So does a tear-off read of
                ' the same bare key, when FromJoinClause was Nothing.
                Return param
            End If
        End Function

        Public ReadOnly Property NumMven_MvPar() As JoinCondition
            Get
                ' Each getter caches the first condition the tear-off hands back, so every later
                ' read returns that same object. Because the tear-off looks up the shared
                ' dictionary before creating, a condition already added under this key by
                ' AddJoinCondition is returned instead of a new one. The getters below follow the
                ' same pattern.
                If _NumMven_MvPar_J Is Nothing Then
                    ' The first read here also triggers TearOff, which may create the wrapper at
                    ' that moment.
                    _NumMven_MvPar_J = TearOff.NumMven_MvPar
                End If
                ' The returned object is the one stored in the shared dictionary, so changes made
                ' through it show up in the join.
                Return _NumMven_MvPar_J
            End Get
        End Property

        Public ReadOnly Property Num_MvPar() As JoinCondition
            Get
                If _Num_MvPar_J Is Nothing Then
                    ' Suppose AddJoinCondition(Nothing, p) has already run for a parameter named
                    ' "@Num_MvPar". This read then returns that same condition instead of creating
                    ' one.
                    _Num_MvPar_J = TearOff.Num_MvPar
                End If
                Return _Num_MvPar_J
            End Get
        End Property

        Public ReadOnly Property TipoPar_MvPar() As JoinCondition
            Get
                If _TipoPar_MvPar_J Is Nothing Then
                    ' There is no setter, so the cache can only be filled here and only emptied by
                    ' ClearJoinConditions.
                    _TipoPar_MvPar_J = TearOff.TipoPar_MvPar
                End If
                Return _TipoPar_MvPar_J
            End Get
        End Property

        Public ReadOnly Property Qtde_MvPar() As JoinCondition
            Get
                If _Qtde_MvPar_J Is Nothing Then
                    ' After ClearJoinConditions, the field is Nothing again. The next read then
                    ' registers a fresh condition in the emptied dictionary.
                    _Qtde_MvPar_J = TearOff.Qtde_MvPar
                End If
                Return _Qtde_MvPar_J
            End Get
        End Property

        Public ReadOnly Property Reajuste_MvPar() As JoinCondition
            Get
                If _Reajuste_MvPar_J Is Nothing Then
                    ' A condition added under an alias-qualified key, such as
                    ' "[mp].[Reajuste_MvPar]", does not satisfy this lookup. The two then exist
                    ' side by side as separate entries.
                    _Reajuste_MvPar_J = TearOff.Reajuste_MvPar
                End If
                Return _Reajuste_MvPar_J
            End Get
        End Property

        Public ReadOnly Property PlanoIdx_MvPar() As JoinCondition
            Get
                If _PlanoIdx_MvPar_J Is Nothing Then
                    _PlanoIdx_MvPar_J = TearOff.PlanoIdx_MvPar
                End If
                Return _PlanoIdx_MvPar_J
            End Get
        End Property

        Public ReadOnly Property Juros_MvPar() As JoinCondition
            Get
                If _Juros_MvPar_J Is Nothing Then
                    ' Once cached, this value no longer consults the dictionary. Entries removed
                    ' from the dictionary by other code sharing the JoinParameter are not noticed
                    ' until this clause's ClearJoinConditions runs.
                    _Juros_MvPar_J = TearOff.Juros_MvPar
                End If
                Return _Juros_MvPar_J
            End Get
        End Property

        Public ReadOnly Property Amortizacao_MvPar() As JoinCondition
            Get
                If _Amortizacao_MvPar_J Is Nothing Then
                    _Amortizacao_MvPar_J = TearOff.Amortizacao_MvPar
                End If
                Return _Amortizacao_MvPar_J
            End Get
        End Property

        Public ReadOnly Property PossuiCorrecao_MvPar() As JoinCondition
            Get
                If _PossuiCorrecao_MvPar_J Is Nothing Then
                    _PossuiCorrecao_MvPar_J = TearOff.PossuiCorrecao_MvPar
                End If
                Return _PossuiCorrecao_MvPar_J
            End Get
        End Property

        Public ReadOnly Property Frequencia_MvPar() As JoinCondition
            Get
                If _Frequencia_MvPar_J Is Nothing Then
                    ' Reading the property is enough to add the condition to the join. Merely
                    ' inspecting it has that effect too.
                    _Frequencia_MvPar_J = TearOff.Frequencia_MvPar
                End If
                Return _Frequencia_MvPar_J
            End Get
        End Property

        Public ReadOnly Property PorcParc_MvPar() As JoinCondition
            Get
                If _PorcParc_MvPar_J Is Nothing Then
                    _PorcParc_MvPar_J = TearOff.PorcParc_MvPar
                End If
                Return _PorcParc_MvPar_J
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_MvPar() As JoinCondition
            Get
                If _DtJurosComJuros_MvPar_J Is Nothing Then
                    _DtJurosComJuros_MvPar_J = TearOff.DtJurosComJuros_MvPar
                End If
                Return _DtJurosComJuros_MvPar_J
            End Get
        End Property

        Public ReadOnly Property DataIniParc_MvPar() As JoinCondition
            Get
                If _DataIniParc_MvPar_J Is Nothing Then
                    ' Each getter touches only its own field and its own key, so reading one
                    ' column never creates conditions for others.
                    _DataIniParc_MvPar_J = TearOff.DataIniParc_MvPar
                End If
                Return _DataIniParc_MvPar_J
            End Get
        End Property

        Public ReadOnly Property BuscaDtContrParc_MvPar() As JoinCondition
            Get
                If _BuscaDtContrParc_MvPar_J Is Nothing Then
                    _BuscaDtContrParc_MvPar_J = TearOff.BuscaDtContrParc_MvPar
                End If
                Return _BuscaDtContrParc_MvPar_J
            End Get
        End Property

        Public ReadOnly Property DataIniReaj_MvPar() As JoinCondition
            Get
                If _DataIniReaj_MvPar_J Is Nothing Then
                    _DataIniReaj_MvPar_J = TearOff.DataIniReaj_MvPar
                End If
                Return _DataIniReaj_MvPar_J
            End Get
        End Property

        Public ReadOnly Property BuscaDtContrReaj_MvPar() As JoinCondition
            Get
                If _BuscaDtContrReaj_MvPar_J Is Nothing Then
                    _BuscaDtContrReaj_MvPar_J = TearOff.BuscaDtContrReaj_MvPar
                End If
                Return _BuscaDtContrReaj_MvPar_J
            End Get
        End Property

        Public ReadOnly Property TipoValor_MvPar() As JoinCondition
            Get
                If _TipoValor_MvPar_J Is Nothing Then
                    ' This delegates to the tear-off member of the same name. The key it uses is
                    ' decided there, not here.
                    _TipoValor_MvPar_J = TearOff.TipoValor_MvPar
                End If
                Return _TipoValor_MvPar_J
            End Get
        End Property

        Public ReadOnly Property QtdeParcelaCalculado_MvPar() As JoinCondition
            Get
                If _QtdeParcelaCalculado_MvPar_J Is Nothing Then
                    _QtdeParcelaCalculado_MvPar_J = TearOff.QtdeParcelaCalculado_MvPar
                End If
                Return _QtdeParcelaCalculado_MvPar_J
            End Get
        End Property

        Public ReadOnly Property DataIniJuros_MvPar() As JoinCondition
            Get
                If _DataIniJuros_MvPar_J Is Nothing Then
                    _DataIniJuros_MvPar_J = TearOff.DataIniJuros_MvPar
                End If
                Return _DataIniJuros_MvPar_J
            End Get
        End Property

        Public ReadOnly Property BuscaDtContrJuros_MvPar() As JoinCondition
            Get
                If _BuscaDtContrJuros_MvPar_J Is Nothing Then
                    _BuscaDtContrJuros_MvPar_J = TearOff.BuscaDtContrJuros_MvPar
                End If
                Return _BuscaDtContrJuros_MvPar_J
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_MvPar() As JoinCondition
            Get
                If _PorcSegJuros_MvPar_J Is Nothing Then
                    _PorcSegJuros_MvPar_J = TearOff.PorcSegJuros_MvPar
                End If
                Return _PorcSegJuros_MvPar_J
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_MvPar() As JoinCondition
            Get
                If _DataSegJuros_MvPar_J Is Nothing Then
                    _DataSegJuros_MvPar_J = TearOff.DataSegJuros_MvPar
                End If
                Return _DataSegJuros_MvPar_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_mvpar() As JoinCondition
            Get
                If _CarenciaAtraso_mvpar_J Is Nothing Then
                    ' The property name uses lowercase "mvpar", and the getter calls the tear-off
                    ' member spelled exactly the same way.
                    _CarenciaAtraso_mvpar_J = TearOff.CarenciaAtraso_mvpar
                End If
                Return _CarenciaAtraso_mvpar_J
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_mvpar() As JoinCondition
            Get
                If _CarenciaAtrasoCorrecao_mvpar_J Is Nothing Then
                    _CarenciaAtrasoCorrecao_mvpar_J = TearOff.CarenciaAtrasoCorrecao_mvpar
                End If
                Return _CarenciaAtrasoCorrecao_mvpar_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_mvpar() As JoinCondition
            Get
                If _CobrarJurosProRata_mvpar_J Is Nothing Then
                    _CobrarJurosProRata_mvpar_J = TearOff.CobrarJurosProRata_mvpar
                End If
                Return _CobrarJurosProRata_mvpar_J
            End Get
        End Property

        Public ReadOnly Property QtdDifMesesDtContrReaj_MvPar() As JoinCondition
            Get
                If _QtdDifMesesDtContrReaj_MvPar_J Is Nothing Then
                    _QtdDifMesesDtContrReaj_MvPar_J = TearOff.QtdDifMesesDtContrReaj_MvPar
                End If
                Return _QtdDifMesesDtContrReaj_MvPar_J
            End Get
        End Property

        Public ReadOnly Property QtdDifMesesDtContrJuros_MvPar() As JoinCondition
            Get
                If _QtdDifMesesDtContrJuros_MvPar_J Is Nothing Then
                    ' As with the other columns, the first read fixes which condition object this
                    ' clause hands out until the next ClearJoinConditions.
                    _QtdDifMesesDtContrJuros_MvPar_J = TearOff.QtdDifMesesDtContrJuros_MvPar
                End If
                Return _QtdDifMesesDtContrJuros_MvPar_J
            End Get
        End Property

        Public ReadOnly Property QtdDifMesesDtContrParc_MvPar() As JoinCondition
            Get
                If _QtdDifMesesDtContrParc_MvPar_J Is Nothing Then
                    _QtdDifMesesDtContrParc_MvPar_J = TearOff.QtdDifMesesDtContrParc_MvPar
                End If
                Return _QtdDifMesesDtContrParc_MvPar_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_MvPar() As JoinCondition
            Get
                If _CobrarJurosProRataPrimeiroMes_MvPar_J Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_MvPar_J = TearOff.CobrarJurosProRataPrimeiroMes_MvPar
                End If
                Return _CobrarJurosProRataPrimeiroMes_MvPar_J
            End Get
        End Property

        Public ReadOnly Property Competencia_MvPar() As JoinCondition
            Get
                If _Competencia_MvPar_J Is Nothing Then
                    _Competencia_MvPar_J = TearOff.Competencia_MvPar
                End If
                Return _Competencia_MvPar_J
            End Get
        End Property

        Public ReadOnly Property TipoParcContrato_MvPar() As JoinCondition
            Get
                If _TipoParcContrato_MvPar_J Is Nothing Then
                    _TipoParcContrato_MvPar_J = TearOff.TipoParcContrato_MvPar
                End If
                Return _TipoParcContrato_MvPar_J
            End Get
        End Property

        Public ReadOnly Property NumCtp_MvPar() As JoinCondition
            Get
                If _NumCtp_MvPar_J Is Nothing Then
                    ' This read can return a condition created earlier by another clause sharing
                    ' the same JoinParameter, if it used the same bare key.
                    _NumCtp_MvPar_J = TearOff.NumCtp_MvPar
                End If
                Return _NumCtp_MvPar_J
            End Get
        End Property

        Public ReadOnly Property OrigemCusta_MvPar() As JoinCondition
            Get
                If _OrigemCusta_MvPar_J Is Nothing Then
                    _OrigemCusta_MvPar_J = TearOff.OrigemCusta_MvPar
                End If
                Return _OrigemCusta_MvPar_J
            End Get
        End Property

        Public ReadOnly Property CobrarMulta_MvPar() As JoinCondition
            Get
                If _CobrarMulta_MvPar_J Is Nothing Then
                    _CobrarMulta_MvPar_J = TearOff.CobrarMulta_MvPar
                End If
                Return _CobrarMulta_MvPar_J
            End Get
        End Property

        Public ReadOnly Property CobrarJurosAtr_MvPar() As JoinCondition
            Get
                If _CobrarJurosAtr_MvPar_J Is Nothing Then
                    ' The condition returned here always comes from the tear-off on the first
                    ' read, and from the cache afterwards.
                    _CobrarJurosAtr_MvPar_J = TearOff.CobrarJurosAtr_MvPar
                End If
                Return _CobrarJurosAtr_MvPar_J
            End Get
        End Property

        Public ReadOnly Property CobrarTxAdm_MvPar() As JoinCondition
            Get
                If _CobrarTxAdm_MvPar_J Is Nothing Then
                    _CobrarTxAdm_MvPar_J = TearOff.CobrarTxAdm_MvPar
                End If
                Return _CobrarTxAdm_MvPar_J
            End Get
        End Property

        Public ReadOnly Property CobrarImposto_MvPar() As JoinCondition
            Get
                If _CobrarImposto_MvPar_J Is Nothing Then
                    _CobrarImposto_MvPar_J = TearOff.CobrarImposto_MvPar
                End If
                Return _CobrarImposto_MvPar_J
            End Get
        End Property

        Public ReadOnly Property CobrarCorrecao_MvPar() As JoinCondition
            Get
                If _CobrarCorrecao_MvPar_J Is Nothing Then
                    _CobrarCorrecao_MvPar_J = TearOff.CobrarCorrecao_MvPar
                End If
                Return _CobrarCorrecao_MvPar_J
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_MvPar() As JoinCondition
            Get
                If _CobrarCPMF_MvPar_J Is Nothing Then
                    ' Because the cache and the dictionary share one object, calling this twice
                    ' and changing either result changes the same condition.
                    _CobrarCPMF_MvPar_J = TearOff.CobrarCPMF_MvPar
                End If
                Return _CobrarCPMF_MvPar_J
            End Get
        End Property

        Public ReadOnly Property RepassarLocador_MvPar() As JoinCondition
            Get
                If _RepassarLocador_MvPar_J Is Nothing Then
                    _RepassarLocador_MvPar_J = TearOff.RepassarLocador_MvPar
                End If
                Return _RepassarLocador_MvPar_J
            End Get
        End Property

        Public ReadOnly Property BegEndParc_MvPar() As JoinCondition
            Get
                If _BegEndParc_MvPar_J Is Nothing Then
                    ' This is the final column getter. The tear-off key it relies on must match
                    ' the column name for AddJoinCondition with a Nothing FromJoinClause to land
                    ' on the same entry.
                    _BegEndParc_MvPar_J = TearOff.BegEndParc_MvPar
                End If
                Return _BegEndParc_MvPar_J
            End Get
        End Property

#End Region

#Region "TearOff's class"

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' A Nothing clause is stored as is, and every property below then throws on first
            ''' read.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' No check is made, and the reference is kept for the life of the wrapper.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each property below checks the dictionary before creating. A second read, or a read
            ''' after AddJoinCondition registered the same bare key, therefore returns the stored
            ''' object.
            ''' </summary>
            Public ReadOnly Property NumMven_MvPar() As JoinCondition
                Get

                    ' The key here is the bare column name. AddJoinCondition builds the same form
                    ' when FromJoinClause is Nothing and the parameter name without "@" matches,
                    ' so both paths then share one dictionary entry.
                    If Me._clause.JoinConditions.ContainsKey("NumMven_MvPar") Then
                        ' Whatever object is stored under the key is returned. It may have been
                        ' created through AddJoinCondition with a different Operand than the Equal
                        ' used here.
                        Return Me._clause.JoinConditions("NumMven_MvPar")
                    Else
                        ' This passes "ModVenParcela" as the last argument, where AddJoinCondition
                        ' passes Nothing. Operand Equal and the empty and False arguments are
                        ' fixed for every condition made through the tear-off.
                        Dim param As New JoinCondition("NumMven_MvPar", Parameters.NumMven_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        ' Adding before returning means the next read of this property, from any
                        ' path sharing _clause, finds this same object.
                        Me._clause.AddJoinCondition(param)
                        ' The caller receives the object that was just stored, not a copy.
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property Num_MvPar() As JoinCondition
                Get

                    ' The literal key must equal the parameter's name without "@". For example, a
                    ' parameter named "@Num_MvPar" gives "Num_MvPar", so this entry and
                    ' AddJoinCondition(Nothing, ...) share it.
                    If Me._clause.JoinConditions.ContainsKey("Num_MvPar") Then
                        Return Me._clause.JoinConditions("Num_MvPar")
                    Else
                        ' Parameters.Num_MvPar supplies the column's parameter object. The
                        ' condition name is the same literal used as the lookup key.
                        Dim param As New JoinCondition("Num_MvPar", Parameters.Num_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property TipoPar_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("TipoPar_MvPar") Then
                        Return Me._clause.JoinConditions("TipoPar_MvPar")
                    Else
                        ' The key, the condition name and the Parameters member all use the same
                        ' column name. Changing one without the others splits a column across two
                        ' entries.
                        Dim param As New JoinCondition("TipoPar_MvPar", Parameters.TipoPar_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property Qtde_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("Qtde_MvPar") Then
                        Return Me._clause.JoinConditions("Qtde_MvPar")
                    Else
                        ' This is created on demand only, so an unread column never appears in the
                        ' join.
                        Dim param As New JoinCondition("Qtde_MvPar", Parameters.Qtde_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property Reajuste_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("Reajuste_MvPar") Then
                        Return Me._clause.JoinConditions("Reajuste_MvPar")
                    Else
                        ' Only this miss path adds to the dictionary, so no second condition is
                        ' ever added under this key from here.
                        Dim param As New JoinCondition("Reajuste_MvPar", Parameters.Reajuste_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property PlanoIdx_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("PlanoIdx_MvPar") Then
                        Return Me._clause.JoinConditions("PlanoIdx_MvPar")
                    Else
                        ' The Operand is always Equal on this path. A different comparison for
                        ' this column has to be created first through AddJoinCondition, because
                        ' this lookup returns whatever is already stored.
                        Dim param As New JoinCondition("PlanoIdx_MvPar", Parameters.PlanoIdx_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property Juros_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("Juros_MvPar") Then
                        Return Me._clause.JoinConditions("Juros_MvPar")
                    Else
                        ' The last argument, "ModVenParcela", is the same on every condition this
                        ' wrapper creates.
                        Dim param As New JoinCondition("Juros_MvPar", Parameters.Juros_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property Amortizacao_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("Amortizacao_MvPar") Then
                        Return Me._clause.JoinConditions("Amortizacao_MvPar")
                    Else
                        ' The wrapper keeps no cache of its own. Every read repeats the dictionary
                        ' lookup, and the JoinClause fields supply the caching.
                        Dim param As New JoinCondition("Amortizacao_MvPar", Parameters.Amortizacao_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property PossuiCorrecao_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("PossuiCorrecao_MvPar") Then
                        Return Me._clause.JoinConditions("PossuiCorrecao_MvPar")
                    Else
                        ' Once the clause's ClearJoinConditions has emptied the dictionary, this
                        ' miss path runs again and builds a new object.
                        Dim param As New JoinCondition("PossuiCorrecao_MvPar", Parameters.PossuiCorrecao_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property Frequencia_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("Frequencia_MvPar") Then
                        Return Me._clause.JoinConditions("Frequencia_MvPar")
                    Else
                        ' The new condition is registered through the JoinParameter's own
                        ' AddJoinCondition, not the JoinClause method of the same name.
                        Dim param As New JoinCondition("Frequencia_MvPar", Parameters.Frequencia_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property PorcParc_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("PorcParc_MvPar") Then
                        Return Me._clause.JoinConditions("PorcParc_MvPar")
                    Else
                        ' The key is bare, with no alias, so two clauses sharing one JoinParameter
                        ' get the same entry for this column.
                        Dim param As New JoinCondition("PorcParc_MvPar", Parameters.PorcParc_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property DtJurosComJuros_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("DtJurosComJuros_MvPar") Then
                        Return Me._clause.JoinConditions("DtJurosComJuros_MvPar")
                    Else
                        ' The same column name serves as the key, the condition name and the
                        ' Parameters member.
                        Dim param As New JoinCondition("DtJurosComJuros_MvPar", Parameters.DtJurosComJuros_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property DataIniParc_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("DataIniParc_MvPar") Then
                        Return Me._clause.JoinConditions("DataIniParc_MvPar")
                    Else
                        ' Nothing is stored in the wrapper itself, so this condition is visible to
                        ' every path that uses the same JoinParameter.
                        Dim param As New JoinCondition("DataIniParc_MvPar", Parameters.DataIniParc_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        Return param
                    End If

                End Get
            End Property
            Public ReadOnly Property BuscaDtContrParc_MvPar() As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey("BuscaDtContrParc_MvPar") Then
                        Return Me._clause.JoinConditions("BuscaDtContrParc_MvPar")
                    Else
                        ' The wrapper's last property follows the same lookup-then-create order as
                        ' the ones above.
                        Dim param As New JoinCondition("BuscaDtContrParc_MvPar", Parameters.BuscaDtContrParc_MvPar, "", WhereParameter.Operand.Equal, False, Nothing, "ModVenParcela")
                        Me._clause.AddJoinCondition(param)
                        ' The next read of BuscaDtContrParc_MvPar through the owning clause is
                        ' served from that clause's cache, not from this lookup.
                        Return param
                    End If

                End Get
            End Property

            ''' <summary>
            ''' This is the same JoinParameter the owning JoinClause holds. All conditions live in
            ''' its dictionary, not in the tear-off.
            ''' </summary>
            Private _clause As JoinParameter

        End Class

#End Region
    End Class

#End Region
End Class
