' Builds equality filters on the pending-event columns for a SqlClientEntity query, and holds raw
' field references for the entity. A WhereClause is bound to one BusinessEntity. The first time
' one of its column properties is read, it gets a WhereParameter through a lazily created
' TearOffWhereParameter and then caches it. The tear-off builds that parameter with the Equal
' operand and registers it on the entity's Query against its QuerySource. WhereClauseReset clears
' those caches and flushes the query's where parameters, so the next read registers a new
' parameter. MyFields is a private holder of UAUADODB.Field references, one per column, with plain
' get and set.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EventoPendente
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class WhereClause

		''' <summary>
		''' Only stores the entity whose Query and QuerySource receive every filter made through
		''' this clause. Constructing the clause adds nothing to the query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on first read and reused afterwards, so all the cached column
		''' properties below share one tear-off bound to this clause. Unlike those cached
		''' properties, every getter on the tear-off itself builds and registers a new parameter
		''' each time it is read.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffWhereParameter(Me)
				End If
				Return Me._tearOff
			End Get
		End Property

	#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so each getter can reach the clause's private _entity field,
			''' which a nested class is allowed to read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Each read makes a fresh WhereParameter for the column, pairing the column name with
			''' the matching Parameters member and the Equal operand. It adds the parameter to the
			''' query and returns it. Reading this getter twice adds two separate parameters on the
			''' same column.
			''' </summary>
			Public ReadOnly Property CodEmp_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEmp_evtp", Parameters.CodEmp_evtp, WhereParameter.Operand.Equal)
					' The parameter is added before it is returned, so it is already part of the
					' query even if the caller does nothing more with it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property NumSeq_evtp() As WhereParameter
				Get
					' The column-name string and the Parameters member are paired by hand in each
					' getter, so both must name the same column. A change to one has to be
					' mirrored in the other.
					Dim where As WhereParameter = New WhereParameter("NumSeq_evtp", Parameters.NumSeq_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property NumLote_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumLote_evtp", Parameters.NumLote_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property ChaveAcesso_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ChaveAcesso_evtp", Parameters.ChaveAcesso_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property CodTipo_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodTipo_evtp", Parameters.CodTipo_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Situacao_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Situacao_evtp", Parameters.Situacao_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property GrupoEvento_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GrupoEvento_evtp", Parameters.GrupoEvento_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property TipoEnvio_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoEnvio_evtp", Parameters.TipoEnvio_evtp, WhereParameter.Operand.Equal)
					' QuerySource is read from the entity on every call rather than captured once,
					' so each parameter is added with whatever source the entity reports at that
					' moment.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property ReciboEntrega_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReciboEntrega_evtp", Parameters.ReciboEntrega_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property TipoAmbiente_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoAmbiente_evtp", Parameters.TipoAmbiente_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property ProcEmissao_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ProcEmissao_evtp", Parameters.ProcEmissao_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property VerProcEmissao_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VerProcEmissao_evtp", Parameters.VerProcEmissao_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property CodResProc_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodResProc_evtp", Parameters.CodResProc_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property DtCadastro_evtp() As WhereParameter
				Get
					' The operand is fixed at Equal here, as it is in every getter shown in this
					' tear-off. No getter in it selects another comparison.
					Dim where As WhereParameter = New WhereParameter("DtCadastro_evtp", Parameters.DtCadastro_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property DtEntrega_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtEntrega_evtp", Parameters.DtEntrega_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property DtRetorno_evtp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtRetorno_evtp", Parameters.DtRetorno_evtp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference set once by the constructor. Every getter dereferences it and then
			''' its _entity, so both must be non-null before any property is read. A Nothing entity
			''' passed to WhereClause surfaces as a NullReferenceException on the first column read,
			''' not at construction.
			''' </summary>
			Private _clause As WhereClause
		End Class
	#End Region

		''' <summary>
		''' Caches the tear-off result. The first read registers one parameter on the query, and
		''' later reads return that same object without adding another. Example: reading CodEmp_evtp
		''' twice leaves one CodEmp_evtp condition in the query, while reading TearOff.CodEmp_evtp
		''' twice adds two.
		''' </summary>
		Public ReadOnly Property CodEmp_evtp() As WhereParameter
			Get
				If Me._CodEmp_evtp_W Is Nothing Then
					' Going through the TearOff property means the first column read on a new
					' clause also creates the tear-off instance.
					Me._CodEmp_evtp_W = TearOff.CodEmp_evtp
				End If
				Return Me._CodEmp_evtp_W
			End Get
		End Property

		''' <summary>
		''' Example trace: read NumSeq_evtp, which registers parameter A and caches it. Call
		''' WhereClauseReset, which clears the cache and flushes the query. Read NumSeq_evtp again,
		''' which registers a new parameter B. A is never returned again by this clause.
		''' </summary>
		Public ReadOnly Property NumSeq_evtp() As WhereParameter
			Get
				If Me._NumSeq_evtp_W Is Nothing Then
					Me._NumSeq_evtp_W = TearOff.NumSeq_evtp
				End If
				Return Me._NumSeq_evtp_W
			End Get
		End Property

		Public ReadOnly Property NumLote_evtp() As WhereParameter
			Get
				If Me._NumLote_evtp_W Is Nothing Then
					Me._NumLote_evtp_W = TearOff.NumLote_evtp
				End If
				Return Me._NumLote_evtp_W
			End Get
		End Property

		Public ReadOnly Property ChaveAcesso_evtp() As WhereParameter
			Get
				If Me._ChaveAcesso_evtp_W Is Nothing Then
					Me._ChaveAcesso_evtp_W = TearOff.ChaveAcesso_evtp
				End If
				Return Me._ChaveAcesso_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodTipo_evtp() As WhereParameter
			Get
				If Me._CodTipo_evtp_W Is Nothing Then
					Me._CodTipo_evtp_W = TearOff.CodTipo_evtp
				End If
				Return Me._CodTipo_evtp_W
			End Get
		End Property

		''' <summary>
		''' The cache holds only one parameter per column, so this property cannot express two
		''' Situacao_evtp conditions. A second condition on the same column needs a direct TearOff
		''' read.
		''' </summary>
		Public ReadOnly Property Situacao_evtp() As WhereParameter
			Get
				If Me._Situacao_evtp_W Is Nothing Then
					Me._Situacao_evtp_W = TearOff.Situacao_evtp
				End If
				Return Me._Situacao_evtp_W
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_evtp() As WhereParameter
			Get
				If Me._GrupoEvento_evtp_W Is Nothing Then
					Me._GrupoEvento_evtp_W = TearOff.GrupoEvento_evtp
				End If
				Return Me._GrupoEvento_evtp_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_evtp() As WhereParameter
			Get
				If Me._TipoEnvio_evtp_W Is Nothing Then
					Me._TipoEnvio_evtp_W = TearOff.TipoEnvio_evtp
				End If
				Return Me._TipoEnvio_evtp_W
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_evtp() As WhereParameter
			Get
				If Me._ReciboEntrega_evtp_W Is Nothing Then
					Me._ReciboEntrega_evtp_W = TearOff.ReciboEntrega_evtp
				End If
				Return Me._ReciboEntrega_evtp_W
			End Get
		End Property

		Public ReadOnly Property TipoAmbiente_evtp() As WhereParameter
			Get
				If Me._TipoAmbiente_evtp_W Is Nothing Then
					Me._TipoAmbiente_evtp_W = TearOff.TipoAmbiente_evtp
				End If
				Return Me._TipoAmbiente_evtp_W
			End Get
		End Property

		Public ReadOnly Property ProcEmissao_evtp() As WhereParameter
			Get
				If Me._ProcEmissao_evtp_W Is Nothing Then
					Me._ProcEmissao_evtp_W = TearOff.ProcEmissao_evtp
				End If
				Return Me._ProcEmissao_evtp_W
			End Get
		End Property

		Public ReadOnly Property VerProcEmissao_evtp() As WhereParameter
			Get
				If Me._VerProcEmissao_evtp_W Is Nothing Then
					Me._VerProcEmissao_evtp_W = TearOff.VerProcEmissao_evtp
				End If
				Return Me._VerProcEmissao_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodResProc_evtp() As WhereParameter
			Get
				If Me._CodResProc_evtp_W Is Nothing Then
					Me._CodResProc_evtp_W = TearOff.CodResProc_evtp
				End If
				Return Me._CodResProc_evtp_W
			End Get
		End Property

		Public ReadOnly Property DtCadastro_evtp() As WhereParameter
			Get
				If Me._DtCadastro_evtp_W Is Nothing Then
					Me._DtCadastro_evtp_W = TearOff.DtCadastro_evtp
				End If
				Return Me._DtCadastro_evtp_W
			End Get
		End Property

		Public ReadOnly Property DtEntrega_evtp() As WhereParameter
			Get
				If Me._DtEntrega_evtp_W Is Nothing Then
					Me._DtEntrega_evtp_W = TearOff.DtEntrega_evtp
				End If
				Return Me._DtEntrega_evtp_W
			End Get
		End Property

		Public ReadOnly Property DtRetorno_evtp() As WhereParameter
			Get
				If Me._DtRetorno_evtp_W Is Nothing Then
					Me._DtRetorno_evtp_W = TearOff.DtRetorno_evtp
				End If
				Return Me._DtRetorno_evtp_W
			End Get
		End Property

		Public ReadOnly Property Retificacao_evtp() As WhereParameter
			Get
				If Me._Retificacao_evtp_W Is Nothing Then
					Me._Retificacao_evtp_W = TearOff.Retificacao_evtp
				End If
				Return Me._Retificacao_evtp_W
			End Get
		End Property

		Public ReadOnly Property AcaoEvento_evtp() As WhereParameter
			Get
				If Me._AcaoEvento_evtp_W Is Nothing Then
					Me._AcaoEvento_evtp_W = TearOff.AcaoEvento_evtp
				End If
				Return Me._AcaoEvento_evtp_W
			End Get
		End Property

		Public ReadOnly Property IdRegistro_evtp() As WhereParameter
			Get
				If Me._IdRegistro_evtp_W Is Nothing Then
					Me._IdRegistro_evtp_W = TearOff.IdRegistro_evtp
				End If
				Return Me._IdRegistro_evtp_W
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtp() As WhereParameter
			Get
				If Me._XMLEvento_evtp_W Is Nothing Then
					Me._XMLEvento_evtp_W = TearOff.XMLEvento_evtp
				End If
				Return Me._XMLEvento_evtp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_evtp() As WhereParameter
			Get
				If Me._UsrAlt_evtp_W Is Nothing Then
					Me._UsrAlt_evtp_W = TearOff.UsrAlt_evtp
				End If
				Return Me._UsrAlt_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodObr_evtp() As WhereParameter
			Get
				If Me._CodObr_evtp_W Is Nothing Then
					Me._CodObr_evtp_W = TearOff.CodObr_evtp
				End If
				Return Me._CodObr_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodEmpEvtcRetif_evtp() As WhereParameter
			Get
				If Me._CodEmpEvtcRetif_evtp_W Is Nothing Then
					Me._CodEmpEvtcRetif_evtp_W = TearOff.CodEmpEvtcRetif_evtp
				End If
				Return Me._CodEmpEvtcRetif_evtp_W
			End Get
		End Property

		Public ReadOnly Property NumSeqEvtcRetif_evtp() As WhereParameter
			Get
				If Me._NumSeqEvtcRetif_evtp_W Is Nothing Then
					Me._NumSeqEvtcRetif_evtp_W = TearOff.NumSeqEvtcRetif_evtp
				End If
				Return Me._NumSeqEvtcRetif_evtp_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_evtp() As WhereParameter
			Get
				If Me._NumCapRH_evtp_W Is Nothing Then
					Me._NumCapRH_evtp_W = TearOff.NumCapRH_evtp
				End If
				Return Me._NumCapRH_evtp_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_evtp() As WhereParameter
			Get
				If Me._DataFolha_evtp_W Is Nothing Then
					Me._DataFolha_evtp_W = TearOff.DataFolha_evtp
				End If
				Return Me._DataFolha_evtp_W
			End Get
		End Property

		''' <summary>
		''' Caching is per WhereClause instance. Two clauses built on the same entity each register
		''' their own parameter for this column on that entity's single Query.
		''' </summary>
		Public ReadOnly Property VersaoLayout_evtp() As WhereParameter
			Get
				If Me._VersaoLayout_evtp_W Is Nothing Then
					Me._VersaoLayout_evtp_W = TearOff.VersaoLayout_evtp
				End If
				Return Me._VersaoLayout_evtp_W
			End Get
		End Property

		Public ReadOnly Property CodResposta_evtp() As WhereParameter
			Get
				If Me._CodResposta_evtp_W Is Nothing Then
					Me._CodResposta_evtp_W = TearOff.CodResposta_evtp
				End If
				Return Me._CodResposta_evtp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_evtp() As WhereParameter
			Get
				If Me._DataInicio_evtp_W Is Nothing Then
					Me._DataInicio_evtp_W = TearOff.DataInicio_evtp
				End If
				Return Me._DataInicio_evtp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_evtp() As WhereParameter
			Get
				If Me._DataTermino_evtp_W Is Nothing Then
					Me._DataTermino_evtp_W = TearOff.DataTermino_evtp
				End If
				Return Me._DataTermino_evtp_W
			End Get
		End Property

		Public ReadOnly Property ReciboManual_evtp() As WhereParameter
			Get
				If Me._ReciboManual_evtp_W Is Nothing Then
					Me._ReciboManual_evtp_W = TearOff.ReciboManual_evtp
				End If
				Return Me._ReciboManual_evtp_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter and then flushes the query's where parameters. A cached
		''' object is returned without being added again. Without the clearing, reads after the
		''' flush would hand back parameters that were not re-registered with the emptied query.
		''' </summary>
		Public Sub WhereClauseReset()
			' This list must stay in step with the cached fields declared below. A field left out
			' here would keep returning its old parameter after a reset.
			Me._CodEmp_evtp_W = Nothing
			Me._NumSeq_evtp_W = Nothing
			Me._NumLote_evtp_W = Nothing
			Me._ChaveAcesso_evtp_W = Nothing
			Me._CodTipo_evtp_W = Nothing
			Me._Situacao_evtp_W = Nothing
			Me._GrupoEvento_evtp_W = Nothing
			Me._TipoEnvio_evtp_W = Nothing
			Me._ReciboEntrega_evtp_W = Nothing
			Me._TipoAmbiente_evtp_W = Nothing
			Me._ProcEmissao_evtp_W = Nothing
			Me._VerProcEmissao_evtp_W = Nothing
			Me._CodResProc_evtp_W = Nothing
			Me._DtCadastro_evtp_W = Nothing
			Me._DtEntrega_evtp_W = Nothing
			Me._DtRetorno_evtp_W = Nothing
			Me._Retificacao_evtp_W = Nothing
			Me._AcaoEvento_evtp_W = Nothing
			Me._IdRegistro_evtp_W = Nothing
			Me._XMLEvento_evtp_W = Nothing
			Me._UsrAlt_evtp_W = Nothing
			Me._CodObr_evtp_W = Nothing
			Me._CodEmpEvtcRetif_evtp_W = Nothing
			Me._NumSeqEvtcRetif_evtp_W = Nothing
			Me._NumCapRH_evtp_W = Nothing
			Me._DataFolha_evtp_W = Nothing
			Me._VersaoLayout_evtp_W = Nothing
			Me._CodResposta_evtp_W = Nothing
			Me._DataInicio_evtp_W = Nothing
			Me._DataTermino_evtp_W = Nothing
			Me._ReciboManual_evtp_W = Nothing

			' The flush runs after the caches are cleared. The tear-off instance is kept because
			' it holds only the back-reference to this clause, so it stays valid after a reset.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		''' <summary>
		''' Each cache field starts as Nothing. A non-Nothing value means that column's parameter
		''' has been registered through the tear-off since the clause was constructed or last reset.
		''' </summary>
		Private _CodEmp_evtp_W As WhereParameter = Nothing
		Private _NumSeq_evtp_W As WhereParameter = Nothing
		Private _NumLote_evtp_W As WhereParameter = Nothing
		Private _ChaveAcesso_evtp_W As WhereParameter = Nothing
		Private _CodTipo_evtp_W As WhereParameter = Nothing
		Private _Situacao_evtp_W As WhereParameter = Nothing
		Private _GrupoEvento_evtp_W As WhereParameter = Nothing
		Private _TipoEnvio_evtp_W As WhereParameter = Nothing
		Private _ReciboEntrega_evtp_W As WhereParameter = Nothing
		Private _TipoAmbiente_evtp_W As WhereParameter = Nothing
		Private _ProcEmissao_evtp_W As WhereParameter = Nothing
		Private _VerProcEmissao_evtp_W As WhereParameter = Nothing
		Private _CodResProc_evtp_W As WhereParameter = Nothing
		Private _DtCadastro_evtp_W As WhereParameter = Nothing
		Private _DtEntrega_evtp_W As WhereParameter = Nothing
		Private _DtRetorno_evtp_W As WhereParameter = Nothing
		Private _Retificacao_evtp_W As WhereParameter = Nothing
		Private _AcaoEvento_evtp_W As WhereParameter = Nothing
		Private _IdRegistro_evtp_W As WhereParameter = Nothing
		Private _XMLEvento_evtp_W As WhereParameter = Nothing
		Private _UsrAlt_evtp_W As WhereParameter = Nothing
		Private _CodObr_evtp_W As WhereParameter = Nothing
		Private _CodEmpEvtcRetif_evtp_W As WhereParameter = Nothing
		Private _NumSeqEvtcRetif_evtp_W As WhereParameter = Nothing
		Private _NumCapRH_evtp_W As WhereParameter = Nothing
		Private _DataFolha_evtp_W As WhereParameter = Nothing
		Private _VersaoLayout_evtp_W As WhereParameter = Nothing
		Private _CodResposta_evtp_W As WhereParameter = Nothing
		Private _DataInicio_evtp_W As WhereParameter = Nothing
		Private _DataTermino_evtp_W As WhereParameter = Nothing
		Private _ReciboManual_evtp_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives each parameter and whose QuerySource is passed alongside
		''' it. It is read both here and, through _clause, by the tear-off getters.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read. WhereClauseReset does not clear it.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	End Class

	#End Region

	Partial Private Class MyFields

		''' <summary>
		''' Plain storage with no validation or conversion. The setter accepts Nothing, and the
		''' getter returns whatever was last assigned, or Nothing if nothing has been assigned yet.
		''' </summary>
		Public Property CodTipo_evtp() As UAUADODB.Field
			Get
				Return Me._CodTipo_evtp
			End Get
			Set
				Me._CodTipo_evtp = value
			End Set
		End Property

		Public Property Situacao_evtp() As UAUADODB.Field
			Get
				Return Me._Situacao_evtp
			End Get
			Set
				Me._Situacao_evtp = value
			End Set
		End Property

		Public Property GrupoEvento_evtp() As UAUADODB.Field
			Get
				Return Me._GrupoEvento_evtp
			End Get
			Set
				Me._GrupoEvento_evtp = value
			End Set
		End Property

		Public Property TipoEnvio_evtp() As UAUADODB.Field
			Get
				Return Me._TipoEnvio_evtp
			End Get
			Set
				Me._TipoEnvio_evtp = value
			End Set
		End Property

		Public Property ReciboEntrega_evtp() As UAUADODB.Field
			Get
				Return Me._ReciboEntrega_evtp
			End Get
			Set
				Me._ReciboEntrega_evtp = value
			End Set
		End Property

		Public Property TipoAmbiente_evtp() As UAUADODB.Field
			Get
				Return Me._TipoAmbiente_evtp
			End Get
			Set
				Me._TipoAmbiente_evtp = value
			End Set
		End Property

		Public Property ProcEmissao_evtp() As UAUADODB.Field
			Get
				Return Me._ProcEmissao_evtp
			End Get
			Set
				Me._ProcEmissao_evtp = value
			End Set
		End Property

		Public Property VerProcEmissao_evtp() As UAUADODB.Field
			Get
				Return Me._VerProcEmissao_evtp
			End Get
			Set
				Me._VerProcEmissao_evtp = value
			End Set
		End Property

		Public Property CodResProc_evtp() As UAUADODB.Field
			Get
				Return Me._CodResProc_evtp
			End Get
			Set
				Me._CodResProc_evtp = value
			End Set
		End Property

		Public Property DtCadastro_evtp() As UAUADODB.Field
			Get
				Return Me._DtCadastro_evtp
			End Get
			Set
				Me._DtCadastro_evtp = value
			End Set
		End Property

		Public Property DtEntrega_evtp() As UAUADODB.Field
			Get
				Return Me._DtEntrega_evtp
			End Get
			Set
				Me._DtEntrega_evtp = value
			End Set
		End Property

		Public Property DtRetorno_evtp() As UAUADODB.Field
			Get
				Return Me._DtRetorno_evtp
			End Get
			Set
				Me._DtRetorno_evtp = value
			End Set
		End Property

		''' <summary>
		''' MyFields is declared Private inside _EventoPendente, so these properties are reachable
		''' only from code within that class and its nested types, not from derived classes.
		''' </summary>
		Public Property Retificacao_evtp() As UAUADODB.Field
			Get
				Return Me._Retificacao_evtp
			End Get
			Set
				Me._Retificacao_evtp = value
			End Set
		End Property

		Public Property AcaoEvento_evtp() As UAUADODB.Field
			Get
				Return Me._AcaoEvento_evtp
			End Get
			Set
				Me._AcaoEvento_evtp = value
			End Set
		End Property

		Public Property IdRegistro_evtp() As UAUADODB.Field
			Get
				Return Me._IdRegistro_evtp
			End Get
			Set
				Me._IdRegistro_evtp = value
			End Set
		End Property

		''' <summary>
		''' Like the other properties here, it keeps only the reference it is given. Nothing ties it
		''' to the WhereClause caches, so WhereClauseReset leaves it untouched.
		''' </summary>
		Public Property XMLEvento_evtp() As UAUADODB.Field
			Get
				Return Me._XMLEvento_evtp
			End Get
			Set
				Me._XMLEvento_evtp = value
			End Set
		End Property

		Public Property UsrAlt_evtp() As UAUADODB.Field
			Get
				Return Me._UsrAlt_evtp
			End Get
			Set
				Me._UsrAlt_evtp = value
			End Set
		End Property

		Public Property CodObr_evtp() As UAUADODB.Field
			Get
				Return Me._CodObr_evtp
			End Get
			Set
				Me._CodObr_evtp = value
			End Set
		End Property

		Public Property CodEmpEvtcRetif_evtp() As UAUADODB.Field
			Get
				Return Me._CodEmpEvtcRetif_evtp
			End Get
			Set
				Me._CodEmpEvtcRetif_evtp = value
			End Set
		End Property

		Public Property NumSeqEvtcRetif_evtp() As UAUADODB.Field
			Get
				Return Me._NumSeqEvtcRetif_evtp
			End Get
			Set
				Me._NumSeqEvtcRetif_evtp = value
			End Set
		End Property

		Public Property NumCapRH_evtp() As UAUADODB.Field
			Get
				Return Me._NumCapRH_evtp
			End Get
			Set
				Me._NumCapRH_evtp = value
			End Set
		End Property

		Public Property DataFolha_evtp() As UAUADODB.Field
			Get
				Return Me._DataFolha_evtp
			End Get
			Set
				Me._DataFolha_evtp = value
			End Set
		End Property

		Public Property VersaoLayout_evtp() As UAUADODB.Field
			Get
				Return Me._VersaoLayout_evtp
			End Get
			Set
				Me._VersaoLayout_evtp = value
			End Set
		End Property

		Public Property CodResposta_evtp() As UAUADODB.Field
			Get
				Return Me._CodResposta_evtp
			End Get
			Set
				Me._CodResposta_evtp = value
			End Set
		End Property

		Public Property DataInicio_evtp() As UAUADODB.Field
			Get
				Return Me._DataInicio_evtp
			End Get
			Set
				Me._DataInicio_evtp = value
			End Set
		End Property

		Public Property DataTermino_evtp() As UAUADODB.Field
			Get
				Return Me._DataTermino_evtp
			End Get
			Set
				Me._DataTermino_evtp = value
			End Set
		End Property

		''' <summary>
		''' Has no counterpart in the query-building path above. These Field references are only
		''' stored and returned, never added to the entity's Query by this class.
		''' </summary>
		Public Property ReciboManual_evtp() As UAUADODB.Field
			Get
				Return Me._ReciboManual_evtp
			End Get
			Set
				Me._ReciboManual_evtp = value
			End Set
		End Property

	End Class

End Class
