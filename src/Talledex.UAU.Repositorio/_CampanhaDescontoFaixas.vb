' Maps the CampanhaDescontoFaixas table onto a SqlClientEntity that has four columns: the Int64
' identity key Num_cdf, NumCd_cdf, Descricao_cdf and UtilizaUsuario_cdf. Callers load rows with
' LoadAll or LoadByPrimaryKey and read or write the current row through the typed properties or
' their string twins. Writes go through the Info-based methods, which call ValidaDados before
' handing the Info to the base class. The base class builds SQL commands from GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand, which all share the parameter order set in
' CreateParameters. Where, Aggregate and Joins add filter, aggregate and join conditions to the
' entity's shared Query object.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Imports UAUADODB
Public MustInherit Class _CampanhaDescontoFaixas
	Inherits SqlClientEntity

Public Sub New() 
	' QuerySource is the table name that every SELECT, INSERT and DELETE in this class puts into
	' its SQL text, so it must be set before any load or command is built.
	Me.QuerySource = "CampanhaDescontoFaixas"
End Sub

Public Overrides Sub AddNew()
	MyBase.AddNew()
End Sub

Public Function LoadAll() As Boolean

	Dim parametros As ListDictionary = Nothing

    ' Passes Nothing as the parameter list, because the statement has no placeholders to bind.
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

End Function

Public Overridable Function LoadByPrimaryKey(Num_cdf As Int64) As Boolean

	Dim parametros As ListDictionary = New ListDictionary()
	Dim strWhere As String = ""

	' Each read of Parameters.Num_cdf calls CriaADODBAParameter again, so this list holds its own
	' parameter, bound to the requested key value.
	parametros.Add(_CampanhaDescontoFaixas.Parameters.Num_cdf, Num_cdf)

	' The declaration text built from the parameter list is prefixed to the query, so the WHERE
	' text that follows can refer to the declared key.
	Dim strDeclaracaoCampos As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

	Dim sql As String = strDeclaracaoCampos & "SELECT * FROM ["  + Me.QuerySource + "] WHERE "  + strWhere
	 
	' strWhere was still empty when sql was built, so sql ends with " WHERE ". The key condition
	' is filled in here and joined on in the LoadFromSql call below.
	strWhere = Me.GetWherePrimaryKey()

	Return MyBase.LoadFromSql(sql + strWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

End Function

''' <summary>
''' Cached by ColumnNamesCOM on first use, so every later call returns the same column-name object.
''' </summary>
Private fh As CampanhaDescontoFaixasColumnNames

Public Function ColumnNamesCOM() As CampanhaDescontoFaixasColumnNames
    If fh Is Nothing Then  fh = New CampanhaDescontoFaixasColumnNames
    Return fh
End Function


''' <summary>
''' Each typed property hands GetField both its cached slot in fields and the column name. The
''' string twins below read and write through these same calls.
''' </summary>
Public Overridable Property Num_cdf As Int64
	Get
		Return MyBase.GetLong(MyBase.GetField(fields.Num_cdf, ColumnNames.Num_cdf))
	End Get
	Set(Value As Int64)
		MyBase.SetLong(MyBase.GetField(fields.Num_cdf, ColumnNames.Num_cdf), Value)
	End Set
End Property

Public Overridable Property NumCd_cdf As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumCd_cdf, ColumnNames.NumCd_cdf))
	End Get
	Set(Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumCd_cdf, ColumnNames.NumCd_cdf), Value)
	End Set
End Property

Public Overridable Property Descricao_cdf As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Descricao_cdf, ColumnNames.Descricao_cdf))
	End Get
	Set(Value As String)
		MyBase.SetString(MyBase.GetField(fields.Descricao_cdf, ColumnNames.Descricao_cdf), Value)
	End Set
End Property

Public Overridable Property UtilizaUsuario_cdf As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.UtilizaUsuario_cdf, ColumnNames.UtilizaUsuario_cdf))
	End Get
	Set(Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.UtilizaUsuario_cdf, ColumnNames.UtilizaUsuario_cdf), Value)
	End Set
End Property


''' <summary>
''' The string twins map an empty string to a database null and back. For example, setting "" calls
''' SetColumnNull, while setting "42" runs SetLongAsString("42") and stores the result through
''' Num_cdf.
''' </summary>
Public Overridable Property s_Num_cdf As String
	Get
		If Me.IsColumnNull(ColumnNames.Num_cdf) Then
			Return String.Empty
		Else
			Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_cdf, ColumnNames.Num_cdf))
		End If
	End Get
	Set(Value As String)
		' VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also nulls
		' the column.
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Num_cdf)
		Else
			Num_cdf = MyBase.SetLongAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_NumCd_cdf As String
	Get
		If Me.IsColumnNull(ColumnNames.NumCd_cdf) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCd_cdf, ColumnNames.NumCd_cdf))
		End If
	End Get
	Set(Value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.NumCd_cdf)
		Else
			NumCd_cdf = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_Descricao_cdf As String
	Get
		If Me.IsColumnNull(ColumnNames.Descricao_cdf) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_cdf, ColumnNames.Descricao_cdf))
		End If
	End Get
	Set(Value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Descricao_cdf)
		Else
			Descricao_cdf = MyBase.SetStringAsString(value)
		End If
	End Set
