' Builds filter and aggregate parameters for queries on the _NotaFiscalTotalServico entity. Each
' property of WhereClause.TearOffWhereParameter creates an equality WhereParameter from a column
' name and its matching Parameters member. It registers that parameter on the owning entity's
' Query, reaching the entity through the enclosing clause, and then returns it. AggregateClause
' keeps the entity it was constructed with and creates one TearOffAggregateParameter on demand. It
' caches one AggregateParameter per column, so repeated reads return the same object. The two
' halves differ in caching: where tear-offs build and register a new parameter on every read,
' while aggregate properties fetch from the tear-off only once.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Partial Public MustInherit Class _NotaFiscalTotalServico
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Reading this property has a side effect. The getter builds a WhereParameter that
			''' compares the DeduzirNfINSS_nfts column by equality and attaches it to the owning
			''' entity's query before returning it. The caller therefore receives an object that is
			''' already part of the query and can adjust it afterwards.
			''' </summary>
			Public ReadOnly Property DeduzirNfINSS_nfts() As WhereParameter
				Get
					' The name string and the Parameters member must refer to the same column,
					' because they are passed together to one WhereParameter. Operand.Equal is
					' fixed here at creation.
					Dim where As WhereParameter = New WhereParameter("DeduzirNfINSS_nfts", Parameters.DeduzirNfINSS_nfts, WhereParameter.Operand.Equal)
					' Reaches the entity through the enclosing clause's _entity and registers
					' against that entity's QuerySource. Nothing is cached, so every read hands a
					' new WhereParameter to AddWhereParemeter; reading the property twice passes
					' two separate objects.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Returns the same instance that was just registered, so any change the caller
					' makes to it reaches the entry the query holds.
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same build, register and return steps as DeduzirNfINSS_nfts, here for
			''' the ValBenSociais_nfts column and its Parameters member.
			''' </summary>
			Public ReadOnly Property ValBenSociais_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBenSociais_nfts", Parameters.ValBenSociais_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesconto_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDesconto_nfts", Parameters.ValDesconto_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IncideDescTotServ_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IncideDescTotServ_nfts", Parameters.IncideDescTotServ_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The CodImposto properties follow the same steps. Each one pairs its own column name
			''' with the Parameters member of the same name, so copying one property to add another
			''' needs both names changed together.
			''' </summary>
			Public ReadOnly Property CodImpostoIRRF_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodImpostoIRRF_nfts", Parameters.CodImpostoIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodImpostoPIS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodImpostoPIS_nfts", Parameters.CodImpostoPIS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodImpostoCOFINS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodImpostoCOFINS_nfts", Parameters.CodImpostoCOFINS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodImpostoCSSL_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodImpostoCSSL_nfts", Parameters.CodImpostoCSSL_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodImpostoINSS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodImpostoINSS_nfts", Parameters.CodImpostoINSS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodImpostoISS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodImpostoISS_nfts", Parameters.CodImpostoISS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read registers a new equality parameter on ValParcDeduzirIRRF_nfts; only read
			''' it once per condition you want in the query.
			''' </summary>
			Public ReadOnly Property ValParcDeduzirIRRF_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValParcDeduzirIRRF_nfts", Parameters.ValParcDeduzirIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBasePisDebito_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBasePisDebito_nfts", Parameters.ValBasePisDebito_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPisDebito_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValPisDebito_nfts", Parameters.ValPisDebito_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCofinsDebito_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCofinsDebito_nfts", Parameters.ValBaseCofinsDebito_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCofinsDebito_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCofinsDebito_nfts", Parameters.ValCofinsDebito_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcISSRetido_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcISSRetido_nfts", Parameters.PorcISSRetido_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValISSRetido_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValISSRetido_nfts", Parameters.ValISSRetido_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The NumCimp properties follow the same pattern. The literal passed to WhereParameter
			''' is the column name, so a spelling change here changes which column the condition
			''' targets.
			''' </summary>
			Public ReadOnly Property NumCimpISS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpISS_nfts", Parameters.NumCimpISS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpIRRF_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpIRRF_nfts", Parameters.NumCimpIRRF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpPIS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpPIS_nfts", Parameters.NumCimpPIS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpCOFINS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpCOFINS_nfts", Parameters.NumCimpCOFINS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpCSLL_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpCSLL_nfts", Parameters.NumCimpCSLL_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpINSS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumCimpINSS_nfts", Parameters.NumCimpINSS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same steps for PorcCBS_nfts. The equality operand is set at creation, so a caller
			''' wanting another comparison must change it on the returned object.
			''' </summary>
			Public ReadOnly Property PorcCBS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCBS_nfts", Parameters.PorcCBS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCBSEfetiva_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcCBSEfetiva_nfts", Parameters.PorcCBSEfetiva_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSUF_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSUF_nfts", Parameters.PorcIBSUF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSUFEfetiva_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSUFEfetiva_nfts", Parameters.PorcIBSUFEfetiva_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipio_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipio_nfts", Parameters.PorcIBSMunicipio_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIBSMunicipioEfetiva_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcIBSMunicipioEfetiva_nfts", Parameters.PorcIBSMunicipioEfetiva_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Registers an equality condition on ValBaseCBSIBS_nfts against the entity's
			''' QuerySource, like every other getter in this tear-off.
			''' </summary>
			Public ReadOnly Property ValBaseCBSIBS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseCBSIBS_nfts", Parameters.ValBaseCBSIBS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCBS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCBS_nfts", Parameters.ValCBS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSUF_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIBSUF_nfts", Parameters.ValIBSUF_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSMunicipio_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIBSMunicipio_nfts", Parameters.ValIBSMunicipio_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same steps for PorcentReducaoCBS_nfts; its name string and Parameters member are
			''' kept identical.
			''' </summary>
			Public ReadOnly Property PorcentReducaoCBS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentReducaoCBS_nfts", Parameters.PorcentReducaoCBS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last tear-off property in this block; it follows the same create, register and
			''' return sequence for PorcentReducaoIBS_nfts.
			''' </summary>
			Public ReadOnly Property PorcentReducaoIBS_nfts() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentReducaoIBS_nfts", Parameters.PorcentReducaoIBS_nfts, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
