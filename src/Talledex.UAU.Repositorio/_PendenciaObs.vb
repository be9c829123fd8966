Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for the PendenciaObs table, whose composite key is NumPen_pdo, Num_pdo, QdoLPen_pdo
''' and QuemRPen_pdo. The nested classes build parameters, column names, filters, aggregates and
''' joins from the same nine-column list.
''' </summary>
Public MustInherit Class _PendenciaObs
	Inherits SqlClientEntity

#Region "ADO CLassic"
	''' <summary>
	''' Inicializa a classe preenchendo QuerySource com o nome da query que está sendo usada na classe
	''' </summary>
	Public Sub New() 
		' QuerySource is the table name used in every SELECT, INSERT and DELETE this class
		' generates.
		Me.QuerySource = "PendenciaObs"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Carrega todos os registros da tabela recuperando todos os campos.
	''' </summary>
	''' <returns>Se não obtiver resultados retorna False</returns>
	Public Function LoadAll() As Boolean

		Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ", Me.QuerySource))

	End Function

	''' <summary>
	''' Carrega uma única linha de <see cref="PendenciaObs"/> baseando-se na chave primária recebida como parâmetro.
	''' A atribuição de parâmetros é feita de forma automática.
	''' </summary>
	''' <param name="NumPen_pdo">A chave primária (obrigatório)</param>
	''' <param name="Num_pdo">A chave primária (obrigatório)</param>
	''' <param name="QdoLPen_pdo">A chave primária (obrigatório)</param>
	''' <param name="QuemRPen_pdo">A chave primária (obrigatório)</param>
	''' <returns>Se não obtiver resultados retorna False</returns>
	Public Overridable Function LoadByPrimaryKey( _
					ByVal NumPen_pdo as Short, _
					ByVal Num_pdo as Integer, _
					ByVal QdoLPen_pdo as DateTime, _
					ByVal QuemRPen_pdo as String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()

		Dim wc As String = String.Empty

		parametros.Add(_PendenciaObs.Parameters.Num_pdo, Num_pdo)
		parametros.Add(_PendenciaObs.Parameters.QuemRPen_pdo, QuemRPen_pdo)
		parametros.Add(_PendenciaObs.Parameters.QdoLPen_pdo, QdoLPen_pdo)
		parametros.Add(_PendenciaObs.Parameters.NumPen_pdo, NumPen_pdo)

		' The declarations built from the four key parameters come before the SELECT, so the key
		' condition can refer to them by name.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' The WHERE keyword is written here while wc is still empty. The key condition from
		' GetWherePrimaryKey is appended later, in the LoadFromSql call. The final text is the
		' parameter declarations, then SELECT ... WHERE, then the key condition.
		sql = sql & String.Concat("SELECT * FROM [", Me.QuerySource, "] " , "WHERE ", wc)

		wc = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & wc, parametros)

	End Function
	
	''' <summary>
	''' Use esse método para acessar os nomes reais das colunas.
	''' </summary>
	''' <returns>Uma instância de <see cref="PendenciaObsColumnNames"/></returns>
	Public Function ColumnNamesCOM() As PendenciaObsColumnNames
	
		' Created on the first call and reused afterwards.
		If Me._columnNamesCOM Is Nothing Then
			_columnNamesCOM = New PendenciaObsColumnNames()
		End If
		
		Return _columnNamesCOM
	End Function
	
	Private _columnNamesCOM As PendenciaObsColumnNames

#Region "MyFields Class"

	''' <summary>
	''' Holds one Field per column. Each Field is passed to GetField together with its column name.
	''' </summary>
	Private Class MyFields
	
		Public  Property Num_pdo As Field
		Public  Property QuemRPen_pdo As Field
		Public  Property QdoLPen_pdo As Field
		Public  Property NumPen_pdo As Field
		Public  Property UsrCad_pdo As Field
		Public  Property Obs_pdo As Field
		Public  Property DataCad_pdo As Field
		Public  Property VisivelUAUweb_pdo As Field
		Public  Property Tipo_pdo As Field
	End Class

