' Maps the MarcaModelo table (key Codigo_marc, Desc_marc, Anexos_marc) onto an abstract entity
' built on SqlClientEntity, whose current row is read and written through typed and string-form
' properties. Rows come in through LoadAll or LoadByPrimaryKey, and the insert, update and delete
' commands are assembled from one shared factory of ADODB parameters. The info-object methods
' (AddNew, Insert, Alter, Delete) check required fields and then delegate to the base. Delete also
' removes the matching loaded row while keeping the cursor position and filter. Nested Where,
' Aggregate and Join classes register conditions on the entity's Query lazily and cache one per
' column until reset.
Option Strict On
Option Explicit On
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


Public MustInherit Class _MarcaModelo
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by every SQL string built below and by each where
		' parameter the tear-off classes register.
		Me.QuerySource = "MarcaModelo"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "MarcaModelo LoadAll Methods"
    Public Overloads Function LoadAll() As Boolean

        ' Reads every column of every row with no parameters; unlike the other statements, the
        ' table name is not bracketed here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' The statement is a parameter declaration followed by a SELECT, and its WHERE condition is
    ''' appended entirely from the base's GetWherePrimaryKey; whereClause is empty and contributes
    ''' nothing.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_marc As String) As Boolean

        Dim listParameters As ListDictionary = New ListDictionary()
        Dim whereClause As String = ""

        ' Each read of Parameters.Codigo_marc builds a fresh VarChar(30) parameter named
        ' @Codigo_marc, and the key value is stored against that object.
        listParameters.Add(Parameters.Codigo_marc, Codigo_marc)

        Dim sqlAccess As String
        ' The declaration text must come first, because the SELECT is concatenated after it.
        sqlAccess = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClause + Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlAccess, listParameters)

    End Function


    Private aclsColumnNames As _MarcaModelo.MarcaModeloColumnNames


    ''' <summary>
    ''' Creates the column-name wrapper on first call and returns that same instance on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As _MarcaModelo.MarcaModeloColumnNames
        Dim ret As _MarcaModelo.MarcaModeloColumnNames
        If aclsColumnNames Is Nothing Then
            aclsColumnNames = New _MarcaModelo.MarcaModeloColumnNames()
        End If
        ret = aclsColumnNames
        Return ret

    End Function
