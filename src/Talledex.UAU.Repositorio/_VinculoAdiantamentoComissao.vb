' Maps the VinculoAdiantamentoComissao table onto an ADO-backed entity. Typed and string
' properties read and write the current row, while Where, Aggregate and Joins build conditions on
' the entity's Query for later loads to use. Loading goes through LoadFromSql, either for every
' row or for one row by the six-column key. The insert, update and delete commands draw on the
' shared Parameters factories, so parameter order and SQL text line up. The Info-based AddNew,
' Insert and Alter validate the required fields before handing over to the base class, and Delete
' also drops the matching in-memory row. Per-column clause objects are created lazily and kept
' until the matching reset or clear discards them.
#Region "Usings"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

''' <summary>
''' Abstract entity for one table. Its key is the six columns listed in GetPrimaryKeyFields, and
''' ValorVinculado_vac, DataCad_vac and UsrCad_vac are the non-key columns.
''' </summary>
Public MustInherit Class _VinculoAdiantamentoComissao
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions on the owning entity's Query. Each column property hands back one
	''' cached WhereParameter, and the TearOff object adds a fresh condition every time it is read.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' The entity is kept so that each condition can be registered on entity.Query under
		''' entity.QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		''' <summary>
		''' Every property here creates a new WhereParameter with the Equal operand and registers it
		''' on the query at once. Two reads of the same property therefore leave two separate
		''' conditions on that column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