End Property

Public Overridable Property s_UtilizaUsuario_cdf As String
	Get
		If Me.IsColumnNull(ColumnNames.UtilizaUsuario_cdf) Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.UtilizaUsuario_cdf, ColumnNames.UtilizaUsuario_cdf))
		End If
	End Get
	Set(Value As String)
		If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.UtilizaUsuario_cdf)
		Else
			UtilizaUsuario_cdf = MyBase.SetByteAsString(value)
		End If
	End Set
End Property


    
''' <summary>
''' Created on first access and then reused, so every condition added through Where goes into the
''' same Query of this entity.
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
''' Built lazily in the same way as Where, and it adds to the entity's shared Query.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
    Get
        If _aggregateClause Is Nothing Then
            _aggregateClause = New AggregateClause(Me)
        End If
        Return _aggregateClause
    End Get
End Property

Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing
    
''' <summary>
''' Builds a positional INSERT that leaves out the identity column and reads the new key back. With
''' the current parameters the text is "INSERT INTO [CampanhaDescontoFaixas]
''' ([NumCd_cdf],[Descricao_cdf],[UtilizaUsuario_cdf]) VALUES (?,?,?)  SELECT ? = SCOPE_IDENTITY()".
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
  
	Dim cmd As UAUADODB.Command = New UAUADODB.Command()
	Dim names As New System.Text.StringBuilder
	Dim values As New System.Text.StringBuilder
	
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	' The "?" markers are bound by position in this parameter order, so Num_cdf must stay last to
	' match the final "?" in the SELECT.
	Me.CreateParameters(cmd)
	
	For Each p As UAUADODB.Parameter In cmd.Parameters 
		' Num_cdf is skipped because it is an identity column; its value comes back from
		' SCOPE_IDENTITY instead.
		If p.Name <> Parameters.Num_cdf.Name Then
			names.Append("[")
			' Removing "@" from the parameter name gives the column name, so every parameter name
			' has to match its column.
			names.Append(p.Name.Replace("@", ""))
			names.Append("],")
			values.Append("?,")
		End If
	Next

	Dim identityParameter As UAUADODB.Parameter = New UAUADODB.Parameter()
	
	' The key parameter is looked up by its name "@Num_cdf" and turned into an output parameter
	' that receives the identity value.
	cmd.Parameters(Parameters.Num_cdf.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) " +
                "VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ",
                Me.QuerySource,
                names.ToString(0, names.Length - 1),
                values.ToString(0, values.Length - 1),
                "?")

	Return cmd
	
End Function

Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	Dim cmd As UAUADODB.Command = New UAUADODB.Command()
	
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
	Me.CreateParameters(cmd)
	
	' GetSQLUpdate builds the text from the same four parameters, in the order CreateParameters
	' gives them.
	cmd.CommandText = GetSQLUpdate(cmd.Parameters)

	Return cmd
