' Maps one database table, named in QuerySource, to an ADO-backed entity. Typed and string
' properties read and write the current row, while Where, Aggregate and Joins build query
' conditions that are handed to the inherited Query object. Each clause object is created lazily
' on first access and caches one parameter per column, so repeated reads of a column yield the
' same parameter until WhereClauseReset or AggregateClauseReset clears it. Insert, update and
' delete commands are built from the Parameters factory in a fixed column order, and the insert's
' positional ? placeholders depend on that order. The Info-based AddNew, Insert, Alter and Delete
' overloads validate first, and Delete also removes the matching row from rows already loaded in
' this entity.
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
    '''  The _NotasFiscaisEntOutrasObrigacoes Entity
    ''' </summary>
Public MustInherit Class _NotasFiscaisEntOutrasObrigacoes
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource must hold the table name before any SQL is built. The insert, delete and load
    ''' statements and every registered where parameter read it, so a subclass that changes it
    ''' changes all of them at once.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NotasFiscaisEntOutrasObrigacoes"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Holds the filter conditions for this entity. It keeps a back reference to the entity so each
    ''' new WhereParameter can be handed to that entity's Query together with its QuerySource.
    ''' WhereClause itself stores only the cached parameters, not the query state.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Created once per WhereClause and reused. Unlike the cached properties below, the
        ''' tear-off's properties build and register a new parameter on every read. Reading
        ''' TearOff.Num_nfeob twice therefore adds two conditions on the same column, for example a
        ''' lower and an upper bound.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Reaches into the owning clause's private _entity field. This works because a nested
        ''' class in VB can see the private members of the class that contains it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each property here follows the same three steps: it builds a WhereParameter for the
            ''' column from its Parameters template with the Equal operand, passes it to the
            ''' entity's Query keyed by QuerySource, and returns it to the caller for further setup.
            ''' Nothing is cached, so every read registers another parameter.
            ''' </summary>
            Public ReadOnly Property Empresa_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_nfeob, Parameters.Empresa_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_nfeob, Parameters.NumNfe_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfeol_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfeol_nfeob, Parameters.NumNfeol_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nfeob, Parameters.Num_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoTaai_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTaai_nfeob, Parameters.CodigoTaai_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrCompl_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrCompl_nfeob, Parameters.DescrCompl_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcICMS_nfeob, Parameters.PorcICMS_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIcms_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValBaseIcms_nfeob, Parameters.ValBaseIcms_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIcms_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValIcms_nfeob, Parameters.ValIcms_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutros_nfeob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValOutros_nfeob, Parameters.ValOutros_nfeob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause, fixed at construction; all registration goes through its
            ''' entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the same WhereParameter on every read. The first read goes through TearOff,
        ''' which creates and registers it, and later reads return the cached _Empresa_nfeob_W.
        ''' Reading Where.Empresa_nfeob three times therefore yields one condition, not three. The
        ''' other nine properties below behave the same way for their columns.
        ''' </summary>
        Public ReadOnly Property Empresa_nfeob() As WhereParameter
            Get
                If _Empresa_nfeob_W Is Nothing Then
                    _Empresa_nfeob_W = TearOff.Empresa_nfeob
                End If
                Return _Empresa_nfeob_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfeob() As WhereParameter
            Get
                If _NumNfe_nfeob_W Is Nothing Then
                    _NumNfe_nfeob_W = TearOff.NumNfe_nfeob
                End If
                Return _NumNfe_nfeob_W
            End Get
        End Property

        Public ReadOnly Property NumNfeol_nfeob() As WhereParameter
            Get
                If _NumNfeol_nfeob_W Is Nothing Then
                    _NumNfeol_nfeob_W = TearOff.NumNfeol_nfeob
                End If
                Return _NumNfeol_nfeob_W
            End Get
        End Property

        Public ReadOnly Property Num_nfeob() As WhereParameter
            Get
                If _Num_nfeob_W Is Nothing Then
                    _Num_nfeob_W = TearOff.Num_nfeob
                End If
                Return _Num_nfeob_W
            End Get
        End Property

        Public ReadOnly Property CodigoTaai_nfeob() As WhereParameter
            Get
                If _CodigoTaai_nfeob_W Is Nothing Then
                    _CodigoTaai_nfeob_W = TearOff.CodigoTaai_nfeob
                End If
                Return _CodigoTaai_nfeob_W
            End Get
        End Property

        Public ReadOnly Property DescrCompl_nfeob() As WhereParameter
            Get
                If _DescrCompl_nfeob_W Is Nothing Then
                    _DescrCompl_nfeob_W = TearOff.DescrCompl_nfeob
                End If
                Return _DescrCompl_nfeob_W
            End Get
        End Property

        Public ReadOnly Property PorcICMS_nfeob() As WhereParameter
            Get
                If _PorcICMS_nfeob_W Is Nothing Then
                    _PorcICMS_nfeob_W = TearOff.PorcICMS_nfeob
                End If
                Return _PorcICMS_nfeob_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_nfeob() As WhereParameter
            Get
                If _ValBaseIcms_nfeob_W Is Nothing Then
                    _ValBaseIcms_nfeob_W = TearOff.ValBaseIcms_nfeob
                End If
                Return _ValBaseIcms_nfeob_W
            End Get
        End Property

        Public ReadOnly Property ValIcms_nfeob() As WhereParameter
            Get
                If _ValIcms_nfeob_W Is Nothing Then
                    _ValIcms_nfeob_W = TearOff.ValIcms_nfeob
                End If
                Return _ValIcms_nfeob_W
            End Get
        End Property

        Public ReadOnly Property ValOutros_nfeob() As WhereParameter
            Get
                If _ValOutros_nfeob_W Is Nothing Then
                    _ValOutros_nfeob_W = TearOff.ValOutros_nfeob
                End If
                Return _ValOutros_nfeob_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column for the properties above. Nothing means the column has not
        ''' been read since construction or since WhereClauseReset.
        ''' </summary>
        Private _Empresa_nfeob_W As WhereParameter = Nothing
        Private _NumNfe_nfeob_W As WhereParameter = Nothing
        Private _NumNfeol_nfeob_W As WhereParameter = Nothing
        Private _Num_nfeob_W As WhereParameter = Nothing
        Private _CodigoTaai_nfeob_W As WhereParameter = Nothing
        Private _DescrCompl_nfeob_W As WhereParameter = Nothing
        Private _PorcICMS_nfeob_W As WhereParameter = Nothing
        Private _ValBaseIcms_nfeob_W As WhereParameter = Nothing
        Private _ValIcms_nfeob_W As WhereParameter = Nothing
        Private _ValOutros_nfeob_W As WhereParameter = Nothing

		''' <summary>
		''' Both kinds of step are needed. If only the slots were cleared, the parameters already
		''' passed to the Query would stay there while the next read adds another. If only
		''' FlushWhereParameters were called, the cached slots would keep returning their parameters
		''' without passing them to the Query again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_nfeob_W = Nothing
			_NumNfe_nfeob_W = Nothing
			_NumNfeol_nfeob_W = Nothing
			_Num_nfeob_W = Nothing
			_CodigoTaai_nfeob_W = Nothing
			_DescrCompl_nfeob_W = Nothing
			_PorcICMS_nfeob_W = Nothing
			_ValBaseIcms_nfeob_W = Nothing
			_ValIcms_nfeob_W = Nothing
			_ValOutros_nfeob_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

        ''' <summary>
        ''' The entity whose Query receives every parameter, set once in the constructor; _tearOff
        ''' is built on the first use of TearOff.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Built lazily and kept for the entity's lifetime, so where conditions accumulate across calls
    ''' until WhereClauseReset. Reading Where never registers anything by itself; only reading a
    ''' column property does.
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
    ''' Mirrors WhereClause for aggregate columns. The tear-off builds a new AggregateParameter from
    ''' the column name and Parameters template on every read and passes it to
    ''' Query.AddAggregateParameter, while the properties below cache one parameter per column.
    ''' Unlike where parameters, aggregate parameters are passed without QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read adds another aggregate parameter to the Query. Two reads of
			''' TearOff.Empresa_nfeob give two aggregate entries over the same column.
			''' </summary>
			Public ReadOnly Property Empresa_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nfeob, Parameters.Empresa_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfe_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_nfeob, Parameters.NumNfe_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfeol_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfeol_nfeob, Parameters.NumNfeol_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nfeob, Parameters.Num_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTaai_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTaai_nfeob, Parameters.CodigoTaai_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescrCompl_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrCompl_nfeob, Parameters.DescrCompl_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcICMS_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcICMS_nfeob, Parameters.PorcICMS_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIcms_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseIcms_nfeob, Parameters.ValBaseIcms_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIcms_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValIcms_nfeob, Parameters.ValIcms_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValOutros_nfeob() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValOutros_nfeob, Parameters.ValOutros_nfeob)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property



			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached counterpart of the tear-off. Only the first read creates the aggregate parameter
		''' and adds it to the Query; later reads return the same object. The nine properties below
		''' follow the same pattern.
		''' </summary>
		Public ReadOnly Property Empresa_nfeob() As AggregateParameter
			Get
				If _Empresa_nfeob_W Is Nothing Then
					_Empresa_nfeob_W = TearOff.Empresa_nfeob
				End If
				Return _Empresa_nfeob_W
			End Get
		End Property

		Public ReadOnly Property NumNfe_nfeob() As AggregateParameter
			Get
				If _NumNfe_nfeob_W Is Nothing Then
					_NumNfe_nfeob_W = TearOff.NumNfe_nfeob
				End If
				Return _NumNfe_nfeob_W
			End Get
		End Property

		Public ReadOnly Property NumNfeol_nfeob() As AggregateParameter
			Get
				If _NumNfeol_nfeob_W Is Nothing Then
					_NumNfeol_nfeob_W = TearOff.NumNfeol_nfeob
				End If
				Return _NumNfeol_nfeob_W
			End Get
		End Property

		Public ReadOnly Property Num_nfeob() As AggregateParameter
			Get
				If _Num_nfeob_W Is Nothing Then
					_Num_nfeob_W = TearOff.Num_nfeob
				End If
				Return _Num_nfeob_W
			End Get
		End Property

		Public ReadOnly Property CodigoTaai_nfeob() As AggregateParameter
			Get
				If _CodigoTaai_nfeob_W Is Nothing Then
					_CodigoTaai_nfeob_W = TearOff.CodigoTaai_nfeob
				End If
				Return _CodigoTaai_nfeob_W
			End Get
		End Property

		Public ReadOnly Property DescrCompl_nfeob() As AggregateParameter
			Get
				If _DescrCompl_nfeob_W Is Nothing Then
					_DescrCompl_nfeob_W = TearOff.DescrCompl_nfeob
				End If
				Return _DescrCompl_nfeob_W
			End Get
		End Property

		Public ReadOnly Property PorcICMS_nfeob() As AggregateParameter
			Get
				If _PorcICMS_nfeob_W Is Nothing Then
					_PorcICMS_nfeob_W = TearOff.PorcICMS_nfeob
				End If
				Return _PorcICMS_nfeob_W
			End Get
		End Property

		Public ReadOnly Property ValBaseIcms_nfeob() As AggregateParameter
			Get
				If _ValBaseIcms_nfeob_W Is Nothing Then
					_ValBaseIcms_nfeob_W = TearOff.ValBaseIcms_nfeob
				End If
				Return _ValBaseIcms_nfeob_W
			End Get
		End Property

		Public ReadOnly Property ValIcms_nfeob() As AggregateParameter
			Get
				If _ValIcms_nfeob_W Is Nothing Then
					_ValIcms_nfeob_W = TearOff.ValIcms_nfeob
				End If
				Return _ValIcms_nfeob_W
			End Get
		End Property

		Public ReadOnly Property ValOutros_nfeob() As AggregateParameter
			Get
				If _ValOutros_nfeob_W Is Nothing Then
					_ValOutros_nfeob_W = TearOff.ValOutros_nfeob
				End If
				Return _ValOutros_nfeob_W
			End Get
		End Property

		Private _Empresa_nfeob_W As AggregateParameter = Nothing
		Private _NumNfe_nfeob_W As AggregateParameter = Nothing
		Private _NumNfeol_nfeob_W As AggregateParameter = Nothing
		Private _Num_nfeob_W As AggregateParameter = Nothing
		Private _CodigoTaai_nfeob_W As AggregateParameter = Nothing
		Private _DescrCompl_nfeob_W As AggregateParameter = Nothing
		Private _PorcICMS_nfeob_W As AggregateParameter = Nothing
		Private _ValBaseIcms_nfeob_W As AggregateParameter = Nothing
		Private _ValIcms_nfeob_W As AggregateParameter = Nothing
		Private _ValOutros_nfeob_W As AggregateParameter = Nothing

		''' <summary>
		''' As with WhereClauseReset, the slots and the Query's aggregate list are cleared together.
		''' The next read then both creates a new parameter and adds it to the Query, instead of
		''' returning one the Query no longer shares.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_nfeob_W = Nothing
		_NumNfe_nfeob_W = Nothing
		_NumNfeol_nfeob_W = Nothing
		_Num_nfeob_W = Nothing
		_CodigoTaai_nfeob_W = Nothing
		_DescrCompl_nfeob_W = Nothing
		_PorcICMS_nfeob_W = Nothing
		_ValBaseIcms_nfeob_W = Nothing
		_ValIcms_nfeob_W = Nothing
		_ValOutros_nfeob_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first access and reused, so aggregate parameters accumulate until
	''' AggregateClauseReset.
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

    ''' <summary>
    ''' Builds a positional INSERT from the ten parameters added by CreateParameters. The column
    ''' list and the ? list are produced in the same loop, so the n-th ? always binds to the n-th
    ''' column. Reordering CreateParameters therefore reorders both lists together.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim p As Parameter
        Dim sbFields As StringBuilder = New StringBuilder
        Dim sbParameters As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' A parameter named @Empresa_nfeob becomes the column [Empresa_nfeob]. After the loop,
        ' both sbFields and sbParameters end with a comma.
        For Each p In cmd.Parameters
            sbFields.Append("[")
            sbFields.Append(p.Name.Replace("@", ""))
            sbFields.Append("],")
            sbParameters.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With ten parameters, the values part
        ' is nine '?,' pairs followed by one '?'. CreateParameters always appends ten parameters,
        ' so neither builder is empty when it reaches this line.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParameters.ToString(0, sbParameters.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same ten parameters as insert. The SQL text comes from the inherited GetSQLUpdate,
    ''' which receives the parameter collection after it is filled, so CreateParameters must run
    ''' first.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, in the order Empresa, NumNfe, NumNfeol, Num. The
    ''' text returned by CriaDeclaracaoParametros for this collection is placed first, and the
    ''' DELETE statement follows it, with the condition text supplied by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sbParams As StringBuilder = New StringBuilder

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText


        cmd.Parameters.Append(Parameters.Empresa_nfeob)

        cmd.Parameters.Append(Parameters.NumNfe_nfeob)

        cmd.Parameters.Append(Parameters.NumNfeol_nfeob)

        cmd.Parameters.Append(Parameters.Num_nfeob)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & _
            GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the column order used by insert and update: Empresa, NumNfe, NumNfeol, Num, then the
    ''' six data columns. The insert text depends on this order for its positional placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_nfeob)
        cmd.Parameters.Append(Parameters.NumNfe_nfeob)
        cmd.Parameters.Append(Parameters.NumNfeol_nfeob)
        cmd.Parameters.Append(Parameters.Num_nfeob)
        cmd.Parameters.Append(Parameters.CodigoTaai_nfeob)
        cmd.Parameters.Append(Parameters.DescrCompl_nfeob)
        cmd.Parameters.Append(Parameters.PorcICMS_nfeob)
        cmd.Parameters.Append(Parameters.ValBaseIcms_nfeob)
        cmd.Parameters.Append(Parameters.ValIcms_nfeob)
        cmd.Parameters.Append(Parameters.ValOutros_nfeob)
    End Sub

    ''' <summary>
    ''' Lists the key as Empresa, NumNfeol, NumNfe, Num. This is the same order as the arguments of
    ''' LoadByPrimaryKey and Delete, whereas the parameter lists in this class put NumNfe before
    ''' NumNfeol. Keep that difference in mind when matching positions between the two.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_nfeob", "NumNfeol_nfeob", "NumNfe_nfeob", "Num_nfeob"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' Index counts from zero. An Index at or past RowCount steps RowCount - 1 times from
        ' the start, so 3 rows and Index 5 give two MoveNext calls. Zero or a negative Index
        ' only rewinds, and Index 2 gives two MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0 or 1 the upper bound is negative, so the loop does not run and the
            ' cursor stays where Rewind put it. For example, RowCount 0 with Index 0 takes this
            ' branch and performs no MoveNext.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads every row with no condition. The result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' Builds one SQL batch: the declaration text from CriaDeclaracaoParametros for the four key
    ''' values, then SELECT with WHERE, then the key condition from GetWherePrimaryKey. The
    ''' ListDictionary maps each Parameter template to its value and is passed to LoadFromSql
    ''' together with the text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
                    ByVal Empresa_nfeob As Short, ByVal NumNfeol_nfeob As Integer, ByVal NumNfe_nfeob As Integer, ByVal Num_nfeob As Integer) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim whss As String = ""

        parms.Add(_NotasFiscaisEntOutrasObrigacoes.Parameters.Empresa_nfeob, Empresa_nfeob)
        parms.Add(_NotasFiscaisEntOutrasObrigacoes.Parameters.NumNfe_nfeob, NumNfe_nfeob)
        parms.Add(_NotasFiscaisEntOutrasObrigacoes.Parameters.NumNfeol_nfeob, NumNfeol_nfeob)
        parms.Add(_NotasFiscaisEntOutrasObrigacoes.Parameters.Num_nfeob, Num_nfeob)
        Dim dec As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' whss is still empty here, so this line ends the text at 'WHERE '. The condition is
        ' attached only when dec and whss are joined in the LoadFromSql call. Moving the
        ' GetWherePrimaryKey line above this one would place the condition twice.
        dec &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whss
        whss &= MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(dec & whss, parms)

    End Function

    Public Overrides Sub AddNew()

        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' The Static local belongs to this instance because the method is not Shared. Each entity
    ''' therefore creates its own names object on the first call and returns that same object
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotasFiscaisEntOutrasObrigacoesColumnNames
        Static objColumnNamesCOM As NotasFiscaisEntOutrasObrigacoesColumnNames
        If objColumnNamesCOM Is Nothing Then
            objColumnNamesCOM = New NotasFiscaisEntOutrasObrigacoesColumnNames()
        End If
        Return objColumnNamesCOM
    End Function

