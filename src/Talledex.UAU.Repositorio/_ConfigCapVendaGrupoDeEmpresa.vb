' Maps one SQL Server table to an ADO recordset entity. It loads rows, exposes the four columns as
' typed and string properties, and supplies the insert, update and delete commands the base class
' asks for through its overrides. Info objects come in through AddNew, Insert, Alter and Delete,
' which check the required strings first and then hand off to base methods, while GetInfoData
' copies the current row back out. Where, Aggregate and Joins are each created lazily, once per
' entity, and register their conditions into the shared Query object, so the reset methods must
' clear both the cached parameters and the query's lists. The order in CreateParameters matters
' because the generated SQL uses positional placeholders.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' The class is MustInherit, so it is used through a derived type such as
''' ConfigCapVendaGrupoDeEmpresa, which Delete creates. Every statement it builds targets the
''' QuerySource table, with NumConfig_ccvge as both the only key column and the identity column.
''' </summary>
Public MustInherit Class _ConfigCapVendaGrupoDeEmpresa
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Default Constructor"
    Public Sub New() 
        ' QuerySource is read by every SQL builder and by the where, aggregate and join helpers,
        ' so it has to be set before any of them run.
        Me.QuerySource = "ConfigCapVendaGrupoDeEmpresa"
    End Sub
#End Region

#Region "AddNew"
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region

#Region "LoadAll Method"
    Public Function LoadAll() As Boolean
	
		' Passing Nothing runs the SELECT with no parameters, so every row of the table is loaded.
		Dim parameters As ListDictionary = Nothing
		
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
	
    End Function
#End Region

#Region "LoadByPrimaryKey Method"
    ''' <summary>
    ''' Builds parameter declarations from CriaDeclaracaoParametros, then SELECT * FROM [table]
    ''' WHERE, then the base primary-key clause, with the key value bound through the
    ''' NumConfig_ccvge parameter. It returns whatever LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumConfig_ccvge As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		
		parameters.Add(_ConfigCapVendaGrupoDeEmpresa.Parameters.NumConfig_ccvge, NumConfig_ccvge)

		Dim _Command As String
		_Command = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		_Command = _Command & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
		' The _WhereString concatenated into _Command above is still empty at that point, so it
		' adds nothing there; the key condition is appended in the return statement after
		' GetWherePrimaryKey fills it.
		_WhereString = GetWherePrimaryKey()
		
        Return MyBase.LoadFromSql(_Command + _WhereString, parameters)
    End Function
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Lazily creates one column-name object per entity for COM callers, since the ColumnNames
	''' class is hidden from COM. Later calls return the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As _ConfigCapVendaGrupoDeEmpresa.ConfigCapVendaGrupoDeEmpresaColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New ConfigCapVendaGrupoDeEmpresaColumnNames()
		End If
		Return _ColumnNames
	End Function
	
	Private _ColumnNames As ConfigCapVendaGrupoDeEmpresaColumnNames
#End Region


#Region "Properties"
    ''' <summary>
    ''' Each typed accessor passes GetField the field slot kept in _fields together with the column
    ''' name, so every property reads and writes through that per-entity slot.
    ''' </summary>
    Public Overridable Property NumConfig_ccvge As Integer
        Get
            Return MyBase.GetInteger(GetField(_fields.NumConfig_ccvge, ColumnNames.NumConfig_ccvge))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(GetField(_fields.NumConfig_ccvge, ColumnNames.NumConfig_ccvge), Value)
        End Set
    End Property
	
    Public Overridable Property CodGrpEmp_ccvge As String
        Get
            Return MyBase.GetString(GetField(_fields.CodGrpEmp_ccvge, ColumnNames.CodGrpEmp_ccvge))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(GetField(_fields.CodGrpEmp_ccvge, ColumnNames.CodGrpEmp_ccvge), Value)
        End Set
    End Property
	
    Public Overridable Property ConfiguracaoCap_ccvge As String
        Get
            Return MyBase.GetString(GetField(_fields.ConfiguracaoCap_ccvge, ColumnNames.ConfiguracaoCap_ccvge))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(GetField(_fields.ConfiguracaoCap_ccvge, ColumnNames.ConfiguracaoCap_ccvge), Value)
        End Set
    End Property
	
    Public Overridable Property CAP_ccvge As String
        Get
            Return MyBase.GetString(GetField(_fields.CAP_ccvge, ColumnNames.CAP_ccvge))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(GetField(_fields.CAP_ccvge, ColumnNames.CAP_ccvge), Value)
        End Set
    End Property
	

