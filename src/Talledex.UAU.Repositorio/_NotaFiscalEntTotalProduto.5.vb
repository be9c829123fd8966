' Builds equality filters on the columns of an entity's query. WhereClause wraps a BusinessEntity
' and exposes one property per column that, on first read, gets a WhereParameter from a lazily
' created TearOffWhereParameter and caches it, so later reads return that same object. The
' tear-off properties do the work: each read builds a new WhereParameter for the column with
' Operand.Equal, registers it with the entity's Query under its QuerySource and returns it.
' WhereClauseReset clears every cached parameter and flushes the query's where parameters, so the
' next read of a column property registers a fresh one. MyFields holds a UAUADODB.Field per
' column.
Imports System.Data.Common
Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial public MustInherit class _NotaFiscalEntTotalProduto
	Inherits SqlClientEntity

	#Region "Where Clause"
    Partial Private class MyFields
		#Region "Fields"
		''' <summary>
		''' Auto-properties with no logic of their own, one UAUADODB.Field per column; their names
		''' follow the same column names used by the where-clause properties below.
		''' </summary>
		Public Property ValPisCredito_nfetp as UAUADODB.Field
		Public Property ValBaseCofinsCredito_nfetp as UAUADODB.Field
		Public Property ValCofinsCredito_nfetp as UAUADODB.Field
		Public Property IncideIPIFrete_nfetp as UAUADODB.Field
		Public Property IncideIPISeguro_nfetp as UAUADODB.Field
		Public Property IncideIPIDespAcess_nfetp as UAUADODB.Field
		Public Property IncideIPIDesconto_nfetp as UAUADODB.Field
		Public Property ValBaseCBSIBS_nfetp as UAUADODB.Field
		Public Property ValCBS_nfetp as UAUADODB.Field
		Public Property ValIBSUF_nfetp as UAUADODB.Field
		Public Property ValIBSMunicipio_nfetp as UAUADODB.Field
		Public Property NumCimpCBS_nfetp as UAUADODB.Field
		Public Property NumCimpIBSUF_nfetp as UAUADODB.Field
		Public Property NumCimpIBSMun_nfetp as UAUADODB.Field
		Public Property CodImpostoCBS_nfetp as UAUADODB.Field
		Public Property CodImpostoIBSUF_nfetp as UAUADODB.Field
		Public Property CodImpostoIBSMun_nfetp as UAUADODB.Field
