' Exposes one aggregate parameter per column of the entity, for use with the entity's query.
' Reading a property of AggregateClause returns a cached AggregateParameter. On the first read the
' cache field is empty, so the getter asks the TearOff accessor, whose matching property builds a
' new AggregateParameter from the column name and its Parameters entry and registers it with the
' entity's Query through AddAggregateParameter. The cache in each _..._W field stops later reads
' from registering the same column again. AggregateClauseReset undoes both sides together: it
' empties every cache field and flushes the query's aggregate parameters, so the next read of any
' column starts one fresh registration.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ContasReceberHist
    Inherits SqlClientEntity

	#Region "Where Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Lazily caches this column's aggregate parameter. The first read finds the field empty
        ''' and calls the TearOff property, which both creates the parameter and adds it to the
        ''' entity query; later reads return that same instance. Example: reading CobrarImposto_prc
        ''' twice in a row leaves exactly one CobrarImposto_prc parameter in the query, and both
        ''' callers hold the same object.
        ''' </summary>
        Public ReadOnly Property CobrarImposto_prc() As AggregateParameter 
            Get
                ' Is Nothing is the only test. A field cleared by AggregateClauseReset therefore
                ' causes one new creation and registration on the next read.
                If _CobrarImposto_prc_W Is Nothing Then
                    _CobrarImposto_prc_W = TearOff.CobrarImposto_prc
                End If
                Return _CobrarImposto_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same lazy pattern as the properties around it. Any setting a caller puts on
        ''' the returned parameter stays on the cached instance until a reset, because every later
        ''' read hands back that object rather than a new one.
        ''' </summary>
        Public ReadOnly Property CobrarCorrecao_prc() As AggregateParameter 
            Get
                If _CobrarCorrecao_prc_W Is Nothing Then
                    _CobrarCorrecao_prc_W = TearOff.CobrarCorrecao_prc
                End If
                Return _CobrarCorrecao_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Reading through this getter rather than through TearOff directly is what prevents
        ''' duplicates. The TearOff property registers a new parameter on every call, and only this
        ''' cache limits it to one call per column between resets.
        ''' </summary>
        Public ReadOnly Property CobrarCPMF_prc() As AggregateParameter 
            Get
                ' This assignment runs at most once per reset cycle. After it, the field and the
                ' query both refer to the same parameter.
                If _CobrarCPMF_prc_W Is Nothing Then
                    _CobrarCPMF_prc_W = TearOff.CobrarCPMF_prc
                End If
                Return _CobrarCPMF_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same cache-then-return shape. The field is written only here and in
        ''' AggregateClauseReset, so between resets the returned object never changes.
        ''' </summary>
        Public ReadOnly Property RepassarLocador_prc() As AggregateParameter 
            Get
                If _RepassarLocador_prc_W Is Nothing Then
                    _RepassarLocador_prc_W = TearOff.RepassarLocador_prc
                End If
                Return _RepassarLocador_prc_W
            End Get
        End Property

        ''' <summary>
        ''' The first read has a side effect: it adds a parameter to the query. Merely inspecting
        ''' this property changes what the query holds, even if the returned value is then ignored.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_prc() As AggregateParameter 
            Get
                If _ValDescontoCusta_prc_W Is Nothing Then
                    _ValDescontoCusta_prc_W = TearOff.ValDescontoCusta_prc
                End If
                Return _ValDescontoCusta_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same lazy registration as the other getters. The cache field name is the
        ''' property name with a leading underscore and a trailing _W, and AggregateClauseReset
        ''' clears fields by those exact names.
        ''' </summary>
        Public ReadOnly Property CapDescontoCusta_prc() As AggregateParameter 
            Get
                If _CapDescontoCusta_prc_W Is Nothing Then
                    _CapDescontoCusta_prc_W = TearOff.CapDescontoCusta_prc
                End If
                Return _CapDescontoCusta_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Each column has its own field, so reading one column never registers or clears another.
        ''' Example: reading ValDescontoImposto_prc and then CapDescontoCusta_prc adds two distinct
        ''' parameters, one per column.
        ''' </summary>
        Public ReadOnly Property ValDescontoImposto_prc() As AggregateParameter 
            Get
                If _ValDescontoImposto_prc_W Is Nothing Then
                    _ValDescontoImposto_prc_W = TearOff.ValDescontoImposto_prc
                End If
                Return _ValDescontoImposto_prc_W
            End Get
        End Property

        ''' <summary>
        ''' The same pattern applies here. A second read after the first returns immediately without
        ''' touching TearOff or the query.
        ''' </summary>
        Public ReadOnly Property TotParcGrupo_prc() As AggregateParameter 
            Get
                If _TotParcGrupo_prc_W Is Nothing Then
                    _TotParcGrupo_prc_W = TearOff.TotParcGrupo_prc
                End If
                Return _TotParcGrupo_prc_W
            End Get
        End Property

        ''' <summary>
        ''' After AggregateClauseReset, the next read here creates a new parameter. Any reference a
        ''' caller kept from before the reset no longer matches what this property returns.
        ''' </summary>
        Public ReadOnly Property DataCad_Prc() As AggregateParameter 
            Get
                If _DataCad_Prc_W Is Nothing Then
                    _DataCad_Prc_W = TearOff.DataCad_Prc
                End If
                Return _DataCad_Prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same lazy cache. The getter does no validation of its own; everything beyond
        ''' the null check is delegated to TearOff.
        ''' </summary>
        Public ReadOnly Property DtJurosComJuros_Prc() As AggregateParameter 
            Get
                If _DtJurosComJuros_Prc_W Is Nothing Then
                    _DtJurosComJuros_Prc_W = TearOff.DtJurosComJuros_Prc
                End If
                Return _DtJurosComJuros_Prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same cached registration. Like every getter here, it returns an
        ''' AggregateParameter object, whatever type the underlying column has.
        ''' </summary>
        Public ReadOnly Property Obs_Prc() As AggregateParameter 
            Get
                If _Obs_Prc_W Is Nothing Then
                    _Obs_Prc_W = TearOff.Obs_Prc
                End If
                Return _Obs_Prc_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same cache-or-create step. The If block is what keeps repeated reads from
        ''' growing the query's aggregate list.
        ''' </summary>
        Public ReadOnly Property DataIniPeriodoAluguel_prc() As AggregateParameter 
            Get
                If _DataIniPeriodoAluguel_prc_W Is Nothing Then
                    _DataIniPeriodoAluguel_prc_W = TearOff.DataIniPeriodoAluguel_prc
                End If
                Return _DataIniPeriodoAluguel_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same pattern; the cache field is shared by every read of this property on
        ''' this clause instance.
        ''' </summary>
        Public ReadOnly Property CapRepasse_Prc() As AggregateParameter 
            Get
                If _CapRepasse_Prc_W Is Nothing Then
                    _CapRepasse_Prc_W = TearOff.CapRepasse_Prc
                End If
                Return _CapRepasse_Prc_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same lazy registration. Creating the parameter and caching it happen in one
        ''' assignment, so the field is never set to a parameter that TearOff did not also register.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_prc() As AggregateParameter 
            Get
                If _NumeroBanco_prc_W Is Nothing Then
                    _NumeroBanco_prc_W = TearOff.NumeroBanco_prc
                End If
                Return _NumeroBanco_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same cached pattern as NumeroBanco_prc above, with its own separate field.
        ''' </summary>
        Public ReadOnly Property ContaBanco_prc() As AggregateParameter 
            Get
                If _ContaBanco_prc_W Is Nothing Then
                    _ContaBanco_prc_W = TearOff.ContaBanco_prc
                End If
                Return _ContaBanco_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same cache-or-create step. Returning the field rather than the TearOff result
        ''' keeps the return path the same on the first read and on later reads.
        ''' </summary>
        Public ReadOnly Property NumPcb_prc() As AggregateParameter 
            Get
                If _NumPcb_prc_W Is Nothing Then
                    _NumPcb_prc_W = TearOff.NumPcb_prc
                End If
                Return _NumPcb_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same lazy pattern. Example: read, reset, read gives two different parameter
        ''' objects, but only the second remains in the query, because the reset flushes the first.
        ''' </summary>
        Public ReadOnly Property DataSegJuros_prc() As AggregateParameter 
            Get
                If _DataSegJuros_prc_W Is Nothing Then
                    _DataSegJuros_prc_W = TearOff.DataSegJuros_prc
                End If
                Return _DataSegJuros_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same cached registration, independent of the other columns.
        ''' </summary>
        Public ReadOnly Property PorcSegJuros_prc() As AggregateParameter 
            Get
                If _PorcSegJuros_prc_W Is Nothing Then
                    _PorcSegJuros_prc_W = TearOff.PorcSegJuros_prc
                End If
                Return _PorcSegJuros_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same cache-or-create step; the field stays Nothing until this property is first
        ''' read.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_prc() As AggregateParameter 
            Get
                If _CarenciaAtraso_prc_W Is Nothing Then
                    _CarenciaAtraso_prc_W = TearOff.CarenciaAtraso_prc
                End If
                Return _CarenciaAtraso_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same pattern. Here the property name and the field name both carry the full
        ''' column name, matching the line in AggregateClauseReset that clears it.
        ''' </summary>
        Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As AggregateParameter 
            Get
                If _CarenciaAtrasoCorrecao_prc_W Is Nothing Then
                    _CarenciaAtrasoCorrecao_prc_W = TearOff.CarenciaAtrasoCorrecao_prc
                End If
                Return _CarenciaAtrasoCorrecao_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same lazy registration on first read.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRata_prc() As AggregateParameter 
            Get
                If _CobrarJurosProRata_prc_W Is Nothing Then
                    _CobrarJurosProRata_prc_W = TearOff.CobrarJurosProRata_prc
                End If
                Return _CobrarJurosProRata_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same cached pattern; repeated reads are cheap after the first because they
        ''' only test and return the field.
        ''' </summary>
        Public ReadOnly Property TipoSeguro_prc() As AggregateParameter 
            Get
                If _TipoSeguro_prc_W Is Nothing Then
                    _TipoSeguro_prc_W = TearOff.TipoSeguro_prc
                End If
                Return _TipoSeguro_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same cache-or-create step. The longer name changes nothing about how it
        ''' works.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As AggregateParameter 
            Get
                If _CobrarJurosProRataPrimeiroMes_prc_W Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_prc_W = TearOff.CobrarJurosProRataPrimeiroMes_prc
                End If
                Return _CobrarJurosProRataPrimeiroMes_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same lazy registration, with its own cache field.
        ''' </summary>
        Public ReadOnly Property CapDescontoCondicional_prc() As AggregateParameter 
            Get
                If _CapDescontoCondicional_prc_W Is Nothing Then
                    _CapDescontoCondicional_prc_W = TearOff.CapDescontoCondicional_prc
                End If
                Return _CapDescontoCondicional_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same pattern; a read after reset registers a fresh parameter for this
        ''' column.
        ''' </summary>
        Public ReadOnly Property Renegociada_prc() As AggregateParameter 
            Get
                If _Renegociada_prc_W Is Nothing Then
                    _Renegociada_prc_W = TearOff.Renegociada_prc
                End If
                Return _Renegociada_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same cache-or-create pattern. A column added later needs a getter like this
        ''' one, a matching TearOff property and a matching line in AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_prc() As AggregateParameter 
            Get
                If _NumMdrPreferencial_prc_W Is Nothing Then
                    _NumMdrPreferencial_prc_W = TearOff.NumMdrPreferencial_prc
                End If
                Return _NumMdrPreferencial_prc_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its starting state. Every cache field is set to Nothing and then
        ''' the query's aggregate parameters are flushed, and both halves are needed. Clearing only
        ''' the fields would leave the old parameters registered in the query. Flushing only the
        ''' query would let the getters keep returning flushed parameters instead of registering new
        ''' ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Clears one cache field per column. A column whose field is left out of this list would
        ' keep returning its pre-reset parameter after a reset, even though the flush has dropped
        ' it from the query.
        _NumVhist_prc_W = Nothing
        _NumParc_Prc_W = Nothing
        _Tipo_Prc_W = Nothing
        _NumParcGer_Prc_W = Nothing
        _Empresa_prc_W = Nothing
        _Obra_Prc_W = Nothing
        _NumVend_prc_W = Nothing
        _Data_Prc_W = Nothing
        _Valor_Prc_W = Nothing
        _Status_Prc_W = Nothing
        _EmBanco_Prc_W = Nothing
        _Origem_Prc_W = Nothing
        _Cliente_Prc_W = Nothing
        _DataPror_Prc_W = Nothing
        _JurosParc_Prc_W = Nothing
        _ComoParc_Prc_W = Nothing
        _IdxReaj_Prc_W = Nothing
        _AmortParc_Prc_W = Nothing
        _BegEndParc_Prc_W = Nothing
        _DtIdxParc_Prc_W = Nothing
        _DtJurParc_Prc_W = Nothing
        _Cap_Prc_W = Nothing
        _TotParc_Prc_W = Nothing
        _DtParc_Prc_W = Nothing
        _ValorResiduo_Prc_W = Nothing
        _GrupoIdx_Prc_W = Nothing
        _GrupoParc_Prc_W = Nothing
        _StatusCbr_Prc_W = Nothing
        _CapCorrecaoAtr_Prc_W = Nothing
        _CapJuros_Prc_W = Nothing
        _CapCorrecao_Prc_W = Nothing
        _CapMulta_Prc_W = Nothing
        _CapJurosAtr_Prc_W = Nothing
        _CapAcrescimo_Prc_W = Nothing
        _CapDesconto_Prc_W = Nothing
        _Anexos_Prc_W = Nothing
        _CapDescontoAntec_Prc_W = Nothing
        _CapTaxaBol_prc_W = Nothing
        _ValorTaxaBol_prc_W = Nothing
        _NumCtp_prc_W = Nothing
        _OrigemCusta_prc_W = Nothing
        _CobrarMulta_prc_W = Nothing
        _CobrarJurosAtr_prc_W = Nothing
        _CobrarTxAdm_prc_W = Nothing
        ' These are the fields behind the getters defined above. Each one must appear here for a
        ' reset to reach that column.
        _CobrarImposto_prc_W = Nothing
        _CobrarCorrecao_prc_W = Nothing
        _CobrarCPMF_prc_W = Nothing
        _RepassarLocador_prc_W = Nothing
        _ValDescontoCusta_prc_W = Nothing
        _CapDescontoCusta_prc_W = Nothing
        _ValDescontoImposto_prc_W = Nothing
        _TotParcGrupo_prc_W = Nothing
        _DataCad_Prc_W = Nothing
        _DtJurosComJuros_Prc_W = Nothing
        _Obs_Prc_W = Nothing
        _DataIniPeriodoAluguel_prc_W = Nothing
        _CapRepasse_Prc_W = Nothing
        _NumeroBanco_prc_W = Nothing
        _ContaBanco_prc_W = Nothing
        _NumPcb_prc_W = Nothing
        _DataSegJuros_prc_W = Nothing
        _PorcSegJuros_prc_W = Nothing
        _CarenciaAtraso_prc_W = Nothing
        _CarenciaAtrasoCorrecao_prc_W = Nothing
        _CobrarJurosProRata_prc_W = Nothing
        _TipoSeguro_prc_W = Nothing
        _CobrarJurosProRataPrimeiroMes_prc_W = Nothing
        _CapDescontoCondicional_prc_W = Nothing
        _Renegociada_prc_W = Nothing
        _NumMdrPreferencial_prc_W = Nothing
            ' Runs after all fields are cleared. With every field Nothing and the query list
            ' flushed, the first read of any column after a reset creates and registers exactly
            ' one new parameter.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        #Region "AggregateParameter TearOff's"
		<ComVisible(False)>
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Stores the owning clause, so every property can reach the entity's Query through
            ''' _clause._entity. The class carries ComVisible(False), so it is not exposed to COM.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
	
		''' <summary>
		''' Unlike the cached getters on AggregateClause, each read here builds a brand-new
		''' AggregateParameter and adds it to the query, so two reads register two parameters. The
		''' AggregateClause getters call this once per column between resets.
		''' </summary>
		Public ReadOnly Property NumVhist_prc() As AggregateParameter
			Get
				' The first argument is the column name as a string and must match this property.
				' The Parameters member passed with it comes from the same column.
				Dim where As AggregateParameter = New AggregateParameter("NumVhist_prc", Parameters.NumVhist_prc)
				' Registration happens before the return, so the parameter is already part of the
				' query even if the caller discards the returned value.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_Prc() As AggregateParameter
			Get
				' Uses the same build, register and return sequence. The name string and the
				' Parameters member must name the same column, or the registered parameter would
				' pair one column's name with another column's entry.
				Dim where As AggregateParameter = New AggregateParameter("NumParc_Prc", Parameters.NumParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Tipo_Prc", Parameters.Tipo_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumParcGer_Prc", Parameters.NumParcGer_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Empresa_prc", Parameters.Empresa_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Obra_Prc", Parameters.Obra_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumVend_prc", Parameters.NumVend_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same uncached creation. Reading this three times directly adds three
		''' Data_Prc parameters to the query.
		''' </summary>
		Public ReadOnly Property Data_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Data_Prc", Parameters.Data_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Valor_Prc", Parameters.Valor_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Status_Prc", Parameters.Status_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmBanco_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmBanco_Prc", Parameters.EmBanco_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Origem_Prc", Parameters.Origem_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cliente_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Cliente_Prc", Parameters.Cliente_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same sequence as the properties above; nothing here checks whether the query
		''' already holds a parameter for this column.
		''' </summary>
		Public ReadOnly Property DataPror_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataPror_Prc", Parameters.DataPror_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property JurosParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("JurosParc_Prc", Parameters.JurosParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ComoParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ComoParc_Prc", Parameters.ComoParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdxReaj_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("IdxReaj_Prc", Parameters.IdxReaj_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AmortParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AmortParc_Prc", Parameters.AmortParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property BegEndParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("BegEndParc_Prc", Parameters.BegEndParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtIdxParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DtIdxParc_Prc", Parameters.DtIdxParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtJurParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DtJurParc_Prc", Parameters.DtJurParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same create-and-register step. The local named where is the object both
		''' stored in the query and returned to the caller.
		''' </summary>
		Public ReadOnly Property Cap_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Cap_Prc", Parameters.Cap_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TotParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TotParc_Prc", Parameters.TotParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DtParc_Prc", Parameters.DtParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorResiduo_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorResiduo_Prc", Parameters.ValorResiduo_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("GrupoIdx_Prc", Parameters.GrupoIdx_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property GrupoParc_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("GrupoParc_Prc", Parameters.GrupoParc_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusCbr_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("StatusCbr_Prc", Parameters.StatusCbr_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same uncached pattern; the AggregateClause cache is the only thing that
		''' limits how often this runs.
		''' </summary>
		Public ReadOnly Property CapCorrecaoAtr_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_Prc", Parameters.CapCorrecaoAtr_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapJuros_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapJuros_Prc", Parameters.CapJuros_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_Prc", Parameters.CapCorrecao_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapMulta_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapMulta_Prc", Parameters.CapMulta_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_Prc", Parameters.CapJurosAtr_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_Prc", Parameters.CapAcrescimo_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapDesconto_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapDesconto_Prc", Parameters.CapDesconto_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same build-and-register sequence for this column.
		''' </summary>
		Public ReadOnly Property Anexos_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Anexos_Prc", Parameters.Anexos_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_Prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_Prc", Parameters.CapDescontoAntec_Prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_prc", Parameters.CapTaxaBol_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorTaxaBol_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValorTaxaBol_prc", Parameters.ValorTaxaBol_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCtp_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumCtp_prc", Parameters.NumCtp_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property OrigemCusta_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("OrigemCusta_prc", Parameters.OrigemCusta_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same pattern. The returned object is the very one added to the query, so
		''' changes made to it by the caller are made to the registered parameter.
		''' </summary>
		Public ReadOnly Property CobrarMulta_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CobrarMulta_prc", Parameters.CobrarMulta_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarJurosAtr_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CobrarJurosAtr_prc", Parameters.CobrarJurosAtr_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CobrarTxAdm_prc", Parameters.CobrarTxAdm_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This is the property called by the cached CobrarImposto_prc getter on AggregateClause on
		''' the first read after construction or reset.
		''' </summary>
		Public ReadOnly Property CobrarImposto_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CobrarImposto_prc", Parameters.CobrarImposto_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarCorrecao_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CobrarCorrecao_prc", Parameters.CobrarCorrecao_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CobrarCPMF_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CobrarCPMF_prc", Parameters.CobrarCPMF_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RepassarLocador_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("RepassarLocador_prc", Parameters.RepassarLocador_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same uncached creation. It is reached through the ValDescontoCusta_prc cache
		''' on AggregateClause.
		''' </summary>
		Public ReadOnly Property ValDescontoCusta_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValDescontoCusta_prc", Parameters.ValDescontoCusta_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_prc", Parameters.CapDescontoCusta_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same sequence. It is reached through the ValDescontoImposto_prc cache when
		''' that field is empty.
		''' </summary>
		Public ReadOnly Property ValDescontoImposto_prc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_prc", Parameters.ValDescontoImposto_prc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


            ''' <summary>
            ''' Set only by the constructor. It is the sole path from these properties to the entity
            ''' whose Query receives each new parameter.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
		#End Region	

    End Class

	#End Region	

End Class
