' Lets callers build equality filters over the entity's columns and register them on the owning
' business entity's query. A WhereClause wraps one BusinessEntity, and each of its column
' properties fetches a WhereParameter from one shared TearOffWhereParameter and caches it. The
' first read of a column registers its filter, and later reads return that same object. The
' tear-off properties do the actual work: each read builds a new WhereParameter from the column
' name, the matching Parameters entry and the Equal operand, then hands it to the entity's Query
' for the entity's QuerySource. WhereClauseReset drops every cached parameter and flushes the
' query's where parameters, so the next read of a column starts a fresh registration.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _ModVenParcela
    Inherits SqlClientEntity

    Partial Private Class MyFields
        ''' <summary>
        ''' Each property here holds a Field for one column, from this one down to BegEndParc_MvPar.
        ''' As auto-properties they start as Nothing until something assigns them, so code that
        ''' reads them must not assume they are set.
        ''' </summary>
        Public Property DataIniJuros_MvPar As Field
        Public Property BuscaDtContrJuros_MvPar As Field
        Public Property PorcSegJuros_MvPar As Field
        Public Property DataSegJuros_MvPar As Field
        ''' <summary>
        ''' The lower-case mvpar suffix here and on the next two members is part of the member names
        ''' as written. The matching WhereClause properties, cache fields and reset lines use the
        ''' same spelling, so renaming one of these means changing all of those places together.
        ''' </summary>
        Public Property CarenciaAtraso_mvpar As Field
        Public Property CarenciaAtrasoCorrecao_mvpar As Field
        Public Property CobrarJurosProRata_mvpar As Field
        Public Property QtdDifMesesDtContrReaj_MvPar As Field
        Public Property QtdDifMesesDtContrJuros_MvPar As Field
        Public Property QtdDifMesesDtContrParc_MvPar As Field
        Public Property CobrarJurosProRataPrimeiroMes_MvPar As Field
        Public Property Competencia_MvPar As Field
        Public Property TipoParcContrato_MvPar As Field
        Public Property NumCtp_MvPar As Field
        Public Property OrigemCusta_MvPar As Field
        Public Property CobrarMulta_MvPar As Field
        Public Property CobrarJurosAtr_MvPar As Field
        Public Property CobrarTxAdm_MvPar As Field
        Public Property CobrarImposto_MvPar As Field
        Public Property CobrarCorrecao_MvPar As Field
        Public Property CobrarCPMF_MvPar As Field
        Public Property RepassarLocador_MvPar As Field
        ''' <summary>
        ''' This is the last field declared in this part, and it matches the last column property
        ''' and the last cache field in WhereClause below.
        ''' </summary>
        Public Property BegEndParc_MvPar As Field
    End Class

    <ComVisible(False)>
    Public Partial Class WhereClause

        ''' <summary>
        ''' Keeps the entity whose Query and QuerySource every filter from this clause is registered
        ''' on. A Nothing entity is not rejected here. It only fails later, with a
        ''' NullReferenceException, when the first tear-off property reaches _entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates the tear-off on first use and then returns that same instance for the life of
        ''' this WhereClause. The tear-off holds only a back reference to this clause, so all column
        ''' properties share it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
        <ComVisible(False)>
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off reaches the entity through the clause's private _entity field, which a
            ''' nested class is allowed to read, so it needs only the clause and not the entity
            ''' itself.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
    
            ''' <summary>
            ''' Unlike the cached WhereClause property of the same name, every read of this property
            ''' builds and registers another WhereParameter. Reading it twice therefore adds two
            ''' Equal filters on NumMven_MvPar to the query. Use WhereClause.NumMven_MvPar unless a
            ''' second, separate condition on the column is really wanted.
            ''' </summary>
            Public ReadOnly Property NumMven_MvPar() As WhereParameter
                Get
                    ' The first argument is the column name as a plain string, so it must match
                    ' the column exactly. The operand is fixed to Equal at creation.
                    Dim where As WhereParameter = New WhereParameter("NumMven_MvPar", Parameters.NumMven_MvPar, WhereParameter.Operand.Equal)
                    ' Registration happens before the caller receives the object, so the filter is
                    ' added to the query even if the caller never touches the returned parameter.
                    ' The source passed is the entity's own QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as NumMven_MvPar above, applied to Num_MvPar: each read builds a new
            ''' Equal filter and registers it immediately.
            ''' </summary>
            Public ReadOnly Property Num_MvPar() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_MvPar", Parameters.Num_MvPar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference set once by the constructor. It is the only path from the tear-off to
            ''' the entity and its Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' On the first read the cache is Nothing, so TearOff.NumMven_MvPar builds and registers
        ''' one filter, which is then stored. Later reads return the stored object and add nothing.
        ''' For example, reading this property three times before a reset leaves exactly one
        ''' NumMven_MvPar filter in the query, while reading TearOff.NumMven_MvPar three times would
        ''' leave three.
        ''' </summary>
        Public ReadOnly Property NumMven_MvPar() As WhereParameter 
            Get
                If _NumMven_MvPar_W Is Nothing Then
                    _NumMven_MvPar_W = TearOff.NumMven_MvPar
                End If
                Return _NumMven_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache for Num_MvPar. Only the first read after construction or after
        ''' WhereClauseReset touches the query.
        ''' </summary>
        Public ReadOnly Property Num_MvPar() As WhereParameter 
            Get
                If _Num_MvPar_W Is Nothing Then
                    _Num_MvPar_W = TearOff.Num_MvPar
                End If
                Return _Num_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache as above. The registration itself, including the column name and the
        ''' operand, comes from the TearOff member of the same name.
        ''' </summary>
        Public ReadOnly Property TipoPar_MvPar() As WhereParameter 
            Get
                If _TipoPar_MvPar_W Is Nothing Then
                    _TipoPar_MvPar_W = TearOff.TipoPar_MvPar
                End If
                Return _TipoPar_MvPar_W
            End Get
        End Property

        Public ReadOnly Property Qtde_MvPar() As WhereParameter 
            Get
                If _Qtde_MvPar_W Is Nothing Then
                    _Qtde_MvPar_W = TearOff.Qtde_MvPar
                End If
                Return _Qtde_MvPar_W
            End Get
        End Property

        Public ReadOnly Property Reajuste_MvPar() As WhereParameter 
            Get
                If _Reajuste_MvPar_W Is Nothing Then
                    _Reajuste_MvPar_W = TearOff.Reajuste_MvPar
                End If
                Return _Reajuste_MvPar_W
            End Get
        End Property

        Public ReadOnly Property PlanoIdx_MvPar() As WhereParameter 
            Get
                If _PlanoIdx_MvPar_W Is Nothing Then
                    _PlanoIdx_MvPar_W = TearOff.PlanoIdx_MvPar
                End If
                Return _PlanoIdx_MvPar_W
            End Get
        End Property

        Public ReadOnly Property Juros_MvPar() As WhereParameter 
            Get
                If _Juros_MvPar_W Is Nothing Then
                    _Juros_MvPar_W = TearOff.Juros_MvPar
                End If
                Return _Juros_MvPar_W
            End Get
        End Property

        Public ReadOnly Property Amortizacao_MvPar() As WhereParameter 
            Get
                If _Amortizacao_MvPar_W Is Nothing Then
                    _Amortizacao_MvPar_W = TearOff.Amortizacao_MvPar
                End If
                Return _Amortizacao_MvPar_W
            End Get
        End Property

        Public ReadOnly Property PossuiCorrecao_MvPar() As WhereParameter 
            Get
                If _PossuiCorrecao_MvPar_W Is Nothing Then
                    _PossuiCorrecao_MvPar_W = TearOff.PossuiCorrecao_MvPar
                End If
                Return _PossuiCorrecao_MvPar_W
            End Get
        End Property

        Public ReadOnly Property Frequencia_MvPar() As WhereParameter 
            Get
                If _Frequencia_MvPar_W Is Nothing Then
                    _Frequencia_MvPar_W = TearOff.Frequencia_MvPar
                End If
                Return _Frequencia_MvPar_W
            End Get
        End Property

        Public ReadOnly Property PorcParc_MvPar() As WhereParameter 
            Get
                If _PorcParc_MvPar_W Is Nothing Then
                    _PorcParc_MvPar_W = TearOff.PorcParc_MvPar
                End If
                Return _PorcParc_MvPar_W
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_MvPar() As WhereParameter 
            Get
                If _DtJurosComJuros_MvPar_W Is Nothing Then
                    _DtJurosComJuros_MvPar_W = TearOff.DtJurosComJuros_MvPar
                End If
                Return _DtJurosComJuros_MvPar_W
            End Get
        End Property

        Public ReadOnly Property DataIniParc_MvPar() As WhereParameter 
            Get
                If _DataIniParc_MvPar_W Is Nothing Then
                    _DataIniParc_MvPar_W = TearOff.DataIniParc_MvPar
                End If
                Return _DataIniParc_MvPar_W
            End Get
        End Property

        Public ReadOnly Property BuscaDtContrParc_MvPar() As WhereParameter 
            Get
                If _BuscaDtContrParc_MvPar_W Is Nothing Then
                    _BuscaDtContrParc_MvPar_W = TearOff.BuscaDtContrParc_MvPar
                End If
                Return _BuscaDtContrParc_MvPar_W
            End Get
        End Property

        Public ReadOnly Property DataIniReaj_MvPar() As WhereParameter 
            Get
                If _DataIniReaj_MvPar_W Is Nothing Then
                    _DataIniReaj_MvPar_W = TearOff.DataIniReaj_MvPar
                End If
                Return _DataIniReaj_MvPar_W
            End Get
        End Property

        Public ReadOnly Property BuscaDtContrReaj_MvPar() As WhereParameter 
            Get
                If _BuscaDtContrReaj_MvPar_W Is Nothing Then
                    _BuscaDtContrReaj_MvPar_W = TearOff.BuscaDtContrReaj_MvPar
                End If
                Return _BuscaDtContrReaj_MvPar_W
            End Get
        End Property

        Public ReadOnly Property TipoValor_MvPar() As WhereParameter 
            Get
                If _TipoValor_MvPar_W Is Nothing Then
                    _TipoValor_MvPar_W = TearOff.TipoValor_MvPar
                End If
                Return _TipoValor_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' The cache is the only guard against duplicate registration. A caller that writes into
        ''' the tear-off directly, or bypasses this property, gets no such protection.
        ''' </summary>
        Public ReadOnly Property QtdeParcelaCalculado_MvPar() As WhereParameter 
            Get
                If _QtdeParcelaCalculado_MvPar_W Is Nothing Then
                    _QtdeParcelaCalculado_MvPar_W = TearOff.QtdeParcelaCalculado_MvPar
                End If
                Return _QtdeParcelaCalculado_MvPar_W
            End Get
        End Property


        ''' <summary>
        ''' From here to BegEndParc_MvPar the columns are the ones declared in MyFields in this part
        ''' of the class. The caching works the same way as for the columns above.
        ''' </summary>
        Public ReadOnly Property DataIniJuros_MvPar() As WhereParameter 
            Get
                If _DataIniJuros_MvPar_W Is Nothing Then
                    _DataIniJuros_MvPar_W = TearOff.DataIniJuros_MvPar
                End If
                Return _DataIniJuros_MvPar_W
            End Get
        End Property

        Public ReadOnly Property BuscaDtContrJuros_MvPar() As WhereParameter 
            Get
                If _BuscaDtContrJuros_MvPar_W Is Nothing Then
                    _BuscaDtContrJuros_MvPar_W = TearOff.BuscaDtContrJuros_MvPar
                End If
                Return _BuscaDtContrJuros_MvPar_W
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_MvPar() As WhereParameter 
            Get
                If _PorcSegJuros_MvPar_W Is Nothing Then
                    _PorcSegJuros_MvPar_W = TearOff.PorcSegJuros_MvPar
                End If
                Return _PorcSegJuros_MvPar_W
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_MvPar() As WhereParameter 
            Get
                If _DataSegJuros_MvPar_W Is Nothing Then
                    _DataSegJuros_MvPar_W = TearOff.DataSegJuros_MvPar
                End If
                Return _DataSegJuros_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' Reads TearOff.CarenciaAtraso_mvpar with the same lower-case spelling. The cache field
        ''' and the reset line also use that spelling.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_mvpar() As WhereParameter 
            Get
                If _CarenciaAtraso_mvpar_W Is Nothing Then
                    _CarenciaAtraso_mvpar_W = TearOff.CarenciaAtraso_mvpar
                End If
                Return _CarenciaAtraso_mvpar_W
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_mvpar() As WhereParameter 
            Get
                If _CarenciaAtrasoCorrecao_mvpar_W Is Nothing Then
                    _CarenciaAtrasoCorrecao_mvpar_W = TearOff.CarenciaAtrasoCorrecao_mvpar
                End If
                Return _CarenciaAtrasoCorrecao_mvpar_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_mvpar() As WhereParameter 
            Get
                If _CobrarJurosProRata_mvpar_W Is Nothing Then
                    _CobrarJurosProRata_mvpar_W = TearOff.CobrarJurosProRata_mvpar
                End If
                Return _CobrarJurosProRata_mvpar_W
            End Get
        End Property

        Public ReadOnly Property QtdDifMesesDtContrReaj_MvPar() As WhereParameter 
            Get
                If _QtdDifMesesDtContrReaj_MvPar_W Is Nothing Then
                    _QtdDifMesesDtContrReaj_MvPar_W = TearOff.QtdDifMesesDtContrReaj_MvPar
                End If
                Return _QtdDifMesesDtContrReaj_MvPar_W
            End Get
        End Property

        Public ReadOnly Property QtdDifMesesDtContrJuros_MvPar() As WhereParameter 
            Get
                If _QtdDifMesesDtContrJuros_MvPar_W Is Nothing Then
                    _QtdDifMesesDtContrJuros_MvPar_W = TearOff.QtdDifMesesDtContrJuros_MvPar
                End If
                Return _QtdDifMesesDtContrJuros_MvPar_W
            End Get
        End Property

        Public ReadOnly Property QtdDifMesesDtContrParc_MvPar() As WhereParameter 
            Get
                If _QtdDifMesesDtContrParc_MvPar_W Is Nothing Then
                    _QtdDifMesesDtContrParc_MvPar_W = TearOff.QtdDifMesesDtContrParc_MvPar
                End If
                Return _QtdDifMesesDtContrParc_MvPar_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_MvPar() As WhereParameter 
            Get
                If _CobrarJurosProRataPrimeiroMes_MvPar_W Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_MvPar_W = TearOff.CobrarJurosProRataPrimeiroMes_MvPar
                End If
                Return _CobrarJurosProRataPrimeiroMes_MvPar_W
            End Get
        End Property

        Public ReadOnly Property Competencia_MvPar() As WhereParameter 
            Get
                If _Competencia_MvPar_W Is Nothing Then
                    _Competencia_MvPar_W = TearOff.Competencia_MvPar
                End If
                Return _Competencia_MvPar_W
            End Get
        End Property

        Public ReadOnly Property TipoParcContrato_MvPar() As WhereParameter 
            Get
                If _TipoParcContrato_MvPar_W Is Nothing Then
                    _TipoParcContrato_MvPar_W = TearOff.TipoParcContrato_MvPar
                End If
                Return _TipoParcContrato_MvPar_W
            End Get
        End Property

        Public ReadOnly Property NumCtp_MvPar() As WhereParameter 
            Get
                If _NumCtp_MvPar_W Is Nothing Then
                    _NumCtp_MvPar_W = TearOff.NumCtp_MvPar
                End If
                Return _NumCtp_MvPar_W
            End Get
        End Property

        Public ReadOnly Property OrigemCusta_MvPar() As WhereParameter 
            Get
                If _OrigemCusta_MvPar_W Is Nothing Then
                    _OrigemCusta_MvPar_W = TearOff.OrigemCusta_MvPar
                End If
                Return _OrigemCusta_MvPar_W
            End Get
        End Property

        Public ReadOnly Property CobrarMulta_MvPar() As WhereParameter 
            Get
                If _CobrarMulta_MvPar_W Is Nothing Then
                    _CobrarMulta_MvPar_W = TearOff.CobrarMulta_MvPar
                End If
                Return _CobrarMulta_MvPar_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosAtr_MvPar() As WhereParameter 
            Get
                If _CobrarJurosAtr_MvPar_W Is Nothing Then
                    _CobrarJurosAtr_MvPar_W = TearOff.CobrarJurosAtr_MvPar
                End If
                Return _CobrarJurosAtr_MvPar_W
            End Get
        End Property

        Public ReadOnly Property CobrarTxAdm_MvPar() As WhereParameter 
            Get
                If _CobrarTxAdm_MvPar_W Is Nothing Then
                    _CobrarTxAdm_MvPar_W = TearOff.CobrarTxAdm_MvPar
                End If
                Return _CobrarTxAdm_MvPar_W
            End Get
        End Property

        Public ReadOnly Property CobrarImposto_MvPar() As WhereParameter 
            Get
                If _CobrarImposto_MvPar_W Is Nothing Then
                    _CobrarImposto_MvPar_W = TearOff.CobrarImposto_MvPar
                End If
                Return _CobrarImposto_MvPar_W
            End Get
        End Property

        Public ReadOnly Property CobrarCorrecao_MvPar() As WhereParameter 
            Get
                If _CobrarCorrecao_MvPar_W Is Nothing Then
                    _CobrarCorrecao_MvPar_W = TearOff.CobrarCorrecao_MvPar
                End If
                Return _CobrarCorrecao_MvPar_W
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_MvPar() As WhereParameter 
            Get
                If _CobrarCPMF_MvPar_W Is Nothing Then
                    _CobrarCPMF_MvPar_W = TearOff.CobrarCPMF_MvPar
                End If
                Return _CobrarCPMF_MvPar_W
            End Get
        End Property

        Public ReadOnly Property RepassarLocador_MvPar() As WhereParameter 
            Get
                If _RepassarLocador_MvPar_W Is Nothing Then
                    _RepassarLocador_MvPar_W = TearOff.RepassarLocador_MvPar
                End If
                Return _RepassarLocador_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last cached column. A new column needs a property like this one, a cache
        ''' field below and a line in WhereClauseReset. Without the reset line, the column would
        ''' keep handing back its pre-reset parameter instead of registering a new one.
        ''' </summary>
        Public ReadOnly Property BegEndParc_MvPar() As WhereParameter 
            Get
                If _BegEndParc_MvPar_W Is Nothing Then
                    _BegEndParc_MvPar_W = TearOff.BegEndParc_MvPar
                End If
                Return _BegEndParc_MvPar_W
            End Get
        End Property

        ''' <summary>
        ''' There is one cache per column property, and every cache starts as Nothing, which the
        ''' getters read as "not yet registered". A cached value stays until WhereClauseReset clears
        ''' it, however many times the property is read.
        ''' </summary>
        Private _NumMven_MvPar_W As WhereParameter = Nothing
        Private _Num_MvPar_W As WhereParameter = Nothing
        Private _TipoPar_MvPar_W As WhereParameter = Nothing
        Private _Qtde_MvPar_W As WhereParameter = Nothing
        Private _Reajuste_MvPar_W As WhereParameter = Nothing
        Private _PlanoIdx_MvPar_W As WhereParameter = Nothing
        Private _Juros_MvPar_W As WhereParameter = Nothing
        Private _Amortizacao_MvPar_W As WhereParameter = Nothing
        Private _PossuiCorrecao_MvPar_W As WhereParameter = Nothing
        Private _Frequencia_MvPar_W As WhereParameter = Nothing
        Private _PorcParc_MvPar_W As WhereParameter = Nothing
        Private _DtJurosComJuros_MvPar_W As WhereParameter = Nothing
        Private _DataIniParc_MvPar_W As WhereParameter = Nothing
        Private _BuscaDtContrParc_MvPar_W As WhereParameter = Nothing
        Private _DataIniReaj_MvPar_W As WhereParameter = Nothing
        Private _BuscaDtContrReaj_MvPar_W As WhereParameter = Nothing
        Private _TipoValor_MvPar_W As WhereParameter = Nothing
        Private _QtdeParcelaCalculado_MvPar_W As WhereParameter = Nothing
        Private _DataIniJuros_MvPar_W As WhereParameter = Nothing
        Private _BuscaDtContrJuros_MvPar_W As WhereParameter = Nothing
        Private _PorcSegJuros_MvPar_W As WhereParameter = Nothing
        Private _DataSegJuros_MvPar_W As WhereParameter = Nothing
        Private _CarenciaAtraso_mvpar_W As WhereParameter = Nothing
        Private _CarenciaAtrasoCorrecao_mvpar_W As WhereParameter = Nothing
        Private _CobrarJurosProRata_mvpar_W As WhereParameter = Nothing
        Private _QtdDifMesesDtContrReaj_MvPar_W As WhereParameter = Nothing
        Private _QtdDifMesesDtContrJuros_MvPar_W As WhereParameter = Nothing
        Private _QtdDifMesesDtContrParc_MvPar_W As WhereParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_MvPar_W As WhereParameter = Nothing
        Private _Competencia_MvPar_W As WhereParameter = Nothing
        Private _TipoParcContrato_MvPar_W As WhereParameter = Nothing
        Private _NumCtp_MvPar_W As WhereParameter = Nothing
        Private _OrigemCusta_MvPar_W As WhereParameter = Nothing
        Private _CobrarMulta_MvPar_W As WhereParameter = Nothing
        Private _CobrarJurosAtr_MvPar_W As WhereParameter = Nothing
        Private _CobrarTxAdm_MvPar_W As WhereParameter = Nothing
        Private _CobrarImposto_MvPar_W As WhereParameter = Nothing
        Private _CobrarCorrecao_MvPar_W As WhereParameter = Nothing
        Private _CobrarCPMF_MvPar_W As WhereParameter = Nothing
        Private _RepassarLocador_MvPar_W As WhereParameter = Nothing
        Private _BegEndParc_MvPar_W As WhereParameter = Nothing

		''' <summary>
		''' Puts the clause back into its starting state between queries. All forty-one cache fields
		''' are cleared, and then the query's where parameters are flushed. For example, read
		''' NumMven_MvPar (one filter registered), reset, then read it again: the cache is now
		''' Nothing, so a new WhereParameter is built and registered instead of the old one being
		''' returned.
		''' </summary>
		Public Sub WhereClauseReset()

		' The order within this block does not matter, because each line only drops one cache
		' reference. What matters is that every cache field in the list above is covered.
		_NumMven_MvPar_W = Nothing
		_Num_MvPar_W = Nothing
		_TipoPar_MvPar_W = Nothing
		_Qtde_MvPar_W = Nothing
		_Reajuste_MvPar_W = Nothing
		_PlanoIdx_MvPar_W = Nothing
		_Juros_MvPar_W = Nothing
		_Amortizacao_MvPar_W = Nothing
		_PossuiCorrecao_MvPar_W = Nothing
		_Frequencia_MvPar_W = Nothing
		_PorcParc_MvPar_W = Nothing
		_DtJurosComJuros_MvPar_W = Nothing
		_DataIniParc_MvPar_W = Nothing
		_BuscaDtContrParc_MvPar_W = Nothing
		_DataIniReaj_MvPar_W = Nothing
		_BuscaDtContrReaj_MvPar_W = Nothing
		_TipoValor_MvPar_W = Nothing
		_QtdeParcelaCalculado_MvPar_W = Nothing
		_DataIniJuros_MvPar_W = Nothing
		_BuscaDtContrJuros_MvPar_W = Nothing
		_PorcSegJuros_MvPar_W = Nothing
		_DataSegJuros_MvPar_W = Nothing
		_CarenciaAtraso_mvpar_W = Nothing
		_CarenciaAtrasoCorrecao_mvpar_W = Nothing
		_CobrarJurosProRata_mvpar_W = Nothing
		_QtdDifMesesDtContrReaj_MvPar_W = Nothing
		_QtdDifMesesDtContrJuros_MvPar_W = Nothing
		_QtdDifMesesDtContrParc_MvPar_W = Nothing
		_CobrarJurosProRataPrimeiroMes_MvPar_W = Nothing
		_Competencia_MvPar_W = Nothing
		_TipoParcContrato_MvPar_W = Nothing
		_NumCtp_MvPar_W = Nothing
		_OrigemCusta_MvPar_W = Nothing
		_CobrarMulta_MvPar_W = Nothing
		_CobrarJurosAtr_MvPar_W = Nothing
		_CobrarTxAdm_MvPar_W = Nothing
		_CobrarImposto_MvPar_W = Nothing
		_CobrarCorrecao_MvPar_W = Nothing
		_CobrarCPMF_MvPar_W = Nothing
		_RepassarLocador_MvPar_W = Nothing
		_BegEndParc_MvPar_W = Nothing
        ' The flush goes through the entity's Query, the same object the tear-off registers on.
        ' Clearing only the caches would leave the earlier registrations in the query. Flushing
        ' only the query would leave the properties returning parameters from before the flush,
        ' without registering anything new.
        Me._entity.Query.FlushWhereParameters()

		End Sub
	
        ''' <summary>
        ''' Created on first use by TearOff and never cleared, not even by WhereClauseReset. It
        ''' carries no filters of its own, so keeping it across resets leaves no old filter behind.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Set only by the constructor. Every registration made by the tear-off, and the flush in
        ''' WhereClauseReset, goes through this entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity

    End Class	
	
End Class