#End Region	

	End Class


	<System.Runtime.InteropServices.ComVisible(false)>
	Partial public class WhereClause

		''' <summary>
		''' Keeps the entity whose Query and QuerySource receive every where parameter. Nothing is
		''' checked here, so a Nothing entity only fails, with a NullReferenceException, when a
		''' column property is first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first access and reused after that. The tear-off holds no state beyond its
		''' back-reference to this clause, so sharing one instance does not tie together the
		''' parameters it produces; WhereClauseReset leaves it in place.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)>
		Partial public class TearOffWhereParameter

			''' <summary>
			''' Stores the owning clause so each property can reach the clause's private _entity
			''' field; a nested class may read its containing class's private members, which is what
			''' makes Me._clause._entity compile.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the cached property of the same name on WhereClause, every read here builds
			''' and registers a new parameter. Example: reading TearOff.Empresa_nfetp twice adds two
			''' separate equality conditions on Empresa_nfetp to the query, and the two returned
			''' objects are distinct.
			''' </summary>
			Public ReadOnly Property Empresa_nfetp() As WhereParameter
				Get
					' The string is the column name, the second argument is the matching member of
					' Parameters, and Operand.Equal makes the condition an equality test.
					Dim where As WhereParameter = New WhereParameter("Empresa_nfetp", Parameters.Empresa_nfetp, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the query; the caller gets back the same object that was attached
					' under the entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfe_nfetp() As WhereParameter
				Get
					' Same shape as Empresa_nfetp; only the column string and the Parameters
					' member differ, so a new column means copying this block and keeping both
					' names in step.
					Dim where As WhereParameter = New WhereParameter("NumNfe_nfetp", Parameters.NumNfe_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Because the getter changes the query, evaluating it anywhere, including a debugger
			''' watch or a reflection-based read, also adds a condition.
			''' </summary>
			Public ReadOnly Property ValTotProd_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotProd_nfetp", Parameters.ValTotProd_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIcms_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseIcms_nfetp", Parameters.ValBaseIcms_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIcms_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIcms_nfetp", Parameters.ValIcms_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIcmsSub_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValBaseIcmsSub_nfetp", Parameters.ValBaseIcmsSub_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIcmsSub_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValIcmsSub_nfetp", Parameters.ValIcmsSub_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValFrete_nfetp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValFrete_nfetp", Parameters.ValFrete_nfetp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference set once by the constructor and never reassigned.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Lazily caches the tear-off result. Trace: the first read finds _Empresa_nfetp_W as
		''' Nothing and calls TearOff.Empresa_nfetp, which registers one parameter and returns it;
		''' the second read skips the branch and returns that object, so the query still holds a
		''' single Empresa_nfetp condition.
		''' </summary>
		Public ReadOnly Property Empresa_nfetp() As WhereParameter 
			Get
				If _Empresa_nfetp_W Is Nothing Then
					_Empresa_nfetp_W = TearOff.Empresa_nfetp
				End If
				Return _Empresa_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Caching is per clause instance: two WhereClause objects over the same entity each
		''' register their own NumNfe_nfetp parameter on the same Query on their first read.
		''' </summary>
		Public ReadOnly Property NumNfe_nfetp() As WhereParameter 
			Get
				If _NumNfe_nfetp_W Is Nothing Then
					_NumNfe_nfetp_W = TearOff.NumNfe_nfetp
				End If
				Return _NumNfe_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Mixing this property with TearOff.ValTotProd_nfetp yields several conditions on the same
		''' column: the cached one, plus one more for each tear-off read.
		''' </summary>
		Public ReadOnly Property ValTotProd_nfetp() As WhereParameter 
			Get
				If _ValTotProd_nfetp_W Is Nothing Then
					_ValTotProd_nfetp_W = TearOff.ValTotProd_nfetp
				End If
				Return _ValTotProd_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseIcms_nfetp() As WhereParameter 
			Get
				If _ValBaseIcms_nfetp_W Is Nothing Then
					_ValBaseIcms_nfetp_W = TearOff.ValBaseIcms_nfetp
				End If
				Return _ValBaseIcms_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValIcms_nfetp() As WhereParameter 
			Get
				If _ValIcms_nfetp_W Is Nothing Then
					_ValIcms_nfetp_W = TearOff.ValIcms_nfetp
				End If
				Return _ValIcms_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseIcmsSub_nfetp() As WhereParameter 
			Get
				If _ValBaseIcmsSub_nfetp_W Is Nothing Then
					_ValBaseIcmsSub_nfetp_W = TearOff.ValBaseIcmsSub_nfetp
				End If
				Return _ValBaseIcmsSub_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValIcmsSub_nfetp() As WhereParameter 
			Get
				If _ValIcmsSub_nfetp_W Is Nothing Then
					_ValIcmsSub_nfetp_W = TearOff.ValIcmsSub_nfetp
				End If
				Return _ValIcmsSub_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValFrete_nfetp() As WhereParameter 
			Get
				If _ValFrete_nfetp_W Is Nothing Then
					_ValFrete_nfetp_W = TearOff.ValFrete_nfetp
				End If
				Return _ValFrete_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern. The cache field is cleared only by WhereClauseReset, so after a reset
		''' the next read goes back through TearOff and registers a new parameter.
		''' </summary>
		Public ReadOnly Property ValSeguro_nfetp() As WhereParameter 
			Get
				If _ValSeguro_nfetp_W Is Nothing Then
					_ValSeguro_nfetp_W = TearOff.ValSeguro_nfetp
				End If
				Return _ValSeguro_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValIpi_nfetp() As WhereParameter 
			Get
				If _ValIpi_nfetp_W Is Nothing Then
					_ValIpi_nfetp_W = TearOff.ValIpi_nfetp
				End If
				Return _ValIpi_nfetp_W
			End Get
		End Property

		Public ReadOnly Property SomaTotNFIcmsSub_nfetp() As WhereParameter 
			Get
				If _SomaTotNFIcmsSub_nfetp_W Is Nothing Then
					_SomaTotNFIcmsSub_nfetp_W = TearOff.SomaTotNFIcmsSub_nfetp
				End If
				Return _SomaTotNFIcmsSub_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIcmsFrete_nfetp() As WhereParameter 
			Get
				If _IncideIcmsFrete_nfetp_W Is Nothing Then
					_IncideIcmsFrete_nfetp_W = TearOff.IncideIcmsFrete_nfetp
				End If
				Return _IncideIcmsFrete_nfetp_W
			End Get
		End Property

		Public ReadOnly Property SomaTotNfFrete_nfetp() As WhereParameter 
			Get
				If _SomaTotNfFrete_nfetp_W Is Nothing Then
					_SomaTotNfFrete_nfetp_W = TearOff.SomaTotNfFrete_nfetp
				End If
				Return _SomaTotNfFrete_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIcmsSeguro_nfetp() As WhereParameter 
			Get
				If _IncideIcmsSeguro_nfetp_W Is Nothing Then
					_IncideIcmsSeguro_nfetp_W = TearOff.IncideIcmsSeguro_nfetp
				End If
				Return _IncideIcmsSeguro_nfetp_W
			End Get
		End Property

		Public ReadOnly Property SomaTotNfSeguro_nfetp() As WhereParameter 
			Get
				If _SomaTotNfSeguro_nfetp_W Is Nothing Then
					_SomaTotNfSeguro_nfetp_W = TearOff.SomaTotNfSeguro_nfetp
				End If
				Return _SomaTotNfSeguro_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIcmsDespAcess_nfetp() As WhereParameter 
			Get
				If _IncideIcmsDespAcess_nfetp_W Is Nothing Then
					_IncideIcmsDespAcess_nfetp_W = TearOff.IncideIcmsDespAcess_nfetp
				End If
				Return _IncideIcmsDespAcess_nfetp_W
			End Get
		End Property

		Public ReadOnly Property SomaTotNfDespAcess_nfetp() As WhereParameter 
			Get
				If _SomaTotNfDespAcess_nfetp_W Is Nothing Then
					_SomaTotNfDespAcess_nfetp_W = TearOff.SomaTotNfDespAcess_nfetp
				End If
				Return _SomaTotNfDespAcess_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_nfetp() As WhereParameter 
			Get
				If _ValDesconto_nfetp_W Is Nothing Then
					_ValDesconto_nfetp_W = TearOff.ValDesconto_nfetp
				End If
				Return _ValDesconto_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValDespAcess_nfetp() As WhereParameter 
			Get
				If _ValDespAcess_nfetp_W Is Nothing Then
					_ValDespAcess_nfetp_W = TearOff.ValDespAcess_nfetp
				End If
				Return _ValDespAcess_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseIPI_nfetp() As WhereParameter 
			Get
				If _ValBaseIPI_nfetp_W Is Nothing Then
					_ValBaseIPI_nfetp_W = TearOff.ValBaseIPI_nfetp
				End If
				Return _ValBaseIPI_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBasePisCredito_nfetp() As WhereParameter 
			Get
				If _ValBasePisCredito_nfetp_W Is Nothing Then
					_ValBasePisCredito_nfetp_W = TearOff.ValBasePisCredito_nfetp
				End If
				Return _ValBasePisCredito_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValPisCredito_nfetp() As WhereParameter 
			Get
				If _ValPisCredito_nfetp_W Is Nothing Then
					_ValPisCredito_nfetp_W = TearOff.ValPisCredito_nfetp
				End If
				Return _ValPisCredito_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsCredito_nfetp() As WhereParameter 
			Get
				If _ValBaseCofinsCredito_nfetp_W Is Nothing Then
					_ValBaseCofinsCredito_nfetp_W = TearOff.ValBaseCofinsCredito_nfetp
				End If
				Return _ValBaseCofinsCredito_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValCofinsCredito_nfetp() As WhereParameter 
			Get
				If _ValCofinsCredito_nfetp_W Is Nothing Then
					_ValCofinsCredito_nfetp_W = TearOff.ValCofinsCredito_nfetp
				End If
				Return _ValCofinsCredito_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIPIFrete_nfetp() As WhereParameter 
			Get
				If _IncideIPIFrete_nfetp_W Is Nothing Then
					_IncideIPIFrete_nfetp_W = TearOff.IncideIPIFrete_nfetp
				End If
				Return _IncideIPIFrete_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIPISeguro_nfetp() As WhereParameter 
			Get
				If _IncideIPISeguro_nfetp_W Is Nothing Then
					_IncideIPISeguro_nfetp_W = TearOff.IncideIPISeguro_nfetp
				End If
				Return _IncideIPISeguro_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIPIDespAcess_nfetp() As WhereParameter 
			Get
				If _IncideIPIDespAcess_nfetp_W Is Nothing Then
					_IncideIPIDespAcess_nfetp_W = TearOff.IncideIPIDespAcess_nfetp
				End If
				Return _IncideIPIDespAcess_nfetp_W
			End Get
		End Property

		Public ReadOnly Property IncideIPIDesconto_nfetp() As WhereParameter 
			Get
				If _IncideIPIDesconto_nfetp_W Is Nothing Then
					_IncideIPIDesconto_nfetp_W = TearOff.IncideIPIDesconto_nfetp
				End If
				Return _IncideIPIDesconto_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValBaseCBSIBS_nfetp() As WhereParameter 
			Get
				If _ValBaseCBSIBS_nfetp_W Is Nothing Then
					_ValBaseCBSIBS_nfetp_W = TearOff.ValBaseCBSIBS_nfetp
				End If
				Return _ValBaseCBSIBS_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValCBS_nfetp() As WhereParameter 
			Get
				If _ValCBS_nfetp_W Is Nothing Then
					_ValCBS_nfetp_W = TearOff.ValCBS_nfetp
				End If
				Return _ValCBS_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValIBSUF_nfetp() As WhereParameter 
			Get
				If _ValIBSUF_nfetp_W Is Nothing Then
					_ValIBSUF_nfetp_W = TearOff.ValIBSUF_nfetp
				End If
				Return _ValIBSUF_nfetp_W
			End Get
		End Property

		Public ReadOnly Property ValIBSMunicipio_nfetp() As WhereParameter 
			Get
				If _ValIBSMunicipio_nfetp_W Is Nothing Then
					_ValIBSMunicipio_nfetp_W = TearOff.ValIBSMunicipio_nfetp
				End If
				Return _ValIBSMunicipio_nfetp_W
			End Get
		End Property

		Public ReadOnly Property NumCimpCBS_nfetp() As WhereParameter 
			Get
				If _NumCimpCBS_nfetp_W Is Nothing Then
					_NumCimpCBS_nfetp_W = TearOff.NumCimpCBS_nfetp
				End If
				Return _NumCimpCBS_nfetp_W
			End Get
		End Property

		Public ReadOnly Property NumCimpIBSUF_nfetp() As WhereParameter 
			Get
				If _NumCimpIBSUF_nfetp_W Is Nothing Then
					_NumCimpIBSUF_nfetp_W = TearOff.NumCimpIBSUF_nfetp
				End If
				Return _NumCimpIBSUF_nfetp_W
			End Get
		End Property

		Public ReadOnly Property NumCimpIBSMun_nfetp() As WhereParameter 
			Get
				If _NumCimpIBSMun_nfetp_W Is Nothing Then
					_NumCimpIBSMun_nfetp_W = TearOff.NumCimpIBSMun_nfetp
				End If
				Return _NumCimpIBSMun_nfetp_W
			End Get
		End Property

		Public ReadOnly Property CodImpostoCBS_nfetp() As WhereParameter 
			Get
				If _CodImpostoCBS_nfetp_W Is Nothing Then
					_CodImpostoCBS_nfetp_W = TearOff.CodImpostoCBS_nfetp
				End If
				Return _CodImpostoCBS_nfetp_W
			End Get
		End Property

		Public ReadOnly Property CodImpostoIBSUF_nfetp() As WhereParameter 
			Get
				If _CodImpostoIBSUF_nfetp_W Is Nothing Then
					_CodImpostoIBSUF_nfetp_W = TearOff.CodImpostoIBSUF_nfetp
				End If
				Return _CodImpostoIBSUF_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Any property added after this one also needs a cache field below and a line in
		''' WhereClauseReset, or the three will fall out of step.
		''' </summary>
		Public ReadOnly Property CodImpostoIBSMun_nfetp() As WhereParameter 
			Get
				If _CodImpostoIBSMun_nfetp_W Is Nothing Then
					_CodImpostoIBSMun_nfetp_W = TearOff.CodImpostoIBSMun_nfetp
				End If
				Return _CodImpostoIBSMun_nfetp_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to an unfiltered state: every cached parameter field is set to
		''' Nothing, then the entity's query is told to flush its where parameters. Both halves
		''' matter: clearing only the cache would leave the old conditions in the query, and
		''' flushing only the query would let the cached properties keep returning parameters that
		''' were registered before the flush.
		''' </summary>
		Public Sub WhereClauseReset()


		
			' These Nothing assignments are what make the lazy getters rebuild; a column whose
			' field is missing here keeps returning its old parameter after a reset.
			_Empresa_nfetp_W = Nothing
    		
			_NumNfe_nfetp_W = Nothing
    		
			_ValTotProd_nfetp_W = Nothing
    		
			_ValBaseIcms_nfetp_W = Nothing
    		
			_ValIcms_nfetp_W = Nothing
    		
			_ValBaseIcmsSub_nfetp_W = Nothing
    		
			_ValIcmsSub_nfetp_W = Nothing
    		
			_ValFrete_nfetp_W = Nothing
    		
			_ValSeguro_nfetp_W = Nothing
    		
			_ValIpi_nfetp_W = Nothing
    		
			_SomaTotNFIcmsSub_nfetp_W = Nothing
    		
			_IncideIcmsFrete_nfetp_W = Nothing
    		
			_SomaTotNfFrete_nfetp_W = Nothing
    		
			_IncideIcmsSeguro_nfetp_W = Nothing
    		
			_SomaTotNfSeguro_nfetp_W = Nothing
    		
			_IncideIcmsDespAcess_nfetp_W = Nothing
    		
			_SomaTotNfDespAcess_nfetp_W = Nothing
    		
			_ValDesconto_nfetp_W = Nothing
    		
			_ValDespAcess_nfetp_W = Nothing
    		
			_ValBaseIPI_nfetp_W = Nothing
    		
			_ValBasePisCredito_nfetp_W = Nothing
    		
			_ValPisCredito_nfetp_W = Nothing
    		
			_ValBaseCofinsCredito_nfetp_W = Nothing
    		
			_ValCofinsCredito_nfetp_W = Nothing
    		
			_IncideIPIFrete_nfetp_W = Nothing
    		
			_IncideIPISeguro_nfetp_W = Nothing
    		
			_IncideIPIDespAcess_nfetp_W = Nothing
    		
			_IncideIPIDesconto_nfetp_W = Nothing
    		
			_ValBaseCBSIBS_nfetp_W = Nothing
    		
			_ValCBS_nfetp_W = Nothing
    		
			_ValIBSUF_nfetp_W = Nothing
    		
			_ValIBSMunicipio_nfetp_W = Nothing
    		
			_NumCimpCBS_nfetp_W = Nothing
    		
			_NumCimpIBSUF_nfetp_W = Nothing
    		
			_NumCimpIBSMun_nfetp_W = Nothing
    		
			_CodImpostoCBS_nfetp_W = Nothing
    		
			_CodImpostoIBSUF_nfetp_W = Nothing
    		
			_CodImpostoIBSMun_nfetp_W = Nothing
    		
			' Runs after the cache is cleared. Parameters taken straight from TearOff are never
			' cached, so this flush is the only thing in the reset that reaches them.
			Me._entity.Query.FlushWhereParameters()


		End Sub

		
		''' <summary>
		''' Per-column caches filled by the properties above; Nothing means this clause has not yet
		''' produced a parameter for that column, or that a reset has run since.
		''' </summary>
		Private _Empresa_nfetp_W As WhereParameter = Nothing
		Private _NumNfe_nfetp_W As WhereParameter = Nothing
		Private _ValTotProd_nfetp_W As WhereParameter = Nothing
		Private _ValBaseIcms_nfetp_W As WhereParameter = Nothing
		Private _ValIcms_nfetp_W As WhereParameter = Nothing
		Private _ValBaseIcmsSub_nfetp_W As WhereParameter = Nothing
		Private _ValIcmsSub_nfetp_W As WhereParameter = Nothing
		Private _ValFrete_nfetp_W As WhereParameter = Nothing
		Private _ValSeguro_nfetp_W As WhereParameter = Nothing
		Private _ValIpi_nfetp_W As WhereParameter = Nothing
		Private _SomaTotNFIcmsSub_nfetp_W As WhereParameter = Nothing
		Private _IncideIcmsFrete_nfetp_W As WhereParameter = Nothing
		Private _SomaTotNfFrete_nfetp_W As WhereParameter = Nothing
		Private _IncideIcmsSeguro_nfetp_W As WhereParameter = Nothing
		Private _SomaTotNfSeguro_nfetp_W As WhereParameter = Nothing
		Private _IncideIcmsDespAcess_nfetp_W As WhereParameter = Nothing
		Private _SomaTotNfDespAcess_nfetp_W As WhereParameter = Nothing
		Private _ValDesconto_nfetp_W As WhereParameter = Nothing
		Private _ValDespAcess_nfetp_W As WhereParameter = Nothing
		Private _ValBaseIPI_nfetp_W As WhereParameter = Nothing
		Private _ValBasePisCredito_nfetp_W As WhereParameter = Nothing
		Private _ValPisCredito_nfetp_W As WhereParameter = Nothing
		Private _ValBaseCofinsCredito_nfetp_W As WhereParameter = Nothing
		Private _ValCofinsCredito_nfetp_W As WhereParameter = Nothing
		Private _IncideIPIFrete_nfetp_W As WhereParameter = Nothing
		Private _IncideIPISeguro_nfetp_W As WhereParameter = Nothing
		Private _IncideIPIDespAcess_nfetp_W As WhereParameter = Nothing
		Private _IncideIPIDesconto_nfetp_W As WhereParameter = Nothing
		Private _ValBaseCBSIBS_nfetp_W As WhereParameter = Nothing
		Private _ValCBS_nfetp_W As WhereParameter = Nothing
		Private _ValIBSUF_nfetp_W As WhereParameter = Nothing
		Private _ValIBSMunicipio_nfetp_W As WhereParameter = Nothing
		Private _NumCimpCBS_nfetp_W As WhereParameter = Nothing
		Private _NumCimpIBSUF_nfetp_W As WhereParameter = Nothing
		Private _NumCimpIBSMun_nfetp_W As WhereParameter = Nothing
		Private _CodImpostoCBS_nfetp_W As WhereParameter = Nothing
		Private _CodImpostoIBSUF_nfetp_W As WhereParameter = Nothing
		Private _CodImpostoIBSMun_nfetp_W As WhereParameter = Nothing
		''' <summary>
		''' The entity given to the constructor; its Query receives every parameter added through
		''' the tear-off and is flushed by WhereClauseReset.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Filled on demand by the TearOff property and kept for the life of the clause;
		''' WhereClauseReset does not clear it.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	End class	

#End Region	

End Class