#Region "Properties"
    ''' <summary>
    ''' Typed accessors for the current row. Each passes its MyFields slot and column name to
    ''' GetField, and the typed getter or setter of the base class converts the value. The Short,
    ''' Integer, String and Double types here match the SmallInt, Int, VarChar and adDouble types
    ''' used by Parameters.
    ''' </summary>
    Public Overridable Property Empresa_nfeob() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nfeob, ColumnNames.Empresa_nfeob))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_nfeob, ColumnNames.Empresa_nfeob), Value)
        End Set
    End Property

    Public Overridable Property NumNfe_nfeob() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_nfeob, ColumnNames.NumNfe_nfeob))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumNfe_nfeob, ColumnNames.NumNfe_nfeob), Value)
        End Set
    End Property

    Public Overridable Property NumNfeol_nfeob() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNfeol_nfeob, ColumnNames.NumNfeol_nfeob))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumNfeol_nfeob, ColumnNames.NumNfeol_nfeob), Value)
        End Set
    End Property

    Public Overridable Property Num_nfeob() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_nfeob, ColumnNames.Num_nfeob))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_nfeob, ColumnNames.Num_nfeob), Value)
        End Set
    End Property

    Public Overridable Property CodigoTaai_nfeob() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodigoTaai_nfeob, ColumnNames.CodigoTaai_nfeob))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodigoTaai_nfeob, ColumnNames.CodigoTaai_nfeob), Value)
        End Set
    End Property

    Public Overridable Property DescrCompl_nfeob() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescrCompl_nfeob, ColumnNames.DescrCompl_nfeob))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescrCompl_nfeob, ColumnNames.DescrCompl_nfeob), Value)
        End Set
    End Property

    Public Overridable Property PorcICMS_nfeob() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcICMS_nfeob, ColumnNames.PorcICMS_nfeob))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcICMS_nfeob, ColumnNames.PorcICMS_nfeob), Value)
        End Set
    End Property

    Public Overridable Property ValBaseIcms_nfeob() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIcms_nfeob, ColumnNames.ValBaseIcms_nfeob))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBaseIcms_nfeob, ColumnNames.ValBaseIcms_nfeob), Value)
        End Set
    End Property

    Public Overridable Property ValIcms_nfeob() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValIcms_nfeob, ColumnNames.ValIcms_nfeob))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValIcms_nfeob, ColumnNames.ValIcms_nfeob), Value)
        End Set
    End Property

    Public Overridable Property ValOutros_nfeob() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValOutros_nfeob, ColumnNames.ValOutros_nfeob))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValOutros_nfeob, ColumnNames.ValOutros_nfeob), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' String view of the column. A null column reads as String.Empty, and assigning String.Empty
    ''' stores null instead of a value. Since VB's = treats Nothing as equal to an empty string,
    ''' assigning Nothing also sets the column null. Any other text is converted by SetShortAsString
    ''' and written through the typed Empresa_nfeob property.
    ''' </summary>
    Public Overridable Property s_Empresa_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_nfeob, ColumnNames.Empresa_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_nfeob)
            Else
                Me.Empresa_nfeob = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumNfe_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumNfe_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_nfeob, ColumnNames.NumNfe_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumNfe_nfeob)
            Else
                Me.NumNfe_nfeob = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumNfeol_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumNfeol_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfeol_nfeob, ColumnNames.NumNfeol_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumNfeol_nfeob)
            Else
                Me.NumNfeol_nfeob = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_nfeob, ColumnNames.Num_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_nfeob)
            Else
                Me.Num_nfeob = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is already a string, yet an empty value still becomes null rather than a
    ''' zero-length string. Writing '' and reading it back therefore returns '' from a null column.
    ''' </summary>
    Public Overridable Property s_CodigoTaai_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodigoTaai_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoTaai_nfeob, ColumnNames.CodigoTaai_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodigoTaai_nfeob)
            Else
                Me.CodigoTaai_nfeob = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescrCompl_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DescrCompl_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrCompl_nfeob, ColumnNames.DescrCompl_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DescrCompl_nfeob)
            Else
                Me.DescrCompl_nfeob = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null rule as the other string properties. For example, assigning '' to s_PorcICMS_nfeob
    ''' nulls the column, while any other text is parsed by SetDoubleAsString before it reaches
    ''' PorcICMS_nfeob.
    ''' </summary>
    Public Overridable Property s_PorcICMS_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcICMS_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcICMS_nfeob, ColumnNames.PorcICMS_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcICMS_nfeob)
            Else
                Me.PorcICMS_nfeob = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValBaseIcms_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValBaseIcms_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseIcms_nfeob, ColumnNames.ValBaseIcms_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValBaseIcms_nfeob)
            Else
                Me.ValBaseIcms_nfeob = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValIcms_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValIcms_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValIcms_nfeob, ColumnNames.ValIcms_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValIcms_nfeob)
            Else
                Me.ValIcms_nfeob = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValOutros_nfeob() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValOutros_nfeob) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValOutros_nfeob, ColumnNames.ValOutros_nfeob))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValOutros_nfeob)
            Else
                Me.ValOutros_nfeob = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Templates used by the commands, the where and aggregate tear-offs, and the join conditions.
    ''' Each shared property calls CriaADODBAParameter on every read, so nothing is stored in this
    ''' class. The name without '@' is also taken as the column name by GetInsertCommand and by
    ''' JoinClause.AddJoinCondition, so names here must match the columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_nfeob() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfeob", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNfe_nfeob() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_nfeob", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNfeol_nfeob() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfeol_nfeob", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_nfeob() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_nfeob", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoTaai_nfeob() As Parameter
            Get
                ' The VarChar columns pass a size of 10 here and 500 for DescrCompl_nfeob, while
                ' the integer columns pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoTaai_nfeob", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property DescrCompl_nfeob() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescrCompl_nfeob", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property PorcICMS_nfeob() As Parameter
            Get
                ' The four Double columns use a different call form: an ADO DataTypeEnum value
                ' plus two numbers, 18 and 6, instead of a SqlDbType and a single size.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcICMS_nfeob", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValBaseIcms_nfeob() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValBaseIcms_nfeob", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIcms_nfeob() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIcms_nfeob", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValOutros_nfeob() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValOutros_nfeob", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposed to COM through ComClass, unlike the other nested classes, which are marked
    ''' ComVisible(False). Each property returns the matching constant in ColumnNames, so COM
    ''' callers get the same names that the .NET code uses. Instances come from ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class NotasFiscaisEntOutrasObrigacoesColumnNames

        Public ReadOnly Property Empresa_nfeob() As String
            Get
                Return ColumnNames.Empresa_nfeob
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfeob() As String
            Get
                Return ColumnNames.NumNfe_nfeob
            End Get
        End Property

        Public ReadOnly Property NumNfeol_nfeob() As String
            Get
                Return ColumnNames.NumNfeol_nfeob
            End Get
        End Property

        Public ReadOnly Property Num_nfeob() As String
            Get
                Return ColumnNames.Num_nfeob
            End Get
        End Property

        Public ReadOnly Property CodigoTaai_nfeob() As String
            Get
                Return ColumnNames.CodigoTaai_nfeob
            End Get
        End Property

        Public ReadOnly Property DescrCompl_nfeob() As String
            Get
                Return ColumnNames.DescrCompl_nfeob
            End Get
        End Property

        Public ReadOnly Property PorcICMS_nfeob() As String
            Get
                Return ColumnNames.PorcICMS_nfeob
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_nfeob() As String
            Get
                Return ColumnNames.ValBaseIcms_nfeob
            End Get
        End Property

        Public ReadOnly Property ValIcms_nfeob() As String
            Get
                Return ColumnNames.ValIcms_nfeob
            End Get
        End Property

        Public ReadOnly Property ValOutros_nfeob() As String
            Get
                Return ColumnNames.ValOutros_nfeob
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each constant equals the property and column name it belongs to. It is the key used for null
    ''' checks, GetField, where and aggregate parameters, and the join condition dictionary.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_nfeob As String = "Empresa_nfeob"
        Public Const NumNfe_nfeob As String = "NumNfe_nfeob"
        Public Const NumNfeol_nfeob As String = "NumNfeol_nfeob"
        Public Const Num_nfeob As String = "Num_nfeob"
        Public Const CodigoTaai_nfeob As String = "CodigoTaai_nfeob"
        Public Const DescrCompl_nfeob As String = "DescrCompl_nfeob"
        Public Const PorcICMS_nfeob As String = "PorcICMS_nfeob"
        Public Const ValBaseIcms_nfeob As String = "ValBaseIcms_nfeob"
        Public Const ValIcms_nfeob As String = "ValIcms_nfeob"
        Public Const ValOutros_nfeob As String = "ValOutros_nfeob"

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter, the joined table's entry in the list kept by JoinsProxy. All join
    ''' state lives in that JoinParameter's JoinConditions dictionary, and this wrapper only caches
    ''' the conditions it has returned. JoinsProxy.Item builds a new wrapper on every lookup.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause


		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter

#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


            ''' <summary>
            ''' Looks up the condition by bare column name first and creates one only when the key
            ''' is missing. Repeated tear-off reads therefore return one condition per column,
            ''' unlike the where and aggregate tear-offs. New conditions use the Equal operand and
            ''' carry this table's name as their last argument.
            ''' </summary>
            Public ReadOnly Property Empresa_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_nfeob, Parameters.Empresa_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNfe_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumNfe_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.NumNfe_nfeob, Parameters.NumNfe_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfeol_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNfeol_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumNfeol_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.NumNfeol_nfeob, Parameters.NumNfeol_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.Num_nfeob, Parameters.Num_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoTaai_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoTaai_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodigoTaai_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.CodigoTaai_nfeob, Parameters.CodigoTaai_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrCompl_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescrCompl_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.DescrCompl_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.DescrCompl_nfeob, Parameters.DescrCompl_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcICMS_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.PorcICMS_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.PorcICMS_nfeob, Parameters.PorcICMS_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIcms_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseIcms_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValBaseIcms_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.ValBaseIcms_nfeob, Parameters.ValBaseIcms_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIcms_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValIcms_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValIcms_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.ValIcms_nfeob, Parameters.ValIcms_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutros_nfeob() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValOutros_nfeob) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValOutros_nfeob)
                    Else
                        where = New JoinCondition(ColumnNames.ValOutros_nfeob, Parameters.ValOutros_nfeob, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntOutrasObrigacoes")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


			Private _clause As JoinParameter
		End Class
#End Region

			''' <summary>
			''' Created once per JoinClause around the same JoinParameter. Tear-off reads from a
			''' fresh wrapper still find conditions that were added through an earlier one.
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
		''' AddResultColumn and ClearResultColumn only forward to the JoinParameter; column names
		''' are passed as strings and are not checked here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Only derived clauses can drop all conditions. The cached _J fields below are set back
		''' to Nothing by this call too.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_nfeob_J = Nothing
			Me._NumNfe_nfeob_J = Nothing
			Me._NumNfeol_nfeob_J = Nothing
			Me._Num_nfeob_J = Nothing
			Me._CodigoTaai_nfeob_J = Nothing
			Me._DescrCompl_nfeob_J = Nothing
			Me._PorcICMS_nfeob_J = Nothing
			Me._ValBaseIcms_nfeob_J = Nothing
			Me._ValIcms_nfeob_J = Nothing
			Me._ValOutros_nfeob_J = Nothing
		End Sub

		''' <summary>
		''' With no FromJoinClause, the key is the parameter name without '@', such as NumNfe_nfeob,
		''' which is the same key the tear-off properties use. With a FromJoinClause aliased A, the
		''' key becomes [A].[NumNfe_nfeob]. An existing key returns the stored condition unchanged,
		''' so Operand only counts on the call that creates it. New conditions here pass Nothing
		''' where the tear-off passes this table's name, so whichever call first creates a bare-name
		''' key decides that value.
		''' </summary>
		Public Function AddJoinCondition( _
							ByVal FromJoinClause As JoinClause, _
							 ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim mJoinCondition As JoinCondition
			Dim key As String
			If FromJoinClause Is Nothing
				key = ColumnParameter.Name.Replace("@","")
			Else
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				mJoinCondition = Me._joinparameter.JoinConditions(key)

			Else
				mJoinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(mJoinCondition)
			End If
			Return mJoinCondition

		End Function

		''' <summary>
		''' Cached per wrapper: the first read goes through TearOff, and later reads return
		''' _Empresa_nfeob_J until ClearJoinConditions sets it back. Because JoinsProxy.Item returns
		''' a new wrapper each time, this cache helps only while the caller keeps the same
		''' JoinClause.
		''' </summary>
		Public ReadOnly Property Empresa_nfeob() As JoinCondition
			Get
				If _Empresa_nfeob_J Is Nothing Then
					_Empresa_nfeob_J = TearOff.Empresa_nfeob
				End If
				Return _Empresa_nfeob_J
			End Get
		End Property

		Public ReadOnly Property NumNfe_nfeob() As JoinCondition
			Get
				If _NumNfe_nfeob_J Is Nothing Then
					_NumNfe_nfeob_J = TearOff.NumNfe_nfeob
				End If
				Return _NumNfe_nfeob_J
			End Get
		End Property

		Public ReadOnly Property NumNfeol_nfeob() As JoinCondition
			Get
				If _NumNfeol_nfeob_J Is Nothing Then
					_NumNfeol_nfeob_J = TearOff.NumNfeol_nfeob
				End If
				Return _NumNfeol_nfeob_J
			End Get
		End Property

		Public ReadOnly Property Num_nfeob() As JoinCondition
			Get
				If _Num_nfeob_J Is Nothing Then
					_Num_nfeob_J = TearOff.Num_nfeob
				End If
				Return _Num_nfeob_J
			End Get
		End Property

		Public ReadOnly Property CodigoTaai_nfeob() As JoinCondition
			Get
				If _CodigoTaai_nfeob_J Is Nothing Then
					_CodigoTaai_nfeob_J = TearOff.CodigoTaai_nfeob
				End If
				Return _CodigoTaai_nfeob_J
			End Get
		End Property

		Public ReadOnly Property DescrCompl_nfeob() As JoinCondition
			Get
				If _DescrCompl_nfeob_J Is Nothing Then
					_DescrCompl_nfeob_J = TearOff.DescrCompl_nfeob
				End If
				Return _DescrCompl_nfeob_J
			End Get
		End Property

		Public ReadOnly Property PorcICMS_nfeob() As JoinCondition
			Get
				If _PorcICMS_nfeob_J Is Nothing Then
					_PorcICMS_nfeob_J = TearOff.PorcICMS_nfeob
				End If
				Return _PorcICMS_nfeob_J
			End Get
		End Property

		Public ReadOnly Property ValBaseIcms_nfeob() As JoinCondition
			Get
				If _ValBaseIcms_nfeob_J Is Nothing Then
					_ValBaseIcms_nfeob_J = TearOff.ValBaseIcms_nfeob
				End If
				Return _ValBaseIcms_nfeob_J
			End Get
		End Property

		Public ReadOnly Property ValIcms_nfeob() As JoinCondition
			Get
				If _ValIcms_nfeob_J Is Nothing Then
					_ValIcms_nfeob_J = TearOff.ValIcms_nfeob
				End If
				Return _ValIcms_nfeob_J
			End Get
		End Property

		Public ReadOnly Property ValOutros_nfeob() As JoinCondition
			Get
				If _ValOutros_nfeob_J Is Nothing Then
					_ValOutros_nfeob_J = TearOff.ValOutros_nfeob
				End If
				Return _ValOutros_nfeob_J
			End Get
		End Property


		Private _Empresa_nfeob_J As JoinCondition = Nothing
		Private _NumNfe_nfeob_J As JoinCondition = Nothing
		Private _NumNfeol_nfeob_J As JoinCondition = Nothing
		Private _Num_nfeob_J As JoinCondition = Nothing
		Private _CodigoTaai_nfeob_J As JoinCondition = Nothing
		Private _DescrCompl_nfeob_J As JoinCondition = Nothing
		Private _PorcICMS_nfeob_J As JoinCondition = Nothing
		Private _ValBaseIcms_nfeob_J As JoinCondition = Nothing
		Private _ValIcms_nfeob_J As JoinCondition = Nothing
		Private _ValOutros_nfeob_J As JoinCondition = Nothing

	End Class

	''' <summary>
	''' Joins is built on first read and handed to Query.SetJoins in that same step, so the Query
	''' holds this exact proxy. Later reads return it without calling SetJoins again.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				Query.SetJoins(Me._joins)
			End If
			Return Me._joins
		End Get
	End Property

	''' <summary>
	''' Adds a typed indexer over the inherited join list. Adding and removing joins is done through
	''' the members of ListJoinsParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
		End Sub


    	''' <summary>
    	''' Shadows the base indexer. A known alias gives a new JoinClause around the stored
    	''' JoinParameter, and an unknown alias gives Nothing, so callers must test the result
    	''' before using it.
    	''' </summary>
    	Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
    		Get
    			If ( MyBase.Contains(JoinedAlias) = True ) Then
    				Return New JoinClause(MyBase.Item(JoinedAlias))
    			Else
    				Return Nothing
    			End If
    		End Get
    	End Property

    End Class

