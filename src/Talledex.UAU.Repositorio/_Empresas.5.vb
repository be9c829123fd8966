' Builds equality filters on the company columns of the query owned by a _Empresas entity, and
' declares the per-column state of its aggregate clause. TearOffWhereParameter makes a new
' WhereParameter each time one of its properties is read, and registers it with the entity's Query
' under QuerySource straight away. The WhereClause properties wrap those reads with one cache
' field per column: the first read registers a filter, and later reads return that same object
' instead of adding another. WhereClauseReset clears those caches and flushes the query's where
' parameters in one step, so the caches and the query's filter list stay in step. AggregateClause
' here only keeps its entity, one cache slot per column and a tear-off reference.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Empresas
	Inherits SqlClientEntity

    Partial Public Class WhereClause

#Region "TearOff's class"

		''' <summary>
		''' ComVisible(False) keeps COM interop from exposing this nested type; the attribute is why
		''' System.Runtime.InteropServices is imported.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so that every property can reach the clause's private
			''' _entity, and through it the Query to add filters to. Nothing is checked here: if the
			''' clause is Nothing, the first property read fails with a NullReferenceException.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each property of this class does the same three steps: build a WhereParameter from
			''' the column name, that column's entry in Parameters and Operand.Equal, register it on
			''' the entity's Query for QuerySource, then return it. Nothing is cached, so every read
			''' adds one more condition. Reading Codigo_emp twice leaves two Codigo_emp filters on
			''' the query.
			''' </summary>
			Public ReadOnly Property Codigo_emp() As WhereParameter
				Get
					' The column name string and the Parameters member are paired by hand in every
					' property. Equal is the comparison each one starts with.
					Dim where As WhereParameter = New WhereParameter("Codigo_emp", Parameters.Codigo_emp, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so just reading the property changes
					' the query. Code that touches these properties in a loop adds a filter on
					' each pass.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Desc_emp", Parameters.Desc_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CGC_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CGC_emp", Parameters.CGC_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IE_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IE_emp", Parameters.IE_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Endereco_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Endereco_emp", Parameters.Endereco_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Setor_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Setor_emp", Parameters.Setor_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cidade_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cidade_emp", Parameters.Cidade_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UF_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UF_emp", Parameters.UF_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CEP_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CEP_emp", Parameters.CEP_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fone_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Fone_emp", Parameters.Fone_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fax_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Fax_emp", Parameters.Fax_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The WhereClause property of the same name reads this getter once and keeps the
			''' result. Calling this one directly goes around that cache and registers another
			''' filter every time.
			''' </summary>
			Public ReadOnly Property RedIcms_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RedIcms_emp", Parameters.RedIcms_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IpiIsenta_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IpiIsenta_emp", Parameters.IpiIsenta_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AtInat_emp", Parameters.AtInat_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEmPresaNet_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodEmPresaNet_emp", Parameters.CodEmPresaNet_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_Emp", Parameters.Anexos_Emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InscrMunic_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InscrMunic_emp", Parameters.InscrMunic_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaFolha_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaFolha_emp", Parameters.EmpresaFolha_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCid_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCid_emp", Parameters.NumCid_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Trace: tearOff.Email_emp read three times gives three separate WhereParameter
			''' objects and three Email_emp conditions on the query. WhereClause.Email_emp read
			''' three times gives one object and one condition.
			''' </summary>
			Public ReadOnly Property Email_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Email_emp", Parameters.Email_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoInsc_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoInsc_emp", Parameters.TipoInsc_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEnd_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumEnd_emp", Parameters.NumEnd_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OptSimples_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OptSimples_emp", Parameters.OptSimples_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeSocio_Emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QtdeSocio_Emp", Parameters.QtdeSocio_Emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DDDFone_Emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DDDFone_Emp", Parameters.DDDFone_Emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DDDFax_Emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DDDFax_Emp", Parameters.DDDFax_Emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IncetivadorCultural_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IncetivadorCultural_emp", Parameters.IncetivadorCultural_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdxCorrPat_Emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIdxCorrPat_Emp", Parameters.CodIdxCorrPat_Emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdxIndPat_Emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIdxIndPat_Emp", Parameters.CodIdxIndPat_Emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like the other columns, this one is built with Operand.Equal whatever values the
			''' column holds.
			''' </summary>
			Public ReadOnly Property DataSimples_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataSimples_emp", Parameters.DataSimples_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsNIRE_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InsNIRE_emp", Parameters.InsNIRE_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsSuframa_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InsSuframa_emp", Parameters.InsSuframa_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBrr_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumBrr_emp", Parameters.NumBrr_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLogr_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumLogr_emp", Parameters.NumLogr_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesEmpresa_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodPesEmpresa_emp", Parameters.CodPesEmpresa_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGrupo_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodGrupo_emp", Parameters.CodGrupo_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last column of the tear-off. A new column needs an entry here, a cached property in
			''' WhereClause and a line in WhereClauseReset; otherwise a reset leaves that column's
			''' cache pointing at a flushed filter.
			''' </summary>
			Public ReadOnly Property NomeFantasia_emp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NomeFantasia_emp", Parameters.NomeFantasia_emp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor and never reassigned in this class. It is the tear-off's
			''' only route to the entity and its Query.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Gets the RedIcms_emp filter lazily. On the first read _RedIcms_emp_W is Nothing, so the
		''' tear-off getter runs and registers one equality filter; later reads return the cached
		''' object and add nothing. Reading this property three times leaves one filter on the
		''' query.
		''' </summary>
		Public ReadOnly Property RedIcms_emp() As WhereParameter
			Get
				' Nothing means no filter for this column has been registered since the field was
				' last cleared by WhereClauseReset.
				If _RedIcms_emp_W Is Nothing Then
					_RedIcms_emp_W = TearOff.RedIcms_emp
				End If
				Return _RedIcms_emp_W
			End Get
		End Property

		Public ReadOnly Property IpiIsenta_emp() As WhereParameter
			Get
				If _IpiIsenta_emp_W Is Nothing Then
					_IpiIsenta_emp_W = TearOff.IpiIsenta_emp
				End If
				Return _IpiIsenta_emp_W
			End Get
		End Property

		''' <summary>
		''' Same lazy rule for AtInat_emp: the cache field is filled by the tear-off getter, which
		''' has already added the parameter to the query by the time it is stored here.
		''' </summary>
		Public ReadOnly Property AtInat_emp() As WhereParameter
			Get
				If _AtInat_emp_W Is Nothing Then
					_AtInat_emp_W = TearOff.AtInat_emp
				End If
				Return _AtInat_emp_W
			End Get
		End Property

		Public ReadOnly Property CodEmPresaNet_emp() As WhereParameter
			Get
				If _CodEmPresaNet_emp_W Is Nothing Then
					_CodEmPresaNet_emp_W = TearOff.CodEmPresaNet_emp
				End If
				Return _CodEmPresaNet_emp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Emp() As WhereParameter
			Get
				If _Anexos_Emp_W Is Nothing Then
					_Anexos_Emp_W = TearOff.Anexos_Emp
				End If
				Return _Anexos_Emp_W
			End Get
		End Property

		Public ReadOnly Property InscrMunic_emp() As WhereParameter
			Get
				If _InscrMunic_emp_W Is Nothing Then
					_InscrMunic_emp_W = TearOff.InscrMunic_emp
				End If
				Return _InscrMunic_emp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaFolha_emp() As WhereParameter
			Get
				If _EmpresaFolha_emp_W Is Nothing Then
					_EmpresaFolha_emp_W = TearOff.EmpresaFolha_emp
				End If
				Return _EmpresaFolha_emp_W
			End Get
		End Property

		Public ReadOnly Property NumCid_emp() As WhereParameter
			Get
				If _NumCid_emp_W Is Nothing Then
					_NumCid_emp_W = TearOff.NumCid_emp
				End If
				Return _NumCid_emp_W
			End Get
		End Property

		''' <summary>
		''' A second read after WhereClauseReset finds the field at Nothing again, so it registers a
		''' fresh Email_emp filter on the now-empty where list.
		''' </summary>
		Public ReadOnly Property Email_emp() As WhereParameter
			Get
				If _Email_emp_W Is Nothing Then
					_Email_emp_W = TearOff.Email_emp
				End If
				Return _Email_emp_W
			End Get
		End Property

		Public ReadOnly Property TipoInsc_emp() As WhereParameter
			Get
				If _TipoInsc_emp_W Is Nothing Then
					_TipoInsc_emp_W = TearOff.TipoInsc_emp
				End If
				Return _TipoInsc_emp_W
			End Get
		End Property

		Public ReadOnly Property NumEnd_emp() As WhereParameter
			Get
				If _NumEnd_emp_W Is Nothing Then
					_NumEnd_emp_W = TearOff.NumEnd_emp
				End If
				Return _NumEnd_emp_W
			End Get
		End Property

		Public ReadOnly Property OptSimples_emp() As WhereParameter
			Get
				If _OptSimples_emp_W Is Nothing Then
					_OptSimples_emp_W = TearOff.OptSimples_emp
				End If
				Return _OptSimples_emp_W
			End Get
		End Property

		''' <summary>
		''' The value handed back is exactly the object the tear-off registered, not a rebuilt one.
		''' Comparing two reads by reference gives True until a reset.
		''' </summary>
		Public ReadOnly Property QtdeSocio_Emp() As WhereParameter
			Get
				If _QtdeSocio_Emp_W Is Nothing Then
					_QtdeSocio_Emp_W = TearOff.QtdeSocio_Emp
				End If
				Return _QtdeSocio_Emp_W
			End Get
		End Property

		Public ReadOnly Property DDDFone_Emp() As WhereParameter
			Get
				If _DDDFone_Emp_W Is Nothing Then
					_DDDFone_Emp_W = TearOff.DDDFone_Emp
				End If
				Return _DDDFone_Emp_W
			End Get
		End Property

		Public ReadOnly Property DDDFax_Emp() As WhereParameter
			Get
				If _DDDFax_Emp_W Is Nothing Then
					_DDDFax_Emp_W = TearOff.DDDFax_Emp
				End If
				Return _DDDFax_Emp_W
			End Get
		End Property

		Public ReadOnly Property IncetivadorCultural_emp() As WhereParameter
			Get
				If _IncetivadorCultural_emp_W Is Nothing Then
					_IncetivadorCultural_emp_W = TearOff.IncetivadorCultural_emp
				End If
				Return _IncetivadorCultural_emp_W
			End Get
		End Property

		Public ReadOnly Property CodIdxCorrPat_Emp() As WhereParameter
			Get
				If _CodIdxCorrPat_Emp_W Is Nothing Then
					_CodIdxCorrPat_Emp_W = TearOff.CodIdxCorrPat_Emp
				End If
				Return _CodIdxCorrPat_Emp_W
			End Get
		End Property

		Public ReadOnly Property CodIdxIndPat_Emp() As WhereParameter
			Get
				If _CodIdxIndPat_Emp_W Is Nothing Then
					_CodIdxIndPat_Emp_W = TearOff.CodIdxIndPat_Emp
				End If
				Return _CodIdxIndPat_Emp_W
			End Get
		End Property

		''' <summary>
		''' Lazy caching as above. The first read of DataSimples_emp decides when its condition is
		''' added relative to the other columns' conditions.
		''' </summary>
		Public ReadOnly Property DataSimples_emp() As WhereParameter
			Get
				If _DataSimples_emp_W Is Nothing Then
					_DataSimples_emp_W = TearOff.DataSimples_emp
				End If
				Return _DataSimples_emp_W
			End Get
		End Property

		Public ReadOnly Property InsNIRE_emp() As WhereParameter
			Get
				If _InsNIRE_emp_W Is Nothing Then
					_InsNIRE_emp_W = TearOff.InsNIRE_emp
				End If
				Return _InsNIRE_emp_W
			End Get
		End Property

		Public ReadOnly Property InsSuframa_emp() As WhereParameter
			Get
				If _InsSuframa_emp_W Is Nothing Then
					_InsSuframa_emp_W = TearOff.InsSuframa_emp
				End If
				Return _InsSuframa_emp_W
			End Get
		End Property

		Public ReadOnly Property NumBrr_emp() As WhereParameter
			Get
				If _NumBrr_emp_W Is Nothing Then
					_NumBrr_emp_W = TearOff.NumBrr_emp
				End If
				Return _NumBrr_emp_W
			End Get
		End Property

		Public ReadOnly Property NumLogr_emp() As WhereParameter
			Get
				If _NumLogr_emp_W Is Nothing Then
					_NumLogr_emp_W = TearOff.NumLogr_emp
				End If
				Return _NumLogr_emp_W
			End Get
		End Property

		''' <summary>
		''' Cached through the matching tear-off property, so each read hands back the same
		''' registered filter until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property CodPesEmpresa_emp() As WhereParameter
			Get
				If _CodPesEmpresa_emp_W Is Nothing Then
					_CodPesEmpresa_emp_W = TearOff.CodPesEmpresa_emp
				End If
				Return _CodPesEmpresa_emp_W
			End Get
		End Property

		Public ReadOnly Property CodGrupo_emp() As WhereParameter
			Get
				If _CodGrupo_emp_W Is Nothing Then
					_CodGrupo_emp_W = TearOff.CodGrupo_emp
				End If
				Return _CodGrupo_emp_W
			End Get
		End Property

		''' <summary>
		''' Last cached column property. Its field is cleared in WhereClauseReset along with every
		''' other column's field.
		''' </summary>
		Public ReadOnly Property NomeFantasia_emp() As WhereParameter
			Get
				If _NomeFantasia_emp_W Is Nothing Then
					_NomeFantasia_emp_W = TearOff.NomeFantasia_emp
				End If
				Return _NomeFantasia_emp_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to having no filters: each column cache is dropped, then the entity's
		''' query discards its registered where parameters. Both halves are needed. Flushing alone
		''' would leave these properties returning objects no longer in the query. Clearing alone
		''' would let the next read register a second filter next to the old one.
		''' </summary>
		Public Sub WhereClauseReset()

		' Every column's cache field is cleared, including ones whose property has not been read,
		' so the next read of any column starts from Nothing.
		_Codigo_emp_W = Nothing
		_Desc_emp_W = Nothing
		_CGC_emp_W = Nothing
		_IE_emp_W = Nothing
		_Endereco_emp_W = Nothing
		_Setor_emp_W = Nothing
		_Cidade_emp_W = Nothing
		_UF_emp_W = Nothing
		_CEP_emp_W = Nothing
		_Fone_emp_W = Nothing
		_Fax_emp_W = Nothing
		_RedIcms_emp_W = Nothing
		_IpiIsenta_emp_W = Nothing
		_AtInat_emp_W = Nothing
		_CodEmPresaNet_emp_W = Nothing
		_Anexos_Emp_W = Nothing
		_InscrMunic_emp_W = Nothing
		_EmpresaFolha_emp_W = Nothing
		_NumCid_emp_W = Nothing
		_Email_emp_W = Nothing
		_TipoInsc_emp_W = Nothing
		_NumEnd_emp_W = Nothing
		_OptSimples_emp_W = Nothing
		_QtdeSocio_Emp_W = Nothing
		_DDDFone_Emp_W = Nothing
		_DDDFax_Emp_W = Nothing
		_IncetivadorCultural_emp_W = Nothing
		_CodIdxCorrPat_Emp_W = Nothing
		_CodIdxIndPat_Emp_W = Nothing
		_DataSimples_emp_W = Nothing
		_InsNIRE_emp_W = Nothing
		_InsSuframa_emp_W = Nothing
		_NumBrr_emp_W = Nothing
		_NumLogr_emp_W = Nothing
		_CodPesEmpresa_emp_W = Nothing
		_CodGrupo_emp_W = Nothing
		_NomeFantasia_emp_W = Nothing
			' The flush targets the same entity's Query that the tear-off getters add to, so the
			' query's where list and the now-empty caches agree afterwards.
			Me._entity.Query.FlushWhereParameters()

		End Sub

    End Class

#Region "AggregateClause"
	<ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' Stores the entity that the aggregate parameters belong to. This clause holds the entity
		''' directly, whereas the where tear-off reaches it through its clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' One slot per column, each starting as Nothing, in the same order as the where clause's
		''' fields. The names keep the _W suffix even though they hold AggregateParameter values.
		''' </summary>
		Private _Codigo_emp_W As AggregateParameter = Nothing
		Private _Desc_emp_W As AggregateParameter = Nothing
		Private _CGC_emp_W As AggregateParameter = Nothing
		Private _IE_emp_W As AggregateParameter = Nothing
		Private _Endereco_emp_W As AggregateParameter = Nothing
		Private _Setor_emp_W As AggregateParameter = Nothing
		Private _Cidade_emp_W As AggregateParameter = Nothing
		Private _UF_emp_W As AggregateParameter = Nothing
		Private _CEP_emp_W As AggregateParameter = Nothing
		Private _Fone_emp_W As AggregateParameter = Nothing
		Private _Fax_emp_W As AggregateParameter = Nothing
		Private _RedIcms_emp_W As AggregateParameter = Nothing
		Private _IpiIsenta_emp_W As AggregateParameter = Nothing
		Private _AtInat_emp_W As AggregateParameter = Nothing
		Private _CodEmPresaNet_emp_W As AggregateParameter = Nothing
		Private _Anexos_Emp_W As AggregateParameter = Nothing
		Private _InscrMunic_emp_W As AggregateParameter = Nothing
		Private _EmpresaFolha_emp_W As AggregateParameter = Nothing
		Private _NumCid_emp_W As AggregateParameter = Nothing
		Private _Email_emp_W As AggregateParameter = Nothing
		Private _TipoInsc_emp_W As AggregateParameter = Nothing
		Private _NumEnd_emp_W As AggregateParameter = Nothing
		Private _OptSimples_emp_W As AggregateParameter = Nothing
		Private _QtdeSocio_Emp_W As AggregateParameter = Nothing
		Private _DDDFone_Emp_W As AggregateParameter = Nothing
		Private _DDDFax_Emp_W As AggregateParameter = Nothing
		Private _IncetivadorCultural_emp_W As AggregateParameter = Nothing
		Private _CodIdxCorrPat_Emp_W As AggregateParameter = Nothing
		Private _CodIdxIndPat_Emp_W As AggregateParameter = Nothing
		Private _DataSimples_emp_W As AggregateParameter = Nothing
		Private _InsNIRE_emp_W As AggregateParameter = Nothing
		Private _InsSuframa_emp_W As AggregateParameter = Nothing
		Private _NumBrr_emp_W As AggregateParameter = Nothing
		Private _NumLogr_emp_W As AggregateParameter = Nothing
		Private _CodPesEmpresa_emp_W As AggregateParameter = Nothing
		Private _CodGrupo_emp_W As AggregateParameter = Nothing
		Private _NomeFantasia_emp_W As AggregateParameter = Nothing

		''' <summary>
		''' Set only by the constructor.
		''' </summary>
		Private _entity As BusinessEntity

		''' <summary>
		''' Has no initializer and the constructor leaves it unset, so it stays Nothing until
		''' something assigns it.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

	End Class
#End Region

End Class