#Region "WhereParameter TearOff's"
			Public ReadOnly Property NumAdc_vac() As WhereParameter
				Get
					' The condition pairs the column name with a parameter from the Parameters
					' factory, so its SQL type (Int here) comes from there. It is added to the
					' query before it is returned, so a caller only has to set its value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAdc_vac, Parameters.NumAdc_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaCrtc_vac() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaCrtc_vac, Parameters.EmpresaCrtc_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesCrtc_vac() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesCrtc_vac, Parameters.CodPesCrtc_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraCrtc_vac() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraCrtc_vac, Parameters.ObraCrtc_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendCrtc_vac() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVendCrtc_vac, Parameters.NumVendCrtc_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumComissaoCtrc_vac() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumComissaoCtrc_vac, Parameters.NumComissaoCtrc_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorVinculado_vac() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorVinculado_vac, Parameters.ValorVinculado_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vac() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vac, Parameters.DataCad_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vac() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vac, Parameters.UsrCad_vac, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning clause, whose _entity gives access to the shared Query.
			''' </summary>
			Private _clause As WhereClause
#End Region
		End Class
#End Region

		''' <summary>
		''' Lazily created and reused, so every cached column property on this clause goes through
		''' the same tear-off instance.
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
		''' Clears every cached condition and then flushes the query's where parameters. Both steps
		''' are needed together: after the reset, the next read of a column property creates and
		''' registers a new condition instead of returning one the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumAdc_vac_W = Nothing
			_EmpresaCrtc_vac_W = Nothing
			_CodPesCrtc_vac_W = Nothing
			_ObraCrtc_vac_W = Nothing
			_NumVendCrtc_vac_W = Nothing
			_NumComissaoCtrc_vac_W = Nothing
			_ValorVinculado_vac_W = Nothing
			_DataCad_vac_W = Nothing
			_UsrCad_vac_W = Nothing
			' Removes the conditions from the query itself, since nulling the cache fields alone
			' would leave them in the next load.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Returns the same condition on repeated reads. For example, setting Where.NumAdc_vac's
		''' value twice updates one condition instead of adding a second one. The other column
		''' properties below follow the same pattern.
		''' </summary>
		Public ReadOnly Property NumAdc_vac() As WhereParameter
			Get
				If _NumAdc_vac_W Is Nothing Then
					_NumAdc_vac_W = TearOff.NumAdc_vac
				End If
				Return _NumAdc_vac_W
			End Get
		End Property

		Public ReadOnly Property EmpresaCrtc_vac() As WhereParameter
			Get
				If _EmpresaCrtc_vac_W Is Nothing Then
					_EmpresaCrtc_vac_W = TearOff.EmpresaCrtc_vac
				End If
				Return _EmpresaCrtc_vac_W
			End Get
		End Property

		Public ReadOnly Property CodPesCrtc_vac() As WhereParameter
			Get
				If _CodPesCrtc_vac_W Is Nothing Then
					_CodPesCrtc_vac_W = TearOff.CodPesCrtc_vac
				End If
				Return _CodPesCrtc_vac_W
			End Get
		End Property

		Public ReadOnly Property ObraCrtc_vac() As WhereParameter
			Get
				If _ObraCrtc_vac_W Is Nothing Then
					_ObraCrtc_vac_W = TearOff.ObraCrtc_vac
				End If
				Return _ObraCrtc_vac_W
			End Get
		End Property

		Public ReadOnly Property NumVendCrtc_vac() As WhereParameter
			Get
				If _NumVendCrtc_vac_W Is Nothing Then
					_NumVendCrtc_vac_W = TearOff.NumVendCrtc_vac
				End If
				Return _NumVendCrtc_vac_W
			End Get
		End Property

		Public ReadOnly Property NumComissaoCtrc_vac() As WhereParameter
			Get
				If _NumComissaoCtrc_vac_W Is Nothing Then
					_NumComissaoCtrc_vac_W = TearOff.NumComissaoCtrc_vac
				End If
				Return _NumComissaoCtrc_vac_W
			End Get
		End Property

		Public ReadOnly Property ValorVinculado_vac() As WhereParameter
			Get
				If _ValorVinculado_vac_W Is Nothing Then
					_ValorVinculado_vac_W = TearOff.ValorVinculado_vac
				End If
				Return _ValorVinculado_vac_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vac() As WhereParameter
			Get
				If _DataCad_vac_W Is Nothing Then
					_DataCad_vac_W = TearOff.DataCad_vac
				End If
				Return _DataCad_vac_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vac() As WhereParameter
			Get
				If _UsrCad_vac_W Is Nothing Then
					_UsrCad_vac_W = TearOff.UsrCad_vac
				End If
				Return _UsrCad_vac_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Each is Nothing until first read and is set back to Nothing
		''' by WhereClauseReset.
		''' </summary>
		Private _NumAdc_vac_W As WhereParameter = Nothing
		Private _EmpresaCrtc_vac_W As WhereParameter = Nothing
		Private _CodPesCrtc_vac_W As WhereParameter = Nothing
		Private _ObraCrtc_vac_W As WhereParameter = Nothing
		Private _NumVendCrtc_vac_W As WhereParameter = Nothing
		Private _NumComissaoCtrc_vac_W As WhereParameter = Nothing
		Private _ValorVinculado_vac_W As WhereParameter = Nothing
		Private _DataCad_vac_W As WhereParameter = Nothing
		Private _UsrCad_vac_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives the conditions.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Created on first read, so every caller of Where shares one clause object and its cached
	''' conditions.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate counterpart of WhereClause. Each column property registers one AggregateParameter
	''' on the query and caches it, while the TearOff registers another one on every read.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates an AggregateParameter for the column and adds it to the query. Unlike
		''' the where tear-off, no QuerySource is passed along.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumAdc_vac() As AggregateParameter
				Get
					' The local is named where but holds an aggregate parameter, and it is added
					' to the query before being returned.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAdc_vac, Parameters.NumAdc_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaCrtc_vac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCrtc_vac, Parameters.EmpresaCrtc_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesCrtc_vac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesCrtc_vac, Parameters.CodPesCrtc_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraCrtc_vac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraCrtc_vac, Parameters.ObraCrtc_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendCrtc_vac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVendCrtc_vac, Parameters.NumVendCrtc_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumComissaoCtrc_vac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumComissaoCtrc_vac, Parameters.NumComissaoCtrc_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorVinculado_vac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorVinculado_vac, Parameters.ValorVinculado_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vac, Parameters.DataCad_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vac() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vac, Parameters.UsrCad_vac)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Lazily created and shared by all cached aggregate properties of this clause.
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
		''' Clears the cached aggregate parameters and flushes them from the query, so the next read
		''' starts a new aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumAdc_vac_W = Nothing
			_EmpresaCrtc_vac_W = Nothing
			_CodPesCrtc_vac_W = Nothing
			_ObraCrtc_vac_W = Nothing
			_NumVendCrtc_vac_W = Nothing
			_NumComissaoCtrc_vac_W = Nothing
			_ValorVinculado_vac_W = Nothing
			_DataCad_vac_W = Nothing
			_UsrCad_vac_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Cached per column in the same way as the where clause, so repeated reads configure one
		''' aggregate. The remaining columns repeat this shape.
		''' </summary>
		Public ReadOnly Property NumAdc_vac() As AggregateParameter
			Get
				If _NumAdc_vac_W Is Nothing Then
					_NumAdc_vac_W = TearOff.NumAdc_vac
				End If
				Return _NumAdc_vac_W
			End Get
		End Property

		Public ReadOnly Property EmpresaCrtc_vac() As AggregateParameter
			Get
				If _EmpresaCrtc_vac_W Is Nothing Then
					_EmpresaCrtc_vac_W = TearOff.EmpresaCrtc_vac
				End If
				Return _EmpresaCrtc_vac_W
			End Get
		End Property

		Public ReadOnly Property CodPesCrtc_vac() As AggregateParameter
			Get
				If _CodPesCrtc_vac_W Is Nothing Then
					_CodPesCrtc_vac_W = TearOff.CodPesCrtc_vac
				End If
				Return _CodPesCrtc_vac_W
			End Get
		End Property

		Public ReadOnly Property ObraCrtc_vac() As AggregateParameter
			Get
				If _ObraCrtc_vac_W Is Nothing Then
					_ObraCrtc_vac_W = TearOff.ObraCrtc_vac
				End If
				Return _ObraCrtc_vac_W
			End Get
		End Property

		Public ReadOnly Property NumVendCrtc_vac() As AggregateParameter
			Get
				If _NumVendCrtc_vac_W Is Nothing Then
					_NumVendCrtc_vac_W = TearOff.NumVendCrtc_vac
				End If
				Return _NumVendCrtc_vac_W
			End Get
		End Property

		Public ReadOnly Property NumComissaoCtrc_vac() As AggregateParameter
			Get
				If _NumComissaoCtrc_vac_W Is Nothing Then
					_NumComissaoCtrc_vac_W = TearOff.NumComissaoCtrc_vac
				End If
				Return _NumComissaoCtrc_vac_W
			End Get
		End Property

		Public ReadOnly Property ValorVinculado_vac() As AggregateParameter
			Get
				If _ValorVinculado_vac_W Is Nothing Then
					_ValorVinculado_vac_W = TearOff.ValorVinculado_vac
				End If
				Return _ValorVinculado_vac_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vac() As AggregateParameter
			Get
				If _DataCad_vac_W Is Nothing Then
					_DataCad_vac_W = TearOff.DataCad_vac
				End If
				Return _DataCad_vac_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vac() As AggregateParameter
			Get
				If _UsrCad_vac_W Is Nothing Then
					_UsrCad_vac_W = TearOff.UsrCad_vac
				End If
				Return _UsrCad_vac_W
			End Get
		End Property

		''' <summary>
		''' Nothing until first read, and reset by AggregateClauseReset.
		''' </summary>
		Private _NumAdc_vac_W As AggregateParameter = Nothing
		Private _EmpresaCrtc_vac_W As AggregateParameter = Nothing
		Private _CodPesCrtc_vac_W As AggregateParameter = Nothing
		Private _ObraCrtc_vac_W As AggregateParameter = Nothing
		Private _NumVendCrtc_vac_W As AggregateParameter = Nothing
		Private _NumComissaoCtrc_vac_W As AggregateParameter = Nothing
		Private _ValorVinculado_vac_W As AggregateParameter = Nothing
		Private _DataCad_vac_W As AggregateParameter = Nothing
		Private _UsrCad_vac_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Lazily created and then reused for the lifetime of the entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Parameters"
	''' <summary>
	''' Parameter factories shared by the where, aggregate and join conditions, by LoadByPrimaryKey
	''' and by the insert, update and delete commands. The names match the column names with an "@"
	''' prefix, which GetInsertCommand and AddJoinCondition strip back off.
	''' </summary>
	<ComVisible(False)> Public Class Parameters

		''' <summary>
		''' Each access calls CriaADODBAParameter again rather than caching a result. Int maps to
		''' the Integer property NumAdc_vac. The size argument is 0 for the fixed-size types.
		''' </summary>
		Public Shared ReadOnly Property NumAdc_vac() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAdc_vac", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaCrtc_vac() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCrtc_vac", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesCrtc_vac() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesCrtc_vac", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraCrtc_vac() As UAUADODB.Parameter
			Get
				' VarChar with size 5, the string column ObraCrtc_vac that forms part of the key.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraCrtc_vac", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVendCrtc_vac() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVendCrtc_vac", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumComissaoCtrc_vac() As UAUADODB.Parameter
			Get
				' TinyInt, matching the Byte property NumComissaoCtrc_vac, so values run from 0 to
				' 255.
				Return UAUADODBUtil.CriaADODBAParameter("@NumComissaoCtrc_vac", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorVinculado_vac() As UAUADODB.Parameter
			Get
				' This is the only factory that uses the ADO DataTypeEnum.adDouble overload. It
				' passes 18 and a Short 6 in place of the single size used by the others.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorVinculado_vac", DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_vac() As UAUADODB.Parameter
			Get
				' DateTime parameter for DataCad_vac, which ValidaDadosNotNull treats as required.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vac", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_vac() As UAUADODB.Parameter
			Get
				' VarChar with size 8, for the required UsrCad_vac string.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vac", SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Constants that match the table's column names exactly. They serve as dictionary keys for
	''' join conditions, as IsColumnNull and SetColumnNull arguments, and as GetField names.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const NumAdc_vac As String = "NumAdc_vac"
		Public Const EmpresaCrtc_vac As String = "EmpresaCrtc_vac"
		Public Const CodPesCrtc_vac As String = "CodPesCrtc_vac"
		Public Const ObraCrtc_vac As String = "ObraCrtc_vac"
		Public Const NumVendCrtc_vac As String = "NumVendCrtc_vac"
		Public Const NumComissaoCtrc_vac As String = "NumComissaoCtrc_vac"
		Public Const ValorVinculado_vac As String = "ValorVinculado_vac"
		Public Const DataCad_vac As String = "DataCad_vac"
		Public Const UsrCad_vac As String = "UsrCad_vac"

	End Class

	''' <summary>
	''' Instance wrapper over ColumnNames, marked ComClass, because shared constants are not
	''' reachable as COM members. Each property simply returns the matching constant.
	''' </summary>
	<ComClass()> _
	Public Class VinculoAdiantamentoComissaoColumnNames

		Public ReadOnly Property NumAdc_vac() As String
			Get
				Return ColumnNames.NumAdc_vac
			End Get
		End Property

		Public ReadOnly Property EmpresaCrtc_vac() As String
			Get
				Return ColumnNames.EmpresaCrtc_vac
			End Get
		End Property

		Public ReadOnly Property CodPesCrtc_vac() As String
			Get
				Return ColumnNames.CodPesCrtc_vac
			End Get
		End Property

		Public ReadOnly Property ObraCrtc_vac() As String
			Get
				Return ColumnNames.ObraCrtc_vac
			End Get
		End Property

		Public ReadOnly Property NumVendCrtc_vac() As String
			Get
				Return ColumnNames.NumVendCrtc_vac
			End Get
		End Property

		Public ReadOnly Property NumComissaoCtrc_vac() As String
			Get
				Return ColumnNames.NumComissaoCtrc_vac
			End Get
		End Property

		Public ReadOnly Property ValorVinculado_vac() As String
			Get
				Return ColumnNames.ValorVinculado_vac
			End Get
		End Property

		Public ReadOnly Property DataCad_vac() As String
			Get
				Return ColumnNames.DataCad_vac
			End Get
		End Property

		Public ReadOnly Property UsrCad_vac() As String
			Get
				Return ColumnNames.UsrCad_vac
			End Get
		End Property


	End Class

	''' <summary>
	''' Creates the wrapper on the first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As VinculoAdiantamentoComissaoColumnNames

		If _ColumnNames Is Nothing Then
			_ColumnNames = New VinculoAdiantamentoComissaoColumnNames
		End If

		Return _ColumnNames

	End Function

	Private _ColumnNames As VinculoAdiantamentoComissaoColumnNames
