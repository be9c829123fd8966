' Maps the InconsistenciasDeTela table onto a SqlClientEntity. Typed properties read and write the
' three columns of the current row, and the insert, update and delete command builders turn the
' same three parameters into ADO text commands. Loading goes through LoadAll or LoadByPrimaryKey,
' and both pass SQL to LoadFromSql on the base class. The nested WhereClause, AggregateClause and
' JoinClause types add parameters to the base entity's Query and cache the first one made per
' column, so repeated reads reuse it until a reset. AddNew, Insert and Alter taking an
' InconsistenciasDeTelaInfo first check that Campo_IDT and Mensagem_IDT are present before
' delegating to the base class, and Delete also removes the matching row from the loaded view.
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Public MustInherit Class _InconsistenciasDeTela
	Inherits SqlClientEntity
		
	''' <summary>
	''' One Field slot per column; every column property passes its slot, together with the column
	''' name, to GetField.
	''' </summary>
	Private fields As New MyFields

	''' <summary>
	''' Both are created lazily by Where and Aggregate and live as long as this entity, so the
	''' parameters they cache persist across queries until the matching reset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing	

        
	''' <summary>
	''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the insert and delete
	''' command text, so it must be set before any of them run.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "InconsistenciasDeTela"
	End Sub

	#Region "AddNew"
	''' <summary>
	''' Adds a blank row with no validation; the overload taking an info object validates first and
	''' may reuse an existing row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
	#End Region

	#Region "LoadAll Methods"
	Public Function LoadAll() As Boolean
        ' Reads every row of the table, with no filter and no parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
	#End Region

	#Region "LoadByPrimaryKey Methods"
	''' <summary>
	''' Builds the parameter declarations for the single key value, then the SELECT, and loads the
	''' result into this entity; it returns whatever LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Campo_IDT As String) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""

		 listaParametros.Add(_InconsistenciasDeTela.Parameters.Campo_IDT,Campo_IDT)

		Dim _cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' _WhereString is still empty at this point, so this text ends at WHERE; the key condition
		' is appended only in the final call.
		_cmd = _cmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString

		' The key condition text comes from the base class and is concatenated after WHERE in the
		' call below.
		_WhereString = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(_cmd + _WhereString, listaParametros)
	End Function
	#End Region
	' -----------------------------------------------------------------------
	'/// <summary>
	'///  Retrieves an instance of InconsistenciasDeTelaColumnNames who may be used
	'///  to enumerate the columns that compose this table.
	'/// </summary>
	' -----------------------------------------------------------------------
	
	Private COMcolumnNames As InconsistenciasDeTelaColumnNames	

	''' <summary>
	''' Builds the column-name helper on the first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As InconsistenciasDeTelaColumnNames
		If COMcolumnNames Is Nothing Then
			COMcolumnNames = New InconsistenciasDeTelaColumnNames
		End If
		
		Return COMcolumnNames
	End Function
		
	#Region "Column Properties"
    ''' <summary>
    ''' Typed accessors for the current row; each passes its MyFields slot and column name to
    ''' GetField and converts with GetString or SetString.
    ''' </summary>
    Public Overridable Property Campo_IDT As String
        Get
            Return GetString(MyBase.GetField(fields.Campo_IDT, "Campo_IDT"))
        End Get
        Set(ByVal value As String)
            SetString(MyBase.GetField(fields.Campo_IDT, "Campo_IDT"), value)
        End Set
    End Property

    Public Overridable Property Mensagem_IDT As String
        Get
            Return GetString(MyBase.GetField(fields.Mensagem_IDT, "Mensagem_IDT"))
        End Get
        Set(ByVal value As String)
            SetString(MyBase.GetField(fields.Mensagem_IDT, "Mensagem_IDT"), value)
        End Set
    End Property

    Public Overridable Property ValorCorreto_IDT As String
        Get
            Return GetString(MyBase.GetField(fields.ValorCorreto_IDT, "ValorCorreto_IDT"))
        End Get
        Set(ByVal value As String)
            SetString(MyBase.GetField(fields.ValorCorreto_IDT, "ValorCorreto_IDT"), value)
        End Set
    End Property


	''' <summary>
	''' The s_ variants map a null column to an empty string on read, and an empty string to a null
	''' column on write, so an empty string cannot be stored through them; other values go through
	''' the typed property.
	''' </summary>
	Public Overridable Property s_Campo_IDT As String		
		Get
			If Me.IsColumnNull("Campo_IDT") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(fields.Campo_IDT, "Campo_IDT"))
			End If
		End Get		
		Set	
			If (String.Empty = value) Then
				SetColumnNull("Campo_IDT")
			Else
				Me.Campo_IDT = SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Mensagem_IDT As String		
		Get
			If Me.IsColumnNull("Mensagem_IDT") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(fields.Mensagem_IDT, "Mensagem_IDT"))
			End If
		End Get		
		Set	
			If (String.Empty = value) Then
				SetColumnNull("Mensagem_IDT")
			Else
				Me.Mensagem_IDT = SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ValorCorreto_IDT As String		
		Get
			If Me.IsColumnNull("ValorCorreto_IDT") Then
				Return String.Empty
			Else
				Return GetStringAsString(MyBase.GetField(fields.ValorCorreto_IDT, "ValorCorreto_IDT"))
			End If
		End Get		
		Set	
			If (String.Empty = value) Then
				SetColumnNull("ValorCorreto_IDT")
			Else
				Me.ValorCorreto_IDT = SetStringAsString(value)
			End If
		End Set
	End Property


	#End Region	
	
	#Region "Where Clause"
	''' <summary>
	''' Created on first access and bound to this entity; parameters added through it go into the
	''' base Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)				
			End If

			Return _whereClause
		End Get
	End Property	

		
	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Same lazy pattern as Where, but for aggregate parameters.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)				
			End If

		Return _aggregateClause
		End Get
	End Property
		
	#End Region	
	
	''' <summary>
	''' The column list and the placeholders are both derived from the parameters CreateParameters
	''' appended, so they stay in the same order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim cmdColunas As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmdParametros As System.Text.StringBuilder = New System.Text.StringBuilder

        With cmd
            .CommandType = CommandTypeEnum.adCmdText
            'parameters
            CreateParameters(cmd)

            ' Each parameter name, minus its @, becomes a bracketed column and adds one ?
            ' placeholder. With the three parameters, the builders hold
            ' [Campo_IDT],[Mensagem_IDT],[ValorCorreto_IDT], and ?,?,?, before trimming.
            For Each param As Parameter In cmd.Parameters
                cmdColunas.Append("[")
                cmdColunas.Append(param.Name.Replace("@", ""))
                cmdColunas.Append("],")
                cmdParametros.Append("?,")
            Next

            ' ToString(0, Length - 1) drops only the trailing comma; CreateParameters always
            ' appends three parameters, so neither builder is empty here.
            .CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdColunas.ToString(0, cmdColunas.Length - 1), cmdParametros.ToString(0, cmdParametros.Length - 1))
        End With

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same three parameters as the insert; the statement text comes from GetSQLUpdate on
    ''' the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        With cmd
            .CommandType = CommandTypeEnum.adCmdText
            'parameters
            CreateParameters(cmd)
            'Definir a expressão que será executada
            .CommandText = GetSQLUpdate(cmd.Parameters)
        End With
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmdWhere As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = New Command
        With cmd
            .CommandType = CommandTypeEnum.adCmdText
            'parameters
            .Parameters.Append(_InconsistenciasDeTela.Parameters.Campo_IDT)
            .CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            ' The DELETE statement is appended after the declaration text, so the declarations
            ' come first in CommandText.
            .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes the column order in the INSERT and the order of its ? placeholders; no
    ''' values are set here.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_InconsistenciasDeTela.Parameters.Campo_IDT)
        cmd.Parameters.Append(_InconsistenciasDeTela.Parameters.Mensagem_IDT)
        cmd.Parameters.Append(_InconsistenciasDeTela.Parameters.ValorCorreto_IDT)
    End Sub


	#Region "GetPrimaryKeyFields"
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key is the single column Campo_IDT.
		Return New String() {"Campo_IDT"}
	End Function
	#End Region

	#Region "Item - Use for GoTo"
	''' <summary>
	''' Positions the cursor by rewinding and stepping forward Index times. Index 2 takes two
	''' MoveNext calls and lands on the third row. Index 0 or less stays on the first row. Index at
	''' or past RowCount steps RowCount - 1 times.
	''' </summary>
	Public Sub Item(Index As Int32)
	    
        If(Index >= Me.RowCount) Then
            Me.Rewind()
            ' Example: RowCount 5 and Index 9 run i from 0 to 3, four MoveNext calls, landing on
            ' the fifth row. With RowCount 0 any Index of 0 or more takes this branch, and the
            ' loop does not run.
            For i As Int32 = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next            
        ElseIf (Index <= 0) Then
            Me.Rewind()            
        Else
            Me.Rewind()
            For i As Int32 = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
        
	End Sub
	#End Region

	#Region "Joins"

	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the joins list; its column properties return join conditions
	''' keyed by column name, creating and registering each one on first use.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
	
		
		#Region "JoinClause TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>Public class TearOffJoinParameter

			#Region "Campo_IDT"
			Public ReadOnly Property Campo_IDT() As JoinCondition
				Get
					' The JoinParameter's condition dictionary decides: an existing entry is
					' returned, otherwise a new Equal condition with the column's parameter is
					' built and added, so repeated reads never add duplicates.
					If _clause.JoinConditions.ContainsKey("Campo_IDT") Then
						return DirectCast(_clause.JoinConditions("Campo_IDT"),JoinCondition)
					Else
						Dim condicao As JoinCondition = New JoinCondition("Campo_IDT", _InconsistenciasDeTela.Parameters.Campo_IDT, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condicao)
						return condicao
					End If
				End Get
			End Property
			#End Region	

			#Region "Mensagem_IDT"
			Public ReadOnly Property Mensagem_IDT() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Mensagem_IDT") Then
						return DirectCast(_clause.JoinConditions("Mensagem_IDT"),JoinCondition)
					Else
						Dim condicao As JoinCondition = New JoinCondition("Mensagem_IDT", _InconsistenciasDeTela.Parameters.Mensagem_IDT, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condicao)
						return condicao
					End If
				End Get
			End Property
			#End Region	

			#Region "ValorCorreto_IDT"
			Public ReadOnly Property ValorCorreto_IDT() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValorCorreto_IDT") Then
						return DirectCast(_clause.JoinConditions("ValorCorreto_IDT"),JoinCondition)
					Else
						Dim condicao As JoinCondition = New JoinCondition("ValorCorreto_IDT", _InconsistenciasDeTela.Parameters.ValorCorreto_IDT, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						_clause.AddJoinCondition(condicao)
						return condicao
					End If
				End Get
			End Property
			#End Region	


			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Created on first access, over the same JoinParameter this clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Passes the column name straight to the JoinParameter, to be included in the result from
		''' the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears both the JoinParameter's dictionary and the cached fields below; clearing only
		''' the dictionary would leave the properties returning conditions that are no longer
		''' registered.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Campo_IDT_J = Nothing
			Me._Mensagem_IDT_J = Nothing
			Me._ValorCorreto_IDT_J = Nothing
		End Sub


		''' <summary>
		''' Adiciona uma condição unindo duas tabelas.
		''' </summary>
		''' <param name="FromJoinClause">Objeto que representa a tabela que esta sendo unida.</param>
		''' <param name="ColumnParameter">Parâmetro que representa uma coluna da tabela sendo unida.</param>
		''' <param name="Operand">Tipo de Comparação</param>
		''' <returns></returns>
		''' <remarks>Caso a condição já exista o mesmo objeto é retornado e nenhum objeto é criado.</remarks>
		Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter as Parameter,Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			
			Dim AliasedColumn As String
			' Key example: alias T2 and parameter @Campo_IDT give [T2].[Campo_IDT]. The alias
			' comes from the other clause, so conditions against different joined tables get
			' different keys.
			AliasedColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			
			' A matching key returns the existing condition, even when a different Operand was
			' passed this time.
			If (Me._joinparameter.JoinConditions.ContainsKey(AliasedColumn)) Then
				return Me._joinparameter.JoinConditions.Item(AliasedColumn)
			Else
				Dim novaCondicao As JoinCondition

				novaCondicao= New JoinCondition(AliasedColumn,ColumnParameter,"",Operand,false,Nothing,Nothing)
				Me._joinparameter.AddJoinCondition(novaCondicao)
				Return novaCondicao
			End If
		End Function

			
		#Region "Join Conditions"
		#Region "Campo_IDT"
		''' <summary>
		''' Cached per JoinClause instance; the tear-off also checks the dictionary, so a fresh
		''' JoinClause over the same JoinParameter gets the same registered condition.
		''' </summary>
		Public ReadOnly Property Campo_IDT() As JoinCondition
			Get
				If _Campo_IDT_J Is Nothing Then
					_Campo_IDT_J = TearOff.Campo_IDT
				End If
				Return _Campo_IDT_J
			End Get
		End Property
		#End Region

		#Region "Mensagem_IDT"
		Public ReadOnly Property Mensagem_IDT() As JoinCondition
			Get
				If _Mensagem_IDT_J Is Nothing Then
					_Mensagem_IDT_J = TearOff.Mensagem_IDT
				End If
				Return _Mensagem_IDT_J
			End Get
		End Property
		#End Region

		#Region "ValorCorreto_IDT"
		Public ReadOnly Property ValorCorreto_IDT() As JoinCondition
			Get
				If _ValorCorreto_IDT_J Is Nothing Then
					_ValorCorreto_IDT_J = TearOff.ValorCorreto_IDT
				End If
				Return _ValorCorreto_IDT_J
			End Get
		End Property
		#End Region


		#End Region	
		
		Private _Campo_IDT_J As JoinCondition = Nothing
		Private _Mensagem_IDT_J As JoinCondition = Nothing
		Private _ValorCorreto_IDT_J As JoinCondition = Nothing
		
		Private _joinparameter as JoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	End Class
	#End Region

	''' <summary>
	''' Adds a string indexer over ListJoinsParameter that wraps the stored JoinParameter in a
	''' JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Retrieves the JoinClause related to a joined entity, in order to alter its properties.
		''' </summary>
		''' <param name="JoinedAlias">Alias (When setted) or TypeName of the expanded entity.</param>
		''' <returns></returns>
		Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If (MyBase.Contains(JoinedAlias)) Then
					' A new JoinClause is built on each read, so its cached fields start empty
					' every time; the conditions themselves live in the JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias returns Nothing rather than throwing, so callers must check
					' the result before using it.
					return Nothing
				End If
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The first read creates the proxy and registers it with the base Query through SetJoins;
	''' later reads return that same registered instance.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

    #End Region    

	#Region "Class Property Declarations"

	''' <summary>
	''' Runs the null checks; Throw with no argument rethrows the caught exception unchanged.
	''' </summary>
	Private Sub ValidaDados(objInconsistenciasDeTelaInfo As InconsistenciasDeTelaInfo)

		Try	
			ValidaDadosNotNull(objInconsistenciasDeTelaInfo)
		Catch Exc As Exception
			Throw 
		End Try


	End Sub

	Private Sub ValidaDELETE(Campo_IDT As String)
	End Sub


	''' <summary>
	''' Collects every missing required column before throwing, so one exception names them all.
	''' With both Campo_IDT and Mensagem_IDT Nothing, the list is Campo_IDT,Mensagem_IDT, including
	''' the trailing comma. ValorCorreto_IDT is not checked and may be Nothing.
	''' </summary>
	Private Sub ValidaDadosNotNull(objInconsistenciasDeTelaInfo As InconsistenciasDeTelaInfo)
		Dim pCamposNull As String 

		pCamposNull = ""

		Try	

		
		
		If (objInconsistenciasDeTelaInfo.Campo_IDT is Nothing) Then
			pCamposNull = pCamposNull + "Campo_IDT" + ","
		End If
		If (objInconsistenciasDeTelaInfo.Mensagem_IDT is Nothing) Then
			pCamposNull = pCamposNull + "Mensagem_IDT" + ","
		End If

		If (pCamposNull <> "") Then
			Throw New ExceptionValoresInvalidos("",pCamposNull)
		End If

		Catch Exc As Exception
			Throw 
		End Try

	End Sub

	''' <summary>
	''' Validates, then positions on a row to fill. When rows are loaded, it seeks the key and adds
	''' a row only if none matches, so an existing row with the same Campo_IDT is overwritten in
	''' place.
	''' </summary>
	Public Overloads Sub AddNew(objInconsistenciasDeTelaInfo As InconsistenciasDeTelaInfo)
		Try	
			ValidaDados(objInconsistenciasDeTelaInfo)

            If (Me.RowCount <> 0) Then
                ' Se não encontrar, cria um novo registro

                Me.FindByPrimaryKey(objInconsistenciasDeTelaInfo)

                ' EOF after the seek means no loaded row has this key.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' Se RowCount for 0, então não há registro. Cria um novo
                MyBase.AddNew()
            End If

			
			Campo_IDT = objInconsistenciasDeTelaInfo.Campo_IDT
			Mensagem_IDT = objInconsistenciasDeTelaInfo.Mensagem_IDT
			' A null ValorCorreto_IDT on the info object is copied as a column null, not through
			' the string property.
			If objInconsistenciasDeTelaInfo.IsColumnNull(objInconsistenciasDeTelaInfo.ColumnNames().ValorCorreto_IDT) Then
				SetColumnNull(objInconsistenciasDeTelaInfo.ColumnNames().ValorCorreto_IDT)
			Else
				ValorCorreto_IDT = objInconsistenciasDeTelaInfo.ValorCorreto_IDT
			End If

		Catch Exc As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Validates the required columns, then hands the info object to the base Insert.
	''' </summary>
	Public Sub Insert(objInconsistenciasDeTelaInfo As InconsistenciasDeTelaInfo)
		Try	
			ValidaDados(objInconsistenciasDeTelaInfo)

			MyBase.Insert(objInconsistenciasDeTelaInfo)

		Catch Exc As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same validation as Insert before the base Alter.
	''' </summary>
	Public Sub Alter(objInconsistenciasDeTelaInfo As InconsistenciasDeTelaInfo)
		Try	
			ValidaDados(objInconsistenciasDeTelaInfo)

			MyBase.Alter(objInconsistenciasDeTelaInfo)
		Catch Exc As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Wraps the key in a new info object with only Campo_IDT set, and calls the overload below.
	''' </summary>
	Public Sub Delete(Campo_IDT As String)
		Try
			ValidaDELETE(Campo_IDT)

			Dim pObjInconsistenciasDeTelaInfo As InconsistenciasDeTelaInfo

			pObjInconsistenciasDeTelaInfo = New InconsistenciasDeTelaInfo

			pObjInconsistenciasDeTelaInfo.Campo_IDT = Campo_IDT

			Delete(pObjInconsistenciasDeTelaInfo)
		Catch Exc As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class first. Then, if rows are loaded, it also removes the matching
	''' row from the local view.
	''' </summary>
	Public Sub Delete(objInconsistenciasDeTelaInfo As InconsistenciasDeTelaInfo)
        Dim pInconsistenciasDeTela As InconsistenciasDeTela
        pInconsistenciasDeTela = New InconsistenciasDeTela

		Try	
			ValidaDELETE(objInconsistenciasDeTelaInfo.Campo_IDT)

			MyBase.Delete(objInconsistenciasDeTelaInfo)

			' With no rows loaded there is no local row to remove.
			If Me.RowCount = 0 Then
				Exit Sub
			End If

			' Paired with RestaurarPosicaoFiltro at the end, around the seek and local removal
			' below.
			Me.ArmazenarPosicaoEFiltro()

			Dim pobjInconsistenciasDeTelaInfo As InconsistenciasDeTelaInfo
			pobjInconsistenciasDeTelaInfo = New InconsistenciasDeTelaInfo

			pobjInconsistenciasDeTelaInfo.Campo_IDT = objInconsistenciasDeTelaInfo.Campo_IDT

			Me.FindByPrimaryKey(pobjInconsistenciasDeTelaInfo)

			' The view row is deleted and AcceptChanges called only when the key is found; a
			' missing row is ignored.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete
				Me.AcceptChanges
			End If

			Me.RestaurarPosicaoFiltro()
		Catch Exc As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Returns an info object that stays empty when there is no current row.
	''' </summary>
	Public Function GetInfoData() As InconsistenciasDeTelaInfo
        Dim pInconsistenciasDeTelaInfo As New InconsistenciasDeTelaInfo

        ' The copy is skipped when the view is at EOF or BOF, where there is no current row.
        ' Otherwise the current row's values are used.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            pInconsistenciasDeTelaInfo.Campo_IDT = Campo_IDT
            pInconsistenciasDeTelaInfo.Mensagem_IDT = Mensagem_IDT
            ' ValorCorreto_IDT is copied only when it is not null; otherwise the info field is
            ' left unset.
            If Not Me.IsColumnNull("ValorCorreto_IDT") Then
                pInconsistenciasDeTelaInfo.ValorCorreto_IDT = ValorCorreto_IDT
            End If

        End If

        Return pInconsistenciasDeTelaInfo
	End Function

	#End Region


	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, with the column's SQL type and size:
	''' Campo_IDT NChar 20, Mensagem_IDT NVarChar 250, ValorCorreto_IDT NVarChar 20.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
	
		Public Shared ReadOnly Property Campo_IDT As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Campo_IDT", SqlDbType.NChar, 20)					
			End Get
		End Property

		Public Shared ReadOnly Property Mensagem_IDT As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mensagem_IDT", SqlDbType.NVarChar, 250)					
			End Get
		End Property

		Public Shared ReadOnly Property ValorCorreto_IDT As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorCorreto_IDT", SqlDbType.NVarChar, 20)					
			End Get
		End Property


	End Class
	#End Region


	#Region "InconsistenciasDeTelaColumnNames"
	''' <summary>
	''' Exposes the ColumnNames constants as instance properties; ComClass makes this class visible
	''' to COM, while ColumnNames is marked ComVisible(False).
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class InconsistenciasDeTelaColumnNames

		Public ReadOnly Property Campo_IDT As String
			Get
				Return ColumnNames.Campo_IDT
			End Get
		End Property
		Public ReadOnly Property Mensagem_IDT As String
			Get
				Return ColumnNames.Mensagem_IDT
			End Get
		End Property
		Public ReadOnly Property ValorCorreto_IDT As String
			Get
				Return ColumnNames.ValorCorreto_IDT
			End Get
		End Property

	End Class
	#End Region	


	#Region "ColumnNames"
	''' <summary>
	''' Column names as constants, used by the where and aggregate tear-offs and by the COM
	''' column-name class.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		Public Const Campo_IDT As String = "Campo_IDT"
		Public Const Mensagem_IDT As String = "Mensagem_IDT"
		Public Const ValorCorreto_IDT As String = "ValorCorreto_IDT"
	End Class
	#End Region


	#Region "MyFields"
	Private Class MyFields
		Private _Campo_IDT As UAUADODB.Field
		Private _Mensagem_IDT As UAUADODB.Field
		Private _ValorCorreto_IDT As UAUADODB.Field

		Public Property Campo_IDT As UAUADODB.Field
			Get
				Return _Campo_IDT
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Campo_IDT = value
			End Set
		End Property

		Public Property Mensagem_IDT As UAUADODB.Field
			Get
				Return _Mensagem_IDT
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Mensagem_IDT = value
			End Set
		End Property

		Public Property ValorCorreto_IDT As UAUADODB.Field
			Get
				Return _ValorCorreto_IDT
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValorCorreto_IDT = value
			End Set
		End Property
	End Class
	#End Region


	#Region "Where Clause"
    ''' <summary>
    ''' Builds filter parameters for this entity's Query. Each tear-off read adds a new
    ''' WhereParameter, and the properties below cache the first one, so a column is added once
    ''' until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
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

        #Region "WhereParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>Public class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
	
			#Region "Campo_IDT"
			Public ReadOnly Property Campo_IDT() As WhereParameter
				Get
					' Not cached here: every read builds and registers another parameter, so two
					' reads add two conditions for the column.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Campo_IDT, Parameters.Campo_IDT)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property
			#End Region	

			#Region "Mensagem_IDT"
			Public ReadOnly Property Mensagem_IDT() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Mensagem_IDT, Parameters.Mensagem_IDT)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property
			#End Region	

			#Region "ValorCorreto_IDT"
			Public ReadOnly Property ValorCorreto_IDT() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorCorreto_IDT, Parameters.ValorCorreto_IDT)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property
			#End Region	


        Private _clause as WhereClause
		End Class
		#End Region	

		#Region "Where Clause Properties"
			
		' ---------------------------------------------------------------------
		'  InconsistenciasDeTela.Campo_IDT
		' ---------------------------------------------------------------------
		Public ReadOnly Property Campo_IDT() As WhereParameter 
			Get
				if _Campo_IDT_W Is Nothing then
					_Campo_IDT_W = TearOff.Campo_IDT
				End if
				Return _Campo_IDT_W
			End Get
		End Property

		Private _Campo_IDT_W As WhereParameter = Nothing
		' ---------------------------------------------------------------------
		'  InconsistenciasDeTela.Mensagem_IDT
		' ---------------------------------------------------------------------
		Public ReadOnly Property Mensagem_IDT() As WhereParameter 
			Get
				if _Mensagem_IDT_W Is Nothing then
					_Mensagem_IDT_W = TearOff.Mensagem_IDT
				End if
				Return _Mensagem_IDT_W
			End Get
		End Property

		Private _Mensagem_IDT_W As WhereParameter = Nothing
		' ---------------------------------------------------------------------
		'  InconsistenciasDeTela.ValorCorreto_IDT
		' ---------------------------------------------------------------------
		Public ReadOnly Property ValorCorreto_IDT() As WhereParameter 
			Get
				if _ValorCorreto_IDT_W Is Nothing then
					_ValorCorreto_IDT_W = TearOff.ValorCorreto_IDT
				End if
				Return _ValorCorreto_IDT_W
			End Get
		End Property

		Private _ValorCorreto_IDT_W As WhereParameter = Nothing
		#End Region	

		''' <summary>
		''' Clears the cached parameters together with the Query's where list; clearing only one
		''' would leave cached parameters that are no longer in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Campo_IDT_W = Nothing
		_Mensagem_IDT_W = Nothing
		_ValorCorreto_IDT_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class

	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, but for aggregate parameters added to the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

    #Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
	
			Public ReadOnly Property Campo_IDT() As AggregateParameter
				Get
					' Each read adds another AggregateParameter to the Query; the cached
					' properties below avoid that on repeated use.
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Campo_IDT, Parameters.Campo_IDT)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Mensagem_IDT() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_IDT, Parameters.Mensagem_IDT)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property ValorCorreto_IDT() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorCorreto_IDT, Parameters.ValorCorreto_IDT)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property


        Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Campo_IDT() As AggregateParameter 
			Get
				If _Campo_IDT_W Is Nothing Then
					_Campo_IDT_W = TearOff.Campo_IDT
				End If
				Return _Campo_IDT_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_IDT() As AggregateParameter 
			Get
				If _Mensagem_IDT_W Is Nothing Then
					_Mensagem_IDT_W = TearOff.Mensagem_IDT
				End If
				Return _Mensagem_IDT_W
			End Get
		End Property

		Public ReadOnly Property ValorCorreto_IDT() As AggregateParameter 
			Get
				If _ValorCorreto_IDT_W Is Nothing Then
					_ValorCorreto_IDT_W = TearOff.ValorCorreto_IDT
				End If
				Return _ValorCorreto_IDT_W
			End Get
		End Property

		Private _Campo_IDT_W As AggregateParameter = Nothing
		Private _Mensagem_IDT_W As AggregateParameter = Nothing
		Private _ValorCorreto_IDT_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets both the caches and the Query's aggregate list, so the next property read
		''' registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Campo_IDT_W = Nothing
		_Mensagem_IDT_W = Nothing
		_ValorCorreto_IDT_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	
		Private _entity As BusinessEntity
    End Class
	#End Region	
	


	#Region "Destructored"
	#End Region

End Class