#Region "String Properties"

    ''' <summary>
    ''' The string variants map a null column to String.Empty and back. Reading a null column gives
    ''' "", and assigning "" stores a null, so an empty string can never be stored as a value
    ''' through these properties.
    ''' </summary>
    Public Overridable Property s_NumConfig_ccvge As String
        Get
            If Me.IsColumnNull(ColumnNames.NumConfig_ccvge) Then
                Return String.Empty
            End If
                Return MyBase.GetIntegerAsString(GetField(_fields.NumConfig_ccvge, ColumnNames.NumConfig_ccvge))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumConfig_ccvge)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then written through the
                ' typed NumConfig_ccvge setter, so both paths end in the same field.
                Me.NumConfig_ccvge = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_CodGrpEmp_ccvge As String
        Get
            If Me.IsColumnNull(ColumnNames.CodGrpEmp_ccvge) Then
                Return String.Empty
            End If
                Return MyBase.GetStringAsString(GetField(_fields.CodGrpEmp_ccvge, ColumnNames.CodGrpEmp_ccvge))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodGrpEmp_ccvge)
            Else
                Me.CodGrpEmp_ccvge = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_ConfiguracaoCap_ccvge As String
        Get
            If Me.IsColumnNull(ColumnNames.ConfiguracaoCap_ccvge) Then
                Return String.Empty
            End If
                Return MyBase.GetStringAsString(GetField(_fields.ConfiguracaoCap_ccvge, ColumnNames.ConfiguracaoCap_ccvge))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ConfiguracaoCap_ccvge)
            Else
                Me.ConfiguracaoCap_ccvge = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	
    Public Overridable Property s_CAP_ccvge As String
        Get
            If Me.IsColumnNull(ColumnNames.CAP_ccvge) Then
                Return String.Empty
            End If
                Return MyBase.GetStringAsString(GetField(_fields.CAP_ccvge, ColumnNames.CAP_ccvge))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CAP_ccvge)
            Else
                Me.CAP_ccvge = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
	

#End Region  

#End Region	

#Region "Where Clause"

#Region "WhereClause Definition"

    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime. Conditions added through it
    ''' accumulate in the same Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing 

#End Region

#End Region	

#Region "Aggregate Clause"

#Region "AggregateClause Definition"

    ''' <summary>
    ''' Follows the same lazy, per-entity pattern as Where, feeding aggregate parameters into the
    ''' shared Query until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing 

#End Region

#End Region	

#Region "Helper Methods"

#Region "GetInsertCommand Method"
    
	''' <summary>
	''' Produces INSERT INTO [table] ([CodGrpEmp_ccvge],[ConfiguracaoCap_ccvge],[CAP_ccvge]) VALUES
	''' (?,?,?) SELECT ? = SCOPE_IDENTITY(). The key column is left out of the column list and comes
	''' back through the last placeholder.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim sqlTemp1, sqlTemp2 As System.Text.StringBuilder
        sqlTemp1 = New System.Text.StringBuilder
        sqlTemp2 = New System.Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
		Dim p As UAUADODB.Parameter
        ' Placeholders are positional, so this loop follows the append order from
        ' CreateParameters. Because NumConfig_ccvge is appended last, it lines up with the final ?
        ' in the SELECT.
        For Each p In cmd.Parameters
			If p.Name <> Parameters.NumConfig_ccvge.Name Then
			    sqlTemp1.Append("[")
			    sqlTemp1.Append(p.Name.Replace("@", ""))
			    ' Appends "[name]," for each column. The trailing comma, and the one after each
			    ' "?", is cut off by ToString(0, Length - 1) in the format call below.
			    sqlTemp1.Append("],")
			    
			    sqlTemp2.Append("?,")
            End If
		Next

        Dim Temp As New UAUADODB.Parameter
		' Marking the key parameter as output lets the value from SCOPE_IDENTITY() be read back
		' after the command runs.
		cmd.Parameters(Parameters.NumConfig_ccvge.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, sqlTemp1.ToString(0, sqlTemp1.Length - 1), sqlTemp2.ToString(0, sqlTemp2.Length - 1), "?")

        Return cmd
    End Function	
	
#End Region

#Region "GetUpdateCommand Method"

    ''' <summary>
    ''' Appends the same four parameters as the insert and lets the base GetSQLUpdate build the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

#End Region

#Region "GetDeleteCommand Method"
    
	''' <summary>
	''' Only the key parameter is appended. The text is the parameter declarations followed by
	''' DELETE FROM [table] WHERE and the base primary-key clause.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlTemp As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ConfigCapVendaGrupoDeEmpresa.Parameters.NumConfig_ccvge)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' otmp refers to the same command object as cmd, so appending to its CommandText changes
		' the command that is returned.
		Dim otmp As UAUADODB.Command = cmd
        otmp.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
       
       return cmd
    End Function
	