#Region "MyFields"
    ''' <summary>
    ''' One Field slot per column, passed together with the column name to GetField by every typed
    ''' property. The class only stores these values; what goes into each slot is decided by
    ''' GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_nfeob() As Field
            Get
                Return Me._Empresa_nfeob
            End Get
            Set(ByVal value As Field)
                Me._Empresa_nfeob = value
            End Set
        End Property
        Private _Empresa_nfeob As Field

        Public Property NumNfe_nfeob() As Field
            Get
                Return Me._NumNfe_nfeob
            End Get
            Set(ByVal value As Field)
                Me._NumNfe_nfeob = value
            End Set
        End Property
        Private _NumNfe_nfeob As Field

        Public Property NumNfeol_nfeob() As Field
            Get
                Return Me._NumNfeol_nfeob
            End Get
            Set(ByVal value As Field)
                Me._NumNfeol_nfeob = value
            End Set
        End Property
        Private _NumNfeol_nfeob As Field

        Public Property Num_nfeob() As Field
            Get
                Return Me._Num_nfeob
            End Get
            Set(ByVal value As Field)
                Me._Num_nfeob = value
            End Set
        End Property
        Private _Num_nfeob As Field

        Public Property CodigoTaai_nfeob() As Field
            Get
                Return Me._CodigoTaai_nfeob
            End Get
            Set(ByVal value As Field)
                Me._CodigoTaai_nfeob = value
            End Set
        End Property
        Private _CodigoTaai_nfeob As Field

        Public Property DescrCompl_nfeob() As Field
            Get
                Return Me._DescrCompl_nfeob
            End Get
            Set(ByVal value As Field)
                Me._DescrCompl_nfeob = value
            End Set
        End Property
        Private _DescrCompl_nfeob As Field

        Public Property PorcICMS_nfeob() As Field
            Get
                Return Me._PorcICMS_nfeob
            End Get
            Set(ByVal value As Field)
                Me._PorcICMS_nfeob = value
            End Set
        End Property
        Private _PorcICMS_nfeob As Field

        Public Property ValBaseIcms_nfeob() As Field
            Get
                Return Me._ValBaseIcms_nfeob
            End Get
            Set(ByVal value As Field)
                Me._ValBaseIcms_nfeob = value
            End Set
        End Property
        Private _ValBaseIcms_nfeob As Field

        Public Property ValIcms_nfeob() As Field
            Get
                Return Me._ValIcms_nfeob
            End Get
            Set(ByVal value As Field)
                Me._ValIcms_nfeob = value
            End Set
        End Property
        Private _ValIcms_nfeob As Field

        Public Property ValOutros_nfeob() As Field
            Get
                Return Me._ValOutros_nfeob
            End Get
            Set(ByVal value As Field)
                Me._ValOutros_nfeob = value
            End Set
        End Property
        Private _ValOutros_nfeob As Field

    End Class