End Function

Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim cmd As UAUADODB.Command = New UAUADODB.Command()
	Dim sbWhere As New System.Text.StringBuilder
	
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    
	' The delete binds only the key, so a row is removed by Num_cdf alone, whatever its other
	' column values are.
	cmd.Parameters.Append(Parameters.Num_cdf)
	
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
	cmd.CommandText += "DELETE FROM " + "[" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()
	
	Return cmd
End Function


''' <summary>
''' The shared parameter order for insert and update is the three data columns first and the key
''' last. GetInsertCommand depends on this order.
''' </summary>
Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
	cmd.Parameters.Append(Parameters.NumCd_cdf)
	cmd.Parameters.Append(Parameters.Descricao_cdf)
	cmd.Parameters.Append(Parameters.UtilizaUsuario_cdf)
	cmd.Parameters.Append(Parameters.Num_cdf)
End Sub

''' <summary>
''' Names the same single column that GetIdentityField returns, so the key is also the identity
''' value set by the database.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() {"Num_cdf"}
End Function

Protected Overrides Function GetIdentityField() As String
	Return ColumnNames.Num_cdf
End Function

''' <summary>
''' Positions the cursor by rewinding and stepping forward. Index 2 makes two MoveNext calls and
''' lands on the third row. Index 0 or below stays on the first row. With RowCount 3, any Index of 3
''' or more makes two MoveNext calls, to the last row.
''' </summary>
Public Sub Item(Index As Integer)

    ' The RowCount - 2 bound gives RowCount - 1 MoveNext calls after Rewind.
    If Index >= Me.RowCount Then
        Me.Rewind()
        For counter As Integer = 0 To Me.RowCount - 2
            Me.MoveNext()
        Next
    Else
        If Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For counter As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End If

End Sub

''' <summary>
''' The first access creates the proxy and registers it once with Query.SetJoins. Later accesses
''' return that same registered instance.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy
    Get
        If Me._joins Is Nothing Then
            Me._joins = New JoinsProxy()
            Me.Query.SetJoins(Me._joins)
        End If

        Return Me._joins
    End Get
End Property

Private _joins As JoinsProxy = Nothing

''' <summary>
''' Throw with no argument rethrows the same exception and keeps its stack trace. Callers get
''' ExceptionValoresInvalidos unchanged.
''' </summary>
Private Sub ValidaDados(objCampanhaDescontoFaixasInfo As CampanhaDescontoFaixasInfo)
    Try
		ValidaDadosNotNull(objCampanhaDescontoFaixasInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

Private Sub ValidaDELETE(Num_cdf As Int64)
	
End Sub

''' <summary>
''' Collects the name of each required field that is Nothing, each followed by a comma, for example
''' "Descricao_cdf,". It throws once if the message is not empty. Only Descricao_cdf is checked, and
''' an empty string passes.
''' </summary>
Private Sub ValidaDadosNotNull(objCampanhaDescontoFaixasInfo As CampanhaDescontoFaixasInfo)

    Dim strMensagem As String = ""
    Try

        If (objCampanhaDescontoFaixasInfo.Descricao_cdf Is Nothing) Then strMensagem &= "Descricao_cdf,"

        If strMensagem <> "" Then
            Throw New ExceptionValoresInvalidos("", strMensagem)
        End If
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Fills the in-memory row set from an Info. When rows are loaded, it first searches for the Info's
''' key and adds a new row only if the search ends at EOF. Otherwise the fields overwrite whatever
''' row the search left current. Num_cdf itself is never copied.
''' </summary>
Public Overloads Sub AddNew(objCampanhaDescontoFaixasInfo As CampanhaDescontoFaixasInfo)
	
	Try
		ValidaDados(objCampanhaDescontoFaixasInfo)

		If Me.RowCount <> 0 Then
			Me.FindByPrimaryKey(objCampanhaDescontoFaixasInfo)
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			' With no rows loaded there is nothing to search, so a new row is always added.
			MyBase.AddNew()
		End If
		
		Me.NumCd_cdf = objCampanhaDescontoFaixasInfo.NumCd_cdf
		Me.Descricao_cdf = objCampanhaDescontoFaixasInfo.Descricao_cdf
		Me.UtilizaUsuario_cdf = objCampanhaDescontoFaixasInfo.UtilizaUsuario_cdf
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Validates, lets the base class insert from the Info, and then returns the Num_cdf the Info holds
''' after that call. CInt raises OverflowException for a value outside the Integer range, for
''' example 3000000000.
''' </summary>
Public Function Insert(objCampanhaDescontoFaixasInfo As CampanhaDescontoFaixasInfo) As Integer
    Try
        ValidaDados(objCampanhaDescontoFaixasInfo)
        MyBase.Insert(objCampanhaDescontoFaixasInfo)
        Return CInt(objCampanhaDescontoFaixasInfo.Num_cdf)
    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' Runs the same not-null validation as Insert before the base class applies the change.
