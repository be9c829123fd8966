' Builds aggregate and join clauses over the _Empresas columns. Each column has a property on
' TearOffAggregateParameter. That property creates a new AggregateParameter from the column name
' and its Parameters entry, then registers it on the owning entity's Query. The AggregateClause
' property of the same name calls that tear-off property once and caches the result in a _W field,
' so repeated reads register a single parameter. AggregateClauseReset clears every cached field
' and flushes the query's aggregate parameters, after which the next read registers a fresh
' parameter. JoinClause wraps one JoinParameter: it forwards result-column changes to it and
' lazily builds a TearOffJoinParameter over it.
Imports System.Data.SqlClient


Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Empresas
	Inherits SqlClientEntity

		#Region "Where Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The tear-off is created on first read and kept for the life of this clause, so every
        ''' cached property below goes through the same instance. It is bound to Me, which is how
        ''' its getters reach this clause's entity and Query.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
				Get
                	If _tearOff Is Nothing Then
                    	_tearOff = new TearOffAggregateParameter(Me)
                	End If

                	return _tearOff
				End Get
        End Property

			#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' ComVisible(False) keeps this nested type from being exposed to COM, even when the
        ''' assembly as a whole is COM-visible.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The clause is kept only so the getters can reach _clause._entity.Query. A Nothing
            ''' clause is stored as given and raises a NullReferenceException at the first property
            ''' read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
				''' <summary>
				''' Unlike the cached property of the same name on AggregateClause, each read here
				''' builds and registers a new parameter. Reading Codigo_emp twice adds two
				''' parameters to the query, so a single entry per column comes only from the clause
				''' property.
				''' </summary>
				Public ReadOnly Property Codigo_emp() As AggregateParameter
					Get
						' The string literal and the Parameters member name the same column, here
						' and in every getter below. Adding or renaming a column means keeping
						' both in step.
						Dim where As AggregateParameter = New AggregateParameter("Codigo_emp", Parameters.Codigo_emp)
						' Registration happens inside the getter, so merely reading the property,
						' even from a debugger watch window, changes the query.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Desc_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Desc_emp", Parameters.Desc_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CGC_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CGC_emp", Parameters.CGC_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property IE_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("IE_emp", Parameters.IE_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Endereco_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Endereco_emp", Parameters.Endereco_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Setor_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Setor_emp", Parameters.Setor_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Cidade_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Cidade_emp", Parameters.Cidade_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UF_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("UF_emp", Parameters.UF_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CEP_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CEP_emp", Parameters.CEP_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Fone_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Fone_emp", Parameters.Fone_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Fax_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Fax_emp", Parameters.Fax_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property RedIcms_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("RedIcms_emp", Parameters.RedIcms_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property IpiIsenta_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("IpiIsenta_emp", Parameters.IpiIsenta_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property AtInat_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("AtInat_emp", Parameters.AtInat_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodEmPresaNet_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodEmPresaNet_emp", Parameters.CodEmPresaNet_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Anexos_Emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Anexos_Emp", Parameters.Anexos_Emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property InscrMunic_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("InscrMunic_emp", Parameters.InscrMunic_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EmpresaFolha_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("EmpresaFolha_emp", Parameters.EmpresaFolha_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCid_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumCid_emp", Parameters.NumCid_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Email_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Email_emp", Parameters.Email_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoInsc_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("TipoInsc_emp", Parameters.TipoInsc_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumEnd_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumEnd_emp", Parameters.NumEnd_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property OptSimples_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("OptSimples_emp", Parameters.OptSimples_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property QtdeSocio_Emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("QtdeSocio_Emp", Parameters.QtdeSocio_Emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DDDFone_Emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DDDFone_Emp", Parameters.DDDFone_Emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DDDFax_Emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DDDFax_Emp", Parameters.DDDFax_Emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property IncetivadorCultural_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("IncetivadorCultural_emp", Parameters.IncetivadorCultural_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodIdxCorrPat_Emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodIdxCorrPat_Emp", Parameters.CodIdxCorrPat_Emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodIdxIndPat_Emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodIdxIndPat_Emp", Parameters.CodIdxIndPat_Emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Every getter here builds its parameter from a fixed column-name literal.
				''' Renaming the property therefore does not change the column name the query
				''' receives.
				''' </summary>
				Public ReadOnly Property DataSimples_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("DataSimples_emp", Parameters.DataSimples_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property InsNIRE_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("InsNIRE_emp", Parameters.InsNIRE_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property InsSuframa_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("InsSuframa_emp", Parameters.InsSuframa_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumBrr_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumBrr_emp", Parameters.NumBrr_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumLogr_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumLogr_emp", Parameters.NumLogr_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodPesEmpresa_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodPesEmpresa_emp", Parameters.CodPesEmpresa_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodGrupo_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodGrupo_emp", Parameters.CodGrupo_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				''' <summary>
				''' This is the last tear-off getter. A new column needs a getter here, a cached
				''' property and _W field on AggregateClause, a line in AggregateClauseReset and a
				''' _J field on JoinClause, so that all the lists stay aligned.
				''' </summary>
				Public ReadOnly Property NomeFantasia_emp() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NomeFantasia_emp", Parameters.NomeFantasia_emp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


			''' <summary>
			''' Set once by the constructor; every tear-off getter dereferences it to reach the
			''' entity's Query.
			''' </summary>
			Private _clause as AggregateClause
        End Class
		#End Region	

		''' <summary>
		''' Lazy cache over TearOff.Codigo_emp: the first read registers one parameter and stores it
		''' in _Codigo_emp_W, and later reads return that same object without touching the query.
		''' Example: reading Codigo_emp three times adds one parameter, whereas reading
		''' TearOff.Codigo_emp three times adds three.
		''' </summary>
		Public ReadOnly Property Codigo_emp() As AggregateParameter 
			Get
				' A Nothing field is the only trigger for creating and registering a parameter,
				' which is why AggregateClauseReset sets these fields back to Nothing.
				If _Codigo_emp_W Is Nothing Then
					_Codigo_emp_W = TearOff.Codigo_emp
				End If
				Return _Codigo_emp_W
			End Get
		End Property

		Public ReadOnly Property Desc_emp() As AggregateParameter 
			Get
				If _Desc_emp_W Is Nothing Then
					_Desc_emp_W = TearOff.Desc_emp
				End If
				Return _Desc_emp_W
			End Get
		End Property

		''' <summary>
		''' Each column has its own _W field and the caches are independent. Reading CGC_emp and
		''' then IE_emp registers two parameters, one per column, and each later read of either adds
		''' nothing.
		''' </summary>
		Public ReadOnly Property CGC_emp() As AggregateParameter 
			Get
				If _CGC_emp_W Is Nothing Then
					_CGC_emp_W = TearOff.CGC_emp
				End If
				Return _CGC_emp_W
			End Get
		End Property

		Public ReadOnly Property IE_emp() As AggregateParameter 
			Get
				If _IE_emp_W Is Nothing Then
					_IE_emp_W = TearOff.IE_emp
				End If
				Return _IE_emp_W
			End Get
		End Property

		Public ReadOnly Property Endereco_emp() As AggregateParameter 
			Get
				If _Endereco_emp_W Is Nothing Then
					_Endereco_emp_W = TearOff.Endereco_emp
				End If
				Return _Endereco_emp_W
			End Get
		End Property

		Public ReadOnly Property Setor_emp() As AggregateParameter 
			Get
				If _Setor_emp_W Is Nothing Then
					_Setor_emp_W = TearOff.Setor_emp
				End If
				Return _Setor_emp_W
			End Get
		End Property

		Public ReadOnly Property Cidade_emp() As AggregateParameter 
			Get
				If _Cidade_emp_W Is Nothing Then
					_Cidade_emp_W = TearOff.Cidade_emp
				End If
				Return _Cidade_emp_W
			End Get
		End Property

		Public ReadOnly Property UF_emp() As AggregateParameter 
			Get
				If _UF_emp_W Is Nothing Then
					_UF_emp_W = TearOff.UF_emp
				End If
				Return _UF_emp_W
			End Get
		End Property

		Public ReadOnly Property CEP_emp() As AggregateParameter 
			Get
				If _CEP_emp_W Is Nothing Then
					_CEP_emp_W = TearOff.CEP_emp
				End If
				Return _CEP_emp_W
			End Get
		End Property

		Public ReadOnly Property Fone_emp() As AggregateParameter 
			Get
				If _Fone_emp_W Is Nothing Then
					_Fone_emp_W = TearOff.Fone_emp
				End If
				Return _Fone_emp_W
			End Get
		End Property

		Public ReadOnly Property Fax_emp() As AggregateParameter 
			Get
				If _Fax_emp_W Is Nothing Then
					_Fax_emp_W = TearOff.Fax_emp
				End If
				Return _Fax_emp_W
			End Get
		End Property

		Public ReadOnly Property RedIcms_emp() As AggregateParameter 
			Get
				If _RedIcms_emp_W Is Nothing Then
					_RedIcms_emp_W = TearOff.RedIcms_emp
				End If
				Return _RedIcms_emp_W
			End Get
		End Property

		Public ReadOnly Property IpiIsenta_emp() As AggregateParameter 
			Get
				If _IpiIsenta_emp_W Is Nothing Then
					_IpiIsenta_emp_W = TearOff.IpiIsenta_emp
				End If
				Return _IpiIsenta_emp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_emp() As AggregateParameter 
			Get
				If _AtInat_emp_W Is Nothing Then
					_AtInat_emp_W = TearOff.AtInat_emp
				End If
				Return _AtInat_emp_W
			End Get
		End Property

		Public ReadOnly Property CodEmPresaNet_emp() As AggregateParameter 
			Get
				If _CodEmPresaNet_emp_W Is Nothing Then
					_CodEmPresaNet_emp_W = TearOff.CodEmPresaNet_emp
				End If
				Return _CodEmPresaNet_emp_W
			End Get
		End Property

		''' <summary>
		''' This property and several below use an upper-case _Emp suffix. VB identifiers ignore
		''' case, but the tear-off passes the column-name strings to the query exactly as written.
		''' </summary>
		Public ReadOnly Property Anexos_Emp() As AggregateParameter 
			Get
				If _Anexos_Emp_W Is Nothing Then
					_Anexos_Emp_W = TearOff.Anexos_Emp
				End If
				Return _Anexos_Emp_W
			End Get
		End Property

		Public ReadOnly Property InscrMunic_emp() As AggregateParameter 
			Get
				If _InscrMunic_emp_W Is Nothing Then
					_InscrMunic_emp_W = TearOff.InscrMunic_emp
				End If
				Return _InscrMunic_emp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaFolha_emp() As AggregateParameter 
			Get
				If _EmpresaFolha_emp_W Is Nothing Then
					_EmpresaFolha_emp_W = TearOff.EmpresaFolha_emp
				End If
				Return _EmpresaFolha_emp_W
			End Get
		End Property

		Public ReadOnly Property NumCid_emp() As AggregateParameter 
			Get
				If _NumCid_emp_W Is Nothing Then
					_NumCid_emp_W = TearOff.NumCid_emp
				End If
				Return _NumCid_emp_W
			End Get
		End Property

		Public ReadOnly Property Email_emp() As AggregateParameter 
			Get
				If _Email_emp_W Is Nothing Then
					_Email_emp_W = TearOff.Email_emp
				End If
				Return _Email_emp_W
			End Get
		End Property

		Public ReadOnly Property TipoInsc_emp() As AggregateParameter 
			Get
				If _TipoInsc_emp_W Is Nothing Then
					_TipoInsc_emp_W = TearOff.TipoInsc_emp
				End If
				Return _TipoInsc_emp_W
			End Get
		End Property

		Public ReadOnly Property NumEnd_emp() As AggregateParameter 
			Get
				If _NumEnd_emp_W Is Nothing Then
					_NumEnd_emp_W = TearOff.NumEnd_emp
				End If
				Return _NumEnd_emp_W
			End Get
		End Property

		Public ReadOnly Property OptSimples_emp() As AggregateParameter 
			Get
				If _OptSimples_emp_W Is Nothing Then
					_OptSimples_emp_W = TearOff.OptSimples_emp
				End If
				Return _OptSimples_emp_W
			End Get
		End Property

		Public ReadOnly Property QtdeSocio_Emp() As AggregateParameter 
			Get
				If _QtdeSocio_Emp_W Is Nothing Then
					_QtdeSocio_Emp_W = TearOff.QtdeSocio_Emp
				End If
				Return _QtdeSocio_Emp_W
			End Get
		End Property

		Public ReadOnly Property DDDFone_Emp() As AggregateParameter 
			Get
				If _DDDFone_Emp_W Is Nothing Then
					_DDDFone_Emp_W = TearOff.DDDFone_Emp
				End If
				Return _DDDFone_Emp_W
			End Get
		End Property

		Public ReadOnly Property DDDFax_Emp() As AggregateParameter 
			Get
				If _DDDFax_Emp_W Is Nothing Then
					_DDDFax_Emp_W = TearOff.DDDFax_Emp
				End If
				Return _DDDFax_Emp_W
			End Get
		End Property

		Public ReadOnly Property IncetivadorCultural_emp() As AggregateParameter 
			Get
				If _IncetivadorCultural_emp_W Is Nothing Then
					_IncetivadorCultural_emp_W = TearOff.IncetivadorCultural_emp
				End If
				Return _IncetivadorCultural_emp_W
			End Get
		End Property

		Public ReadOnly Property CodIdxCorrPat_Emp() As AggregateParameter 
			Get
				If _CodIdxCorrPat_Emp_W Is Nothing Then
					_CodIdxCorrPat_Emp_W = TearOff.CodIdxCorrPat_Emp
				End If
				Return _CodIdxCorrPat_Emp_W
			End Get
		End Property

		Public ReadOnly Property CodIdxIndPat_Emp() As AggregateParameter 
			Get
				If _CodIdxIndPat_Emp_W Is Nothing Then
					_CodIdxIndPat_Emp_W = TearOff.CodIdxIndPat_Emp
				End If
				Return _CodIdxIndPat_Emp_W
			End Get
		End Property

		Public ReadOnly Property DataSimples_emp() As AggregateParameter 
			Get
				If _DataSimples_emp_W Is Nothing Then
					_DataSimples_emp_W = TearOff.DataSimples_emp
				End If
				Return _DataSimples_emp_W
			End Get
		End Property

		Public ReadOnly Property InsNIRE_emp() As AggregateParameter 
			Get
				If _InsNIRE_emp_W Is Nothing Then
					_InsNIRE_emp_W = TearOff.InsNIRE_emp
				End If
				Return _InsNIRE_emp_W
			End Get
		End Property

		Public ReadOnly Property InsSuframa_emp() As AggregateParameter 
			Get
				If _InsSuframa_emp_W Is Nothing Then
					_InsSuframa_emp_W = TearOff.InsSuframa_emp
				End If
				Return _InsSuframa_emp_W
			End Get
		End Property

		Public ReadOnly Property NumBrr_emp() As AggregateParameter 
			Get
				If _NumBrr_emp_W Is Nothing Then
					_NumBrr_emp_W = TearOff.NumBrr_emp
				End If
				Return _NumBrr_emp_W
			End Get
		End Property

		Public ReadOnly Property NumLogr_emp() As AggregateParameter 
			Get
				If _NumLogr_emp_W Is Nothing Then
					_NumLogr_emp_W = TearOff.NumLogr_emp
				End If
				Return _NumLogr_emp_W
			End Get
		End Property

		Public ReadOnly Property CodPesEmpresa_emp() As AggregateParameter 
			Get
				If _CodPesEmpresa_emp_W Is Nothing Then
					_CodPesEmpresa_emp_W = TearOff.CodPesEmpresa_emp
				End If
				Return _CodPesEmpresa_emp_W
			End Get
		End Property

		Public ReadOnly Property CodGrupo_emp() As AggregateParameter 
			Get
				If _CodGrupo_emp_W Is Nothing Then
					_CodGrupo_emp_W = TearOff.CodGrupo_emp
				End If
				Return _CodGrupo_emp_W
			End Get
		End Property

		''' <summary>
		''' This is the last cached column. A column added here also needs its _W field cleared in
		''' AggregateClauseReset. Otherwise a reset leaves the field holding a parameter from before
		''' the flush, and no new parameter is registered for that column.
		''' </summary>
		Public ReadOnly Property NomeFantasia_emp() As AggregateParameter 
			Get
				If _NomeFantasia_emp_W Is Nothing Then
					_NomeFantasia_emp_W = TearOff.NomeFantasia_emp
				End If
				Return _NomeFantasia_emp_W
			End Get
		End Property

    ''' <summary>
    ''' Returns the clause to an unused state so a new aggregate query can be built. Clearing the
    ''' cache without flushing would leave the old parameters in the query. Flushing without
    ''' clearing would make later reads return parameters the query no longer has and register no
    ''' new ones.
    ''' </summary>
    Public Sub AggregateClauseReset()

		' Each assignment below pairs with one cached property above, and the list covers all 37
		' columns. The order does not matter, as long as every field is cleared before the flush
		' takes effect for the next query.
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

        ' Runs after the fields are cleared. The tear-off itself is kept, since it holds only the
        ' clause reference and keeps working against the same entity. Example: after a reset,
        ' reading Codigo_emp once registers exactly one new parameter in the flushed query.
        Me._entity.Query.FlushAggregateParameters()

    End Sub
	
    End Class
	#End Region	

	#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

				
		''' <summary>
		''' The JoinParameter is stored as given and shared with the tear-off and both result-column
		''' methods, so all of them act on that one object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built on first read over the JoinParameter passed to the constructor, then reused on
		''' every later read. Because it holds that same object, changes made through
		''' AddResultColumn or ClearResultColumn are seen through the tear-off too.
		''' </summary>
		Public ReadOnly Property [TearOff]() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the column name straight to the join parameter. Nothing here checks for empty,
		''' Nothing or duplicate names; any such handling happens in AddResultColumnFromJoinedTable.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Delegates to ClearResultColumnFromJoinedTable on the shared join parameter. It acts on
		''' whatever result columns that object holds, including any added before this clause
		''' existed.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' One JoinCondition slot for each column, matching the 37 aggregate columns above; each
		''' slot starts as Nothing.
		''' </summary>
		Dim _Codigo_emp_J As JoinCondition = Nothing
		Dim _Desc_emp_J As JoinCondition = Nothing
		Dim _CGC_emp_J As JoinCondition = Nothing
		Dim _IE_emp_J As JoinCondition = Nothing
		Dim _Endereco_emp_J As JoinCondition = Nothing
		Dim _Setor_emp_J As JoinCondition = Nothing
		Dim _Cidade_emp_J As JoinCondition = Nothing
		Dim _UF_emp_J As JoinCondition = Nothing
		Dim _CEP_emp_J As JoinCondition = Nothing
		Dim _Fone_emp_J As JoinCondition = Nothing
		Dim _Fax_emp_J As JoinCondition = Nothing
		Dim _RedIcms_emp_J As JoinCondition = Nothing
		Dim _IpiIsenta_emp_J As JoinCondition = Nothing
		Dim _AtInat_emp_J As JoinCondition = Nothing
		Dim _CodEmPresaNet_emp_J As JoinCondition = Nothing
		Dim _Anexos_Emp_J As JoinCondition = Nothing
		Dim _InscrMunic_emp_J As JoinCondition = Nothing
		Dim _EmpresaFolha_emp_J As JoinCondition = Nothing
		Dim _NumCid_emp_J As JoinCondition = Nothing
		Dim _Email_emp_J As JoinCondition = Nothing
		Dim _TipoInsc_emp_J As JoinCondition = Nothing
		Dim _NumEnd_emp_J As JoinCondition = Nothing
		Dim _OptSimples_emp_J As JoinCondition = Nothing
		Dim _QtdeSocio_Emp_J As JoinCondition = Nothing
		Dim _DDDFone_Emp_J As JoinCondition = Nothing
		Dim _DDDFax_Emp_J As JoinCondition = Nothing
		Dim _IncetivadorCultural_emp_J As JoinCondition = Nothing
		Dim _CodIdxCorrPat_Emp_J As JoinCondition = Nothing
		Dim _CodIdxIndPat_Emp_J As JoinCondition = Nothing
		Dim _DataSimples_emp_J As JoinCondition = Nothing
		Dim _InsNIRE_emp_J As JoinCondition = Nothing
		Dim _InsSuframa_emp_J As JoinCondition = Nothing
		Dim _NumBrr_emp_J As JoinCondition = Nothing
		Dim _NumLogr_emp_J As JoinCondition = Nothing
		Dim _CodPesEmpresa_emp_J As JoinCondition = Nothing
		Dim _CodGrupo_emp_J As JoinCondition = Nothing
		Dim _NomeFantasia_emp_J As JoinCondition = Nothing
		''' <summary>
		''' Filled in lazily by the TearOff property and Nothing until that property is first read.
		''' </summary>
		Private _tearOff As JoinClause.TearOffJoinParameter
		''' <summary>
		''' Set only in the constructor. If the constructor received Nothing, AddResultColumn and
		''' ClearResultColumn raise a NullReferenceException, and the tear-off is built over
		''' Nothing.
		''' </summary>
		Private _joinparameter as JoinParameter
		End Class
	#End Region	


End Class
