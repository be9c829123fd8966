' Maps one table, named by QuerySource, onto the SqlClientEntity base class. Typed properties read
' and write fields of the current row through GetField, and the "s_" properties map an empty
' string to a database null. Loads run through LoadFromSql with parameters from the nested
' Parameters class. Insert and update commands share one ordered parameter list, and delete uses
' only the key column Codigo_cger. The CRUD overloads take an Info object, check the required
' fields, call the base class and keep the loaded rows in step. The nested WhereClause,
' AggregateClause and JoinClause classes create filter, aggregate and join objects on first use,
' cache them, register them on the entity's Query, and offer reset or clear members to drop them.
Option Strict Off

Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

Public MustInherit Class _CategoriasDeTipoDeMovimentacao
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one cached Field reference per column; every typed property passes its slot here
	''' together with the column name to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on the first ColumnNamesCOM call and reused after that.
	''' </summary>
	Private _cnCOM As CategoriasDeTipoDeMovimentacaoColumnNames

	Public Sub New() 
		' QuerySource is used as the table name in every statement built in this class and as the
		' source name when where parameters are registered.
		Me.QuerySource = "CategoriasDeTipoDeMovimentacao"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Selects every column and every row of the table, so no parameter list is needed and
	''' listaParametros stays Nothing.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listaParametros As ListDictionary = Nothing

		Dim sql = "SELECT * FROM " + Me.QuerySource

		Return MyBase.LoadFromSql(sql, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim cmdWhere As String = ""

		listaParametros.Add(_CategoriasDeTipoDeMovimentacao.Parameters.Codigo_cger, Codigo_cger)

		Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		SQL = SQL + "SELECT * FROM [" + QuerySource + "] WHERE " + cmdWhere

		cmdWhere = GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(SQL + cmdWhere, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the COM-visible column-name object on first use and returns that same instance on
	''' later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As CategoriasDeTipoDeMovimentacaoColumnNames
		If _cnCOM Is Nothing Then
			_cnCOM = New CategoriasDeTipoDeMovimentacaoColumnNames()
		End If

		Return _cnCOM
	End Function


	''' <summary>
	''' The typed properties read and write the current row, so moving the cursor with Item, Rewind
	''' or a find changes which record they touch.
	''' </summary>
	Public Overridable Property Codigo_cger() As String
		Get
			Return Me.GetString(Me.GetField(fields.Codigo_cger, "Codigo_cger"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Codigo_cger, "Codigo_cger"), Value)
		End Set
	End Property


	Public Overridable Property Desc_cger() As String
		Get
			Return Me.GetString(Me.GetField(fields.Desc_cger, "Desc_cger"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(Me.GetField(fields.Desc_cger, "Desc_cger"), Value)
		End Set
	End Property


	Public Overridable Property Anexos_Cger() As Byte
		Get
			Return Me.GetByte(Me.GetField(fields.Anexos_Cger, "Anexos_Cger"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(fields.Anexos_Cger, "Anexos_Cger"), Value)
		End Set
	End Property


	Public Overridable Property AtInat_cger() As Boolean
		Get
			Return Me.GetBoolean(Me.GetField(fields.AtInat_cger, "AtInat_cger"))
		End Get
		Set(ByVal Value As Boolean)
			Me.SetBoolean(Me.GetField(fields.AtInat_cger, "AtInat_cger"), Value)
		End Set
	End Property


	''' <summary>
	''' The string form maps an empty string to a null column and a null column back to
	''' String.Empty. Because VB string comparison treats Nothing as equal to "", assigning Nothing
	''' also sets the column to null. Any other text goes through SetStringAsString and then the
	''' typed setter.
	''' </summary>
	Public Overridable Property s_Codigo_cger() As String
		Get
			If Me.IsColumnNull(ColumnNames.Codigo_cger) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Codigo_cger, "Codigo_cger"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Codigo_cger)
			Else
				Me.Codigo_cger = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Desc_cger() As String
		Get
			If Me.IsColumnNull(ColumnNames.Desc_cger) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Desc_cger, "Desc_cger"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Desc_cger)
			Else
				Me.Desc_cger = Me.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' A non-empty text such as "3" is converted by SetByteAsString and stored through the Byte
	''' property. An empty text makes Anexos_Cger null.
	''' </summary>
	Public Overridable Property s_Anexos_Cger() As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_Cger) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Anexos_Cger, "Anexos_Cger"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_Cger)
			Else
				Me.Anexos_Cger = Me.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Works like the other string forms: "" stores null, and other text is converted by
	''' SetBooleanAsString before it reaches AtInat_cger.
	''' </summary>
	Public Overridable Property s_AtInat_cger() As String
		Get
			If Me.IsColumnNull(ColumnNames.AtInat_cger) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.AtInat_cger, "AtInat_cger"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.AtInat_cger)
			Else
				Me.AtInat_cger = Me.SetBooleanAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created once per entity and kept, so filters added through it build up on the Query until
	''' WhereClauseReset is called.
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
	''' Created once per entity; aggregate parameters build up the same way until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	#Region "Serialization"
	''' <summary>
	''' Builds the column list and the "?" placeholder list from the parameters, in the order
	''' CreateParameters appends them. ToString(0, Length - 1) drops the trailing comma. With four
	''' parameters this gives "[Codigo_cger],[Desc_cger],[Anexos_Cger],[AtInat_cger]" and "?,?,?,?".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd = New UAUADODB.Command
		Dim builderNames As Text.StringBuilder = New Text.StringBuilder()
		Dim builderParams As Text.StringBuilder = New Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each p As UAUADODB.Parameter In cmd.Parameters
			builderNames.Append("[" & p.Name.Replace("@", "") & "],")
			builderParams.Append("?,")
		Next

		cmd.CommandText = String.Format(  _
					"INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					Me.QuerySource,builderNames.ToString(0, builderNames.Length - 1), builderParams.ToString(0, builderParams.Length - 1))

		Return cmd

	End Function
	
	''' <summary>
	''' Uses the same four parameters as insert; GetSQLUpdate builds the statement text from that
	''' parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd = New UAUADODB.Command()    

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)	

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended, so the declaration prefix and the WHERE condition refer
	''' to Codigo_cger alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim builderWhere As Text.StringBuilder = New Text.StringBuilder()
		Dim cmd = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Codigo_cger)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Insert and update both rely on this order. The placeholders are positional, so reordering
	''' these lines changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Codigo_cger) 
		cmd.Parameters.Append(Parameters.Desc_cger) 
		cmd.Parameters.Append(Parameters.Anexos_Cger) 
		cmd.Parameters.Append(Parameters.AtInat_cger) 
	End Sub
	
	''' <summary>
	''' Codigo_cger is the only column in the primary key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() { "Codigo_cger" }

	End Function

	#End Region	

	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An Index at or above RowCount advances RowCount - 1 times from the first row. For
		' example, with 3 rows, Index 5 makes 2 MoveNext calls. Zero or a negative Index leaves
		' the cursor on the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			' An Index from 1 to RowCount - 1 makes Index MoveNext calls; for example, Index 2
			' ends on the third row.
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

	#Region "JoinProxy"

	''' <summary>
	''' On first access the proxy is created and handed to Query.SetJoins once. Later calls return
	''' the same proxy, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()

				Me.Query.SetJoins(_joins)
			End If

			Return (_joins)
		End Get
	End Property

	#End Region	'JoinProxy

