' Builds equality filters for queries on this entity. Each property of the nested tear-off class
' creates a WhereParameter from a column name and the matching Parameters entry, registers it with
' the owning entity's Query under that entity's QuerySource, and returns it. The WhereClause
' properties read their parameter through TearOff only while their backing _W field is Nothing, so
' reading one again returns the stored parameter without registering another. WhereClauseReset
' sets those backing fields to Nothing and then calls FlushWhereParameters on the entity's Query,
' so the next read of each property goes through TearOff again.
#Region "Namespaces"
#Region "Using directives"

Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
#End Region

#End Region

Partial Public MustInherit Class _CodigoServicoFiscal
    Inherits SqlClientEntity

#Region "Where Clause"
    #Region "WhereClause _CodigoServicoFiscal"
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' The WhereClause this tear-off belongs to. Every getter below reaches the entity, its
			''' Query and its QuerySource through this field. The constructor is the only place in
			''' this class that assigns it.
			''' </summary>
			Private _clause As _CodigoServicoFiscal.WhereClause

			''' <summary>
			''' The clause passed in must not be Nothing. If it is, construction still succeeds, but
			''' the first property read throws NullReferenceException when it dereferences
			''' _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As _CodigoServicoFiscal.WhereClause)
				' The tear-off keeps a reference to the clause, not to the entity. The getters
				' therefore read _clause._entity at call time rather than capturing it here.
				Me._clause = clause
			End Sub

			''' <summary>
			''' This getter has no cache. Every read constructs a new WhereParameter and calls
			''' AddWhereParemeter with it again, so reading Num_csf twice makes two registration
			''' calls. Callers that want a single registration go through the cached properties on
			''' WhereClause.
			''' </summary>
			Public ReadOnly Property Num_csf() As WhereParameter
				Get
					' The string literal and the Parameters member name the same column and are
					' paired by hand. Renaming one without the other would register a parameter
					' whose name and Parameters entry disagree. Every getter in this class uses
					' Operand.Equal.
					Dim where As WhereParameter = New WhereParameter("Num_csf", Parameters.Num_csf, WhereParameter.Operand.Equal)
					' Registration happens before the return. The caller gets a parameter that has
					' already been handed to the entity's Query under its current QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The object returned is the same instance just passed to AddWhereParemeter.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same construct, register and return sequence as Num_csf, keyed on Descr_csf. Each
			''' read makes another AddWhereParemeter call.
			''' </summary>
			Public ReadOnly Property Descr_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Descr_csf", Parameters.Descr_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Pairs the PorcBaseCalculoIRRF_csf literal with Parameters.PorcBaseCalculoIRRF_csf.
			''' The two names have to stay identical for the condition to target the intended
			''' column.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoIRRF_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoIRRF_csf", Parameters.PorcBaseCalculoIRRF_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIRRF_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIRRF_csf", Parameters.PorcIRRF_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same pattern with the Equal operand, for DeduzirNfIRRF_csf.
			''' </summary>
			Public ReadOnly Property DeduzirNfIRRF_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfIRRF_csf", Parameters.DeduzirNfIRRF_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read registers a fresh ReterINSSMenorQueMinimo_csf parameter. This getter keeps
			''' nothing between calls.
			''' </summary>
			Public ReadOnly Property ReterINSSMenorQueMinimo_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReterINSSMenorQueMinimo_csf", Parameters.ReterINSSMenorQueMinimo_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCalculoINSS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoINSS_csf", Parameters.PorcBaseCalculoINSS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcINSS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcINSS_csf", Parameters.PorcINSS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfINSS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfINSS_csf", Parameters.DeduzirNfINSS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The PorcBaseCalculo, Porc and DeduzirNf getters for PIS, COFINS and CSLL repeat the
			''' same three steps. They differ only in the literal and the Parameters member.
			''' </summary>
			Public ReadOnly Property PorcBaseCalculoPIS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoPIS_csf", Parameters.PorcBaseCalculoPIS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcPIS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcPIS_csf", Parameters.PorcPIS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfPIS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfPIS_csf", Parameters.DeduzirNfPIS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCalculoCOFINS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoCOFINS_csf", Parameters.PorcBaseCalculoCOFINS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCOFINS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCOFINS_csf", Parameters.PorcCOFINS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfCOFINS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfCOFINS_csf", Parameters.DeduzirNfCOFINS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCalculoCSLL_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoCSLL_csf", Parameters.PorcBaseCalculoCSLL_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCSLL_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCSLL_csf", Parameters.PorcCSLL_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfCSLL_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfCSLL_csf", Parameters.DeduzirNfCSLL_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality condition on UsrCad_csf using its Parameters entry, then
			''' returns it.
			''' </summary>
			Public ReadOnly Property UsrCad_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_csf", Parameters.UsrCad_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern for DataCad_csf. Only the name and the Parameters member change; the
			''' operand stays Equal.
			''' </summary>
			Public ReadOnly Property DataCad_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_csf", Parameters.DataCad_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read adds another AtInat_csf condition to the entity's Query. The WhereClause
			''' field cache is what limits this to one per reset.
			''' </summary>
			Public ReadOnly Property AtInat_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AtInat_csf", Parameters.AtInat_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The NumCimp getters for IRRF, PIS, COFINS, CSLL, INSS and ISS all follow the
			''' construct, register and return sequence.
			''' </summary>
			Public ReadOnly Property NumCimpIRRF_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpIRRF_csf", Parameters.NumCimpIRRF_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpPIS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpPIS_csf", Parameters.NumCimpPIS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpCOFINS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpCOFINS_csf", Parameters.NumCimpCOFINS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpCSLL_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpCSLL_csf", Parameters.NumCimpCSLL_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpINSS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpINSS_csf", Parameters.NumCimpINSS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCalculoISS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoISS_csf", Parameters.PorcBaseCalculoISS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcISS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcISS_csf", Parameters.PorcISS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfISS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfISS_csf", Parameters.DeduzirNfISS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpISS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpISS_csf", Parameters.NumCimpISS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' UsoPara_csf is registered through the same AddWhereParemeter call against the
			''' entity's QuerySource.
			''' </summary>
			Public ReadOnly Property UsoPara_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsoPara_csf", Parameters.UsoPara_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Pairs the CodigoTtsr_csf literal with Parameters.CodigoTtsr_csf.
			''' </summary>
			Public ReadOnly Property CodigoTtsr_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoTtsr_csf", Parameters.CodigoTtsr_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcBaseCalculoINSSAdicional_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcBaseCalculoINSSAdicional_csf", Parameters.PorcBaseCalculoINSSAdicional_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcINSSAdicional_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcINSSAdicional_csf", Parameters.PorcINSSAdicional_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DeduzirNfINSSAdicional_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DeduzirNfINSSAdicional_csf", Parameters.DeduzirNfINSSAdicional_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TipoINSSAdicional_csf follows the same pattern as the other INSSAdicional getters
			''' above it.
			''' </summary>
			Public ReadOnly Property TipoINSSAdicional_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoINSSAdicional_csf", Parameters.TipoINSSAdicional_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCsrf_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoCsrf_csf", Parameters.CodigoCsrf_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The Cap getters for ISS, IRRF, PIS, COFINS, CSLL and INSS each register a new
			''' equality parameter on every read.
			''' </summary>
			Public ReadOnly Property CapISS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapISS_csf", Parameters.CapISS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapIRRF_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapIRRF_csf", Parameters.CapIRRF_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapPIS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapPIS_csf", Parameters.CapPIS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCOFINS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCOFINS_csf", Parameters.CapCOFINS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCSLL_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCSLL_csf", Parameters.CapCSLL_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapINSS_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapINSS_csf", Parameters.CapINSS_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last tear-off getter in this class. It registers CodigoTnrr_csf the same way as the
			''' others.
			''' </summary>
			Public ReadOnly Property CodigoTnrr_csf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoTnrr_csf", Parameters.CodigoTnrr_csf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
#End Region	

		''' <summary>
		''' Lazily cached accessor. On the first read the field is Nothing, so TearOff.CapCOFINS_csf
		''' is read and the result stored. Later reads return the stored parameter without touching
		''' TearOff. For example, reading CapCOFINS_csf three times reads TearOff once and returns
		''' one object three times.
		''' </summary>
		Public ReadOnly Property CapCOFINS_csf() As WhereParameter 
			Get
				' This Nothing check is the only thing that stops repeated registration. Removing
				' it would go back to TearOff on every read.
				If _CapCOFINS_csf_W Is Nothing Then
					' The value stored is whatever TearOff returns, and it is kept until
					' WhereClauseReset sets the field back to Nothing.
					_CapCOFINS_csf_W = TearOff.CapCOFINS_csf
				End If
				' Returns the cached instance, so every caller between resets shares one parameter
				' object.
				Return _CapCOFINS_csf_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern for CapCSLL_csf. TearOff is consulted only while _CapCSLL_csf_W is
		''' Nothing.
		''' </summary>
		Public ReadOnly Property CapCSLL_csf() As WhereParameter 
			Get
				If _CapCSLL_csf_W Is Nothing Then
					_CapCSLL_csf_W = TearOff.CapCSLL_csf
				End If
				Return _CapCSLL_csf_W
			End Get
		End Property

		''' <summary>
		''' Caches the CapINSS_csf parameter in _CapINSS_csf_W. Its entry in WhereClauseReset is
		''' what lets a later read fetch a new one.
		''' </summary>
		Public ReadOnly Property CapINSS_csf() As WhereParameter 
			Get
				If _CapINSS_csf_W Is Nothing Then
					_CapINSS_csf_W = TearOff.CapINSS_csf
				End If
				Return _CapINSS_csf_W
			End Get
		End Property

		''' <summary>
		''' CodigoTnrr_csf is fetched once per reset and then served from _CodigoTnrr_csf_W.
		''' </summary>
		Public ReadOnly Property CodigoTnrr_csf() As WhereParameter 
			Get
				If _CodigoTnrr_csf_W Is Nothing Then
					_CodigoTnrr_csf_W = TearOff.CodigoTnrr_csf
				End If
				Return _CodigoTnrr_csf_W
			End Get
		End Property

		''' <summary>
		''' Reads TearOff.CodigoNbs_csf only when _CodigoNbs_csf_W is empty. It is otherwise
		''' identical to the accessors above.
		''' </summary>
		Public ReadOnly Property CodigoNbs_csf() As WhereParameter 
			Get
				If _CodigoNbs_csf_W Is Nothing Then
					_CodigoNbs_csf_W = TearOff.CodigoNbs_csf
				End If
				Return _CodigoNbs_csf_W
			End Get
		End Property

		''' <summary>
		''' Caches the NumSTCBSIBS_csf parameter. A second read before a reset returns the same
		''' object.
		''' </summary>
		Public ReadOnly Property NumSTCBSIBS_csf() As WhereParameter 
			Get
				If _NumSTCBSIBS_csf_W Is Nothing Then
					_NumSTCBSIBS_csf_W = TearOff.NumSTCBSIBS_csf
				End If
				Return _NumSTCBSIBS_csf_W
			End Get
		End Property

		''' <summary>
		''' Same Nothing check, fetch and store sequence for NumClassTrib_csf.
		''' </summary>
		Public ReadOnly Property NumClassTrib_csf() As WhereParameter 
			Get
				If _NumClassTrib_csf_W Is Nothing Then
					_NumClassTrib_csf_W = TearOff.NumClassTrib_csf
				End If
				Return _NumClassTrib_csf_W
			End Get
		End Property

		''' <summary>
		''' The NumCimpCBS_csf, NumCimpIBSUF_csf and NumCimpIBSMun_csf accessors each hold their own
		''' backing field, so fetching one does not fetch the others.
		''' </summary>
		Public ReadOnly Property NumCimpCBS_csf() As WhereParameter 
			Get
				If _NumCimpCBS_csf_W Is Nothing Then
					_NumCimpCBS_csf_W = TearOff.NumCimpCBS_csf
				End If
				Return _NumCimpCBS_csf_W
			End Get
		End Property

		Public ReadOnly Property NumCimpIBSUF_csf() As WhereParameter 
			Get
				If _NumCimpIBSUF_csf_W Is Nothing Then
					_NumCimpIBSUF_csf_W = TearOff.NumCimpIBSUF_csf
				End If
				Return _NumCimpIBSUF_csf_W
			End Get
		End Property

		Public ReadOnly Property NumCimpIBSMun_csf() As WhereParameter 
			Get
				If _NumCimpIBSMun_csf_W Is Nothing Then
					_NumCimpIBSMun_csf_W = TearOff.NumCimpIBSMun_csf
				End If
				Return _NumCimpIBSMun_csf_W
			End Get
		End Property

		''' <summary>
		''' The CapCBS_csf, CapIBSUF_csf and CapIBSMun_csf accessors are cached separately in their
		''' own _W fields.
		''' </summary>
		Public ReadOnly Property CapCBS_csf() As WhereParameter 
			Get
				If _CapCBS_csf_W Is Nothing Then
					_CapCBS_csf_W = TearOff.CapCBS_csf
				End If
				Return _CapCBS_csf_W
			End Get
		End Property

		Public ReadOnly Property CapIBSUF_csf() As WhereParameter 
			Get
				If _CapIBSUF_csf_W Is Nothing Then
					_CapIBSUF_csf_W = TearOff.CapIBSUF_csf
				End If
				Return _CapIBSUF_csf_W
			End Get
		End Property

		Public ReadOnly Property CapIBSMun_csf() As WhereParameter 
			Get
				If _CapIBSMun_csf_W Is Nothing Then
					_CapIBSMun_csf_W = TearOff.CapIBSMun_csf
				End If
				Return _CapIBSMun_csf_W
			End Get
		End Property

		''' <summary>
		''' PorcentReducaoCBS_csf and PorcentReducaoIBS_csf use the same lazy fetch, each with its
		''' own field.
		''' </summary>
		Public ReadOnly Property PorcentReducaoCBS_csf() As WhereParameter 
			Get
				If _PorcentReducaoCBS_csf_W Is Nothing Then
					_PorcentReducaoCBS_csf_W = TearOff.PorcentReducaoCBS_csf
				End If
				Return _PorcentReducaoCBS_csf_W
			End Get
		End Property

		Public ReadOnly Property PorcentReducaoIBS_csf() As WhereParameter 
			Get
				If _PorcentReducaoIBS_csf_W Is Nothing Then
					_PorcentReducaoIBS_csf_W = TearOff.PorcentReducaoIBS_csf
				End If
				Return _PorcentReducaoIBS_csf_W
			End Get
		End Property

		''' <summary>
		''' CodigoTctn_csf is fetched from TearOff at most once between resets.
		''' </summary>
		Public ReadOnly Property CodigoTctn_csf() As WhereParameter 
			Get
				If _CodigoTctn_csf_W Is Nothing Then
					_CodigoTctn_csf_W = TearOff.CodigoTctn_csf
				End If
				Return _CodigoTctn_csf_W
			End Get
		End Property

		''' <summary>
		''' The Reg variants, NumSTCBSIBSReg_csf and NumClassTribReg_csf, have fields separate from
		''' NumSTCBSIBS_csf and NumClassTrib_csf. Caching one does not fill the other.
		''' </summary>
		Public ReadOnly Property NumSTCBSIBSReg_csf() As WhereParameter 
			Get
				If _NumSTCBSIBSReg_csf_W Is Nothing Then
					_NumSTCBSIBSReg_csf_W = TearOff.NumSTCBSIBSReg_csf
				End If
				Return _NumSTCBSIBSReg_csf_W
			End Get
		End Property

		Public ReadOnly Property NumClassTribReg_csf() As WhereParameter 
			Get
				If _NumClassTribReg_csf_W Is Nothing Then
					_NumClassTribReg_csf_W = TearOff.NumClassTribReg_csf
				End If
				Return _NumClassTribReg_csf_W
			End Get
		End Property

		''' <summary>
		''' Caches CodigoTiop_csf in _CodigoTiop_csf_W under the same rule.
		''' </summary>
		Public ReadOnly Property CodigoTiop_csf() As WhereParameter 
			Get
				If _CodigoTiop_csf_W Is Nothing Then
					_CodigoTiop_csf_W = TearOff.CodigoTiop_csf
				End If
				Return _CodigoTiop_csf_W
			End Get
		End Property

		''' <summary>
		''' Last cached accessor. Like every accessor above, its field is cleared in
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property TipoOperacao_csf() As WhereParameter 
			Get
				If _TipoOperacao_csf_W Is Nothing Then
					_TipoOperacao_csf_W = TearOff.TipoOperacao_csf
				End If
				Return _TipoOperacao_csf_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its unfetched state. The cached fields are set to Nothing first,
		''' then the entity's Query is told to flush its where parameters. For example, read
		''' CapINSS_csf, call WhereClauseReset, then read CapINSS_csf again: the second read finds
		''' the field Nothing and goes back to TearOff instead of returning the earlier object.
		''' </summary>
		Public Sub WhereClauseReset()

		' This list must name the _W field of every cached accessor. A new accessor whose field is
		' missing here would keep returning its pre-reset parameter after WhereClauseReset.
		_Num_csf_W = Nothing
		_Descr_csf_W = Nothing
		_PorcBaseCalculoIRRF_csf_W = Nothing
		_PorcIRRF_csf_W = Nothing
		_DeduzirNfIRRF_csf_W = Nothing
		_ReterINSSMenorQueMinimo_csf_W = Nothing
		_PorcBaseCalculoINSS_csf_W = Nothing
		_PorcINSS_csf_W = Nothing
		_DeduzirNfINSS_csf_W = Nothing
		_PorcBaseCalculoPIS_csf_W = Nothing
		_PorcPIS_csf_W = Nothing
		_DeduzirNfPIS_csf_W = Nothing
		_PorcBaseCalculoCOFINS_csf_W = Nothing
		_PorcCOFINS_csf_W = Nothing
		_DeduzirNfCOFINS_csf_W = Nothing
		_PorcBaseCalculoCSLL_csf_W = Nothing
		_PorcCSLL_csf_W = Nothing
		_DeduzirNfCSLL_csf_W = Nothing
		_UsrCad_csf_W = Nothing
		_DataCad_csf_W = Nothing
		' The clearing order carries no meaning; only the flush call has to follow the
		' assignments.
		_AtInat_csf_W = Nothing
		_NumCimpIRRF_csf_W = Nothing
		_NumCimpPIS_csf_W = Nothing
		_NumCimpCOFINS_csf_W = Nothing
		_NumCimpCSLL_csf_W = Nothing
		_NumCimpINSS_csf_W = Nothing
		_PorcBaseCalculoISS_csf_W = Nothing
		_PorcISS_csf_W = Nothing
		_DeduzirNfISS_csf_W = Nothing
		_NumCimpISS_csf_W = Nothing
		_UsoPara_csf_W = Nothing
		_CodigoTtsr_csf_W = Nothing
		_PorcBaseCalculoINSSAdicional_csf_W = Nothing
		_PorcINSSAdicional_csf_W = Nothing
		_DeduzirNfINSSAdicional_csf_W = Nothing
		_TipoINSSAdicional_csf_W = Nothing
		_CodigoCsrf_csf_W = Nothing
		_CapISS_csf_W = Nothing
		_CapIRRF_csf_W = Nothing
		_CapPIS_csf_W = Nothing
		' The entries from CapCOFINS_csf through TipoOperacao_csf correspond one to one with the
		' cached accessors above.
		_CapCOFINS_csf_W = Nothing
		_CapCSLL_csf_W = Nothing
		_CapINSS_csf_W = Nothing
		_CodigoTnrr_csf_W = Nothing
		' The IBS and CBS related fields are reset in the same sweep as the older fields, so no
		' accessor keeps a parameter across the reset.
		_CodigoNbs_csf_W = Nothing
		_NumSTCBSIBS_csf_W = Nothing
		_NumClassTrib_csf_W = Nothing
		_NumCimpCBS_csf_W = Nothing
		_NumCimpIBSUF_csf_W = Nothing
		_NumCimpIBSMun_csf_W = Nothing
		_CapCBS_csf_W = Nothing
		_CapIBSUF_csf_W = Nothing
		_CapIBSMun_csf_W = Nothing
		_PorcentReducaoCBS_csf_W = Nothing
		_PorcentReducaoIBS_csf_W = Nothing
		_CodigoTctn_csf_W = Nothing
		_NumSTCBSIBSReg_csf_W = Nothing
		_NumClassTribReg_csf_W = Nothing
		_CodigoTiop_csf_W = Nothing
		_TipoOperacao_csf_W = Nothing
			' Runs after all the fields are cleared. This step acts on the entity's Query rather
			' than on the clause, so it is what touches the parameters that were registered there.
			Me._entity.Query.FlushWhereParameters()

		End Sub
		
	End Class	
#End Region	

#End Region	

#Region "Aggregate Clause"

#End Region	

End Class