#End Region

    ''' <summary>
    ''' Holds one Field slot per column, which every accessor passes to GetField together with the
    ''' column name.
    ''' </summary>
    Private Class MyFields
        Public Property Codigo_marc As Field
        Public Property Desc_marc As Field
        Public Property Anexos_marc As Field

	End Class

	Private fields As MyFields = New MyFields()

	Public Overridable Property Codigo_marc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_marc , "Codigo_marc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Codigo_marc , "Codigo_marc"), Value)
		End Set
	End Property

	Public Overridable Property Desc_marc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Desc_marc , "Desc_marc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Desc_marc , "Desc_marc"), Value)
		End Set
	End Property

	''' <summary>
	''' Stored as a Byte (0 to 255), matching the TinyInt parameter declared in Parameters.
	''' </summary>
	Public Overridable Property Anexos_marc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_marc , "Anexos_marc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_marc , "Anexos_marc"), Value)
		End Set
	End Property

	''' <summary>
	''' Retorna ou Define o valor das barras de como as
	''' clásulas no banco de dados, na coluna [Codigo_marc],
	''' quando ve um null de valor no banco de dados.
	''' </summary>
	Public Overridable Property s_Codigo_marc As String
		Get
			' A database null reads as an empty string, and assigning an empty string writes a
			' null rather than an empty value, so s_Codigo_marc = "" clears the column.
			If Me.IsColumnNull(ColumnNames.Codigo_marc) Then Return String.Empty
			Return Me.GetStringAsString(MyBase.GetField(Me.fields.Codigo_marc, "Codigo_marc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Codigo_marc)
				Return
			End If
			Me.Codigo_marc = Me.SetStringAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Retorna ou Define o valor das barras de como as
	''' clásulas no banco de dados, na coluna [Desc_marc],
	''' quando ve um null de valor no banco de dados.
	''' </summary>
	Public Overridable Property s_Desc_marc As String
		Get
			' Same null mapping as s_Codigo_marc: assigning "" leaves Desc_marc null, never as a
			' zero-length string.
			If Me.IsColumnNull(ColumnNames.Desc_marc) Then Return String.Empty
			Return Me.GetStringAsString(MyBase.GetField(Me.fields.Desc_marc, "Desc_marc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Desc_marc)
				Return
			End If
			Me.Desc_marc = Me.SetStringAsString(Value)
		End Set
	End Property

	''' <summary>
	''' Retorna ou Define o valor das barras de como as
	''' clásulas no banco de dados, na coluna [Anexos_marc],
	''' quando ve um null de valor no banco de dados.
	''' </summary>
	Public Overridable Property s_Anexos_marc As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_marc) Then Return String.Empty
			Return Me.GetByteAsString(MyBase.GetField(Me.fields.Anexos_marc, "Anexos_marc"))
		End Get
		Set(ByVal Value As String)
			' Empty text nulls the column; any other text is converted by SetByteAsString and then
			' stored through the Byte property.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_marc)
				Return
			End If
			Me.Anexos_marc = Me.SetByteAsString(Value)
		End Set
	End Property


#Region "WhereClause"

	Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created once and bound to this entity, so the where parameters cached inside it persist
    ''' across calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As _MarcaModelo.WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New _MarcaModelo.WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As _MarcaModelo.AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _MarcaModelo.AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property


#End Region

	''' <summary>
	''' Each parameter contributes a bracketed column name and one '?' placeholder, and the trailing
	''' comma is cut with ToString(0, Length - 1). The three parameters give INSERT INTO
	''' [MarcaModelo] ([Codigo_marc],[Desc_marc],[Anexos_marc]) VALUES (?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim names As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Placeholders are positional, so the append order in CreateParameters decides which value
		' fills which column.
		CreateParameters(cmd)

		For Each oParam As Parameter In cmd.Parameters
			names.Append("[")
			names.Append(oParam.Name.Replace("@", ""))
			names.Append("],")
			values.Append("?"+",")
		Next
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The UPDATE text is produced by the base from the same parameter collection the insert
		' uses.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is needed; as in LoadByPrimaryKey, the declaration text precedes
		' a statement whose WHERE comes from GetWherePrimaryKey.
		cmd.Parameters.Append(Parameters.Codigo_marc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Codigo_marc, Desc_marc, Anexos_marc is the single parameter order shared by the insert and
	''' update commands.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Codigo_marc)
		cmd.Parameters.Append(Parameters.Desc_marc)
		cmd.Parameters.Append(Parameters.Anexos_marc)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Codigo_marc is the only key column.
		Return New String(){"Codigo_marc"}
	End Function


	''' <summary>
	''' Moves the cursor by rewinding and stepping forward. Index 2 gives two MoveNext calls and
	''' lands on the third row. Zero or a negative index stays on the first row. An index of
	''' RowCount or more steps RowCount - 1 times from the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 5 and Index 9, i runs 0 to 3, so four MoveNext calls land on the fifth
			' and last row. With no rows, any Index of zero or more lands here and the loop does
			' not run.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub
