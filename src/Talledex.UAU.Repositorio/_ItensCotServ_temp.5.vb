' Builds equality filters on a BusinessEntity's query, one filter per column, for the
' _ItensCotServ_temp entity. WhereClause is bound to one entity when it is constructed and hands
' out one cached WhereParameter per column. TearOffWhereParameter does the actual work: it creates
' a WhereParameter with the Equal operand and registers it on the entity's Query against its
' QuerySource as soon as it is created. Reading a WhereClause column property once adds one
' filter, and later reads return the same object without adding another. WhereClauseReset clears
' every cached parameter and flushes the query's where list so filtering can start again. MyFields
' holds UAUADODB.Field references named after the columns.
#Region "Imports block"
Option Strict On
Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

#Region "_ItensCotServ_temp Class"
Partial Public MustInherit Class _ItensCotServ_temp
	Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

		''' <summary>
		''' The entity is kept for the whole life of the clause. Every parameter created through
		''' TearOff is added to this entity's Query through _clause._entity, so passing Nothing here
		''' only fails later, with a NullReferenceException on the first read of a column property.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on first use and then reused. Its only state is the back
		''' reference to this clause, so one instance per clause is enough. WhereClauseReset leaves
		''' it in place because it holds no filters of its own.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' Nothing only before the first read. Once set, _tearOff is never cleared by the
				' code shown here.
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffWhereParameter(Me)
				End If
				Return Me._tearOff
			End Get
		End Property

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Holds the owning clause so the getters can reach the clause's private _entity field.
			''' A nested VB class may read private members of the class that contains it.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the cached properties on WhereClause, this getter builds a new parameter and
			''' adds it to the query on every read. Reading it twice therefore adds two
			''' Empresa_ServTemp filters to the same query.
			''' </summary>
			Public ReadOnly Property Empresa_ServTemp() As WhereParameter
				Get
					' The first argument is the column name as a string, and the second is the
					' matching definition from Parameters. The operand is fixed to Equal, so every
					' filter created by this class starts as an equality test.
					Dim where As WhereParameter = New WhereParameter("Empresa_ServTemp", Parameters.Empresa_ServTemp, WhereParameter.Operand.Equal)
					' The parameter is registered against the entity's QuerySource as it is at the
					' moment of the read. The filter is therefore attached to whichever source the
					' entity holds then, not to one chosen later.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned parameter is already part of the query. Callers must not add it
					' a second time.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-and-register step as Empresa_ServTemp, for Obra_ServTemp. A new filter is
			''' added on each read.
			''' </summary>
			Public ReadOnly Property Obra_ServTemp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_ServTemp", Parameters.Obra_ServTemp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for NumPedido_ServTemp. Each read adds a separate Equal filter.
			''' </summary>
			Public ReadOnly Property NumPedido_ServTemp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumPedido_ServTemp", Parameters.NumPedido_ServTemp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_ServTemp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Serv_ServTemp", Parameters.Serv_ServTemp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_ServTemp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cotacao_ServTemp", Parameters.Cotacao_ServTemp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_ServTemp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Unid_ServTemp", Parameters.Unid_ServTemp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back reference set only by the constructor. Every getter reaches the entity through
			''' it instead of holding its own copy.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