#End Region

#Region "Properties"
	''' <summary>
	''' Typed accessors for the current row. Each one passes the column's Field slot from fields
	''' together with its column name to GetField, and then converts with the base getter or setter
	''' for the column's type. The other typed properties below differ only in type.
	''' </summary>
	Public Overridable Property NumAdc_vac As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAdc_vac, ColumnNames.NumAdc_vac))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAdc_vac, ColumnNames.NumAdc_vac), Value)
		End Set
	End Property

	Public Overridable Property EmpresaCrtc_vac As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaCrtc_vac, ColumnNames.EmpresaCrtc_vac))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaCrtc_vac, ColumnNames.EmpresaCrtc_vac), Value)
		End Set
	End Property

	Public Overridable Property CodPesCrtc_vac As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesCrtc_vac, ColumnNames.CodPesCrtc_vac))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPesCrtc_vac, ColumnNames.CodPesCrtc_vac), Value)
		End Set
	End Property

	Public Overridable Property ObraCrtc_vac As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraCrtc_vac, ColumnNames.ObraCrtc_vac))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraCrtc_vac, ColumnNames.ObraCrtc_vac), Value)
		End Set
	End Property

	Public Overridable Property NumVendCrtc_vac As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVendCrtc_vac, ColumnNames.NumVendCrtc_vac))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVendCrtc_vac, ColumnNames.NumVendCrtc_vac), Value)
		End Set
	End Property

	''' <summary>
	''' Byte-typed, in line with the TinyInt parameter, so setting it outside 0 to 255 fails at the
	''' conversion into Byte.
	''' </summary>
	Public Overridable Property NumComissaoCtrc_vac As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NumComissaoCtrc_vac, ColumnNames.NumComissaoCtrc_vac))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.NumComissaoCtrc_vac, ColumnNames.NumComissaoCtrc_vac), Value)
		End Set
	End Property

	''' <summary>
	''' Double-typed, in line with the adDouble parameter of ValorVinculado_vac.
	''' </summary>
	Public Overridable Property ValorVinculado_vac As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorVinculado_vac, ColumnNames.ValorVinculado_vac))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorVinculado_vac, ColumnNames.ValorVinculado_vac), Value)
		End Set
	End Property

	Public Overridable Property DataCad_vac As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vac, ColumnNames.DataCad_vac))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vac, ColumnNames.DataCad_vac), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_vac As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vac, ColumnNames.UsrCad_vac))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_vac, ColumnNames.UsrCad_vac), Value)
		End Set
	End Property