#End Region
	
#Region "CreateParameters Method"

    ''' <summary>
    ''' GetInsertCommand depends on this order: the three data columns first and the key last. Each
    ''' read of a Parameters property creates a new parameter object, so every command gets its own
    ''' instances.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
    	cmd.Parameters.Append(_ConfigCapVendaGrupoDeEmpresa.Parameters.CodGrpEmp_ccvge)
		cmd.Parameters.Append(_ConfigCapVendaGrupoDeEmpresa.Parameters.ConfiguracaoCap_ccvge)
		cmd.Parameters.Append(_ConfigCapVendaGrupoDeEmpresa.Parameters.CAP_ccvge)
		cmd.Parameters.Append(_ConfigCapVendaGrupoDeEmpresa.Parameters.NumConfig_ccvge)
    End Sub

#End Region

#Region "GetPrimaryKeyFields"

	''' <summary>
	''' Returns only NumConfig_ccvge, the same column GetIdentityField returns.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
    	Return New String() {ColumnNames.NumConfig_ccvge}
    End Function
	
#End Region

#Region "GetIdentityColumnName"

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.NumConfig_ccvge
	End Function

#End Region

#Region "Seek Method"

    ''' <summary>
    ''' Moves the cursor to row Index, counting from zero. With RowCount 5, Item(2) rewinds and
    ''' moves twice, to the third row. Item(-1) stays on the first row. Item(7) moves four times,
    ''' which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer) 

        Dim i As Integer
        ' With RowCount 0 and Index 0 this branch is taken. The loop runs 0 To -2, so only Rewind
        ' happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To Me.RowCount - 2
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

#End Region

#End Region

#Region "Query Methods"

#Region "Joins Collection"

	''' <summary>
	''' On first access the proxy is created and handed to Query.SetJoins, so joins added to it
	''' later are seen by the query. After that the same proxy is returned.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing

#End Region

#End Region

#Region "Validacao"
''' <summary>
''' The shared check used by AddNew, Insert and Alter. It delegates to the not-null check and
''' rethrows any exception unchanged.
''' </summary>
Private Sub ValidaDados(objConfigCapVendaGrupoDeEmpresaInfo As ConfigCapVendaGrupoDeEmpresaInfo)
	Try
		ValidaDadosNotNull(objConfigCapVendaGrupoDeEmpresaInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(NumConfig_ccvge As Integer)
End Sub

''' <summary>
''' Collects the names of null required strings into a comma list and throws
''' ExceptionValoresInvalidos with it. For example, missing CodGrpEmp_ccvge and CAP_ccvge gives
''' "CodGrpEmp_ccvge,CAP_ccvge,". Empty strings pass, and NumConfig_ccvge, an Integer, is not
''' checked.
''' </summary>
Private Sub ValidaDadosNotNull(objConfigCapVendaGrupoDeEmpresaInfo As ConfigCapVendaGrupoDeEmpresaInfo)
	Dim strErros = ""
	Try
		If objConfigCapVendaGrupoDeEmpresaInfo.CodGrpEmp_ccvge Is Nothing Then
			strErros += "CodGrpEmp_ccvge,"
		End If
		If objConfigCapVendaGrupoDeEmpresaInfo.ConfiguracaoCap_ccvge Is Nothing Then
			strErros += "ConfiguracaoCap_ccvge,"
		End If
		If objConfigCapVendaGrupoDeEmpresaInfo.CAP_ccvge Is Nothing Then
			strErros += "CAP_ccvge,"
		End If
		
		If strErros <> "" Then
			Throw New ExceptionValoresInvalidos("",strErros)
		End If
	Catch ex As Exception
		Throw
	End Try
End Sub
#End Region

#Region "Métodos"
''' <summary>
''' With rows loaded, FindByPrimaryKey is run with the info object, and a new row is added only if
''' the view is then at EOF. Otherwise the row left current is reused. With no rows, a new row is
''' added at once.
''' </summary>
Overloads Sub AddNew(ByVal objConfigCapVendaGrupoDeEmpresaInfo As Talledex.UAU.Repositorio.ConfigCapVendaGrupoDeEmpresaInfo)
	Try
		ValidaDados(objConfigCapVendaGrupoDeEmpresaInfo)
		If RowCount <> 0 Then
			FindByPrimaryKey(objConfigCapVendaGrupoDeEmpresaInfo) 
			If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
				MyBase.AddNew()
			End If
		else
			MyBase.AddNew()
		End If
		
        ' Writes into whichever row is current, new or matched. NumConfig_ccvge is not copied,
        ' because it is the identity column.
        Me.CodGrpEmp_ccvge = objConfigCapVendaGrupoDeEmpresaInfo.CodGrpEmp_ccvge
		Me.ConfiguracaoCap_ccvge = objConfigCapVendaGrupoDeEmpresaInfo.ConfiguracaoCap_ccvge
		Me.CAP_ccvge = objConfigCapVendaGrupoDeEmpresaInfo.CAP_ccvge
		

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates, runs the base Insert with the info object, then returns NumConfig_ccvge read from
''' that same object. The result is therefore whatever value the base call leaves there.
''' </summary>
Function Insert( objConfigCapVendaGrupoDeEmpresaInfo As Talledex.UAU.Repositorio.ConfigCapVendaGrupoDeEmpresaInfo) As Integer
	Try
		ValidaDados(objConfigCapVendaGrupoDeEmpresaInfo)
		MyBase.Insert(objConfigCapVendaGrupoDeEmpresaInfo)
		return objConfigCapVendaGrupoDeEmpresaInfo.NumConfig_ccvge
	Catch ex As Exception
		Throw
	End Try