#Region "FK Clause"
#End Region

	    ''' <summary>
	    ''' Cached accessor. The first read delegates to TearOff, which adds an Equal filter on
	    ''' Empresa_ServTemp to the query, and stores the result. Later reads return that same
	    ''' object and add nothing. For example, three reads of this property leave one filter in
	    ''' the query, while three reads of TearOff.Empresa_ServTemp leave three.
	    ''' </summary>
	    Public ReadOnly Property Empresa_ServTemp() As WhereParameter
		    Get
			   	' Nothing means no filter for this column has been created since construction or
			   	' since the last WhereClauseReset.
			   	If Me._Empresa_ServTemp_W Is Nothing Then
				    Me._Empresa_ServTemp_W = TearOff.Empresa_ServTemp
			    End If
			    ' Callers that keep the returned object and callers that read the property again
			    ' get the same instance until a reset.
			    Return Me._Empresa_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Obra_ServTemp() As WhereParameter
		    Get
			   	If Me._Obra_ServTemp_W Is Nothing Then
				    Me._Obra_ServTemp_W = TearOff.Obra_ServTemp
			    End If
			    Return Me._Obra_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property NumPedido_ServTemp() As WhereParameter
		    Get
			   	If Me._NumPedido_ServTemp_W Is Nothing Then
				    Me._NumPedido_ServTemp_W = TearOff.NumPedido_ServTemp
			    End If
			    Return Me._NumPedido_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Serv_ServTemp() As WhereParameter
		    Get
			   	If Me._Serv_ServTemp_W Is Nothing Then
				    Me._Serv_ServTemp_W = TearOff.Serv_ServTemp
			    End If
			    Return Me._Serv_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Cotacao_ServTemp() As WhereParameter
		    Get
			   	If Me._Cotacao_ServTemp_W Is Nothing Then
				    Me._Cotacao_ServTemp_W = TearOff.Cotacao_ServTemp
			    End If
			    Return Me._Cotacao_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Unid_ServTemp() As WhereParameter
		    Get
			   	If Me._Unid_ServTemp_W Is Nothing Then
				    Me._Unid_ServTemp_W = TearOff.Unid_ServTemp
			    End If
			    Return Me._Unid_ServTemp_W
		    End Get
	    End Property

	    ''' <summary>
	    ''' Qtde_ServTemp and every property after it use the same cache-then-delegate pattern. Each
	    ''' one relies on a TearOff property of the same name that builds and registers the
	    ''' parameter.
	    ''' </summary>
	    Public ReadOnly Property Qtde_ServTemp() As WhereParameter
		    Get
			   	If Me._Qtde_ServTemp_W Is Nothing Then
				    Me._Qtde_ServTemp_W = TearOff.Qtde_ServTemp
			    End If
			    Return Me._Qtde_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property QtdeCot_ServTemp() As WhereParameter
		    Get
			   	If Me._QtdeCot_ServTemp_W Is Nothing Then
				    Me._QtdeCot_ServTemp_W = TearOff.QtdeCot_ServTemp
			    End If
			    Return Me._QtdeCot_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Estagio_ServTemp() As WhereParameter
		    Get
			   	If Me._Estagio_ServTemp_W Is Nothing Then
				    Me._Estagio_ServTemp_W = TearOff.Estagio_ServTemp
			    End If
			    Return Me._Estagio_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Confirmado_ServTemp() As WhereParameter
		    Get
			   	If Me._Confirmado_ServTemp_W Is Nothing Then
				    Me._Confirmado_ServTemp_W = TearOff.Confirmado_ServTemp
			    End If
			    Return Me._Confirmado_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property QuemConf_ServTemp() As WhereParameter
		    Get
			   	If Me._QuemConf_ServTemp_W Is Nothing Then
				    Me._QuemConf_ServTemp_W = TearOff.QuemConf_ServTemp
			    End If
			    Return Me._QuemConf_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property PrecoOrc_ServTemp() As WhereParameter
		    Get
			   	If Me._PrecoOrc_ServTemp_W Is Nothing Then
				    Me._PrecoOrc_ServTemp_W = TearOff.PrecoOrc_ServTemp
			    End If
			    Return Me._PrecoOrc_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property DataConf_ServTemp() As WhereParameter
		    Get
			   	If Me._DataConf_ServTemp_W Is Nothing Then
				    Me._DataConf_ServTemp_W = TearOff.DataConf_ServTemp
			    End If
			    Return Me._DataConf_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Obs_ServTemp() As WhereParameter
		    Get
			   	If Me._Obs_ServTemp_W Is Nothing Then
				    Me._Obs_ServTemp_W = TearOff.Obs_ServTemp
			    End If
			    Return Me._Obs_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Cotada_ServTemp() As WhereParameter
		    Get
			   	If Me._Cotada_ServTemp_W Is Nothing Then
				    Me._Cotada_ServTemp_W = TearOff.Cotada_ServTemp
			    End If
			    Return Me._Cotada_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Data_ServTemp() As WhereParameter
		    Get
			   	If Me._Data_ServTemp_W Is Nothing Then
				    Me._Data_ServTemp_W = TearOff.Data_ServTemp
			    End If
			    Return Me._Data_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property QuemAlt_ServTemp() As WhereParameter
		    Get
			   	If Me._QuemAlt_ServTemp_W Is Nothing Then
				    Me._QuemAlt_ServTemp_W = TearOff.QuemAlt_ServTemp
			    End If
			    Return Me._QuemAlt_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property DataAlt_ServTemp() As WhereParameter
		    Get
			   	If Me._DataAlt_ServTemp_W Is Nothing Then
				    Me._DataAlt_ServTemp_W = TearOff.DataAlt_ServTemp
			    End If
			    Return Me._DataAlt_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Origem_ServTemp() As WhereParameter
		    Get
			   	If Me._Origem_ServTemp_W Is Nothing Then
				    Me._Origem_ServTemp_W = TearOff.Origem_ServTemp
			    End If
			    Return Me._Origem_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property NumOrca_ServTemp() As WhereParameter
		    Get
			   	If Me._NumOrca_ServTemp_W Is Nothing Then
				    Me._NumOrca_ServTemp_W = TearOff.NumOrca_ServTemp
			    End If
			    Return Me._NumOrca_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property ItemOrca_ServTemp() As WhereParameter
		    Get
			   	If Me._ItemOrca_ServTemp_W Is Nothing Then
				    Me._ItemOrca_ServTemp_W = TearOff.ItemOrca_ServTemp
			    End If
			    Return Me._ItemOrca_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property ItemPl_ServTemp() As WhereParameter
		    Get
			   	If Me._ItemPl_ServTemp_W Is Nothing Then
				    Me._ItemPl_ServTemp_W = TearOff.ItemPl_ServTemp
			    End If
			    Return Me._ItemPl_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property MesPl_ServTemp() As WhereParameter
		    Get
			   	If Me._MesPl_ServTemp_W Is Nothing Then
				    Me._MesPl_ServTemp_W = TearOff.MesPl_ServTemp
			    End If
			    Return Me._MesPl_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property ProdPl_ServTemp() As WhereParameter
		    Get
			   	If Me._ProdPl_ServTemp_W Is Nothing Then
				    Me._ProdPl_ServTemp_W = TearOff.ProdPl_ServTemp
			    End If
			    Return Me._ProdPl_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property ContratoPl_ServTemp() As WhereParameter
		    Get
			   	If Me._ContratoPl_ServTemp_W Is Nothing Then
				    Me._ContratoPl_ServTemp_W = TearOff.ContratoPl_ServTemp
			    End If
			    Return Me._ContratoPl_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property ItemPed_ServTemp() As WhereParameter
		    Get
			   	If Me._ItemPed_ServTemp_W Is Nothing Then
				    Me._ItemPed_ServTemp_W = TearOff.ItemPed_ServTemp
			    End If
			    Return Me._ItemPed_ServTemp_W
		    End Get
	    End Property

	    ''' <summary>
	    ''' VB identifiers are case-insensitive, so the lower-case t in Servtemp still binds to
	    ''' TearOff.UsrDel_Servtemp and to its backing field however it is spelled. The same holds
	    ''' for DataDel_Servtemp and Excluido_Servtemp.
	    ''' </summary>
	    Public ReadOnly Property UsrDel_Servtemp() As WhereParameter
		    Get
			   	If Me._UsrDel_Servtemp_W Is Nothing Then
				    Me._UsrDel_Servtemp_W = TearOff.UsrDel_Servtemp
			    End If
			    Return Me._UsrDel_Servtemp_W
		    End Get
	    End Property

	    Public ReadOnly Property DataDel_Servtemp() As WhereParameter
		    Get
			   	If Me._DataDel_Servtemp_W Is Nothing Then
				    Me._DataDel_Servtemp_W = TearOff.DataDel_Servtemp
			    End If
			    Return Me._DataDel_Servtemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Excluido_Servtemp() As WhereParameter
		    Get
			   	If Me._Excluido_Servtemp_W Is Nothing Then
				    Me._Excluido_Servtemp_W = TearOff.Excluido_Servtemp
			    End If
			    Return Me._Excluido_Servtemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Cap_ServTemp() As WhereParameter
		    Get
			   	If Me._Cap_ServTemp_W Is Nothing Then
				    Me._Cap_ServTemp_W = TearOff.Cap_ServTemp
			    End If
			    Return Me._Cap_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Anexos_ServTemp() As WhereParameter
		    Get
			   	If Me._Anexos_ServTemp_W Is Nothing Then
				    Me._Anexos_ServTemp_W = TearOff.Anexos_ServTemp
			    End If
			    Return Me._Anexos_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Anexo_ServTemp() As WhereParameter
		    Get
			   	If Me._Anexo_ServTemp_W Is Nothing Then
				    Me._Anexo_ServTemp_W = TearOff.Anexo_ServTemp
			    End If
			    Return Me._Anexo_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Contrato_ServTemp() As WhereParameter
		    Get
			   	If Me._Contrato_ServTemp_W Is Nothing Then
				    Me._Contrato_ServTemp_W = TearOff.Contrato_ServTemp
			    End If
			    Return Me._Contrato_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property NumAditivo_ServTemp() As WhereParameter
		    Get
			   	If Me._NumAditivo_ServTemp_W Is Nothing Then
				    Me._NumAditivo_ServTemp_W = TearOff.NumAditivo_ServTemp
			    End If
			    Return Me._NumAditivo_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property DtInicio_ServTemp() As WhereParameter
		    Get
			   	If Me._DtInicio_ServTemp_W Is Nothing Then
				    Me._DtInicio_ServTemp_W = TearOff.DtInicio_ServTemp
			    End If
			    Return Me._DtInicio_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property DtInicioOrig_ServTemp() As WhereParameter
		    Get
			   	If Me._DtInicioOrig_ServTemp_W Is Nothing Then
				    Me._DtInicioOrig_ServTemp_W = TearOff.DtInicioOrig_ServTemp
			    End If
			    Return Me._DtInicioOrig_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property CategMovFin_ServTemp() As WhereParameter
		    Get
			   	If Me._CategMovFin_ServTemp_W Is Nothing Then
				    Me._CategMovFin_ServTemp_W = TearOff.CategMovFin_ServTemp
			    End If
			    Return Me._CategMovFin_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property Especificacao_ServTemp() As WhereParameter
		    Get
			   	If Me._Especificacao_ServTemp_W Is Nothing Then
				    Me._Especificacao_ServTemp_W = TearOff.Especificacao_ServTemp
			    End If
			    Return Me._Especificacao_ServTemp_W
		    End Get
	    End Property

	    Public ReadOnly Property TipoFrete_ServTemp() As WhereParameter
		    Get
			   	If Me._TipoFrete_ServTemp_W Is Nothing Then
				    Me._TipoFrete_ServTemp_W = TearOff.TipoFrete_ServTemp
			    End If
			    Return Me._TipoFrete_ServTemp_W
		    End Get
	    End Property


		''' <summary>
		''' One cache slot per column property above. Each slot stays Nothing until its property is
		''' first read, and that is what keeps repeated reads from adding duplicate filters.
		''' </summary>
		Private _Empresa_ServTemp_W As WhereParameter = Nothing
		Private _Obra_ServTemp_W As WhereParameter = Nothing
		Private _NumPedido_ServTemp_W As WhereParameter = Nothing
		Private _Serv_ServTemp_W As WhereParameter = Nothing
		Private _Cotacao_ServTemp_W As WhereParameter = Nothing
		Private _Unid_ServTemp_W As WhereParameter = Nothing
		Private _Qtde_ServTemp_W As WhereParameter = Nothing
		Private _QtdeCot_ServTemp_W As WhereParameter = Nothing
		Private _Estagio_ServTemp_W As WhereParameter = Nothing
		Private _Confirmado_ServTemp_W As WhereParameter = Nothing
		Private _QuemConf_ServTemp_W As WhereParameter = Nothing
		Private _PrecoOrc_ServTemp_W As WhereParameter = Nothing
		Private _DataConf_ServTemp_W As WhereParameter = Nothing
		Private _Obs_ServTemp_W As WhereParameter = Nothing
		Private _Cotada_ServTemp_W As WhereParameter = Nothing
		Private _Data_ServTemp_W As WhereParameter = Nothing
		Private _QuemAlt_ServTemp_W As WhereParameter = Nothing
		Private _DataAlt_ServTemp_W As WhereParameter = Nothing
		Private _Origem_ServTemp_W As WhereParameter = Nothing
		Private _NumOrca_ServTemp_W As WhereParameter = Nothing
		Private _ItemOrca_ServTemp_W As WhereParameter = Nothing
		Private _ItemPl_ServTemp_W As WhereParameter = Nothing
		Private _MesPl_ServTemp_W As WhereParameter = Nothing
		Private _ProdPl_ServTemp_W As WhereParameter = Nothing
		Private _ContratoPl_ServTemp_W As WhereParameter = Nothing
		Private _ItemPed_ServTemp_W As WhereParameter = Nothing
		Private _UsrDel_Servtemp_W As WhereParameter = Nothing
		Private _DataDel_Servtemp_W As WhereParameter = Nothing
		Private _Excluido_Servtemp_W As WhereParameter = Nothing
		Private _Cap_ServTemp_W As WhereParameter = Nothing
		Private _Anexos_ServTemp_W As WhereParameter = Nothing
		Private _Anexo_ServTemp_W As WhereParameter = Nothing
		Private _Contrato_ServTemp_W As WhereParameter = Nothing
		Private _NumAditivo_ServTemp_W As WhereParameter = Nothing
		Private _DtInicio_ServTemp_W As WhereParameter = Nothing
		Private _DtInicioOrig_ServTemp_W As WhereParameter = Nothing
		Private _CategMovFin_ServTemp_W As WhereParameter = Nothing
		Private _Especificacao_ServTemp_W As WhereParameter = Nothing
		''' <summary>
		''' Adding a new column needs three matching pieces: a field here, a property above, and a
		''' line in WhereClauseReset. Without the reset line, the old parameter would survive a
		''' reset while the query no longer holds it.
		''' </summary>
		Private _TipoFrete_ServTemp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cache and the query's filters together, and the two must stay in step.
		''' Clearing only the fields would leave the old filters in the query, so the next property
		''' read would add a second filter on the same column. Flushing only the query would leave
		''' the properties returning parameters that are no longer registered, and those columns
		''' would silently stop filtering.
		''' </summary>
		Public Sub WhereClauseReset()

			' Each field is set back to Nothing, so the next read of its property goes through
			' TearOff again and registers a fresh parameter.
			Me._Empresa_ServTemp_W = Nothing
			Me._Obra_ServTemp_W = Nothing
			Me._NumPedido_ServTemp_W = Nothing
			Me._Serv_ServTemp_W = Nothing
			Me._Cotacao_ServTemp_W = Nothing
			Me._Unid_ServTemp_W = Nothing
			Me._Qtde_ServTemp_W = Nothing
			Me._QtdeCot_ServTemp_W = Nothing
			Me._Estagio_ServTemp_W = Nothing
			Me._Confirmado_ServTemp_W = Nothing
			Me._QuemConf_ServTemp_W = Nothing
			Me._PrecoOrc_ServTemp_W = Nothing
			Me._DataConf_ServTemp_W = Nothing
			Me._Obs_ServTemp_W = Nothing
			Me._Cotada_ServTemp_W = Nothing
			Me._Data_ServTemp_W = Nothing
			Me._QuemAlt_ServTemp_W = Nothing
			Me._DataAlt_ServTemp_W = Nothing
			Me._Origem_ServTemp_W = Nothing
			Me._NumOrca_ServTemp_W = Nothing
			Me._ItemOrca_ServTemp_W = Nothing
			Me._ItemPl_ServTemp_W = Nothing
			Me._MesPl_ServTemp_W = Nothing
			Me._ProdPl_ServTemp_W = Nothing
			Me._ContratoPl_ServTemp_W = Nothing
			Me._ItemPed_ServTemp_W = Nothing
			Me._UsrDel_Servtemp_W = Nothing
			Me._DataDel_Servtemp_W = Nothing
			Me._Excluido_Servtemp_W = Nothing
			Me._Cap_ServTemp_W = Nothing
			Me._Anexos_ServTemp_W = Nothing
			Me._Anexo_ServTemp_W = Nothing
			Me._Contrato_ServTemp_W = Nothing
			Me._NumAditivo_ServTemp_W = Nothing
			Me._DtInicio_ServTemp_W = Nothing
			Me._DtInicioOrig_ServTemp_W = Nothing
			Me._CategMovFin_ServTemp_W = Nothing
			Me._Especificacao_ServTemp_W = Nothing
			Me._TipoFrete_ServTemp_W = Nothing
			' Empties the entity's where list, including any parameters added directly through
			' TearOff that were never cached here. After this call the query carries no filters at
			' all.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Entity whose Query receives every filter built by this clause. It is assigned only in
		''' the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Filled on first use by the TearOff property and shared by all column properties of this
		''' clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class

    Partial Private Class MyFields
        ''' <summary>
        ''' These are auto-properties with no logic, and each one holds a UAUADODB.Field or Nothing
        ''' until it is assigned. MyFields is private, so only code inside _ItensCotServ_temp can
        ''' reach these fields.
        ''' </summary>
        Public Property QuemConf_ServTemp As UAUADODB.Field
        Public Property PrecoOrc_ServTemp As UAUADODB.Field
        Public Property DataConf_ServTemp As UAUADODB.Field
        Public Property Obs_ServTemp As UAUADODB.Field
        Public Property Cotada_ServTemp As UAUADODB.Field
        Public Property Data_ServTemp As UAUADODB.Field
        Public Property QuemAlt_ServTemp As UAUADODB.Field
        Public Property DataAlt_ServTemp As UAUADODB.Field
        Public Property Origem_ServTemp As UAUADODB.Field
        Public Property NumOrca_ServTemp As UAUADODB.Field
        Public Property ItemOrca_ServTemp As UAUADODB.Field
        Public Property ItemPl_ServTemp As UAUADODB.Field
        Public Property MesPl_ServTemp As UAUADODB.Field
        Public Property ProdPl_ServTemp As UAUADODB.Field
        Public Property ContratoPl_ServTemp As UAUADODB.Field
        Public Property ItemPed_ServTemp As UAUADODB.Field
        Public Property UsrDel_Servtemp As UAUADODB.Field
        Public Property DataDel_Servtemp As UAUADODB.Field
        Public Property Excluido_Servtemp As UAUADODB.Field
        Public Property Cap_ServTemp As UAUADODB.Field
        Public Property Anexos_ServTemp As UAUADODB.Field
        Public Property Anexo_ServTemp As UAUADODB.Field
        Public Property Contrato_ServTemp As UAUADODB.Field
        Public Property NumAditivo_ServTemp As UAUADODB.Field
        Public Property DtInicio_ServTemp As UAUADODB.Field
        Public Property DtInicioOrig_ServTemp As UAUADODB.Field
        Public Property CategMovFin_ServTemp As UAUADODB.Field
        Public Property Especificacao_ServTemp As UAUADODB.Field
        Public Property TipoFrete_ServTemp As UAUADODB.Field
    End Class

#End Region

End Class
#End Region
