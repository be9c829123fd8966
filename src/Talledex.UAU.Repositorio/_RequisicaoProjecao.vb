' Maps the RequisicaoProjecao table onto an SqlClientEntity. The table has seven columns and a key
' made of Empresa, Obra, NumPedReq and NumParc. The class exposes typed properties and string
' properties for the current row, and it builds the ADO text commands the base class runs to load,
' insert, update and delete rows. The Parameters and ColumnNames classes supply the per-column
' parameters and names that every other part reuses. WhereClause, AggregateClause and JoinClause
' register conditions with the entity's Query through their TearOff classes, and the entity caches
' each of them lazily. The Info overloads check a RequisicaoProjecaoInfo before passing it to the
' base class, and GetInfoData copies the current row back into a new Info.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
Imports UAUADODBUtil = Talledex.UAU.DAL.UAUADODBUtil

Public MustInherit Class _RequisicaoProjecao
	Inherits SqlClientEntity

	''' <summary>
	''' Each entity instance has one MyFields. Each typed property passes its slot from here,
	''' together with the column name, to the base GetField. The plain property and the s_ property
	''' of the same column therefore share one slot.
	''' </summary>
	Private fields As MyFields = New MyFields

	Public Sub New() 
		' QuerySource names the table in every generated SELECT, INSERT and DELETE, and in Where
		' registration. The join tear-offs do not read it and pass their own literal table name.
		Me.QuerySource = "RequisicaoProjecao"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

    ''' <summary>
    ''' Loads every row with no filter. The dictionary stays Nothing because the statement has no
    ''' placeholders. The table name is concatenated without brackets, unlike the other statements
    ''' here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments arrive in the order Empresa, NumParc, NumPedReq, Obra. They are added to the
    ''' dictionary in the order Empresa, Obra, NumPedReq, NumParc, which is the order
    ''' GetDeleteCommand uses. The key predicate itself comes from the base GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ReqProj As Short, ByVal NumParc_ReqProj As Integer, ByVal NumPedReq_ReqProj As Integer, ByVal Obra_ReqProj As String) As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim wherePrimaryKey As String = ""
        parameters.Add(_RequisicaoProjecao.Parameters.Empresa_ReqProj, Empresa_ReqProj)
        parameters.Add(_RequisicaoProjecao.Parameters.Obra_ReqProj, Obra_ReqProj)
        parameters.Add(_RequisicaoProjecao.Parameters.NumPedReq_ReqProj, NumPedReq_ReqProj)
        parameters.Add(_RequisicaoProjecao.Parameters.NumParc_ReqProj, NumParc_ReqProj)

        ' Declaration text built from the four parameters is placed ahead of the SELECT, so the
        ' statement sent to LoadFromSql starts with it.
        Dim declaracaoParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        Dim sqlSelect As String = declaracaoParams
        ' wherePrimaryKey is still the empty string at this point, so this text ends at "WHERE ".
        ' The predicate only enters through the append in the return statement, after
        ' GetWherePrimaryKey has filled the variable.
        sqlSelect &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The final text is the declaration, then SELECT * FROM [RequisicaoProjecao] WHERE, then
        ' the base key predicate. It runs with the same dictionary supplying the values.
        Return MyBase.LoadFromSql(sqlSelect & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function


	''' <summary>
	''' Built on the first ColumnNamesCOM call and kept, so every later call on this entity returns
	''' the same instance.
	''' </summary>
	Private apu As RequisicaoProjecaoColumnNames
	Public Function ColumnNamesCOM() As RequisicaoProjecaoColumnNames
		If apu Is Nothing Then
			apu = New RequisicaoProjecaoColumnNames
		End If
		Return apu
	End Function
	#Region "Propriedades de _RequisicaoProjecao"

	''' <summary>
	''' These are the typed accessors for Empresa_ReqProj, and the other six plain properties follow
	''' the same pattern with their own Get and Set helpers. They read and write through the base
	''' helpers without the IsColumnNull test that the s_ properties make.
	''' </summary>
	Public Overridable Property Empresa_ReqProj As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ReqProj, ColumnNames.Empresa_ReqProj))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ReqProj, ColumnNames.Empresa_ReqProj), Value)
		End Set
	End Property

	Public Overridable Property Obra_ReqProj As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_ReqProj, ColumnNames.Obra_ReqProj))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_ReqProj, ColumnNames.Obra_ReqProj), Value)
		End Set
	End Property

	Public Overridable Property NumPedReq_ReqProj As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPedReq_ReqProj, ColumnNames.NumPedReq_ReqProj))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPedReq_ReqProj, ColumnNames.NumPedReq_ReqProj), Value)
		End Set
	End Property

	Public Overridable Property NumParc_ReqProj As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_ReqProj, ColumnNames.NumParc_ReqProj))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_ReqProj, ColumnNames.NumParc_ReqProj), Value)
		End Set
	End Property

	''' <summary>
	''' The Info overloads reject an Info whose DataPag_ReqProj still holds the default DateTime
	''' before any value is written here.
	''' </summary>
	Public Overridable Property DataPag_ReqProj As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPag_ReqProj, ColumnNames.DataPag_ReqProj))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPag_ReqProj, ColumnNames.DataPag_ReqProj), Value)
		End Set
	End Property

	''' <summary>
	''' ValorParc and PorcParc are Double here. Their ADO parameters are created with
	''' DataTypeEnum.adDouble and the extra arguments 18 and 6.
	''' </summary>
	Public Overridable Property ValorParc_ReqProj As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorParc_ReqProj, ColumnNames.ValorParc_ReqProj))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorParc_ReqProj, ColumnNames.ValorParc_ReqProj), Value)
		End Set
	End Property

	Public Overridable Property PorcParc_ReqProj As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcParc_ReqProj, ColumnNames.PorcParc_ReqProj))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcParc_ReqProj, ColumnNames.PorcParc_ReqProj), Value)
		End Set
	End Property

	''' <summary>
	''' This is the string view of Empresa_ReqProj: a null column reads as String.Empty, and
	''' assigning String.Empty writes a null. The other s_ properties repeat this pattern for their
	''' own columns.
	''' </summary>
	Public Overridable Property s_Empresa_ReqProj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_ReqProj) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ReqProj, ColumnNames.Empresa_ReqProj))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's string = operator treats Nothing as equal to String.Empty. Assigning Nothing
			' therefore also sets the column to null and never reaches the conversion branch.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_ReqProj)
			Else
				' Non-empty text is converted by SetShortAsString and stored through the typed
				' property, so it ends in SetShort exactly like a direct assignment. For example,
				' s_Empresa_ReqProj = "7" hands the converted value to Empresa_ReqProj.
				Empresa_ReqProj = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing String.Empty through this property stores a null, not an empty string, so an empty
	''' Obra cannot be set this way.
	''' </summary>
	Public Overridable Property s_Obra_ReqProj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_ReqProj) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ReqProj, ColumnNames.Obra_ReqProj))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_ReqProj)
			Else
				Obra_ReqProj = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPedReq_ReqProj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumPedReq_ReqProj) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPedReq_ReqProj, ColumnNames.NumPedReq_ReqProj))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumPedReq_ReqProj)
			Else
				NumPedReq_ReqProj = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParc_ReqProj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParc_ReqProj) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_ReqProj, ColumnNames.NumParc_ReqProj))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParc_ReqProj)
			Else
				NumParc_ReqProj = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is converted by SetDateTimeAsString. A null column reads back as String.Empty rather
	''' than as a formatted date.
	''' </summary>
	Public Overridable Property s_DataPag_ReqProj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataPag_ReqProj) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPag_ReqProj, ColumnNames.DataPag_ReqProj))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataPag_ReqProj)
			Else
				DataPag_ReqProj = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorParc_ReqProj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorParc_ReqProj) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorParc_ReqProj, ColumnNames.ValorParc_ReqProj))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorParc_ReqProj)
			Else
				ValorParc_ReqProj = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcParc_ReqProj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PorcParc_ReqProj) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcParc_ReqProj, ColumnNames.PorcParc_ReqProj))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PorcParc_ReqProj)
			Else
				PorcParc_ReqProj = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	#End Region	

	#Region "Campos de _RequisicaoProjecao"
	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime, so every Where
	''' condition registers on this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property	
	''' <summary>
	''' Created on the first read of Aggregate and kept, bound to this entity just as the Where
	''' clause is.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Both the column list and the placeholders are built from the collection that
	''' CreateParameters fills. Adding a parameter there therefore also adds it to the INSERT.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass
		Dim fields As StringBuilder = New StringBuilder
		Dim values As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' Each parameter name loses its "@" and becomes a bracketed column, paired with one
		' positional "?" placeholder. For example, "@Obra_ReqProj" becomes "[Obra_ReqProj],".
		For Each param As Parameter In cmd.Parameters
			fields.Append("[")
			fields.Append(param.Name.Replace("@", ""))
			fields.Append("],")
			values.Append("?,")
		Next

        ' ToString(0, Length - 1) drops the trailing comma from both builders. With seven
        ' parameters the result is INSERT INTO [RequisicaoProjecao] ([Empresa_ReqProj], ...,
        ' [PorcParc_ReqProj]) VALUES (?,?,?,?,?,?,?). The collection is never empty here, because
        ' CreateParameters always appends seven parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' All seven parameters, keys included, are passed to the base GetSQLUpdate, which builds the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the four key parameters are appended, in the same order LoadByPrimaryKey adds them.
	''' Their declaration text is placed in front of the DELETE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim fields As StringBuilder = New StringBuilder
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.Empresa_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.Obra_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.NumPedReq_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.NumParc_ReqProj)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The key predicate comes from the base GetWherePrimaryKey, as in LoadByPrimaryKey.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' Sets the parameter order for both INSERT and UPDATE: the four keys first, then DataPag,
	''' ValorParc and PorcParc. The INSERT column list follows this order, so reordering here moves
	''' the columns and placeholders together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.Empresa_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.Obra_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.NumPedReq_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.NumParc_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.DataPag_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.ValorParc_ReqProj)
		cmd.Parameters.Append(_RequisicaoProjecao.Parameters.PorcParc_ReqProj)

	End Sub	

	Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(3) declares an upper bound of 3, which gives four names. They are listed
        ' alphabetically, not in the parameter order the commands use.
        Return New String(3) {"Empresa_ReqProj", "NumParc_ReqProj", "NumPedReq_ReqProj", "Obra_ReqProj"}
	End Function

	#End Region	

	#Region "TabelaFilhos"
    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and then stepping forward.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' If Index is at or beyond RowCount, the cursor moves forward RowCount - 1 times from
        ' the rewound position, instead of raising an error.
        If Index >= Me.RowCount Then

            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next i
            Exit Sub
        End If
        ' Zero or a negative Index leaves the cursor on the first row after Rewind.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If
        ' Steps forward Index times from the first row. For example, Index 2 with five rows makes
        ' two MoveNext calls and lands on the third row.
        Me.Rewind()
        For i = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

#End Region

	#Region "_RequisicaoProjecao JOINS"
	Private _joins As JoinsProxy = Nothing 

	''' <summary>
	''' The first read creates the proxy and hands it to Query.SetJoins once. Later reads return the
	''' same proxy, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property	
