' Adds per-column query helpers to the entity class: equality filters for the where clause and
' cached aggregate parameters for the aggregate clause. Each TearOffWhereParameter property builds
' a WhereParameter from the same-named ColumnNames and Parameters entries with the Equal operand.
' It registers that parameter on the owning entity's Query against the entity's QuerySource and
' returns it, so the caller can configure it afterward. AggregateClause keeps the entity it was
' built with and creates one TearOffAggregateParameter on demand. It caches each column's
' AggregateParameter in a private field after the first read. Reading a where property changes the
' query on every read, while reading an aggregate property again returns the cached object.
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _NotaFiscalEntTotalProduto
	Inherits SqlClientEntity
		
	#Region "Where Clause"
	Partial Public Class WhereClause

		#Region "TearOff's"
		Partial Public class TearOffWhereParameter


			''' <summary>
			''' Reading this property has a side effect: every Get builds a fresh equality
			''' WhereParameter and appends it to the entity's query. Reading ValSeguro_nfetp twice
			''' therefore registers two separate conditions, so keep the returned object and work on
			''' it instead of reading the property again.
			''' </summary>
			Public ReadOnly Property ValSeguro_nfetp() As WhereParameter
				Get
					' The column name and the bound parameter are taken from members of the same
					' name in ColumnNames and Parameters. Both must describe the same column, or
					' the condition will pair one column with another column's parameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValSeguro_nfetp, Parameters.ValSeguro_nfetp, WhereParameter.Operand.Equal)
					' The parameter is registered before the caller has supplied anything, so it
					' goes into the query as soon as the property is read. The QuerySource
					' argument ties the condition to the entity's current query source.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the same instance that was just registered, so
					' changes the caller makes to it afterward apply to the condition already in
					' the query.
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the same build, register and return sequence, keyed to ValIpi_nfetp. Nothing
			''' is cached here, unlike the aggregate properties further down, so each read yields a
			''' new object.
			''' </summary>
			Public ReadOnly Property ValIpi_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValIpi_nfetp, Parameters.ValIpi_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every property in this tear-off passes WhereParameter.Operand.Equal. The comparison
			''' is fixed at construction in this code and is not a choice the property offers.
			''' </summary>
			Public ReadOnly Property SomaTotNFIcmsSub_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SomaTotNFIcmsSub_nfetp, Parameters.SomaTotNFIcmsSub_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like the others, this getter reaches the query through Me._clause._entity. If either
			''' of those is Nothing, the read throws a NullReferenceException before anything is
			''' registered.
			''' </summary>
			Public ReadOnly Property IncideIcmsFrete_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IncideIcmsFrete_nfetp, Parameters.IncideIcmsFrete_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SomaTotNfFrete_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SomaTotNfFrete_nfetp, Parameters.SomaTotNfFrete_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The new parameter is stored only in the entity's query and in the return value.
			''' Discarding the result still leaves the condition in the query.
			''' </summary>
			Public ReadOnly Property IncideIcmsSeguro_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IncideIcmsSeguro_nfetp, Parameters.IncideIcmsSeguro_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SomaTotNfSeguro_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SomaTotNfSeguro_nfetp, Parameters.SomaTotNfSeguro_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IncideIcmsDespAcess_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IncideIcmsDespAcess_nfetp, Parameters.IncideIcmsDespAcess_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SomaTotNfDespAcess_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SomaTotNfDespAcess_nfetp, Parameters.SomaTotNfDespAcess_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading ValDesconto_nfetp once adds exactly one condition to the query. Reading it
			''' inside a loop of three passes adds three conditions on the same column.
			''' </summary>
			Public ReadOnly Property ValDesconto_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDesconto_nfetp, Parameters.ValDesconto_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDespAcess_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDespAcess_nfetp, Parameters.ValDespAcess_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIPI_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseIPI_nfetp, Parameters.ValBaseIPI_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The ValBasePisCredito_nfetp and ValPisCredito_nfetp helpers are independent. Reading
			''' both adds two conditions, one per column, in the order the properties are read.
			''' </summary>
			Public ReadOnly Property ValBasePisCredito_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBasePisCredito_nfetp, Parameters.ValBasePisCredito_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValPisCredito_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPisCredito_nfetp, Parameters.ValPisCredito_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseCofinsCredito_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCofinsCredito_nfetp, Parameters.ValBaseCofinsCredito_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCofinsCredito_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCofinsCredito_nfetp, Parameters.ValCofinsCredito_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The order of properties in this class has no effect on the query. Conditions are
			''' appended in the order the caller reads the properties.
			''' </summary>
			Public ReadOnly Property IncideIPIFrete_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IncideIPIFrete_nfetp, Parameters.IncideIPIFrete_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IncideIPISeguro_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IncideIPISeguro_nfetp, Parameters.IncideIPISeguro_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IncideIPIDespAcess_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IncideIPIDespAcess_nfetp, Parameters.IncideIPIDespAcess_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IncideIPIDesconto_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IncideIPIDesconto_nfetp, Parameters.IncideIPIDesconto_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The properties from ValBaseCBSIBS_nfetp down follow the identical pattern. A new
			''' column here needs matching ColumnNames and Parameters members with the same name, or
			''' the code will not compile.
			''' </summary>
			Public ReadOnly Property ValBaseCBSIBS_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseCBSIBS_nfetp, Parameters.ValBaseCBSIBS_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCBS_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCBS_nfetp, Parameters.ValCBS_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSUF_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValIBSUF_nfetp, Parameters.ValIBSUF_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIBSMunicipio_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValIBSMunicipio_nfetp, Parameters.ValIBSMunicipio_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same construction as the value columns above. The where helpers make no distinction
			''' by column type, and each one passes its ColumnNames and Parameters entries straight
			''' through.
			''' </summary>
			Public ReadOnly Property NumCimpCBS_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimpCBS_nfetp, Parameters.NumCimpCBS_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpIBSUF_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimpIBSUF_nfetp, Parameters.NumCimpIBSUF_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCimpIBSMun_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimpIBSMun_nfetp, Parameters.NumCimpIBSMun_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Builds and registers a new equality condition on every read, exactly like the other
			''' getters in this tear-off.
			''' </summary>
			Public ReadOnly Property CodImpostoCBS_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodImpostoCBS_nfetp, Parameters.CodImpostoCBS_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodImpostoIBSUF_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodImpostoIBSUF_nfetp, Parameters.CodImpostoIBSUF_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodImpostoIBSMun_nfetp() As WhereParameter
				Get
					' Last where helper in this tear-off. As with the rest, the query it touches
					' belongs to the entity held by the enclosing clause, not to the tear-off
					' itself.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodImpostoIBSMun_nfetp, Parameters.CodImpostoIBSMun_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
		#End Region	

	End Class
	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' The constructor only stores the entity. No tear-off or aggregate parameter exists until
		''' one of the properties below is first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is not checked for Nothing here, so a missing entity is accepted at
			' construction.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Lazily creates a single TearOffAggregateParameter bound to this clause and returns that
		''' same instance on every later read. All column properties below share it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Passing Me links the tear-off back to this clause. It is built on the first
					' read of TearOff or of any column property.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read fetches the parameter from TearOff.Empresa_nfetp and stores it in
		''' _Empresa_nfetp_W. Later reads return the stored object, so the tear-off is asked for
		''' this column only once per clause instance.
		''' </summary>
		Public ReadOnly Property Empresa_nfetp() As AggregateParameter 
			Get
				' The Is Nothing test is the only guard. If the tear-off ever returned Nothing,
				' the fetch would simply be repeated on the next read.
				If _Empresa_nfetp_W Is Nothing Then
					_Empresa_nfetp_W = TearOff.Empresa_nfetp
				End If
				Return _Empresa_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as Empresa_nfetp, with its own backing field. Caching one column does
		''' not create parameters for any other column.
		''' </summary>
		Public ReadOnly Property NumNfe_nfetp() As AggregateParameter 
			Get
				If _NumNfe_nfetp_W Is Nothing Then
					_NumNfe_nfetp_W = TearOff.NumNfe_nfetp
				End If
				Return _NumNfe_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Reading ValTotProd_nfetp before any other property first builds the shared tear-off
		''' through TearOff, then caches this column's parameter.
		''' </summary>
		Public ReadOnly Property ValTotProd_nfetp() As AggregateParameter 
			Get
				If _ValTotProd_nfetp_W Is Nothing Then
					_ValTotProd_nfetp_W = TearOff.ValTotProd_nfetp
				End If
				Return _ValTotProd_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseIcms_nfetp() As AggregateParameter 
			Get
				If _ValBaseIcms_nfetp_W Is Nothing Then
					_ValBaseIcms_nfetp_W = TearOff.ValBaseIcms_nfetp
				End If
				Return _ValBaseIcms_nfetp_W
			End Get
		End Property

		''' <summary>
		''' A caller that reads this property several times gets the same AggregateParameter object
		''' each time. Changes made through one reference are visible through the others.
		''' </summary>
		Public ReadOnly Property ValIcms_nfetp() As AggregateParameter 
			Get
				If _ValIcms_nfetp_W Is Nothing Then
					_ValIcms_nfetp_W = TearOff.ValIcms_nfetp
				End If
				Return _ValIcms_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseIcmsSub_nfetp() As AggregateParameter 
			Get
				If _ValBaseIcmsSub_nfetp_W Is Nothing Then
					_ValBaseIcmsSub_nfetp_W = TearOff.ValBaseIcmsSub_nfetp
				End If
				Return _ValBaseIcmsSub_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValIcmsSub_nfetp() As AggregateParameter 
			Get
				If _ValIcmsSub_nfetp_W Is Nothing Then
					_ValIcmsSub_nfetp_W = TearOff.ValIcmsSub_nfetp
				End If
				Return _ValIcmsSub_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValFrete_nfetp() As AggregateParameter 
			Get
				If _ValFrete_nfetp_W Is Nothing Then
					_ValFrete_nfetp_W = TearOff.ValFrete_nfetp
				End If
				Return _ValFrete_nfetp_W
			End Get
		End Property

		''' <summary>
		''' The where tear-off's ValSeguro_nfetp adds a new condition on every read. This aggregate
		''' counterpart instead returns one cached object per clause once it is set.
		''' </summary>
		Public ReadOnly Property ValSeguro_nfetp() As AggregateParameter 
			Get
				If _ValSeguro_nfetp_W Is Nothing Then
					_ValSeguro_nfetp_W = TearOff.ValSeguro_nfetp
				End If
				Return _ValSeguro_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Worked example: reading ValIpi_nfetp three times calls TearOff.ValIpi_nfetp once. The
		''' same object is then returned on all three reads.
		''' </summary>
		Public ReadOnly Property ValIpi_nfetp() As AggregateParameter 
			Get
				If _ValIpi_nfetp_W Is Nothing Then
					_ValIpi_nfetp_W = TearOff.ValIpi_nfetp
				End If
				Return _ValIpi_nfetp_W
			End Get
		End Property

		Public ReadOnly Property SomaTotNFIcmsSub_nfetp() As AggregateParameter 
			Get
				If _SomaTotNFIcmsSub_nfetp_W Is Nothing Then
					_SomaTotNFIcmsSub_nfetp_W = TearOff.SomaTotNFIcmsSub_nfetp
				End If
				Return _SomaTotNFIcmsSub_nfetp_W
			End Get
		End Property

		''' <summary>
		''' The cache is per clause instance. A second AggregateClause built for the same entity
		''' gets its own tear-off and its own parameter objects.
		''' </summary>
		Public ReadOnly Property IncideIcmsFrete_nfetp() As AggregateParameter 
			Get
				If _IncideIcmsFrete_nfetp_W Is Nothing Then
					_IncideIcmsFrete_nfetp_W = TearOff.IncideIcmsFrete_nfetp
				End If
				Return _IncideIcmsFrete_nfetp_W
			End Get
		End Property

		Public ReadOnly Property SomaTotNfFrete_nfetp() As AggregateParameter 
			Get
				If _SomaTotNfFrete_nfetp_W Is Nothing Then
					_SomaTotNfFrete_nfetp_W = TearOff.SomaTotNfFrete_nfetp
				End If
				Return _SomaTotNfFrete_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIcmsSeguro_nfetp() As AggregateParameter 
			Get
				If _IncideIcmsSeguro_nfetp_W Is Nothing Then
					_IncideIcmsSeguro_nfetp_W = TearOff.IncideIcmsSeguro_nfetp
				End If
				Return _IncideIcmsSeguro_nfetp_W
			End Get
		End Property

		Public ReadOnly Property SomaTotNfSeguro_nfetp() As AggregateParameter 
			Get
				If _SomaTotNfSeguro_nfetp_W Is Nothing Then
					_SomaTotNfSeguro_nfetp_W = TearOff.SomaTotNfSeguro_nfetp
				End If
				Return _SomaTotNfSeguro_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIcmsDespAcess_nfetp() As AggregateParameter 
			Get
				If _IncideIcmsDespAcess_nfetp_W Is Nothing Then
					_IncideIcmsDespAcess_nfetp_W = TearOff.IncideIcmsDespAcess_nfetp
				End If
				Return _IncideIcmsDespAcess_nfetp_W
			End Get
		End Property

		Public ReadOnly Property SomaTotNfDespAcess_nfetp() As AggregateParameter 
			Get
				If _SomaTotNfDespAcess_nfetp_W Is Nothing Then
					_SomaTotNfDespAcess_nfetp_W = TearOff.SomaTotNfDespAcess_nfetp
				End If
				Return _SomaTotNfDespAcess_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Reads of this property and of ValDespAcess_nfetp below are independent. Each fills only
		''' its own backing field.
		''' </summary>
		Public ReadOnly Property ValDesconto_nfetp() As AggregateParameter 
			Get
				If _ValDesconto_nfetp_W Is Nothing Then
					_ValDesconto_nfetp_W = TearOff.ValDesconto_nfetp
				End If
				Return _ValDesconto_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValDespAcess_nfetp() As AggregateParameter 
			Get
				If _ValDespAcess_nfetp_W Is Nothing Then
					_ValDespAcess_nfetp_W = TearOff.ValDespAcess_nfetp
				End If
				Return _ValDespAcess_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseIPI_nfetp() As AggregateParameter 
			Get
				If _ValBaseIPI_nfetp_W Is Nothing Then
					_ValBaseIPI_nfetp_W = TearOff.ValBaseIPI_nfetp
				End If
				Return _ValBaseIPI_nfetp_W
			End Get
		End Property

		''' <summary>
		''' The property name, the backing field and the tear-off member all share one column name.
		''' A rename has to change all three together.
		''' </summary>
		Public ReadOnly Property ValBasePisCredito_nfetp() As AggregateParameter 
			Get
				If _ValBasePisCredito_nfetp_W Is Nothing Then
					_ValBasePisCredito_nfetp_W = TearOff.ValBasePisCredito_nfetp
				End If
				Return _ValBasePisCredito_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValPisCredito_nfetp() As AggregateParameter 
			Get
				If _ValPisCredito_nfetp_W Is Nothing Then
					_ValPisCredito_nfetp_W = TearOff.ValPisCredito_nfetp
				End If
				Return _ValPisCredito_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsCredito_nfetp() As AggregateParameter 
			Get
				If _ValBaseCofinsCredito_nfetp_W Is Nothing Then
					_ValBaseCofinsCredito_nfetp_W = TearOff.ValBaseCofinsCredito_nfetp
				End If
				Return _ValBaseCofinsCredito_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Same lazy fetch-and-cache as above. The caching lives entirely in this clause; the
		''' tear-off is only consulted when the field is still Nothing.
		''' </summary>
		Public ReadOnly Property ValCofinsCredito_nfetp() As AggregateParameter 
			Get
				If _ValCofinsCredito_nfetp_W Is Nothing Then
					_ValCofinsCredito_nfetp_W = TearOff.ValCofinsCredito_nfetp
				End If
				Return _ValCofinsCredito_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIPIFrete_nfetp() As AggregateParameter 
			Get
				If _IncideIPIFrete_nfetp_W Is Nothing Then
					_IncideIPIFrete_nfetp_W = TearOff.IncideIPIFrete_nfetp
				End If
				Return _IncideIPIFrete_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Final lazily cached aggregate property in this class, following the same first-read
		''' fetch from the shared tear-off.
		''' </summary>
		Public ReadOnly Property IncideIPISeguro_nfetp() As AggregateParameter 
			Get
				If _IncideIPISeguro_nfetp_W Is Nothing Then
					_IncideIPISeguro_nfetp_W = TearOff.IncideIPISeguro_nfetp
				End If
				Return _IncideIPISeguro_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Backing fields, one per column name, each starting as Nothing. A field is assigned on
		''' the first read of the property that uses it and is not reassigned by those getters
		''' afterward.
		''' </summary>
		Private _Empresa_nfetp_W As AggregateParameter = Nothing
		Private _NumNfe_nfetp_W As AggregateParameter = Nothing
		Private _ValTotProd_nfetp_W As AggregateParameter = Nothing
		Private _ValBaseIcms_nfetp_W As AggregateParameter = Nothing
		Private _ValIcms_nfetp_W As AggregateParameter = Nothing
		Private _ValBaseIcmsSub_nfetp_W As AggregateParameter = Nothing
		Private _ValIcmsSub_nfetp_W As AggregateParameter = Nothing
		Private _ValFrete_nfetp_W As AggregateParameter = Nothing
		Private _ValSeguro_nfetp_W As AggregateParameter = Nothing
		Private _ValIpi_nfetp_W As AggregateParameter = Nothing
		Private _SomaTotNFIcmsSub_nfetp_W As AggregateParameter = Nothing
		Private _IncideIcmsFrete_nfetp_W As AggregateParameter = Nothing
		Private _SomaTotNfFrete_nfetp_W As AggregateParameter = Nothing
		Private _IncideIcmsSeguro_nfetp_W As AggregateParameter = Nothing
		Private _SomaTotNfSeguro_nfetp_W As AggregateParameter = Nothing
		Private _IncideIcmsDespAcess_nfetp_W As AggregateParameter = Nothing
		Private _SomaTotNfDespAcess_nfetp_W As AggregateParameter = Nothing
		Private _ValDesconto_nfetp_W As AggregateParameter = Nothing
		Private _ValDespAcess_nfetp_W As AggregateParameter = Nothing
		Private _ValBaseIPI_nfetp_W As AggregateParameter = Nothing
		Private _ValBasePisCredito_nfetp_W As AggregateParameter = Nothing
		Private _ValPisCredito_nfetp_W As AggregateParameter = Nothing
		Private _ValBaseCofinsCredito_nfetp_W As AggregateParameter = Nothing
		Private _ValCofinsCredito_nfetp_W As AggregateParameter = Nothing
		Private _IncideIPIFrete_nfetp_W As AggregateParameter = Nothing
		Private _IncideIPISeguro_nfetp_W As AggregateParameter = Nothing
		Private _IncideIPIDespAcess_nfetp_W As AggregateParameter = Nothing
		Private _IncideIPIDesconto_nfetp_W As AggregateParameter = Nothing
		Private _ValBaseCBSIBS_nfetp_W As AggregateParameter = Nothing
		Private _ValCBS_nfetp_W As AggregateParameter = Nothing
		Private _ValIBSUF_nfetp_W As AggregateParameter = Nothing
		Private _ValIBSMunicipio_nfetp_W As AggregateParameter = Nothing
		Private _NumCimpCBS_nfetp_W As AggregateParameter = Nothing
		Private _NumCimpIBSUF_nfetp_W As AggregateParameter = Nothing
		Private _NumCimpIBSMun_nfetp_W As AggregateParameter = Nothing
		Private _CodImpostoCBS_nfetp_W As AggregateParameter = Nothing
		Private _CodImpostoIBSUF_nfetp_W As AggregateParameter = Nothing
		Private _CodImpostoIBSMun_nfetp_W As AggregateParameter = Nothing

		''' <summary>
		''' The entity handed to the constructor. It is kept for the lifetime of the clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Holds the tear-off once TearOff creates it on first use. It stays Nothing until then.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class	
	#End Region	

End Class