#End Region

    ''' <summary>
    ''' Created with the entity and private to it, so each entity instance has its own slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Works as add-or-overwrite on the loaded rows. After validation, when rows are loaded it
    ''' looks for the Info's key with FindByPrimaryKey and adds a row only if DefaultView ends at
    ''' EOF; otherwise the found row becomes the target. All ten columns are then copied from the
    ''' Info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotasFiscaisEntOutrasObrigacoesInfo As NotasFiscaisEntOutrasObrigacoesInfo)
        Try
            ValidaDados(objNotasFiscaisEntOutrasObrigacoesInfo)

            If (Me.RowCount <> 0) Then

                Me.FindByPrimaryKey(objNotasFiscaisEntOutrasObrigacoesInfo)

                If Me.DefaultView.EOF Then

                    MyBase.AddNew()

                End If
            Else
                MyBase.AddNew()
            End If

            Me.Empresa_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.Empresa_nfeob
            Me.NumNfe_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.NumNfe_nfeob
            Me.NumNfeol_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.NumNfeol_nfeob
            Me.Num_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.Num_nfeob
            Me.CodigoTaai_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.CodigoTaai_nfeob
            ' DescrCompl_nfeob is the only column copied together with its null state. A null in
            ' the Info becomes a null here rather than whatever the Info's getter would return.
            ' GetInfoData applies the same rule in the other direction.
            If (objNotasFiscaisEntOutrasObrigacoesInfo.IsColumnNull(objNotasFiscaisEntOutrasObrigacoesInfo.ColumnNames().DescrCompl_nfeob)) Then

                Me.SetColumnNull(objNotasFiscaisEntOutrasObrigacoesInfo.ColumnNames().DescrCompl_nfeob)
            Else
                Me.DescrCompl_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.DescrCompl_nfeob
            End If
            Me.PorcICMS_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.PorcICMS_nfeob
            Me.ValBaseIcms_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.ValBaseIcms_nfeob
            Me.ValIcms_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.ValIcms_nfeob
            Me.ValOutros_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.ValOutros_nfeob

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its original stack trace; the Try adds
            ' no handling of its own. The same applies to the other Try blocks below.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an Info with CodigoTaai_nfeob set to Nothing raises
    ''' ExceptionValoresInvalidos before MyBase.Insert runs.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objNotasFiscaisEntOutrasObrigacoesInfo As NotasFiscaisEntOutrasObrigacoesInfo)
        Try
            ValidaDados(objNotasFiscaisEntOutrasObrigacoesInfo)
            MyBase.Insert(objNotasFiscaisEntOutrasObrigacoesInfo)
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same validation as Insert before handing the Info to MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objNotasFiscaisEntOutrasObrigacoesInfo As NotasFiscaisEntOutrasObrigacoesInfo)
        Try
            ValidaDados(objNotasFiscaisEntOutrasObrigacoesInfo)
            MyBase.Alter(objNotasFiscaisEntOutrasObrigacoesInfo)
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Takes the key in the order Empresa, NumNfeol, NumNfe, Num and places each value into a new
    ''' Info by name, so the positional order does not carry into the Info. The Info overload then
    ''' does the work.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_nfeob As Short, ByVal NumNfeol_nfeob As Integer, ByVal NumNfe_nfeob As Integer, ByVal Num_nfeob As Integer)
        Try
            ValidaDELETE(Empresa_nfeob, NumNfeol_nfeob, NumNfe_nfeob, Num_nfeob)

            Dim objNotasFiscaisEntOutrasObrigacoesInfo As NotasFiscaisEntOutrasObrigacoesInfo = New NotasFiscaisEntOutrasObrigacoesInfo
            objNotasFiscaisEntOutrasObrigacoesInfo.Empresa_nfeob = Empresa_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.NumNfe_nfeob = NumNfe_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.NumNfeol_nfeob = NumNfeol_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.Num_nfeob = Num_nfeob
            Delete(objNotasFiscaisEntOutrasObrigacoesInfo)
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' The inherited Delete runs for the Info first. Then, if rows are loaded, the matching local
    ''' row is removed as well, using only the four key fields copied into a fresh Info for the
    ''' lookup.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNotasFiscaisEntOutrasObrigacoesInfo As NotasFiscaisEntOutrasObrigacoesInfo)
        Dim objNotasFiscaisEntOutrasObrigacoes As NotasFiscaisEntOutrasObrigacoes = New NotasFiscaisEntOutrasObrigacoes()
        Try
            ValidaDELETE(objNotasFiscaisEntOutrasObrigacoesInfo.Empresa_nfeob, objNotasFiscaisEntOutrasObrigacoesInfo.NumNfeol_nfeob, objNotasFiscaisEntOutrasObrigacoesInfo.NumNfe_nfeob, objNotasFiscaisEntOutrasObrigacoesInfo.Num_nfeob)
            MyBase.Delete(objNotasFiscaisEntOutrasObrigacoesInfo)

            If (Me.RowCount <> 0) Then

                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the lookup, because
                ' FindByPrimaryKey is followed by an EOF test and so moves the view. The pair is
                ' called even when no row matches.
                Me.ArmazenarPosicaoEFiltro()
                Dim find As NotasFiscaisEntOutrasObrigacoesInfo = New NotasFiscaisEntOutrasObrigacoesInfo
                find.Empresa_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.Empresa_nfeob
                find.NumNfe_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.NumNfe_nfeob
                find.NumNfeol_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.NumNfeol_nfeob
                find.Num_nfeob = objNotasFiscaisEntOutrasObrigacoesInfo.Num_nfeob
                Me.FindByPrimaryKey(find)
                If Not (Me.DefaultView.EOF) Then
                    ' Both calls use adAffectCurrent, so only the row found by FindByPrimaryKey is
                    ' deleted and accepted.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception

            Throw

        End Try
    End Sub

    Public Function GetInfoData() As NotasFiscaisEntOutrasObrigacoesInfo
        Dim objNotasFiscaisEntOutrasObrigacoesInfo = New NotasFiscaisEntOutrasObrigacoesInfo
        ' The test is false when the view is at BOF or EOF, which in ADO means there is no
        ' current row. In that case the returned Info carries only its own defaults; when there
        ' is a current row its values are copied.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            objNotasFiscaisEntOutrasObrigacoesInfo.Empresa_nfeob = Me.Empresa_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.NumNfe_nfeob = Me.NumNfe_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.NumNfeol_nfeob = Me.NumNfeol_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.Num_nfeob = Me.Num_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.CodigoTaai_nfeob = Me.CodigoTaai_nfeob
            ' A null DescrCompl_nfeob is left at the Info's own default instead of being read.
            ' This matches how AddNew(Info) writes a null back.
            If Not Me.IsColumnNull(ColumnNames.DescrCompl_nfeob) Then
                objNotasFiscaisEntOutrasObrigacoesInfo.DescrCompl_nfeob = Me.DescrCompl_nfeob
            End If
            objNotasFiscaisEntOutrasObrigacoesInfo.PorcICMS_nfeob = Me.PorcICMS_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.ValBaseIcms_nfeob = Me.ValBaseIcms_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.ValIcms_nfeob = Me.ValIcms_nfeob
            objNotasFiscaisEntOutrasObrigacoesInfo.ValOutros_nfeob = Me.ValOutros_nfeob
        End If
        Return objNotasFiscaisEntOutrasObrigacoesInfo
    End Function

    ''' <summary>
    ''' Runs the not-null check; the Try with a bare Throw passes any exception up unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotasFiscaisEntOutrasObrigacoesInfo As NotasFiscaisEntOutrasObrigacoesInfo)

        Try
            ValidaDadosNotNull(objNotasFiscaisEntOutrasObrigacoesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_nfeob As Short, ByVal NumNfeol_nfeob As Integer, ByVal NumNfe_nfeob As Integer, ByVal Num_nfeob As Integer)

    End Sub

    ''' <summary>
    ''' Collects the names of failing columns into one comma-separated string and throws once, so
    ''' adding a check means appending to strValoresInvalidos. CodigoTaai_nfeob is the only column
    ''' tested. When it is Nothing, the exception receives an empty first argument and
    ''' 'CodigoTaai_nfeob,' with its trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotasFiscaisEntOutrasObrigacoesInfo As NotasFiscaisEntOutrasObrigacoesInfo)

        Dim strValoresInvalidos As String = ""
        Try

            ' Is Nothing is a reference test, so a zero-length string passes this check.
            If objNotasFiscaisEntOutrasObrigacoesInfo.CodigoTaai_nfeob Is Nothing Then

                strValoresInvalidos &= "CodigoTaai_nfeob,"

            End If


            If Not strValoresInvalidos = "" Then
                Throw New ExceptionValoresInvalidos("", strValoresInvalidos)
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

End Class