End Function

''' <summary>
''' Validates every required string before the base Alter, so an update needs complete data and not
''' just the key.
''' </summary>
Sub Alter(objConfigCapVendaGrupoDeEmpresaInfo As Talledex.UAU.Repositorio.ConfigCapVendaGrupoDeEmpresaInfo)
	Try
		ValidaDados(objConfigCapVendaGrupoDeEmpresaInfo)
		MyBase.Alter(objConfigCapVendaGrupoDeEmpresaInfo)

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Builds an info object holding only the key. ValidaDados is not run on this path, so the unset
''' string fields do not block the delete.
''' </summary>
Sub Delete(NumConfig_ccvge As Integer)
	Try 
		ValidaDELETE(NumConfig_ccvge)
		Dim objConfigCapVendaGrupoDeEmpresaInfo As New ConfigCapVendaGrupoDeEmpresaInfo()
		objConfigCapVendaGrupoDeEmpresaInfo.NumConfig_ccvge = NumConfig_ccvge
		Delete(objConfigCapVendaGrupoDeEmpresaInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub


''' <summary>
''' After the base Delete, keeps the loaded recordset in step with it. If rows are loaded, it saves
''' the position and filter, finds the deleted key, removes and accepts that local row, and then
''' restores the position and filter.
''' </summary>
Sub Delete(objConfigCapVendaGrupoDeEmpresaInfo As Talledex.UAU.Repositorio.ConfigCapVendaGrupoDeEmpresaInfo)
	Dim objConfigCapVendaGrupoDeEmpresa As New ConfigCapVendaGrupoDeEmpresa()
	Try
		ValidaDELETE(objConfigCapVendaGrupoDeEmpresaInfo.NumConfig_ccvge)
		MyBase.Delete(objConfigCapVendaGrupoDeEmpresaInfo)
		If RowCount <> 0 Then 
			MyBase.ArmazenarPosicaoEFiltro()
			' A fresh info object carrying only the key is used, so the local search is by key
			' alone.
			Dim objConfigCapVendaGrupoDeEmpresaInfoFiltro As New ConfigCapVendaGrupoDeEmpresaInfo()
			objConfigCapVendaGrupoDeEmpresaInfoFiltro.NumConfig_ccvge = objConfigCapVendaGrupoDeEmpresaInfo.NumConfig_ccvge
			FindByPrimaryKey(objConfigCapVendaGrupoDeEmpresaInfoFiltro)
			If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
				' Deleting and accepting only the current record leaves other rows' pending
				' changes as they were.
				CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent) 
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			' Runs whether or not a match was found, returning the view to the state saved above.
			MyBase.RestaurarPosicaoFiltro()
		End If
	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' With no current row, where EOF or BOF is true, a blank info object is returned.
''' </summary>
Public Function GetInfoData() As ConfigCapVendaGrupoDeEmpresaInfo
	Dim objConfigCapVendaGrupoDeEmpresaInfo As New ConfigCapVendaGrupoDeEmpresaInfo()
	If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF then
		objConfigCapVendaGrupoDeEmpresaInfo.NumConfig_ccvge =Me.NumConfig_ccvge
		objConfigCapVendaGrupoDeEmpresaInfo.CodGrpEmp_ccvge = Me.CodGrpEmp_ccvge
		objConfigCapVendaGrupoDeEmpresaInfo.ConfiguracaoCap_ccvge = Me.ConfiguracaoCap_ccvge
		objConfigCapVendaGrupoDeEmpresaInfo.CAP_ccvge = Me.CAP_ccvge
	End If
	Return objConfigCapVendaGrupoDeEmpresaInfo
End Function
#End Region

#Region "User Defined Classes"

	''' <summary>
	''' Each property creates a new ADO parameter on every read, with its name, SQL type and size:
	''' Int with size 0, then VarChar 30, 50 and 30.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class Parameters

#Region "Parameters"

		Public Shared ReadOnly Property NumConfig_ccvge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumConfig_ccvge", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodGrpEmp_ccvge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodGrpEmp_ccvge", SqlDbType.VarChar, 30)
			End Get
		End Property
	
		Public Shared ReadOnly Property ConfiguracaoCap_ccvge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ConfiguracaoCap_ccvge", SqlDbType.VarChar, 50)
			End Get
		End Property
	
		Public Shared ReadOnly Property CAP_ccvge As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAP_ccvge", SqlDbType.VarChar, 30)
			End Get
		End Property
	

#End Region	

	End Class

	''' <summary>
	''' Instance-property mirror of ColumnNames, reached from COM through ColumnNamesCOM. Its values
	''' must stay equal to the constants.
	''' </summary>
	<ComClass()>
	Public Class ConfigCapVendaGrupoDeEmpresaColumnNames

		Public ReadOnly Property NumConfig_ccvge As String
			Get
				Return "NumConfig_ccvge"
			End Get
		End Property

		Public ReadOnly Property CodGrpEmp_ccvge As String
			Get
				Return "CodGrpEmp_ccvge"
			End Get
		End Property

		Public ReadOnly Property ConfiguracaoCap_ccvge As String
			Get
				Return "ConfiguracaoCap_ccvge"
			End Get
		End Property

		Public ReadOnly Property CAP_ccvge As String
			Get
				Return "CAP_ccvge"
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are used by the typed properties, the null checks and the where, aggregate
	''' and join helpers.
	''' </summary>
	<ComVisible(false)>
    Public Class ColumnNames
		
        Public Const NumConfig_ccvge As String = "NumConfig_ccvge"
		Public Const CodGrpEmp_ccvge As String = "CodGrpEmp_ccvge"
		Public Const ConfiguracaoCap_ccvge As String = "ConfiguracaoCap_ccvge"
		Public Const CAP_ccvge As String = "CAP_ccvge"

	End Class

    ''' <summary>
    ''' Holds one field slot per column, passed to GetField by the typed properties. _fields gives
    ''' each entity its own set.
    ''' </summary>
    Private Class MyFields
        Public Property NumConfig_ccvge As UAUADODB.Field
        Public Property CodGrpEmp_ccvge As UAUADODB.Field
        Public Property ConfiguracaoCap_ccvge As UAUADODB.Field
        Public Property CAP_ccvge As UAUADODB.Field
    End Class

    Private _fields As MyFields = New MyFields() 

#End Region	

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class WhereClause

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
		''' <summary>
		''' Every read of a TearOff property creates and registers a new Equal WhereParameter, so
		''' two reads add two conditions on the same column. The WhereClause properties below read
		''' it once and cache the result.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	

			Public ReadOnly Property NumConfig_ccvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumConfig_ccvge, Parameters.NumConfig_ccvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGrpEmp_ccvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpEmp_ccvge, Parameters.CodGrpEmp_ccvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConfiguracaoCap_ccvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConfiguracaoCap_ccvge, Parameters.ConfiguracaoCap_ccvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_ccvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_ccvge, Parameters.CAP_ccvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so repeated use refers to one registered condition until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumConfig_ccvge() As WhereParameter 
			Get
				If _NumConfig_ccvge_W Is Nothing Then
					_NumConfig_ccvge_W = TearOff.NumConfig_ccvge
				End If
				Return _NumConfig_ccvge_W
			End Get
		End Property

		Public ReadOnly Property CodGrpEmp_ccvge() As WhereParameter 
			Get
				If _CodGrpEmp_ccvge_W Is Nothing Then
					_CodGrpEmp_ccvge_W = TearOff.CodGrpEmp_ccvge
				End If
				Return _CodGrpEmp_ccvge_W
			End Get
		End Property

		Public ReadOnly Property ConfiguracaoCap_ccvge() As WhereParameter 
			Get
				If _ConfiguracaoCap_ccvge_W Is Nothing Then
					_ConfiguracaoCap_ccvge_W = TearOff.ConfiguracaoCap_ccvge
				End If
				Return _ConfiguracaoCap_ccvge_W
			End Get
		End Property

		Public ReadOnly Property CAP_ccvge() As WhereParameter 
			Get
				If _CAP_ccvge_W Is Nothing Then
					_CAP_ccvge_W = TearOff.CAP_ccvge
				End If
				Return _CAP_ccvge_W
			End Get
		End Property

		Private _NumConfig_ccvge_W As WhereParameter = Nothing
		Private _CodGrpEmp_ccvge_W As WhereParameter = Nothing
		Private _ConfiguracaoCap_ccvge_W As WhereParameter = Nothing
		Private _CAP_ccvge_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list together. Doing only one
		''' would leave cached parameters missing from the query, or conditions still in it.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumConfig_ccvge_W = Nothing
		_CodGrpEmp_ccvge_W = Nothing
		_ConfiguracaoCap_ccvge_W = Nothing
		_CAP_ccvge_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

#End Region	

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(false)>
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
		''' <summary>
		''' Mirrors the where tear-off: each read creates and registers a new AggregateParameter,
		''' while the cached properties below register once.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumConfig_ccvge() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumConfig_ccvge, Parameters.NumConfig_ccvge)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodGrpEmp_ccvge() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpEmp_ccvge, Parameters.CodGrpEmp_ccvge)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConfiguracaoCap_ccvge() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConfiguracaoCap_ccvge, Parameters.ConfiguracaoCap_ccvge)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CAP_ccvge() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_ccvge, Parameters.CAP_ccvge)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumConfig_ccvge() As AggregateParameter 
			Get
				If _NumConfig_ccvge_W Is Nothing Then
					_NumConfig_ccvge_W = TearOff.NumConfig_ccvge
				End If
				Return _NumConfig_ccvge_W
			End Get
		End Property

		Public ReadOnly Property CodGrpEmp_ccvge() As AggregateParameter 
			Get
				If _CodGrpEmp_ccvge_W Is Nothing Then
					_CodGrpEmp_ccvge_W = TearOff.CodGrpEmp_ccvge
				End If
				Return _CodGrpEmp_ccvge_W
			End Get
		End Property

		Public ReadOnly Property ConfiguracaoCap_ccvge() As AggregateParameter 
			Get
				If _ConfiguracaoCap_ccvge_W Is Nothing Then
					_ConfiguracaoCap_ccvge_W = TearOff.ConfiguracaoCap_ccvge
				End If
				Return _ConfiguracaoCap_ccvge_W
			End Get
		End Property

		Public ReadOnly Property CAP_ccvge() As AggregateParameter 
			Get
				If _CAP_ccvge_W Is Nothing Then
					_CAP_ccvge_W = TearOff.CAP_ccvge
				End If
				Return _CAP_ccvge_W
			End Get
		End Property

		Private _NumConfig_ccvge_W As AggregateParameter = Nothing
		Private _CodGrpEmp_ccvge_W As AggregateParameter = Nothing
		Private _ConfiguracaoCap_ccvge_W As AggregateParameter = Nothing
		Private _CAP_ccvge_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's aggregate list together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumConfig_ccvge_W = Nothing
		_CodGrpEmp_ccvge_W = Nothing
		_ConfiguracaoCap_ccvge_W = Nothing
		_CAP_ccvge_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. JoinsProxy builds a new wrapper on every lookup, so the cached
	''' conditions here last only as long as the wrapper, while the conditions themselves live in
	''' the JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> 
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

		Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's conditions and the cached ones together, so the column
		''' properties rebuild from an empty set.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumConfig_ccvge_J = Nothing
			Me._CodGrpEmp_ccvge_J = Nothing
			Me._ConfiguracaoCap_ccvge_J = Nothing
			Me._CAP_ccvge_J = Nothing
		End Sub

		Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand= WhereParameter.Operand.Equal ) as JoinCondition
		    Dim strItemKey As String
			Dim jc As JoinCondition
			If FromJoinClause Is Nothing Then
				strItemKey = ColumnParameter.Name.Replace("@", "")
			Else
				strItemKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' A condition with the same key is returned as it is, so Operand only takes effect
			' when the condition is first created.
			If Me._joinparameter.JoinConditions.ContainsKey(strItemKey) Then
				jc = Me._joinparameter.JoinConditions(strItemKey)
			Else
                jc = New JoinCondition(strItemKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			return jc
		End Function


		Public ReadOnly Property NumConfig_ccvge() As JoinCondition
			Get
				If _NumConfig_ccvge_J Is Nothing Then
					_NumConfig_ccvge_J = TearOff.NumConfig_ccvge
				End If
				Return _NumConfig_ccvge_J
			End Get
		End Property

		Public ReadOnly Property CodGrpEmp_ccvge() As JoinCondition
			Get
				If _CodGrpEmp_ccvge_J Is Nothing Then
					_CodGrpEmp_ccvge_J = TearOff.CodGrpEmp_ccvge
				End If
				Return _CodGrpEmp_ccvge_J
			End Get
		End Property

		Public ReadOnly Property ConfiguracaoCap_ccvge() As JoinCondition
			Get
				If _ConfiguracaoCap_ccvge_J Is Nothing Then
					_ConfiguracaoCap_ccvge_J = TearOff.ConfiguracaoCap_ccvge
				End If
				Return _ConfiguracaoCap_ccvge_J
			End Get
		End Property

		Public ReadOnly Property CAP_ccvge() As JoinCondition
			Get
				If _CAP_ccvge_J Is Nothing Then
					_CAP_ccvge_J = TearOff.CAP_ccvge
				End If
				Return _CAP_ccvge_J
			End Get
		End Property

	<System.Runtime.InteropServices.ComVisible(false)> 
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property NumConfig_ccvge() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumConfig_ccvge) Then
					jc = Me._clause.JoinConditions(ColumnNames.NumConfig_ccvge)
				Else
					jc = New JoinCondition(ColumnNames.NumConfig_ccvge, Parameters.NumConfig_ccvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaGrupoDeEmpresa")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property CodGrpEmp_ccvge() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodGrpEmp_ccvge) Then
					jc = Me._clause.JoinConditions(ColumnNames.CodGrpEmp_ccvge)
				Else
					jc = New JoinCondition(ColumnNames.CodGrpEmp_ccvge, Parameters.CodGrpEmp_ccvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaGrupoDeEmpresa")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property ConfiguracaoCap_ccvge() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ConfiguracaoCap_ccvge) Then
					jc = Me._clause.JoinConditions(ColumnNames.ConfiguracaoCap_ccvge)
				Else
					jc = New JoinCondition(ColumnNames.ConfiguracaoCap_ccvge, Parameters.ConfiguracaoCap_ccvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaGrupoDeEmpresa")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Public ReadOnly Property CAP_ccvge() As JoinCondition
			Get
				Dim jc As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAP_ccvge) Then
					jc = Me._clause.JoinConditions(ColumnNames.CAP_ccvge)
				Else
					jc = New JoinCondition(ColumnNames.CAP_ccvge, Parameters.CAP_ccvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCapVendaGrupoDeEmpresa")
					Me._clause.AddJoinCondition(jc)
				End If
				Return jc
			End Get
		End Property

		Private _clause as JoinParameter
	End Class

		Private _NumConfig_ccvge_J As JoinCondition = Nothing
		Private _CodGrpEmp_ccvge_J As JoinCondition = Nothing
		Private _ConfiguracaoCap_ccvge_J As JoinCondition = Nothing
		Private _CAP_ccvge_J As JoinCondition = Nothing

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
	<System.Runtime.InteropServices.ComVisible(false)> 
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias the list does not contain, so callers must check before
		''' use. Each hit returns a new JoinClause.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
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

End Class
