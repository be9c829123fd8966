' Maps the ItensCotPrecoMeta table, whose rows are identified by three numeric key columns, onto a
' recordset-based entity built on SqlClientEntity. Reads go through LoadFromSql with SQL text
' assembled here. Insert, update and delete commands come from the Get...Command overrides, each
' of which fills an ADODB command with the same three parameters from the nested Parameters class.
' Typed and string properties read and write the current row through the MyFields slots, and the
' Info-based AddNew, Insert, Alter and Delete call ValidaDados before the base operations. Where,
' Aggregate and Joins lazily create helpers that register parameters and join conditions on the
' base Query object, and these accumulate until their reset methods run.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports System.Text

Public MustInherit Class _ItensCotPrecoMeta
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name by every typed
	''' property below.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New() 
		' Table name used by every SQL statement and command text this class builds, and by the
		' Where helpers when they register parameters.
		Me.QuerySource = "ItensCotPrecoMeta"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew
		
	End Sub
	
	''' <summary>
	''' Loads every row of the table with no filter, passing Nothing because the statement has no
	''' parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
	
	End Function

	''' <summary>
	''' Loads the single row matching the three key values, which are bound as named parameters in
	''' the same order as GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ItCotMeta As Int16, ByVal NumCot_ItCotMeta As Int32, ByVal NumPrecoMeta_ItCotMeta As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strSQLWherePrimaryKey As String = ""
		parameters.Add(_ItensCotPrecoMeta.Parameters.Empresa_ItCotMeta, Empresa_ItCotMeta)
		parameters.Add(_ItensCotPrecoMeta.Parameters.NumCot_ItCotMeta, NumCot_ItCotMeta)
		parameters.Add(_ItensCotPrecoMeta.Parameters.NumPrecoMeta_ItCotMeta, NumPrecoMeta_ItCotMeta)


		' The text built here ends in "WHERE " and at this point strSQLWherePrimaryKey is still
		' empty. The key condition is read on the next line and appended only in the LoadFromSql
		' call, so the statement is complete only once both pieces are joined.
		Dim strSQL as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strSQLWherePrimaryKey
		strSQLWherePrimaryKey = Me.GetWherePrimaryKey()


		Return MyBase.LoadFromSql(strSQL + strSQLWherePrimaryKey, parameters)

	End Function

	
	Private yo As ItensCotPrecoMetaColumnNames
	
	''' <summary>
	''' Creates the column-name object on first call and returns that same cached instance
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensCotPrecoMetaColumnNames
		If IsNothing(yo) Then
			yo = New ItensCotPrecoMetaColumnNames()
		End If		
		Return yo
	End Function
	
	Public Overridable Property [Empresa_ItCotMeta] As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.[Empresa_ItCotMeta], "Empresa_ItCotMeta"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.[Empresa_ItCotMeta], "Empresa_ItCotMeta"), value)
		End Set
	End Property
	Public Overridable Property [NumCot_ItCotMeta] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.[NumCot_ItCotMeta], "NumCot_ItCotMeta"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.[NumCot_ItCotMeta], "NumCot_ItCotMeta"), value)
		End Set
	End Property
	Public Overridable Property [NumPrecoMeta_ItCotMeta] As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.[NumPrecoMeta_ItCotMeta], "NumPrecoMeta_ItCotMeta"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.[NumPrecoMeta_ItCotMeta], "NumPrecoMeta_ItCotMeta"), value)
		End Set
	End Property

	''' <summary>
	''' String view of Empresa_ItCotMeta that maps a database null to the empty string. Setting ""
	''' stores null instead of converting, and any other text is converted by SetShortAsString and
	''' written through the typed property.
	''' </summary>
	Public Overridable Property [s_Empresa_ItCotMeta] As String
		Get
			If Me.IsColumnNull(_ItensCotPrecoMeta.ColumnNames.[Empresa_ItCotMeta]) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.[Empresa_ItCotMeta], "Empresa_ItCotMeta"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_ItensCotPrecoMeta.ColumnNames.[Empresa_ItCotMeta])
			Else
				Me.[Empresa_ItCotMeta] = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null and empty-string mapping as s_Empresa_ItCotMeta, for the Int32 column. For
	''' example, assigning "" nulls the column and a later read returns "".
	''' </summary>
	Public Overridable Property [s_NumCot_ItCotMeta] As String
		Get
			If Me.IsColumnNull(_ItensCotPrecoMeta.ColumnNames.[NumCot_ItCotMeta]) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.[NumCot_ItCotMeta], "NumCot_ItCotMeta"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_ItensCotPrecoMeta.ColumnNames.[NumCot_ItCotMeta])
			Else
				Me.[NumCot_ItCotMeta] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null and empty-string mapping, for NumPrecoMeta_ItCotMeta.
	''' </summary>
	Public Overridable Property [s_NumPrecoMeta_ItCotMeta] As String
		Get
			If Me.IsColumnNull(_ItensCotPrecoMeta.ColumnNames.[NumPrecoMeta_ItCotMeta]) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.[NumPrecoMeta_ItCotMeta], "NumPrecoMeta_ItCotMeta"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_ItensCotPrecoMeta.ColumnNames.[NumPrecoMeta_ItCotMeta])
			Else
				Me.[NumPrecoMeta_ItCotMeta] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created once per entity and bound to it. Every filter added through it lands on this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing	
	''' <summary>
	''' Created once per entity. Aggregate parameters requested through it are added to this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds the INSERT from the parameters appended by CreateParameters. Each name loses its "@"
	''' to become a bracketed column, and each one adds a "?" placeholder. With the three key
	''' parameters the text is INSERT INTO [ItensCotPrecoMeta]
	''' ([Empresa_ItCotMeta],[NumCot_ItCotMeta],[NumPrecoMeta_ItCotMeta]) VALUES (?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command				
		Dim cmdDados As Command = New CommandClass()
		
		' Column List
		' Param List
		Dim stbColumnNames As New StringBuilder()
		Dim stbParameterNames As New StringBuilder()
	
		cmdDados.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmdDados)

		For Each p As Parameter In cmdDados.Parameters
			stbColumnNames.Append("["+p.Name.Replace("@","")+"],")
			stbParameterNames.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. This needs at least one parameter,
		' because an empty builder would give a length of -1.
		cmdDados.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
           Me.QuerySource, stbColumnNames.ToString(0, stbColumnNames.Length - 1), _
           stbParameterNames.ToString(0, stbParameterNames.Length - 1))

		Return cmdDados		
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmdDados As Command = New CommandClass()
		cmdDados.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmdDados)

		' The UPDATE text is produced by the base class from the same three parameters used for
		' insert.
		cmdDados.CommandText = MyBase.GetSQLUpdate(cmdDados.Parameters)
		
		Return cmdDados
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim stbWhere As New StringBuilder()
		Dim cmdDados As Command = New CommandClass()
		
		cmdDados.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameters are appended, so the delete targets rows by the composite key
		' alone.
		cmdDados.Parameters.Append(_ItensCotPrecoMeta.Parameters.Empresa_ItCotMeta)
		cmdDados.Parameters.Append(_ItensCotPrecoMeta.Parameters.NumCot_ItCotMeta)
		cmdDados.Parameters.Append(_ItensCotPrecoMeta.Parameters.NumPrecoMeta_ItCotMeta)
		
		' The text returned for these parameters becomes the start of the command, and the DELETE
		' statement is appended after it.
		cmdDados.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDados)

		cmdDados.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmdDados
	End Function

	''' <summary>
	''' Appends the three column parameters in a fixed order. GetInsertCommand derives its column
	''' list and placeholders from exactly this order.
	''' </summary>
	Private Sub CreateParameters(Byval cmd as Command)					 
		cmd.Parameters.Append(_ItensCotPrecoMeta.Parameters.Empresa_ItCotMeta)
		cmd.Parameters.Append(_ItensCotPrecoMeta.Parameters.NumCot_ItCotMeta)
		cmd.Parameters.Append(_ItensCotPrecoMeta.Parameters.NumPrecoMeta_ItCotMeta)
		
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Composite key order, matching the parameter order used in CreateParameters and in the
		' key-based loads and deletes.
		Return New String(){ColumnNames.[Empresa_ItCotMeta], ColumnNames.[NumCot_ItCotMeta], ColumnNames.[NumPrecoMeta_ItCotMeta]}

	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. An Index
	''' of 0 or below stays on the first row, and Index 2 steps twice to reach the third row. An
	''' Index at or beyond RowCount steps RowCount - 1 times, which leaves the cursor on the
	''' last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		If Index >= RowCount then
			Call Me.Rewind()
			For i As Integer = 0 To RowCount-2
				Call Me.MoveNext()
			Next
		ElseIf Not Index>0 then
			Call Me.Rewind()					
		Else
			Call Me.Rewind()					
			For i As Integer = 0 To Index-1
				Call Me.MoveNext()
			Next
				
		End If
	End Sub
		
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On first access it creates the proxy and registers it with the Query through SetJoins, so
	''' that registration happens once per entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is Nothing then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property
		
	''' <summary>
	''' Runs the field checks before any Info-based write. Exceptions from the checks are rethrown
	''' unchanged.
	''' </summary>
	Private Sub ValidaDados(objItensCotPrecoMetaInfo As ItensCotPrecoMetaInfo)
		Try
			ValidaDadosNotNull(objItensCotPrecoMetaInfo)

			Return
		Catch ex As Exception

			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(Empresa_ItCotMeta As Int16, NumCot_ItCotMeta As Int32, NumPrecoMeta_ItCotMeta As Int32)

	End Sub


    	
	''' <summary>
	''' Faz a verificação de NULL para cada campo informado.
	''' </summary>
	Private Sub ValidaDadosNotNull(objItensCotPrecoMetaInfo As ItensCotPrecoMetaInfo)
		' Names of mandatory fields found empty are meant to collect here. A non-empty value
		' raises ExceptionValoresInvalidos carrying that list.
		Dim ListaParams As String =""
		Try

			' Caso algum valor obrigatório estiver vazio a variável ListaParams ficará com algum valor
			If ListaParams<> "" Then
				Throw New ExceptionValoresInvalidos("",ListaParams)

			End If

			Return
		Catch ex As Exception
		
			Throw 

		End Try

	End Sub
	
	''' <summary>
	''' Executa o método <see cref="AddNew()"/> e em seguida preenche todos os valores
	''' </summary>
	''' <param name="objItensCotPrecoMetaInfo">Passe um Info</param>
	''' <example>
	''' <![CDATA[
	''' C#
	''' objSeuNome.AddNew(objItensCotPrecoMetaInfo);
	''' VB
	''' objSeuNome.AddNew(objItensCotPrecoMetaInfo) 
	''' ]]>
	''' </example>
	Public Overloads Sub AddNew(objItensCotPrecoMetaInfo As ItensCotPrecoMetaInfo)

		Try
			ValidaDados(objItensCotPrecoMetaInfo)

			' With rows already loaded, FindByPrimaryKey positions the view on a row with the same
			' key. If that row is found, no row is added and the assignments below overwrite the
			' matching row.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objItensCotPrecoMetaInfo)
				If MyBase.DefaultView.EOF Then

					'Só inclui se não encontrar um registro com a mesma chave.

					MyBase.AddNew()

				End If

			Else
				' An empty recordset cannot hold a duplicate, so a new row is added without a
				' search.
				MyBase.AddNew()
			End If

			' The key values are copied into whichever row is current: the new row, or the
			' existing row found by FindByPrimaryKey.
			Me.Empresa_ItCotMeta = objItensCotPrecoMetaInfo.Empresa_ItCotMeta
			Me.NumCot_ItCotMeta = objItensCotPrecoMetaInfo.NumCot_ItCotMeta
			Me.NumPrecoMeta_ItCotMeta = objItensCotPrecoMetaInfo.NumPrecoMeta_ItCotMeta


		Catch ex As Exception
			Throw
		End Try


	End Sub

	''' <summary>
	''' Executa o método <see cref="Insert(object)"/> 
	''' </summary>
	''' <param name="objItensCotPrecoMetaInfo">Passe um Info</param>
	''' <example>
	''' <![CDATA[
	''' C#
	''' objSeuNome.Insert(objItensCotPrecoMetaInfo);
	''' VB
	''' objSeuNome.Insert(objItensCotPrecoMetaInfo) 
	''' ]]>
	''' </example>
	Public Sub Insert(objItensCotPrecoMetaInfo As ItensCotPrecoMetaInfo)
		Try

			ValidaDados(objItensCotPrecoMetaInfo)

			' The base Insert receives the whole Info after validation.
			MyBase.Insert(objItensCotPrecoMetaInfo)


		Catch ex As Exception
			Throw
		End Try


	End Sub

	''' <summary>
	''' Executa o método <see cref="Alter(object)"/> 
	''' </summary>
	''' <param name="objItensCotPrecoMetaInfo">Passe um Info</param>
	''' <example>
	''' <![CDATA[
	''' C#
	''' objSeuNome.Alter(objItensCotPrecoMetaInfo);
	''' VB
	''' objSeuNome.Alter(objItensCotPrecoMetaInfo) 
	''' ]]>
	''' </example>
	Public Sub Alter(objItensCotPrecoMetaInfo As ItensCotPrecoMetaInfo)
		Try

			ValidaDados(objItensCotPrecoMetaInfo)

			' The base Alter receives the whole Info after validation.
			MyBase.Alter(objItensCotPrecoMetaInfo)


		Catch ex As Exception
			Throw
		End Try

	End Sub
	
	''' <summary>
	''' Executa o método <see cref="Delete()"/> 
	''' </summary>
	Public Sub Delete(Empresa_ItCotMeta As Int16, NumCot_ItCotMeta As Int32, NumPrecoMeta_ItCotMeta As Int32)
		Try
			ValidaDELETE(Empresa_ItCotMeta, NumCot_ItCotMeta, NumPrecoMeta_ItCotMeta)

			' Wraps the three key values in an Info so that deletion shares the single Info-based
			' path below.
			Dim objItensCotPrecoMetaKeyInfo As New ItensCotPrecoMetaInfo()
			
			' Iniciando os valores da chave para exclusão
			objItensCotPrecoMetaKeyInfo.Empresa_ItCotMeta = Empresa_ItCotMeta 
			objItensCotPrecoMetaKeyInfo.NumCot_ItCotMeta = NumCot_ItCotMeta 
			objItensCotPrecoMetaKeyInfo.NumPrecoMeta_ItCotMeta = NumPrecoMeta_ItCotMeta 


			Delete(objItensCotPrecoMetaKeyInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	
		
	''' <summary>
	''' Executa o método <see cref="Delete()"/> 
	''' </summary>
	''' <param name="objItensCotPrecoMetaInfo">Passe um Info</param>
	''' <example>
	''' <![CDATA[
	''' C#
	''' objSeuNome.Delete(suaChave);
	''' VB
	''' objSeuNome.Delete(suaChave) 
	''' ]]>
	''' </example>
	Public Sub Delete(objItensCotPrecoMetaInfo As ItensCotPrecoMetaInfo)
		Dim objItensCotPrecoMeta As New ItensCotPrecoMeta()

		Try

			ValidaDELETE(objItensCotPrecoMetaInfo.Empresa_ItCotMeta, objItensCotPrecoMetaInfo.NumCot_ItCotMeta, objItensCotPrecoMetaInfo.NumPrecoMeta_ItCotMeta)

			' The base Delete runs first. The local recordset is then brought in line by removing
			' the same row from the loaded data.
			MyBase.Delete(objItensCotPrecoMetaInfo)

			' When rows are loaded, the current position and filter are saved, the row with the
			' deleted key is found and removed from the view, and its change is accepted. The
			' saved position and filter are then restored. With no rows loaded only the base
			' delete runs.
			If MyBase.RowCount <> 0 Then

				' Armazena a posição do registro que está sendo excluido.
				MyBase.ArmazenarPosicaoEFiltro()
				
				Dim objItensCotPrecoMetaKeyInfo As New ItensCotPrecoMetaInfo()

				' Inicia os valores da chave para procura do registro.
				objItensCotPrecoMetaKeyInfo.Empresa_ItCotMeta = objItensCotPrecoMetaInfo.Empresa_ItCotMeta
				objItensCotPrecoMetaKeyInfo.NumCot_ItCotMeta = objItensCotPrecoMetaInfo.NumCot_ItCotMeta
				objItensCotPrecoMetaKeyInfo.NumPrecoMeta_ItCotMeta = objItensCotPrecoMetaInfo.NumPrecoMeta_ItCotMeta

				MyBase.FindByPrimaryKey(objItensCotPrecoMetaKeyInfo)

				If Not MyBase.DefaultView.EOF Then
					' Removes and accepts only the current row, which is the one FindByPrimaryKey
					' located.
					MyBase.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Restaura a posição do registro.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' Copies the three key columns of the current row into a new Info.
	''' </summary>
	Public Function GetInfoData() As ItensCotPrecoMetaInfo

		Dim objItensCotPrecoMetaInfo As New ItensCotPrecoMetaInfo()
		' The fields are copied only when there is a current row, that is, when neither BOF
		' nor EOF is set. Otherwise the returned Info keeps its default values.
		If (Not MyBase.DefaultView.EOF) AndAlso (Not MyBase.DefaultView.BOF) Then
			objItensCotPrecoMetaInfo.Empresa_ItCotMeta = Me.Empresa_ItCotMeta
			objItensCotPrecoMetaInfo.NumCot_ItCotMeta = Me.NumCot_ItCotMeta
			objItensCotPrecoMetaInfo.NumPrecoMeta_ItCotMeta = Me.NumPrecoMeta_ItCotMeta
		End If
		Return objItensCotPrecoMetaInfo
	End Function

	<ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' Each access calls CriaADODBAParameter again, so every caller receives the result of a
		''' fresh call rather than a shared instance held here.
		''' </summary>
		Public Shared ReadOnly Property [Empresa_ItCotMeta] As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItCotMeta", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [NumCot_ItCotMeta] As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCot_ItCotMeta", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property [NumPrecoMeta_ItCotMeta] As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPrecoMeta_ItCotMeta", SqlDbType.Int, 0)
			End Get
		End Property
	End Class

	<ComClass()> _
	Public Class ItensCotPrecoMetaColumnNames

		Public ReadOnly Property [Empresa_ItCotMeta] As String
			Get
				Return ColumnNames.[Empresa_ItCotMeta] 
			End Get
		End Property
		Public ReadOnly Property [NumCot_ItCotMeta] As String
			Get
				Return ColumnNames.[NumCot_ItCotMeta] 
			End Get
		End Property
		Public ReadOnly Property [NumPrecoMeta_ItCotMeta] As String
			Get
				Return ColumnNames.[NumPrecoMeta_ItCotMeta] 
			End Get
		End Property

	End Class

	<ComVisible(False)> _
	Public class ColumnNames
		''' <summary>
		''' Literal column names used for null checks, key fields, where, aggregate and join
		''' parameters.
		''' </summary>
		Public Const [Empresa_ItCotMeta] As [String] = "Empresa_ItCotMeta"
		Public Const [NumCot_ItCotMeta] As [String] = "NumCot_ItCotMeta"
		Public Const [NumPrecoMeta_ItCotMeta] As [String] = "NumPrecoMeta_ItCotMeta"
	End Class
	
	Private Class MyFields
		Public Property [Empresa_ItCotMeta] As Field
			Get
				Return Me._Empresa_ItCotMeta
			End Get
			Set(value As Field)
				Me._Empresa_ItCotMeta = value
			End Set
		End Property
		Private _Empresa_ItCotMeta As Field
		Public Property [NumCot_ItCotMeta] As Field
			Get
				Return Me._NumCot_ItCotMeta
			End Get
			Set(value As Field)
				Me._NumCot_ItCotMeta = value
			End Set
		End Property
		Private _NumCot_ItCotMeta As Field
		Public Property [NumPrecoMeta_ItCotMeta] As Field
			Get
				Return Me._NumPrecoMeta_ItCotMeta
			End Get
			Set(value As Field)
				Me._NumPrecoMeta_ItCotMeta = value
			End Set
		End Property
		Private _NumPrecoMeta_ItCotMeta As Field


	End Class

	<ComVisible(False)> _
	Public Class WhereClause
		

#Region "WhereParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property [Empresa_ItCotMeta]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Empresa_ItCotMeta], Parameters.[Empresa_ItCotMeta])
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [NumCot_ItCotMeta]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumCot_ItCotMeta], Parameters.[NumCot_ItCotMeta])
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [NumPrecoMeta_ItCotMeta]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumPrecoMeta_ItCotMeta], Parameters.[NumPrecoMeta_ItCotMeta])
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the tear-off result, so repeated reads register the condition only once until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property [Empresa_ItCotMeta]() As WhereParameter 
			Get
				If _Empresa_ItCotMeta_W Is Nothing Then
					_Empresa_ItCotMeta_W = TearOff.[Empresa_ItCotMeta]
				End If
				Return _Empresa_ItCotMeta_W
			End Get
		End Property

		Public ReadOnly Property [NumCot_ItCotMeta]() As WhereParameter 
			Get
				If _NumCot_ItCotMeta_W Is Nothing Then
					_NumCot_ItCotMeta_W = TearOff.[NumCot_ItCotMeta]
				End If
				Return _NumCot_ItCotMeta_W
			End Get
		End Property

		Public ReadOnly Property [NumPrecoMeta_ItCotMeta]() As WhereParameter 
			Get
				If _NumPrecoMeta_ItCotMeta_W Is Nothing Then
					_NumPrecoMeta_ItCotMeta_W = TearOff.[NumPrecoMeta_ItCotMeta]
				End If
				Return _NumPrecoMeta_ItCotMeta_W
			End Get
		End Property

		Private _Empresa_ItCotMeta_W As WhereParameter = Nothing
		Private _NumCot_ItCotMeta_W As WhereParameter = Nothing
		Private _NumPrecoMeta_ItCotMeta_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list. The next property read
		''' registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_ItCotMeta_W = Nothing
			_NumCot_ItCotMeta_W = Nothing
			_NumPrecoMeta_ItCotMeta_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity		
		End Sub
		
		Private _entity As BusinessEntity		
		Private _tearOff As TearOffWhereParameter

	End Class	

	<ComVisible(False)> _
	Public Class AggregateClause
	

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property [Empresa_ItCotMeta]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Empresa_ItCotMeta], Parameters.[Empresa_ItCotMeta])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where		
			
				End Get
			End Property

			Public ReadOnly Property [NumCot_ItCotMeta]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumCot_ItCotMeta], Parameters.[NumCot_ItCotMeta])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where		
			
				End Get
			End Property

			Public ReadOnly Property [NumPrecoMeta_ItCotMeta]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumPrecoMeta_ItCotMeta], Parameters.[NumPrecoMeta_ItCotMeta])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where		
			
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property [Empresa_ItCotMeta]() As AggregateParameter 
			Get
				If _Empresa_ItCotMeta_W Is Nothing Then
					_Empresa_ItCotMeta_W = TearOff.[Empresa_ItCotMeta]
				End If
				Return _Empresa_ItCotMeta_W
			End Get
		End Property

		Public ReadOnly Property [NumCot_ItCotMeta]() As AggregateParameter 
			Get
				If _NumCot_ItCotMeta_W Is Nothing Then
					_NumCot_ItCotMeta_W = TearOff.[NumCot_ItCotMeta]
				End If
				Return _NumCot_ItCotMeta_W
			End Get
		End Property

		Public ReadOnly Property [NumPrecoMeta_ItCotMeta]() As AggregateParameter 
			Get
				If _NumPrecoMeta_ItCotMeta_W Is Nothing Then
					_NumPrecoMeta_ItCotMeta_W = TearOff.[NumPrecoMeta_ItCotMeta]
				End If
				Return _NumPrecoMeta_ItCotMeta_W
			End Get
		End Property

		Private _Empresa_ItCotMeta_W As AggregateParameter = Nothing
		Private _NumCot_ItCotMeta_W As AggregateParameter = Nothing
		Private _NumPrecoMeta_ItCotMeta_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query, so the next read
		''' adds them again.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_ItCotMeta_W = Nothing
			_NumCot_ItCotMeta_W = Nothing
			_NumPrecoMeta_ItCotMeta_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity		
		End Sub		
		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter

	End Class	

	<ComVisible(False)> _
	Public class JoinClause

#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Reuses an existing condition keyed by the bare column name, and creates and adds an
			''' equality condition only when none exists. Repeated access, even through new
			''' JoinClause wrappers, never duplicates a condition.
			''' </summary>
			Public ReadOnly Property [Empresa_ItCotMeta]() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_ItCotMeta") Then
						where = Me._clause.JoinConditions("Empresa_ItCotMeta")
					Else
						where = New JoinCondition("Empresa_ItCotMeta", Parameters.[Empresa_ItCotMeta], "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotPrecoMeta")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
			
				End Get
			End Property

			Public ReadOnly Property [NumCot_ItCotMeta]() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumCot_ItCotMeta") Then
						where = Me._clause.JoinConditions("NumCot_ItCotMeta")
					Else
						where = New JoinCondition("NumCot_ItCotMeta", Parameters.[NumCot_ItCotMeta], "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotPrecoMeta")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
			
				End Get
			End Property

			Public ReadOnly Property [NumPrecoMeta_ItCotMeta]() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPrecoMeta_ItCotMeta") Then
						where = Me._clause.JoinConditions("NumPrecoMeta_ItCotMeta")
					Else
						where = New JoinCondition("NumPrecoMeta_ItCotMeta", Parameters.[NumPrecoMeta_ItCotMeta], "", WhereParameter.Operand.Equal, False, Nothing, "ItensCotPrecoMeta")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
			
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
#End Region	

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(Byval ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared condition dictionary and the cached conditions together, so later
		''' property reads rebuild the conditions instead of returning removed ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_ItCotMeta_J = Nothing
			Me._NumCot_ItCotMeta_J = Nothing
			Me._NumPrecoMeta_ItCotMeta_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal  Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc as JoinCondition
			Dim columnaName as String

			If FromJoinClause is Nothing Then
				columnaName = ColumnParameter.Name.Replace("@", "")
			Else
				columnaName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(columnaName) Then
				jc = _joinparameter.JoinConditions.Item(columnaName)

			Else
				jc = New JoinCondition(columnaName, ColumnParameter, Nothing, Operand)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

		Public ReadOnly Property [Empresa_ItCotMeta]() As JoinCondition 
			Get
				If _Empresa_ItCotMeta_J Is Nothing Then
					_Empresa_ItCotMeta_J = TearOff.[Empresa_ItCotMeta]
				End If
				Return _Empresa_ItCotMeta_J
			End Get
		End Property

		Public ReadOnly Property [NumCot_ItCotMeta]() As JoinCondition 
			Get
				If _NumCot_ItCotMeta_J Is Nothing Then
					_NumCot_ItCotMeta_J = TearOff.[NumCot_ItCotMeta]
				End If
				Return _NumCot_ItCotMeta_J
			End Get
		End Property

		Public ReadOnly Property [NumPrecoMeta_ItCotMeta]() As JoinCondition 
			Get
				If _NumPrecoMeta_ItCotMeta_J Is Nothing Then
					_NumPrecoMeta_ItCotMeta_J = TearOff.[NumPrecoMeta_ItCotMeta]
				End If
				Return _NumPrecoMeta_ItCotMeta_J
			End Get
		End Property

		Private _Empresa_ItCotMeta_J As JoinCondition = Nothing
		Private _NumCot_ItCotMeta_J As JoinCondition = Nothing
		Private _NumPrecoMeta_ItCotMeta_J As JoinCondition = Nothing

		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter		
		End Sub
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<ComVisible(False)> _
	Public class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. Otherwise each call wraps the stored JoinParameter
		''' in a new JoinClause, so the cached conditions in a JoinClause last only as long as that
		''' wrapper.
		''' </summary>
		Public Overloads Default ReadOnly Property Item(Byval JoinedAlias as String) as JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
			
				Return Nothing
			End Get
		End Property
	End Class	
End Class
