' Data access for the CapVendaEmpresa table: four columns, three of which form a composite key,
' are mapped onto a recordset-backed entity, and parameterized INSERT, UPDATE, DELETE and key
' SELECT commands are built for it. Typed properties read and write the row under the cursor
' through the base field accessors, while the s_ properties map an empty string to a column null.
' Info objects come in through AddNew, Insert, Alter and Delete after a not-null check on
' Configuracao_cve, and GetInfoData builds one from the current row. Nested WhereClause,
' AggregateClause and JoinClause classes lazily create per-column parameters and register them
' with the entity's shared Query object.
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Data
Imports System.Collections.Specialized
Imports UAUADODB


''' <summary>
''' Abstract entity over one table; the table name set in the constructor is used by every statement
''' and where registration below.
''' </summary>
Public MustInherit Class _CapVendaEmpresa
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' text, and where-parameter registration, so it must be set before any of them run.
		Me.QuerySource = "CapVendaEmpresa"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

    	' Reads the whole table with no parameters and returns the base loader's success flag.
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
  	End Function

	''' <summary>
	''' Loads the rows matching the composite key. Parameters are added in the order Empresa,
	''' NumCcve, Configuracao, not in the signature's order. The declaration text built from them is
	''' placed before the SELECT so the key condition can refer to the parameter names.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Configuracao_cve As String, ByVal Empresa_cve As Short, ByVal NumCcve_cve As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim criteria As String = ""
	
		parameters.Add(_CapVendaEmpresa.Parameters.Empresa_cve, Empresa_cve)
		parameters.Add(_CapVendaEmpresa.Parameters.NumCcve_cve, NumCcve_cve)
		parameters.Add(_CapVendaEmpresa.Parameters.Configuracao_cve, Configuracao_cve)

		' CriaDeclaracaoParametros turns the dictionary into SQL text that precedes the query, so
		' the statement sent is the declarations followed by the SELECT.
		Dim sqlDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' criteria is still empty at this point, so this text ends right after WHERE, and the key
		' condition is appended in the LoadFromSql call below.
		sqlDeclaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + criteria
	
		' The key condition text comes from the base class.
		criteria = MyBase.GetWherePrimaryKey

		Return MyBase.LoadFromSql(sqlDeclaracao + criteria, parameters)

	End Function

	'SUBSTITUI A PROPRIEDADE DE USO ColumnNames
	'DIGO ESTOU USANDO ESCARADAMENTE UMA FUNCAO SOMENTE PARA 
	'ESCONDER UMA PROPRIEDADE. 
	'A PROPRIEDADE DESCONDIDA SE TORNA DE DEVE SER USADA EM OUTRO LUGAR.
	'NAO SEI PORQUE NAO ESCONDER OUTRAS PROPRIEDADES COMO NOME OU SQUER CODIGO.
	Dim ge As CapVendaEmpresaColumnNames
    ''' <summary>
    ''' Creates one column-names object on first call and returns the same instance afterwards.
    ''' ColumnNames is marked ComVisible(False), so this object's getters are how COM callers get
    ''' the literal column names.
    ''' </summary>
    Public Function ColumnNamesCOM() As CapVendaEmpresaColumnNames
        If ge Is Nothing Then
            ge = New CapVendaEmpresaColumnNames
        End If
        Return ge
    End Function

	''' <summary>
	''' Each typed property passes its MyFields slot and column-name constant to GetField, then
	''' calls the base typed getter or setter. Values always refer to whatever row the cursor is on.
	''' </summary>
	Public Overridable Property Empresa_cve() As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.Empresa_cve, _CapVendaEmpresa.ColumnNames.Empresa_cve))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(Me.GetField(fields.Empresa_cve, _CapVendaEmpresa.ColumnNames.Empresa_cve), Value)
		End Set
	End Property

	Public Overridable Property NumCcve_cve() As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumCcve_cve, _CapVendaEmpresa.ColumnNames.NumCcve_cve))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.NumCcve_cve, _CapVendaEmpresa.ColumnNames.NumCcve_cve), Value)
		End Set
	End Property

	Public Overridable Property Configuracao_cve() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Configuracao_cve, _CapVendaEmpresa.ColumnNames.Configuracao_cve))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Configuracao_cve, _CapVendaEmpresa.ColumnNames.Configuracao_cve), Value)
		End Set
	End Property

	Public Overridable Property CAP_cve() As String
		Get
			Return MyBase.GetString(Me.GetField(fields.CAP_cve, _CapVendaEmpresa.ColumnNames.CAP_cve))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.CAP_cve, _CapVendaEmpresa.ColumnNames.CAP_cve), Value)
		End Set
	End Property


	''' <summary>
	''' A null column reads as an empty string, and assigning an empty string sets the column null
	''' without parsing. Any other text is converted by SetShortAsString and stored through the
	''' typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_cve() As String
		Get
			If Me.IsColumnNull(_CapVendaEmpresa.ColumnNames.Empresa_cve) Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_cve, _CapVendaEmpresa.ColumnNames.Empresa_cve))
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(_CapVendaEmpresa.ColumnNames.Empresa_cve)
			Else
				Me.Empresa_cve = MyBase.SetShortAsString(Value)
			End If
		End Set

	End Property

	''' <summary>
	''' Same null and empty-string mapping as s_Empresa_cve, with integer conversion.
	''' </summary>
	Public Overridable Property s_NumCcve_cve() As String
		Get
			If Me.IsColumnNull(_CapVendaEmpresa.ColumnNames.NumCcve_cve) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumCcve_cve, _CapVendaEmpresa.ColumnNames.NumCcve_cve))
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(_CapVendaEmpresa.ColumnNames.NumCcve_cve)
			Else
				Me.NumCcve_cve = MyBase.SetIntegerAsString(Value)
			End If
		End Set

	End Property

	''' <summary>
	''' Same null and empty-string mapping. Because empty means null, an empty Configuracao_cve
	''' cannot be stored through this property.
	''' </summary>
	Public Overridable Property s_Configuracao_cve() As String
		Get
			If Me.IsColumnNull(_CapVendaEmpresa.ColumnNames.Configuracao_cve) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.Configuracao_cve, _CapVendaEmpresa.ColumnNames.Configuracao_cve))
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(_CapVendaEmpresa.ColumnNames.Configuracao_cve)
			Else
				Me.Configuracao_cve = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property

	''' <summary>
	''' Same null and empty-string mapping as the other string forms, for CAP_cve.
	''' </summary>
	Public Overridable Property s_CAP_cve() As String
		Get
			If Me.IsColumnNull(_CapVendaEmpresa.ColumnNames.CAP_cve) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.CAP_cve, _CapVendaEmpresa.ColumnNames.CAP_cve))
		End Get
		Set(ByVal Value As String)

			If String.Empty = Value Then
				Me.SetColumnNull(_CapVendaEmpresa.ColumnNames.CAP_cve)
			Else
				Me.CAP_cve = MyBase.SetStringAsString(Value)
			End If
		End Set

	End Property


	''' <summary>
	''' Built once per entity on first read, and shared by all callers afterwards.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause

		Get

			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause

		End Get

	End Property

	''' <summary>
	''' Built once per entity on first read, like Where.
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
	''' Builds the INSERT from the parameter list itself. Each parameter name has its '@' stripped
	''' to give a bracketed column, and a '?' placeholder is added. For example, the columns become
	''' [Empresa_cve],[NumCcve_cve],[Configuracao_cve],[CAP_cve] with VALUES (?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command
		Dim parameter As Parameter
		Dim param1 As New StringBuilder
		Dim param2 As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The order CreateParameters appends in fixes both the column list and the positional
		' placeholders, so values must be bound in that same order.
		Me.CreateParameters(cmd)

		For Each parameter In cmd.Parameters
			param1.Append("[")
			param1.Append(parameter.Name.Replace("@", ""))
			param1.Append("],")
			param2.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. With no parameters the
		' length would be -1 and the call would throw, so CreateParameters must add at least one.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, param1.ToString(0, param1.Length - 1), param2.ToString(0, param2.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' The base class generates the update text from the same four parameters, in CreateParameters
	''' order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command 

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Only the three key parameters are appended, and CAP_cve is left out. Their declaration text
	''' precedes the DELETE so the key condition from the base can use the named parameters.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command 

		Dim params As New StringBuilder
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_CapVendaEmpresa.Parameters.Empresa_cve)
		cmd.Parameters.Append(_CapVendaEmpresa.Parameters.NumCcve_cve)
		cmd.Parameters.Append(_CapVendaEmpresa.Parameters.Configuracao_cve)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' Defines the column order for both insert and update: Empresa, NumCcve, Configuracao, CAP.
	''' Each read of a Parameters property calls the factory again, so every command gets its own
	''' parameter objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_CapVendaEmpresa.Parameters.Empresa_cve)
		cmd.Parameters.Append(_CapVendaEmpresa.Parameters.NumCcve_cve)
		cmd.Parameters.Append(_CapVendaEmpresa.Parameters.Configuracao_cve)
		cmd.Parameters.Append(_CapVendaEmpresa.Parameters.CAP_cve)

	End Sub

	''' <summary>
	''' Lists the same three columns that the load and delete parameters cover, in a different
	''' order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Configuracao_cve", "Empresa_cve", "NumCcve_cve"}
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. Index 2 takes two MoveNext calls and
	''' lands on the third row. Index 0 or below stays on the first row. An index of RowCount or
	''' more steps RowCount - 1 times, which goes to the last row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)

		' With an empty recordset, any index of 0 or more takes this branch. The loop runs 0 To -2
		' and does nothing, so only Rewind happens.
		If Index >= Me.RowCount Then
			Me.Rewind()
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

    ' INÍCIO: EasyObjects - Gerenciamento dos Métodos Utilizados pela View
    '--------------------------------------------------------------
    Public ReadOnly Property [Joins]() As JoinsProxy

        Get

            ' The proxy is created and handed to the Query on first access only, so the Query and
            ' this property share one proxy instance.
            If _joins Is Nothing Then

                _joins = New JoinsProxy()

                MyBase.Query.SetJoins(_joins)

            End If

            Return _joins

        End Get

    End Property

    '   FIM: EasyObjects - Gerenciamento dos Métodos Utilizados pela View
    '------------------------------------------------------------------

	Private Sub ValidaDados(ByVal objCapVendaEmpresaInfo As CapVendaEmpresaInfo)
		' Only the not-null check runs. The bare Throw rethrows the same exception with its
		' original stack trace.
		Try
			Me.ValidaDadosNotNull(objCapVendaEmpresaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Configuracao_cve As String, ByVal Empresa_cve As Short, ByVal NumCcve_cve As Integer)
	End Sub
 
	''' <summary>
	''' Gathers the names of required fields that are Nothing into a comma-separated list and throws
	''' ExceptionValoresInvalidos with it. For example, a missing Configuracao_cve yields
	''' "Configuracao_cve," with the trailing comma. An empty string is not Nothing and passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCapVendaEmpresaInfo As CapVendaEmpresaInfo)

		Dim strCamposNotNullInvalidos As String = ""

		Try

			If objCapVendaEmpresaInfo.Configuracao_cve Is Nothing Then
				strCamposNotNullInvalidos = strCamposNotNullInvalidos + "Configuracao_cve,"
			End If

			If strCamposNotNullInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCamposNotNullInvalidos)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
 
	''' <summary>
	''' Reuses a loaded row with the same key if one exists. FindByPrimaryKey moves the cursor, and
	''' a new row is appended only when the search ends at EOF. The fields are then written to the
	''' current row either way, so a loaded duplicate key is overwritten instead of added twice.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCapVendaEmpresaInfo As CapVendaEmpresaInfo)
		Try
			Me.ValidaDados(objCapVendaEmpresaInfo)

			' With no rows loaded there is nothing to search, so a new row is appended directly.
			If MyBase.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCapVendaEmpresaInfo)
	
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
	
			Else
	
				MyBase.AddNew()
	
			End If 

			Me.Empresa_cve = objCapVendaEmpresaInfo.Empresa_cve
			Me.NumCcve_cve = objCapVendaEmpresaInfo.NumCcve_cve
			Me.Configuracao_cve = objCapVendaEmpresaInfo.Configuracao_cve
			' A null CAP_cve in the info object becomes a column null instead of being read
			' through the typed property.
			If objCapVendaEmpresaInfo.IsColumnNull(objCapVendaEmpresaInfo.ColumnNames().CAP_cve) Then
				Me.SetColumnNull(objCapVendaEmpresaInfo.ColumnNames().CAP_cve)
			Else
				Me.CAP_cve = objCapVendaEmpresaInfo.CAP_cve
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The base Insert receives the info object only after validation passes.
	''' </summary>
	Public Sub Insert(ByVal objCapVendaEmpresaInfo As CapVendaEmpresaInfo)
		Try
			Me.ValidaDados(objCapVendaEmpresaInfo)
			MyBase.Insert(objCapVendaEmpresaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Alter, with the same not-null rule as Insert.
	''' </summary>
	Public Sub Alter(ByVal objCapVendaEmpresaInfo As CapVendaEmpresaInfo)
		Try
			Me.ValidaDados(objCapVendaEmpresaInfo)
			MyBase.Alter(objCapVendaEmpresaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key values in a fresh info object and defers to the other overload, so both paths
	''' run the same delete sequence.
	''' </summary>
	Public Sub Delete(ByVal Configuracao_cve As String, ByVal Empresa_cve As Short, ByVal NumCcve_cve As Integer)
		Try
			Me.ValidaDELETE(Configuracao_cve, Empresa_cve, NumCcve_cve)
	
			Dim objCapVendaEmpresaInfoKey As CapVendaEmpresaInfo = New CapVendaEmpresaInfo
			objCapVendaEmpresaInfoKey.Empresa_cve = Empresa_cve
			objCapVendaEmpresaInfoKey.NumCcve_cve = NumCcve_cve
			objCapVendaEmpresaInfoKey.Configuracao_cve = Configuracao_cve
			Me.Delete(objCapVendaEmpresaInfoKey)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then keeps the in-memory rows in step. When rows are loaded, the
	''' position and filter are saved, the matching row is found by key and removed locally, and the
	''' position and filter are restored.
	''' </summary>
	Public Sub Delete(ByVal objCapVendaEmpresaInfo As CapVendaEmpresaInfo)

		Dim objCapVendaEmpresa As New CapVendaEmpresa
		Try

			Me.ValidaDELETE(objCapVendaEmpresaInfo.Configuracao_cve, objCapVendaEmpresaInfo.Empresa_cve, objCapVendaEmpresaInfo.NumCcve_cve)
            MyBase.Delete(objCapVendaEmpresaInfo)

			If MyBase.RowCount <> 0 Then
				' Saved before FindByPrimaryKey moves the cursor and restored afterwards, so the
				' caller keeps its place. The two calls must stay paired.
				MyBase.ArmazenarPosicaoEFiltro()

				' A key-only copy is used for the search, so non-key values play no part in
				' finding the row.
				Dim objCapVendaEmpresaInfoKey As CapVendaEmpresaInfo = New CapVendaEmpresaInfo
				objCapVendaEmpresaInfoKey.Empresa_cve = objCapVendaEmpresaInfo.Empresa_cve
				objCapVendaEmpresaInfoKey.NumCcve_cve = objCapVendaEmpresaInfo.NumCcve_cve
				objCapVendaEmpresaInfoKey.Configuracao_cve = objCapVendaEmpresaInfo.Configuracao_cve
				Me.FindByPrimaryKey(objCapVendaEmpresaInfoKey)

				' EOF after the search means no loaded row had that key, and nothing is removed
				' locally.
				If Not Me.DefaultView.EOF Then
					' Both calls affect only the record the search left the cursor on.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. CAP_cve is copied only when it is not null,
	''' so a null stays unset in the result.
	''' </summary>
	Public Function GetInfoData() As CapVendaEmpresaInfo

		Dim objCapVendaEmpresaInfo As CapVendaEmpresaInfo = New CapVendaEmpresaInfo

		' When the recordset is at BOF or EOF, the returned object is left blank.
		If ((Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False)) Then
 
			objCapVendaEmpresaInfo.Empresa_cve = Empresa_cve
 
			objCapVendaEmpresaInfo.NumCcve_cve = NumCcve_cve
 
			objCapVendaEmpresaInfo.Configuracao_cve = Configuracao_cve

			If Not MyBase.IsColumnNull(_CapVendaEmpresa.ColumnNames.CAP_cve) Then
				objCapVendaEmpresaInfo.CAP_cve = CAP_cve
			End If
		End If

		Return objCapVendaEmpresaInfo

	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property read builds a new parameter with the column's name, SQL type and size: 0 for
	''' the two numeric columns, and 50 and 30 for the varchar columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 

		Public Shared ReadOnly Property Empresa_cve As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cve", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCcve_cve As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCcve_cve", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Configuracao_cve As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Configuracao_cve", SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property CAP_cve As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAP_cve", SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Compile-time column names. Each matches its parameter name without the '@', which
	''' GetInsertCommand relies on when it strips '@' to form column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames

		Public Const Empresa_cve As String = "Empresa_cve"
		Public Const NumCcve_cve As String = "NumCcve_cve"
		Public Const Configuracao_cve As String = "Configuracao_cve"
		Public Const CAP_cve As String = "CAP_cve"

	End Class
	#End Region	

	#Region "CapVendaEmpresaColumnNames"
	''' <summary>
	''' A declaração de campos está em uma inteface para que os campos possam ser acessados em 
	''' COM Interface VBScript, já que o VBScript não suporta interfaces e membros sombreados(v-tables), assim
	''' a interface é necessária.
	''' </summary>
	''' <remarks></remarks>
    <ComClass()>
    Public Class CapVendaEmpresaColumnNames

        Public ReadOnly Property Empresa_cve As String
            Get
                Return "Empresa_cve"
            End Get
        End Property

        Public ReadOnly Property NumCcve_cve As String
            Get
                Return "NumCcve_cve"
            End Get
        End Property

        Public ReadOnly Property Configuracao_cve As String
            Get
                Return "Configuracao_cve"
            End Get
        End Property

        Public ReadOnly Property CAP_cve As String
            Get
                Return "CAP_cve"
            End Get
        End Property

    End Class
	#End Region	
	
	''' <summary>
	''' Holds one Field slot per column. The typed properties hand these slots to GetField, and the
	''' single instance lives in the fields member.
	''' </summary>
	Private Class MyFields 

		Private _Empresa_cve As UAUADODB.Field
		Public Property Empresa_cve as UAUADODB.Field 
			Get
				return _Empresa_cve
			End Get
			Set
				_Empresa_cve = Value
			End Set
		End Property

		Private _NumCcve_cve As UAUADODB.Field
		Public Property NumCcve_cve as UAUADODB.Field 
			Get
				return _NumCcve_cve
			End Get
			Set
				_NumCcve_cve = Value
			End Set
		End Property

		Private _Configuracao_cve As UAUADODB.Field
		Public Property Configuracao_cve as UAUADODB.Field 
			Get
				return _Configuracao_cve
			End Get
			Set
				_Configuracao_cve = Value
			End Set
		End Property

		Private _CAP_cve As UAUADODB.Field
		Public Property CAP_cve as UAUADODB.Field 
			Get
				return _CAP_cve
			End Get
			Set
				_CAP_cve = Value
			End Set
		End Property

	End Class

	#Region "WhereClause"
	''' <summary>
	''' Per-column where parameters for one entity. The plain properties cache one parameter each,
	''' so repeated reads return the same condition. The TearOff properties create and register a
	''' new parameter on every read, which allows a second condition on the same column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		#Region "Private _entity "

		Private _entity As BusinessEntity
	
		#End Region

		Public Sub New(ByVal entity As BusinessEntity)

			Me._entity = entity

		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter

			Get

				If _tearOff Is Nothing Then

					_tearOff = new TearOffWhereParameter(Me)

				End If

				Return _tearOff

			End Get

		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)

				Me._clause = clause

			End Sub

		
			Public ReadOnly Property Empresa_cve() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cve, Parameters.Empresa_cve)
					' Registration is keyed by the entity's QuerySource, tying the condition to
					' this table in the Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where

				End Get

			End Property

			Public ReadOnly Property NumCcve_cve() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCcve_cve, Parameters.NumCcve_cve)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where

				End Get

			End Property

			Public ReadOnly Property Configuracao_cve() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Configuracao_cve, Parameters.Configuracao_cve)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where

				End Get

			End Property

			Public ReadOnly Property CAP_cve() As WhereParameter

				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_cve, Parameters.CAP_cve)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where

				End Get

			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_cve() As WhereParameter 

			Get
				' The first read goes through TearOff, which registers the parameter, and later
				' reads return the cached one without registering again.
				If _Empresa_cve_W Is Nothing Then
					_Empresa_cve_W = TearOff.Empresa_cve
				End If
				Return _Empresa_cve_W

			End Get

		End Property

		Public ReadOnly Property NumCcve_cve() As WhereParameter 

			Get
				If _NumCcve_cve_W Is Nothing Then
					_NumCcve_cve_W = TearOff.NumCcve_cve
				End If
				Return _NumCcve_cve_W

			End Get

		End Property

		Public ReadOnly Property Configuracao_cve() As WhereParameter 

			Get
				If _Configuracao_cve_W Is Nothing Then
					_Configuracao_cve_W = TearOff.Configuracao_cve
				End If
				Return _Configuracao_cve_W

			End Get

		End Property

		Public ReadOnly Property CAP_cve() As WhereParameter 

			Get
				If _CAP_cve_W Is Nothing Then
					_CAP_cve_W = TearOff.CAP_cve
				End If
				Return _CAP_cve_W

			End Get

		End Property


		Private _Empresa_cve_W As WhereParameter = Nothing
		Private _NumCcve_cve_W As WhereParameter = Nothing
		Private _Configuracao_cve_W As WhereParameter = Nothing
		Private _CAP_cve_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list together. If only one
		''' side were cleared, the cache and the query would disagree about which conditions exist.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_cve_W = Nothing
			_NumCcve_cve_W = Nothing
			_Configuracao_cve_W = Nothing
			_CAP_cve_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Same caching and tear-off pattern as WhereClause, but it registers AggregateParameter
	''' objects without a table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Empresa_cve() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cve, Parameters.Empresa_cve)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCcve_cve() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCcve_cve, Parameters.NumCcve_cve)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Configuracao_cve() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Configuracao_cve, Parameters.Configuracao_cve)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
						End Get
				End Property

				Public ReadOnly Property CAP_cve() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_cve, Parameters.CAP_cve)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Empresa_cve() As AggregateParameter 
			Get
				If _Empresa_cve_W Is Nothing Then
					_Empresa_cve_W = TearOff.Empresa_cve
				End If
				Return _Empresa_cve_W
			End Get
		End Property

		Public ReadOnly Property NumCcve_cve() As AggregateParameter 
			Get
				If _NumCcve_cve_W Is Nothing Then
					_NumCcve_cve_W = TearOff.NumCcve_cve
				End If
				Return _NumCcve_cve_W
			End Get
		End Property

		Public ReadOnly Property Configuracao_cve() As AggregateParameter 
			Get
				If _Configuracao_cve_W Is Nothing Then
					_Configuracao_cve_W = TearOff.Configuracao_cve
				End If
				Return _Configuracao_cve_W
			End Get
		End Property

		Public ReadOnly Property CAP_cve() As AggregateParameter 
			Get
				If _CAP_cve_W Is Nothing Then
					_CAP_cve_W = TearOff.CAP_cve
				End If
				Return _CAP_cve_W
			End Get
		End Property

		Private _Empresa_cve_W As AggregateParameter = Nothing
		Private _NumCcve_cve_W As AggregateParameter = Nothing
		Private _Configuracao_cve_W As AggregateParameter = Nothing
		Private _CAP_cve_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cache and flushes the Query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_cve_W = Nothing
			_NumCcve_cve_W = Nothing
			_Configuracao_cve_W = Nothing
			_CAP_cve_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region	

	#Region "Join Clause"
	''' <summary>
	''' Wraps one join parameter found by alias. The column properties return join conditions that
	''' are looked up or created by column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)

			Me._joinparameter = JParameter

		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter

			Get

				If _tearOff Is Nothing Then

					_tearOff = new TearOffJoinParameter(Me._joinparameter)

				End If

				Return _tearOff

			End Get

		End Property


		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the join's condition map and the cached conditions together, so later reads
		''' create fresh ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_cve_J = Nothing
			Me._NumCcve_cve_J = Nothing
			Me._Configuracao_cve_J = Nothing
			Me._CAP_cve_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim joinCondition As JoinCondition
			Dim key As String

			If ( FromJoinClause is Nothing ) Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If ( Me._joinparameter.JoinConditions.ContainsKey(key) ) Then
				joinCondition = Me._joinparameter.JoinConditions(key)
			Else
				joinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCondition)
			End If

			Return joinCondition

		End Function

        ''' <summary>
        ''' Cached in this wrapper after the first read; the tear-off also reuses an existing
        ''' condition with the same key.
        ''' </summary>
        Public ReadOnly Property Empresa_cve() As JoinCondition
            Get
                If _Empresa_cve_J Is Nothing Then
                    _Empresa_cve_J = TearOff.Empresa_cve
                End If
                Return _Empresa_cve_J

            End Get
        End Property


        Public ReadOnly Property NumCcve_cve() As JoinCondition
            Get
                If _NumCcve_cve_J Is Nothing Then
                    _NumCcve_cve_J = TearOff.NumCcve_cve
                End If
                Return _NumCcve_cve_J

            End Get
        End Property

        Public ReadOnly Property Configuracao_cve() As JoinCondition
            Get
                If _Configuracao_cve_J Is Nothing Then
                    _Configuracao_cve_J = TearOff.Configuracao_cve
                End If
                Return _Configuracao_cve_J

            End Get
        End Property

        Public ReadOnly Property CAP_cve() As JoinCondition
            Get
                If _CAP_cve_J Is Nothing Then
                    _CAP_cve_J = TearOff.CAP_cve
                End If
                Return _CAP_cve_J

            End Get
        End Property


        Private _Empresa_cve_J As JoinCondition = Nothing
        Private _NumCcve_cve_J As JoinCondition = Nothing
        Private _Configuracao_cve_J As JoinCondition = Nothing
        Private _CAP_cve_J As JoinCondition = Nothing

        Private _tearOff As TearOffJoinParameter

		#Region "Private _joinparameter "

		Private _joinparameter As JoinParameter
	
		#End Region

		#Region "TearOff's"
		''' <summary>
		''' Looks up a condition by plain column name, and only when none exists creates one tied to
		''' the CapVendaEmpresa table with the Equal operand. Repeated reads therefore return the
		''' same condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)

				Me._clause = clause

			End Sub
	
		
				Public ReadOnly Property Empresa_cve() As JoinCondition
					Get
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cve) Then
							where = Me._clause.JoinConditions(ColumnNames.Empresa_cve)
						Else
							where = New JoinCondition(ColumnNames.Empresa_cve, Parameters.Empresa_cve, "", WhereParameter.Operand.Equal, False, Nothing, "CapVendaEmpresa")
							Me._clause.AddJoinCondition(where)
							End If

						Return where

					End Get

				End Property

				Public ReadOnly Property NumCcve_cve() As JoinCondition
					Get
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCcve_cve) Then
							where = Me._clause.JoinConditions(ColumnNames.NumCcve_cve)
						Else
							where = New JoinCondition(ColumnNames.NumCcve_cve, Parameters.NumCcve_cve, "", WhereParameter.Operand.Equal, False, Nothing, "CapVendaEmpresa")
							Me._clause.AddJoinCondition(where)
							End If

						Return where

					End Get

				End Property

				Public ReadOnly Property Configuracao_cve() As JoinCondition
					Get
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Configuracao_cve) Then
							where = Me._clause.JoinConditions(ColumnNames.Configuracao_cve)
						Else
							where = New JoinCondition(ColumnNames.Configuracao_cve, Parameters.Configuracao_cve, "", WhereParameter.Operand.Equal, False, Nothing, "CapVendaEmpresa")
							Me._clause.AddJoinCondition(where)
							End If

						Return where

					End Get

				End Property

				Public ReadOnly Property CAP_cve() As JoinCondition
					Get
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAP_cve) Then
							where = Me._clause.JoinConditions(ColumnNames.CAP_cve)
						Else
							where = New JoinCondition(ColumnNames.CAP_cve, Parameters.CAP_cve, "", WhereParameter.Operand.Equal, False, Nothing, "CapVendaEmpresa")
							Me._clause.AddJoinCondition(where)
							End If

						Return where

					End Get

				End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

	End Class
	#End Region	

	''' <summary>
	''' Indexing by alias returns a new JoinClause wrapper on each read, or Nothing when the alias
	''' is not in the list. Separate wrappers keep separate caches but share the same underlying
	''' condition map.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public  Default ReadOnly Property [JoinedAlias](ByVal pJoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(pJoinedAlias) Then
					Return New JoinClause(MyBase.Item(pJoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

	''' <summary>
	''' Filled lazily by the Where, Aggregate and Joins properties.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Created with the entity and passed to GetField by every typed property.
	''' </summary>
	Private fields As MyFields = New MyFields

End Class
