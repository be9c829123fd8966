' Maps the ConfigLGPD table onto an ADO-style recordset entity: typed properties read and write
' the current row's columns, and Load methods fill the row set with SQL built around the
' three-column key (Tabela_clgpd, Campo_clgpd, Classificacao_clgpd). The Info-based AddNew,
' Insert, Alter and Delete run the not-null check first and then hand off to the base entity, and
' Delete also removes the matching row from a loaded local view. GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand build parameterised commands from the shared Parameters
' factory, so the order parameters are appended in must match the placeholders. The Where,
' Aggregate and Joins helpers are created lazily, once per entity, and register conditions on the
' entity's Query, which stays in effect until the matching reset or flush.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports UAUADODB.FilterGroupEnum
Imports UAUADODB.AffectEnum
Imports UAUADODB.CommandTypeEnum

Public MustInherit Class _ConfigLGPD
	Inherits SqlClientEntity

	''' <summary>
	''' Holder whose slots are handed to GetField together with the column name each time a typed
	''' property is read or written.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private cn As ConfigLGPDColumnNames

       Public Sub New()
		' Every generated statement below uses QuerySource as the table name, so this value fixes
		' which table the entity reads and writes.
		Me.QuerySource = "ConfigLGPD"
       End Sub
			
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub
	
	Public Function LoadAll() As Boolean

           Dim cmd As ListDictionary = Nothing

           ' No parameters are needed for an unfiltered select, so Nothing is passed as the
           ' parameter dictionary.
           Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, cmd, CommandTypeEnum.adCmdText)

       End Function
	
	''' <summary>
	'''			Loads a single row of derived type Repositorio.ConfigLGPD from the DataSource.
	''' </summary>
	''' <remarks>
	'''			Loads a single row of derived type Repositorio.ConfigLGPD from the DataSource 
	'''			based on its Primary Key.
	'''		</remarks>
	Public Overridable Function LoadByPrimaryKey(ByVal Campo_clgpd As String, ByVal Classificacao_clgpd As String, ByVal Tabela_clgpd As String) As Boolean

		' Values are added in the order Tabela, Campo, Classificacao; the declaration prefix built
		' from this dictionary is placed in front of the SELECT.
		Dim dicParameters As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
           
		dicParameters.Add(_ConfigLGPD.Parameters.Tabela_clgpd, Tabela_clgpd)
		dicParameters.Add(_ConfigLGPD.Parameters.Campo_clgpd, Campo_clgpd)
		dicParameters.Add(_ConfigLGPD.Parameters.Classificacao_clgpd, Classificacao_clgpd)
		Dim _cmdParam As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParameters)

		' _WhereString is still empty at this point and adds nothing here; the key condition is
		' appended only when LoadFromSql is called below.
		Dim _cmdTextSelect As String = _cmdParam & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
		_WhereString = Me.GetWherePrimaryKey

		' Final text is the parameter declarations, then the SELECT, then the WHERE text returned
		' by GetWherePrimaryKey.
		Return Me.LoadFromSql(_cmdTextSelect + _WhereString, dicParameters, CommandTypeEnum.adCmdText)

	End Function

       Public Function ColumnNamesCOM() As ConfigLGPDColumnNames
           If cn Is Nothing Then
               cn = New ConfigLGPDColumnNames()
           End If
           Return cn
       End Function
       ''' <summary>
       ''' Each typed property passes the cached field slot and the column name to GetField, then
       ''' converts through GetString or SetString (GetInteger or SetInteger for the integer column)
       ''' on the current row.
       ''' </summary>
       Public Overridable Property Tabela_clgpd() As String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.Tabela_clgpd, "Tabela_clgpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tabela_clgpd, "Tabela_clgpd"), Value)
		End Set 
	End Property
	
		
	Public Overridable Property Campo_clgpd() As String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.Campo_clgpd, "Campo_clgpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Campo_clgpd, "Campo_clgpd"), Value)
		End Set 
	End Property
	
		
	Public Overridable Property Classificacao_clgpd() As String 
		Get 
			Return MyBase.GetString(MyBase.GetField(fields.Classificacao_clgpd, "Classificacao_clgpd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Classificacao_clgpd, "Classificacao_clgpd"), Value)
		End Set 
	End Property
	
		
	Public Overridable Property CodObrigacao_clgpd() As Integer 
		Get 
			Return MyBase.GetInteger(MyBase.GetField(fields.CodObrigacao_clgpd, "CodObrigacao_clgpd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodObrigacao_clgpd, "CodObrigacao_clgpd"), Value)
		End Set 
	End Property
	

	''' <summary>
	''' The s_ properties are string views that map a null column to String.Empty on read, and an
	''' empty string to a null column on write.
	''' </summary>
	Public Overridable Property s_Tabela_clgpd() As String 
		Get
               If Me.IsColumnNull("Tabela_clgpd") Then
				Return String.Empty
               End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tabela_clgpd, "Tabela_clgpd"))
		End Get
           Set(ByVal Value As String)
               ' Assigning "" does not store an empty string; it sets the column to null and
               ' leaves the property without calling the typed setter.
               If String.Empty = Value Then
                   Me.SetColumnNull("Tabela_clgpd")
                   Exit Property
               End If
			Me.Tabela_clgpd = MyBase.SetStringAsString(Value)
           End Set
	End Property
            			
	Public Overridable Property s_Campo_clgpd() As String 
		Get
               If Me.IsColumnNull("Campo_clgpd") Then
				Return String.Empty
               End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Campo_clgpd, "Campo_clgpd"))
		End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull("Campo_clgpd")
                   Exit Property
               End If
			Me.Campo_clgpd = MyBase.SetStringAsString(Value)
           End Set
	End Property
            			
	Public Overridable Property s_Classificacao_clgpd() As String 
		Get
               If Me.IsColumnNull("Classificacao_clgpd") Then
				Return String.Empty
               End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Classificacao_clgpd, "Classificacao_clgpd"))
		End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull("Classificacao_clgpd")
                   Exit Property
               End If
			Me.Classificacao_clgpd = MyBase.SetStringAsString(Value)
           End Set
	End Property
            			
	''' <summary>
	''' For the integer column the text goes through SetIntegerAsString before the typed setter
	''' stores it, and a null column reads back as "" rather than "0".
	''' </summary>
	Public Overridable Property s_CodObrigacao_clgpd() As String 
		Get
               If Me.IsColumnNull("CodObrigacao_clgpd") Then
				Return String.Empty
               End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodObrigacao_clgpd, "CodObrigacao_clgpd"))
		End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull("CodObrigacao_clgpd")
                   Exit Property
               End If
			Me.CodObrigacao_clgpd = MyBase.SetIntegerAsString(Value)
           End Set
	End Property
            
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' One WhereClause per entity, built on first access; its cached parameters stay registered on
	''' Query until WhereClauseReset.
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
	''' One AggregateClause per entity, built on first access and kept until the entity is
	''' discarded.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	
	
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbSql As New Text.StringBuilder
		Dim sbParams As New Text.StringBuilder
           
           cmd.CommandType = adCmdText
		' CreateParameters appends all four columns, which keeps both builders non-empty so the
		' trailing comma can be cut with Length - 1.
		Me.CreateParameters(cmd)
           
		' Each parameter adds one bracketed column name (without the "@") and one positional "?"
		' placeholder, so columns and values pair up by position.
		For Each parameter As UAUADODB.Parameter In cmd.Parameters
			sbSql.Append("[")
               sbSql.Append(parameter.Name.Replace("@", ""))
               sbSql.Append("],")
               
               sbParams.Append("?")
			sbParams.Append(",")
		Next  

		' With the four parameters this gives INSERT INTO [ConfigLGPD]
		' ([Tabela_clgpd],[Campo_clgpd],[Classificacao_clgpd],[CodObrigacao_clgpd]) VALUES
		' (?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbSql.ToString(0, sbSql.Length - 1), sbParams.ToString(0, sbParams.Length - 1))
           
		Return cmd
	End Function
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command  = New UAUADODB.CommandClass()

           cmd.CommandType = adCmdText
		
		' The update text is generated from the same four parameters, so CreateParameters must run
		' before GetSQLUpdate.
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sbSqlDeclareParameters As New Text.StringBuilder
           
		Dim cmd As UAUADODB.Command  = New UAUADODB.CommandClass()

		cmd.CommandType = adCmdText  

		' Only the three key columns are appended for a delete; CodObrigacao_clgpd is not part of
		' the row's identity.
		cmd.Parameters.Append(_ConfigLGPD.Parameters.Tabela_clgpd)
		cmd.Parameters.Append(_ConfigLGPD.Parameters.Campo_clgpd)
		cmd.Parameters.Append(_ConfigLGPD.Parameters.Classificacao_clgpd)
		
		' The declaration text comes first and the DELETE statement is appended after it, so the
		' WHERE clause can use the declared key parameters.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + (Me.QuerySource + ("] WHERE " + Me.GetWherePrimaryKey))
           
		Return cmd
	End Function
	
	''' <summary>
	''' Shared by the insert and update builders; the append order Tabela, Campo, Classificacao,
	''' CodObrigacao decides the column and placeholder order of the INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command )
		cmd.Parameters.Append(_ConfigLGPD.Parameters.Tabela_clgpd)
		cmd.Parameters.Append(_ConfigLGPD.Parameters.Campo_clgpd)
		cmd.Parameters.Append(_ConfigLGPD.Parameters.Classificacao_clgpd)
		cmd.Parameters.Append(_ConfigLGPD.Parameters.CodObrigacao_clgpd)
	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
           ' The three names that make up the key; the list runs Campo, Classificacao, Tabela,
           ' which differs from the order the key parameters are appended in.
           Return New String() {"Campo_clgpd", "Classificacao_clgpd", "Tabela_clgpd"}
	End Function
	
       Public Sub Item(ByVal Index As Integer)			
		' An Index at or beyond RowCount steps RowCount - 1 times from the start. That leaves
		' the cursor on the last row instead of raising an error.
		If Index >= Me.RowCount Then
			Me.Rewind
			For i1 As Integer = 0 To Me.RowCount - 2
				Me.MoveNext
			Next
			  
			Return   
		End If

		' Positioning is zero-based: Index 0 or any negative value stays on the first row, and
		' Index 2 with five rows rewinds and moves forward twice, to the third row.
		If Index <= 0 Then
			Me.Rewind					
		Else
			Me.Rewind
			For i2 As Integer = 0 To Index - 1
				Me.MoveNext						
			Next
		End If
	End Sub
	
	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only once; later calls return the same
	''' instance, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)     
			End If
			Return _joins
		End Get
	End Property
 		
	#Region "Funções de validação dos dados"

	Private Sub ValidaDados(byVal objConfigLGPDInfo as ConfigLGPDInfo)
		Try
		
			' The only check run before AddNew, Insert and Alter; the catch blocks in these
			' methods rethrow the exception unchanged.
			ValidaDadosNotNull(objConfigLGPDInfo)

		Catch ex As Exception
			Throw
		End Try			

	End Sub
	
	' Valida chaves primarias.
	Private Sub ValidaDELETE(ByVal Campo_clgpd As String, ByVal Classificacao_clgpd As String, ByVal Tabela_clgpd As String)
		
	End Sub	
	
	' Valida dados não nulos (obrigatórios)
	Private Sub ValidaDadosNotNull(byVal objConfigLGPDInfo as ConfigLGPDInfo)
		' Collects the name of each key column that is Nothing, with a trailing comma each time;
		' for example, a missing Tabela_clgpd and Classificacao_clgpd give
		' "Tabela_clgpd,Classificacao_clgpd,".
		Dim sMsg As String = ""
		Try

			' Only Nothing fails this check, so an empty string passes, and CodObrigacao_clgpd is
			' an Integer and cannot be Nothing.
			If (objConfigLGPDInfo.Tabela_clgpd Is Nothing) Then
				sMsg += "Tabela_clgpd,"
			End If
			If (objConfigLGPDInfo.Campo_clgpd Is Nothing) Then
				sMsg += "Campo_clgpd,"
			End If
			If (objConfigLGPDInfo.Classificacao_clgpd Is Nothing) Then
				sMsg += "Classificacao_clgpd,"
			End If

			If sMsg<>"" Then
				' The exception is raised once and lists every missing column.
				Throw new ExceptionValoresInvalidos("", sMsg)
			End If 

		Catch ex As Exception
			Throw
		End Try			

	End Sub

	#End Region ' "Funções de validação dos dados"

	#Region "AddNew, Insert, Alter, Delete, Save"

	''' <summary>
	'''     Adiciona um registro no business
	''' </summary>
	Public Overloads Sub AddNew(Byval objConfigLGPDInfo As ConfigLGPDInfo)
		Try
			' Validation runs before any row is added, so a failed check leaves the row set
			' unchanged.
			ValidaDados(objConfigLGPDInfo)

			' Somente o modelo COM necessita desse processamento
			If Me.RowCount <> 0 Then 
				' Verificar se existe registro no BD para os dados fornecidos.
				Me.FindByPrimaryKey(objConfigLGPDInfo)

				' A new row is added only when the key search ends at EOF; when a matching row is
				' found, the assignments below are applied to the row the view is then on instead
				' of a new one.
				If Me.DefaultView.EOF = True Then 
					' Não existe registro cadastrado então podemos inserir
					MyBase.AddNew()  
				End If
			Else
				' With no rows loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()                
			End If
           
               ' The four columns are written through the typed properties, so they land in the
               ' current row of the view.
               Me.Tabela_clgpd = objConfigLGPDInfo.Tabela_clgpd
               Me.Campo_clgpd = objConfigLGPDInfo.Campo_clgpd
               Me.Classificacao_clgpd = objConfigLGPDInfo.Classificacao_clgpd
               Me.CodObrigacao_clgpd = objConfigLGPDInfo.CodObrigacao_clgpd
               
		Catch ex As Exception
			Throw
		End Try

	End Sub
       ''' <summary>
       ''' Inserts a record to the ConfigLGPD table.
       ''' </summary>
       ''' <param name="objConfigLGPDInfo">ConfigLGPDInfo. Objeto de envio e recebimento de dados da tabela ConfigLGPD.</param>

       Public Sub Insert(Byval objConfigLGPDInfo As ConfigLGPDInfo)
		Try
			' Validation happens here before the base insert, so the base never receives an Info
			' object that has a missing key column.
			ValidaDados(objConfigLGPDInfo)

			MyBase.Insert(objConfigLGPDInfo)            
               
		Catch ex As Exception
			Throw
		End Try						
	End Sub


       ''' <summary>
       ''' Updates a record in the ConfigLGPD table.
       ''' </summary>
       ''' <param name="objConfigLGPDInfo">ConfigLGPDInfo. Objeto de envio e recebimento de dados da tabela ConfigLGPD.</param> 
	Public Sub Alter(Byval objConfigLGPDInfo As ConfigLGPDInfo)
		Try
			' Same order as Insert: check the key columns are present, then let the base update
			' the row.
			ValidaDados(objConfigLGPDInfo)

			MyBase.Alter(objConfigLGPDInfo)
		Catch ex As Exception
			Throw
		End Try						
			
	End Sub

	''' <summary>
       ''' Deletes a record from the ConfigLGPD table.
	''' </summary>
       Public Sub Delete(Byval Campo_clgpd As String, Byval Classificacao_clgpd As String, Byval Tabela_clgpd As String)
		Try
               ValidaDELETE(Campo_clgpd, Classificacao_clgpd, Tabela_clgpd)
               ' Only the key columns are filled; CodObrigacao_clgpd stays at its default because
               ' the delete path uses just the key.
               Dim objConfigLGPDInfo As New ConfigLGPDInfo
               objConfigLGPDInfo.Tabela_clgpd = Tabela_clgpd
               objConfigLGPDInfo.Campo_clgpd = Campo_clgpd
               objConfigLGPDInfo.Classificacao_clgpd = Classificacao_clgpd

               Me.Delete(objConfigLGPDInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Deletes a record from the ConfigLGPD table.
       ''' </summary>
       ''' <param name="objConfigLGPDInfo">ConfigLGPDInfo. Objeto de envio e recebimento de dados da tabela ConfigLGPD.</param> 
	Public Sub Delete(Byval objConfigLGPDInfo As ConfigLGPDInfo)
		Dim objConfigLGPD As Repositorio.ConfigLGPD  = New Repositorio.ConfigLGPD()
		
		Try
			ValidaDELETE(objConfigLGPDInfo.Campo_clgpd, objConfigLGPDInfo.Classificacao_clgpd, objConfigLGPDInfo.Tabela_clgpd)

			' The database delete happens first; the block below only keeps the loaded row set in
			' step with it.
			MyBase.Delete(objConfigLGPDInfo)

			' Somente o modelo COM necessita desse processamento
			If Me.RowCount <> 0 Then 
				' Position and filter are saved because FindByPrimaryKey moves the view;
				' RestaurarPosicaoFiltro puts them back after the local delete.
				Me.ArmazenarPosicaoEFiltro()
				' A separate Info object is built that carries only the three key values used for
				' the search.
				Dim objConfigLGPDInfo1 As ConfigLGPDInfo = New ConfigLGPDInfo()
                   objConfigLGPDInfo1.Tabela_clgpd = objConfigLGPDInfo.Tabela_clgpd
                   objConfigLGPDInfo1.Campo_clgpd = objConfigLGPDInfo.Campo_clgpd
                   objConfigLGPDInfo1.Classificacao_clgpd = objConfigLGPDInfo.Classificacao_clgpd
				Me.FindByPrimaryKey(objConfigLGPDInfo1)

				' If the row is not in the loaded set, nothing is removed locally and only
				' position and filter are restored.
				If Me.DefaultView.EOF = False Then
                       Me.DefaultView.Delete(adAffectCurrent)
                       ' Accepting the change for the current row alone drops the deleted row from
                       ' the local set without affecting other pending edits.
                       Me.AcceptChanges(adAffectCurrent)
                   End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try						

	End Sub        
	
	#End Region ' "AddNew, Insert, Alter, Delete, Save"
	
	#Region "FromInfoData"
	''' <summary>
       ''' Busca ConfigLGPDInfo atual para utilização posterior.
       ''' </summary>
       ''' <returns>ConfigLGPDInfo. Objeto de recebimento de dados da tabela ConfigLGPD.</returns>
       Public Function GetInfoData() As ConfigLGPDInfo
		Dim objConfigLGPDInfo As New ConfigLGPDInfo()

		' The fields are copied unless the cursor is at BOF or EOF, where there is no
		' current row. In that case a blank ConfigLGPDInfo is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

			objConfigLGPDInfo.Tabela_clgpd = Me.Tabela_clgpd
			objConfigLGPDInfo.Campo_clgpd = Me.Campo_clgpd
			objConfigLGPDInfo.Classificacao_clgpd = Me.Classificacao_clgpd
			objConfigLGPDInfo.CodObrigacao_clgpd = Me.CodObrigacao_clgpd
			
		End If 
		Return objConfigLGPDInfo
	
       End Function
       #End Region ' "FromInfoData"

	
       <ComVisible(False)> _
	Public Class Parameters 
	
		''' <summary>
		''' Every read of these shared properties calls the factory again and returns a new
		''' Parameter object, so each command receives its own instances.
		''' </summary>
		Public Shared ReadOnly Property Tabela_clgpd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tabela_clgpd", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		
		Public Shared ReadOnly Property Campo_clgpd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Campo_clgpd", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		
		Public Shared ReadOnly Property Classificacao_clgpd() As UAUADODB.Parameter
			Get
				' Classificacao_clgpd is declared as VarChar of size 5, while Tabela_clgpd and
				' Campo_clgpd use size 100.
				Return UAUADODBUtil.CriaADODBAParameter("@Classificacao_clgpd", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodObrigacao_clgpd() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodObrigacao_clgpd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
	End Class

       <ComClass()> _
       Public Class ConfigLGPDColumnNames
           Public ReadOnly Property Tabela_clgpd() As String
			Get									
				Return ColumnNames.Tabela_clgpd
			End Get
		End Property
		Public ReadOnly Property Campo_clgpd() As String
			Get									
				Return ColumnNames.Campo_clgpd
			End Get
		End Property
		Public ReadOnly Property Classificacao_clgpd() As String
			Get									
				Return ColumnNames.Classificacao_clgpd
			End Get
		End Property
		Public ReadOnly Property CodObrigacao_clgpd() As String
			Get									
				Return ColumnNames.CodObrigacao_clgpd
			End Get
		End Property			

       End Class

       <ComVisible(False)> _
       Public Class ColumnNames
	
		Public Const Tabela_clgpd As String = "Tabela_clgpd"
		Public Const Campo_clgpd As String = "Campo_clgpd"
		Public Const Classificacao_clgpd As String = "Classificacao_clgpd"
		Public Const CodObrigacao_clgpd As String = "CodObrigacao_clgpd"
	End Class
	
	Private Class MyFields
		Public Property Tabela_clgpd() As UAUADODB.Field
			Get
				Return _Tabela_clgpd
			End Get
			Set (Value as UAUADODB.Field)
				_Tabela_clgpd = Value
			End Set
		End Property
		Dim _Tabela_clgpd As UAUADODB.Field 
		Public Property Campo_clgpd() As UAUADODB.Field
			Get
				Return _Campo_clgpd
			End Get
			Set (Value as UAUADODB.Field)
				_Campo_clgpd = Value
			End Set
		End Property
		Dim _Campo_clgpd As UAUADODB.Field 
		Public Property Classificacao_clgpd() As UAUADODB.Field
			Get
				Return _Classificacao_clgpd
			End Get
			Set (Value as UAUADODB.Field)
				_Classificacao_clgpd = Value
			End Set
		End Property
		Dim _Classificacao_clgpd As UAUADODB.Field 
		Public Property CodObrigacao_clgpd() As UAUADODB.Field
			Get
				Return _CodObrigacao_clgpd
			End Get
			Set (Value as UAUADODB.Field)
				_CodObrigacao_clgpd = Value
			End Set
		End Property
		Dim _CodObrigacao_clgpd As UAUADODB.Field 
	End Class

       <ComVisible(False)> _
	Public Class WhereClause
	
		Public Sub New(Byval entity As BusinessEntity ) 
			Me._entity = entity
		End Sub
			
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Every read of a TearOff property builds and registers another equality condition, so two
		''' reads of the same column add two conditions to the query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New (Byval clause As WhereClause)
				Me._clause = clause
			End Sub
				
		
			Public ReadOnly Property Tabela_clgpd() As WhereParameter
				Get
					' Each condition compares the column for equality, uses a new Parameter from
					' Parameters, and is registered under QuerySource on the owning entity's
					' Query.
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Tabela_clgpd, Parameters.Tabela_clgpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_clgpd() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Campo_clgpd, Parameters.Campo_clgpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Classificacao_clgpd() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Classificacao_clgpd, Parameters.Classificacao_clgpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObrigacao_clgpd() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.CodObrigacao_clgpd, Parameters.CodObrigacao_clgpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
      
		''' <summary>
		''' The first read registers the condition through TearOff and caches it; later reads return
		''' the cached one, so using Where.Tabela_clgpd repeatedly adds a single condition.
		''' </summary>
		Public ReadOnly Property Tabela_clgpd() As WhereParameter 
			Get
				If _Tabela_clgpd_W Is Nothing Then
					_Tabela_clgpd_W = TearOff.Tabela_clgpd
				End If
				Return _Tabela_clgpd_W
			End Get
		End Property
       
		Private _Tabela_clgpd_W As WhereParameter = Nothing 
		Public ReadOnly Property Campo_clgpd() As WhereParameter 
			Get
				If _Campo_clgpd_W Is Nothing Then
					_Campo_clgpd_W = TearOff.Campo_clgpd
				End If
				Return _Campo_clgpd_W
			End Get
		End Property
       
		Private _Campo_clgpd_W As WhereParameter = Nothing 
		Public ReadOnly Property Classificacao_clgpd() As WhereParameter 
			Get
				If _Classificacao_clgpd_W Is Nothing Then
					_Classificacao_clgpd_W = TearOff.Classificacao_clgpd
				End If
				Return _Classificacao_clgpd_W
			End Get
		End Property
       
		Private _Classificacao_clgpd_W As WhereParameter = Nothing 
		Public ReadOnly Property CodObrigacao_clgpd() As WhereParameter 
			Get
				If _CodObrigacao_clgpd_W Is Nothing Then
					_CodObrigacao_clgpd_W = TearOff.CodObrigacao_clgpd
				End If
				Return _CodObrigacao_clgpd_W
			End Get
		End Property
       
		Private _CodObrigacao_clgpd_W As WhereParameter = Nothing 

		''' <summary>
		''' Clearing the caches and flushing Query must go together; otherwise a cached parameter
		''' would be returned that is no longer registered on the query.
		''' </summary>
		Public Sub WhereClauseReset()
			_Tabela_clgpd_W = Nothing
			_Campo_clgpd_W = Nothing
			_Classificacao_clgpd_W = Nothing
			_CodObrigacao_clgpd_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub

		Private _entity As BusinessEntity
       End Class
       
       <ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(Byval entity As BusinessEntity ) 
			Me._entity = entity 
		End Sub
			
		Private _tearOff As TearOffAggregateParameter 
		''' <summary>
		''' Same pattern as WhereClause.TearOff: each property read creates another aggregate
		''' parameter and registers it on the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New (Byval clause As AggregateClause)
				Me._clause = clause
			End Sub
			
			Public ReadOnly Property Tabela_clgpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tabela_clgpd, Parameters.Tabela_clgpd)
					' Unlike the where version, no table name is passed, only the parameter
					' itself.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Campo_clgpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Campo_clgpd, Parameters.Campo_clgpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Classificacao_clgpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Classificacao_clgpd, Parameters.Classificacao_clgpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObrigacao_clgpd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObrigacao_clgpd, Parameters.CodObrigacao_clgpd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' The first read registers the aggregate through TearOff and caches it, so repeated reads
		''' do not add duplicates.
		''' </summary>
		Public ReadOnly Property Tabela_clgpd() As AggregateParameter 
			Get
				If _Tabela_clgpd_W Is Nothing Then
					_Tabela_clgpd_W = TearOff.Tabela_clgpd
				End If
				Return _Tabela_clgpd_W
			End Get
		End Property
		Private _Tabela_clgpd_W As AggregateParameter = Nothing 
       
		Public ReadOnly Property Campo_clgpd() As AggregateParameter 
			Get
				If _Campo_clgpd_W Is Nothing Then
					_Campo_clgpd_W = TearOff.Campo_clgpd
				End If
				Return _Campo_clgpd_W
			End Get
		End Property
		Private _Campo_clgpd_W As AggregateParameter = Nothing 
       
		Public ReadOnly Property Classificacao_clgpd() As AggregateParameter 
			Get
				If _Classificacao_clgpd_W Is Nothing Then
					_Classificacao_clgpd_W = TearOff.Classificacao_clgpd
				End If
				Return _Classificacao_clgpd_W
			End Get
		End Property
		Private _Classificacao_clgpd_W As AggregateParameter = Nothing 
       
		Public ReadOnly Property CodObrigacao_clgpd() As AggregateParameter 
			Get
				If _CodObrigacao_clgpd_W Is Nothing Then
					_CodObrigacao_clgpd_W = TearOff.CodObrigacao_clgpd
				End If
				Return _CodObrigacao_clgpd_W
			End Get
		End Property
		Private _CodObrigacao_clgpd_W As AggregateParameter = Nothing 

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from Query, so the next read
		''' registers fresh ones.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Tabela_clgpd_W = Nothing
			_Campo_clgpd_W = Nothing
			_Classificacao_clgpd_W = Nothing
			_CodObrigacao_clgpd_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		Private _entity As BusinessEntity
       End Class

       <ComVisible(False)> _
	Public Class JoinClause
	
		Public Sub New(Byval JParameter As JoinParameter) 
			Me._joinparameter = JParameter 
		End Sub 
			
		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter = Nothing 
		Public ReadOnly Property TearOff As TearOffJoinParameter 
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		Public Sub AddResultColumn(ByVal ColumnName As String )
			Me._joinparameter.AddResultColumnFromJoinedTable( ColumnName )
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the stored conditions and the cached properties together, so no cached
		''' JoinCondition is left that has been removed from the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Tabela_clgpd_J = Nothing
			Me._Campo_clgpd_J = Nothing
			Me._Classificacao_clgpd_J = Nothing
			Me._CodObrigacao_clgpd_J = Nothing
		End Sub
		
		
		Public Function AddJoinCondition( _
					ByVal FromJoinClause As JoinClause, _
                       ByVal ColumnParameter As UAUADODB.Parameter, _
					Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
		 ) As JoinCondition
		 
			Dim objJoinCondition As JoinCondition
			Dim FromColumnNameString As String
			' Without a source clause the bare column name is used, such as "Campo_clgpd"; with
			' one whose alias is "C" it becomes "[C].[Campo_clgpd]".
			If FromJoinClause Is Nothing Then
                   FromColumnNameString = ColumnParameter.Name.Replace("@", "")
			Else
                   FromColumnNameString = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' An existing condition under that name is returned as it is, so the Operand argument
			' only takes effect when the condition is first created.
			If Me._joinparameter.JoinConditions.ContainsKey(FromColumnNameString) Then
                   objJoinCondition = Me._joinparameter.JoinConditions(FromColumnNameString)
			Else
                   objJoinCondition = New JoinCondition(FromColumnNameString, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(objJoinCondition)
			End If
  
			Return objJoinCondition

		End Function


		''' <summary>
		''' Caches the condition on this wrapper only; another JoinClause obtained through
		''' JoinsProxy for the same alias finds the condition again through the dictionary lookup in
		''' TearOff.
		''' </summary>
		Public ReadOnly Property Tabela_clgpd() As JoinCondition
			Get
				If _Tabela_clgpd_J Is Nothing Then
					_Tabela_clgpd_J = TearOff.Tabela_clgpd
				End If
				Return _Tabela_clgpd_J
			End Get
		End Property
		Private _Tabela_clgpd_J As JoinCondition = Nothing
		Public ReadOnly Property Campo_clgpd() As JoinCondition
			Get
				If _Campo_clgpd_J Is Nothing Then
					_Campo_clgpd_J = TearOff.Campo_clgpd
				End If
				Return _Campo_clgpd_J
			End Get
		End Property
		Private _Campo_clgpd_J As JoinCondition = Nothing
		Public ReadOnly Property Classificacao_clgpd() As JoinCondition
			Get
				If _Classificacao_clgpd_J Is Nothing Then
					_Classificacao_clgpd_J = TearOff.Classificacao_clgpd
				End If
				Return _Classificacao_clgpd_J
			End Get
		End Property
		Private _Classificacao_clgpd_J As JoinCondition = Nothing
		Public ReadOnly Property CodObrigacao_clgpd() As JoinCondition
			Get
				If _CodObrigacao_clgpd_J Is Nothing Then
					_CodObrigacao_clgpd_J = TearOff.CodObrigacao_clgpd
				End If
				Return _CodObrigacao_clgpd_J
			End Get
		End Property
		Private _CodObrigacao_clgpd_J As JoinCondition = Nothing
		
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New (Byval clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Tabela_clgpd() As JoinCondition 
				Get
			
					Dim where As JoinCondition
					' The lookup uses the bare column name, the same string AddJoinCondition
					' builds when FromJoinClause is Nothing, so both paths share one condition per
					' column.
					If Me._clause.JoinConditions.ContainsKey("Tabela_clgpd") Then
						where = Me._clause.JoinConditions("Tabela_clgpd")
					Else
						 ' New join conditions compare for equality and are tagged with the table
						 ' name "ConfigLGPD".
						 where = New JoinCondition(ColumnNames.Tabela_clgpd, Parameters.Tabela_clgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigLGPD")
						 Me._clause.AddJoinCondition( where ) 
					End If

					Return where
			
				End Get
			End Property

			Public ReadOnly Property Campo_clgpd() As JoinCondition 
				Get
			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Campo_clgpd") Then
						where = Me._clause.JoinConditions("Campo_clgpd")
					Else
						 where = New JoinCondition(ColumnNames.Campo_clgpd, Parameters.Campo_clgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigLGPD")
						 Me._clause.AddJoinCondition( where ) 
					End If

					Return where
			
				End Get
			End Property

			Public ReadOnly Property Classificacao_clgpd() As JoinCondition 
				Get
			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Classificacao_clgpd") Then
						where = Me._clause.JoinConditions("Classificacao_clgpd")
					Else
						 where = New JoinCondition(ColumnNames.Classificacao_clgpd, Parameters.Classificacao_clgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigLGPD")
						 Me._clause.AddJoinCondition( where ) 
					End If

					Return where
			
				End Get
			End Property

			Public ReadOnly Property CodObrigacao_clgpd() As JoinCondition 
				Get
			
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodObrigacao_clgpd") Then
						where = Me._clause.JoinConditions("CodObrigacao_clgpd")
					Else
						 where = New JoinCondition(ColumnNames.CodObrigacao_clgpd, Parameters.CodObrigacao_clgpd, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigLGPD")
						 Me._clause.AddJoinCondition( where ) 
					End If

					Return where
			
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class

       <ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String ) As JoinClause
			
			Get 
				' An alias that is not registered returns Nothing rather than raising an error, so
				' callers must check before using the result.
				If MyBase.Contains( JoinedAlias ) Then
					Return new JoinClause( MyBase.Item( JoinedAlias ) )
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

   End Class