#End Region

	#Region "Validacao e Manutencao"
	''' <summary>
	''' An Info that is Nothing fails with a NullReferenceException on the first field read in
	''' ValidaDadosNotNull. Any exception is rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objRequisicaoProjecaoInfo As RequisicaoProjecaoInfo)
		Try
			ValidaDadosNotNull(objRequisicaoProjecaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_ReqProj As Short, ByVal NumParc_ReqProj As Integer, ByVal NumPedReq_ReqProj As Integer, ByVal Obra_ReqProj As String)
	End Sub

	''' <summary>
	''' Collects the name of every missing required field into one list, each name followed by a
	''' comma, then throws once, so the caller sees all missing fields together. For example, both
	''' fields missing gives "Obra_ReqProj,DataPag_ReqProj,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRequisicaoProjecaoInfo As RequisicaoProjecaoInfo)
		Dim strCampos As String = ""
		Try
			' For Obra, only Nothing counts as missing, and no length check against the
			' five-character parameter is made here.
			If objRequisicaoProjecaoInfo.Obra_ReqProj Is Nothing Then
				strCampos &= "Obra_ReqProj,"
			End If
			' A VB date literal that holds only a time has the date part 1/1/0001. This therefore
			' tests for the default DateTime a new Info holds before DataPag is set.
			If objRequisicaoProjecaoInfo.DataPag_ReqProj = #12:00:00 AM# Then
				strCampos &= "DataPag_ReqProj,"
			End If
			If strCampos <> "" Then
				' ExceptionValoresInvalidos receives an empty first argument and the list of
				' missing fields.
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' After validation, adds a row to the loaded set or overwrites an existing one. With rows
	''' loaded it searches by key and appends a new row only when the search ends at EOF; otherwise
	''' the found row becomes the target. All seven fields are then written to the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRequisicaoProjecaoInfo As RequisicaoProjecaoInfo)
		Try
			ValidaDados(objRequisicaoProjecaoInfo)
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objRequisicaoProjecaoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' These writes go to whichever row is current, either the found row or the new one.
			' Nothing may move the cursor between the find or AddNew and these assignments.
			Empresa_ReqProj = objRequisicaoProjecaoInfo.Empresa_ReqProj
			Obra_ReqProj = objRequisicaoProjecaoInfo.Obra_ReqProj
			NumPedReq_ReqProj = objRequisicaoProjecaoInfo.NumPedReq_ReqProj
			NumParc_ReqProj = objRequisicaoProjecaoInfo.NumParc_ReqProj
			DataPag_ReqProj = objRequisicaoProjecaoInfo.DataPag_ReqProj
			ValorParc_ReqProj = objRequisicaoProjecaoInfo.ValorParc_ReqProj
			PorcParc_ReqProj = objRequisicaoProjecaoInfo.PorcParc_ReqProj
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so an Info missing Obra or DataPag throws
	''' ExceptionValoresInvalidos before the base Insert is reached.
	''' </summary>
	Public Overloads Sub Insert(ByVal objRequisicaoProjecaoInfo As RequisicaoProjecaoInfo)
		Try
			ValidaDados(objRequisicaoProjecaoInfo)
			MyBase.Insert(objRequisicaoProjecaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same rule as Insert: the Info is checked before the base Alter is called, and a failing
	''' check throws before Alter runs.
	''' </summary>
	Public Overloads Sub Alter(ByVal objRequisicaoProjecaoInfo As RequisicaoProjecaoInfo)
		Try
			ValidaDados(objRequisicaoProjecaoInfo)
			MyBase.Alter(objRequisicaoProjecaoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info that carries only the four key fields, leaving the others at their defaults,
	''' and deletes through the Info overload, so both overloads follow the same path.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_ReqProj As Short, ByVal NumParc_ReqProj As Integer, ByVal NumPedReq_ReqProj As Integer, ByVal Obra_ReqProj As String)
		Try
			ValidaDELETE(Empresa_ReqProj, NumParc_ReqProj, NumPedReq_ReqProj, Obra_ReqProj)
			Dim objInfo As RequisicaoProjecaoInfo = New RequisicaoProjecaoInfo
			objInfo.Empresa_ReqProj = Empresa_ReqProj
			objInfo.Obra_ReqProj = Obra_ReqProj
			objInfo.NumPedReq_ReqProj = NumPedReq_ReqProj
			objInfo.NumParc_ReqProj = NumParc_ReqProj
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base Delete first, then also removes the matching row from the loaded
	''' set when any rows are loaded.
	''' </summary>
	Public Overloads Sub Delete(ByVal objRequisicaoProjecaoInfo As RequisicaoProjecaoInfo)
		Dim objRequisicaoProjecao As RequisicaoProjecao = New RequisicaoProjecao
		Try
			ValidaDELETE(objRequisicaoProjecaoInfo.Empresa_ReqProj, objRequisicaoProjecaoInfo.NumParc_ReqProj, objRequisicaoProjecaoInfo.NumPedReq_ReqProj, objRequisicaoProjecaoInfo.Obra_ReqProj)
			' The removal from memory below runs only if the base delete returns without throwing.
			MyBase.Delete(objRequisicaoProjecaoInfo)
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before the key search and restored after the
				' search and the optional removal, on the normal path.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh Info holding only the key fields is used for the search.
				Dim objInfo As RequisicaoProjecaoInfo = New RequisicaoProjecaoInfo
				objInfo.Empresa_ReqProj = objRequisicaoProjecaoInfo.Empresa_ReqProj
				objInfo.Obra_ReqProj = objRequisicaoProjecaoInfo.Obra_ReqProj
				objInfo.NumPedReq_ReqProj = objRequisicaoProjecaoInfo.NumPedReq_ReqProj
				objInfo.NumParc_ReqProj = objRequisicaoProjecaoInfo.NumParc_ReqProj
				MyBase.FindByPrimaryKey(objInfo)
				' EOF after the search means no loaded row has that key, and nothing is removed.
				If Not Me.DefaultView.EOF Then
					' Deleting the current row from DefaultView and accepting that change keeps
					' the loaded set in step with the deletion, with no reload.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info through the typed properties.
	''' </summary>
	Public Function GetInfoData() As RequisicaoProjecaoInfo
		Dim objInfo As RequisicaoProjecaoInfo = New RequisicaoProjecaoInfo
		' The fields are copied only when neither EOF nor BOF is true. With no current row, an
		' Info with default values for every field is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objInfo.Empresa_ReqProj = Empresa_ReqProj
			objInfo.Obra_ReqProj = Obra_ReqProj
			objInfo.NumPedReq_ReqProj = NumPedReq_ReqProj
			objInfo.NumParc_ReqProj = NumParc_ReqProj
			objInfo.DataPag_ReqProj = DataPag_ReqProj
			objInfo.ValorParc_ReqProj = ValorParc_ReqProj
			objInfo.PorcParc_ReqProj = PorcParc_ReqProj
		End If
		Return objInfo
	End Function
#End Region

#Region "Stored Procedure Parameters"
	''' <summary>
	''' Each read calls CriaADODBAParameter again. The parameter name, with its "@" stripped,
	''' doubles as the column name in GetInsertCommand and AddJoinCondition.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_ReqProj As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ReqProj", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_ReqProj As UAUADODB.Parameter
			Get
                ' Obra is VarChar with size 5. The numeric and date parameters pass 0 as their
                ' size.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ReqProj", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumPedReq_ReqProj As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPedReq_ReqProj", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumParc_ReqProj As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_ReqProj", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataPag_ReqProj As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPag_ReqProj", SqlDbType.DateTime, 0)
			End Get
		End Property

        Public Shared ReadOnly Property ValorParc_ReqProj As UAUADODB.Parameter
            Get
                ' ValorParc and PorcParc use the DataTypeEnum overload with the arguments 18 and
                ' 6, instead of a SqlDbType and a size.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorParc_ReqProj", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcParc_ReqProj As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcParc_ReqProj", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNamesCOM"
	''' <summary>
	''' A COM class with one read-only property per column, each returning the same text as the
	''' matching ColumnNames constant. ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()>
	Public Class RequisicaoProjecaoColumnNames

		Public ReadOnly Property Empresa_ReqProj As String
			Get
				Return "Empresa_ReqProj"
			End Get
		End Property

		Public ReadOnly Property Obra_ReqProj As String
			Get
				Return "Obra_ReqProj"
			End Get
		End Property

		Public ReadOnly Property NumPedReq_ReqProj As String
			Get
				Return "NumPedReq_ReqProj"
			End Get
		End Property

		Public ReadOnly Property NumParc_ReqProj As String
			Get
				Return "NumParc_ReqProj"
			End Get
		End Property

		Public ReadOnly Property DataPag_ReqProj As String
			Get
				Return "DataPag_ReqProj"
			End Get
		End Property

		Public ReadOnly Property ValorParc_ReqProj As String
			Get
				Return "ValorParc_ReqProj"
			End Get
		End Property

		Public ReadOnly Property PorcParc_ReqProj As String
			Get
				Return "PorcParc_ReqProj"
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Constants for the seven column names. The typed properties, the null checks and the Where
	''' and Aggregate tear-offs use them as keys.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const Empresa_ReqProj As String = "Empresa_ReqProj"
		Public Const Obra_ReqProj As String = "Obra_ReqProj"
		Public Const NumPedReq_ReqProj As String = "NumPedReq_ReqProj"
		Public Const NumParc_ReqProj As String = "NumParc_ReqProj"
		Public Const DataPag_ReqProj As String = "DataPag_ReqProj"
		Public Const ValorParc_ReqProj As String = "ValorParc_ReqProj"
		Public Const PorcParc_ReqProj As String = "PorcParc_ReqProj"

	End Class