#End Region	

	End Class
#End Region	

#Region "Aggregate Clause"
    <ComVisible(False)> _
    Partial Public Class AggregateClause

		''' <summary>
		''' Stores the entity without checking it. The clause keeps this reference for its lifetime,
		''' while TearOff passes the clause itself, not the entity, to the TearOffAggregateParameter
		''' it builds.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates a single TearOffAggregateParameter bound to this clause on first read and
		''' returns that same instance on every later read. The column properties below go through
		''' here, so they always get a tear-off, never Nothing.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Nothing in _tearOff means not yet created; only the first read constructs the
				' object, and later reads go straight to the return.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' The tear-off returned here is the one kept in _tearOff, so every column property
				' of this clause shares it.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Unlike the where tear-offs, this getter caches. The first read asks TearOff for the
		''' Empresa_nfts AggregateParameter and keeps it in _Empresa_nfts_W. Every later read
		''' returns that same object, so the tear-off is consulted once per clause.
		''' </summary>
		Public ReadOnly Property Empresa_nfts() As AggregateParameter 
			Get
				' Nothing marks a value not yet fetched. If TearOff.Empresa_nfts itself returned
				' Nothing, the field would stay Nothing and the next read would ask the tear-off
				' again.
				If _Empresa_nfts_W Is Nothing Then
					_Empresa_nfts_W = TearOff.Empresa_nfts
				End If
				' Returns the cached object, so settings a caller applies to it are still there on
				' the next read of this property.
				Return _Empresa_nfts_W
			End Get
		End Property

		''' <summary>
		''' Same lazy fetch and cache as Empresa_nfts, using _NumNf_nfts_W as the cache field.
		''' </summary>
		Public ReadOnly Property NumNf_nfts() As AggregateParameter 
			Get
				If _NumNf_nfts_W Is Nothing Then
					_NumNf_nfts_W = TearOff.NumNf_nfts
				End If
				Return _NumNf_nfts_W
			End Get
		End Property

		''' <summary>
		''' Caches TearOff.ValTotServ_nfts in _ValTotServ_nfts_W on first read; later reads return
		''' that instance.
		''' </summary>
		Public ReadOnly Property ValTotServ_nfts() As AggregateParameter 
			Get
				If _ValTotServ_nfts_W Is Nothing Then
					_ValTotServ_nfts_W = TearOff.ValTotServ_nfts
				End If
				Return _ValTotServ_nfts_W
			End Get
		End Property

		''' <summary>
		''' Caches TearOff.ISSNota_nfts in _ISSNota_nfts_W. Each property has its own field, so one
		''' column's cache never feeds another.
		''' </summary>
		Public ReadOnly Property ISSNota_nfts() As AggregateParameter 
			Get
				If _ISSNota_nfts_W Is Nothing Then
					_ISSNota_nfts_W = TearOff.ISSNota_nfts
				End If
				Return _ISSNota_nfts_W
			End Get
		End Property

		''' <summary>
		''' Same pattern for PorcBaseCalculoISS_nfts; its cache field is _PorcBaseCalculoISS_nfts_W.
		''' </summary>
		Public ReadOnly Property PorcBaseCalculoISS_nfts() As AggregateParameter 
			Get
				' Only the first read reaches the tear-off; reads after a non-Nothing value skip
				' this assignment.
				If _PorcBaseCalculoISS_nfts_W Is Nothing Then
					_PorcBaseCalculoISS_nfts_W = TearOff.PorcBaseCalculoISS_nfts
				End If
				Return _PorcBaseCalculoISS_nfts_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column, each starting as Nothing and filled by the property of the
		''' same name on its first read. No code in this file resets these fields, so a cached
		''' AggregateParameter lasts as long as the clause does.
		''' </summary>
		Private _Empresa_nfts_W As AggregateParameter = Nothing
		Private _NumNf_nfts_W As AggregateParameter = Nothing
		Private _ValTotServ_nfts_W As AggregateParameter = Nothing
		Private _ISSNota_nfts_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoISS_nfts_W As AggregateParameter = Nothing
		''' <summary>
		''' Every field follows the naming rule of column name plus _W, so a property and its cache
		''' field can be matched by name when adding a column.
		''' </summary>
		Private _ValBaseCalculoISS_nfts_W As AggregateParameter = Nothing
		Private _PorcISS_nfts_W As AggregateParameter = Nothing
		Private _OrigemBaseCalcISS_nfts_W As AggregateParameter = Nothing
		Private _ValISS_nfts_W As AggregateParameter = Nothing
		Private _DeduzirNfISS_nfts_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoIRRF_nfts_W As AggregateParameter = Nothing
		Private _ValBaseCalculoIRRF_nfts_W As AggregateParameter = Nothing
		Private _PorcIRRF_nfts_W As AggregateParameter = Nothing
		Private _OrigemBaseCalcIRRF_nfts_W As AggregateParameter = Nothing
		Private _ValIRRF_nfts_W As AggregateParameter = Nothing
		Private _DeduzirNfIRRF_nfts_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoPIS_nfts_W As AggregateParameter = Nothing
		Private _ValBaseCalculoPIS_nfts_W As AggregateParameter = Nothing
		Private _PorcPIS_nfts_W As AggregateParameter = Nothing
		Private _OrigemBaseCalcPIS_nfts_W As AggregateParameter = Nothing
		Private _ValPIS_nfts_W As AggregateParameter = Nothing
		Private _DeduzirNfPIS_nfts_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoCOFINS_nfts_W As AggregateParameter = Nothing
		Private _ValBaseCalculoCOFINS_nfts_W As AggregateParameter = Nothing
		Private _PorcCOFINS_nfts_W As AggregateParameter = Nothing
		Private _OrigemBaseCalcCOFINS_nfts_W As AggregateParameter = Nothing
		Private _ValCOFINS_nfts_W As AggregateParameter = Nothing
		Private _DeduzirNfCOFINS_nfts_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoCSSL_nfts_W As AggregateParameter = Nothing
		Private _ValBaseCalculoCSSL_nfts_W As AggregateParameter = Nothing
		Private _PorcCSSL_nfts_W As AggregateParameter = Nothing
		Private _OrigemBaseCalcCSSL_nfts_W As AggregateParameter = Nothing
		Private _ValCSSL_nfts_W As AggregateParameter = Nothing
		Private _DeduzirNfCSSL_nfts_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoINSS_nfts_W As AggregateParameter = Nothing
		Private _ValBaseCalculoINSS_nfts_W As AggregateParameter = Nothing
		Private _PorcINSS_nfts_W As AggregateParameter = Nothing
		Private _OrigemBaseCalcINSS_nfts_W As AggregateParameter = Nothing
		Private _ValINSS_nfts_W As AggregateParameter = Nothing
		Private _DeduzirNfINSS_nfts_W As AggregateParameter = Nothing
		''' <summary>
		''' These fields are private and start as Nothing, so the only way to fill one is through
		''' the matching property on this clause.
		''' </summary>
		Private _ValBenSociais_nfts_W As AggregateParameter = Nothing
		Private _ValDesconto_nfts_W As AggregateParameter = Nothing
		Private _IncideDescTotServ_nfts_W As AggregateParameter = Nothing
		Private _CodImpostoIRRF_nfts_W As AggregateParameter = Nothing
		Private _CodImpostoPIS_nfts_W As AggregateParameter = Nothing
		Private _CodImpostoCOFINS_nfts_W As AggregateParameter = Nothing
		Private _CodImpostoCSSL_nfts_W As AggregateParameter = Nothing
		Private _CodImpostoINSS_nfts_W As AggregateParameter = Nothing
		Private _CodImpostoISS_nfts_W As AggregateParameter = Nothing
		Private _ValParcDeduzirIRRF_nfts_W As AggregateParameter = Nothing
		Private _ValBasePisDebito_nfts_W As AggregateParameter = Nothing
		Private _ValPisDebito_nfts_W As AggregateParameter = Nothing
		Private _ValBaseCofinsDebito_nfts_W As AggregateParameter = Nothing
		Private _ValCofinsDebito_nfts_W As AggregateParameter = Nothing
		Private _PorcISSRetido_nfts_W As AggregateParameter = Nothing
		Private _ValISSRetido_nfts_W As AggregateParameter = Nothing
		Private _NumCimpISS_nfts_W As AggregateParameter = Nothing
		Private _NumCimpIRRF_nfts_W As AggregateParameter = Nothing
		Private _NumCimpPIS_nfts_W As AggregateParameter = Nothing
		Private _NumCimpCOFINS_nfts_W As AggregateParameter = Nothing
		Private _NumCimpCSLL_nfts_W As AggregateParameter = Nothing
		Private _NumCimpINSS_nfts_W As AggregateParameter = Nothing
		''' <summary>
		''' The CBS and IBS fields follow the same rule: Nothing until the matching property is
		''' first read, then holding that one AggregateParameter.
		''' </summary>
		Private _PorcCBS_nfts_W As AggregateParameter = Nothing
		Private _PorcCBSEfetiva_nfts_W As AggregateParameter = Nothing
		Private _PorcIBSUF_nfts_W As AggregateParameter = Nothing
		Private _PorcIBSUFEfetiva_nfts_W As AggregateParameter = Nothing
		Private _PorcIBSMunicipio_nfts_W As AggregateParameter = Nothing
		Private _PorcIBSMunicipioEfetiva_nfts_W As AggregateParameter = Nothing
		Private _ValBaseCBSIBS_nfts_W As AggregateParameter = Nothing
		Private _ValCBS_nfts_W As AggregateParameter = Nothing
		Private _ValIBSUF_nfts_W As AggregateParameter = Nothing
		Private _ValIBSMunicipio_nfts_W As AggregateParameter = Nothing
		Private _PorcentReducaoCBS_nfts_W As AggregateParameter = Nothing
		Private _PorcentReducaoIBS_nfts_W As AggregateParameter = Nothing

		''' <summary>
		''' Set only by the constructor; the entity this clause was created for.
		''' </summary>
		Private _entity As BusinessEntity 
		''' <summary>
		''' Backing field for TearOff; it stays Nothing until TearOff is first read, and after that
		''' all column properties share the instance it holds.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	

End Class