#Region "Custom"
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only on first access, so the query and
	''' callers share that one list afterwards.
	''' </summary>
	Public ReadOnly Property Joins() As _MarcaModelo.JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New _MarcaModelo.JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As _MarcaModelo.JoinsProxy = Nothing


	''' <summary>
	''' Only the not-null check runs here, and any exception it raises is rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(objMarcaModeloInfo As MarcaModeloInfo)
		Try
			ValidaDadosNotNull(objMarcaModeloInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Codigo_marc As String)
	End Sub

	''' <summary>
	''' Collects the names of required fields that are Nothing, each followed by a comma, so two
	''' missing fields give "Codigo_marc,Desc_marc,". Empty strings pass, and Anexos_marc may be
	''' null.
	''' </summary>
	Private Sub ValidaDadosNotNull(objMarcaModeloInfo As MarcaModeloInfo)
		Dim lngCampoIncorreto As String = ""
		Try


			If objMarcaModeloInfo.Codigo_marc Is Nothing Then lngCampoIncorreto = lngCampoIncorreto & "Codigo_marc" & ","
			If objMarcaModeloInfo.Desc_marc Is Nothing Then lngCampoIncorreto = lngCampoIncorreto & "Desc_marc" & ","
			If Not lngCampoIncorreto = "" Then
				Throw New ExceptionValoresInvalidos("", lngCampoIncorreto)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' With rows loaded, the key is searched first: no match appends a new row, while a match is
	''' overwritten in place. With no rows loaded, a row is always appended. Anexos_marc is copied
	''' as null when the info object holds null.
	''' </summary>
	Public Overloads Sub AddNew(objMarcaModeloInfo As MarcaModeloInfo)
		Try
			ValidaDados(objMarcaModeloInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objMarcaModeloInfo)
				' EOF after the search is taken to mean no loaded row has this key.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Codigo_marc = objMarcaModeloInfo.Codigo_marc
			Desc_marc = objMarcaModeloInfo.Desc_marc
			If objMarcaModeloInfo.IsColumnNull(objMarcaModeloInfo.ColumnNames.Anexos_marc) Then
			  Me.SetColumnNull(objMarcaModeloInfo.ColumnNames.Anexos_marc)
			Else
			Anexos_marc = objMarcaModeloInfo.Anexos_marc
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the required fields and then hands the info object to the base insert.
	''' </summary>
	Public Sub Insert(objMarcaModeloInfo As MarcaModeloInfo)
		Try
			ValidaDados(objMarcaModeloInfo)
			MyBase.Insert(objMarcaModeloInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the required fields and then hands the info object to the base alter.
	''' </summary>
	Public Sub Alter(objMarcaModeloInfo As MarcaModeloInfo)
		Try
			ValidaDados(objMarcaModeloInfo)
			MyBase.Alter(objMarcaModeloInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a new info object carrying only Codigo_marc and forwards it, so the
	''' not-null validation used by Insert and Alter is not applied on this path.
	''' </summary>
	Public Sub Delete(ByVal Codigo_marc As String)
		Try
			ValidaDELETE(Codigo_marc)
			Dim objMarcaModeloInfo As MarcaModeloInfo = New MarcaModeloInfo
			objMarcaModeloInfo.Codigo_marc = Codigo_marc

			Me.Delete(objMarcaModeloInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first, then, if rows are loaded, finds the same key among them,
	''' removes that row from the view and accepts the change. The saved position and filter are
	''' restored afterwards.
	''' </summary>
	Public Sub Delete(objMarcaModeloInfo As MarcaModeloInfo)
		Dim objMarcaModelo As Talledex.UAU.Repositorio.MarcaModelo = New Talledex.UAU.Repositorio.MarcaModelo()
		Try
			ValidaDELETE(objMarcaModeloInfo.Codigo_marc)

			MyBase.Delete(objMarcaModeloInfo)
			If Me.RowCount <> 0 Then
				' Saves the position and filter before the key search moves the cursor;
				' RestaurarPosicaoFiltro below puts them back.
				Me.ArmazenarPosicaoEFiltro()
				' The search uses a new info object that carries only the key copied from the
				' caller's object.
				Dim objTestCRUDelete As MarcaModeloInfo = New MarcaModeloInfo()
				objTestCRUDelete.Codigo_marc = objMarcaModeloInfo.Codigo_marc
				Me.FindByPrimaryKey(objTestCRUDelete)


				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Commits the removal of the current row in the loaded set, so the row is gone
					' from the view.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The guard is false when the cursor is at EOF or BOF, that is, when there is no current
	''' row. In that case a blank info object is returned.
	''' </summary>
	Public Function GetInfoData() As MarcaModeloInfo
		Dim objMarcaModeloInfo As MarcaModeloInfo = New MarcaModeloInfo()
		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			objMarcaModeloInfo.Codigo_marc = Me.Codigo_marc
			objMarcaModeloInfo.Desc_marc = Me.Desc_marc
			' Anexos_marc is copied only when the row holds a value; otherwise the info object
			' keeps its own default.
			If Not Me.IsColumnNull("Anexos_marc") Then
			objMarcaModeloInfo.Anexos_marc = Me.Anexos_marc
			End If
		End If
		Return objMarcaModeloInfo
	End Function
#End Region

#Region "_MarcaModeloP - Class/Structure"

	''' <summary>
	''' Every property read builds a new parameter object: VarChar of size 30 for the key, 50 for
	''' the description, and TinyInt with size 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Codigo_marc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_marc", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Desc_marc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_marc", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_marc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_marc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class


#End Region

#Region "MarcaModeloColumnNames - Inner Class COM Itens"


	''' <summary>
	''' Exposes the ColumnNames constants as instance properties on a COM class, since ColumnNames
	''' itself is marked not COM-visible.
	''' </summary>
	<ComClass()>
	Public Class MarcaModeloColumnNames

		Public ReadOnly Property Codigo_marc As String
			Get
				Return ColumnNames.Codigo_marc
			End Get
		End Property

		Public ReadOnly Property Desc_marc As String
			Get
				Return ColumnNames.Desc_marc
			End Get
		End Property

		Public ReadOnly Property Anexos_marc As String
			Get
				Return ColumnNames.Anexos_marc
			End Get
		End Property

	End Class

#End Region

	''' <summary>
	''' These constants are the column names used by the s_ properties and by every where, aggregate
	''' and join parameter below.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
        Public Const Codigo_marc As String = "Codigo_marc"
        Public Const Desc_marc As String = "Desc_marc"
        Public Const Anexos_marc As String = "Anexos_marc"

    End Class

#Region "WhereClause Class"

    ''' <summary>
    ''' The first read of a column property goes through TearOff, which registers an equality
    ''' parameter on the entity's Query. Later reads return that cached parameter without
    ''' registering another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Private _entity As BusinessEntity

        Public Sub New(entity As BusinessEntity)
            _entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter


        Public ReadOnly Property Codigo_marc As WhereParameter
            Get
                If _Codigo_marc_W Is Nothing Then
                    _Codigo_marc_W = TearOff.Codigo_marc
                End If
                Return _Codigo_marc_W
            End Get
        End Property

        Public ReadOnly Property Desc_marc As WhereParameter
            Get
                If _Desc_marc_W Is Nothing Then
                    _Desc_marc_W = TearOff.Desc_marc
                End If
                Return _Desc_marc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_marc As WhereParameter
            Get
                If _Anexos_marc_W Is Nothing Then
                    _Anexos_marc_W = TearOff.Anexos_marc
                End If
                Return _Anexos_marc_W
            End Get
        End Property

        Private _Codigo_marc_W As WhereParameter = Nothing
        Private _Desc_marc_W As WhereParameter = Nothing
        Private _Anexos_marc_W As WhereParameter = Nothing

        ''' <summary>
        ''' After clearing the caches and flushing the query's where parameters, the next column
        ''' read registers a new parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_marc_W = Nothing
            _Desc_marc_W = Nothing
            _Anexos_marc_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_marc As WhereParameter
                Get
                    ' Every read of a tear-off property adds another equality condition, so
                    ' reading it twice puts two conditions on the same column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_marc, Parameters.Codigo_marc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_marc As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_marc, Parameters.Desc_marc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_marc As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_marc, Parameters.Anexos_marc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

#End Region

#Region "AggregateClause Class"

    ''' <summary>
    ''' Follows the same cache-then-tear-off pattern as WhereClause, but registers
    ''' AggregateParameter objects and passes no table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Private _entity As BusinessEntity

        Public Sub New(entity As BusinessEntity)
            _entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
					Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		
		Public ReadOnly Property Codigo_marc As AggregateParameter
			Get
				If _Codigo_marc_W Is Nothing Then
					_Codigo_marc_W = TearOff.Codigo_marc
				End If
				Return _Codigo_marc_W
			End Get
		End Property

		Public ReadOnly Property Desc_marc As AggregateParameter
			Get
				If _Desc_marc_W Is Nothing Then
					_Desc_marc_W = TearOff.Desc_marc
				End If
				Return _Desc_marc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_marc As AggregateParameter
			Get
				If _Anexos_marc_W Is Nothing Then
					_Anexos_marc_W = TearOff.Anexos_marc
				End If
				Return _Anexos_marc_W
			End Get
		End Property

		Private _Codigo_marc_W As AggregateParameter = Nothing
		Private _Desc_marc_W As AggregateParameter = Nothing
		Private _Anexos_marc_W As AggregateParameter = Nothing
		
		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query, so the next
		''' column read registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_marc_W = Nothing
		_Desc_marc_W = Nothing
		_Anexos_marc_W = Nothing
			_entity.Query.FlushAggregateParameters()

		End Sub
	
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Codigo_marc As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_marc, Parameters.Codigo_marc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_marc As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_marc, Parameters.Desc_marc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_marc As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_marc, Parameters.Anexos_marc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
	End Class

#End Region

#Region "JoinClause Class"

	''' <summary>
	''' Wraps a JoinParameter whose JoinConditions are keyed by column text; the column properties
	''' cache the condition the tear-off finds or creates.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New ( JParameter As JoinParameter )
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the three cached properties together, so no property can
		''' return a condition no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_marc_J = Nothing
			_Desc_marc_J = Nothing
			_Anexos_marc_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause As _MarcaModelo.JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim column As String
			If FromJoinClause Is Nothing Then
				column = ColumnParameter.Name.Replace("@", "")
			Else
				column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim jp As JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(column) Then
				jp = _joinparameter.JoinConditions(column)
			Else
				jp = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jp)
			End If

			Return jp
		End Function

		Public ReadOnly Property Codigo_marc As JoinCondition
			Get
				If _Codigo_marc_J Is Nothing Then
					_Codigo_marc_J = TearOff.Codigo_marc
				End If
				Return _Codigo_marc_J
			End Get
		End Property

		Public ReadOnly Property Desc_marc As JoinCondition
			Get
				If _Desc_marc_J Is Nothing Then
					_Desc_marc_J = TearOff.Desc_marc
				End If
				Return _Desc_marc_J
			End Get
		End Property

		Public ReadOnly Property Anexos_marc As JoinCondition
			Get
				If _Anexos_marc_J Is Nothing Then
					_Anexos_marc_J = TearOff.Anexos_marc
				End If
				Return _Anexos_marc_J
			End Get
		End Property

		Private _Codigo_marc_J As JoinCondition = Nothing
		Private _Desc_marc_J As JoinCondition = Nothing
		Private _Anexos_marc_J As JoinCondition = Nothing


		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New ( clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Codigo_marc As JoinCondition
				Get
					Dim where As JoinCondition
					' Keys on the bare column name, the same key AddJoinCondition builds without a
					' FromJoinClause, so both routes share one condition.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_marc) Then
						where = Me._clause.JoinConditions(ColumnNames.Codigo_marc)
					Else
						where = New JoinCondition(ColumnNames.Codigo_marc, Parameters.Codigo_marc, "", WhereParameter.Operand.Equal, False, Nothing, "MarcaModelo")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_marc As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_marc) Then
						where = Me._clause.JoinConditions(ColumnNames.Desc_marc)
					Else
						where = New JoinCondition(ColumnNames.Desc_marc, Parameters.Desc_marc, "", WhereParameter.Operand.Equal, False, Nothing, "MarcaModelo")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_marc As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_marc) Then
						where = Me._clause.JoinConditions(ColumnNames.Anexos_marc)
					Else
						where = New JoinCondition(ColumnNames.Anexos_marc, Parameters.Anexos_marc, "", WhereParameter.Operand.Equal, False, Nothing, "MarcaModelo")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
	End Class

#End Region

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so property caches do
		''' not carry between lookups. Conditions live in the JoinParameter and are found again by
		''' key, and an unknown alias gives Nothing.
		''' </summary>
		Public Default ReadOnly Property Item ( JoinedAlias As String ) As _MarcaModelo.JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New _MarcaModelo.JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

End Class
