' Builds equality filters over the _nfts columns and attaches them to the entity's query.
' TearOffWhereParameter is given a WhereClause. For each column it creates a new WhereParameter
' from the column name, the matching Parameters member and the Equal operand, registers it on the
' clause's entity query with the entity's QuerySource, and returns it. The WhereClause properties
' sit in front of those getters: each calls TearOff only while its cached field is Nothing, then
' keeps returning the stored instance. WhereClauseReset sets every cached field back to Nothing
' and then flushes the query's where parameters, so the next property read asks TearOff again and
' stores a new object.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotaFiscalTotalServico
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause
		
#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so every getter can reach the entity as _clause._entity. The
			''' clause must already have its entity set, because each getter dereferences
			''' _clause._entity and its Query without a Nothing check.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' This class does no caching, so each read of a property creates a new WhereParameter
			''' and passes it to AddWhereParemeter. Reading Empresa_nfts twice therefore registers
			''' two distinct instances. The caching properties in WhereClause are what keep this to
			''' one TearOff call per column between resets.
			''' </summary>
			Public ReadOnly Property Empresa_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					' Three things on this line must name the same column: the property, the
					' string in the first argument and the Parameters member. If a getter is
					' copied for a new column and only one of them is changed, the filter is built
					' with one column's name and another column's parameter.
					Dim where As WhereParameter = New WhereParameter("Empresa_nfts", Parameters.Empresa_nfts, WhereParameter.Operand.Equal)
					' The entity's QuerySource is read at the moment the property is read and
					' passed along with the new parameter, so the value current at that time is
					' the one handed to AddWhereParemeter.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returns the same object that was just passed to AddWhereParemeter, not a
					' second one built here.
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNf_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumNf_nfts", Parameters.NumNf_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every getter in this class, ValTotServ_nfts hard-codes
			''' WhereParameter.Operand.Equal. This class offers no way to choose another operand
			''' when the parameter is created.
			''' </summary>
			Public ReadOnly Property ValTotServ_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotServ_nfts", Parameters.ValTotServ_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ISSNota_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ISSNota_nfts", Parameters.ISSNota_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' From here the columns come in runs named PorcBaseCalculo, ValBaseCalculo, Porc,
			''' OrigemBaseCalc and Val, once each for ISS, IRRF, PIS, COFINS, CSSL and INSS. A
			''' DeduzirNf column closes the ISS, IRRF, PIS, COFINS and CSSL runs. The getters differ
			''' only in the column string and the Parameters member.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoISS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoISS_nfts", Parameters.PorcBaseCalculoISS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoISS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCalculoISS_nfts", Parameters.ValBaseCalculoISS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcISS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcISS_nfts", Parameters.PorcISS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcISS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcISS_nfts", Parameters.OrigemBaseCalcISS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValISS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValISS_nfts", Parameters.ValISS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfISS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfISS_nfts", Parameters.DeduzirNfISS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Getters are independent of each other. Reading PorcBaseCalculoIRRF_nfts does not
			''' register ValBaseCalculoIRRF_nfts, so a filter over several related columns needs one
			''' read per column.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoIRRF_nfts", Parameters.PorcBaseCalculoIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCalculoIRRF_nfts", Parameters.ValBaseCalculoIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIRRF_nfts", Parameters.PorcIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcIRRF_nfts", Parameters.OrigemBaseCalcIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIRRF_nfts", Parameters.ValIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfIRRF_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfIRRF_nfts", Parameters.DeduzirNfIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The order of reads sets the order of registration. Reading PorcPIS_nfts before
			''' ValPIS_nfts passes them to AddWhereParemeter in that order, because each getter
			''' registers immediately when read.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoPIS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoPIS_nfts", Parameters.PorcBaseCalculoPIS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoPIS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCalculoPIS_nfts", Parameters.ValBaseCalculoPIS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcPIS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcPIS_nfts", Parameters.PorcPIS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcPIS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcPIS_nfts", Parameters.OrigemBaseCalcPIS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPIS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValPIS_nfts", Parameters.ValPIS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfPIS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfPIS_nfts", Parameters.DeduzirNfPIS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' A getter that is never read adds nothing to the query. The mere existence of a
			''' column's property puts no filter on the query.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoCOFINS_nfts", Parameters.PorcBaseCalculoCOFINS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCalculoCOFINS_nfts", Parameters.ValBaseCalculoCOFINS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCOFINS_nfts", Parameters.PorcCOFINS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcCOFINS_nfts", Parameters.OrigemBaseCalcCOFINS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCOFINS_nfts", Parameters.ValCOFINS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfCOFINS_nfts", Parameters.DeduzirNfCOFINS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column string and the Parameters member here both use the spelling CSSL. Any
			''' code that looks these up by text must use that same spelling.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoCSSL_nfts", Parameters.PorcBaseCalculoCSSL_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCalculoCSSL_nfts", Parameters.ValBaseCalculoCSSL_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCSSL_nfts", Parameters.PorcCSSL_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcCSSL_nfts", Parameters.OrigemBaseCalcCSSL_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCSSL_nfts", Parameters.ValCSSL_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfCSSL_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfCSSL_nfts", Parameters.DeduzirNfCSSL_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCalculoINSS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoINSS_nfts", Parameters.PorcBaseCalculoINSS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoINSS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCalculoINSS_nfts", Parameters.ValBaseCalculoINSS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcINSS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcINSS_nfts", Parameters.PorcINSS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrigemBaseCalcINSS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OrigemBaseCalcINSS_nfts", Parameters.OrigemBaseCalcINSS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Adding a column needs three pieces: a getter here, a caching property in WhereClause
			''' that goes through TearOff, and a line in WhereClauseReset that sets its cached field
			''' to Nothing. Without that last line, the cached instance would keep being returned
			''' after a reset.
			''' </summary>
			Public ReadOnly Property ValINSS_nfts() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValINSS_nfts", Parameters.ValINSS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and never reassigned. Every getter uses it to reach the
			''' entity, its Query and its QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Lazily caches what TearOff.ValCofinsDebito_nfts returns. The first read stores that
		''' object in the field, and later reads return the stored object without calling TearOff
		''' again until WhereClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property ValCofinsDebito_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Trace: the first read finds the field Nothing, calls TearOff and stores the
				' result. The second read finds the field set and returns that same object. After
				' WhereClauseReset, the third read finds Nothing again, calls TearOff and stores a
				' new object.
				If _ValCofinsDebito_nfts_W Is Nothing Then
					_ValCofinsDebito_nfts_W = TearOff.ValCofinsDebito_nfts
				End If
				Return _ValCofinsDebito_nfts_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read rule. Each caching property owns its own field, so reading
		''' PorcISSRetido_nfts never fills or clears the field behind ValISSRetido_nfts.
		''' </summary>
		Public ReadOnly Property PorcISSRetido_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcISSRetido_nfts_W Is Nothing Then
					_PorcISSRetido_nfts_W = TearOff.PorcISSRetido_nfts
				End If
				Return _PorcISSRetido_nfts_W
			End Get
		End Property

		Public ReadOnly Property ValISSRetido_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValISSRetido_nfts_W Is Nothing Then
					_ValISSRetido_nfts_W = TearOff.ValISSRetido_nfts
				End If
				Return _ValISSRetido_nfts_W
			End Get
		End Property

		''' <summary>
		''' The NumCimp properties follow the same rule. Their fields are among those
		''' WhereClauseReset clears, so each one goes back to TearOff on its first read after a
		''' reset.
		''' </summary>
		Public ReadOnly Property NumCimpISS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimpISS_nfts_W Is Nothing Then
					_NumCimpISS_nfts_W = TearOff.NumCimpISS_nfts
				End If
				Return _NumCimpISS_nfts_W
			End Get
		End Property

		Public ReadOnly Property NumCimpIRRF_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimpIRRF_nfts_W Is Nothing Then
					_NumCimpIRRF_nfts_W = TearOff.NumCimpIRRF_nfts
				End If
				Return _NumCimpIRRF_nfts_W
			End Get
		End Property

		Public ReadOnly Property NumCimpPIS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimpPIS_nfts_W Is Nothing Then
					_NumCimpPIS_nfts_W = TearOff.NumCimpPIS_nfts
				End If
				Return _NumCimpPIS_nfts_W
			End Get
		End Property

		Public ReadOnly Property NumCimpCOFINS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimpCOFINS_nfts_W Is Nothing Then
					_NumCimpCOFINS_nfts_W = TearOff.NumCimpCOFINS_nfts
				End If
				Return _NumCimpCOFINS_nfts_W
			End Get
		End Property

		Public ReadOnly Property NumCimpCSLL_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimpCSLL_nfts_W Is Nothing Then
					_NumCimpCSLL_nfts_W = TearOff.NumCimpCSLL_nfts
				End If
				Return _NumCimpCSLL_nfts_W
			End Get
		End Property

		Public ReadOnly Property NumCimpINSS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumCimpINSS_nfts_W Is Nothing Then
					_NumCimpINSS_nfts_W = TearOff.NumCimpINSS_nfts
				End If
				Return _NumCimpINSS_nfts_W
			End Get
		End Property

		''' <summary>
		''' The CBS and IBS percentage properties are cached one field per column, the same as
		''' above. A caller that needs both the plain and the Efetiva column has to read each
		''' property, since neither read fills the other.
		''' </summary>
		Public ReadOnly Property PorcCBS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcCBS_nfts_W Is Nothing Then
					_PorcCBS_nfts_W = TearOff.PorcCBS_nfts
				End If
				Return _PorcCBS_nfts_W
			End Get
		End Property

		Public ReadOnly Property PorcCBSEfetiva_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcCBSEfetiva_nfts_W Is Nothing Then
					_PorcCBSEfetiva_nfts_W = TearOff.PorcCBSEfetiva_nfts
				End If
				Return _PorcCBSEfetiva_nfts_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSUF_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcIBSUF_nfts_W Is Nothing Then
					_PorcIBSUF_nfts_W = TearOff.PorcIBSUF_nfts
				End If
				Return _PorcIBSUF_nfts_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSUFEfetiva_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcIBSUFEfetiva_nfts_W Is Nothing Then
					_PorcIBSUFEfetiva_nfts_W = TearOff.PorcIBSUFEfetiva_nfts
				End If
				Return _PorcIBSUFEfetiva_nfts_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipio_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcIBSMunicipio_nfts_W Is Nothing Then
					_PorcIBSMunicipio_nfts_W = TearOff.PorcIBSMunicipio_nfts
				End If
				Return _PorcIBSMunicipio_nfts_W
			End Get
		End Property

		Public ReadOnly Property PorcIBSMunicipioEfetiva_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcIBSMunicipioEfetiva_nfts_W Is Nothing Then
					_PorcIBSMunicipioEfetiva_nfts_W = TearOff.PorcIBSMunicipioEfetiva_nfts
				End If
				Return _PorcIBSMunicipioEfetiva_nfts_W
			End Get
		End Property

		''' <summary>
		''' If TearOff returns Nothing here, the field stays Nothing. The next read then calls
		''' TearOff again instead of returning a cached value.
		''' </summary>
		Public ReadOnly Property ValBaseCBSIBS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValBaseCBSIBS_nfts_W Is Nothing Then
					_ValBaseCBSIBS_nfts_W = TearOff.ValBaseCBSIBS_nfts
				End If
				Return _ValBaseCBSIBS_nfts_W
			End Get
		End Property

		Public ReadOnly Property ValCBS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValCBS_nfts_W Is Nothing Then
					_ValCBS_nfts_W = TearOff.ValCBS_nfts
				End If
				Return _ValCBS_nfts_W
			End Get
		End Property

		Public ReadOnly Property ValIBSUF_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValIBSUF_nfts_W Is Nothing Then
					_ValIBSUF_nfts_W = TearOff.ValIBSUF_nfts
				End If
				Return _ValIBSUF_nfts_W
			End Get
		End Property

		Public ReadOnly Property ValIBSMunicipio_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ValIBSMunicipio_nfts_W Is Nothing Then
					_ValIBSMunicipio_nfts_W = TearOff.ValIBSMunicipio_nfts
				End If
				Return _ValIBSMunicipio_nfts_W
			End Get
		End Property

		''' <summary>
		''' A caller that holds the returned object across a WhereClauseReset keeps the old
		''' instance. After the reset, the next read of this property returns a different object, so
		''' references should be read again after each reset.
		''' </summary>
		Public ReadOnly Property PorcentReducaoCBS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcentReducaoCBS_nfts_W Is Nothing Then
					_PorcentReducaoCBS_nfts_W = TearOff.PorcentReducaoCBS_nfts
				End If
				Return _PorcentReducaoCBS_nfts_W
			End Get
		End Property

		Public ReadOnly Property PorcentReducaoIBS_nfts() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PorcentReducaoIBS_nfts_W Is Nothing Then
					_PorcentReducaoIBS_nfts_W = TearOff.PorcentReducaoIBS_nfts
				End If
				Return _PorcentReducaoIBS_nfts_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its unread state in two steps, and both are needed. Setting the
		''' fields to Nothing makes the caching properties go back to TearOff. The flush acts on the
		''' query those parameters were registered with.
		''' </summary>
		Public Sub WhereClauseReset()

			' Setting the fields to Nothing comes first. Any caching property read after this
			' point sees Nothing and calls TearOff, instead of returning an instance stored before
			' the reset.
			_Empresa_nfts_W = Nothing
			_NumNf_nfts_W = Nothing
			_ValTotServ_nfts_W = Nothing
			_ISSNota_nfts_W = Nothing
			_PorcBaseCalculoISS_nfts_W = Nothing
			_ValBaseCalculoISS_nfts_W = Nothing
			_PorcISS_nfts_W = Nothing
			_OrigemBaseCalcISS_nfts_W = Nothing
			_ValISS_nfts_W = Nothing
			_DeduzirNfISS_nfts_W = Nothing
			_PorcBaseCalculoIRRF_nfts_W = Nothing
			_ValBaseCalculoIRRF_nfts_W = Nothing
			_PorcIRRF_nfts_W = Nothing
			_OrigemBaseCalcIRRF_nfts_W = Nothing
			_ValIRRF_nfts_W = Nothing
			_DeduzirNfIRRF_nfts_W = Nothing
			_PorcBaseCalculoPIS_nfts_W = Nothing
			_ValBaseCalculoPIS_nfts_W = Nothing
			_PorcPIS_nfts_W = Nothing
			_OrigemBaseCalcPIS_nfts_W = Nothing
			_ValPIS_nfts_W = Nothing
			_DeduzirNfPIS_nfts_W = Nothing
			_PorcBaseCalculoCOFINS_nfts_W = Nothing
			_ValBaseCalculoCOFINS_nfts_W = Nothing
			_PorcCOFINS_nfts_W = Nothing
			_OrigemBaseCalcCOFINS_nfts_W = Nothing
			_ValCOFINS_nfts_W = Nothing
			_DeduzirNfCOFINS_nfts_W = Nothing
			_PorcBaseCalculoCSSL_nfts_W = Nothing
			_ValBaseCalculoCSSL_nfts_W = Nothing
			_PorcCSSL_nfts_W = Nothing
			_OrigemBaseCalcCSSL_nfts_W = Nothing
			_ValCSSL_nfts_W = Nothing
			_DeduzirNfCSSL_nfts_W = Nothing
			_PorcBaseCalculoINSS_nfts_W = Nothing
			_ValBaseCalculoINSS_nfts_W = Nothing
			_PorcINSS_nfts_W = Nothing
			_OrigemBaseCalcINSS_nfts_W = Nothing
			_ValINSS_nfts_W = Nothing
			_DeduzirNfINSS_nfts_W = Nothing
			' The list also covers columns such as ValBenSociais, ValDesconto and the CodImposto
			' group. A column left off this list would keep returning its old cached instance
			' after a reset.
			_ValBenSociais_nfts_W = Nothing
			_ValDesconto_nfts_W = Nothing
			_IncideDescTotServ_nfts_W = Nothing
			_CodImpostoIRRF_nfts_W = Nothing
			_CodImpostoPIS_nfts_W = Nothing
			_CodImpostoCOFINS_nfts_W = Nothing
			_CodImpostoCSSL_nfts_W = Nothing
			_CodImpostoINSS_nfts_W = Nothing
			_CodImpostoISS_nfts_W = Nothing
			_ValParcDeduzirIRRF_nfts_W = Nothing
			_ValBasePisDebito_nfts_W = Nothing
			_ValPisDebito_nfts_W = Nothing
			_ValBaseCofinsDebito_nfts_W = Nothing
			_ValCofinsDebito_nfts_W = Nothing
			_PorcISSRetido_nfts_W = Nothing
			_ValISSRetido_nfts_W = Nothing
			_NumCimpISS_nfts_W = Nothing
			_NumCimpIRRF_nfts_W = Nothing
			_NumCimpPIS_nfts_W = Nothing
			_NumCimpCOFINS_nfts_W = Nothing
			_NumCimpCSLL_nfts_W = Nothing
			_NumCimpINSS_nfts_W = Nothing
			_PorcCBS_nfts_W = Nothing
			_PorcCBSEfetiva_nfts_W = Nothing
			_PorcIBSUF_nfts_W = Nothing
			_PorcIBSUFEfetiva_nfts_W = Nothing
			_PorcIBSMunicipio_nfts_W = Nothing
			_PorcIBSMunicipioEfetiva_nfts_W = Nothing
			_ValBaseCBSIBS_nfts_W = Nothing
			_ValCBS_nfts_W = Nothing
			_ValIBSUF_nfts_W = Nothing
			_ValIBSMunicipio_nfts_W = Nothing
			_PorcentReducaoCBS_nfts_W = Nothing
			_PorcentReducaoIBS_nfts_W = Nothing
			' The flush runs on the same entity query that the tear-off getters add to. Setting
			' the fields to Nothing alone would not touch the query, so filters already registered
			' would remain on it alongside any new ones the caching properties create.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class

#End Region	

End Class