#Region "Validações"
    ''' <summary>
    ''' Only the not-null check runs here; the Catch rethrows the exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(objCategoriasDeTipoDeMovimentacaoInfo As CategoriasDeTipoDeMovimentacaoInfo)
        Try
	        ValidaDadosNotNull(objCategoriasDeTipoDeMovimentacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_cger As String)

    End Sub

    ''' <summary>
    ''' Collects every required column that is Nothing into one comma-separated list and throws a
    ''' single exception for all of them. If both are missing, the list is "Codigo_cger,Desc_cger,"
    ''' with a trailing comma. Anexos_Cger and AtInat_cger are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCategoriasDeTipoDeMovimentacaoInfo As CategoriasDeTipoDeMovimentacaoInfo)

        Dim ColunasQuePrecisamDeValor As String = ""

        Try

            If objCategoriasDeTipoDeMovimentacaoInfo.Codigo_cger Is Nothing Then
                ColunasQuePrecisamDeValor &= "Codigo_cger,"
            End If
            If objCategoriasDeTipoDeMovimentacaoInfo.Desc_cger Is Nothing Then
                ColunasQuePrecisamDeValor &= "Desc_cger,"
            End If

            If ColunasQuePrecisamDeValor <> "" Then
                Throw New ExceptionValoresInvalidos("", ColunasQuePrecisamDeValor)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Metodos CRUD"

    ''' <summary>
    ''' Acts as add-or-overwrite on the loaded rows. If rows are loaded and FindByPrimaryKey leaves
    ''' DefaultView at EOF, a new row is added. If a row is found, the assignments below write into
    ''' it. With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(objCategoriasDeTipoDeMovimentacaoInfo As CategoriasDeTipoDeMovimentacaoInfo)
        Try

            ValidaDados(objCategoriasDeTipoDeMovimentacaoInfo)

            If Not Me.RowCount = 0 Then

                FindByPrimaryKey(objCategoriasDeTipoDeMovimentacaoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
	        
	        Me.Codigo_cger = objCategoriasDeTipoDeMovimentacaoInfo.Codigo_cger
	        Me.Desc_cger = objCategoriasDeTipoDeMovimentacaoInfo.Desc_cger
            ' A null Anexos_Cger in the Info is copied as a null column instead of being read
            ' through the Byte property.
            If objCategoriasDeTipoDeMovimentacaoInfo.IsColumnNull(objCategoriasDeTipoDeMovimentacaoInfo.ColumnNames().Anexos_Cger) Then
                Me.SetColumnNull(objCategoriasDeTipoDeMovimentacaoInfo.ColumnNames().Anexos_Cger)
            Else
	            Me.Anexos_Cger = objCategoriasDeTipoDeMovimentacaoInfo.Anexos_Cger
            End If
	        Me.AtInat_cger = objCategoriasDeTipoDeMovimentacaoInfo.AtInat_cger
        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so missing required fields raise ExceptionValoresInvalidos before the
    ''' base Insert is called.
    ''' </summary>
    Public Overloads Sub Insert(objCategoriasDeTipoDeMovimentacaoInfo As CategoriasDeTipoDeMovimentacaoInfo)
        Try
            ValidaDados(objCategoriasDeTipoDeMovimentacaoInfo)
	        MyBase.Insert(objCategoriasDeTipoDeMovimentacaoInfo)
	        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info the same way as Insert before passing it to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(objCategoriasDeTipoDeMovimentacaoInfo As CategoriasDeTipoDeMovimentacaoInfo)
        Try
            ValidaDados(objCategoriasDeTipoDeMovimentacaoInfo)
	        MyBase.Alter(objCategoriasDeTipoDeMovimentacaoInfo)
	        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an Info object that carries only Codigo_cger and sends it through the Info
    ''' overload, which does the actual work.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Codigo_cger As String)
        Try
            ValidaDELETE(Codigo_cger)
            
			Dim entityToDelete As New CategoriasDeTipoDeMovimentacaoInfo()
			entityToDelete.Codigo_cger = Codigo_cger
			Delete(entityToDelete)
	        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(objCategoriasDeTipoDeMovimentacaoInfo As CategoriasDeTipoDeMovimentacaoInfo)
        Dim objCategoriasDeTipoDeMovimentacao As New CategoriasDeTipoDeMovimentacao
        Try
            ValidaDELETE(objCategoriasDeTipoDeMovimentacaoInfo.Codigo_cger)
        
	        ' After the base Delete runs, any loaded copy of the row is also removed from the
	        ' in-memory view.
	        MyBase.Delete(objCategoriasDeTipoDeMovimentacaoInfo)
            
            If Not Me.RowCount = 0 Then
                
                ' The current position and filter are saved before the search moves the cursor,
                ' and restored afterwards, so callers keep their place.
                Me.ArmazenarPosicaoEFiltro()
    
                ' Only the key is copied, because FindByPrimaryKey needs nothing else to locate
                ' the row.
                Dim tempCategoriasDeTipoDeMovimentacaoInfo As New CategoriasDeTipoDeMovimentacaoInfo
                tempCategoriasDeTipoDeMovimentacaoInfo.Codigo_cger = objCategoriasDeTipoDeMovimentacaoInfo.Codigo_cger

                Me.FindByPrimaryKey(tempCategoriasDeTipoDeMovimentacaoInfo)
                
                If Me.DefaultView.EOF = False Then
                    ' Deletes the found row from the view and accepts that change for the current
                    ' row only, so it is not later treated as a pending delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                
                Me.RestaurarPosicaoFiltro()
                
            End If
            
        Catch ex As Exception
            Throw
        End Try
    End Sub	


#End Region


#Region "Metodos Copiados Para o Repositorio"


    Public Function GetInfoData() As CategoriasDeTipoDeMovimentacaoInfo

        Dim InfoData As New CategoriasDeTipoDeMovimentacaoInfo

        With InfoData

            ' The fields are read unless the view is at BOF or EOF, where there is no
            ' current row. In that case an Info with default values is returned.
            If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
	            .Codigo_cger = Me.Codigo_cger
	            .Desc_cger = Me.Desc_cger

	            ' A null Anexos_Cger is skipped, so the Info keeps its own default for that field.
	            If Not Me.IsColumnNull("Anexos_Cger") Then
	                .Anexos_Cger = Me.Anexos_Cger
	            End If

	            .AtInat_cger = Me.AtInat_cger
	            
            End If

        End With

        Return InfoData

    End Function

#End Region

	#Region "ComVisible ParametersClass"

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access. Sizes are 30 and 50 for the two
	''' VarChar columns and 0 for the TinyInt and Bit columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property Codigo_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
			End Get
		End Property 

		Public Shared ReadOnly Property Desc_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
			End Get
		End Property 

		Public Shared ReadOnly Property Anexos_Cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cger", SqlDbType.TinyInt, 0)
			End Get
		End Property 

		Public Shared ReadOnly Property AtInat_cger() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", SqlDbType.Bit, 0)
			End Get
		End Property 

	End Class
	#End Region	

	#Region "ComVisible ColumnNamesClass"

	''' <summary>
	''' The COM-visible copy of the column names exposes them as instance properties, while
	''' ColumnNames below holds the same names as constants.
	''' </summary>
	<ComClass()>
	Public Class CategoriasDeTipoDeMovimentacaoColumnNames

		Public ReadOnly Property Codigo_cger() As String
			Get
				Return "Codigo_cger"
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As String
			Get
				Return "Desc_cger"
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As String
			Get
				Return "Anexos_Cger"
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As String
			Get
				Return "AtInat_cger"
			End Get
		End Property

	End Class
	#End Region
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Codigo_cger As String = "Codigo_cger"
		Public Const Desc_cger As String = "Desc_cger"
		Public Const Anexos_Cger As String = "Anexos_Cger"
		Public Const AtInat_cger As String = "AtInat_cger"

	End Class

	''' <summary>
	''' One Field slot per column, filled and read through GetField by the typed properties.
	''' </summary>
	Private Class MyFields
		Public Property Codigo_cger As UAUADODB.Field
		Public Property Desc_cger As UAUADODB.Field
		Public Property Anexos_Cger As UAUADODB.Field
		Public Property AtInat_cger As UAUADODB.Field
	End Class

	#Region "Where Clause"
	''' <summary>
	''' Each TearOff property creates and registers a new equality WhereParameter every time it is
	''' read. The same-named WhereClause properties cache the first one they get, so reading
	''' Where.Codigo_cger twice returns one parameter, while reading TearOff.Codigo_cger twice adds
	''' two conditions on that column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

	#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
		
	
		Public ReadOnly Property Codigo_cger() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Desc_cger() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property Anexos_Cger() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Public ReadOnly Property AtInat_cger() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	#End Region	

	#Region "Where Clause Implementation"
	''' <summary>
	''' The tear-off is created once per WhereClause and shared by all the cached column properties.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Public ReadOnly Property Codigo_cger() As WhereParameter 
		Get
			If _Codigo_cger_W Is Nothing Then
				_Codigo_cger_W = TearOff.Codigo_cger
			End If
			Return _Codigo_cger_W
		End Get
	End Property

	Public ReadOnly Property Desc_cger() As WhereParameter 
		Get
			If _Desc_cger_W Is Nothing Then
				_Desc_cger_W = TearOff.Desc_cger
			End If
			Return _Desc_cger_W
		End Get
	End Property

	Public ReadOnly Property Anexos_Cger() As WhereParameter 
		Get
			If _Anexos_Cger_W Is Nothing Then
				_Anexos_Cger_W = TearOff.Anexos_Cger
			End If
			Return _Anexos_Cger_W
		End Get
	End Property

	Public ReadOnly Property AtInat_cger() As WhereParameter 
		Get
			If _AtInat_cger_W Is Nothing Then
				_AtInat_cger_W = TearOff.AtInat_cger
			End If
			Return _AtInat_cger_W
		End Get
	End Property

	Private _Codigo_cger_W As WhereParameter = Nothing
	Private _Desc_cger_W As WhereParameter = Nothing
	Private _Anexos_Cger_W As WhereParameter = Nothing
	Private _AtInat_cger_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the cached parameters and flushes the where parameters from the Query, so the next
	''' column access creates and registers a fresh one.
	''' </summary>
	Public Sub WhereClauseReset()

		Me._Codigo_cger_W = Nothing
		Me._Desc_cger_W = Nothing
		Me._Anexos_Cger_W = Nothing
		Me._AtInat_cger_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
	#End Region	'Where Clause Implementation
	End Class

	#End Region	'Where Clause

	#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same pattern as WhereClause: tear-off reads always register a new aggregate
	''' parameter, while the column properties register once and cache the result.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

	#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Codigo_cger() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cger, Parameters.Anexos_Cger)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	'AggregateParameter TearOffs

	#Region "AggregateParameter Clause Implementation"
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property


	Public ReadOnly Property Codigo_cger() As AggregateParameter
		Get
			If _Codigo_cger_W Is Nothing Then
				_Codigo_cger_W = TearOff.Codigo_cger
			End If
			Return _Codigo_cger_W
		End Get
	End Property

	Public ReadOnly Property Desc_cger() As AggregateParameter
		Get
			If _Desc_cger_W Is Nothing Then
				_Desc_cger_W = TearOff.Desc_cger
			End If
			Return _Desc_cger_W
		End Get
	End Property

	Public ReadOnly Property Anexos_Cger() As AggregateParameter
		Get
			If _Anexos_Cger_W Is Nothing Then
				_Anexos_Cger_W = TearOff.Anexos_Cger
			End If
			Return _Anexos_Cger_W
		End Get
	End Property

	Public ReadOnly Property AtInat_cger() As AggregateParameter
		Get
			If _AtInat_cger_W Is Nothing Then
				_AtInat_cger_W = TearOff.AtInat_cger
			End If
			Return _AtInat_cger_W
		End Get
	End Property

	Private _Codigo_cger_W As AggregateParameter = Nothing
	Private _Desc_cger_W As AggregateParameter = Nothing
	Private _Anexos_Cger_W As AggregateParameter = Nothing
	Private _AtInat_cger_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cached aggregate parameters and flushes them from the Query, so the next access
	''' starts again.
	''' </summary>
	Public Sub AggregateClauseReset()

		Me._Codigo_cger_W = Nothing
		Me._Desc_cger_W = Nothing
		Me._Anexos_Cger_W = Nothing
		Me._AtInat_cger_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
	#End Region	'AggregateParameter Clause Implementation
	
	End Class

	#End Region	'Aggregate Clause

	#Region "Join Clause"
	''' <summary>
	''' Wraps a JoinParameter. Unlike the where tear-offs, the join tear-offs first look the column
	''' up in JoinConditions and return the existing condition, so a column gets at most one
	''' condition per join.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Codigo_cger() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_cger) Then
						where = Me._clause.JoinConditions(ColumnNames.Codigo_cger) 
					Else
						where = New JoinCondition(ColumnNames.Codigo_cger, _CategoriasDeTipoDeMovimentacao.Parameters.Codigo_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeTipoDeMovimentacao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_cger() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_cger) Then
						where = Me._clause.JoinConditions(ColumnNames.Desc_cger) 
					Else
						where = New JoinCondition(ColumnNames.Desc_cger, _CategoriasDeTipoDeMovimentacao.Parameters.Desc_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeTipoDeMovimentacao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Cger() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Cger) Then
						where = Me._clause.JoinConditions(ColumnNames.Anexos_Cger) 
					Else
						where = New JoinCondition(ColumnNames.Anexos_Cger, _CategoriasDeTipoDeMovimentacao.Parameters.Anexos_Cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeTipoDeMovimentacao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_cger() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cger) Then
						where = Me._clause.JoinConditions(ColumnNames.AtInat_cger) 
					Else
						where = New JoinCondition(ColumnNames.AtInat_cger, _CategoriasDeTipoDeMovimentacao.Parameters.AtInat_cger, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasDeTipoDeMovimentacao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class
		#End Region	'TearOff's

		#Region "JoinParameter Clause Implementation"
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If (_tearOff Is Nothing) Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		'''     Add a field from the joined table into the Select clause.
		''' </summary>
		''' <param name="ColumnName">Name of the column to be added.</param>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Adds the named column of the joined table to the select list.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Clears the join conditions and the cached properties together; otherwise the properties
		''' would keep returning conditions that are no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Codigo_cger_J = Nothing
			Me._Desc_cger_J = Nothing
			Me._Anexos_Cger_J = Nothing
			Me._AtInat_cger_J = Nothing
		End Sub


		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim where As JoinCondition = Nothing
			Dim wColumnName As String

			If (FromJoinClause Is Nothing) Then
				wColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				wColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(wColumnName) Then
				where = Me._joinparameter.JoinConditions(wColumnName) 
			Else
				where = New JoinCondition(wColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function

		''' <summary>
		''' Caches the tear-off's condition for this JoinClause instance.
		''' </summary>
		Public ReadOnly Property Codigo_cger() As JoinCondition
			Get
				If _Codigo_cger_J Is Nothing Then
					_Codigo_cger_J = TearOff.Codigo_cger
				End If
				Return _Codigo_cger_J
			End Get
		End Property

		Public ReadOnly Property Desc_cger() As JoinCondition
			Get
				If _Desc_cger_J Is Nothing Then
					_Desc_cger_J = TearOff.Desc_cger
				End If
				Return _Desc_cger_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Cger() As JoinCondition
			Get
				If _Anexos_Cger_J Is Nothing Then
					_Anexos_Cger_J = TearOff.Anexos_Cger
				End If
				Return _Anexos_Cger_J
			End Get
		End Property

		Public ReadOnly Property AtInat_cger() As JoinCondition
			Get
				If _AtInat_cger_J Is Nothing Then
					_AtInat_cger_J = TearOff.AtInat_cger
				End If
				Return _AtInat_cger_J
			End Get
		End Property

		Private _Codigo_cger_J As JoinCondition = Nothing
		Private _Desc_cger_J As JoinCondition = Nothing
		Private _Anexos_Cger_J As JoinCondition = Nothing
		Private _AtInat_cger_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		#End Region	'JoinParameter Clause Implementation	

	End Class

	#End Region	'Join Clause

	#Region "JoinsProxy"

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Wraps the stored parameter in a new JoinClause on every read, so the cached condition
		''' properties last only as long as that wrapper. An unknown alias returns Nothing.
		''' </summary>
		Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	#End Region	'JoinsProxy

End Class