#End Region

#Region "String Properties"


	''' <summary>
	''' String view of the column in which a null column and an empty string stand for each other.
	''' The getter returns String.Empty for null, and the setter nulls the column for an empty
	''' value. The other s_ properties follow the same rule.
	''' </summary>
	Public Overridable Property s_NumAdc_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAdc_vac) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAdc_vac, ColumnNames.NumAdc_vac))
			End If
		End Get
		Set(ByVal Value As String)
			' Because VB string equality treats Nothing as empty, assigning Nothing also nulls the
			' column instead of reaching the parser.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumAdc_vac)
			Else
				' Parses the text and then goes through the typed property, so the write takes the
				' same GetField and SetInteger path as a direct assignment.
				NumAdc_vac = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaCrtc_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpresaCrtc_vac) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaCrtc_vac, ColumnNames.EmpresaCrtc_vac))
			End If
		End Get
		Set(ByVal Value As String)
			' For the Short column, text that cannot be converted to Short is not caught here, so
			' whatever SetShortAsString throws reaches the caller.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.EmpresaCrtc_vac)
			Else
				EmpresaCrtc_vac = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPesCrtc_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPesCrtc_vac) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesCrtc_vac, ColumnNames.CodPesCrtc_vac))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodPesCrtc_vac)
			Else
				CodPesCrtc_vac = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraCrtc_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.ObraCrtc_vac) Then
				Return String.Empty
			Else
				' String columns still pass through GetStringAsString, so null handling stays in
				' the IsColumnNull check above.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraCrtc_vac, ColumnNames.ObraCrtc_vac))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ObraCrtc_vac)
			Else
				ObraCrtc_vac = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVendCrtc_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVendCrtc_vac) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVendCrtc_vac, ColumnNames.NumVendCrtc_vac))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVendCrtc_vac)
			Else
				NumVendCrtc_vac = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumComissaoCtrc_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.NumComissaoCtrc_vac) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NumComissaoCtrc_vac, ColumnNames.NumComissaoCtrc_vac))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumComissaoCtrc_vac)
			Else
				NumComissaoCtrc_vac = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorVinculado_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorVinculado_vac) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorVinculado_vac, ColumnNames.ValorVinculado_vac))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValorVinculado_vac)
			Else
				ValorVinculado_vac = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_vac) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vac, ColumnNames.DataCad_vac))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_vac)
			Else
				' Text is turned into a DateTime by SetDateTimeAsString before assignment, so its
				' format must be one that helper accepts.
				DataCad_vac = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_vac As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_vac) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vac, ColumnNames.UsrCad_vac))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_vac)
			Else
				UsrCad_vac = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region

#Region "Fields Struct"
	''' <summary>
	''' Holder with one ADODB Field slot per column. Each typed property passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields

		Public Property NumAdc_vac() As UAUADODB.Field
			Get
				Return Me._NumAdc_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._NumAdc_vac = value
			End Set
		End Property
		Private _NumAdc_vac As UAUADODB.Field


		Public Property EmpresaCrtc_vac() As UAUADODB.Field
			Get
				Return Me._EmpresaCrtc_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._EmpresaCrtc_vac = value
			End Set
		End Property
		Private _EmpresaCrtc_vac As UAUADODB.Field


		Public Property CodPesCrtc_vac() As UAUADODB.Field
			Get
				Return Me._CodPesCrtc_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._CodPesCrtc_vac = value
			End Set
		End Property
		Private _CodPesCrtc_vac As UAUADODB.Field


		Public Property ObraCrtc_vac() As UAUADODB.Field
			Get
				Return Me._ObraCrtc_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._ObraCrtc_vac = value
			End Set
		End Property
		Private _ObraCrtc_vac As UAUADODB.Field


		Public Property NumVendCrtc_vac() As UAUADODB.Field
			Get
				Return Me._NumVendCrtc_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._NumVendCrtc_vac = value
			End Set
		End Property
		Private _NumVendCrtc_vac As UAUADODB.Field


		Public Property NumComissaoCtrc_vac() As UAUADODB.Field
			Get
				Return Me._NumComissaoCtrc_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._NumComissaoCtrc_vac = value
			End Set
		End Property
		Private _NumComissaoCtrc_vac As UAUADODB.Field


		Public Property ValorVinculado_vac() As UAUADODB.Field
			Get
				Return Me._ValorVinculado_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._ValorVinculado_vac = value
			End Set
		End Property
		Private _ValorVinculado_vac As UAUADODB.Field


		Public Property DataCad_vac() As UAUADODB.Field
			Get
				Return Me._DataCad_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._DataCad_vac = value
			End Set
		End Property
		Private _DataCad_vac As UAUADODB.Field


		Public Property UsrCad_vac() As UAUADODB.Field
			Get
				Return Me._UsrCad_vac
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._UsrCad_vac = value
			End Set
		End Property
		Private _UsrCad_vac As UAUADODB.Field


	End Class
#End Region

#Region "Methods"

	''' <summary>
	''' A single instance per entity, created with the entity and used by every typed property.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' QuerySource names the table used by LoadAll, LoadByPrimaryKey and the generated insert and
	''' delete SQL. The where tear-offs also pass it with each condition.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "VinculoAdiantamentoComissao"
	End Sub

	''' <summary>
	''' Adds nothing to the base behaviour. The Info overload further down adds validation and key
	''' lookup on top of it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table as plain text SQL with no parameters. It returns whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing


		' Here the table name is concatenated without brackets, unlike in LoadByPrimaryKey and the
		' commands.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The arguments arrive in the alphabetical order of GetPrimaryKeyFields, but they are added to
	''' params in column order. Callers must therefore pass them by position as declared, for
	''' example CodPesCrtc_vac first and ObraCrtc_vac last.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodPesCrtc_vac As Integer, EmpresaCrtc_vac As Short, NumAdc_vac As Integer, NumComissaoCtrc_vac As Byte, NumVendCrtc_vac As Integer, ObraCrtc_vac As String) As Boolean

		Dim params As ListDictionary = New ListDictionary()
		Dim Where As String = ""


		params.Add(Parameters.NumAdc_vac, NumAdc_vac)
		params.Add(Parameters.EmpresaCrtc_vac, EmpresaCrtc_vac)
		params.Add(Parameters.CodPesCrtc_vac, CodPesCrtc_vac)
		params.Add(Parameters.ObraCrtc_vac, ObraCrtc_vac)
		params.Add(Parameters.NumVendCrtc_vac, NumVendCrtc_vac)
		params.Add(Parameters.NumComissaoCtrc_vac, NumComissaoCtrc_vac)

		' The query text begins with whatever declaration text CriaDeclaracaoParametros builds
		' from the six key parameters. The SELECT follows it.
		Dim sqlQuery As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		sqlQuery += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & Where
		Where = MyBase.GetWherePrimaryKey()

		' The key condition from GetWherePrimaryKey is appended after "WHERE ", because Where held
		' an empty string when sqlQuery was built and is only assigned afterwards.
		Return MyBase.LoadFromSql(sqlQuery + Where, params, CommandTypeEnum.adCmdText)

	End Function


#End Region

#Region "Command to Insert, Update and Delete"
	''' <summary>
	''' Builds an INSERT covering all nine columns, with positional "?" placeholders in the order
	''' CreateParameters appends them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()
		Dim paramNames As StringBuilder = New StringBuilder
		Dim paramValues As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Must run before the loop, because the column list is built from the parameters this call
		' appends.
		CreateParameters(cmd)

		' Each parameter name loses its "@" and is wrapped in brackets. For example, @NumAdc_vac
		' becomes "[NumAdc_vac],", and one "?," is added per parameter.
		For Each p As Parameter In cmd.Parameters
			paramNames.Append("[")
			paramNames.Append(p.Name.Replace("@", ""))
			paramNames.Append("],")
			paramValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. With the nine
		' parameters this gives INSERT INTO [VinculoAdiantamentoComissao]
		' ([NumAdc_vac],…,[UsrCad_vac]) VALUES (?,?,?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, paramNames.ToString(0, paramNames.Length() - 1), paramValues.ToString(0, paramValues.Length() - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same nine parameters as the insert, and GetSQLUpdate writes the SQL text from that
	''' parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The parameters must already be on cmd when this runs, because the SQL is derived from
		' cmd.Parameters.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Builds a DELETE that carries only the six key parameters, prefixed by their declaration
	''' text.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlParametros As StringBuilder = New StringBuilder
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText


		' These six are appended in the same order as in LoadByPrimaryKey and CreateParameters,
		' not in the alphabetical order of GetPrimaryKeyFields.
		cmd.Parameters.Append(Parameters.NumAdc_vac)
		cmd.Parameters.Append(Parameters.EmpresaCrtc_vac)
		cmd.Parameters.Append(Parameters.CodPesCrtc_vac)
		cmd.Parameters.Append(Parameters.ObraCrtc_vac)
		cmd.Parameters.Append(Parameters.NumVendCrtc_vac)
		cmd.Parameters.Append(Parameters.NumComissaoCtrc_vac)
		' The declaration text is built from the parameters just appended, so this must come after
		' the Append calls. The DELETE statement is then added to the end of it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

