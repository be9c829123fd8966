' Adds query-building support to the entity for the fiscal service code table: a where-clause
' tear-off that turns column reads into filters, and an aggregate clause that hands out per-column
' aggregate parameters. Reading any TearOffWhereParameter property builds an equality
' WhereParameter from the matching Parameters entry. It registers that parameter at once on the
' owning entity's query under its current QuerySource, so touching a property is enough to add a
' filter. AggregateClause keeps a reference to its entity and creates one
' TearOffAggregateParameter on demand. Each column property asks that tear-off once and caches the
' AggregateParameter it returns. The SqlClient import is compiled only when the ExcludeSqlClient
' symbol is not defined.
#If Not ExcludeSqlClient Then
Imports System.Data.SqlClient
#End If

Imports Talledex.UAU.DAL
 
Partial Public MustInherit Class _CodigoServicoFiscal
	Inherits SqlClientEntity

	#Region "Where Clause"
	    Public Partial Class WhereClause

        #Region "TearOff's"
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Reading this getter has a side effect: it creates a condition on the CodigoNbs_csf
			''' column, attaches it to the entity's query and returns it. Merely evaluating the
			''' property, for example in a debugger watch, changes the query being built.
			''' </summary>
			Public ReadOnly Property CodigoNbs_csf() As WhereParameter
				Get
					' The column name is passed as a string literal and the parameter definition
					' comes from the Parameters member of the same name. Both must be kept in step
					' if the column is renamed. The operand is fixed to Equal here.
					Dim where As WhereParameter = New WhereParameter("CodigoNbs_csf", Parameters.CodigoNbs_csf, WhereParameter.Operand.Equal)
					' The path runs from this tear-off to its WhereClause and from there to the
					' entity. The condition is filed under whatever QuerySource the entity holds
					' at the moment of the read, so changing the source afterwards does not move
					' conditions already added.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Nothing is cached on this side, so a second read of the same property builds
					' and registers a second parameter instead of returning this one.
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same build, register and return sequence as CodigoNbs_csf. Only the
			''' column name string and the Parameters entry differ.
			''' </summary>
			Public ReadOnly Property NumSTCBSIBS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSTCBSIBS_csf", Parameters.NumSTCBSIBS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumClassTrib_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumClassTrib_csf", Parameters.NumClassTrib_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each NumCimp column gets its own property and its own Parameters entry. Filtering on
			''' the CBS column places no condition on the IBSUF or IBSMun columns that follow.
			''' </summary>
			Public ReadOnly Property NumCimpCBS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpCBS_csf", Parameters.NumCimpCBS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpIBSUF_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpIBSUF_csf", Parameters.NumCimpIBSUF_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpIBSMun_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpIBSMun_csf", Parameters.NumCimpIBSMun_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Cap columns are filtered like the others, by exact equality against the value set on
			''' the returned parameter.
			''' </summary>
			Public ReadOnly Property CapCBS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCBS_csf", Parameters.CapCBS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapIBSUF_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapIBSUF_csf", Parameters.CapIBSUF_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapIBSMun_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapIBSMun_csf", Parameters.CapIBSMun_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Percentage columns also use the Equal operand in this getter. For example, a filter
			''' meant for values between 10 and 20 cannot be expressed through this property as
			''' written.
			''' </summary>
			Public ReadOnly Property PorcentReducaoCBS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentReducaoCBS_csf", Parameters.PorcentReducaoCBS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentReducaoIBS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentReducaoIBS_csf", Parameters.PorcentReducaoIBS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTctn_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoTctn_csf", Parameters.CodigoTctn_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The Reg column is separate from NumSTCBSIBS_csf and uses its own Parameters entry.
			''' Reading one property never registers a condition on the other.
			''' </summary>
			Public ReadOnly Property NumSTCBSIBSReg_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumSTCBSIBSReg_csf", Parameters.NumSTCBSIBSReg_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumClassTribReg_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumClassTribReg_csf", Parameters.NumClassTribReg_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern again. Every read adds one more equality condition on CodigoTiop_csf to
			''' the entity's query.
			''' </summary>
			Public ReadOnly Property CodigoTiop_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoTiop_csf", Parameters.CodigoTiop_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading this property together with any of the ones above combines conditions on the
			''' same query. How several registered conditions are joined is decided by the query
			''' object, not by this getter.
			''' </summary>
			Public ReadOnly Property TipoOperacao_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoOperacao_csf", Parameters.TipoOperacao_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

#If False Then
			''' <summary>
			''' This declaration sits inside an #If False block and is never compiled, so it adds no
			''' field to the tear-off class.
			''' </summary>
			Private _clause as WhereClause
#End If
		End Class
		#End Region	

	End Class
	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause 

        ''' <summary>
        ''' Only the entity reference is set at construction. The tear-off and every cached
        ''' AggregateParameter stay Nothing until the first property read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first access and reused afterwards, so every column property of this clause
		''' works through the same TearOffAggregateParameter, which is built with this clause as its
		''' argument.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' A Nothing check is the only guard, so the tear-off is built once for the
				' lifetime of this clause instance.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' On the first read, this getter pulls Num_csf from the tear-off and stores it in
		''' _Num_csf_W. Later reads return that stored object without consulting the tear-off again.
		''' </summary>
		Public ReadOnly Property Num_csf() As AggregateParameter
			Get
				' If the tear-off ever returned Nothing, this check would stay true, and the
				' tear-off would be asked again on the next read.
				If _Num_csf_W Is Nothing Then
					_Num_csf_W = TearOff.Num_csf
				End If
				' Returning the cached instance means that settings a caller applies to it persist
				' across later reads of Num_csf from this clause.
				Return _Num_csf_W
			End Get
		End Property

		''' <summary>
		''' Same lazy cache as Num_csf, backed by _Descr_csf_W.
		''' </summary>
		Public ReadOnly Property Descr_csf() As AggregateParameter
			Get
				If _Descr_csf_W Is Nothing Then
					_Descr_csf_W = TearOff.Descr_csf
				End If
				Return _Descr_csf_W
			End Get
		End Property

		''' <summary>
		''' Each tax column has its own cache field. Reading the IRRF base percentage does not
		''' create or touch the IRRF rate parameter below it.
		''' </summary>
		Public ReadOnly Property PorcBaseCalculoIRRF_csf() As AggregateParameter
			Get
				If _PorcBaseCalculoIRRF_csf_W Is Nothing Then
					_PorcBaseCalculoIRRF_csf_W = TearOff.PorcBaseCalculoIRRF_csf
				End If
				Return _PorcBaseCalculoIRRF_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcIRRF_csf() As AggregateParameter
			Get
				If _PorcIRRF_csf_W Is Nothing Then
					_PorcIRRF_csf_W = TearOff.PorcIRRF_csf
				End If
				Return _PorcIRRF_csf_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfIRRF_csf() As AggregateParameter
			Get
				If _DeduzirNfIRRF_csf_W Is Nothing Then
					_DeduzirNfIRRF_csf_W = TearOff.DeduzirNfIRRF_csf
				End If
				Return _DeduzirNfIRRF_csf_W
			End Get
		End Property

		''' <summary>
		''' Cached like every aggregate property here, so two reads from one clause return the same
		''' object. A new AggregateClause starts with an empty cache.
		''' </summary>
		Public ReadOnly Property ReterINSSMenorQueMinimo_csf() As AggregateParameter
			Get
				If _ReterINSSMenorQueMinimo_csf_W Is Nothing Then
					_ReterINSSMenorQueMinimo_csf_W = TearOff.ReterINSSMenorQueMinimo_csf
				End If
				Return _ReterINSSMenorQueMinimo_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoINSS_csf() As AggregateParameter
			Get
				If _PorcBaseCalculoINSS_csf_W Is Nothing Then
					_PorcBaseCalculoINSS_csf_W = TearOff.PorcBaseCalculoINSS_csf
				End If
				Return _PorcBaseCalculoINSS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcINSS_csf() As AggregateParameter
			Get
				If _PorcINSS_csf_W Is Nothing Then
					_PorcINSS_csf_W = TearOff.PorcINSS_csf
				End If
				Return _PorcINSS_csf_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfINSS_csf() As AggregateParameter
			Get
				If _DeduzirNfINSS_csf_W Is Nothing Then
					_DeduzirNfINSS_csf_W = TearOff.DeduzirNfINSS_csf
				End If
				Return _DeduzirNfINSS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoPIS_csf() As AggregateParameter
			Get
				If _PorcBaseCalculoPIS_csf_W Is Nothing Then
					_PorcBaseCalculoPIS_csf_W = TearOff.PorcBaseCalculoPIS_csf
				End If
				Return _PorcBaseCalculoPIS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcPIS_csf() As AggregateParameter
			Get
				If _PorcPIS_csf_W Is Nothing Then
					_PorcPIS_csf_W = TearOff.PorcPIS_csf
				End If
				Return _PorcPIS_csf_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfPIS_csf() As AggregateParameter
			Get
				If _DeduzirNfPIS_csf_W Is Nothing Then
					_DeduzirNfPIS_csf_W = TearOff.DeduzirNfPIS_csf
				End If
				Return _DeduzirNfPIS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoCOFINS_csf() As AggregateParameter
			Get
				If _PorcBaseCalculoCOFINS_csf_W Is Nothing Then
					_PorcBaseCalculoCOFINS_csf_W = TearOff.PorcBaseCalculoCOFINS_csf
				End If
				Return _PorcBaseCalculoCOFINS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcCOFINS_csf() As AggregateParameter
			Get
				If _PorcCOFINS_csf_W Is Nothing Then
					_PorcCOFINS_csf_W = TearOff.PorcCOFINS_csf
				End If
				Return _PorcCOFINS_csf_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfCOFINS_csf() As AggregateParameter
			Get
				If _DeduzirNfCOFINS_csf_W Is Nothing Then
					_DeduzirNfCOFINS_csf_W = TearOff.DeduzirNfCOFINS_csf
				End If
				Return _DeduzirNfCOFINS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoCSLL_csf() As AggregateParameter
			Get
				If _PorcBaseCalculoCSLL_csf_W Is Nothing Then
					_PorcBaseCalculoCSLL_csf_W = TearOff.PorcBaseCalculoCSLL_csf
				End If
				Return _PorcBaseCalculoCSLL_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcCSLL_csf() As AggregateParameter
			Get
				If _PorcCSLL_csf_W Is Nothing Then
					_PorcCSLL_csf_W = TearOff.PorcCSLL_csf
				End If
				Return _PorcCSLL_csf_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfCSLL_csf() As AggregateParameter
			Get
				If _DeduzirNfCSLL_csf_W Is Nothing Then
					_DeduzirNfCSLL_csf_W = TearOff.DeduzirNfCSLL_csf
				End If
				Return _DeduzirNfCSLL_csf_W
			End Get
		End Property

		''' <summary>
		''' Registration columns use the same pattern. The first read populates _UsrCad_csf_W and
		''' later reads reuse it.
		''' </summary>
		Public ReadOnly Property UsrCad_csf() As AggregateParameter
			Get
				If _UsrCad_csf_W Is Nothing Then
					_UsrCad_csf_W = TearOff.UsrCad_csf
				End If
				Return _UsrCad_csf_W
			End Get
		End Property

		''' <summary>
		''' Cached in _DataCad_csf_W. The field is filled only by this getter's first call.
		''' </summary>
		Public ReadOnly Property DataCad_csf() As AggregateParameter
			Get
				If _DataCad_csf_W Is Nothing Then
					_DataCad_csf_W = TearOff.DataCad_csf
				End If
				Return _DataCad_csf_W
			End Get
		End Property

		Public ReadOnly Property AtInat_csf() As AggregateParameter
			Get
				If _AtInat_csf_W Is Nothing Then
					_AtInat_csf_W = TearOff.AtInat_csf
				End If
				Return _AtInat_csf_W
			End Get
		End Property

		Public ReadOnly Property NumCimpIRRF_csf() As AggregateParameter
			Get
				If _NumCimpIRRF_csf_W Is Nothing Then
					_NumCimpIRRF_csf_W = TearOff.NumCimpIRRF_csf
				End If
				Return _NumCimpIRRF_csf_W
			End Get
		End Property

		Public ReadOnly Property NumCimpPIS_csf() As AggregateParameter
			Get
				If _NumCimpPIS_csf_W Is Nothing Then
					_NumCimpPIS_csf_W = TearOff.NumCimpPIS_csf
				End If
				Return _NumCimpPIS_csf_W
			End Get
		End Property

		Public ReadOnly Property NumCimpCOFINS_csf() As AggregateParameter
			Get
				If _NumCimpCOFINS_csf_W Is Nothing Then
					_NumCimpCOFINS_csf_W = TearOff.NumCimpCOFINS_csf
				End If
				Return _NumCimpCOFINS_csf_W
			End Get
		End Property

		Public ReadOnly Property NumCimpCSLL_csf() As AggregateParameter
			Get
				If _NumCimpCSLL_csf_W Is Nothing Then
					_NumCimpCSLL_csf_W = TearOff.NumCimpCSLL_csf
				End If
				Return _NumCimpCSLL_csf_W
			End Get
		End Property

		Public ReadOnly Property NumCimpINSS_csf() As AggregateParameter
			Get
				If _NumCimpINSS_csf_W Is Nothing Then
					_NumCimpINSS_csf_W = TearOff.NumCimpINSS_csf
				End If
				Return _NumCimpINSS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoISS_csf() As AggregateParameter
			Get
				If _PorcBaseCalculoISS_csf_W Is Nothing Then
					_PorcBaseCalculoISS_csf_W = TearOff.PorcBaseCalculoISS_csf
				End If
				Return _PorcBaseCalculoISS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcISS_csf() As AggregateParameter
			Get
				If _PorcISS_csf_W Is Nothing Then
					_PorcISS_csf_W = TearOff.PorcISS_csf
				End If
				Return _PorcISS_csf_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfISS_csf() As AggregateParameter
			Get
				If _DeduzirNfISS_csf_W Is Nothing Then
					_DeduzirNfISS_csf_W = TearOff.DeduzirNfISS_csf
				End If
				Return _DeduzirNfISS_csf_W
			End Get
		End Property

		Public ReadOnly Property NumCimpISS_csf() As AggregateParameter
			Get
				If _NumCimpISS_csf_W Is Nothing Then
					_NumCimpISS_csf_W = TearOff.NumCimpISS_csf
				End If
				Return _NumCimpISS_csf_W
			End Get
		End Property

		''' <summary>
		''' Backed by _UsoPara_csf_W. The value comes from TearOff.UsoPara_csf on the first read
		''' only.
		''' </summary>
		Public ReadOnly Property UsoPara_csf() As AggregateParameter
			Get
				If _UsoPara_csf_W Is Nothing Then
					_UsoPara_csf_W = TearOff.UsoPara_csf
				End If
				Return _UsoPara_csf_W
			End Get
		End Property

		Public ReadOnly Property CodigoTtsr_csf() As AggregateParameter
			Get
				If _CodigoTtsr_csf_W Is Nothing Then
					_CodigoTtsr_csf_W = TearOff.CodigoTtsr_csf
				End If
				Return _CodigoTtsr_csf_W
			End Get
		End Property

		''' <summary>
		''' The additional INSS columns are separate properties with separate cache fields from the
		''' plain INSS ones above.
		''' </summary>
		Public ReadOnly Property PorcBaseCalculoINSSAdicional_csf() As AggregateParameter
			Get
				If _PorcBaseCalculoINSSAdicional_csf_W Is Nothing Then
					_PorcBaseCalculoINSSAdicional_csf_W = TearOff.PorcBaseCalculoINSSAdicional_csf
				End If
				Return _PorcBaseCalculoINSSAdicional_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcINSSAdicional_csf() As AggregateParameter
			Get
				If _PorcINSSAdicional_csf_W Is Nothing Then
					_PorcINSSAdicional_csf_W = TearOff.PorcINSSAdicional_csf
				End If
				Return _PorcINSSAdicional_csf_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfINSSAdicional_csf() As AggregateParameter
			Get
				If _DeduzirNfINSSAdicional_csf_W Is Nothing Then
					_DeduzirNfINSSAdicional_csf_W = TearOff.DeduzirNfINSSAdicional_csf
				End If
				Return _DeduzirNfINSSAdicional_csf_W
			End Get
		End Property

		Public ReadOnly Property TipoINSSAdicional_csf() As AggregateParameter
			Get
				If _TipoINSSAdicional_csf_W Is Nothing Then
					_TipoINSSAdicional_csf_W = TearOff.TipoINSSAdicional_csf
				End If
				Return _TipoINSSAdicional_csf_W
			End Get
		End Property

		Public ReadOnly Property CodigoCsrf_csf() As AggregateParameter
			Get
				If _CodigoCsrf_csf_W Is Nothing Then
					_CodigoCsrf_csf_W = TearOff.CodigoCsrf_csf
				End If
				Return _CodigoCsrf_csf_W
			End Get
		End Property

		''' <summary>
		''' The Cap properties for ISS, IRRF, PIS, COFINS, CSLL and INSS each cache independently.
		''' </summary>
		Public ReadOnly Property CapISS_csf() As AggregateParameter
			Get
				If _CapISS_csf_W Is Nothing Then
					_CapISS_csf_W = TearOff.CapISS_csf
				End If
				Return _CapISS_csf_W
			End Get
		End Property

		Public ReadOnly Property CapIRRF_csf() As AggregateParameter
			Get
				If _CapIRRF_csf_W Is Nothing Then
					_CapIRRF_csf_W = TearOff.CapIRRF_csf
				End If
				Return _CapIRRF_csf_W
			End Get
		End Property

		Public ReadOnly Property CapPIS_csf() As AggregateParameter
			Get
				If _CapPIS_csf_W Is Nothing Then
					_CapPIS_csf_W = TearOff.CapPIS_csf
				End If
				Return _CapPIS_csf_W
			End Get
		End Property

		Public ReadOnly Property CapCOFINS_csf() As AggregateParameter
			Get
				If _CapCOFINS_csf_W Is Nothing Then
					_CapCOFINS_csf_W = TearOff.CapCOFINS_csf
				End If
				Return _CapCOFINS_csf_W
			End Get
		End Property

		Public ReadOnly Property CapCSLL_csf() As AggregateParameter
			Get
				If _CapCSLL_csf_W Is Nothing Then
					_CapCSLL_csf_W = TearOff.CapCSLL_csf
				End If
				Return _CapCSLL_csf_W
			End Get
		End Property

		Public ReadOnly Property CapINSS_csf() As AggregateParameter
			Get
				If _CapINSS_csf_W Is Nothing Then
					_CapINSS_csf_W = TearOff.CapINSS_csf
				End If
				Return _CapINSS_csf_W
			End Get
		End Property

		''' <summary>
		''' Follows the same lazy-cache pattern as the properties above, backed by
		''' _CodigoTnrr_csf_W.
		''' </summary>
		Public ReadOnly Property CodigoTnrr_csf() As AggregateParameter
			Get
				If _CodigoTnrr_csf_W Is Nothing Then
					_CodigoTnrr_csf_W = TearOff.CodigoTnrr_csf
				End If
				Return _CodigoTnrr_csf_W
			End Get
		End Property
		
		''' <summary>
		''' Cache fields for the aggregate properties. Each starts as Nothing, and a getter's
		''' Nothing check uses that to decide whether to ask the tear-off.
		''' </summary>
		Private _Num_csf_W As AggregateParameter = Nothing
		Private _Descr_csf_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoIRRF_csf_W As AggregateParameter = Nothing
		Private _PorcIRRF_csf_W As AggregateParameter = Nothing
		Private _DeduzirNfIRRF_csf_W As AggregateParameter = Nothing
		Private _ReterINSSMenorQueMinimo_csf_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoINSS_csf_W As AggregateParameter = Nothing
		Private _PorcINSS_csf_W As AggregateParameter = Nothing
		Private _DeduzirNfINSS_csf_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoPIS_csf_W As AggregateParameter = Nothing
		Private _PorcPIS_csf_W As AggregateParameter = Nothing
		Private _DeduzirNfPIS_csf_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoCOFINS_csf_W As AggregateParameter = Nothing
		Private _PorcCOFINS_csf_W As AggregateParameter = Nothing
		Private _DeduzirNfCOFINS_csf_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoCSLL_csf_W As AggregateParameter = Nothing
		Private _PorcCSLL_csf_W As AggregateParameter = Nothing
		Private _DeduzirNfCSLL_csf_W As AggregateParameter = Nothing
		Private _UsrCad_csf_W As AggregateParameter = Nothing
		Private _DataCad_csf_W As AggregateParameter = Nothing
		Private _AtInat_csf_W As AggregateParameter = Nothing
		Private _NumCimpIRRF_csf_W As AggregateParameter = Nothing
		Private _NumCimpPIS_csf_W As AggregateParameter = Nothing
		Private _NumCimpCOFINS_csf_W As AggregateParameter = Nothing
		Private _NumCimpCSLL_csf_W As AggregateParameter = Nothing
		Private _NumCimpINSS_csf_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoISS_csf_W As AggregateParameter = Nothing
		Private _PorcISS_csf_W As AggregateParameter = Nothing
		Private _DeduzirNfISS_csf_W As AggregateParameter = Nothing
		Private _NumCimpISS_csf_W As AggregateParameter = Nothing
		Private _UsoPara_csf_W As AggregateParameter = Nothing
		Private _CodigoTtsr_csf_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoINSSAdicional_csf_W As AggregateParameter = Nothing
		Private _PorcINSSAdicional_csf_W As AggregateParameter = Nothing
		Private _DeduzirNfINSSAdicional_csf_W As AggregateParameter = Nothing
		Private _TipoINSSAdicional_csf_W As AggregateParameter = Nothing
		Private _CodigoCsrf_csf_W As AggregateParameter = Nothing
		Private _CapISS_csf_W As AggregateParameter = Nothing
		Private _CapIRRF_csf_W As AggregateParameter = Nothing
		Private _CapPIS_csf_W As AggregateParameter = Nothing
		Private _CapCOFINS_csf_W As AggregateParameter = Nothing
		Private _CapCSLL_csf_W As AggregateParameter = Nothing
		Private _CapINSS_csf_W As AggregateParameter = Nothing
		Private _CodigoTnrr_csf_W As AggregateParameter = Nothing
		''' <summary>
		''' These fields share the Nothing-initialised AggregateParameter form of the cache fields
		''' above.
		''' </summary>
		Private _CodigoNbs_csf_W As AggregateParameter = Nothing
		Private _NumSTCBSIBS_csf_W As AggregateParameter = Nothing
		Private _NumClassTrib_csf_W As AggregateParameter = Nothing
		Private _NumCimpCBS_csf_W As AggregateParameter = Nothing
		Private _NumCimpIBSUF_csf_W As AggregateParameter = Nothing
		Private _NumCimpIBSMun_csf_W As AggregateParameter = Nothing
		Private _CapCBS_csf_W As AggregateParameter = Nothing
		Private _CapIBSUF_csf_W As AggregateParameter = Nothing
		Private _CapIBSMun_csf_W As AggregateParameter = Nothing
		Private _PorcentReducaoCBS_csf_W As AggregateParameter = Nothing
		Private _PorcentReducaoIBS_csf_W As AggregateParameter = Nothing
		Private _CodigoTctn_csf_W As AggregateParameter = Nothing
		Private _NumSTCBSIBSReg_csf_W As AggregateParameter = Nothing
		Private _NumClassTribReg_csf_W As AggregateParameter = Nothing
		Private _CodigoTiop_csf_W As AggregateParameter = Nothing
		Private _TipoOperacao_csf_W As AggregateParameter = Nothing

		''' <summary>
		''' Set once in the constructor. No code shown here reassigns it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Holds the lazily built tear-off returned by the TearOff property. It is Nothing until
		''' that property is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class	
	#End Region	
	
End Class
