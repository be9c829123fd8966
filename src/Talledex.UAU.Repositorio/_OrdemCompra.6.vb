' Builds the aggregate part of a query over the columns of _OrdemCompra: each column property
' creates an AggregateParameter from the column's name and its Parameters entry and registers it
' on the owning entity's Query. AggregateClause holds the entity and a lazily created
' TearOffAggregateParameter. The tear-off registers a new parameter on every read, while the
' clause's own same-named properties call the tear-off once and cache the result in a per-column
' field. AggregateClauseReset clears every cached field and then calls FlushAggregateParameters on
' the query, so reads after a reset go through the tear-off and register again. A non-Nothing
' entity is needed before any column property is read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _OrdemCompra
	Inherits SqlClientEntity

	#Region "AggregateClause"
       <System.Runtime.InteropServices.ComVisible(False)> _
       Partial Public Class AggregateClause
       
           ''' <summary>
           ''' The entity passed here is the clause's only link to the query, and nothing checks it.
           ''' Passing Nothing only fails later, with a NullReferenceException on the first column
           ''' read or on AggregateClauseReset.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub
           
		''' <summary>
		''' The tear-off is created on first use and kept for the life of the clause, so every
		''' cached column property and every direct caller share one tear-off instance. The tear-off
		''' itself keeps no per-column state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' A Nothing field means no tear-off has been built yet. The check runs on every
				' read, but the constructor runs only once per clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the parent clause. The column getters below reach the entity through
			''' _clause._entity, which works because a nested class can read the private fields of
			''' the class that contains it.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read of a tear-off property builds a brand-new AggregateParameter and appends it to
		''' the query, so reading Empresa_Ocp twice here registers the column twice. This is the way
		''' to put one column into the aggregate more than once. It also means that even a debugger
		''' evaluating this getter adds a parameter.
		''' </summary>
		Public ReadOnly Property Empresa_Ocp() As AggregateParameter
			Get
				' The string is the name given to the parameter and is paired with the matching
				' Parameters entry. Both are set side by side here, with nothing checking that
				' they name the same column.
				Dim where As AggregateParameter = New AggregateParameter("Empresa_Ocp", Parameters.Empresa_Ocp)
				' Registration happens before the return, so the caller gets back the very object
				' the query holds. AggregateParameter is a reference type (the clause compares it
				' with Is Nothing), so any change made through the returned reference affects the
				' registered parameter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Obra_Ocp follows the same build, register and return steps as Empresa_Ocp. It has no
		''' cache, so each read adds another parameter.
		''' </summary>
		Public ReadOnly Property Obra_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Obra_Ocp", Parameters.Obra_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' NumeroOC_Ocp uses the identical pattern. Reading it three times in a loop leaves three
		''' NumeroOC_Ocp parameters on the query.
		''' </summary>
		Public ReadOnly Property NumeroOC_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumeroOC_Ocp", Parameters.NumeroOC_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This getter is uncached as well. Callers that want CodForn_Ocp registered at most once
		''' should read AggregateClause.CodForn_Ocp, which wraps this getter and stores its result.
		''' </summary>
		Public ReadOnly Property CodForn_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodForn_Ocp", Parameters.CodForn_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataGer_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataGer_Ocp", Parameters.DataGer_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Usuario_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Usuario_Ocp", Parameters.Usuario_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObsPag_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ObsPag_Ocp", Parameters.ObsPag_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EndPag_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EndPag_Ocp", Parameters.EndPag_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObsEntreg_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ObsEntreg_Ocp", Parameters.ObsEntreg_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EndEntr_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EndEntr_Ocp", Parameters.EndEntr_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contato_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Contato_Ocp", Parameters.Contato_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Tipo_Ocp", Parameters.Tipo_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpPaga_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmpPaga_Ocp", Parameters.EmpPaga_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpFatura_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmpFatura_Ocp", Parameters.EmpFatura_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Desc_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Desc_Ocp", Parameters.Desc_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPgto_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoPgto_Ocp", Parameters.TipoPgto_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TemFrete_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TemFrete_Ocp", Parameters.TemFrete_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoEndPag_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoEndPag_Ocp", Parameters.TipoEndPag_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoEndEntr_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoEndEntr_Ocp", Parameters.TipoEndEntr_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCot_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumCot_Ocp", Parameters.NumCot_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Origem_Ocp", Parameters.Origem_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Obs_Ocp", Parameters.Obs_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TransfCusto_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TransfCusto_Ocp", Parameters.TransfCusto_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Anexos_Ocp", Parameters.Anexos_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The decimal-place columns (CasaDecQtde_Ocp here, CasaDecPreco_Ocp next) are registered
		''' exactly like the text and date columns. The getter does no type-specific handling.
		''' </summary>
		Public ReadOnly Property CasaDecQtde_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CasaDecQtde_Ocp", Parameters.CasaDecQtde_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CasaDecPreco_Ocp", Parameters.CasaDecPreco_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumAc_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumAc_Ocp", Parameters.NumAc_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusEnvio_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("StatusEnvio_Ocp", Parameters.StatusEnvio_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEnvioEmail_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataEnvioEmail_Ocp", Parameters.DataEnvioEmail_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EMailFornecedor_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EMailFornecedor_Ocp", Parameters.EMailFornecedor_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QuemConfReceb_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QuemConfReceb_Ocp", Parameters.QuemConfReceb_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataConfReceb_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataConfReceb_Ocp", Parameters.DataConfReceb_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEntreg_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeDiasEntreg_Ocp", Parameters.QtdeDiasEntreg_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' StatusConfForn_Ocp registers the same way. None of these getters checks its input, and
		''' none can return Nothing, because each returns the parameter it just built.
		''' </summary>
		Public ReadOnly Property StatusConfForn_Ocp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("StatusConfForn_Ocp", Parameters.StatusConfForn_Ocp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

			''' <summary>
			''' Set once by the constructor and never reassigned. It is the tear-off's only path
			''' back to the entity and its query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached wrapper. The first read calls TearOff.Empresa_Ocp, which registers one parameter,
		''' and stores the result; later reads return that same object without touching the query.
		''' Reading this three times therefore leaves one Empresa_Ocp parameter registered, against
		''' three if TearOff.Empresa_Ocp were read three times.
		''' </summary>
		Public ReadOnly Property Empresa_Ocp() As AggregateParameter 
			Get
				' A Nothing field means the column has not been registered through this property
				' since construction or since the last AggregateClauseReset. That value is what
				' triggers a fresh registration.
				If _Empresa_Ocp_W Is Nothing Then
					_Empresa_Ocp_W = TearOff.Empresa_Ocp
				End If
				Return _Empresa_Ocp_W
			End Get
		End Property

		''' <summary>
		''' Obra_Ocp is cached the same way. Its field _Obra_Ocp_W is cleared only by
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Obra_Ocp() As AggregateParameter 
			Get
				If _Obra_Ocp_W Is Nothing Then
					_Obra_Ocp_W = TearOff.Obra_Ocp
				End If
				Return _Obra_Ocp_W
			End Get
		End Property

		Public ReadOnly Property NumeroOC_Ocp() As AggregateParameter 
			Get
				If _NumeroOC_Ocp_W Is Nothing Then
					_NumeroOC_Ocp_W = TearOff.NumeroOC_Ocp
				End If
				Return _NumeroOC_Ocp_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Ocp() As AggregateParameter 
			Get
				If _CodForn_Ocp_W Is Nothing Then
					_CodForn_Ocp_W = TearOff.CodForn_Ocp
				End If
				Return _CodForn_Ocp_W
			End Get
		End Property

		Public ReadOnly Property DataGer_Ocp() As AggregateParameter 
			Get
				If _DataGer_Ocp_W Is Nothing Then
					_DataGer_Ocp_W = TearOff.DataGer_Ocp
				End If
				Return _DataGer_Ocp_W
			End Get
		End Property

		Public ReadOnly Property Usuario_Ocp() As AggregateParameter 
			Get
				If _Usuario_Ocp_W Is Nothing Then
					_Usuario_Ocp_W = TearOff.Usuario_Ocp
				End If
				Return _Usuario_Ocp_W
			End Get
		End Property

		Public ReadOnly Property ObsPag_Ocp() As AggregateParameter 
			Get
				If _ObsPag_Ocp_W Is Nothing Then
					_ObsPag_Ocp_W = TearOff.ObsPag_Ocp
				End If
				Return _ObsPag_Ocp_W
			End Get
		End Property

		Public ReadOnly Property EndPag_Ocp() As AggregateParameter 
			Get
				If _EndPag_Ocp_W Is Nothing Then
					_EndPag_Ocp_W = TearOff.EndPag_Ocp
				End If
				Return _EndPag_Ocp_W
			End Get
		End Property

		Public ReadOnly Property ObsEntreg_Ocp() As AggregateParameter 
			Get
				If _ObsEntreg_Ocp_W Is Nothing Then
					_ObsEntreg_Ocp_W = TearOff.ObsEntreg_Ocp
				End If
				Return _ObsEntreg_Ocp_W
			End Get
		End Property

		Public ReadOnly Property EndEntr_Ocp() As AggregateParameter 
			Get
				If _EndEntr_Ocp_W Is Nothing Then
					_EndEntr_Ocp_W = TearOff.EndEntr_Ocp
				End If
				Return _EndEntr_Ocp_W
			End Get
		End Property

		Public ReadOnly Property Contato_Ocp() As AggregateParameter 
			Get
				If _Contato_Ocp_W Is Nothing Then
					_Contato_Ocp_W = TearOff.Contato_Ocp
				End If
				Return _Contato_Ocp_W
			End Get
		End Property

		''' <summary>
		''' Reading the cached Tipo_Ocp after TearOff.Tipo_Ocp has already been read still registers
		''' a second parameter. The cache only knows about reads made through this property.
		''' </summary>
		Public ReadOnly Property Tipo_Ocp() As AggregateParameter 
			Get
				If _Tipo_Ocp_W Is Nothing Then
					_Tipo_Ocp_W = TearOff.Tipo_Ocp
				End If
				Return _Tipo_Ocp_W
			End Get
		End Property

		Public ReadOnly Property EmpPaga_Ocp() As AggregateParameter 
			Get
				If _EmpPaga_Ocp_W Is Nothing Then
					_EmpPaga_Ocp_W = TearOff.EmpPaga_Ocp
				End If
				Return _EmpPaga_Ocp_W
			End Get
		End Property

		Public ReadOnly Property EmpFatura_Ocp() As AggregateParameter 
			Get
				If _EmpFatura_Ocp_W Is Nothing Then
					_EmpFatura_Ocp_W = TearOff.EmpFatura_Ocp
				End If
				Return _EmpFatura_Ocp_W
			End Get
		End Property

		Public ReadOnly Property Desc_Ocp() As AggregateParameter 
			Get
				If _Desc_Ocp_W Is Nothing Then
					_Desc_Ocp_W = TearOff.Desc_Ocp
				End If
				Return _Desc_Ocp_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_Ocp() As AggregateParameter 
			Get
				If _TipoPgto_Ocp_W Is Nothing Then
					_TipoPgto_Ocp_W = TearOff.TipoPgto_Ocp
				End If
				Return _TipoPgto_Ocp_W
			End Get
		End Property

		Public ReadOnly Property TemFrete_Ocp() As AggregateParameter 
			Get
				If _TemFrete_Ocp_W Is Nothing Then
					_TemFrete_Ocp_W = TearOff.TemFrete_Ocp
				End If
				Return _TemFrete_Ocp_W
			End Get
		End Property

		Public ReadOnly Property TipoEndPag_Ocp() As AggregateParameter 
			Get
				If _TipoEndPag_Ocp_W Is Nothing Then
					_TipoEndPag_Ocp_W = TearOff.TipoEndPag_Ocp
				End If
				Return _TipoEndPag_Ocp_W
			End Get
		End Property

		''' <summary>
		''' The cache and the tear-off do not share results. The object returned here is never one
		''' that a direct tear-off read produced.
		''' </summary>
		Public ReadOnly Property TipoEndEntr_Ocp() As AggregateParameter 
			Get
				If _TipoEndEntr_Ocp_W Is Nothing Then
					_TipoEndEntr_Ocp_W = TearOff.TipoEndEntr_Ocp
				End If
				Return _TipoEndEntr_Ocp_W
			End Get
		End Property

		Public ReadOnly Property NumCot_Ocp() As AggregateParameter 
			Get
				If _NumCot_Ocp_W Is Nothing Then
					_NumCot_Ocp_W = TearOff.NumCot_Ocp
				End If
				Return _NumCot_Ocp_W
			End Get
		End Property

		Public ReadOnly Property Origem_Ocp() As AggregateParameter 
			Get
				If _Origem_Ocp_W Is Nothing Then
					_Origem_Ocp_W = TearOff.Origem_Ocp
				End If
				Return _Origem_Ocp_W
			End Get
		End Property

		Public ReadOnly Property Obs_Ocp() As AggregateParameter 
			Get
				If _Obs_Ocp_W Is Nothing Then
					_Obs_Ocp_W = TearOff.Obs_Ocp
				End If
				Return _Obs_Ocp_W
			End Get
		End Property

		Public ReadOnly Property TransfCusto_Ocp() As AggregateParameter 
			Get
				If _TransfCusto_Ocp_W Is Nothing Then
					_TransfCusto_Ocp_W = TearOff.TransfCusto_Ocp
				End If
				Return _TransfCusto_Ocp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Ocp() As AggregateParameter 
			Get
				If _Anexos_Ocp_W Is Nothing Then
					_Anexos_Ocp_W = TearOff.Anexos_Ocp
				End If
				Return _Anexos_Ocp_W
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_Ocp() As AggregateParameter 
			Get
				If _CasaDecQtde_Ocp_W Is Nothing Then
					_CasaDecQtde_Ocp_W = TearOff.CasaDecQtde_Ocp
				End If
				Return _CasaDecQtde_Ocp_W
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_Ocp() As AggregateParameter 
			Get
				If _CasaDecPreco_Ocp_W Is Nothing Then
					_CasaDecPreco_Ocp_W = TearOff.CasaDecPreco_Ocp
				End If
				Return _CasaDecPreco_Ocp_W
			End Get
		End Property

		Public ReadOnly Property NumAc_Ocp() As AggregateParameter 
			Get
				If _NumAc_Ocp_W Is Nothing Then
					_NumAc_Ocp_W = TearOff.NumAc_Ocp
				End If
				Return _NumAc_Ocp_W
			End Get
		End Property

		Public ReadOnly Property StatusEnvio_Ocp() As AggregateParameter 
			Get
				If _StatusEnvio_Ocp_W Is Nothing Then
					_StatusEnvio_Ocp_W = TearOff.StatusEnvio_Ocp
				End If
				Return _StatusEnvio_Ocp_W
			End Get
		End Property

		Public ReadOnly Property DataEnvioEmail_Ocp() As AggregateParameter 
			Get
				If _DataEnvioEmail_Ocp_W Is Nothing Then
					_DataEnvioEmail_Ocp_W = TearOff.DataEnvioEmail_Ocp
				End If
				Return _DataEnvioEmail_Ocp_W
			End Get
		End Property

		Public ReadOnly Property EMailFornecedor_Ocp() As AggregateParameter 
			Get
				If _EMailFornecedor_Ocp_W Is Nothing Then
					_EMailFornecedor_Ocp_W = TearOff.EMailFornecedor_Ocp
				End If
				Return _EMailFornecedor_Ocp_W
			End Get
		End Property

		Public ReadOnly Property QuemConfReceb_Ocp() As AggregateParameter 
			Get
				If _QuemConfReceb_Ocp_W Is Nothing Then
					_QuemConfReceb_Ocp_W = TearOff.QuemConfReceb_Ocp
				End If
				Return _QuemConfReceb_Ocp_W
			End Get
		End Property

		''' <summary>
		''' After a reset, the next read of DataConfReceb_Ocp returns a new object, not the one
		''' handed out before. Callers holding the old reference keep an object that the clause no
		''' longer tracks.
		''' </summary>
		Public ReadOnly Property DataConfReceb_Ocp() As AggregateParameter 
			Get
				If _DataConfReceb_Ocp_W Is Nothing Then
					_DataConfReceb_Ocp_W = TearOff.DataConfReceb_Ocp
				End If
				Return _DataConfReceb_Ocp_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasEntreg_Ocp() As AggregateParameter 
			Get
				If _QtdeDiasEntreg_Ocp_W Is Nothing Then
					_QtdeDiasEntreg_Ocp_W = TearOff.QtdeDiasEntreg_Ocp
				End If
				Return _QtdeDiasEntreg_Ocp_W
			End Get
		End Property

		Public ReadOnly Property StatusConfForn_Ocp() As AggregateParameter 
			Get
				If _StatusConfForn_Ocp_W Is Nothing Then
					_StatusConfForn_Ocp_W = TearOff.StatusConfForn_Ocp
				End If
				Return _StatusConfForn_Ocp_W
			End Get
		End Property

		''' <summary>
		''' ObsConfForn_Ocp follows the same cache-then-delegate pattern. TearOff.ObsConfForn_Ocp
		''' supplies the registered parameter on the first read.
		''' </summary>
		Public ReadOnly Property ObsConfForn_Ocp() As AggregateParameter 
			Get
				If _ObsConfForn_Ocp_W Is Nothing Then
					_ObsConfForn_Ocp_W = TearOff.ObsConfForn_Ocp
				End If
				Return _ObsConfForn_Ocp_W
			End Get
		End Property

	
		''' <summary>
		''' There is one cache field per column, each starting as Nothing so that the first read of
		''' the matching property registers it. AggregateClauseReset must clear every one of these,
		''' so adding a column means adding a field here, a property above and a line in the reset.
		''' </summary>
		Private _Empresa_Ocp_W As AggregateParameter = Nothing
		Private _Obra_Ocp_W As AggregateParameter = Nothing
		Private _NumeroOC_Ocp_W As AggregateParameter = Nothing
		Private _CodForn_Ocp_W As AggregateParameter = Nothing
		Private _DataGer_Ocp_W As AggregateParameter = Nothing
		Private _Usuario_Ocp_W As AggregateParameter = Nothing
		Private _ObsPag_Ocp_W As AggregateParameter = Nothing
		Private _EndPag_Ocp_W As AggregateParameter = Nothing
		Private _ObsEntreg_Ocp_W As AggregateParameter = Nothing
		Private _EndEntr_Ocp_W As AggregateParameter = Nothing
		Private _Contato_Ocp_W As AggregateParameter = Nothing
		Private _Tipo_Ocp_W As AggregateParameter = Nothing
		Private _EmpPaga_Ocp_W As AggregateParameter = Nothing
		Private _EmpFatura_Ocp_W As AggregateParameter = Nothing
		Private _Desc_Ocp_W As AggregateParameter = Nothing
		Private _TipoPgto_Ocp_W As AggregateParameter = Nothing
		Private _TemFrete_Ocp_W As AggregateParameter = Nothing
		Private _TipoEndPag_Ocp_W As AggregateParameter = Nothing
		Private _TipoEndEntr_Ocp_W As AggregateParameter = Nothing
		Private _NumCot_Ocp_W As AggregateParameter = Nothing
		Private _Origem_Ocp_W As AggregateParameter = Nothing
		Private _Obs_Ocp_W As AggregateParameter = Nothing
		Private _TransfCusto_Ocp_W As AggregateParameter = Nothing
		Private _Anexos_Ocp_W As AggregateParameter = Nothing
		Private _CasaDecQtde_Ocp_W As AggregateParameter = Nothing
		Private _CasaDecPreco_Ocp_W As AggregateParameter = Nothing
		Private _NumAc_Ocp_W As AggregateParameter = Nothing
		Private _StatusEnvio_Ocp_W As AggregateParameter = Nothing
		Private _DataEnvioEmail_Ocp_W As AggregateParameter = Nothing
		Private _EMailFornecedor_Ocp_W As AggregateParameter = Nothing
		Private _QuemConfReceb_Ocp_W As AggregateParameter = Nothing
		Private _DataConfReceb_Ocp_W As AggregateParameter = Nothing
		Private _QtdeDiasEntreg_Ocp_W As AggregateParameter = Nothing
		Private _StatusConfForn_Ocp_W As AggregateParameter = Nothing
		Private _ObsConfForn_Ocp_W As AggregateParameter = Nothing

		''' <summary>
		''' The owning entity, whose Query receives every registration and the flush in
		''' AggregateClauseReset.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backing field for TearOff. It stays Nothing until TearOff is first read and is not
		''' cleared by AggregateClauseReset, so the same tear-off serves reads both before and after
		''' a reset.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

           ''' <summary>
           ''' Returns the clause to its unregistered state by clearing each cached field and
           ''' flushing the query's aggregate parameters. Later reads of the cached properties then
           ''' build and register fresh parameters instead of returning ones from before the reset.
           ''' </summary>
           Public Sub AggregateClauseReset()

	
		' Clearing the fields is what lets each cached property go through TearOff again. A field
		' left set would keep returning its old object and would never call AddAggregateParameter.
		_Empresa_Ocp_W = Nothing
		_Obra_Ocp_W = Nothing
		_NumeroOC_Ocp_W = Nothing
		_CodForn_Ocp_W = Nothing
		_DataGer_Ocp_W = Nothing
		_Usuario_Ocp_W = Nothing
		_ObsPag_Ocp_W = Nothing
		_EndPag_Ocp_W = Nothing
		_ObsEntreg_Ocp_W = Nothing
		_EndEntr_Ocp_W = Nothing
		_Contato_Ocp_W = Nothing
		_Tipo_Ocp_W = Nothing
		_EmpPaga_Ocp_W = Nothing
		_EmpFatura_Ocp_W = Nothing
		_Desc_Ocp_W = Nothing
		_TipoPgto_Ocp_W = Nothing
		_TemFrete_Ocp_W = Nothing
		_TipoEndPag_Ocp_W = Nothing
		_TipoEndEntr_Ocp_W = Nothing
		_NumCot_Ocp_W = Nothing
		_Origem_Ocp_W = Nothing
		_Obs_Ocp_W = Nothing
		_TransfCusto_Ocp_W = Nothing
		_Anexos_Ocp_W = Nothing
		_CasaDecQtde_Ocp_W = Nothing
		_CasaDecPreco_Ocp_W = Nothing
		_NumAc_Ocp_W = Nothing
		_StatusEnvio_Ocp_W = Nothing
		_DataEnvioEmail_Ocp_W = Nothing
		_EMailFornecedor_Ocp_W = Nothing
		_QuemConfReceb_Ocp_W = Nothing
		_DataConfReceb_Ocp_W = Nothing
		_QtdeDiasEntreg_Ocp_W = Nothing
		_StatusConfForn_Ocp_W = Nothing
		_ObsConfForn_Ocp_W = Nothing
			' The flush runs after the fields are cleared and is the query-side half of the reset.
			' Calling it without clearing the fields would leave cached objects that the next
			' reads return without registering them again.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
	#End Region	

End Class