#End Region

#Region "Create Parameters"
	''' <summary>
	''' Appends all nine column parameters in one fixed order: key columns first, then
	''' ValorVinculado_vac, DataCad_vac and UsrCad_vac. The insert's column list and its "?"
	''' placeholders depend on this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumAdc_vac)
		cmd.Parameters.Append(Parameters.EmpresaCrtc_vac)
		cmd.Parameters.Append(Parameters.CodPesCrtc_vac)
		cmd.Parameters.Append(Parameters.ObraCrtc_vac)
		cmd.Parameters.Append(Parameters.NumVendCrtc_vac)
		cmd.Parameters.Append(Parameters.NumComissaoCtrc_vac)
		cmd.Parameters.Append(Parameters.ValorVinculado_vac)
		cmd.Parameters.Append(Parameters.DataCad_vac)
		cmd.Parameters.Append(Parameters.UsrCad_vac)

	End Sub
#End Region

#Region "PrimaryKey, DataProperties and Connection Overrides"
	''' <summary>
	''' Names the six key columns for the base class, which uses them in GetWherePrimaryKey and in
	''' the key lookups.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' VB array bounds are inclusive, so keys(5) holds six elements, indexed 0 to 5.
		Dim keys(5) As String

		keys(0) = "CodPesCrtc_vac"
		keys(1) = "EmpresaCrtc_vac"
		keys(2) = "NumAdc_vac"
		keys(3) = "NumComissaoCtrc_vac"
		keys(4) = "NumVendCrtc_vac"
		keys(5) = "ObraCrtc_vac"

		Return keys
	End Function


#End Region

	''' <summary>
	''' Positions the cursor on the row with zero-based position Index by rewinding and stepping
	''' forward. Each call therefore costs up to Index moves whatever the current position.
	''' </summary>
	Public Sub Item(Index As Integer)

		' An Index at or beyond RowCount moves once per row after the first, which leaves
		' the cursor on the last row.
		If Index >= RowCount Then
			Rewind()
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
			Exit Sub
		End If

		' Zero and negative positions both land on the first row.
		If Index <= 0 Then
			Rewind()
			Exit Sub
		End If

		' For Index 3, idx is 2 and the loop runs for i = 0, 1, 2. Three MoveNext calls from the
		' first row reach the fourth row, at zero-based position 3.
		Rewind()
		Dim idx As Integer = Index - 1

		For i As Integer = 0 To idx
			MoveNext()
		Next

	End Sub

#Region "Joins"
	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Created once and handed to Query.SetJoins on first read, so later reads return the same list
	''' the query already holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get

			If _joins Is Nothing Then
				_joins = New JoinsProxy
				' Registering the list only at creation means a join added through it afterwards
				' is already visible to the query.
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins

		End Get
	End Property

	''' <summary>
	''' Join list keyed by alias, whose indexer wraps the stored JoinParameter in a JoinClause that
	''' exposes this table's columns.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' An alias that is not in the list yields Nothing, so callers must check the result before
		''' using it.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup, so its cached _J fields start
					' empty each time. Conditions still persist because they live in the
					' JoinParameter's JoinConditions.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' Exposes the column conditions of one joined JoinParameter. The per-column properties cache
	''' their condition, and AddJoinCondition links to a column of another join.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property first looks up an existing
		''' condition keyed by column name and reuses it. A new condition is created only if none
		''' exists.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

#Region "JoinParameter TearOff's"
			''' <summary>
			''' Repeated reads, even through separate JoinClause wrappers, return the same
			''' JoinCondition for NumAdc_vac from JoinConditions. The other columns follow the same
			''' pattern.
			''' </summary>
			Public ReadOnly Property NumAdc_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAdc_vac) Then
						where = _clause.JoinConditions(ColumnNames.NumAdc_vac)
					Else
						' New conditions default to Equal and carry the table name as a literal in
						' their last argument, which AddJoinCondition instead leaves as Nothing.
						where = New JoinCondition(ColumnNames.NumAdc_vac, Parameters.NumAdc_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaCrtc_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaCrtc_vac) Then
						where = _clause.JoinConditions(ColumnNames.EmpresaCrtc_vac)
					Else
						where = New JoinCondition(ColumnNames.EmpresaCrtc_vac, Parameters.EmpresaCrtc_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesCrtc_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesCrtc_vac) Then
						where = _clause.JoinConditions(ColumnNames.CodPesCrtc_vac)
					Else
						where = New JoinCondition(ColumnNames.CodPesCrtc_vac, Parameters.CodPesCrtc_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraCrtc_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ObraCrtc_vac) Then
						where = _clause.JoinConditions(ColumnNames.ObraCrtc_vac)
					Else
						where = New JoinCondition(ColumnNames.ObraCrtc_vac, Parameters.ObraCrtc_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVendCrtc_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVendCrtc_vac) Then
						where = _clause.JoinConditions(ColumnNames.NumVendCrtc_vac)
					Else
						where = New JoinCondition(ColumnNames.NumVendCrtc_vac, Parameters.NumVendCrtc_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumComissaoCtrc_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumComissaoCtrc_vac) Then
						where = _clause.JoinConditions(ColumnNames.NumComissaoCtrc_vac)
					Else
						where = New JoinCondition(ColumnNames.NumComissaoCtrc_vac, Parameters.NumComissaoCtrc_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorVinculado_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorVinculado_vac) Then
						where = _clause.JoinConditions(ColumnNames.ValorVinculado_vac)
					Else
						where = New JoinCondition(ColumnNames.ValorVinculado_vac, Parameters.ValorVinculado_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vac) Then
						where = _clause.JoinConditions(ColumnNames.DataCad_vac)
					Else
						where = New JoinCondition(ColumnNames.DataCad_vac, Parameters.DataCad_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vac() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vac) Then
						where = _clause.JoinConditions(ColumnNames.UsrCad_vac)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_vac, Parameters.UsrCad_vac, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoAdiantamentoComissao")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause As JoinParameter
