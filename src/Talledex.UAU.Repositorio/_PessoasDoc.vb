' Maps the PessoasDoc table onto an ADO-style recordset entity built on SqlClientEntity; the
' table's key is the pair CodPes_Doc and Tipo_Doc. Typed and string properties read and write the
' fields of the current row, and LoadAll and LoadByPrimaryKey fill the recordset from SQL text.
' Where, Aggregate and Joins hand out lazily built clause objects. Their per-column properties
' register WhereParameter, AggregateParameter or JoinCondition objects on the entity's shared
' Query, so a filter is composed by reading properties before a load runs. Parameters is the one
' source of parameter names, SQL types and sizes, and CreateParameters appends them in the fixed
' order that the insert and update commands depend on. AddNew, Insert and Alter take a
' PessoasDocInfo, run the not-null checks first, and then copy the values or pass the object to
' the base class; Delete also removes the matching row from the loaded recordset.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Abstract base that holds all the column-level plumbing, so callers work through a subclass;
''' Delete below instantiates PessoasDoc. Its QuerySource names the table in every SQL string built
''' here and tags each where parameter as it is registered.
''' </summary>
Public MustInherit Class _PessoasDoc
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot, together with the
	''' column name, to GetField. The instance belongs to this entity object, so each entity has its
	''' own slots.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' LoadAll, LoadByPrimaryKey, the command builders and the where registration all read
	''' QuerySource. It must therefore be set here, before any of them can run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "PessoasDoc"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Per-column filter builder reached through the Where property. Each column property hands out
	''' one WhereParameter and keeps it. Setting a value or operator on Where.X twice therefore
	''' edits the same predicate rather than adding a second one.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Cached predicates, one per column. Nothing means the column has not been touched since
		''' the clause was created or since the last WhereClauseReset.
		''' </summary>
		Private _CodPes_Doc_W As WhereParameter = Nothing
		Private _Tipo_Doc_W As WhereParameter = Nothing
		Private _Registro_Doc_W As WhereParameter = Nothing
		Private _OrgaoEmissor_Doc_W As WhereParameter = Nothing
		Private _CodNacao_Doc_W As WhereParameter = Nothing
		Private _UF_Doc_W As WhereParameter = Nothing
		Private _DataEmissao_Doc_W As WhereParameter = Nothing
		Private _DataValidade_Doc_W As WhereParameter = Nothing
		Private _Categoria_Doc_W As WhereParameter = Nothing
		Private _ZonaEleit_Doc_W As WhereParameter = Nothing
		Private _Secao_Doc_W As WhereParameter = Nothing
		Private _TipoEntClasse_Doc_W As WhereParameter = Nothing
		Private _SeqConselho_Doc_W As WhereParameter = Nothing
		Private _DataAlt_Doc_W As WhereParameter = Nothing
		Private _UsrAlt_Doc_W As WhereParameter = Nothing

		''' <summary>
		''' The caches and the query's where list are cleared together. Clearing only the caches
		''' would leave the old predicates in the query. Flushing only the query would leave the
		''' properties returning parameters that are no longer attached to it. After both, the next
		''' Where.X access builds and registers a fresh predicate.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodPes_Doc_W = Nothing
			_Tipo_Doc_W = Nothing
			_Registro_Doc_W = Nothing
			_OrgaoEmissor_Doc_W = Nothing
			_CodNacao_Doc_W = Nothing
			_UF_Doc_W = Nothing
			_DataEmissao_Doc_W = Nothing
			_DataValidade_Doc_W = Nothing
			_Categoria_Doc_W = Nothing
			_ZonaEleit_Doc_W = Nothing
			_Secao_Doc_W = Nothing
			_TipoEntClasse_Doc_W = Nothing
			_SeqConselho_Doc_W = Nothing
			_DataAlt_Doc_W = Nothing
			_UsrAlt_Doc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every predicate. TearOffWhereParameter reaches it
		''' through its clause reference, since a nested class may read this private field.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Built once per WhereClause and then reused. Unlike the cached column properties, the
		''' tear-off's members do not remember what they return.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Each read of a column property here creates a new equality WhereParameter and registers
		''' it on the query under QuerySource. Reading TearOff.DataEmissao_Doc twice therefore adds
		''' two predicates on that column. This lets one column be bounded from both sides, for
		''' example one set to greater-or-equal and the other to less-or-equal; the base query code
		''' decides how they are combined.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodPes_Doc() As WhereParameter
				Get
					' Pairs the column name with that column's Parameters entry, so name,
					' SqlDbType and size come from one place. Equal is only the starting operand;
					' callers can change it on the returned object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_Doc, Parameters.CodPes_Doc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading this property
					' alters the pending query. The method name is spelled as the query class
					' declares it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Doc, Parameters.Tipo_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Registro_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Registro_Doc, Parameters.Registro_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrgaoEmissor_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OrgaoEmissor_Doc, Parameters.OrgaoEmissor_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacao_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacao_Doc, Parameters.CodNacao_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UF_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UF_Doc, Parameters.UF_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmissao_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEmissao_Doc, Parameters.DataEmissao_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataValidade_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataValidade_Doc, Parameters.DataValidade_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Categoria_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Categoria_Doc, Parameters.Categoria_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ZonaEleit_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ZonaEleit_Doc, Parameters.ZonaEleit_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Secao_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Secao_Doc, Parameters.Secao_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEntClasse_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEntClasse_Doc, Parameters.TipoEntClasse_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeqConselho_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SeqConselho_Doc, Parameters.SeqConselho_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Doc, Parameters.DataAlt_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Doc, Parameters.UsrAlt_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference to the owning clause, used to reach the entity. It is set once in the
			''' constructor.
			''' </summary>
			Private _clause As WhereClause
		End Class

		''' <summary>
		''' The first access creates the predicate and registers it through the tear-off. Later
		''' accesses return the same object until WhereClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property CodPes_Doc() As WhereParameter
			Get
				If _CodPes_Doc_W Is Nothing Then
					_CodPes_Doc_W = TearOff.CodPes_Doc
				End If
				Return _CodPes_Doc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Doc() As WhereParameter
			Get
				If _Tipo_Doc_W Is Nothing Then
					_Tipo_Doc_W = TearOff.Tipo_Doc
				End If
				Return _Tipo_Doc_W
			End Get
		End Property

		Public ReadOnly Property Registro_Doc() As WhereParameter
			Get
				If _Registro_Doc_W Is Nothing Then
					_Registro_Doc_W = TearOff.Registro_Doc
				End If
				Return _Registro_Doc_W
			End Get
		End Property

		Public ReadOnly Property OrgaoEmissor_Doc() As WhereParameter
			Get
				If _OrgaoEmissor_Doc_W Is Nothing Then
					_OrgaoEmissor_Doc_W = TearOff.OrgaoEmissor_Doc
				End If
				Return _OrgaoEmissor_Doc_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_Doc() As WhereParameter
			Get
				If _CodNacao_Doc_W Is Nothing Then
					_CodNacao_Doc_W = TearOff.CodNacao_Doc
				End If
				Return _CodNacao_Doc_W
			End Get
		End Property

		Public ReadOnly Property UF_Doc() As WhereParameter
			Get
				If _UF_Doc_W Is Nothing Then
					_UF_Doc_W = TearOff.UF_Doc
				End If
				Return _UF_Doc_W
			End Get
		End Property

		Public ReadOnly Property DataEmissao_Doc() As WhereParameter
			Get
				If _DataEmissao_Doc_W Is Nothing Then
					_DataEmissao_Doc_W = TearOff.DataEmissao_Doc
				End If
				Return _DataEmissao_Doc_W
			End Get
		End Property

		Public ReadOnly Property DataValidade_Doc() As WhereParameter
			Get
				If _DataValidade_Doc_W Is Nothing Then
					_DataValidade_Doc_W = TearOff.DataValidade_Doc
				End If
				Return _DataValidade_Doc_W
			End Get
		End Property

		Public ReadOnly Property Categoria_Doc() As WhereParameter
			Get
				If _Categoria_Doc_W Is Nothing Then
					_Categoria_Doc_W = TearOff.Categoria_Doc
				End If
				Return _Categoria_Doc_W
			End Get
		End Property

		Public ReadOnly Property ZonaEleit_Doc() As WhereParameter
			Get
				If _ZonaEleit_Doc_W Is Nothing Then
					_ZonaEleit_Doc_W = TearOff.ZonaEleit_Doc
				End If
				Return _ZonaEleit_Doc_W
			End Get
		End Property

		Public ReadOnly Property Secao_Doc() As WhereParameter
			Get
				If _Secao_Doc_W Is Nothing Then
					_Secao_Doc_W = TearOff.Secao_Doc
				End If
				Return _Secao_Doc_W
			End Get
		End Property

		Public ReadOnly Property TipoEntClasse_Doc() As WhereParameter
			Get
				If _TipoEntClasse_Doc_W Is Nothing Then
					_TipoEntClasse_Doc_W = TearOff.TipoEntClasse_Doc
				End If
				Return _TipoEntClasse_Doc_W
			End Get
		End Property

		Public ReadOnly Property SeqConselho_Doc() As WhereParameter
			Get
				If _SeqConselho_Doc_W Is Nothing Then
					_SeqConselho_Doc_W = TearOff.SeqConselho_Doc
				End If
				Return _SeqConselho_Doc_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Doc() As WhereParameter
			Get
				If _DataAlt_Doc_W Is Nothing Then
					_DataAlt_Doc_W = TearOff.DataAlt_Doc
				End If
				Return _DataAlt_Doc_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Doc() As WhereParameter
			Get
				If _UsrAlt_Doc_W Is Nothing Then
					_UsrAlt_Doc_W = TearOff.UsrAlt_Doc
				End If
				Return _UsrAlt_Doc_W
			End Get
		End Property

	End Class

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, applied to aggregate columns. The cached column properties
	''' register one AggregateParameter per column, while TearOff registers a new one on every read.
	''' AggregateClauseReset clears both the caches and the query's aggregate list.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Private _CodPes_Doc_W As AggregateParameter = Nothing
		Private _Tipo_Doc_W As AggregateParameter = Nothing
		Private _Registro_Doc_W As AggregateParameter = Nothing
		Private _OrgaoEmissor_Doc_W As AggregateParameter = Nothing
		Private _CodNacao_Doc_W As AggregateParameter = Nothing
		Private _UF_Doc_W As AggregateParameter = Nothing
		Private _DataEmissao_Doc_W As AggregateParameter = Nothing
		Private _DataValidade_Doc_W As AggregateParameter = Nothing
		Private _Categoria_Doc_W As AggregateParameter = Nothing
		Private _ZonaEleit_Doc_W As AggregateParameter = Nothing
		Private _Secao_Doc_W As AggregateParameter = Nothing
		Private _TipoEntClasse_Doc_W As AggregateParameter = Nothing
		Private _SeqConselho_Doc_W As AggregateParameter = Nothing
		Private _DataAlt_Doc_W As AggregateParameter = Nothing
		Private _UsrAlt_Doc_W As AggregateParameter = Nothing

		''' <summary>
		''' As in WhereClauseReset, the fields and FlushAggregateParameters are cleared together, so
		''' a later access rebuilds and re-registers the parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

			_CodPes_Doc_W = Nothing
			_Tipo_Doc_W = Nothing
			_Registro_Doc_W = Nothing
			_OrgaoEmissor_Doc_W = Nothing
			_CodNacao_Doc_W = Nothing
			_UF_Doc_W = Nothing
			_DataEmissao_Doc_W = Nothing
			_DataValidade_Doc_W = Nothing
			_Categoria_Doc_W = Nothing
			_ZonaEleit_Doc_W = Nothing
			_Secao_Doc_W = Nothing
			_TipoEntClasse_Doc_W = Nothing
			_SeqConselho_Doc_W = Nothing
			_DataAlt_Doc_W = Nothing
			_UsrAlt_Doc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and reused for the life of this AggregateClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Unlike the where tear-off, AddAggregateParameter receives no QuerySource, so aggregate
		''' parameters are registered on the query by column only.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodPes_Doc() As AggregateParameter
				Get
					' Built from the same column name and Parameters entry as the where variant,
					' but without an operand. The aggregate itself is chosen on the returned
					' object.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_Doc, Parameters.CodPes_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Doc, Parameters.Tipo_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Registro_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Registro_Doc, Parameters.Registro_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrgaoEmissor_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrgaoEmissor_Doc, Parameters.OrgaoEmissor_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacao_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_Doc, Parameters.CodNacao_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UF_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UF_Doc, Parameters.UF_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmissao_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEmissao_Doc, Parameters.DataEmissao_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataValidade_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataValidade_Doc, Parameters.DataValidade_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Categoria_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Categoria_Doc, Parameters.Categoria_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ZonaEleit_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ZonaEleit_Doc, Parameters.ZonaEleit_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Secao_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Secao_Doc, Parameters.Secao_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEntClasse_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEntClasse_Doc, Parameters.TipoEntClasse_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeqConselho_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeqConselho_Doc, Parameters.SeqConselho_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Doc, Parameters.DataAlt_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Doc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Doc, Parameters.UsrAlt_Doc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Caches the first AggregateParameter, so repeated Aggregate.X reads configure one
		''' aggregate column rather than listing the column several times.
		''' </summary>
		Public ReadOnly Property CodPes_Doc() As AggregateParameter
			Get
				If _CodPes_Doc_W Is Nothing Then
					_CodPes_Doc_W = TearOff.CodPes_Doc
				End If
				Return _CodPes_Doc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Doc() As AggregateParameter
			Get
				If _Tipo_Doc_W Is Nothing Then
					_Tipo_Doc_W = TearOff.Tipo_Doc
				End If
				Return _Tipo_Doc_W
			End Get
		End Property

		Public ReadOnly Property Registro_Doc() As AggregateParameter
			Get
				If _Registro_Doc_W Is Nothing Then
					_Registro_Doc_W = TearOff.Registro_Doc
				End If
				Return _Registro_Doc_W
			End Get
		End Property

		Public ReadOnly Property OrgaoEmissor_Doc() As AggregateParameter
			Get
				If _OrgaoEmissor_Doc_W Is Nothing Then
					_OrgaoEmissor_Doc_W = TearOff.OrgaoEmissor_Doc
				End If
				Return _OrgaoEmissor_Doc_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_Doc() As AggregateParameter
			Get
				If _CodNacao_Doc_W Is Nothing Then
					_CodNacao_Doc_W = TearOff.CodNacao_Doc
				End If
				Return _CodNacao_Doc_W
			End Get
		End Property

		Public ReadOnly Property UF_Doc() As AggregateParameter
			Get
				If _UF_Doc_W Is Nothing Then
					_UF_Doc_W = TearOff.UF_Doc
				End If
				Return _UF_Doc_W
			End Get
		End Property

		Public ReadOnly Property DataEmissao_Doc() As AggregateParameter
			Get
				If _DataEmissao_Doc_W Is Nothing Then
					_DataEmissao_Doc_W = TearOff.DataEmissao_Doc
				End If
				Return _DataEmissao_Doc_W
			End Get
		End Property

		Public ReadOnly Property DataValidade_Doc() As AggregateParameter
			Get
				If _DataValidade_Doc_W Is Nothing Then
					_DataValidade_Doc_W = TearOff.DataValidade_Doc
				End If
				Return _DataValidade_Doc_W
			End Get
		End Property

		Public ReadOnly Property Categoria_Doc() As AggregateParameter
			Get
				If _Categoria_Doc_W Is Nothing Then
					_Categoria_Doc_W = TearOff.Categoria_Doc
				End If
				Return _Categoria_Doc_W
			End Get
		End Property

		Public ReadOnly Property ZonaEleit_Doc() As AggregateParameter
			Get
				If _ZonaEleit_Doc_W Is Nothing Then
					_ZonaEleit_Doc_W = TearOff.ZonaEleit_Doc
				End If
				Return _ZonaEleit_Doc_W
			End Get
		End Property

		Public ReadOnly Property Secao_Doc() As AggregateParameter
			Get
				If _Secao_Doc_W Is Nothing Then
					_Secao_Doc_W = TearOff.Secao_Doc
				End If
				Return _Secao_Doc_W
			End Get
		End Property

		Public ReadOnly Property TipoEntClasse_Doc() As AggregateParameter
			Get
				If _TipoEntClasse_Doc_W Is Nothing Then
					_TipoEntClasse_Doc_W = TearOff.TipoEntClasse_Doc
				End If
				Return _TipoEntClasse_Doc_W
			End Get
		End Property

		Public ReadOnly Property SeqConselho_Doc() As AggregateParameter
			Get
				If _SeqConselho_Doc_W Is Nothing Then
					_SeqConselho_Doc_W = TearOff.SeqConselho_Doc
				End If
				Return _SeqConselho_Doc_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Doc() As AggregateParameter
			Get
				If _DataAlt_Doc_W Is Nothing Then
					_DataAlt_Doc_W = TearOff.DataAlt_Doc
				End If
				Return _DataAlt_Doc_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Doc() As AggregateParameter
			Get
				If _UsrAlt_Doc_W Is Nothing Then
					_UsrAlt_Doc_W = TearOff.UsrAlt_Doc
				End If
				Return _UsrAlt_Doc_W
			End Get
		End Property

	End Class