''' </summary>
Public Sub Alter(objCampanhaDescontoFaixasInfo As CampanhaDescontoFaixasInfo)
	
    Try
		ValidaDados(objCampanhaDescontoFaixasInfo)
		MyBase.Alter(objCampanhaDescontoFaixasInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Wraps the key in an otherwise default Info so both Delete overloads go through one path.
''' </summary>
Public Sub Delete(Num_cdf As Int64)
	
	Try
		ValidaDELETE(Num_cdf)
		Dim objCampanhaDescontoFaixasInfo As New CampanhaDescontoFaixasInfo
		objCampanhaDescontoFaixasInfo.Num_cdf = Num_cdf
		Delete(objCampanhaDescontoFaixasInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

''' <summary>
''' Deletes in the database first, then removes the matching cached row so the loaded set stays in
''' step without a reload.
''' </summary>
Public Sub Delete(objCampanhaDescontoFaixasInfo As CampanhaDescontoFaixasInfo)
	Dim objCampanhaDescontoFaixas As CampanhaDescontoFaixas = New CampanhaDescontoFaixas

    Try
		ValidaDELETE(objCampanhaDescontoFaixasInfo.Num_cdf)
		MyBase.Delete(objCampanhaDescontoFaixasInfo)
		If Me.RowCount <> 0 Then
		    
            ' The position and filter are saved before FindByPrimaryKey moves the cursor, and they
            ' are restored afterwards, so callers keep their place in the set.
            Me.ArmazenarPosicaoEFiltro()
            
			' A fresh Info carrying only the key is used for the search, so other fields of the
			' caller's Info play no part in it.
			Dim objCampanhaDescontoFaixasInfoAux As New CampanhaDescontoFaixasInfo
			objCampanhaDescontoFaixasInfoAux.Num_cdf =  objCampanhaDescontoFaixasInfo.Num_cdf
			Me.FindByPrimaryKey(objCampanhaDescontoFaixasInfoAux)
			If Not Me.DefaultView.EOF Then
				' Removes only the found row from the view, then accepts that single change so the
				' cached row is gone.
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			
			Me.RestaurarPosicaoFiltro()
			
		End If
	Catch ex As Exception
		Throw
	End Try
End Sub

Public Function GetInfoData() As CampanhaDescontoFaixasInfo
	Dim objCampanhaDescontoFaixasInfo As New CampanhaDescontoFaixasInfo
	' A row is copied unless the view is at EOF or at BOF. Otherwise the returned info keeps its
	' default field values.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		objCampanhaDescontoFaixasInfo.Num_cdf = Num_cdf
		objCampanhaDescontoFaixasInfo.NumCd_cdf = NumCd_cdf
		objCampanhaDescontoFaixasInfo.Descricao_cdf = Descricao_cdf
		objCampanhaDescontoFaixasInfo.UtilizaUsuario_cdf = UtilizaUsuario_cdf
	End If
	Return objCampanhaDescontoFaixasInfo
End Function


	
	''' <summary>
	''' Each property builds a new parameter on every read. Size 0 is passed for the numeric types,
	''' and 500 for the VarChar Descricao_cdf.
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
	
		Public Shared ReadOnly Property Num_cdf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cdf", SqlDbType.BigInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumCd_cdf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCd_cdf", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Descricao_cdf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_cdf", SqlDbType.VarChar, 500)
			End Get
		End Property
	
		Public Shared ReadOnly Property UtilizaUsuario_cdf As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UtilizaUsuario_cdf", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
	End Class

    ''' <summary>
    ''' Exposes to COM the same column names as the ColumnNames constants; the two classes must be
    ''' kept in step.
    ''' </summary>
    <ComClass()> _
    Public Class CampanhaDescontoFaixasColumnNames 
    
        Public ReadOnly Property Num_cdf() As String
            Get
                Return "Num_cdf"
            End Get

        End Property


        Public ReadOnly Property NumCd_cdf() As String
                Get
                    Return "NumCd_cdf"
                End Get
            
        End Property


        Public ReadOnly Property Descricao_cdf() As String
                Get
                    Return "Descricao_cdf"
                End Get
            
        End Property


        Public ReadOnly Property UtilizaUsuario_cdf() As String
                Get
                    Return "UtilizaUsuario_cdf"
                End Get
            
        End Property

    End Class

	''' <summary>
	''' Compile-time constants used by the .NET code here for GetField, null checks and where,
	''' aggregate and join conditions.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		
		Public Const Num_cdf As String = "Num_cdf"
		Public Const NumCd_cdf As String = "NumCd_cdf"
		Public Const Descricao_cdf As String = "Descricao_cdf"
		Public Const UtilizaUsuario_cdf As String = "UtilizaUsuario_cdf"
		
	End Class

''' <summary>
''' Holds one Field slot per column. The typed properties pass these slots to GetField.
''' </summary>
Private Class MyFields
	Public Property Num_cdf As UAUADODB.Field
	Public Property NumCd_cdf As UAUADODB.Field
	Public Property Descricao_cdf As UAUADODB.Field
	Public Property UtilizaUsuario_cdf As UAUADODB.Field
End Class
Private fields As New MyFields()


	''' <summary>
	''' Each typed property caches one WhereParameter, so reading Where.Num_cdf twice adds one
	''' condition, while each read of TearOff.Num_cdf adds a new one to the entity's Query.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause
    
		Public Sub New(entity As BusinessEntity)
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

		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_cdf() As WhereParameter
				Get
					' Builds an equality condition on the column and registers it at once with the
					' entity's Query under this table's QuerySource.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_cdf, Parameters.Num_cdf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumCd_cdf() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCd_cdf, Parameters.NumCd_cdf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Descricao_cdf() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descricao_cdf, Parameters.Descricao_cdf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UtilizaUsuario_cdf() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UtilizaUsuario_cdf, Parameters.UtilizaUsuario_cdf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

	
			Private _clause As WhereClause
		End Class
		
		Public ReadOnly Property Num_cdf() As WhereParameter 
			Get
				If Me._Num_cdf_W Is Nothing Then
					Me._Num_cdf_W = TearOff.Num_cdf
				End If
				Return Me._Num_cdf_W
			End Get
		End Property

		Public ReadOnly Property NumCd_cdf() As WhereParameter 
			Get
				If Me._NumCd_cdf_W Is Nothing Then
					Me._NumCd_cdf_W = TearOff.NumCd_cdf
				End If
				Return Me._NumCd_cdf_W
			End Get
		End Property

		Public ReadOnly Property Descricao_cdf() As WhereParameter 
			Get
				If Me._Descricao_cdf_W Is Nothing Then
					Me._Descricao_cdf_W = TearOff.Descricao_cdf
				End If
				Return Me._Descricao_cdf_W
			End Get
		End Property

		Public ReadOnly Property UtilizaUsuario_cdf() As WhereParameter 
			Get
				If Me._UtilizaUsuario_cdf_W Is Nothing Then
					Me._UtilizaUsuario_cdf_W = TearOff.UtilizaUsuario_cdf
				End If
				Return Me._UtilizaUsuario_cdf_W
			End Get
		End Property

		Private _Num_cdf_W As WhereParameter = Nothing
		Private _NumCd_cdf_W As WhereParameter = Nothing
		Private _Descricao_cdf_W As WhereParameter = Nothing
		Private _UtilizaUsuario_cdf_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list together, so the next
		''' property read adds a fresh condition instead of reusing one that was flushed.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Num_cdf_W = Nothing
		 Me._NumCd_cdf_W = Nothing
		 Me._Descricao_cdf_W = Nothing
		 Me._UtilizaUsuario_cdf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Works the same way as WhereClause, but for aggregates: cached properties add once, and
    ''' TearOff adds on every read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
    
		Public Sub New(entity As BusinessEntity)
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

		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_cdf() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_cdf, Parameters.Num_cdf)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property NumCd_cdf() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cdf, Parameters.NumCd_cdf)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property Descricao_cdf() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_cdf, Parameters.Descricao_cdf)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Public ReadOnly Property UtilizaUsuario_cdf() As AggregateParameter
				Get
					Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UtilizaUsuario_cdf, Parameters.UtilizaUsuario_cdf)
					Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
					Return aggregateParam
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		
		Public ReadOnly Property Num_cdf() As AggregateParameter 
			Get
				If Me._Num_cdf_W Is Nothing Then
					Me._Num_cdf_W = TearOff.Num_cdf
				End If
				Return Me._Num_cdf_W
			End Get
		End Property

		Public ReadOnly Property NumCd_cdf() As AggregateParameter 
			Get
				If Me._NumCd_cdf_W Is Nothing Then
					Me._NumCd_cdf_W = TearOff.NumCd_cdf
				End If
				Return Me._NumCd_cdf_W
			End Get
		End Property

		Public ReadOnly Property Descricao_cdf() As AggregateParameter 
			Get
				If Me._Descricao_cdf_W Is Nothing Then
					Me._Descricao_cdf_W = TearOff.Descricao_cdf
				End If
				Return Me._Descricao_cdf_W
			End Get
		End Property

		Public ReadOnly Property UtilizaUsuario_cdf() As AggregateParameter 
			Get
				If Me._UtilizaUsuario_cdf_W Is Nothing Then
					Me._UtilizaUsuario_cdf_W = TearOff.UtilizaUsuario_cdf
				End If
				Return Me._UtilizaUsuario_cdf_W
			End Get
		End Property

		Private _Num_cdf_W As AggregateParameter = Nothing
		Private _NumCd_cdf_W As AggregateParameter = Nothing
		Private _Descricao_cdf_W As AggregateParameter = Nothing
		Private _UtilizaUsuario_cdf_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters together with the Query's aggregate list, so both
		''' start empty again.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Num_cdf_W = Nothing
		 Me._NumCd_cdf_W = Nothing
		 Me._Descricao_cdf_W = Nothing
		 Me._UtilizaUsuario_cdf_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins proxy and caches one JoinCondition per column
    ''' of this table.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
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
		''' Clears both the underlying conditions and the cached properties. Clearing only one would
		''' leave the cache returning conditions that are no longer in the JoinParameter.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_cdf_J = Nothing
			_NumCd_cdf_J = Nothing
			_Descricao_cdf_J = Nothing
			_UtilizaUsuario_cdf_J = Nothing
		End Sub

        ''' <summary>
        ''' Keys the condition by its column text. With a source clause whose alias is "F", Num_cdf
        ''' gives "[F].[Num_cdf]"; without one it gives "Num_cdf". An existing condition under that
        ''' key is returned as it is, so Operand only applies when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim objJoinCondtion As JoinCondition
            Dim columnName As String
            
            If FromJoinClause IsNot Nothing Then
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            Else
                columnName = ColumnParameter.Name.Replace("@", "")
            End If
                        
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                objJoinCondtion = _joinparameter.JoinConditions(columnName)
            Else
                objJoinCondtion = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(objJoinCondtion)
            End If
            
            Return objJoinCondtion 
            
        End Function

		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_cdf() As JoinCondition
				Get
					' DirectCast requires JoinConditions to be an IDictionary(Of String,
					' JoinCondition); anything else raises InvalidCastException.
					Dim names As Generic.IDictionary(Of String, JoinCondition) = DirectCast(Me._clause.JoinConditions, Generic.IDictionary(Of String, JoinCondition))
					Dim name As String = ColumnNames.Num_cdf
					Dim condition As JoinCondition
					' The bare column name is the key, so repeated reads return the same condition
					' instead of adding duplicates.
					If names.ContainsKey(name) Then
						condition = names(name)
					Else
						' New conditions carry the table name "CampanhaDescontoFaixas" as their
						' last argument.
						condition = New JoinCondition(name, Parameters.Num_cdf, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixas")
						Me._clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property NumCd_cdf() As JoinCondition
				Get
					Dim names As Generic.IDictionary(Of String, JoinCondition) = DirectCast(Me._clause.JoinConditions, Generic.IDictionary(Of String, JoinCondition))
					Dim name As String = ColumnNames.NumCd_cdf
					Dim condition As JoinCondition
					If names.ContainsKey(name) Then
						condition = names(name)
					Else
						condition = New JoinCondition(name, Parameters.NumCd_cdf, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixas")
						Me._clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property Descricao_cdf() As JoinCondition
				Get
					Dim names As Generic.IDictionary(Of String, JoinCondition) = DirectCast(Me._clause.JoinConditions, Generic.IDictionary(Of String, JoinCondition))
					Dim name As String = ColumnNames.Descricao_cdf
					Dim condition As JoinCondition
					If names.ContainsKey(name) Then
						condition = names(name)
					Else
						condition = New JoinCondition(name, Parameters.Descricao_cdf, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixas")
						Me._clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Public ReadOnly Property UtilizaUsuario_cdf() As JoinCondition
				Get
					Dim names As Generic.IDictionary(Of String, JoinCondition) = DirectCast(Me._clause.JoinConditions, Generic.IDictionary(Of String, JoinCondition))
					Dim name As String = ColumnNames.UtilizaUsuario_cdf
					Dim condition As JoinCondition
					If names.ContainsKey(name) Then
						condition = names(name)
					Else
						condition = New JoinCondition(name, Parameters.UtilizaUsuario_cdf, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoFaixas")
						Me._clause.AddJoinCondition(condition)
					End If

					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		Public ReadOnly Property Num_cdf() As JoinCondition
			Get
				If Me._Num_cdf_J Is Nothing Then
					Me._Num_cdf_J = TearOff.Num_cdf
				End If
				Return Me._Num_cdf_J
			End Get
		End Property

		Public ReadOnly Property NumCd_cdf() As JoinCondition
			Get
				If Me._NumCd_cdf_J Is Nothing Then
					Me._NumCd_cdf_J = TearOff.NumCd_cdf
				End If
				Return Me._NumCd_cdf_J
			End Get
		End Property

		Public ReadOnly Property Descricao_cdf() As JoinCondition
			Get
				If Me._Descricao_cdf_J Is Nothing Then
					Me._Descricao_cdf_J = TearOff.Descricao_cdf
				End If
				Return Me._Descricao_cdf_J
			End Get
		End Property

		Public ReadOnly Property UtilizaUsuario_cdf() As JoinCondition
			Get
				If Me._UtilizaUsuario_cdf_J Is Nothing Then
					Me._UtilizaUsuario_cdf_J = TearOff.UtilizaUsuario_cdf
				End If
				Return Me._UtilizaUsuario_cdf_J
			End Get
		End Property

		Private _Num_cdf_J As JoinCondition = Nothing
		Private _NumCd_cdf_J As JoinCondition = Nothing
		Private _Descricao_cdf_J As JoinCondition = Nothing
		Private _UtilizaUsuario_cdf_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	End Class

    ''' <summary>
    ''' The indexer returns a new JoinClause on every call, or Nothing for an unknown alias. Cached
    ''' _J fields therefore last only as long as that wrapper, while the conditions stay in the
    ''' shared JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class


End Class