#End Region	' MyFields Class

	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como Integer em <c>Num_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade associada a um campo chave primária.
	''' </remarks>
	Public Overridable Property Num_pdo() As Integer
		Get
			Return GetInteger(GetField(fields.Num_pdo,"Num_pdo"))
		End Get
		Set(Value As Integer)
			SetInteger(GetField(fields.Num_pdo,"Num_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como String em <c>QuemRPen_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade associada a um campo chave primária.
	''' </remarks>
	Public Overridable Property QuemRPen_pdo() As String
		Get
			Return GetString(GetField(fields.QuemRPen_pdo,"QuemRPen_pdo"))
		End Get
		Set(Value As String)
			SetString(GetField(fields.QuemRPen_pdo,"QuemRPen_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como DateTime em <c>QdoLPen_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade associada a um campo chave primária.
	''' </remarks>
	Public Overridable Property QdoLPen_pdo() As DateTime
		Get
			Return GetDateTime(GetField(fields.QdoLPen_pdo,"QdoLPen_pdo"))
		End Get
		Set(Value As DateTime)
			SetDateTime(GetField(fields.QdoLPen_pdo,"QdoLPen_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como Short em <c>NumPen_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade associada a um campo chave primária.
	''' </remarks>
	Public Overridable Property NumPen_pdo() As Short
		Get
			Return GetShort(GetField(fields.NumPen_pdo,"NumPen_pdo"))
		End Get
		Set(Value As Short)
			SetShort(GetField(fields.NumPen_pdo,"NumPen_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como String em <c>UsrCad_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property UsrCad_pdo() As String
		Get
			Return GetString(GetField(fields.UsrCad_pdo,"UsrCad_pdo"))
		End Get
		Set(Value As String)
			SetString(GetField(fields.UsrCad_pdo,"UsrCad_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como String em <c>Obs_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property Obs_pdo() As String
		Get
			Return GetString(GetField(fields.Obs_pdo,"Obs_pdo"))
		End Get
		Set(Value As String)
			SetString(GetField(fields.Obs_pdo,"Obs_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como DateTime em <c>DataCad_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property DataCad_pdo() As DateTime
		Get
			Return GetDateTime(GetField(fields.DataCad_pdo,"DataCad_pdo"))
		End Get
		Set(Value As DateTime)
			SetDateTime(GetField(fields.DataCad_pdo,"DataCad_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como Byte em <c>VisivelUAUweb_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property VisivelUAUweb_pdo() As Byte
		Get
			Return GetByte(GetField(fields.VisivelUAUweb_pdo,"VisivelUAUweb_pdo"))
		End Get
		Set(Value As Byte)
			SetByte(GetField(fields.VisivelUAUweb_pdo,"VisivelUAUweb_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como Byte em <c>Tipo_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property Tipo_pdo() As Byte
		Get
			Return GetByte(GetField(fields.Tipo_pdo,"Tipo_pdo"))
		End Get
		Set(Value As Byte)
			SetByte(GetField(fields.Tipo_pdo,"Tipo_pdo"), Value)
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>Num_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade associada a um campo chave primária.
	''' </remarks>
	Public Overridable Property s_Num_pdo() As String
		Get
			' A null column reads as an empty string, and writing an empty string stores null.
			' Through these string properties, null and empty are therefore the same value. For
			' key columns, writing an empty string sets that key column to null.
			If Me.IsColumnNull("Num_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pdo,"Num_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("Num_pdo")
			Else
				Me.Num_pdo = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>QuemRPen_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade associada a um campo chave primária.
	''' </remarks>
	Public Overridable Property s_QuemRPen_pdo() As String
		Get
			If Me.IsColumnNull("QuemRPen_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.QuemRPen_pdo,"QuemRPen_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("QuemRPen_pdo")
			Else
				Me.QuemRPen_pdo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>QdoLPen_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade associada a um campo chave primária.
	''' </remarks>
	Public Overridable Property s_QdoLPen_pdo() As String
		Get
			If Me.IsColumnNull("QdoLPen_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.QdoLPen_pdo,"QdoLPen_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("QdoLPen_pdo")
			Else
				Me.QdoLPen_pdo = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>NumPen_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade associada a um campo chave primária.
	''' </remarks>
	Public Overridable Property s_NumPen_pdo() As String
		Get
			If Me.IsColumnNull("NumPen_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPen_pdo,"NumPen_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("NumPen_pdo")
			Else
				Me.NumPen_pdo = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>UsrCad_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property s_UsrCad_pdo() As String
		Get
			If Me.IsColumnNull("UsrCad_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pdo,"UsrCad_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("UsrCad_pdo")
			Else
				Me.UsrCad_pdo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>Obs_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property s_Obs_pdo() As String
		Get
			If Me.IsColumnNull("Obs_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_pdo,"Obs_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("Obs_pdo")
			Else
				Me.Obs_pdo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>DataCad_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property s_DataCad_pdo() As String
		Get
			If Me.IsColumnNull("DataCad_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pdo,"DataCad_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("DataCad_pdo")
			Else
				Me.DataCad_pdo = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>VisivelUAUweb_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property s_VisivelUAUweb_pdo() As String
		Get
			If Me.IsColumnNull("VisivelUAUweb_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.VisivelUAUweb_pdo,"VisivelUAUweb_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("VisivelUAUweb_pdo")
			Else
				Me.VisivelUAUweb_pdo = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Recupera ou configura o conteúdo do campo como um String em <c>Tipo_pdo</c>.
	''' </summary>
	''' <value>
	''' Nenhuma restrição.
	''' </value>
	''' <remarks>
	''' Propriedade passível de receber nulos.
	''' </remarks>
	Public Overridable Property s_Tipo_pdo() As String
		Get
			If Me.IsColumnNull("Tipo_pdo") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_pdo,"Tipo_pdo"))
			End If
		End Get
		Set(Value As String)
			If (String.Empty = value) Then
				SetColumnNull("Tipo_pdo")
			Else
				Me.Tipo_pdo = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	Private _whereClause as WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			' Each entity gets one WhereClause, created on first use, so its cached parameters
			' persist across reads.
			If (_whereClause Is Nothing) Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _aggregateClause as AggregateClause = Nothing
	''' <summary>
	''' Each entity gets one AggregateClause, created on first use, so its cached parameters persist
	''' across reads.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If ( _aggregateClause Is Nothing ) Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property


	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strFields As StringBuilder = New StringBuilder()
		Dim strCommands As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
			strFields.Append("[")
			' The column name is the parameter name without its @ prefix, so every parameter name
			' must match its column name exactly.
			strFields.Append(p.Name.Replace("@", ""))
			strFields.Append("],")
			strCommands.Append("?,")
		Next

        ' Both lists end with a comma from the loop, and ToString(0, Length - 1) drops it. With
        ' only Num_pdo and QuemRPen_pdo the text would be "INSERT INTO [PendenciaObs]
        ' ([Num_pdo],[QuemRPen_pdo]) VALUES (?,?)". The ? placeholders are positional, so the
        ' column list and the values must come from the same loop in the same order.
        ' CreateParameters always appends nine parameters, so neither list is ever empty.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strCommands.ToString(0, strCommands.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		' The UPDATE text is built from the same nine parameters as the INSERT, so both follow one
		' column order.
		cmd.CommandText =  MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strFields As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the four key columns are parameters here, in the same order as in CreateParameters.
		cmd.Parameters.Append(_PendenciaObs.Parameters.Num_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.QuemRPen_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.QdoLPen_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.NumPen_pdo)

		' The parameter declarations come first and the DELETE is appended after them, so the
		' WHERE from GetWherePrimaryKey can use them.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' This order sets the INSERT column order and the order of the parameters handed to
	''' GetSQLUpdate. The four key columns come first.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(_PendenciaObs.Parameters.Num_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.QuemRPen_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.QdoLPen_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.NumPen_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.UsrCad_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.Obs_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.DataCad_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.VisivelUAUweb_pdo)
		cmd.Parameters.Append(_PendenciaObs.Parameters.Tipo_pdo)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These names and their order form the composite key used by GetWherePrimaryKey and
        ' FindByPrimaryKey. LoadByPrimaryKey and both Delete overloads take their key arguments in
        ' this same order. Changing one side alone breaks key lookups.
        Return New String() {"NumPen_pdo", "Num_pdo", "QdoLPen_pdo", "QuemRPen_pdo"}
    End Function

	''' <summary>
	''' Posiciona de acordo com a naviguação se um valor maior que o número de
	'''	linhas é passado então movesse o cursor para o final do data buffer.
	''' se um número menor ou igual a zero é passado o cursor é movido para o início.
	''' </summary>
	''' <param name="Index">
	''' Valor inteiro indicando a partir do zero (no lugar do FirstElement) que
	''' deve ser feita a navegação.
	''' </param>
	Public Sub Item(Index As Integer)

		Dim i As Integer
		
		' For an Index at or past RowCount, one MoveNext per row after Rewind steps over every row
		' and ends on the last row. For RowCount 3 and Index 5, MoveNext runs 2 times.
		If Index >= Me.RowCount Then 
			Me.Rewind
			For i = 0 To Me.RowCount - 2
				Me.MoveNext
			Next
		ElseIf Index <= 0 Then
			Me.Rewind
		Else
			' For an Index between 1 and RowCount - 1, the cursor moves Index times from the
			' start. For example, Index 2 leaves it on the third row.
			Me.Rewind
			For i = 0 To Index - 1
				Me.MoveNext
			Next
		End If
	End Sub
	
	Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
                ' The proxy is created and registered with the query only once, on the first read.
                ' Later reads return the same list.
                If _joins Is Nothing Then
                    _joins = New JoinsProxy()
                    MyBase.Query.SetJoins(_joins)
                End If

                return _joins
            End Get
    End Property

	''' <summary>
	''' Shared by AddNew, Insert and Alter. Exceptions are rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(objPendenciaObsInfo As PendenciaObsInfo)
		Try
			ValidaDadosNotNull(objPendenciaObsInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE (NumPen_pdo as Short, Num_pdo as Integer, QdoLPen_pdo as DateTime, QuemRPen_pdo as String)

    End Sub
	
	''' <summary>
	''' Checks the columns that must not be null before Insert, Alter or AddNew touch any data.
	''' </summary>
	Private Sub ValidaDadosNotNull(objPendenciaObsInfo As PendenciaObsInfo)
		Dim strColumns As String = ""
	
		Try
		
			' Only Nothing counts as missing for string columns; an empty string passes this
			' check.
			If objPendenciaObsInfo.QuemRPen_pdo Is Nothing Then 
				strColumns = strColumns & "QuemRPen_pdo,"
			End If
		
			' #12:00:00 AM# is the VB literal for DateTime's default value, midnight of 1 January
			' of year 1. A date that was never assigned is therefore reported as missing, while
			' any real date passes.
			If objPendenciaObsInfo.QdoLPen_pdo = #12:00:00 AM# Then 
				strColumns = strColumns & "QdoLPen_pdo,"
			End If

				If objPendenciaObsInfo.UsrCad_pdo Is Nothing Then 
					strColumns = strColumns & "UsrCad_pdo,"
				End If

				If objPendenciaObsInfo.Obs_pdo Is Nothing Then 
					strColumns = strColumns & "Obs_pdo,"
				End If


			If objPendenciaObsInfo.DataCad_pdo = #12:00:00 AM# Then 
				strColumns = strColumns & "DataCad_pdo,"
			End If

	
			' All missing columns are collected before throwing, so one exception names every
			' problem, e.g. "QuemRPen_pdo,DataCad_pdo," with a trailing comma. Num_pdo,
			' NumPen_pdo, VisivelUAUweb_pdo and Tipo_pdo are value types and are not checked, so
			' zero passes for them.
			If strColumns <> "" Then 
				Throw New ExceptionValoresInvalidos("", strColumns)
			End If
	
		Catch ex As Exception
			Throw
		End Try
		
   End Sub
	
	''' <summary>
	''' Adds a new record in the database. Composed of the 
	''' primitive method AddNew.
	''' If a record having the same PrimaryKey is found, its used.
	''' </summary>
   	Public Overloads Sub AddNew(objPendenciaObsInfo As PendenciaObsInfo)
		Try
			
			' Validation runs before any row is chosen or added, so invalid data never creates a
			' new row.
			ValidaDados(objPendenciaObsInfo)
	
			' When rows are loaded, a row with the same key is reused and overwritten in place
			' instead of adding a duplicate. A new row is appended only when the search ends at
			' EOF. With no rows loaded the search is skipped.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objPendenciaObsInfo)
				If Me.DefaultView.EOF() Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If

		
		' These assignments write to whichever row is current after the step above, either the
		' found row or the new one. Moving the cursor between them would spread the values over
		' different rows.
		Num_pdo = objPendenciaObsInfo.Num_pdo
				
	
		QuemRPen_pdo = objPendenciaObsInfo.QuemRPen_pdo
				
	
		QdoLPen_pdo = objPendenciaObsInfo.QdoLPen_pdo
				
	
		NumPen_pdo = objPendenciaObsInfo.NumPen_pdo
				
	
		UsrCad_pdo = objPendenciaObsInfo.UsrCad_pdo
				
	
		Obs_pdo = objPendenciaObsInfo.Obs_pdo
				
	
		DataCad_pdo = objPendenciaObsInfo.DataCad_pdo
				
	
		VisivelUAUweb_pdo = objPendenciaObsInfo.VisivelUAUweb_pdo
				
	
		Tipo_pdo = objPendenciaObsInfo.Tipo_pdo
				
      	Catch ex As Exception
			Throw	
		Finally	
		End Try
		
	End Sub
	''' <summary>
	''' Inserts a new record in the database.
    ''' </summary>
	Public Overloads Sub Insert(objPendenciaObsInfo As PendenciaObsInfo)
		Try
			
			' Validation runs first, so a missing required column fails before the insert reaches
			' the database.
			ValidaDados(objPendenciaObsInfo)
			MyBase.Insert(objPendenciaObsInfo)
			
      	Catch ex As Exception
			Throw
		Finally	
		End Try
		
	End Sub
	''' <summary>
	''' Updates a record in the database based on the PropertyCollection Object.
    ''' </summary>
	Public Overloads Sub Alter(objPendenciaObsInfo As PendenciaObsInfo)
		
		Try
			' Validation runs first, so a missing required column fails before the update reaches
			' the database.
			ValidaDados(objPendenciaObsInfo)
			MyBase.Alter(objPendenciaObsInfo)
			
      	Catch ex As Exception
			Throw
		Finally	
		End Try

	End Sub
	''' <summary>
	''' Deletes the record from the database. based on the primary keys 
	''' passed as parameters.
    ''' </summary>
	Public Overloads Sub Delete(NumPen_pdo as Short, Num_pdo as Integer, QdoLPen_pdo as DateTime, QuemRPen_pdo as String)
		Try
	
		ValidaDELETE(NumPen_pdo, Num_pdo, QdoLPen_pdo, QuemRPen_pdo)
			' Only the key fields are set and the other fields keep their defaults, so the delete
			' depends on the key alone.
			Dim objPendenciaObsInfo As New PendenciaObsInfo()
		
			objPendenciaObsInfo.Num_pdo = Num_pdo
			objPendenciaObsInfo.QuemRPen_pdo = QuemRPen_pdo
			objPendenciaObsInfo.QdoLPen_pdo = QdoLPen_pdo
			objPendenciaObsInfo.NumPen_pdo = NumPen_pdo
			Delete(objPendenciaObsInfo)

      	Catch ex As Exception
			Throw
		Finally	
		End Try

		
	End Sub
	''' <summary>
	''' Deletes the record from the database. Based on the information in 
    '''	the PropertyCollection 
	''' Composed of the primitive method Delete.
    ''' </summary>
	Public Overloads Sub Delete(objPendenciaObsInfo As PendenciaObsInfo)
		
		Dim pq As PendenciaObs = New PendenciaObs()
		Try
			ValidaDELETE(objPendenciaObsInfo.NumPen_pdo, objPendenciaObsInfo.Num_pdo, objPendenciaObsInfo.QdoLPen_pdo, objPendenciaObsInfo.QuemRPen_pdo)
			MyBase.Delete(objPendenciaObsInfo)

			' The database row is already gone at this point. This block also removes the matching
			' row from the loaded buffer so the data in memory agrees with the table. It is
			' skipped when nothing is loaded.
			If Me.RowCount <> 0 Then
				' The search below moves the cursor and the filter, so both are saved here and
				' restored at the end to keep the caller's position.
				Me.ArmazenarPosicaoEFiltro()
				
				' The search uses a separate info object that holds only the four key fields, so
				' the non-key values passed in take no part in it.
				Dim pkPendenciaObsInfo As New PendenciaObsInfo()
		
						
				pkPendenciaObsInfo.Num_pdo = objPendenciaObsInfo.Num_pdo 
						
				pkPendenciaObsInfo.QuemRPen_pdo = objPendenciaObsInfo.QuemRPen_pdo 
						
				pkPendenciaObsInfo.QdoLPen_pdo = objPendenciaObsInfo.QdoLPen_pdo 
						
				pkPendenciaObsInfo.NumPen_pdo = objPendenciaObsInfo.NumPen_pdo 
						
				Me.FindByPrimaryKey(pkPendenciaObsInfo)

				' If the row is not in the buffer, the search ends at EOF and nothing is removed
				' locally.
				If Not Me.DefaultView.EOF Then 	
					' Only the current record is affected, which is the one FindByPrimaryKey
					' positioned on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End if 
				
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		Finally	
		End Try

	End Sub
	''' <summary>
	''' Deletes the record from the database.
	''' </summary>
	Public Overloads Sub Delete()
		MyBase.Delete()
	End Sub
	
    ''' <summary>
    ''' Carrega um objeto <see cref="PendenciaObsInfo" /> com os dados da linha corrente
    ''' </summary>
    Public Function GetInfoData() As PendenciaObsInfo
		Dim objPendenciaObsInfo As New PendenciaObsInfo()
		
		' Fields are copied only when the cursor is at neither BOF nor EOF, that is, on a current
		' row. Otherwise the returned object still exists and holds only default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		
			objPendenciaObsInfo.Num_pdo = Num_pdo
			
			objPendenciaObsInfo.QuemRPen_pdo = QuemRPen_pdo
			
			objPendenciaObsInfo.QdoLPen_pdo = QdoLPen_pdo
			
			objPendenciaObsInfo.NumPen_pdo = NumPen_pdo
			
			objPendenciaObsInfo.UsrCad_pdo = UsrCad_pdo
			
			objPendenciaObsInfo.Obs_pdo = Obs_pdo
			
			objPendenciaObsInfo.DataCad_pdo = DataCad_pdo
			
			objPendenciaObsInfo.VisivelUAUweb_pdo = VisivelUAUweb_pdo
			
			objPendenciaObsInfo.Tipo_pdo = Tipo_pdo
		
		End If
		
		Return objPendenciaObsInfo
    End Function

#End Region

#Region "Parameters Class"

    <ComVisible(false)> Public Class Parameters 
    	

		''' <summary>
		''' CriaADODBAParameter is called on every read; nothing is cached in this class.
		''' </summary>
		Public Shared ReadOnly Property Num_pdo As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_pdo", System.Data.SqlDbType.Int , 0)  
			End Get
		End Property
		
		Public Shared ReadOnly Property QuemRPen_pdo As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuemRPen_pdo", System.Data.SqlDbType.VarChar , 8)  
			End Get
		End Property
		
		Public Shared ReadOnly Property QdoLPen_pdo As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QdoLPen_pdo", System.Data.SqlDbType.DateTime , 0)  
			End Get
		End Property
		
		Public Shared ReadOnly Property NumPen_pdo As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPen_pdo", System.Data.SqlDbType.SmallInt , 0)  
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_pdo As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pdo", System.Data.SqlDbType.VarChar , 8)  
			End Get
		End Property
		
		Public Shared ReadOnly Property Obs_pdo As UAUADODB.Parameter
			Get
                ' 1073741823 is 2^30 - 1, the largest ntext length in characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_pdo", System.Data.SqlDbType.NText, 1073741823)
            End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_pdo As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pdo", System.Data.SqlDbType.DateTime , 0)  
			End Get
		End Property
		
		Public Shared ReadOnly Property VisivelUAUweb_pdo As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VisivelUAUweb_pdo", System.Data.SqlDbType.TinyInt , 0)  
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_pdo As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pdo", System.Data.SqlDbType.TinyInt , 0)  
			End Get
		End Property
		
	End Class 

#End Region ' Parameters Class

#Region "ColumnNames Class"

    ''' <summary>
    ''' Plain constants serve .NET callers. PendenciaObsColumnNames below exposes the same names as
    ''' properties for COM callers, because constants are not part of a COM class interface. Keep
    ''' both lists in step.
    ''' </summary>
    <ComVisible(false)> Public Class ColumnNames 
	
		Public Const Num_pdo As String = "Num_pdo"
		Public Const QuemRPen_pdo As String = "QuemRPen_pdo"
		Public Const QdoLPen_pdo As String = "QdoLPen_pdo"
		Public Const NumPen_pdo As String = "NumPen_pdo"
		Public Const UsrCad_pdo As String = "UsrCad_pdo"
		Public Const Obs_pdo As String = "Obs_pdo"
		Public Const DataCad_pdo As String = "DataCad_pdo"
		Public Const VisivelUAUweb_pdo As String = "VisivelUAUweb_pdo"
		Public Const Tipo_pdo As String = "Tipo_pdo"
	
    End Class
	
	''' <summary>
	''' Essa classe é utilizada para expor atraves de COM os nomes 
	''' reais das colunas dessa classe
	''' </summary>
    <ComClass()> Public Class PendenciaObsColumnNames
    
		''' <summary>
		''' Must return the same text as the matching constant in ColumnNames.
		''' </summary>
		Public ReadOnly Property Num_pdo As String
            Get
                Return "Num_pdo"
            End Get
        End Property
        Public ReadOnly Property QuemRPen_pdo As String
            Get
                Return "QuemRPen_pdo"
            End Get
        End Property
        Public ReadOnly Property QdoLPen_pdo As String
            Get
                Return "QdoLPen_pdo"
            End Get
        End Property
        Public ReadOnly Property NumPen_pdo As String
            Get
                Return "NumPen_pdo"
            End Get
        End Property
        Public ReadOnly Property UsrCad_pdo As String
            Get
                Return "UsrCad_pdo"
            End Get
        End Property
        Public ReadOnly Property Obs_pdo As String
            Get
                Return "Obs_pdo"
            End Get
        End Property
        Public ReadOnly Property DataCad_pdo As String
            Get
                Return "DataCad_pdo"
            End Get
        End Property
        Public ReadOnly Property VisivelUAUweb_pdo As String
            Get
                Return "VisivelUAUweb_pdo"
            End Get
        End Property
        Public ReadOnly Property Tipo_pdo As String
            Get
                Return "Tipo_pdo"
            End Get
        End Property
		
	End Class

#End Region ' ColumnNames Class

#Region "Where Clause"
    <ComVisible(false)> Public Class WhereClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Every read of a TearOff property registers a new condition with the query. The
        ''' properties below cache the first one, so reading Where.Num_pdo twice still adds only one
        ''' condition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

		Private _Num_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property Num_pdo() As WhereParameter 
            Get
                If _Num_pdo_W Is Nothing Then
                    _Num_pdo_W = TearOff.Num_pdo
                End If
                Return _Num_pdo_W 
            End Get
        End Property
		
		Private _QuemRPen_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property QuemRPen_pdo() As WhereParameter 
            Get
                If _QuemRPen_pdo_W Is Nothing Then
                    _QuemRPen_pdo_W = TearOff.QuemRPen_pdo
                End If
                Return _QuemRPen_pdo_W 
            End Get
        End Property
		
		Private _QdoLPen_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property QdoLPen_pdo() As WhereParameter 
            Get
                If _QdoLPen_pdo_W Is Nothing Then
                    _QdoLPen_pdo_W = TearOff.QdoLPen_pdo
                End If
                Return _QdoLPen_pdo_W 
            End Get
        End Property
		
		Private _NumPen_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property NumPen_pdo() As WhereParameter 
            Get
                If _NumPen_pdo_W Is Nothing Then
                    _NumPen_pdo_W = TearOff.NumPen_pdo
                End If
                Return _NumPen_pdo_W 
            End Get
        End Property
		
		Private _UsrCad_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_pdo() As WhereParameter 
            Get
                If _UsrCad_pdo_W Is Nothing Then
                    _UsrCad_pdo_W = TearOff.UsrCad_pdo
                End If
                Return _UsrCad_pdo_W 
            End Get
        End Property
		
		Private _Obs_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property Obs_pdo() As WhereParameter 
            Get
                If _Obs_pdo_W Is Nothing Then
                    _Obs_pdo_W = TearOff.Obs_pdo
                End If
                Return _Obs_pdo_W 
            End Get
        End Property
		
		Private _DataCad_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property DataCad_pdo() As WhereParameter 
            Get
                If _DataCad_pdo_W Is Nothing Then
                    _DataCad_pdo_W = TearOff.DataCad_pdo
                End If
                Return _DataCad_pdo_W 
            End Get
        End Property
		
		Private _VisivelUAUweb_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property VisivelUAUweb_pdo() As WhereParameter 
            Get
                If _VisivelUAUweb_pdo_W Is Nothing Then
                    _VisivelUAUweb_pdo_W = TearOff.VisivelUAUweb_pdo
                End If
                Return _VisivelUAUweb_pdo_W 
            End Get
        End Property
		
		Private _Tipo_pdo_W As WhereParameter = Nothing
        Public ReadOnly Property Tipo_pdo() As WhereParameter 
            Get
                If _Tipo_pdo_W Is Nothing Then
                    _Tipo_pdo_W = TearOff.Tipo_pdo
                End If
                Return _Tipo_pdo_W 
            End Get
        End Property
		
		''' <summary>
		''' The cached parameters and the query's parameters are cleared together. Clearing only the
		''' cache would leave old conditions in the query. Flushing only the query would leave
		''' cached parameters that a later read would return without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_pdo_W = Nothing
		_QuemRPen_pdo_W = Nothing
		_QdoLPen_pdo_W = Nothing
		_NumPen_pdo_W = Nothing
		_UsrCad_pdo_W = Nothing
		_Obs_pdo_W = Nothing
		_DataCad_pdo_W = Nothing
		_VisivelUAUweb_pdo_W = Nothing
		_Tipo_pdo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		<ComVisible(false)> Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub
		
	
			Public ReadOnly Property Num_pdo() As WhereParameter
				Get
					' Each read creates an Equal condition and adds it under QuerySource, so two
					' reads add two conditions.
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Num_pdo, Parameters.Num_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuemRPen_pdo() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.QuemRPen_pdo, Parameters.QuemRPen_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QdoLPen_pdo() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.QdoLPen_pdo, Parameters.QdoLPen_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPen_pdo() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumPen_pdo, Parameters.NumPen_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_pdo() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.UsrCad_pdo, Parameters.UsrCad_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_pdo() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Obs_pdo, Parameters.Obs_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_pdo() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.DataCad_pdo, Parameters.DataCad_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VisivelUAUweb_pdo() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.VisivelUAUweb_pdo, Parameters.VisivelUAUweb_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pdo() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Tipo_pdo, Parameters.Tipo_pdo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class

		Private _tearOff As TearOffWhereParameter

		Private _entity As BusinessEntity
    End Class
#End Region	' Where Clause

#Region "Aggregate Clause"
    <ComVisible(false)> Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Works like the WhereClause tear-off: each read of one of its properties adds a new
        ''' aggregate parameter, and the cached properties below add one per column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

		Dim _Num_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property Num_pdo() As AggregateParameter 
            Get
                If _Num_pdo_W Is Nothing Then
                    _Num_pdo_W = TearOff.Num_pdo
                End If
                Return _Num_pdo_W 
            End Get
        End Property
		
		Dim _QuemRPen_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property QuemRPen_pdo() As AggregateParameter 
            Get
                If _QuemRPen_pdo_W Is Nothing Then
                    _QuemRPen_pdo_W = TearOff.QuemRPen_pdo
                End If
                Return _QuemRPen_pdo_W 
            End Get
        End Property
		
		Dim _QdoLPen_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property QdoLPen_pdo() As AggregateParameter 
            Get
                If _QdoLPen_pdo_W Is Nothing Then
                    _QdoLPen_pdo_W = TearOff.QdoLPen_pdo
                End If
                Return _QdoLPen_pdo_W 
            End Get
        End Property
		
		Dim _NumPen_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property NumPen_pdo() As AggregateParameter 
            Get
                If _NumPen_pdo_W Is Nothing Then
                    _NumPen_pdo_W = TearOff.NumPen_pdo
                End If
                Return _NumPen_pdo_W 
            End Get
        End Property
		
		Dim _UsrCad_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_pdo() As AggregateParameter 
            Get
                If _UsrCad_pdo_W Is Nothing Then
                    _UsrCad_pdo_W = TearOff.UsrCad_pdo
                End If
                Return _UsrCad_pdo_W 
            End Get
        End Property
		
		Dim _Obs_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property Obs_pdo() As AggregateParameter 
            Get
                If _Obs_pdo_W Is Nothing Then
                    _Obs_pdo_W = TearOff.Obs_pdo
                End If
                Return _Obs_pdo_W 
            End Get
        End Property
		
		Dim _DataCad_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_pdo() As AggregateParameter 
            Get
                If _DataCad_pdo_W Is Nothing Then
                    _DataCad_pdo_W = TearOff.DataCad_pdo
                End If
                Return _DataCad_pdo_W 
            End Get
        End Property
		
		Dim _VisivelUAUweb_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property VisivelUAUweb_pdo() As AggregateParameter 
            Get
                If _VisivelUAUweb_pdo_W Is Nothing Then
                    _VisivelUAUweb_pdo_W = TearOff.VisivelUAUweb_pdo
                End If
                Return _VisivelUAUweb_pdo_W 
            End Get
        End Property
		
		Dim _Tipo_pdo_W As AggregateParameter = Nothing
        Public ReadOnly Property Tipo_pdo() As AggregateParameter 
            Get
                If _Tipo_pdo_W Is Nothing Then
                    _Tipo_pdo_W = TearOff.Tipo_pdo
                End If
                Return _Tipo_pdo_W 
            End Get
        End Property


		''' <summary>
		''' Follows the same rule as WhereClauseReset: the cache and the query's aggregate
		''' parameters are cleared together.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_pdo_W = Nothing
		_QuemRPen_pdo_W = Nothing
		_QdoLPen_pdo_W = Nothing
		_NumPen_pdo_W = Nothing
		_UsrCad_pdo_W = Nothing
		_Obs_pdo_W = Nothing
		_DataCad_pdo_W = Nothing
		_VisivelUAUweb_pdo_W = Nothing
		_Tipo_pdo_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	
		<ComVisible(false)> Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_pdo() As AggregateParameter
				Get
					' Each read adds another aggregate parameter to the query.
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Num_pdo, Parameters.Num_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		Public ReadOnly Property QuemRPen_pdo() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.QuemRPen_pdo, Parameters.QuemRPen_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		Public ReadOnly Property QdoLPen_pdo() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.QdoLPen_pdo, Parameters.QdoLPen_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		Public ReadOnly Property NumPen_pdo() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumPen_pdo, Parameters.NumPen_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		Public ReadOnly Property UsrCad_pdo() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.UsrCad_pdo, Parameters.UsrCad_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		Public ReadOnly Property Obs_pdo() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Obs_pdo, Parameters.Obs_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		Public ReadOnly Property DataCad_pdo() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataCad_pdo, Parameters.DataCad_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		Public ReadOnly Property VisivelUAUweb_pdo() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.VisivelUAUweb_pdo, Parameters.VisivelUAUweb_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		Public ReadOnly Property Tipo_pdo() As AggregateParameter
				Get
					Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Tipo_pdo, Parameters.Tipo_pdo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		Private _tearOff As TearOffAggregateParameter

		Private _entity As BusinessEntity
    End Class
#End Region	' Aggregate Clause

#Region "JoinClause"

    <ComVisible(false)> Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                return _tearOff
            End Get
        End Property

		''' <summary>
		''' Use esse método para incluir na query gerada pelo .Load(query) 
		''' as colunas das tabelas associadas no Join.
		''' </summary>
		''' <param name="ColumnName"></param>
		''' <remarks>
		''' Você pode chamar esse método várias vezes para incluir várias
		''' colunas na cláusula SELECT da query.
		''' </remarks>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		''' <summary>
		''' Remove todas as colunas que foram incluídas usando a chamada 
		''' AddResultColumn.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Remove todas as condições de Join.
		''' </summary>
		Protected Sub ClearJoinConditions() 
			_joinparameter.JoinConditions.Clear()
			_Num_pdo_J = Nothing
			_QuemRPen_pdo_J = Nothing
			_QdoLPen_pdo_J = Nothing
			_NumPen_pdo_J = Nothing
			_UsrCad_pdo_J = Nothing
			_Obs_pdo_J = Nothing
			_DataCad_pdo_J = Nothing
			_VisivelUAUweb_pdo_J = Nothing
			_Tipo_pdo_J = Nothing
		End Sub

		''' <summary>
		'''	Adiciona uma condição de junção.
		''' </summary>
		''' <param name="ColumnParameter">
		'''	Uma instância de um <c>UAUADODB.Parameter</c> que representa a coluna a ser
		'''	usada na condição de Join.
		''' </param>
		''' <param name="Operand">
		'''	Um referência à enumeração que indica qual operação é usada para acessar a 
		'''	coluna que está sendo inserida na junção.
		''' </param>
		''' <returns>
		''' Retorna uma instância de <see cref="JoinCondition" /> que representa a condição
		''' de junção que reflete a tabela corrente para a tabela que será incorporada á
		''' Query atual.
		''' </returns>
		Public Function AddJoinCondition(FromJoinClause as _PendenciaObs.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		Dim ParentColumnName As String
		' Without a source clause the column name stays bare. With a source clause it is qualified
		' by that clause's alias, e.g. alias "P" and parameter "@Num_pdo" give "[P].[Num_pdo]".
		If FromJoinClause Is Nothing Then
			ParentColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			ParentColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" &  ColumnParameter.Name.Replace("@", "") & "]"
		End If
		
		' The column name is the key, so a second call for the same column returns the first
		' condition and never adds a duplicate.
		If _joinparameter.JoinConditions.ContainsKey(ParentColumnName) Then
			Return _joinparameter.JoinConditions(ParentColumnName)
		
		Else
			Dim c As New JoinCondition(ParentColumnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
			_joinparameter.AddJoinCondition(c)
			Return c
		End If

	End Function


		'''	Populates and returns the value for the property <c>Num_pdoJoin</c>.
		Public ReadOnly Property Num_pdo() As JoinCondition
			Get
			
				If _Num_pdo_J Is Nothing Then
					_Num_pdo_J = TearOff.Num_pdo
				End If
				Return _Num_pdo_J
				
			End Get
		End Property

		'''	Populates and returns the value for the property <c>QuemRPen_pdoJoin</c>.
		Public ReadOnly Property QuemRPen_pdo() As JoinCondition
			Get
			
				If _QuemRPen_pdo_J Is Nothing Then
					_QuemRPen_pdo_J = TearOff.QuemRPen_pdo
				End If
				Return _QuemRPen_pdo_J
				
			End Get
		End Property

		'''	Populates and returns the value for the property <c>QdoLPen_pdoJoin</c>.
		Public ReadOnly Property QdoLPen_pdo() As JoinCondition
			Get
			
				If _QdoLPen_pdo_J Is Nothing Then
					_QdoLPen_pdo_J = TearOff.QdoLPen_pdo
				End If
				Return _QdoLPen_pdo_J
				
			End Get
		End Property

		'''	Populates and returns the value for the property <c>NumPen_pdoJoin</c>.
		Public ReadOnly Property NumPen_pdo() As JoinCondition
			Get
			
				If _NumPen_pdo_J Is Nothing Then
					_NumPen_pdo_J = TearOff.NumPen_pdo
				End If
				Return _NumPen_pdo_J
				
			End Get
		End Property

		'''	Populates and returns the value for the property <c>UsrCad_pdoJoin</c>.
		Public ReadOnly Property UsrCad_pdo() As JoinCondition
			Get
			
				If _UsrCad_pdo_J Is Nothing Then
					_UsrCad_pdo_J = TearOff.UsrCad_pdo
				End If
				Return _UsrCad_pdo_J
				
			End Get
		End Property

		'''	Populates and returns the value for the property <c>Obs_pdoJoin</c>.
		Public ReadOnly Property Obs_pdo() As JoinCondition
			Get
			
				If _Obs_pdo_J Is Nothing Then
					_Obs_pdo_J = TearOff.Obs_pdo
				End If
				Return _Obs_pdo_J
				
			End Get
		End Property

		'''	Populates and returns the value for the property <c>DataCad_pdoJoin</c>.
		Public ReadOnly Property DataCad_pdo() As JoinCondition
			Get
			
				If _DataCad_pdo_J Is Nothing Then
					_DataCad_pdo_J = TearOff.DataCad_pdo
				End If
				Return _DataCad_pdo_J
				
			End Get
		End Property

		'''	Populates and returns the value for the property <c>VisivelUAUweb_pdoJoin</c>.
		Public ReadOnly Property VisivelUAUweb_pdo() As JoinCondition
			Get
			
				If _VisivelUAUweb_pdo_J Is Nothing Then
					_VisivelUAUweb_pdo_J = TearOff.VisivelUAUweb_pdo
				End If
				Return _VisivelUAUweb_pdo_J
				
			End Get
		End Property

		'''	Populates and returns the value for the property <c>Tipo_pdoJoin</c>.
		Public ReadOnly Property Tipo_pdo() As JoinCondition
			Get
			
				If _Tipo_pdo_J Is Nothing Then
					_Tipo_pdo_J = TearOff.Tipo_pdo
				End If
				Return _Tipo_pdo_J
				
			End Get
		End Property


	''' <summary>
	''' Each condition created here is tied to the PendenciaObs table and to the column named by its
	''' key.
	''' </summary>
	<ComVisible(false)> Public Class TearOffJoinParameter
					
            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub
		
		
			Public ReadOnly Property Num_pdo() As JoinCondition
				Get
				
					' The bare column name is the key here. It is the same key AddJoinCondition
					' uses when no source clause is passed, so both paths share one condition per
					' column.
					If _clause.JoinConditions.ContainsKey("Num_pdo") Then
						Return _clause.JoinConditions("Num_pdo")
					
					Else
						Dim Jc As New JoinCondition("Num_pdo", PendenciaObs.Parameters.Num_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Public ReadOnly Property QuemRPen_pdo() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey("QuemRPen_pdo") Then
						Return _clause.JoinConditions("QuemRPen_pdo")
					
					Else
						Dim Jc As New JoinCondition("QuemRPen_pdo", PendenciaObs.Parameters.QuemRPen_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Public ReadOnly Property QdoLPen_pdo() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey("QdoLPen_pdo") Then
						Return _clause.JoinConditions("QdoLPen_pdo")
					
					Else
						Dim Jc As New JoinCondition("QdoLPen_pdo", PendenciaObs.Parameters.QdoLPen_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Public ReadOnly Property NumPen_pdo() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey("NumPen_pdo") Then
						Return _clause.JoinConditions("NumPen_pdo")
					
					Else
						Dim Jc As New JoinCondition("NumPen_pdo", PendenciaObs.Parameters.NumPen_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Public ReadOnly Property UsrCad_pdo() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey("UsrCad_pdo") Then
						Return _clause.JoinConditions("UsrCad_pdo")
					
					Else
						Dim Jc As New JoinCondition("UsrCad_pdo", PendenciaObs.Parameters.UsrCad_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Public ReadOnly Property Obs_pdo() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey("Obs_pdo") Then
						Return _clause.JoinConditions("Obs_pdo")
					
					Else
						Dim Jc As New JoinCondition("Obs_pdo", PendenciaObs.Parameters.Obs_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Public ReadOnly Property DataCad_pdo() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey("DataCad_pdo") Then
						Return _clause.JoinConditions("DataCad_pdo")
					
					Else
						Dim Jc As New JoinCondition("DataCad_pdo", PendenciaObs.Parameters.DataCad_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Public ReadOnly Property VisivelUAUweb_pdo() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey("VisivelUAUweb_pdo") Then
						Return _clause.JoinConditions("VisivelUAUweb_pdo")
					
					Else
						Dim Jc As New JoinCondition("VisivelUAUweb_pdo", PendenciaObs.Parameters.VisivelUAUweb_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Public ReadOnly Property Tipo_pdo() As JoinCondition
				Get
				
					If _clause.JoinConditions.ContainsKey("Tipo_pdo") Then
						Return _clause.JoinConditions("Tipo_pdo")
					
					Else
						Dim Jc As New JoinCondition("Tipo_pdo", PendenciaObs.Parameters.Tipo_pdo, "", WhereParameter.Operand.Equal, False, Nothing, "PendenciaObs")
						_clause.AddJoinCondition(Jc)
						Return Jc
					End If
					
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	
		Private _tearOff As TearOffJoinParameter
		
		Private _Num_pdo_J As JoinCondition = Nothing
		Private _QuemRPen_pdo_J As JoinCondition = Nothing
		Private _QdoLPen_pdo_J As JoinCondition = Nothing
		Private _NumPen_pdo_J As JoinCondition = Nothing
		Private _UsrCad_pdo_J As JoinCondition = Nothing
		Private _Obs_pdo_J As JoinCondition = Nothing
		Private _DataCad_pdo_J As JoinCondition = Nothing
		Private _VisivelUAUweb_pdo_J As JoinCondition = Nothing
		Private _Tipo_pdo_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
    End Class	
    
#End Region

#Region "JoinsProxy Class"
    <ComVisible(false)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list. Each read wraps the parameter in a
        ''' new JoinClause, so the cached conditions on that wrapper do not carry over between
        ''' reads. The conditions themselves stay in the JoinParameter and are found again by key.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As [_PendenciaObs].JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New [_PendenciaObs].JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region
End Class
