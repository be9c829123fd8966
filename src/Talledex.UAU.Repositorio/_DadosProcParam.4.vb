' Declares, for an entity type derived from SqlClientEntity, the column-name strings, a private
' per-column holder of UAUADODB.Field values, and a filter builder for queries. ColumnNames gives
' one string constant per column so callers can name columns without retyping literals, and
' MyFields keeps one Field slot for each of those same columns. WhereClause is built around a
' BusinessEntity and hands out one WhereParameter per column. Each parameter is fetched once from
' a single, lazily created TearOffWhereParameter and then cached, so repeated reads of a property
' return the same object. Because the outer class is MustInherit, it can only be used through a
' derived type.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _DadosProcParam
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "ColumnNames Class"

	Partial Public Class DadosProcParamColumnNames

	End Class

	''' <summary>
	''' The attribute hides this nested type from COM clients, so only .NET callers see the
	''' column-name constants.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

#Region "Public Numeric Property"

		''' <summary>
		''' Each constant's value is exactly its own name. Code that builds column references from
		''' these constants gets the literal text, so editing a value changes which column name is
		''' passed along.
		''' </summary>
		Public Const Empresa_ProcPar As String = "Empresa_ProcPar"
		Public Const Obra_ProcPar As String = "Obra_ProcPar"
		Public Const NumProc_ProcPar As String = "NumProc_ProcPar"
		Public Const CasaDecQtde_ProcPar As String = "CasaDecQtde_ProcPar"
		Public Const CasaDecPreco_ProcPar As String = "CasaDecPreco_ProcPar"
		Public Const CodDepartamento_ProcPar As String = "CodDepartamento_ProcPar"
		Public Const ReterImposto_ProcPar As String = "ReterImposto_ProcPar"
		Public Const TipoImposto_ProcPar As String = "TipoImposto_ProcPar"
		Public Const Aliquota_ProcPar As String = "Aliquota_ProcPar"
		Public Const DataBaseImposto_ProcPar As String = "DataBaseImposto_ProcPar"
		Public Const Protocolo_ProcPar As String = "Protocolo_ProcPar"
		Public Const Adiantamento_ProcPar As String = "Adiantamento_ProcPar"
		Public Const TipoFolha_ProcPar As String = "TipoFolha_ProcPar"
		Public Const PorcJuro_ProcPar As String = "PorcJuro_ProcPar"
		Public Const PorcMulta_ProcPar As String = "PorcMulta_ProcPar"
		Public Const TipoJuro_ProcPar As String = "TipoJuro_ProcPar"
		Public Const QtdeParcelas_ProcPar As String = "QtdeParcelas_ProcPar"
		Public Const Retroagir_ProcPar As String = "Retroagir_ProcPar"
		Public Const NumCsf_ProcPar As String = "NumCsf_ProcPar"
		Public Const NumCidPracaPgto_ProcPar As String = "NumCidPracaPgto_ProcPar"
		Public Const ChaveNFe_ProcPar As String = "ChaveNFe_ProcPar"
		Public Const StatusNFe_ProcPar As String = "StatusNFe_ProcPar"
		Public Const EmpresaProcPaiReemb_ProcPar As String = "EmpresaProcPaiReemb_ProcPar"
		Public Const ObraProcPaiReemb_ProcPar As String = "ObraProcPaiReemb_ProcPar"
		Public Const NumProcPaiReemb_ProcPar As String = "NumProcPaiReemb_ProcPar"
		''' <summary>
		''' The value keeps the lowercase "procpar" suffix, as NumCimp_procpar does. Any match on
		''' this text uses that exact spelling, so aligning its case with the other constants would
		''' change the string that callers receive.
		''' </summary>
		Public Const ApropDataPgto_procpar As String = "ApropDataPgto_procpar"
		Public Const ObservacaoErro_ProcPar As String = "ObservacaoErro_ProcPar"
		Public Const NumCimp_procpar As String = "NumCimp_procpar"
		Public Const MedicaoZero_ProcPar As String = "MedicaoZero_ProcPar"
		Public Const StatusReemb_ProcPar As String = "StatusReemb_ProcPar"
		Public Const Frete_ProcPar As String = "Frete_ProcPar"


#End Region

	End Class
#End Region

#Region "MyFields Class"

	''' <summary>
	''' Holds one UAUADODB.Field slot for each ColumnNames constant, with the same names and order.
	''' The auto-properties start as Nothing and stay so until code assigns them, so readers must
	''' not assume a slot is filled.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' The first three slots match the first three filter properties below (Empresa, Obra,
		''' NumProc).
		''' </summary>
		Public Property Empresa_ProcPar() As UAUADODB.Field
		Public Property Obra_ProcPar() As UAUADODB.Field
		Public Property NumProc_ProcPar() As UAUADODB.Field
		Public Property CasaDecQtde_ProcPar() As UAUADODB.Field
		Public Property CasaDecPreco_ProcPar() As UAUADODB.Field
		Public Property CodDepartamento_ProcPar() As UAUADODB.Field
		Public Property ReterImposto_ProcPar() As UAUADODB.Field
		Public Property TipoImposto_ProcPar() As UAUADODB.Field
		Public Property Aliquota_ProcPar() As UAUADODB.Field
		Public Property DataBaseImposto_ProcPar() As UAUADODB.Field
		Public Property Protocolo_ProcPar() As UAUADODB.Field
		Public Property Adiantamento_ProcPar() As UAUADODB.Field
		Public Property TipoFolha_ProcPar() As UAUADODB.Field
		Public Property PorcJuro_ProcPar() As UAUADODB.Field
		Public Property PorcMulta_ProcPar() As UAUADODB.Field
		Public Property TipoJuro_ProcPar() As UAUADODB.Field
		Public Property QtdeParcelas_ProcPar() As UAUADODB.Field
		Public Property Retroagir_ProcPar() As UAUADODB.Field
		Public Property NumCsf_ProcPar() As UAUADODB.Field
		Public Property NumCidPracaPgto_ProcPar() As UAUADODB.Field
		Public Property ChaveNFe_ProcPar() As UAUADODB.Field
		Public Property StatusNFe_ProcPar() As UAUADODB.Field
		Public Property EmpresaProcPaiReemb_ProcPar() As UAUADODB.Field
		Public Property ObraProcPaiReemb_ProcPar() As UAUADODB.Field
		Public Property NumProcPaiReemb_ProcPar() As UAUADODB.Field
		Public Property ApropDataPgto_procpar() As UAUADODB.Field
		Public Property ObservacaoErro_ProcPar() As UAUADODB.Field
		Public Property NumCimp_procpar() As UAUADODB.Field
		Public Property MedicaoZero_ProcPar() As UAUADODB.Field
		Public Property StatusReemb_ProcPar() As UAUADODB.Field
		Public Property Frete_ProcPar() As UAUADODB.Field

	End Class

#End Region

#Region "WhereClause Class"

	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' Keeps the entity that the clause filters. No Nothing check is made here, so a missing
		''' entity is not noticed at construction.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates the shared TearOffWhereParameter on first read and returns that same instance
		''' afterwards. Every column property below obtains its parameter through this one object.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' Passing Me gives the tear-off a reference back to this clause, so the
					' parameters it produces belong to this clause and not to another one.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Uses the same pattern as every column property here. The first read copies
		''' TearOff.Empresa_ProcPar into the backing field, and each later read returns that cached
		''' object. For example, if a caller sets a value on the first result, a second read of
		''' Empresa_ProcPar returns the same object with that value still set.
		''' </summary>
		Public ReadOnly Property Empresa_ProcPar() As WhereParameter 
			Get
				' The check against Nothing means the tear-off is asked for this column only once
				' per WhereClause instance.
				If _Empresa_ProcPar_W Is Nothing Then
					_Empresa_ProcPar_W = TearOff.Empresa_ProcPar
				End If
				Return _Empresa_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property Obra_ProcPar() As WhereParameter 
			Get
				If _Obra_ProcPar_W Is Nothing Then
					_Obra_ProcPar_W = TearOff.Obra_ProcPar
				End If
				Return _Obra_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' NumProc_ProcPar follows the same cache-on-first-read rule, so repeated reads return one
		''' shared parameter object.
		''' </summary>
		Public ReadOnly Property NumProc_ProcPar() As WhereParameter 
			Get
				If _NumProc_ProcPar_W Is Nothing Then
					_NumProc_ProcPar_W = TearOff.NumProc_ProcPar
				End If
				Return _NumProc_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_ProcPar() As WhereParameter 
			Get
				If _CasaDecQtde_ProcPar_W Is Nothing Then
					_CasaDecQtde_ProcPar_W = TearOff.CasaDecQtde_ProcPar
				End If
				Return _CasaDecQtde_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_ProcPar() As WhereParameter 
			Get
				If _CasaDecPreco_ProcPar_W Is Nothing Then
					_CasaDecPreco_ProcPar_W = TearOff.CasaDecPreco_ProcPar
				End If
				Return _CasaDecPreco_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' After the first read, the result is cached in _CodDepartamento_ProcPar_W and is never
		''' fetched from the tear-off again.
		''' </summary>
		Public ReadOnly Property CodDepartamento_ProcPar() As WhereParameter 
			Get
				If _CodDepartamento_ProcPar_W Is Nothing Then
					_CodDepartamento_ProcPar_W = TearOff.CodDepartamento_ProcPar
				End If
				Return _CodDepartamento_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property ReterImposto_ProcPar() As WhereParameter 
			Get
				If _ReterImposto_ProcPar_W Is Nothing Then
					_ReterImposto_ProcPar_W = TearOff.ReterImposto_ProcPar
				End If
				Return _ReterImposto_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_ProcPar() As WhereParameter 
			Get
				If _TipoImposto_ProcPar_W Is Nothing Then
					_TipoImposto_ProcPar_W = TearOff.TipoImposto_ProcPar
				End If
				Return _TipoImposto_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property Aliquota_ProcPar() As WhereParameter 
			Get
				If _Aliquota_ProcPar_W Is Nothing Then
					_Aliquota_ProcPar_W = TearOff.Aliquota_ProcPar
				End If
				Return _Aliquota_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' Like the other properties, this reads TearOff, which creates the tear-off itself if no
		''' earlier property has done so.
		''' </summary>
		Public ReadOnly Property DataBaseImposto_ProcPar() As WhereParameter 
			Get
				If _DataBaseImposto_ProcPar_W Is Nothing Then
					_DataBaseImposto_ProcPar_W = TearOff.DataBaseImposto_ProcPar
				End If
				Return _DataBaseImposto_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property Protocolo_ProcPar() As WhereParameter 
			Get
				If _Protocolo_ProcPar_W Is Nothing Then
					_Protocolo_ProcPar_W = TearOff.Protocolo_ProcPar
				End If
				Return _Protocolo_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property Adiantamento_ProcPar() As WhereParameter 
			Get
				If _Adiantamento_ProcPar_W Is Nothing Then
					_Adiantamento_ProcPar_W = TearOff.Adiantamento_ProcPar
				End If
				Return _Adiantamento_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha_ProcPar() As WhereParameter 
			Get
				If _TipoFolha_ProcPar_W Is Nothing Then
					_TipoFolha_ProcPar_W = TearOff.TipoFolha_ProcPar
				End If
				Return _TipoFolha_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' PorcJuro_ProcPar is the last column property in this part. It reuses the cached object
		''' after the first access.
		''' </summary>
		Public ReadOnly Property PorcJuro_ProcPar() As WhereParameter 
			Get
				If _PorcJuro_ProcPar_W Is Nothing Then
					_PorcJuro_ProcPar_W = TearOff.PorcJuro_ProcPar
				End If
				Return _PorcJuro_ProcPar_W
			End Get
		End Property


		''' <summary>
		''' Backing fields for the cached parameters. Each starts as Nothing, and that value signals
		''' that the matching property has not been read yet.
		''' </summary>
		Private _Empresa_ProcPar_W As WhereParameter = Nothing
		Private _Obra_ProcPar_W As WhereParameter = Nothing
		Private _NumProc_ProcPar_W As WhereParameter = Nothing
		Private _CasaDecQtde_ProcPar_W As WhereParameter = Nothing
		Private _CasaDecPreco_ProcPar_W As WhereParameter = Nothing
		Private _CodDepartamento_ProcPar_W As WhereParameter = Nothing
		Private _ReterImposto_ProcPar_W As WhereParameter = Nothing
		Private _TipoImposto_ProcPar_W As WhereParameter = Nothing
		Private _Aliquota_ProcPar_W As WhereParameter = Nothing
		Private _DataBaseImposto_ProcPar_W As WhereParameter = Nothing
		Private _Protocolo_ProcPar_W As WhereParameter = Nothing
		Private _Adiantamento_ProcPar_W As WhereParameter = Nothing
		Private _TipoFolha_ProcPar_W As WhereParameter = Nothing
		Private _PorcJuro_ProcPar_W As WhereParameter = Nothing
		''' <summary>
		''' The fields from here down cover PorcMulta_ProcPar through Frete_ProcPar. Each holds a
		''' WhereParameter once something assigns it and stays Nothing until then.
		''' </summary>
		Private _PorcMulta_ProcPar_W As WhereParameter = Nothing
		Private _TipoJuro_ProcPar_W As WhereParameter = Nothing
		Private _QtdeParcelas_ProcPar_W As WhereParameter = Nothing
		Private _Retroagir_ProcPar_W As WhereParameter = Nothing
		Private _NumCsf_ProcPar_W As WhereParameter = Nothing
		Private _NumCidPracaPgto_ProcPar_W As WhereParameter = Nothing
		Private _ChaveNFe_ProcPar_W As WhereParameter = Nothing
		Private _StatusNFe_ProcPar_W As WhereParameter = Nothing
		Private _EmpresaProcPaiReemb_ProcPar_W As WhereParameter = Nothing
		Private _ObraProcPaiReemb_ProcPar_W As WhereParameter = Nothing
		Private _NumProcPaiReemb_ProcPar_W As WhereParameter = Nothing
		Private _ApropDataPgto_procpar_W As WhereParameter = Nothing
		Private _ObservacaoErro_ProcPar_W As WhereParameter = Nothing
		Private _NumCimp_procpar_W As WhereParameter = Nothing
		Private _MedicaoZero_ProcPar_W As WhereParameter = Nothing
		Private _StatusReemb_ProcPar_W As WhereParameter = Nothing
		Private _Frete_ProcPar_W As WhereParameter = Nothing

		''' <summary>
		''' Set only in the constructor, so it refers to the same entity for the whole life of the
		''' clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read, and after that holds the single tear-off
		''' instance shared by all the column properties.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	End Class

#End Region

End Class
