' Builds equality join conditions for the columns of the ItensNotaFiscalEntProduto table, one per
' column, created only when a column's property is first read. TearOffJoinParameter wraps a
' JoinParameter and, for each column, either returns the condition already stored in that
' parameter's JoinConditions or builds a new one, registers it with AddJoinCondition, and returns
' it. JoinClause's properties sit in front of that and keep whatever TearOff returns in a
' per-column field, so later reads skip TearOff entirely. Reading these properties therefore has
' side effects: the first read of a TearOffJoinParameter column can add a condition to the shared
' JoinParameter, and every later read hands back that same object.
Imports Talledex.UAU.DAL
Imports System

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
	Inherits SqlClientEntity
	
    #Region "Where Clause"
    Partial Public Class JoinClause

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter whose JoinConditions collection every property of this class reads
            ''' and adds to; it is set once in the constructor and never reassigned, so all
            ''' conditions built through one instance land in the same collection.
            ''' </summary>
            Private _clause As JoinParameter

            ''' <summary>
            ''' Nothing is not checked here; if Nothing is passed, construction succeeds and the
            ''' first property read fails instead, when it dereferences _clause.JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		
			''' <summary>
			''' On the first read no condition is stored under this name, so one is built and added
			''' to _clause; later reads take the ContainsKey branch and return that object, so a
			''' repeated read never calls AddJoinCondition a second time.
			''' </summary>
			Public ReadOnly Property Empresa_infep() As JoinCondition
				Get
					' Starts as Nothing but one of the two branches always assigns it, either from
					' the collection or from New, so the getter itself never returns Nothing.
					Dim where As JoinCondition = Nothing
					' The ContainsKey argument, the indexer argument and the first constructor
					' argument are the same literal; if a rename changes one of them, the lookup
					' stops matching the condition this getter builds.
					If _clause.JoinConditions.ContainsKey("Empresa_infep") Then
						where = _clause.JoinConditions("Empresa_infep")
					Else			
						' Only the column name and its Parameters entry differ between the column
						' properties; the empty string, Operand.Equal, False, Nothing and the
						' table name literal are the same in each one, so changing these defaults
						' means editing every property.
						where = New JoinCondition("Empresa_infep", Parameters.Empresa_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						' Registering before returning is what lets the next read take the cached
						' branch; a condition returned without being added would be rebuilt on
						' every read.
						Me._clause.AddJoinCondition(where)
					End If
					' JoinCondition is a reference type (the fields below are tested with Is
					' Nothing), so the caller gets the very object held in the collection and any
					' change made through it is seen by later readers of the same key.
					Return where
				End Get
			End Property

			''' <summary>
			''' Two reads in a row: the first finds no NumNfe_infep key and calls AddJoinCondition;
			''' the second finds the key and returns the stored object, so AddJoinCondition runs
			''' once for any number of reads.
			''' </summary>
			Public ReadOnly Property NumNfe_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("NumNfe_infep") Then
						where = _clause.JoinConditions("NumNfe_infep")
					Else			
						where = New JoinCondition("NumNfe_infep", Parameters.NumNfe_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Num_infep and NumNfe_infep are different keys; a lookup on one never returns the
			''' other's condition, so each needs its own property and literals.
			''' </summary>
			Public ReadOnly Property Num_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Num_infep") Then
						where = _clause.JoinConditions("Num_infep")
					Else			
						where = New JoinCondition("Num_infep", Parameters.Num_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The Parameters entry passed to the constructor must name the same column as the
			''' string literals; a mismatch would give a condition whose name and parameter describe
			''' different columns.
			''' </summary>
			Public ReadOnly Property NumProd_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("NumProd_infep") Then
						where = _clause.JoinConditions("NumProd_infep")
					Else			
						where = New JoinCondition("NumProd_infep", Parameters.NumProd_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Even for this descriptive column the new condition starts with Operand.Equal; no
			''' getter in this class lets the caller pick the operand when the condition is created.
			''' </summary>
			Public ReadOnly Property DescrProd_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DescrProd_infep") Then
						where = _clause.JoinConditions("DescrProd_infep")
					Else			
						where = New JoinCondition("DescrProd_infep", Parameters.DescrProd_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Like the other getters, this takes no argument, so no comparison value is set here;
			''' only the column name, its Parameters entry, the operand and the table name are fixed
			''' at creation.
			''' </summary>
			Public ReadOnly Property Unid_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Unid_infep") Then
						where = _clause.JoinConditions("Unid_infep")
					Else			
						where = New JoinCondition("Unid_infep", Parameters.Unid_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The ContainsKey check makes this getter idempotent per JoinParameter: after the
			''' first read, Qtde_infep reads only look the condition up and leave the collection
			''' unchanged.
			''' </summary>
			Public ReadOnly Property Qtde_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Qtde_infep") Then
						where = _clause.JoinConditions("Qtde_infep")
					Else			
						where = New JoinCondition("Qtde_infep", Parameters.Qtde_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValUnit_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ValUnit_infep") Then
						where = _clause.JoinConditions("ValUnit_infep")
					Else			
						where = New JoinCondition("ValUnit_infep", Parameters.ValUnit_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' If two TearOffJoinParameter instances wrap the same JoinParameter, whichever reads
			''' this column first creates the condition and the other then finds it by key, since
			''' both consult the same JoinConditions.
			''' </summary>
			Public ReadOnly Property PorcDescProd_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("PorcDescProd_infep") Then
						where = _clause.JoinConditions("PorcDescProd_infep")
					Else			
						where = New JoinCondition("PorcDescProd_infep", Parameters.PorcDescProd_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotProd_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ValTotProd_infep") Then
						where = _clause.JoinConditions("ValTotProd_infep")
					Else			
						where = New JoinCondition("ValTotProd_infep", Parameters.ValTotProd_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIPI_Infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("PorcIPI_Infep") Then
						where = _clause.JoinConditions("PorcIPI_Infep")
					Else			
						where = New JoinCondition("PorcIPI_Infep", Parameters.PorcIPI_Infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIpi_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ValIpi_infep") Then
						where = _clause.JoinConditions("ValIpi_infep")
					Else			
						where = New JoinCondition("ValIpi_infep", Parameters.ValIpi_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The last column this class builds directly; JoinClause's properties below never
			''' touch JoinConditions themselves and obtain conditions only through the TearOff
			''' member.
			''' </summary>
			Public ReadOnly Property IpiIncideICMS_infep() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("IpiIncideICMS_infep") Then
						where = _clause.JoinConditions("IpiIncideICMS_infep")
					Else			
						where = New JoinCondition("IpiIncideICMS_infep", Parameters.IpiIncideICMS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


		End Class
    
        ''' <summary>
        ''' Two-level lookup: this field is checked before TearOff is called, so on a cached read
        ''' TearOff is not reached at all; swapping the order would call TearOff on every read.
        ''' </summary>
        Public ReadOnly Property PorcICMSSub_infep() As JoinCondition
            Get
                ' Only Nothing triggers the fetch. A cached condition therefore stays in use until
                ' ClearJoinConditions sets the field back to Nothing, even if the JoinParameter's
                ' collection changes in some other way.
                If _PorcICMSSub_infep_J Is Nothing Then
                    ' This is the only place the field gets a condition, on first read.
                    ' Whatever TearOff does to build the condition runs when this property is
                    ' first touched, not when the JoinClause is created.
                    _PorcICMSSub_infep_J = TearOff.PorcICMSSub_infep
                End If
                ' The field can still be Nothing here only if TearOff returned Nothing; in that
                ' case nothing is cached and the next read calls TearOff again.
                Return _PorcICMSSub_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' First read finds _Tipo_infep_J Nothing, calls TearOff.Tipo_infep once and stores the
        ''' result; the second and third reads return that stored object, so TearOff is called once
        ''' no matter how many reads follow.
        ''' </summary>
        Public ReadOnly Property Tipo_infep() As JoinCondition
            Get
                If _Tipo_infep_J Is Nothing Then
                    _Tipo_infep_J = TearOff.Tipo_infep
                End If
                Return _Tipo_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' NumSTPis_infep and STPis_infep are separate columns with separate cache fields; reading
        ''' one never fills the other's field.
        ''' </summary>
        Public ReadOnly Property NumSTPis_infep() As JoinCondition
            Get
                If _NumSTPis_infep_J Is Nothing Then
                    _NumSTPis_infep_J = TearOff.NumSTPis_infep
                End If
                Return _NumSTPis_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' Every JoinClause property follows one naming rule: the cache field is the column name
        ''' with a leading underscore and a trailing _J, and the TearOff member has the column name
        ''' itself; adding a column needs all three.
        ''' </summary>
        Public ReadOnly Property NumSTCofins_infep() As JoinCondition
            Get
                If _NumSTCofins_infep_J Is Nothing Then
                    _NumSTCofins_infep_J = TearOff.NumSTCofins_infep
                End If
                Return _NumSTCofins_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' ReadOnly with no setter, so a caller cannot put a condition into this field directly;
        ''' the only way in is the TearOff fetch on the first read.
        ''' </summary>
        Public ReadOnly Property ValBasePisCredito_infep() As JoinCondition
            Get
                If _ValBasePisCredito_infep_J Is Nothing Then
                    _ValBasePisCredito_infep_J = TearOff.ValBasePisCredito_infep
                End If
                Return _ValBasePisCredito_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcPisCredito_infep() As JoinCondition
            Get
                If _PorcPisCredito_infep_J Is Nothing Then
                    _PorcPisCredito_infep_J = TearOff.PorcPisCredito_infep
                End If
                Return _PorcPisCredito_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' The If has no Else: the fetch and the return are separate steps, so a first read and a
        ''' later read both leave through the same Return of the field.
        ''' </summary>
        Public ReadOnly Property ValPisCredito_infep() As JoinCondition
            Get
                If _ValPisCredito_infep_J Is Nothing Then
                    _ValPisCredito_infep_J = TearOff.ValPisCredito_infep
                End If
                Return _ValPisCredito_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValBaseCofinsCredito_infep() As JoinCondition
            Get
                If _ValBaseCofinsCredito_infep_J Is Nothing Then
                    _ValBaseCofinsCredito_infep_J = TearOff.ValBaseCofinsCredito_infep
                End If
                Return _ValBaseCofinsCredito_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcCofinsCredito_infep() As JoinCondition
            Get
                If _PorcCofinsCredito_infep_J Is Nothing Then
                    _PorcCofinsCredito_infep_J = TearOff.PorcCofinsCredito_infep
                End If
                Return _PorcCofinsCredito_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' Each column's field is filled independently, so reading ValCofinsCredito_infep creates
        ''' nothing for the neighbouring Cofins columns until they are read themselves.
        ''' </summary>
        Public ReadOnly Property ValCofinsCredito_infep() As JoinCondition
            Get
                If _ValCofinsCredito_infep_J Is Nothing Then
                    _ValCofinsCredito_infep_J = TearOff.ValCofinsCredito_infep
                End If
                Return _ValCofinsCredito_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property NaturezaCredito_infep() As JoinCondition
            Get
                If _NaturezaCredito_infep_J Is Nothing Then
                    _NaturezaCredito_infep_J = TearOff.NaturezaCredito_infep
                End If
                Return _NaturezaCredito_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property STPis_infep() As JoinCondition
            Get
                If _STPis_infep_J Is Nothing Then
                    _STPis_infep_J = TearOff.STPis_infep
                End If
                Return _STPis_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' Because the cached value is returned by reference, two callers reading STCofins_infep
        ''' from the same JoinClause get the same object and see each other's changes to it.
        ''' </summary>
        Public ReadOnly Property STCofins_infep() As JoinCondition
            Get
                If _STCofins_infep_J Is Nothing Then
                    _STCofins_infep_J = TearOff.STCofins_infep
                End If
                Return _STCofins_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property NumSTIcms_infep() As JoinCondition
            Get
                If _NumSTIcms_infep_J Is Nothing Then
                    _NumSTIcms_infep_J = TearOff.NumSTIcms_infep
                End If
                Return _NumSTIcms_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' Reading a property is enough to request a condition from TearOff, even if the caller
        ''' only wanted to inspect it, so touching a column here is not free of side effects.
        ''' </summary>
        Public ReadOnly Property ValTotBaseICMS_infep() As JoinCondition
            Get
                If _ValTotBaseICMS_infep_J Is Nothing Then
                    _ValTotBaseICMS_infep_J = TearOff.ValTotBaseICMS_infep
                End If
                Return _ValTotBaseICMS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValTotICMS_infep() As JoinCondition
            Get
                If _ValTotICMS_infep_J Is Nothing Then
                    _ValTotICMS_infep_J = TearOff.ValTotICMS_infep
                End If
                Return _ValTotICMS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValTotOutras_infep() As JoinCondition
            Get
                If _ValTotOutras_infep_J Is Nothing Then
                    _ValTotOutras_infep_J = TearOff.ValTotOutras_infep
                End If
                Return _ValTotOutras_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValTotIsenta_infep() As JoinCondition
            Get
                If _ValTotIsenta_infep_J Is Nothing Then
                    _ValTotIsenta_infep_J = TearOff.ValTotIsenta_infep
                End If
                Return _ValTotIsenta_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' Whatever TearOff.CodigoEAN_infep does is run once per fill of the field, not once per
        ''' read; any per-read behaviour would have to live in this getter instead.
        ''' </summary>
        Public ReadOnly Property CodigoEAN_infep() As JoinCondition
            Get
                If _CodigoEAN_infep_J Is Nothing Then
                    _CodigoEAN_infep_J = TearOff.CodigoEAN_infep
                End If
                Return _CodigoEAN_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ModalidadeBaseICMS_infep() As JoinCondition
            Get
                If _ModalidadeBaseICMS_infep_J Is Nothing Then
                    _ModalidadeBaseICMS_infep_J = TearOff.ModalidadeBaseICMS_infep
                End If
                Return _ModalidadeBaseICMS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ModalidadeBaseICMSSub_infep() As JoinCondition
            Get
                If _ModalidadeBaseICMSSub_infep_J Is Nothing Then
                    _ModalidadeBaseICMSSub_infep_J = TearOff.ModalidadeBaseICMSSub_infep
                End If
                Return _ModalidadeBaseICMSSub_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcMargemICMSSub_infep() As JoinCondition
            Get
                If _PorcMargemICMSSub_infep_J Is Nothing Then
                    _PorcMargemICMSSub_infep_J = TearOff.PorcMargemICMSSub_infep
                End If
                Return _PorcMargemICMSSub_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcReducICMSSub_infep() As JoinCondition
            Get
                If _PorcReducICMSSub_infep_J Is Nothing Then
                    _PorcReducICMSSub_infep_J = TearOff.PorcReducICMSSub_infep
                End If
                Return _PorcReducICMSSub_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' StIPI_infep and NumSTIpi_infep are distinct names and distinct fields; the lookup here
        ''' never returns the other column's condition.
        ''' </summary>
        Public ReadOnly Property StIPI_infep() As JoinCondition
            Get
                If _StIPI_infep_J Is Nothing Then
                    _StIPI_infep_J = TearOff.StIPI_infep
                End If
                Return _StIPI_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property MotivoDesoneracaoICMS_infep() As JoinCondition
            Get
                If _MotivoDesoneracaoICMS_infep_J Is Nothing Then
                    _MotivoDesoneracaoICMS_infep_J = TearOff.MotivoDesoneracaoICMS_infep
                End If
                Return _MotivoDesoneracaoICMS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property CodNatOper_infep() As JoinCondition
            Get
                If _CodNatOper_infep_J Is Nothing Then
                    _CodNatOper_infep_J = TearOff.CodNatOper_infep
                End If
                Return _CodNatOper_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property NumSTIpi_infep() As JoinCondition
            Get
                If _NumSTIpi_infep_J Is Nothing Then
                    _NumSTIpi_infep_J = TearOff.NumSTIpi_infep
                End If
                Return _NumSTIpi_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property NumApi_infep() As JoinCondition
            Get
                If _NumApi_infep_J Is Nothing Then
                    _NumApi_infep_J = TearOff.NumApi_infep
                End If
                Return _NumApi_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' Same lazy pattern as the other columns: TearOff is reached only while the field is
        ''' Nothing, so the cost of building the condition is paid once per column.
        ''' </summary>
        Public ReadOnly Property CEST_infep() As JoinCondition
            Get
                If _CEST_infep_J Is Nothing Then
                    _CEST_infep_J = TearOff.CEST_infep
                End If
                Return _CEST_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property NumCSOSN_infep() As JoinCondition
            Get
                If _NumCSOSN_infep_J Is Nothing Then
                    _NumCSOSN_infep_J = TearOff.NumCSOSN_infep
                End If
                Return _NumCSOSN_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property CSOSN_infep() As JoinCondition
            Get
                If _CSOSN_infep_J Is Nothing Then
                    _CSOSN_infep_J = TearOff.CSOSN_infep
                End If
                Return _CSOSN_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property OrigemProduto_infep() As JoinCondition
            Get
                If _OrigemProduto_infep_J Is Nothing Then
                    _OrigemProduto_infep_J = TearOff.OrigemProduto_infep
                End If
                Return _OrigemProduto_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' The fetch is triggered by reference equality with Nothing only, so an object TearOff
        ''' returns is cached whatever its contents, including a condition with no value set on it.
        ''' </summary>
        Public ReadOnly Property PorcCreditoSimplesNacional_infep() As JoinCondition
            Get
                If _PorcCreditoSimplesNacional_infep_J Is Nothing Then
                    _PorcCreditoSimplesNacional_infep_J = TearOff.PorcCreditoSimplesNacional_infep
                End If
                Return _PorcCreditoSimplesNacional_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValCreditoSimplesNacional_infep() As JoinCondition
            Get
                If _ValCreditoSimplesNacional_infep_J Is Nothing Then
                    _ValCreditoSimplesNacional_infep_J = TearOff.ValCreditoSimplesNacional_infep
                End If
                Return _ValCreditoSimplesNacional_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValBaseIPIFrete_infep() As JoinCondition
            Get
                If _ValBaseIPIFrete_infep_J Is Nothing Then
                    _ValBaseIPIFrete_infep_J = TearOff.ValBaseIPIFrete_infep
                End If
                Return _ValBaseIPIFrete_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValIPIFrete_infep() As JoinCondition
            Get
                If _ValIPIFrete_infep_J Is Nothing Then
                    _ValIPIFrete_infep_J = TearOff.ValIPIFrete_infep
                End If
                Return _ValIPIFrete_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValOutrasIPIFrete_infep() As JoinCondition
            Get
                If _ValOutrasIPIFrete_infep_J Is Nothing Then
                    _ValOutrasIPIFrete_infep_J = TearOff.ValOutrasIPIFrete_infep
                End If
                Return _ValOutrasIPIFrete_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValIsentaIPIFrete_infep() As JoinCondition
            Get
                If _ValIsentaIPIFrete_infep_J Is Nothing Then
                    _ValIsentaIPIFrete_infep_J = TearOff.ValIsentaIPIFrete_infep
                End If
                Return _ValIsentaIPIFrete_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' Within one JoinClause, reading the IPI freight, insurance and accessory-expense columns
        ''' fills three independent fields; none shares a cache slot with another.
        ''' </summary>
        Public ReadOnly Property ValBaseIPISeguro_infep() As JoinCondition
            Get
                If _ValBaseIPISeguro_infep_J Is Nothing Then
                    _ValBaseIPISeguro_infep_J = TearOff.ValBaseIPISeguro_infep
                End If
                Return _ValBaseIPISeguro_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValIPISeguro_infep() As JoinCondition
            Get
                If _ValIPISeguro_infep_J Is Nothing Then
                    _ValIPISeguro_infep_J = TearOff.ValIPISeguro_infep
                End If
                Return _ValIPISeguro_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValOutrasIPISeguro_infep() As JoinCondition
            Get
                If _ValOutrasIPISeguro_infep_J Is Nothing Then
                    _ValOutrasIPISeguro_infep_J = TearOff.ValOutrasIPISeguro_infep
                End If
                Return _ValOutrasIPISeguro_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValIsentaIPISeguro_infep() As JoinCondition
            Get
                If _ValIsentaIPISeguro_infep_J Is Nothing Then
                    _ValIsentaIPISeguro_infep_J = TearOff.ValIsentaIPISeguro_infep
                End If
                Return _ValIsentaIPISeguro_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValBaseIPIDespAcess_infep() As JoinCondition
            Get
                If _ValBaseIPIDespAcess_infep_J Is Nothing Then
                    _ValBaseIPIDespAcess_infep_J = TearOff.ValBaseIPIDespAcess_infep
                End If
                Return _ValBaseIPIDespAcess_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValIPIDespAcess_infep() As JoinCondition
            Get
                If _ValIPIDespAcess_infep_J Is Nothing Then
                    _ValIPIDespAcess_infep_J = TearOff.ValIPIDespAcess_infep
                End If
                Return _ValIPIDespAcess_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValOutrasIPIDespAcess_infep() As JoinCondition
            Get
                If _ValOutrasIPIDespAcess_infep_J Is Nothing Then
                    _ValOutrasIPIDespAcess_infep_J = TearOff.ValOutrasIPIDespAcess_infep
                End If
                Return _ValOutrasIPIDespAcess_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValIsentaIPIDespAcess_infep() As JoinCondition
            Get
                If _ValIsentaIPIDespAcess_infep_J Is Nothing Then
                    _ValIsentaIPIDespAcess_infep_J = TearOff.ValIsentaIPIDespAcess_infep
                End If
                Return _ValIsentaIPIDespAcess_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' TearOff is read again on each fill, so if TearOff yields a different object after the
        ''' field has been reset to Nothing, the new object replaces the old one here.
        ''' </summary>
        Public ReadOnly Property ValTotBaseIPI_infep() As JoinCondition
            Get
                If _ValTotBaseIPI_infep_J Is Nothing Then
                    _ValTotBaseIPI_infep_J = TearOff.ValTotBaseIPI_infep
                End If
                Return _ValTotBaseIPI_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValTotIPI_infep() As JoinCondition
            Get
                If _ValTotIPI_infep_J Is Nothing Then
                    _ValTotIPI_infep_J = TearOff.ValTotIPI_infep
                End If
                Return _ValTotIPI_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValTotOutrasIPI_infep() As JoinCondition
            Get
                If _ValTotOutrasIPI_infep_J Is Nothing Then
                    _ValTotOutrasIPI_infep_J = TearOff.ValTotOutrasIPI_infep
                End If
                Return _ValTotOutrasIPI_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValTotIsentaIPI_infep() As JoinCondition
            Get
                If _ValTotIsentaIPI_infep_J Is Nothing Then
                    _ValTotIsentaIPI_infep_J = TearOff.ValTotIsentaIPI_infep
                End If
                Return _ValTotIsentaIPI_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' NumMscPlc_infep, AnoPlc_infep and ContaPlc_infep are cached separately; a condition for
        ''' one does not imply the others exist.
        ''' </summary>
        Public ReadOnly Property NumMscPlc_infep() As JoinCondition
            Get
                If _NumMscPlc_infep_J Is Nothing Then
                    _NumMscPlc_infep_J = TearOff.NumMscPlc_infep
                End If
                Return _NumMscPlc_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property AnoPlc_infep() As JoinCondition
            Get
                If _AnoPlc_infep_J Is Nothing Then
                    _AnoPlc_infep_J = TearOff.AnoPlc_infep
                End If
                Return _AnoPlc_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ContaPlc_infep() As JoinCondition
            Get
                If _ContaPlc_infep_J Is Nothing Then
                    _ContaPlc_infep_J = TearOff.ContaPlc_infep
                End If
                Return _ContaPlc_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' STCBS_infep and NumSTCBS_infep use different fields and different TearOff members, so
        ''' the two never return the same condition.
        ''' </summary>
        Public ReadOnly Property STCBS_infep() As JoinCondition
            Get
                If _STCBS_infep_J Is Nothing Then
                    _STCBS_infep_J = TearOff.STCBS_infep
                End If
                Return _STCBS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property NumSTCBS_infep() As JoinCondition
            Get
                If _NumSTCBS_infep_J Is Nothing Then
                    _NumSTCBS_infep_J = TearOff.NumSTCBS_infep
                End If
                Return _NumSTCBS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ClassTribCBS_infep() As JoinCondition
            Get
                If _ClassTribCBS_infep_J Is Nothing Then
                    _ClassTribCBS_infep_J = TearOff.ClassTribCBS_infep
                End If
                Return _ClassTribCBS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property NumCTCBS_infep() As JoinCondition
            Get
                If _NumCTCBS_infep_J Is Nothing Then
                    _NumCTCBS_infep_J = TearOff.NumCTCBS_infep
                End If
                Return _NumCTCBS_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' The getter does not compare the cached condition with what TearOff would return now; a
        ''' stored object is returned as is until the field goes back to Nothing.
        ''' </summary>
        Public ReadOnly Property PorcCBS_infep() As JoinCondition
            Get
                If _PorcCBS_infep_J Is Nothing Then
                    _PorcCBS_infep_J = TearOff.PorcCBS_infep
                End If
                Return _PorcCBS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcCBSEfetiva_infep() As JoinCondition
            Get
                If _PorcCBSEfetiva_infep_J Is Nothing Then
                    _PorcCBSEfetiva_infep_J = TearOff.PorcCBSEfetiva_infep
                End If
                Return _PorcCBSEfetiva_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcIBSUF_infep() As JoinCondition
            Get
                If _PorcIBSUF_infep_J Is Nothing Then
                    _PorcIBSUF_infep_J = TearOff.PorcIBSUF_infep
                End If
                Return _PorcIBSUF_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcIBSUFEfetiva_infep() As JoinCondition
            Get
                If _PorcIBSUFEfetiva_infep_J Is Nothing Then
                    _PorcIBSUFEfetiva_infep_J = TearOff.PorcIBSUFEfetiva_infep
                End If
                Return _PorcIBSUFEfetiva_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcIBSMunicipio_infep() As JoinCondition
            Get
                If _PorcIBSMunicipio_infep_J Is Nothing Then
                    _PorcIBSMunicipio_infep_J = TearOff.PorcIBSMunicipio_infep
                End If
                Return _PorcIBSMunicipio_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property PorcIBSMunicipioEfetiva_infep() As JoinCondition
            Get
                If _PorcIBSMunicipioEfetiva_infep_J Is Nothing Then
                    _PorcIBSMunicipioEfetiva_infep_J = TearOff.PorcIBSMunicipioEfetiva_infep
                End If
                Return _PorcIBSMunicipioEfetiva_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' One fetch per column per fill: five reads of ValBaseCBSIBS_infep give one TearOff call
        ''' and four direct returns of _ValBaseCBSIBS_infep_J.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_infep() As JoinCondition
            Get
                If _ValBaseCBSIBS_infep_J Is Nothing Then
                    _ValBaseCBSIBS_infep_J = TearOff.ValBaseCBSIBS_infep
                End If
                Return _ValBaseCBSIBS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValCBS_infep() As JoinCondition
            Get
                If _ValCBS_infep_J Is Nothing Then
                    _ValCBS_infep_J = TearOff.ValCBS_infep
                End If
                Return _ValCBS_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValIBSUF_infep() As JoinCondition
            Get
                If _ValIBSUF_infep_J Is Nothing Then
                    _ValIBSUF_infep_J = TearOff.ValIBSUF_infep
                End If
                Return _ValIBSUF_infep_J
            End Get
        End Property        
    
        Public ReadOnly Property ValIBSMunicipio_infep() As JoinCondition
            Get
                If _ValIBSMunicipio_infep_J Is Nothing Then
                    _ValIBSMunicipio_infep_J = TearOff.ValIBSMunicipio_infep
                End If
                Return _ValIBSMunicipio_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' Same rule as the other columns: a Nothing field means fetch and store, a filled field
        ''' means return it unchanged.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_infep() As JoinCondition
            Get
                If _PorcentReducaoCBS_infep_J Is Nothing Then
                    _PorcentReducaoCBS_infep_J = TearOff.PorcentReducaoCBS_infep
                End If
                Return _PorcentReducaoCBS_infep_J
            End Get
        End Property        
    
        ''' <summary>
        ''' This is the last cached column. A field left filled here keeps returning the same
        ''' condition until ClearJoinConditions sets it back to Nothing.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoIBS_infep() As JoinCondition
            Get
                ' Reading this property fills only its own field; it does not prefetch any earlier
                ' column, so each column's condition exists only once that column has been read.
                If _PorcentReducaoIBS_infep_J Is Nothing Then
                    _PorcentReducaoIBS_infep_J = TearOff.PorcentReducaoIBS_infep
                End If
                Return _PorcentReducaoIBS_infep_J
            End Get
        End Property        
    
    
    End Class
    
    #End Region	

End Class