#End Region
		End Class

#End Region

		''' <summary>
		''' Wraps the join parameter that holds this join's alias, result columns and conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Lazily created around the same JoinParameter, so the tear-off and the cached properties
		''' share one condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Passes the column name straight to the join parameter to be returned from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Clears the shared conditions and every cached _J field, so the next property read
		''' creates a fresh condition instead of returning one that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumAdc_vac_J = Nothing
			Me._EmpresaCrtc_vac_J = Nothing
			Me._CodPesCrtc_vac_J = Nothing
			Me._ObraCrtc_vac_J = Nothing
			Me._NumVendCrtc_vac_J = Nothing
			Me._NumComissaoCtrc_vac_J = Nothing
			Me._ValorVinculado_vac_J = Nothing
			Me._DataCad_vac_J = Nothing
			Me._UsrCad_vac_J = Nothing

		End Sub

		''' <summary>
		''' Adds or reuses a condition keyed by the other side's column. The Operand argument only
		''' applies when the condition is new, because an existing one is returned unchanged.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim where As JoinCondition
			Dim fromColumn As String

			' With no FromJoinClause the key is the bare column, for example "ObraCrtc_vac" from
			' @ObraCrtc_vac. With a FromJoinClause aliased v it becomes "[v].[ObraCrtc_vac]".
			If FromJoinClause Is Nothing Then
				fromColumn = ColumnParameter.Name.Replace("@", "")
			Else
				fromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' Lookup by the built key prevents two conditions for the same source column on this
			' join.
			If Me._joinparameter.JoinConditions.ContainsKey(fromColumn) Then
				where = Me._joinparameter.JoinConditions(fromColumn)
			Else
				' New conditions built here leave the final argument as Nothing, unlike the
				' tear-off conditions, which name the table.
				where = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function

		''' <summary>
		''' Caches the tear-off's condition per column. Since the tear-off already reuses keyed
		''' conditions, this mainly avoids repeated dictionary lookups on this wrapper.
		''' </summary>
		Public ReadOnly Property NumAdc_vac() As JoinCondition
			Get
				If _NumAdc_vac_J Is Nothing Then
					_NumAdc_vac_J = TearOff.NumAdc_vac
				End If
				Return _NumAdc_vac_J
			End Get
		End Property

		Public ReadOnly Property EmpresaCrtc_vac() As JoinCondition
			Get
				If _EmpresaCrtc_vac_J Is Nothing Then
					_EmpresaCrtc_vac_J = TearOff.EmpresaCrtc_vac
				End If
				Return _EmpresaCrtc_vac_J
			End Get
		End Property

		Public ReadOnly Property CodPesCrtc_vac() As JoinCondition
			Get
				If _CodPesCrtc_vac_J Is Nothing Then
					_CodPesCrtc_vac_J = TearOff.CodPesCrtc_vac
				End If
				Return _CodPesCrtc_vac_J
			End Get
		End Property

		Public ReadOnly Property ObraCrtc_vac() As JoinCondition
			Get
				If _ObraCrtc_vac_J Is Nothing Then
					_ObraCrtc_vac_J = TearOff.ObraCrtc_vac
				End If
				Return _ObraCrtc_vac_J
			End Get
		End Property

		Public ReadOnly Property NumVendCrtc_vac() As JoinCondition
			Get
				If _NumVendCrtc_vac_J Is Nothing Then
					_NumVendCrtc_vac_J = TearOff.NumVendCrtc_vac
				End If
				Return _NumVendCrtc_vac_J
			End Get
		End Property

		Public ReadOnly Property NumComissaoCtrc_vac() As JoinCondition
			Get
				If _NumComissaoCtrc_vac_J Is Nothing Then
					_NumComissaoCtrc_vac_J = TearOff.NumComissaoCtrc_vac
				End If
				Return _NumComissaoCtrc_vac_J
			End Get
		End Property

		Public ReadOnly Property ValorVinculado_vac() As JoinCondition
			Get
				If _ValorVinculado_vac_J Is Nothing Then
					_ValorVinculado_vac_J = TearOff.ValorVinculado_vac
				End If
				Return _ValorVinculado_vac_J
			End Get
		End Property

		Public ReadOnly Property DataCad_vac() As JoinCondition
			Get
				If _DataCad_vac_J Is Nothing Then
					_DataCad_vac_J = TearOff.DataCad_vac
				End If
				Return _DataCad_vac_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_vac() As JoinCondition
			Get
				If _UsrCad_vac_J Is Nothing Then
					_UsrCad_vac_J = TearOff.UsrCad_vac
				End If
				Return _UsrCad_vac_J
			End Get
		End Property


		''' <summary>
		''' Per-column cache for join conditions. ClearJoinConditions resets these, and a new
		''' JoinClause wrapper starts with them empty.
		''' </summary>
		Private _NumAdc_vac_J As JoinCondition = Nothing
		Private _EmpresaCrtc_vac_J As JoinCondition = Nothing
		Private _CodPesCrtc_vac_J As JoinCondition = Nothing
		Private _ObraCrtc_vac_J As JoinCondition = Nothing
		Private _NumVendCrtc_vac_J As JoinCondition = Nothing
		Private _NumComissaoCtrc_vac_J As JoinCondition = Nothing
		Private _ValorVinculado_vac_J As JoinCondition = Nothing
		Private _DataCad_vac_J As JoinCondition = Nothing
		Private _UsrCad_vac_J As JoinCondition = Nothing
		''' <summary>
		''' The JoinParameter that this clause reads and changes. Other wrappers created for the
		''' same alias share it.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class