#End Region

	''' <summary>
	''' This parameterless form only defers to the base, which appends an empty row. The overload
	''' that takes a PessoasDocInfo first looks for an existing row with the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Reads the whole table. No parameters are needed, hence the Nothing dictionary. The Boolean
	''' returned is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads at most the one row identified by both key columns. The two values go into a
	''' ListDictionary keyed by their Parameters entries. CriaDeclaracaoParametros turns that
	''' dictionary into a text prefix, and the key predicate itself comes from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPes_Doc As Integer, ByVal Tipo_Doc As Byte) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		' Insertion order is CodPes_Doc then Tipo_Doc. This is the same order that
		' GetPrimaryKeyFields lists and that GetDeleteCommand appends.
		listaParametros.Add(_PessoasDoc.Parameters.CodPes_Doc, CodPes_Doc)
		listaParametros.Add(_PessoasDoc.Parameters.Tipo_Doc, Tipo_Doc)

		' The declaration text built from the dictionary is placed before the SELECT, so the final
		' statement is that prefix followed by the query.
		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		' At this point _WhereString is still empty, so this line appends only "SELECT * FROM
		' [PessoasDoc] WHERE ". The predicate is added by the concatenation in the return
		' statement.
		sqlAccess += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereString

		' Must run before the return line, because its result is what completes the WHERE.
		_WhereString = MyBase.GetWherePrimaryKey()

		' The same dictionary goes to LoadFromSql alongside the text, so the values travel with
		' the declared parameters.
		Return MyBase.LoadFromSql(sqlAccess + _WhereString, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' COM-facing column-name object, created lazily. Every call to ColumnNamesCOM on this instance
	''' returns the same one.
	''' </summary>
	Private ajc As PessoasDocColumnNames
	Public Function ColumnNamesCOM() As PessoasDocColumnNames
		If ajc Is Nothing Then
			ajc = New PessoasDocColumnNames()
		End If
		Return ajc
	End Function

#Region "PessoasDocColumnNames Nested Class"
	''' <summary>
	''' COM-exposed counterpart of ColumnNames. Constants are not reachable through COM, so each
	''' name is returned by a read-only property instead. Its strings must stay identical to the
	''' ColumnNames constants.
	''' </summary>
	<ComClass()> _
	Public Class PessoasDocColumnNames

		Public ReadOnly Property CodPes_Doc() As String
			Get
				Return "CodPes_Doc"
			End Get
		End Property

		Public ReadOnly Property Tipo_Doc() As String
			Get
				Return "Tipo_Doc"
			End Get
		End Property

		Public ReadOnly Property Registro_Doc() As String
			Get
				Return "Registro_Doc"
			End Get
		End Property

		Public ReadOnly Property OrgaoEmissor_Doc() As String
			Get
				Return "OrgaoEmissor_Doc"
			End Get
		End Property

		Public ReadOnly Property CodNacao_Doc() As String
			Get
				Return "CodNacao_Doc"
			End Get
		End Property

		Public ReadOnly Property UF_Doc() As String
			Get
				Return "UF_Doc"
			End Get
		End Property

		Public ReadOnly Property DataEmissao_Doc() As String
			Get
				Return "DataEmissao_Doc"
			End Get
		End Property

		Public ReadOnly Property DataValidade_Doc() As String
			Get
				Return "DataValidade_Doc"
			End Get
		End Property

		Public ReadOnly Property Categoria_Doc() As String
			Get
				Return "Categoria_Doc"
			End Get
		End Property

		Public ReadOnly Property ZonaEleit_Doc() As String
			Get
				Return "ZonaEleit_Doc"
			End Get
		End Property

		Public ReadOnly Property Secao_Doc() As String
			Get
				Return "Secao_Doc"
			End Get
		End Property

		Public ReadOnly Property TipoEntClasse_Doc() As String
			Get
				Return "TipoEntClasse_Doc"
			End Get
		End Property

		Public ReadOnly Property SeqConselho_Doc() As String
			Get
				Return "SeqConselho_Doc"
			End Get
		End Property

		Public ReadOnly Property DataAlt_Doc() As String
			Get
				Return "DataAlt_Doc"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Doc() As String
			Get
				Return "UsrAlt_Doc"
			End Get
		End Property


	End Class

#End Region

	''' <summary>
	''' Column names as constants for .NET callers. They are also the keys used by IsColumnNull, by
	''' the where and aggregate parameters and, without the @ prefix, by the parameter names.
	''' Renaming one here must be mirrored in Parameters and in the string literals of the
	''' properties.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const CodPes_Doc As String = "CodPes_Doc"
		Public Const Tipo_Doc As String = "Tipo_Doc"
		Public Const Registro_Doc As String = "Registro_Doc"
		Public Const OrgaoEmissor_Doc As String = "OrgaoEmissor_Doc"
		Public Const CodNacao_Doc As String = "CodNacao_Doc"
		Public Const UF_Doc As String = "UF_Doc"
		Public Const DataEmissao_Doc As String = "DataEmissao_Doc"
		Public Const DataValidade_Doc As String = "DataValidade_Doc"
		Public Const Categoria_Doc As String = "Categoria_Doc"
		Public Const ZonaEleit_Doc As String = "ZonaEleit_Doc"
		Public Const Secao_Doc As String = "Secao_Doc"
		Public Const TipoEntClasse_Doc As String = "TipoEntClasse_Doc"
		Public Const SeqConselho_Doc As String = "SeqConselho_Doc"
		Public Const DataAlt_Doc As String = "DataAlt_Doc"
		Public Const UsrAlt_Doc As String = "UsrAlt_Doc"
	End Class

	''' <summary>
	''' Every read of a property calls CriaADODBAParameter with three values: the name with an @
	''' prefix, the SqlDbType, and a size. Size is 0 for the fixed-width types (Int, TinyInt,
	''' SmallInt, DateTime). VarChar columns pass their declared length.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property CodPes_Doc() As UAUADODB.Parameter
			Get
				' GetInsertCommand and AddJoinCondition strip the @ to recover the column name.
				' Parameter names must therefore stay "@" followed by the exact column name.
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_Doc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Doc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Registro_Doc() As UAUADODB.Parameter
			Get
				' The VarChar size here is 25. Each VarChar entry below carries its own length:
				' 20, 5, 5, 5, 3, 10, 50 and 8, in declaration order.
				Return UAUADODBUtil.CriaADODBAParameter("@Registro_Doc", System.Data.SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property OrgaoEmissor_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OrgaoEmissor_Doc", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property CodNacao_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_Doc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property UF_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UF_Doc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataEmissao_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEmissao_Doc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataValidade_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataValidade_Doc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Categoria_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Categoria_Doc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ZonaEleit_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ZonaEleit_Doc", System.Data.SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property Secao_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Secao_Doc", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property TipoEntClasse_Doc() As UAUADODB.Parameter
			Get
				' SmallInt pairs with the Short type of the TipoEntClasse_Doc property. The other
				' columns pair the same way: Int with Integer, TinyInt with Byte, VarChar with
				' String, DateTime with DateTime.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEntClasse_Doc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SeqConselho_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SeqConselho_Doc", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Doc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_Doc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Doc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class

	''' <summary>
	''' Created lazily so the WhereClause and its caches live as long as the entity. Every Where
	''' access returns the same instance.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Same lazy single instance, for aggregates.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds "INSERT INTO [PessoasDoc] ([CodPes_Doc],[Tipo_Doc],...) VALUES (?,?,...)" from the
	''' parameter list, with one positional placeholder per parameter. The ? markers are bound by
	''' position, so the column list and the values both follow the order of cmd.Parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim fields As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		' For the 15 parameters that CreateParameters appends, the loop yields
		' "[CodPes_Doc],...,[UsrAlt_Doc]," for the fields and "?,?,...,?," with 15 question marks
		' for the values. Both strings end in a comma.
		For Each p In cmd.Parameters
			fields.Append("[")
			fields.Append(p.Name.Replace("@", ""))
			fields.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each builder. This relies on at
		' least one parameter having been appended, which CreateParameters provides.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Every column parameter is appended, and GetSQLUpdate builds the statement text from that
	''' collection. Which columns land in SET and which in WHERE is decided there, presumably from
	''' GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Appends only the two key parameters, in key order. The declaration prefix built from them
	''' precedes a DELETE whose predicate comes from GetWherePrimaryKey, so each execution targets
	''' the row with that key pair.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim where As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_PessoasDoc.Parameters.CodPes_Doc)
		cmd.Parameters.Append(_PessoasDoc.Parameters.Tipo_Doc)
		' Here CriaDeclaracaoParametros takes the command itself rather than a dictionary. The
		' DELETE text is then appended after that declaration.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Fixed order: the two key columns first, then the remaining columns in table order.
	''' GetInsertCommand takes both its column list and its placeholders from this order. Adding a
	''' column means adding it here, in Parameters, in ColumnNames and in MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_PessoasDoc.Parameters.CodPes_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.Tipo_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.Registro_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.OrgaoEmissor_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.CodNacao_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.UF_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.DataEmissao_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.DataValidade_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.Categoria_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.ZonaEleit_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.Secao_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.TipoEntClasse_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.SeqConselho_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.DataAlt_Doc)

		cmd.Parameters.Append(_PessoasDoc.Parameters.UsrAlt_Doc)

	End Sub

	''' <summary>
	''' Names the composite key. The strings must match ColumnNames.CodPes_Doc and
	''' ColumnNames.Tipo_Doc, and their order matches LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"CodPes_Doc", "Tipo_Doc"}

	End Function

	''' <summary>
	''' Positions the cursor by rewinding and walking forward with MoveNext. With RowCount 5, Index
	''' 3 moves three times and lands on the fourth row. Index 7 takes the first branch, whose loop
	''' runs j from 0 to 3, four moves, ending on the last row. With RowCount 0 and Index 0 the
	''' first branch also applies; its loop from 0 to -2 runs no times, leaving the cursor rewound.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An index at or past RowCount leaves the cursor on the last row rather than
		' raising an error.
		If Index >= Me.RowCount Then
			Dim j As Integer
			Me.Rewind()
			For j = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next j
			Return
		End If

		' Zero and negative indexes both end on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Dim i As Integer
		Me.Rewind()
		For i = 0 To Index - 1
			Me.MoveNext()
		Next i

	End Sub
	''' <summary>
	''' On first access the proxy is created and registered with Query through SetJoins. Later Joins
	''' reads and the query therefore share the same list, and registration happens only once per
	''' entity.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter of the query. Its column properties return JoinConditions stored in
	''' that parameter's JoinConditions dictionary. JoinsProxy builds a new JoinClause on every
	''' lookup, so the cached _X_J fields last only as long as one wrapper. The conditions
	''' themselves persist in the JoinParameter.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' Per-wrapper caches. Each is Nothing until its property is read, and again after
		''' ClearJoinConditions.
		''' </summary>
		Private _CodPes_Doc_J As JoinCondition = Nothing
		Private _Tipo_Doc_J As JoinCondition = Nothing
		Private _Registro_Doc_J As JoinCondition = Nothing
		Private _OrgaoEmissor_Doc_J As JoinCondition = Nothing
		Private _CodNacao_Doc_J As JoinCondition = Nothing
		Private _UF_Doc_J As JoinCondition = Nothing
		Private _DataEmissao_Doc_J As JoinCondition = Nothing
		Private _DataValidade_Doc_J As JoinCondition = Nothing
		Private _Categoria_Doc_J As JoinCondition = Nothing
		Private _ZonaEleit_Doc_J As JoinCondition = Nothing
		Private _Secao_Doc_J As JoinCondition = Nothing
		Private _TipoEntClasse_Doc_J As JoinCondition = Nothing
		Private _SeqConselho_Doc_J As JoinCondition = Nothing
		Private _DataAlt_Doc_J As JoinCondition = Nothing
		Private _UsrAlt_Doc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off shares this clause's JoinParameter. Conditions it creates are therefore the
		''' same ones that AddJoinCondition and ClearJoinConditions see.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Adds a column of the joined table to the result. ClearResultColumn empties that list
		''' again.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and drops every cached condition together. Clearing only the
		''' dictionary would leave the properties returning conditions that are no longer part of
		''' the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodPes_Doc_J = Nothing
			_Tipo_Doc_J = Nothing
			_Registro_Doc_J = Nothing
			_OrgaoEmissor_Doc_J = Nothing
			_CodNacao_Doc_J = Nothing
			_UF_Doc_J = Nothing
			_DataEmissao_Doc_J = Nothing
			_DataValidade_Doc_J = Nothing
			_Categoria_Doc_J = Nothing
			_ZonaEleit_Doc_J = Nothing
			_Secao_Doc_J = Nothing
			_TipoEntClasse_Doc_J = Nothing
			_SeqConselho_Doc_J = Nothing
			_DataAlt_Doc_J = Nothing
			_UsrAlt_Doc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' The dictionary key is the built column name, so asking again for the same column and
			' alias returns the existing condition rather than adding a duplicate.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				' Created with an empty value and Nothing for the table argument. The tear-off
				' conditions, by contrast, name PessoasDoc as their table.
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If
			Return condition
		End Function

		''' <summary>
		''' Each column property looks up its bare column name in JoinConditions. It creates an
		''' equality condition tagged with the PessoasDoc table only when none exists. Repeated
		''' reads, even from different JoinClause wrappers over the same JoinParameter, therefore
		''' return one condition per column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodPes_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					' The key is the unqualified name. A condition added through AddJoinCondition
					' without a FromJoinClause for the same column is found and reused here as
					' well.
					If _clause.JoinConditions.ContainsKey("CodPes_Doc") Then
						condition = _clause.JoinConditions("CodPes_Doc")
					Else
						condition = New JoinCondition("CodPes_Doc", Parameters.CodPes_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Tipo_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Tipo_Doc") Then
						condition = _clause.JoinConditions("Tipo_Doc")
					Else
						condition = New JoinCondition("Tipo_Doc", Parameters.Tipo_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Registro_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Registro_Doc") Then
						condition = _clause.JoinConditions("Registro_Doc")
					Else
						condition = New JoinCondition("Registro_Doc", Parameters.Registro_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property OrgaoEmissor_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("OrgaoEmissor_Doc") Then
						condition = _clause.JoinConditions("OrgaoEmissor_Doc")
					Else
						condition = New JoinCondition("OrgaoEmissor_Doc", Parameters.OrgaoEmissor_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodNacao_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodNacao_Doc") Then
						condition = _clause.JoinConditions("CodNacao_Doc")
					Else
						condition = New JoinCondition("CodNacao_Doc", Parameters.CodNacao_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UF_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("UF_Doc") Then
						condition = _clause.JoinConditions("UF_Doc")
					Else
						condition = New JoinCondition("UF_Doc", Parameters.UF_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataEmissao_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataEmissao_Doc") Then
						condition = _clause.JoinConditions("DataEmissao_Doc")
					Else
						condition = New JoinCondition("DataEmissao_Doc", Parameters.DataEmissao_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataValidade_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataValidade_Doc") Then
						condition = _clause.JoinConditions("DataValidade_Doc")
					Else
						condition = New JoinCondition("DataValidade_Doc", Parameters.DataValidade_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Categoria_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Categoria_Doc") Then
						condition = _clause.JoinConditions("Categoria_Doc")
					Else
						condition = New JoinCondition("Categoria_Doc", Parameters.Categoria_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property ZonaEleit_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("ZonaEleit_Doc") Then
						condition = _clause.JoinConditions("ZonaEleit_Doc")
					Else
						condition = New JoinCondition("ZonaEleit_Doc", Parameters.ZonaEleit_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Secao_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Secao_Doc") Then
						condition = _clause.JoinConditions("Secao_Doc")
					Else
						condition = New JoinCondition("Secao_Doc", Parameters.Secao_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property TipoEntClasse_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoEntClasse_Doc") Then
						condition = _clause.JoinConditions("TipoEntClasse_Doc")
					Else
						condition = New JoinCondition("TipoEntClasse_Doc", Parameters.TipoEntClasse_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property SeqConselho_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("SeqConselho_Doc") Then
						condition = _clause.JoinConditions("SeqConselho_Doc")
					Else
						condition = New JoinCondition("SeqConselho_Doc", Parameters.SeqConselho_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataAlt_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataAlt_Doc") Then
						condition = _clause.JoinConditions("DataAlt_Doc")
					Else
						condition = New JoinCondition("DataAlt_Doc", Parameters.DataAlt_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Doc() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrAlt_Doc") Then
						condition = _clause.JoinConditions("UsrAlt_Doc")
					Else
						condition = New JoinCondition("UsrAlt_Doc", Parameters.UsrAlt_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "PessoasDoc")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' A per-wrapper cache on top of the tear-off's dictionary lookup. Both paths return the
		''' same JoinCondition for a given JoinParameter.
		''' </summary>
		Public ReadOnly Property CodPes_Doc() As JoinCondition
			Get
				If _CodPes_Doc_J Is Nothing Then
					_CodPes_Doc_J = TearOff.CodPes_Doc
				End If
				Return _CodPes_Doc_J
			End Get
		End Property

		Public ReadOnly Property Tipo_Doc() As JoinCondition
			Get
				If _Tipo_Doc_J Is Nothing Then
					_Tipo_Doc_J = TearOff.Tipo_Doc
				End If
				Return _Tipo_Doc_J
			End Get
		End Property

		Public ReadOnly Property Registro_Doc() As JoinCondition
			Get
				If _Registro_Doc_J Is Nothing Then
					_Registro_Doc_J = TearOff.Registro_Doc
				End If
				Return _Registro_Doc_J
			End Get
		End Property

		Public ReadOnly Property OrgaoEmissor_Doc() As JoinCondition
			Get
				If _OrgaoEmissor_Doc_J Is Nothing Then
					_OrgaoEmissor_Doc_J = TearOff.OrgaoEmissor_Doc
				End If
				Return _OrgaoEmissor_Doc_J
			End Get
		End Property

		Public ReadOnly Property CodNacao_Doc() As JoinCondition
			Get
				If _CodNacao_Doc_J Is Nothing Then
					_CodNacao_Doc_J = TearOff.CodNacao_Doc
				End If
				Return _CodNacao_Doc_J
			End Get
		End Property

		Public ReadOnly Property UF_Doc() As JoinCondition
			Get
				If _UF_Doc_J Is Nothing Then
					_UF_Doc_J = TearOff.UF_Doc
				End If
				Return _UF_Doc_J
			End Get
		End Property

		Public ReadOnly Property DataEmissao_Doc() As JoinCondition
			Get
				If _DataEmissao_Doc_J Is Nothing Then
					_DataEmissao_Doc_J = TearOff.DataEmissao_Doc
				End If
				Return _DataEmissao_Doc_J
			End Get
		End Property

		Public ReadOnly Property DataValidade_Doc() As JoinCondition
			Get
				If _DataValidade_Doc_J Is Nothing Then
					_DataValidade_Doc_J = TearOff.DataValidade_Doc
				End If
				Return _DataValidade_Doc_J
			End Get
		End Property

		Public ReadOnly Property Categoria_Doc() As JoinCondition
			Get
				If _Categoria_Doc_J Is Nothing Then
					_Categoria_Doc_J = TearOff.Categoria_Doc
				End If
				Return _Categoria_Doc_J
			End Get
		End Property

		Public ReadOnly Property ZonaEleit_Doc() As JoinCondition
			Get
				If _ZonaEleit_Doc_J Is Nothing Then
					_ZonaEleit_Doc_J = TearOff.ZonaEleit_Doc
				End If
				Return _ZonaEleit_Doc_J
			End Get
		End Property

		Public ReadOnly Property Secao_Doc() As JoinCondition
			Get
				If _Secao_Doc_J Is Nothing Then
					_Secao_Doc_J = TearOff.Secao_Doc
				End If
				Return _Secao_Doc_J
			End Get
		End Property

		Public ReadOnly Property TipoEntClasse_Doc() As JoinCondition
			Get
				If _TipoEntClasse_Doc_J Is Nothing Then
					_TipoEntClasse_Doc_J = TearOff.TipoEntClasse_Doc
				End If
				Return _TipoEntClasse_Doc_J
			End Get
		End Property

		Public ReadOnly Property SeqConselho_Doc() As JoinCondition
			Get
				If _SeqConselho_Doc_J Is Nothing Then
					_SeqConselho_Doc_J = TearOff.SeqConselho_Doc
				End If
				Return _SeqConselho_Doc_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Doc() As JoinCondition
			Get
				If _DataAlt_Doc_J Is Nothing Then
					_DataAlt_Doc_J = TearOff.DataAlt_Doc
				End If
				Return _DataAlt_Doc_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Doc() As JoinCondition
			Get
				If _UsrAlt_Doc_J Is Nothing Then
					_UsrAlt_Doc_J = TearOff.UsrAlt_Doc
				End If
				Return _UsrAlt_Doc_J
			End Get
		End Property

	End Class
#End Region

#Region "JoinsProxy Class"
	''' <summary>
	''' Adds a typed indexer over the base join list. An alias present in the list yields a
	''' JoinClause around its JoinParameter. An unknown alias yields Nothing, so callers must check
	''' the result before using it.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper on each lookup. Only state held in the JoinParameter carries
					' over between lookups.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Only the not-null checks run here. Throw with no argument rethrows the exception from
	''' ValidaDadosNotNull with its original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objPessoasDocInfo As PessoasDocInfo)
		Try
			ValidaDadosNotNull(objPessoasDocInfo)
		Catch exp As System.Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodPes_Doc As Integer, ByVal Tipo_Doc As Byte)
	End Sub

	''' <summary>
	''' Collects the names of all unset required fields into one comma-separated string and throws
	''' once, so the caller sees every missing field together. Suppose Registro_Doc and UsrAlt_Doc
	''' are both Nothing and DataAlt_Doc is set. The list passed on is then
	''' "Registro_Doc,UsrAlt_Doc,", trailing comma included.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPessoasDocInfo As PessoasDocInfo)
		Dim CamposNull As String = ""

		Try

			' Registro_Doc and UsrAlt_Doc are strings, so only Nothing marks them missing; an
			' empty string passes this check.
			If objPessoasDocInfo.Registro_Doc Is Nothing Then
				CamposNull += "Registro_Doc,"
			End If

			' A Date cannot be Nothing, so DataAlt_Doc counts as missing when it equals the value
			' that CDate gives for a bare midnight time literal.
			If objPessoasDocInfo.DataAlt_Doc = CDate("#12:00:00 AM#") Then
				CamposNull += "DataAlt_Doc,"
			End If

			If objPessoasDocInfo.UsrAlt_Doc Is Nothing Then
				CamposNull += "UsrAlt_Doc,"
			End If


			' Nothing is thrown when all three required fields are present. The other columns may
			' be null and are handled column by column where the values are copied.
			If CamposNull <> "" Then
				Throw New ExceptionValoresInvalidos("", CamposNull)
			End If

		Catch exp As System.Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Upserts into the loaded recordset only. With rows loaded, it searches by key: it appends a
	''' row when none matches and overwrites the found row otherwise. With an empty recordset it
	''' always appends. Validation runs first, so an incomplete object never creates a blank row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPessoasDocInfo As PessoasDocInfo)
		Try

			ValidaDados(objPessoasDocInfo)

			If Me.RowCount <> 0 Then
				' After a failed search the cursor sits at EOF, which is what triggers the append.
				' On a match the cursor stays on that row, and the assignments below overwrite it.
				Me.FindByPrimaryKey(objPessoasDocInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key columns and the three required columns are copied directly. Each optional
			' column goes through IsColumnNull on the info object, so a null there becomes a
			' database null here instead of the default value of its type.
			Me.CodPes_Doc = objPessoasDocInfo.CodPes_Doc
			Me.Tipo_Doc = objPessoasDocInfo.Tipo_Doc
			Me.Registro_Doc = objPessoasDocInfo.Registro_Doc
			' ColumnNames() here is the info object's own name set. Its strings must equal this
			' entity's column names for SetColumnNull to reach the right field.
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().OrgaoEmissor_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().OrgaoEmissor_Doc)
			Else
				Me.OrgaoEmissor_Doc = objPessoasDocInfo.OrgaoEmissor_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().CodNacao_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().CodNacao_Doc)
			Else
				Me.CodNacao_Doc = objPessoasDocInfo.CodNacao_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().UF_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().UF_Doc)
			Else
				Me.UF_Doc = objPessoasDocInfo.UF_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().DataEmissao_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().DataEmissao_Doc)
			Else
				Me.DataEmissao_Doc = objPessoasDocInfo.DataEmissao_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().DataValidade_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().DataValidade_Doc)
			Else
				Me.DataValidade_Doc = objPessoasDocInfo.DataValidade_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().Categoria_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().Categoria_Doc)
			Else
				Me.Categoria_Doc = objPessoasDocInfo.Categoria_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().ZonaEleit_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().ZonaEleit_Doc)
			Else
				Me.ZonaEleit_Doc = objPessoasDocInfo.ZonaEleit_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().Secao_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().Secao_Doc)
			Else
				Me.Secao_Doc = objPessoasDocInfo.Secao_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().TipoEntClasse_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().TipoEntClasse_Doc)
			Else
				Me.TipoEntClasse_Doc = objPessoasDocInfo.TipoEntClasse_Doc
			End If
			If objPessoasDocInfo.IsColumnNull(objPessoasDocInfo.ColumnNames().SeqConselho_Doc) Then
				Me.SetColumnNull(objPessoasDocInfo.ColumnNames().SeqConselho_Doc)
			Else
				Me.SeqConselho_Doc = objPessoasDocInfo.SeqConselho_Doc
			End If
			Me.DataAlt_Doc = objPessoasDocInfo.DataAlt_Doc
			Me.UsrAlt_Doc = objPessoasDocInfo.UsrAlt_Doc

		Catch exp As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, then hands the whole object to the base Insert. A validation failure stops
	''' before any base work happens.
	''' </summary>
	Public Sub Insert(ByVal objPessoasDocInfo As PessoasDocInfo)
		Try

			ValidaDados(objPessoasDocInfo)

			MyBase.Insert(objPessoasDocInfo)

		Catch exp As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: a missing required field raises ExceptionValoresInvalidos before the
	''' base Alter runs.
	''' </summary>
	Public Sub Alter(ByVal objPessoasDocInfo As PessoasDocInfo)
		Try

			ValidaDados(objPessoasDocInfo)

			MyBase.Alter(objPessoasDocInfo)


		Catch exp As System.Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Builds an info object holding only the two key values and delegates to the overload below.
	''' The other fields stay at their defaults and are never checked.
	''' </summary>
	Public Sub Delete(ByVal CodPes_Doc As Integer, ByVal Tipo_Doc As Byte)
		Try

			ValidaDELETE(CodPes_Doc, Tipo_Doc)

			Dim obj As New PessoasDocInfo()
			obj.CodPes_Doc = CodPes_Doc
			obj.Tipo_Doc = Tipo_Doc
			Delete(obj)

		Catch exp As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base with the given object. Then, if rows are loaded, it removes the
	''' same key from the local recordset so the loaded view matches. The saved position and filter
	''' are restored afterwards, so the caller's cursor and filter survive the search.
	''' </summary>
	Public Sub Delete(ByVal objPessoasDocInfo As PessoasDocInfo)
		Dim objPessoasDoc As PessoasDoc = New PessoasDoc()
		Try

			ValidaDELETE(objPessoasDocInfo.CodPes_Doc, objPessoasDocInfo.Tipo_Doc)

			MyBase.Delete(objPessoasDocInfo)

			' With no rows loaded, the local cleanup is skipped entirely.
			If Me.RowCount <> 0 Then
				' Saved before FindByPrimaryKey moves the cursor; RestaurarPosicaoFiltro below
				' puts it back.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh info object carries only the key, so FindByPrimaryKey searches by
				' CodPes_Doc and Tipo_Doc alone.
				Dim objTemp As PessoasDocInfo = New PessoasDocInfo()
				objTemp.CodPes_Doc = objPessoasDocInfo.CodPes_Doc
				objTemp.Tipo_Doc = objPessoasDocInfo.Tipo_Doc

				Me.FindByPrimaryKey(objTemp)

				If Me.DefaultView.EOF = False Then
					' Only the current row is deleted and accepted, so other pending edits in the
					' recordset stay as they were. When nothing matches (EOF), the recordset is
					' left untouched.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If

		Catch exp As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. Optional columns are copied only when they
	''' are not null, so a null column leaves that property of the info object at its default.
	''' </summary>
	Public Function GetInfoData() As PessoasDocInfo

		Dim objPessoasDocInfo As PessoasDocInfo = New PessoasDocInfo()

		' Fields are read only when the view is at neither BOF nor EOF. With no
		' current row it therefore returns an info object with every property at its
		' default.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			' Key and required columns are read without a null check, matching the way
			' ValidaDadosNotNull and AddNew treat them as always set.
			objPessoasDocInfo.CodPes_Doc = Me.CodPes_Doc
			objPessoasDocInfo.Tipo_Doc = Me.Tipo_Doc
			objPessoasDocInfo.Registro_Doc = Me.Registro_Doc
			If Not Me.IsColumnNull(ColumnNames.OrgaoEmissor_Doc) Then
				objPessoasDocInfo.OrgaoEmissor_Doc = Me.OrgaoEmissor_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.CodNacao_Doc) Then
				objPessoasDocInfo.CodNacao_Doc = Me.CodNacao_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.UF_Doc) Then
				objPessoasDocInfo.UF_Doc = Me.UF_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.DataEmissao_Doc) Then
				objPessoasDocInfo.DataEmissao_Doc = Me.DataEmissao_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.DataValidade_Doc) Then
				objPessoasDocInfo.DataValidade_Doc = Me.DataValidade_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.Categoria_Doc) Then
				objPessoasDocInfo.Categoria_Doc = Me.Categoria_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.ZonaEleit_Doc) Then
				objPessoasDocInfo.ZonaEleit_Doc = Me.ZonaEleit_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.Secao_Doc) Then
				objPessoasDocInfo.Secao_Doc = Me.Secao_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.TipoEntClasse_Doc) Then
				objPessoasDocInfo.TipoEntClasse_Doc = Me.TipoEntClasse_Doc
			End If
			If Not Me.IsColumnNull(ColumnNames.SeqConselho_Doc) Then
				objPessoasDocInfo.SeqConselho_Doc = Me.SeqConselho_Doc
			End If
			objPessoasDocInfo.DataAlt_Doc = Me.DataAlt_Doc
			objPessoasDocInfo.UsrAlt_Doc = Me.UsrAlt_Doc
		End If

		Return objPessoasDocInfo

	End Function

	''' <summary>
	''' Each typed property reads or writes the current row through GetField, which receives this
	''' column's slot in fields and its name. The base Get and Set helpers convert between the field
	''' value and the declared type: Integer here, and Byte, String, DateTime or Short below.
	''' </summary>
	Public Overridable Property CodPes_Doc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_Doc, "CodPes_Doc"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_Doc, "CodPes_Doc"), value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter. LoadByPrimaryKey and both Delete overloads take the same
	''' Byte type for this key column.
	''' </summary>
	Public Overridable Property Tipo_Doc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_Doc, "Tipo_Doc"))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_Doc, "Tipo_Doc"), value)
		End Set
	End Property

	Public Overridable Property Registro_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Registro_Doc, "Registro_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Registro_Doc, "Registro_Doc"), value)
		End Set
	End Property

	Public Overridable Property OrgaoEmissor_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.OrgaoEmissor_Doc, "OrgaoEmissor_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.OrgaoEmissor_Doc, "OrgaoEmissor_Doc"), value)
		End Set
	End Property

	Public Overridable Property CodNacao_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodNacao_Doc, "CodNacao_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodNacao_Doc, "CodNacao_Doc"), value)
		End Set
	End Property

	Public Overridable Property UF_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UF_Doc, "UF_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UF_Doc, "UF_Doc"), value)
		End Set
	End Property

	Public Overridable Property DataEmissao_Doc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmissao_Doc, "DataEmissao_Doc"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataEmissao_Doc, "DataEmissao_Doc"), value)
		End Set
	End Property

	Public Overridable Property DataValidade_Doc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataValidade_Doc, "DataValidade_Doc"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataValidade_Doc, "DataValidade_Doc"), value)
		End Set
	End Property

	Public Overridable Property Categoria_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Categoria_Doc, "Categoria_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Categoria_Doc, "Categoria_Doc"), value)
		End Set
	End Property

	Public Overridable Property ZonaEleit_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ZonaEleit_Doc, "ZonaEleit_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ZonaEleit_Doc, "ZonaEleit_Doc"), value)
		End Set
	End Property

	Public Overridable Property Secao_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Secao_Doc, "Secao_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Secao_Doc, "Secao_Doc"), value)
		End Set
	End Property

	''' <summary>
	''' Short matches the SmallInt parameter of this column.
	''' </summary>
	Public Overridable Property TipoEntClasse_Doc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.TipoEntClasse_Doc, "TipoEntClasse_Doc"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.TipoEntClasse_Doc, "TipoEntClasse_Doc"), value)
		End Set
	End Property

	Public Overridable Property SeqConselho_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.SeqConselho_Doc, "SeqConselho_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.SeqConselho_Doc, "SeqConselho_Doc"), value)
		End Set
	End Property

	Public Overridable Property DataAlt_Doc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Doc, "DataAlt_Doc"))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Doc, "DataAlt_Doc"), value)
		End Set
	End Property

	Public Overridable Property UsrAlt_Doc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Doc, "UsrAlt_Doc"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Doc, "UsrAlt_Doc"), value)
		End Set
	End Property

	''' <summary>
	''' String views of the columns. A null column reads as String.Empty, and assigning String.Empty
	''' sets the column to null, so empty and null round-trip. Any other value is converted by
	''' SetIntegerAsString and stored through the typed setter; for example, "42" ends up as the
	''' Integer 42.
	''' </summary>
	Public Overridable Property s_CodPes_Doc() As String
		Get
			' The null check uses the column name as a literal, while the read beside it goes
			' through the field slot; both must name the same column.
			If Me.IsColumnNull("CodPes_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_Doc, "CodPes_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			' In VB string comparison Nothing equals String.Empty, so assigning Nothing also sets
			' the column to null.
			If String.Empty = value Then
				Me.SetColumnNull("CodPes_Doc")
			Else
				Me.CodPes_Doc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The same empty-to-null rule applies to this key column as to every other, and non-empty text
	''' is converted by SetByteAsString.
	''' </summary>
	Public Overridable Property s_Tipo_Doc() As String
		Get
			If Me.IsColumnNull("Tipo_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_Doc, "Tipo_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Tipo_Doc")
			Else
				Me.Tipo_Doc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, GetStringAsString and SetStringAsString sit between the recordset and
	''' the String property. Empty input still maps to null rather than to an empty string value.
	''' </summary>
	Public Overridable Property s_Registro_Doc() As String
		Get
			If Me.IsColumnNull("Registro_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Registro_Doc, "Registro_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Registro_Doc")
			Else
				Me.Registro_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_OrgaoEmissor_Doc() As String
		Get
			If Me.IsColumnNull("OrgaoEmissor_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.OrgaoEmissor_Doc, "OrgaoEmissor_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("OrgaoEmissor_Doc")
			Else
				Me.OrgaoEmissor_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodNacao_Doc() As String
		Get
			If Me.IsColumnNull("CodNacao_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodNacao_Doc, "CodNacao_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodNacao_Doc")
			Else
				Me.CodNacao_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UF_Doc() As String
		Get
			If Me.IsColumnNull("UF_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UF_Doc, "UF_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UF_Doc")
			Else
				Me.UF_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates pass through GetDateTimeAsString and SetDateTimeAsString. The text formats accepted
	''' and produced are those of these base helpers.
	''' </summary>
	Public Overridable Property s_DataEmissao_Doc() As String
		Get
			If Me.IsColumnNull("DataEmissao_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEmissao_Doc, "DataEmissao_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataEmissao_Doc")
			Else
				Me.DataEmissao_Doc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataValidade_Doc() As String
		Get
			If Me.IsColumnNull("DataValidade_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataValidade_Doc, "DataValidade_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataValidade_Doc")
			Else
				Me.DataValidade_Doc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Categoria_Doc() As String
		Get
			If Me.IsColumnNull("Categoria_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Categoria_Doc, "Categoria_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Categoria_Doc")
			Else
				Me.Categoria_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ZonaEleit_Doc() As String
		Get
			If Me.IsColumnNull("ZonaEleit_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ZonaEleit_Doc, "ZonaEleit_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ZonaEleit_Doc")
			Else
				Me.ZonaEleit_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Secao_Doc() As String
		Get
			If Me.IsColumnNull("Secao_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Secao_Doc, "Secao_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Secao_Doc")
			Else
				Me.Secao_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is converted by SetShortAsString and then stored through the Short property.
	''' </summary>
	Public Overridable Property s_TipoEntClasse_Doc() As String
		Get
			If Me.IsColumnNull("TipoEntClasse_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoEntClasse_Doc, "TipoEntClasse_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoEntClasse_Doc")
			Else
				Me.TipoEntClasse_Doc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_SeqConselho_Doc() As String
		Get
			If Me.IsColumnNull("SeqConselho_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.SeqConselho_Doc, "SeqConselho_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("SeqConselho_Doc")
			Else
				Me.SeqConselho_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the only string view over a required column that maps empty input to null. Such a
	''' row would then fail ValidaDadosNotNull if read back into an info object and saved again,
	''' since the Date default would be read.
	''' </summary>
	Public Overridable Property s_DataAlt_Doc() As String
		Get
			If Me.IsColumnNull("DataAlt_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Doc, "DataAlt_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_Doc")
			Else
				Me.DataAlt_Doc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_Doc() As String
		Get
			If Me.IsColumnNull("UsrAlt_Doc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Doc, "UsrAlt_Doc"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_Doc")
			Else
				Me.UsrAlt_Doc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' One Field slot per column, handed to GetField by the typed properties. The auto-properties
	''' start as Nothing.
	''' </summary>
	Private Class MyFields

		Public Property CodPes_Doc() As UAUADODB.Field
		Public Property Tipo_Doc() As UAUADODB.Field
		Public Property Registro_Doc() As UAUADODB.Field
		Public Property OrgaoEmissor_Doc() As UAUADODB.Field
		Public Property CodNacao_Doc() As UAUADODB.Field
		Public Property UF_Doc() As UAUADODB.Field
		Public Property DataEmissao_Doc() As UAUADODB.Field
		Public Property DataValidade_Doc() As UAUADODB.Field
		Public Property Categoria_Doc() As UAUADODB.Field
		Public Property ZonaEleit_Doc() As UAUADODB.Field
		Public Property Secao_Doc() As UAUADODB.Field
		Public Property TipoEntClasse_Doc() As UAUADODB.Field
		Public Property SeqConselho_Doc() As UAUADODB.Field
		Public Property DataAlt_Doc() As UAUADODB.Field
		Public Property UsrAlt_Doc() As UAUADODB.Field
	End Class

End Class
