' Adds row positioning, join building, required-field validation and PessoaChavePixInfo-based
' operations to the generated entity. Writes go through one path: an info object passes
' ValidaDados and then reaches the base Insert or Alter, or AddNew copies it into the current row.
' GetInfoData copies the current row back into a new info object. Delete removes the row in the
' database and then also removes any matching row from the rows already loaded. Join definitions
' live in a JoinsProxy registered once with the Query, and JoinClause wrappers add and reuse
' conditions keyed by column text.
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Represents the PessoaChavePix table.
''' </summary>
Partial Public Class _PessoaChavePix
	
	''' <summary>
	''' An Index between 1 and RowCount - 1 makes Index MoveNext calls after Rewind, so with
	''' RowCount 5 an Index of 3 lands on the fourth row. Zero or a negative Index leaves the cursor
	''' on the first row. With RowCount 0 the first branch runs and its loop does not execute.
	''' </summary>
	Public Shadows Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An Index at or past RowCount advances RowCount - 1 times after Rewind, so the cursor
		' ends on the last row. For RowCount 5 and Index 9 that is four MoveNext calls.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins at that moment, so every join later
	''' added through it is the one the Query sees.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get	
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins	
		End Get
	End Property

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter, meaning one joined alias, and exposes its conditions and result
	''' columns. The wrapper's own caches are lost whenever a new JoinClause is created for the same
	''' alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the condition dictionary and the cached properties together. Clearing only the
		''' dictionary would leave the cached properties returning conditions that are no longer
		''' part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_pespix_J = Nothing
			_CodPes_pespix_J = Nothing
			_TipoChave_pespix_J = Nothing
			_Chave_pespix_J = Nothing
			_DataCad_pespix_J = Nothing
			_UsrCad_pespix_J = Nothing
			_AtInat_pespix_J = Nothing
			_Padrao_pespix_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim objCondition As JoinCondition
			Dim strColumn As String
			If FromJoinClause Is Nothing Then
				strColumn = ColumnParameter.Name.Replace("@", "")
			Else
				strColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' An existing condition for the same key is returned unchanged, so the Operand passed
			' on a second call for that column is ignored.
			If _joinparameter.JoinConditions.ContainsKey(strColumn) Then
				objCondition = _joinparameter.JoinConditions(strColumn)
			Else
				objCondition = New JoinCondition(strColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(objCondition)
			End If
			Return objCondition
		End Function

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Looks up and creates conditions by bare column name and tags them with the table
		''' "PessoaChavePix"; repeated reads return the dictionary entry instead of adding a
		''' duplicate.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_pespix() As JoinCondition
				Get
					Dim objCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_pespix") Then
						objCondition = _clause.JoinConditions("Num_pespix")
					Else
						objCondition = New JoinCondition("Num_pespix", _PessoaChavePix.Parameters.Num_pespix, "", WhereParameter.Operand.Equal, False, Nothing, "PessoaChavePix")
						_clause.AddJoinCondition(objCondition)
					End If
					Return objCondition
				End Get
			End Property

			Public ReadOnly Property CodPes_pespix() As JoinCondition
				Get
					Dim objCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodPes_pespix") Then
						objCondition = _clause.JoinConditions("CodPes_pespix")
					Else
						objCondition = New JoinCondition("CodPes_pespix", _PessoaChavePix.Parameters.CodPes_pespix, "", WhereParameter.Operand.Equal, False, Nothing, "PessoaChavePix")
						_clause.AddJoinCondition(objCondition)
					End If
					Return objCondition
				End Get
			End Property

			Public ReadOnly Property TipoChave_pespix() As JoinCondition
				Get
					Dim objCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoChave_pespix") Then
						objCondition = _clause.JoinConditions("TipoChave_pespix")
					Else
						objCondition = New JoinCondition("TipoChave_pespix", _PessoaChavePix.Parameters.TipoChave_pespix, "", WhereParameter.Operand.Equal, False, Nothing, "PessoaChavePix")
						_clause.AddJoinCondition(objCondition)
					End If
					Return objCondition
				End Get
			End Property

			Public ReadOnly Property Chave_pespix() As JoinCondition
				Get
					Dim objCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Chave_pespix") Then
						objCondition = _clause.JoinConditions("Chave_pespix")
					Else
						objCondition = New JoinCondition("Chave_pespix", _PessoaChavePix.Parameters.Chave_pespix, "", WhereParameter.Operand.Equal, False, Nothing, "PessoaChavePix")
						_clause.AddJoinCondition(objCondition)
					End If
					Return objCondition
				End Get
			End Property

			Public ReadOnly Property DataCad_pespix() As JoinCondition
				Get
					Dim objCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_pespix") Then
						objCondition = _clause.JoinConditions("DataCad_pespix")
					Else
						objCondition = New JoinCondition("DataCad_pespix", _PessoaChavePix.Parameters.DataCad_pespix, "", WhereParameter.Operand.Equal, False, Nothing, "PessoaChavePix")
						_clause.AddJoinCondition(objCondition)
					End If
					Return objCondition
				End Get
			End Property

			Public ReadOnly Property UsrCad_pespix() As JoinCondition
				Get
					Dim objCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrCad_pespix") Then
						objCondition = _clause.JoinConditions("UsrCad_pespix")
					Else
						objCondition = New JoinCondition("UsrCad_pespix", _PessoaChavePix.Parameters.UsrCad_pespix, "", WhereParameter.Operand.Equal, False, Nothing, "PessoaChavePix")
						_clause.AddJoinCondition(objCondition)
					End If
					Return objCondition
				End Get
			End Property

			Public ReadOnly Property AtInat_pespix() As JoinCondition
				Get
					Dim objCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("AtInat_pespix") Then
						objCondition = _clause.JoinConditions("AtInat_pespix")
					Else
						objCondition = New JoinCondition("AtInat_pespix", _PessoaChavePix.Parameters.AtInat_pespix, "", WhereParameter.Operand.Equal, False, Nothing, "PessoaChavePix")
						_clause.AddJoinCondition(objCondition)
					End If
					Return objCondition
				End Get
			End Property

			Public ReadOnly Property Padrao_pespix() As JoinCondition
				Get
					Dim objCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Padrao_pespix") Then
						objCondition = _clause.JoinConditions("Padrao_pespix")
					Else
						objCondition = New JoinCondition("Padrao_pespix", _PessoaChavePix.Parameters.Padrao_pespix, "", WhereParameter.Operand.Equal, False, Nothing, "PessoaChavePix")
						_clause.AddJoinCondition(objCondition)
					End If
					Return objCondition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Cached after the first read; ClearJoinConditions resets the cache.
		''' </summary>
		Public ReadOnly Property Num_pespix() As JoinCondition
			Get
				If _Num_pespix_J Is Nothing Then
					_Num_pespix_J = TearOff.Num_pespix
				End If
				Return _Num_pespix_J
			End Get
		End Property

		Public ReadOnly Property CodPes_pespix() As JoinCondition
			Get
				If _CodPes_pespix_J Is Nothing Then
					_CodPes_pespix_J = TearOff.CodPes_pespix
				End If
				Return _CodPes_pespix_J
			End Get
		End Property

		Public ReadOnly Property TipoChave_pespix() As JoinCondition
			Get
				If _TipoChave_pespix_J Is Nothing Then
					_TipoChave_pespix_J = TearOff.TipoChave_pespix
				End If
				Return _TipoChave_pespix_J
			End Get
		End Property

		Public ReadOnly Property Chave_pespix() As JoinCondition
			Get
				If _Chave_pespix_J Is Nothing Then
					_Chave_pespix_J = TearOff.Chave_pespix
				End If
				Return _Chave_pespix_J
			End Get
		End Property

		Public ReadOnly Property DataCad_pespix() As JoinCondition
			Get
				If _DataCad_pespix_J Is Nothing Then
					_DataCad_pespix_J = TearOff.DataCad_pespix
				End If
				Return _DataCad_pespix_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_pespix() As JoinCondition
			Get
				If _UsrCad_pespix_J Is Nothing Then
					_UsrCad_pespix_J = TearOff.UsrCad_pespix
				End If
				Return _UsrCad_pespix_J
			End Get
		End Property

		Public ReadOnly Property AtInat_pespix() As JoinCondition
			Get
				If _AtInat_pespix_J Is Nothing Then
					_AtInat_pespix_J = TearOff.AtInat_pespix
				End If
				Return _AtInat_pespix_J
			End Get
		End Property

		Public ReadOnly Property Padrao_pespix() As JoinCondition
			Get
				If _Padrao_pespix_J Is Nothing Then
					_Padrao_pespix_J = TearOff.Padrao_pespix
				End If
				Return _Padrao_pespix_J
			End Get
		End Property

		Private _Num_pespix_J As JoinCondition = Nothing
		Private _CodPes_pespix_J As JoinCondition = Nothing
		Private _TipoChave_pespix_J As JoinCondition = Nothing
		Private _Chave_pespix_J As JoinCondition = Nothing
		Private _DataCad_pespix_J As JoinCondition = Nothing
		Private _UsrCad_pespix_J As JoinCondition = Nothing
		Private _AtInat_pespix_J As JoinCondition = Nothing
		Private _Padrao_pespix_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

	<ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on every read, so TearOff and the cached condition fields do
		''' not carry over between indexer reads. The conditions themselves persist, because they
		''' live in the JoinParameter. An unknown alias gives Nothing, so the caller must check
		''' before use.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region
	
#Region "Busines Rules and Validation"
	''' <summary>
	''' The only check performed is the required-field test; Throw with no argument rethrows the
	''' original exception with its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objPessoaChavePixInfo As PessoaChavePixInfo)
		Try
			ValidaDadosNotNull(objPessoaChavePixInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_pespix As Int32)

	End Sub

	''' <summary>
	''' Gathers every missing required field before throwing, so one exception reports all of them.
	''' The integer and byte fields are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(Byval objPessoaChavePixInfo As PessoaChavePixInfo)

		Dim strCampos as String = ""
		Try
		
			If (objPessoaChavePixInfo.Chave_pespix Is Nothing) Then
				' Each missing field appends its column name and a comma. For example, a missing
				' Chave_pespix and UsrCad_pespix give "Chave_pespix,UsrCad_pespix,".
				strCampos &= "Chave_pespix,"
			End If
			' DataCad_pespix counts as missing when it equals the date that CDate produces from
			' this midnight literal.
			If (objPessoaChavePixInfo.DataCad_pespix = CDate("#12:00:00 AM#")) Then
				strCampos &= "DataCad_pespix,"
			End If
			If (objPessoaChavePixInfo.UsrCad_pespix Is Nothing) Then
				strCampos &= "UsrCad_pespix,"
			End If
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If

		Catch e As Exception
			Throw  
		End Try

	End Sub

#End Region		

#Region "Insert, Update, Delete, Load and Query Methods"    
    
	''' <summary>
	''' Validates first and then picks the target row. When rows are already loaded, it searches for
	''' the info's key and appends a new row only if the search ends at EOF; otherwise it overwrites
	''' the found row. When no rows are loaded, it always appends a new row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPessoaChavePixInfo As PessoaChavePixInfo)
    Try
		 ValidaDados(objPessoaChavePixInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objPessoaChavePixInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

		' Num_pespix is not copied, because it is the identity column and the insert command
		' returns it as an output value.
		Me.CodPes_pespix = objPessoaChavePixInfo.CodPes_pespix 
		Me.TipoChave_pespix = objPessoaChavePixInfo.TipoChave_pespix 
		Me.Chave_pespix = objPessoaChavePixInfo.Chave_pespix 
		Me.DataCad_pespix = objPessoaChavePixInfo.DataCad_pespix 
		Me.UsrCad_pespix = objPessoaChavePixInfo.UsrCad_pespix 
		Me.AtInat_pespix = objPessoaChavePixInfo.AtInat_pespix 
		Me.Padrao_pespix = objPessoaChavePixInfo.Padrao_pespix 
    Catch e As Exception
        Throw 
    End Try

	End Sub

	Public Function Insert(ByVal objPessoaChavePixInfo As PessoaChavePixInfo) As Int32

		Try

			ValidaDados(objPessoaChavePixInfo)
			MyBase.Insert(objPessoaChavePixInfo)

			' Returns whatever Num_pespix holds on the info object after MyBase.Insert has run.
			Return objPessoaChavePixInfo.Num_pespix
		
		Catch e As Exception
			Throw 
		End Try
		
	End Function
	
	Public Shadows Sub Alter(ByVal objPessoaChavePixInfo As PessoaChavePixInfo)

		Try

			ValidaDados(objPessoaChavePixInfo)
			' Alter applies the same validation as Insert before handing the info object to the
			' base class.
			MyBase.Alter(objPessoaChavePixInfo)

		Catch e As Exception
			Throw 
		End Try

	End Sub	
	
	Public Overloads Sub Delete(ByVal Num_pespix As Int32)

		Try

			ValidaDELETE(Num_pespix)

			' Only the key is set on this info object, which is all the delete path reads from it.
			Dim objPessoaChavePixInfo As New PessoaChavePixInfo()
						objPessoaChavePixInfo.Num_pespix = Num_pespix

			Delete(objPessoaChavePixInfo)

		 Catch e As Exception
			Throw 
		End Try

	End Sub

	Public Overloads Sub Delete(ByVal objPessoaChavePixInfo As PessoaChavePixInfo)

		Dim objPessoaChavePix As New PessoaChavePix()
		Try

			ValidaDELETE(objPessoaChavePixInfo.Num_pespix)
			' The database delete happens first. The block below then keeps the rows already
			' loaded in step with it.
			MyBase.Delete(objPessoaChavePixInfo)
		
			If MyBase.RowCount <> 0 Then
				' The current position and filter are saved because FindByPrimaryKey moves the
				' cursor; they are restored after the local removal.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim key As New PessoaChavePixInfo
				key.Num_pespix=objPessoaChavePixInfo.Num_pespix 
				MyBase.FindByPrimaryKey(key)

				If Not (Me.DefaultView.EOF) Then					
					' Removes the matching loaded row and accepts that change at once, so the row
					' does not stay behind as a pending deletion.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)	
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch e As Exception
			Throw 
		End Try	

	End Sub
	
	Public Function GetInfoData() As PessoaChavePixInfo
	
		Dim objPessoaChavePixInfo As New PessoaChavePixInfo()
		' Fields are copied only when the view is at neither EOF nor BOF, that is, when there
		' is a current row. Otherwise an info object with default values is returned,
		' Num_pespix zero.
		If  Not Me.DefaultView.EOF  AndAlso Not Me.DefaultView.BOF Then
					
			objPessoaChavePixInfo.Num_pespix =Me.Num_pespix
			objPessoaChavePixInfo.CodPes_pespix =Me.CodPes_pespix
			objPessoaChavePixInfo.TipoChave_pespix =Me.TipoChave_pespix
			objPessoaChavePixInfo.Chave_pespix =Me.Chave_pespix
			objPessoaChavePixInfo.DataCad_pespix =Me.DataCad_pespix
			objPessoaChavePixInfo.UsrCad_pespix =Me.UsrCad_pespix
			objPessoaChavePixInfo.AtInat_pespix =Me.AtInat_pespix
			objPessoaChavePixInfo.Padrao_pespix =Me.Padrao_pespix
		End If
	
	 	Return objPessoaChavePixInfo
		
	End Function
	
#End Region  	

End Class