#End Region

	''' <summary>
	''' Single validation entry point shared by AddNew, Insert and Alter. At present it runs only
	''' the required-field check, and exceptions propagate unchanged.
	''' </summary>
	Private Sub ValidaDados(objVinculoAdiantamentoComissaoInfo As VinculoAdiantamentoComissaoInfo)
		Try
			ValidaDadosNotNull(objVinculoAdiantamentoComissaoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(CodPesCrtc_vac As Integer, EmpresaCrtc_vac As Short, NumAdc_vac As Integer, NumComissaoCtrc_vac As Byte, NumVendCrtc_vac As Integer, ObraCrtc_vac As String)
	End Sub

	''' <summary>
	''' Collects the name of every missing required field, so that one exception reports all of them
	''' together.
	''' </summary>
	Private Sub ValidaDadosNotNull(objVinculoAdiantamentoComissaoInfo As VinculoAdiantamentoComissaoInfo)

		Dim camposObrigatorios As String = ""
		Try

			' Only Nothing counts as missing, so an empty string for ObraCrtc_vac passes this
			' check.
			If objVinculoAdiantamentoComissaoInfo.ObraCrtc_vac Is Nothing Then
				camposObrigatorios += "ObraCrtc_vac,"
			End If

			' A DataCad_vac equal to the value CDate gives for this literal is reported as
			' missing, which covers a date left at its default.
			If objVinculoAdiantamentoComissaoInfo.DataCad_vac = CDate("#12:00:00 AM#") Then
				camposObrigatorios += "DataCad_vac,"
			End If

			If objVinculoAdiantamentoComissaoInfo.UsrCad_vac Is Nothing Then
				camposObrigatorios += "UsrCad_vac,"
			End If

			' Each name ends with a comma. For example, with ObraCrtc_vac and UsrCad_vac missing,
			' the text passed is "ObraCrtc_vac,UsrCad_vac,".
			If Not camposObrigatorios = "" Then
				Throw New ExceptionValoresInvalidos("", camposObrigatorios)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the Info and then writes all nine columns into the current row. The row is either
	''' an existing loaded row with the same key or a newly added one, so this works as an in-memory
	''' insert-or-overwrite.
	''' </summary>
	Public Overloads Sub AddNew(objVinculoAdiantamentoComissaoInfo As VinculoAdiantamentoComissaoInfo)
		Try
			Me.ValidaDados(objVinculoAdiantamentoComissaoInfo)

			' Existing rows are searched only when some are loaded. With RowCount 0 a new row is
			' always added.
			If Not Me.RowCount = 0 Then
				Me.FindByPrimaryKey(objVinculoAdiantamentoComissaoInfo)

				' EOF after the key search means no loaded row matched. Otherwise the found row
				' stays current, and the assignments below overwrite it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Every column is assigned, including the key columns, so a newly added row receives
			' its key here.
			Me.NumAdc_vac = objVinculoAdiantamentoComissaoInfo.NumAdc_vac
			Me.EmpresaCrtc_vac = objVinculoAdiantamentoComissaoInfo.EmpresaCrtc_vac
			Me.CodPesCrtc_vac = objVinculoAdiantamentoComissaoInfo.CodPesCrtc_vac
			Me.ObraCrtc_vac = objVinculoAdiantamentoComissaoInfo.ObraCrtc_vac
			Me.NumVendCrtc_vac = objVinculoAdiantamentoComissaoInfo.NumVendCrtc_vac
			Me.NumComissaoCtrc_vac = objVinculoAdiantamentoComissaoInfo.NumComissaoCtrc_vac
			Me.ValorVinculado_vac = objVinculoAdiantamentoComissaoInfo.ValorVinculado_vac
			Me.DataCad_vac = objVinculoAdiantamentoComissaoInfo.DataCad_vac
			Me.UsrCad_vac = objVinculoAdiantamentoComissaoInfo.UsrCad_vac

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates before the base Insert, so an Info with missing required fields raises
	''' ExceptionValoresInvalidos before any insert.
	''' </summary>
	Public Sub Insert(objVinculoAdiantamentoComissaoInfo As VinculoAdiantamentoComissaoInfo)
		Try
			Me.ValidaDados(objVinculoAdiantamentoComissaoInfo)
			MyBase.Insert(objVinculoAdiantamentoComissaoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Runs the same required-field validation as Insert before the base Alter.
	''' </summary>
	Public Sub Alter(objVinculoAdiantamentoComissaoInfo As VinculoAdiantamentoComissaoInfo)
		Try

			Me.ValidaDados(objVinculoAdiantamentoComissaoInfo)
			MyBase.Alter(objVinculoAdiantamentoComissaoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Convenience overload that packs the six key values into an Info and then follows the
	''' Info-based Delete path.
	''' </summary>
	Public Sub Delete(CodPesCrtc_vac As Integer, EmpresaCrtc_vac As Short, NumAdc_vac As Integer, NumComissaoCtrc_vac As Byte, NumVendCrtc_vac As Integer, ObraCrtc_vac As String)

		Try

			Me.ValidaDELETE(CodPesCrtc_vac, EmpresaCrtc_vac, NumAdc_vac, NumComissaoCtrc_vac, NumVendCrtc_vac, ObraCrtc_vac)

			' Only the key columns are set. The non-key fields of this Info keep their defaults,
			' and the delete path does not use them.
			Dim objVinculoAdiantamentoComissao As New VinculoAdiantamentoComissaoInfo()
			objVinculoAdiantamentoComissao.NumAdc_vac = NumAdc_vac
			objVinculoAdiantamentoComissao.EmpresaCrtc_vac = EmpresaCrtc_vac
			objVinculoAdiantamentoComissao.CodPesCrtc_vac = CodPesCrtc_vac
			objVinculoAdiantamentoComissao.ObraCrtc_vac = ObraCrtc_vac
			objVinculoAdiantamentoComissao.NumVendCrtc_vac = NumVendCrtc_vac
			objVinculoAdiantamentoComissao.NumComissaoCtrc_vac = NumComissaoCtrc_vac

			' Resolves to the Info overload below, so the base delete and the in-memory row
			' removal both happen.
			Delete(objVinculoAdiantamentoComissao)

		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Runs the base Delete for the Info and then removes the matching row from the loaded rows, so
	''' the in-memory set stays in step without a reload.
	''' </summary>
	Public Sub Delete(objVinculoAdiantamentoComissaoInfo As VinculoAdiantamentoComissaoInfo)

		Dim objVinculoAdiantamentoComissao As New VinculoAdiantamentoComissao()

		Try

			Me.ValidaDELETE(objVinculoAdiantamentoComissaoInfo.CodPesCrtc_vac, objVinculoAdiantamentoComissaoInfo.EmpresaCrtc_vac, objVinculoAdiantamentoComissaoInfo.NumAdc_vac, objVinculoAdiantamentoComissaoInfo.NumComissaoCtrc_vac, objVinculoAdiantamentoComissaoInfo.NumVendCrtc_vac, objVinculoAdiantamentoComissaoInfo.ObraCrtc_vac)

			' Runs first. If it throws, the in-memory rows are left untouched.
			MyBase.Delete(objVinculoAdiantamentoComissaoInfo)

			' With no rows loaded there is nothing to remove locally.
			If Not Me.RowCount = 0 Then

				' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back below.
				Me.ArmazenarPosicaoEFiltro()

				Dim VinculoAdiantamentoComissaoFilter As New VinculoAdiantamentoComissaoInfo()

				VinculoAdiantamentoComissaoFilter.NumAdc_vac = objVinculoAdiantamentoComissaoInfo.NumAdc_vac
				VinculoAdiantamentoComissaoFilter.EmpresaCrtc_vac = objVinculoAdiantamentoComissaoInfo.EmpresaCrtc_vac
				VinculoAdiantamentoComissaoFilter.CodPesCrtc_vac = objVinculoAdiantamentoComissaoInfo.CodPesCrtc_vac
				VinculoAdiantamentoComissaoFilter.ObraCrtc_vac = objVinculoAdiantamentoComissaoInfo.ObraCrtc_vac
				VinculoAdiantamentoComissaoFilter.NumVendCrtc_vac = objVinculoAdiantamentoComissaoInfo.NumVendCrtc_vac
				VinculoAdiantamentoComissaoFilter.NumComissaoCtrc_vac = objVinculoAdiantamentoComissaoInfo.NumComissaoCtrc_vac

				' A separate key-only Info is used for the search, so only the six key values
				' decide which row is found.
				Me.FindByPrimaryKey(VinculoAdiantamentoComissaoFilter)

				' When the key is not among the loaded rows the view is at EOF, and nothing is
				' removed locally.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a row was found, so the caller's position and filter are
				' restored in both cases.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub



#Region "FillInfo Methods"


	''' <summary>
	''' Copies the current row into a new Info object that the caller owns. Later changes to the
	''' entity do not affect the returned object.
	''' </summary>
	Public Function GetInfoData() As VinculoAdiantamentoComissaoInfo

		Dim objVinculoAdiantamentoComissao As VinculoAdiantamentoComissaoInfo = New VinculoAdiantamentoComissaoInfo()

		' The fields are copied only when the view is at neither BOF nor EOF, that is, when
		' there is a current row; otherwise the returned Info keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' Reads go through the typed properties, so every value comes from the row the cursor
			' is on, as positioned by Item, the key search or a load.
			objVinculoAdiantamentoComissao.NumAdc_vac = NumAdc_vac
			objVinculoAdiantamentoComissao.EmpresaCrtc_vac = EmpresaCrtc_vac
			objVinculoAdiantamentoComissao.CodPesCrtc_vac = CodPesCrtc_vac
			objVinculoAdiantamentoComissao.ObraCrtc_vac = ObraCrtc_vac
			objVinculoAdiantamentoComissao.NumVendCrtc_vac = NumVendCrtc_vac
			objVinculoAdiantamentoComissao.NumComissaoCtrc_vac = NumComissaoCtrc_vac
			objVinculoAdiantamentoComissao.ValorVinculado_vac = ValorVinculado_vac
			objVinculoAdiantamentoComissao.DataCad_vac = DataCad_vac
			objVinculoAdiantamentoComissao.UsrCad_vac = UsrCad_vac

		End If

		Return objVinculoAdiantamentoComissao

	End Function

#End Region


End Class