#End Region	

#Region "MyFields"
	''' <summary>
	''' Holds one UAUADODB.Field slot per column, with plain get and set and no logic of its own.
	''' </summary>
	Private Class MyFields
		Private _Empresa_ReqProj As UAUADODB.Field
		Private _Obra_ReqProj As UAUADODB.Field
		Private _NumPedReq_ReqProj As UAUADODB.Field
		Private _NumParc_ReqProj As UAUADODB.Field
		Private _DataPag_ReqProj As UAUADODB.Field
		Private _ValorParc_ReqProj As UAUADODB.Field
		Private _PorcParc_ReqProj As UAUADODB.Field

		Public Property Empresa_ReqProj As UAUADODB.Field
			Get
				Return _Empresa_ReqProj
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_ReqProj = Value
			End Set
		End Property

		Public Property Obra_ReqProj As UAUADODB.Field
			Get
				Return _Obra_ReqProj
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_ReqProj = Value
			End Set
		End Property

		Public Property NumPedReq_ReqProj As UAUADODB.Field
			Get
				Return _NumPedReq_ReqProj
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumPedReq_ReqProj = Value
			End Set
		End Property

		Public Property NumParc_ReqProj As UAUADODB.Field
			Get
				Return _NumParc_ReqProj
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParc_ReqProj = Value
			End Set
		End Property

		Public Property DataPag_ReqProj As UAUADODB.Field
			Get
				Return _DataPag_ReqProj
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataPag_ReqProj = Value
			End Set
		End Property

		Public Property ValorParc_ReqProj As UAUADODB.Field
			Get
				Return _ValorParc_ReqProj
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorParc_ReqProj = Value
			End Set
		End Property

		Public Property PorcParc_ReqProj As UAUADODB.Field
			Get
				Return _PorcParc_ReqProj
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcParc_ReqProj = Value
			End Set
		End Property
	End Class
#End Region

	#Region "Where Clause"
	''' <summary>
	''' Caches at most one WhereParameter per column. The first read of a column property registers
	''' a condition through TearOff, and later reads return that same condition.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Private _Empresa_ReqProj_W As WhereParameter = Nothing
		Private _Obra_ReqProj_W As WhereParameter = Nothing
		Private _NumPedReq_ReqProj_W As WhereParameter = Nothing
		Private _NumParc_ReqProj_W As WhereParameter = Nothing
		Private _DataPag_ReqProj_W As WhereParameter = Nothing
		Private _ValorParc_ReqProj_W As WhereParameter = Nothing
		Private _PorcParc_ReqProj_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once and kept. It is the route that registers a new condition on
		''' every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Empresa_ReqProj() As WhereParameter 
			Get
				' This cache stops repeated Where.Empresa_ReqProj reads from adding duplicate
				' conditions. Reading TearOff.Empresa_ReqProj adds a second condition for the same
				' column. The other six properties work the same way.
				If _Empresa_ReqProj_W Is Nothing Then
					_Empresa_ReqProj_W = TearOff.Empresa_ReqProj
				End If
				Return _Empresa_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property Obra_ReqProj() As WhereParameter 
			Get
				If _Obra_ReqProj_W Is Nothing Then
					_Obra_ReqProj_W = TearOff.Obra_ReqProj
				End If
				Return _Obra_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property NumPedReq_ReqProj() As WhereParameter 
			Get
				If _NumPedReq_ReqProj_W Is Nothing Then
					_NumPedReq_ReqProj_W = TearOff.NumPedReq_ReqProj
				End If
				Return _NumPedReq_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property NumParc_ReqProj() As WhereParameter 
			Get
				If _NumParc_ReqProj_W Is Nothing Then
					_NumParc_ReqProj_W = TearOff.NumParc_ReqProj
				End If
				Return _NumParc_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property DataPag_ReqProj() As WhereParameter 
			Get
				If _DataPag_ReqProj_W Is Nothing Then
					_DataPag_ReqProj_W = TearOff.DataPag_ReqProj
				End If
				Return _DataPag_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_ReqProj() As WhereParameter 
			Get
				If _ValorParc_ReqProj_W Is Nothing Then
					_ValorParc_ReqProj_W = TearOff.ValorParc_ReqProj
				End If
				Return _ValorParc_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property PorcParc_ReqProj() As WhereParameter 
			Get
				If _PorcParc_ReqProj_W Is Nothing Then
					_PorcParc_ReqProj_W = TearOff.PorcParc_ReqProj
				End If
				Return _PorcParc_ReqProj_W
			End Get
		End Property

		''' <summary>
		''' Clearing the caches makes the next column read register a fresh condition.
		''' FlushWhereParameters then drops the conditions already registered on the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_ReqProj_W = Nothing
		_Obra_ReqProj_W = Nothing
		_NumPedReq_ReqProj_W = Nothing
		_NumParc_ReqProj_W = Nothing
		_DataPag_ReqProj_W = Nothing
		_ValorParc_ReqProj_W = Nothing
		_PorcParc_ReqProj_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

		#Region "WhereParameter TearOff's"
		''' <summary>
		''' Each property read creates a new equality WhereParameter and adds it to the query under
		''' the entity's QuerySource, with no caching.
		''' </summary>
		<ComVisible(False)>
        Public Class TearOffWhereParameter

            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_ReqProj() As WhereParameter
                Get
                    ' The operand starts as Equal, and the column name and parameter come from
                    ' ColumnNames and Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ReqProj, Parameters.Empresa_ReqProj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ReqProj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ReqProj, Parameters.Obra_ReqProj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPedReq_ReqProj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedReq_ReqProj, Parameters.NumPedReq_ReqProj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_ReqProj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_ReqProj, Parameters.NumParc_ReqProj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPag_ReqProj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPag_ReqProj, Parameters.DataPag_ReqProj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorParc_ReqProj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorParc_ReqProj, Parameters.ValorParc_ReqProj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcParc_ReqProj() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcParc_ReqProj, Parameters.PorcParc_ReqProj, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
        #End Region	

	End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Uses the same caching scheme as WhereClause, applied to aggregate parameters.
	''' AggregateClauseReset clears the caches and calls FlushAggregateParameters.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Private _Empresa_ReqProj_W As AggregateParameter = Nothing
		Private _Obra_ReqProj_W As AggregateParameter = Nothing
		Private _NumPedReq_ReqProj_W As AggregateParameter = Nothing
		Private _NumParc_ReqProj_W As AggregateParameter = Nothing
		Private _DataPag_ReqProj_W As AggregateParameter = Nothing
		Private _ValorParc_ReqProj_W As AggregateParameter = Nothing
		Private _PorcParc_ReqProj_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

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

		''' <summary>
		''' The first read registers the aggregate through TearOff. Later reads return the cached
		''' parameter without registering again.
		''' </summary>
		Public ReadOnly Property Empresa_ReqProj() As AggregateParameter 
			Get
				If _Empresa_ReqProj_W Is Nothing Then
					_Empresa_ReqProj_W = TearOff.Empresa_ReqProj
				End If
				Return _Empresa_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property Obra_ReqProj() As AggregateParameter 
			Get
				If _Obra_ReqProj_W Is Nothing Then
					_Obra_ReqProj_W = TearOff.Obra_ReqProj
				End If
				Return _Obra_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property NumPedReq_ReqProj() As AggregateParameter 
			Get
				If _NumPedReq_ReqProj_W Is Nothing Then
					_NumPedReq_ReqProj_W = TearOff.NumPedReq_ReqProj
				End If
				Return _NumPedReq_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property NumParc_ReqProj() As AggregateParameter 
			Get
				If _NumParc_ReqProj_W Is Nothing Then
					_NumParc_ReqProj_W = TearOff.NumParc_ReqProj
				End If
				Return _NumParc_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property DataPag_ReqProj() As AggregateParameter 
			Get
				If _DataPag_ReqProj_W Is Nothing Then
					_DataPag_ReqProj_W = TearOff.DataPag_ReqProj
				End If
				Return _DataPag_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_ReqProj() As AggregateParameter 
			Get
				If _ValorParc_ReqProj_W Is Nothing Then
					_ValorParc_ReqProj_W = TearOff.ValorParc_ReqProj
				End If
				Return _ValorParc_ReqProj_W
			End Get
		End Property

		Public ReadOnly Property PorcParc_ReqProj() As AggregateParameter 
			Get
				If _PorcParc_ReqProj_W Is Nothing Then
					_PorcParc_ReqProj_W = TearOff.PorcParc_ReqProj
				End If
				Return _PorcParc_ReqProj_W
			End Get
		End Property

		Public Sub AggregateClauseReset()

		_Empresa_ReqProj_W = Nothing
		_Obra_ReqProj_W = Nothing
		_NumPedReq_ReqProj_W = Nothing
		_NumParc_ReqProj_W = Nothing
		_DataPag_ReqProj_W = Nothing
		_ValorParc_ReqProj_W = Nothing
		_PorcParc_ReqProj_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates an AggregateParameter for the column and registers it with
		''' AddAggregateParameter. Unlike the Where registration, that call takes no QuerySource.
		''' </summary>
		<ComVisible(False)>
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_ReqProj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ReqProj, Parameters.Empresa_ReqProj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ReqProj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ReqProj, Parameters.Obra_ReqProj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPedReq_ReqProj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedReq_ReqProj, Parameters.NumPedReq_ReqProj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_ReqProj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_ReqProj, Parameters.NumParc_ReqProj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPag_ReqProj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPag_ReqProj, Parameters.DataPag_ReqProj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorParc_ReqProj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorParc_ReqProj, Parameters.ValorParc_ReqProj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcParc_ReqProj() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcParc_ReqProj, Parameters.PorcParc_ReqProj)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class
        #End Region	

	End Class
	#End Region	

	#Region "JoinClause"
	''' <summary>
	''' A list of join parameters keyed by joined alias, exposed through the entity's Joins
	''' property.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New ()
			MyBase.New
		End Sub

		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the cached condition
		''' fields start empty on every lookup. The conditions themselves live in the JoinParameter
		''' and are found again by key. An alias not in the list returns Nothing.
		''' </summary>
		Default Public Overloads Readonly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
	''' <summary>
	''' A wrapper over one JoinParameter that adds conditions and result columns for the joined
	''' table.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinClause

		Private _Empresa_ReqProj_J As JoinCondition = Nothing
		Private _Obra_ReqProj_J As JoinCondition = Nothing
		Private _NumPedReq_ReqProj_J As JoinCondition = Nothing
		Private _NumParc_ReqProj_J As JoinCondition = Nothing
		Private _DataPag_ReqProj_J As JoinCondition = Nothing
		Private _ValorParc_ReqProj_J As JoinCondition = Nothing
		Private _PorcParc_ReqProj_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

		Public Sub New (ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per JoinClause and bound to the same JoinParameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' AddResultColumn and ClearResultColumn forward directly to the JoinParameter's
		''' result-column list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this join, including those reached through TearOff. Cached
		''' fields in this wrapper are set back to Nothing too.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_ReqProj_J = Nothing
			_Obra_ReqProj_J = Nothing
			_NumPedReq_ReqProj_J = Nothing
			_NumParc_ReqProj_J = Nothing
			_DataPag_ReqProj_J = Nothing
			_ValorParc_ReqProj_J = Nothing
			_PorcParc_ReqProj_J = Nothing
		End Sub

		''' <summary>
		''' Gets or creates a condition keyed by its source column text. When the key already
		''' exists, the stored condition is returned and the Operand argument is not applied to it.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim JC As JoinCondition
			Dim ColunaOrigem As String

			' With no source clause the key is the bare column name, for example "Obra_ReqProj".
			' This is the same key the TearOff properties use, so both routes share one condition.
			If FromJoinClause Is Nothing Then
				ColunaOrigem = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by its alias; for example, alias P
				' gives "[P].[Obra_ReqProj]". The same column joined from different aliases
				' therefore yields separate conditions.
				ColunaOrigem = "["& FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(ColunaOrigem) Then
				JC = _joinparameter.JoinConditions(ColunaOrigem)
			Else
				' New conditions here get an empty string, False, Nothing and Nothing, whereas the
				' TearOff ones pass "RequisicaoProjecao" last. Whichever route creates a key first
				' decides which form is stored.
				JC = new JoinCondition(ColunaOrigem, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JC)
			End If

			Return JC
		End Function

		''' <summary>
		''' This cache sits on top of the key lookup in TearOff and only saves that lookup, since
		''' TearOff already returns the existing condition.
		''' </summary>
		Public Readonly Property Empresa_ReqProj As JoinCondition
			Get
				If _Empresa_ReqProj_J Is Nothing Then
					_Empresa_ReqProj_J = TearOff.Empresa_ReqProj
				End If

				Return _Empresa_ReqProj_J
			 End Get
		End Property

		Public Readonly Property Obra_ReqProj As JoinCondition
			Get
				If _Obra_ReqProj_J Is Nothing Then
					_Obra_ReqProj_J = TearOff.Obra_ReqProj
				End If

				Return _Obra_ReqProj_J
			 End Get
		End Property

		Public Readonly Property NumPedReq_ReqProj As JoinCondition
			Get
				If _NumPedReq_ReqProj_J Is Nothing Then
					_NumPedReq_ReqProj_J = TearOff.NumPedReq_ReqProj
				End If

				Return _NumPedReq_ReqProj_J
			 End Get
		End Property

		Public Readonly Property NumParc_ReqProj As JoinCondition
			Get
				If _NumParc_ReqProj_J Is Nothing Then
					_NumParc_ReqProj_J = TearOff.NumParc_ReqProj
				End If

				Return _NumParc_ReqProj_J
			 End Get
		End Property

		Public Readonly Property DataPag_ReqProj As JoinCondition
			Get
				If _DataPag_ReqProj_J Is Nothing Then
					_DataPag_ReqProj_J = TearOff.DataPag_ReqProj
				End If

				Return _DataPag_ReqProj_J
			 End Get
		End Property

		Public Readonly Property ValorParc_ReqProj As JoinCondition
			Get
				If _ValorParc_ReqProj_J Is Nothing Then
					_ValorParc_ReqProj_J = TearOff.ValorParc_ReqProj
				End If

				Return _ValorParc_ReqProj_J
			 End Get
		End Property

		Public Readonly Property PorcParc_ReqProj As JoinCondition
			Get
				If _PorcParc_ReqProj_J Is Nothing Then
					_PorcParc_ReqProj_J = TearOff.PorcParc_ReqProj
				End If

				Return _PorcParc_ReqProj_J
			 End Get
		End Property


		''' <summary>
		''' Each property returns the JoinParameter's condition for its column. It creates and adds
		''' an equality condition tagged with the table name only when the key is absent, so reads
		''' never duplicate a condition.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New (ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_ReqProj() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_ReqProj") Then
						where = Me._clause.JoinConditions("Empresa_ReqProj")
					Else
						' The last argument is the literal table name, not the entity's
						' QuerySource.
						where = New JoinCondition("Empresa_ReqProj", _RequisicaoProjecao.Parameters.Empresa_ReqProj, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoProjecao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			 End Property

			Public ReadOnly Property Obra_ReqProj() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_ReqProj") Then
						where = Me._clause.JoinConditions("Obra_ReqProj")
					Else
						where = New JoinCondition("Obra_ReqProj", _RequisicaoProjecao.Parameters.Obra_ReqProj, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoProjecao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			 End Property

			Public ReadOnly Property NumPedReq_ReqProj() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPedReq_ReqProj") Then
						where = Me._clause.JoinConditions("NumPedReq_ReqProj")
					Else
						where = New JoinCondition("NumPedReq_ReqProj", _RequisicaoProjecao.Parameters.NumPedReq_ReqProj, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoProjecao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			 End Property

			Public ReadOnly Property NumParc_ReqProj() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumParc_ReqProj") Then
						where = Me._clause.JoinConditions("NumParc_ReqProj")
					Else
						where = New JoinCondition("NumParc_ReqProj", _RequisicaoProjecao.Parameters.NumParc_ReqProj, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoProjecao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			 End Property

			Public ReadOnly Property DataPag_ReqProj() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataPag_ReqProj") Then
						where = Me._clause.JoinConditions("DataPag_ReqProj")
					Else
						where = New JoinCondition("DataPag_ReqProj", _RequisicaoProjecao.Parameters.DataPag_ReqProj, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoProjecao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			 End Property

			Public ReadOnly Property ValorParc_ReqProj() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ValorParc_ReqProj") Then
						where = Me._clause.JoinConditions("ValorParc_ReqProj")
					Else
						where = New JoinCondition("ValorParc_ReqProj", _RequisicaoProjecao.Parameters.ValorParc_ReqProj, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoProjecao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			 End Property

			Public ReadOnly Property PorcParc_ReqProj() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PorcParc_ReqProj") Then
						where = Me._clause.JoinConditions("PorcParc_ReqProj")
					Else
						where = New JoinCondition("PorcParc_ReqProj", _RequisicaoProjecao.Parameters.PorcParc_ReqProj, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoProjecao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			 End Property


			''' <summary>
			''' This is the JoinParameter whose JoinConditions dictionary every property reads and
			''' extends. The constructor sets it.
			''' </summary>
			Private _clause as JoinParameter

		End Class
	End Class	
#End Region

End Class
