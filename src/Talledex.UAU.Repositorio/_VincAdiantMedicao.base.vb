' Maps the VincAdiantMedicao table onto a SqlClientEntity, exposing each of its six columns as a
' typed property and as a string property. Both kinds of property read and write the entity's
' current row through cached Field slots. The class builds positional INSERT, UPDATE and DELETE
' commands from one fixed parameter order, and builds key lookups from the key columns named in
' GetPrimaryKeyFields. Where, Aggregate and Joins build conditions that are registered on the
' shared base Query object. The Info-based AddNew, Insert, Alter and Delete methods validate
' first, then delegate to the base class and keep the loaded rows in step with the database.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' The class is MustInherit, so instances come from derived types. Delete(Info) below creates a
''' VincAdiantMedicao for that purpose.
''' </summary>
Public MustInherit Class _VincAdiantMedicao
	Inherits SqlClientEntity
	
	Public Sub New() 
		' Every SQL string and every where condition in this class reads QuerySource. Setting it
		' here points all of them at the same table.
		Me.QuerySource = "VincAdiantMedicao"
	End Sub

	''' <summary>
	''' Passes straight to the base class. The overload that takes a VincAdiantMedicaoInfo first
	''' looks for an existing row before it adds one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
								
	End Sub
	
	''' <summary>
	''' Loads every row with no parameters. Nothing is passed for the parameter dictionary because
	''' the text has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing

		
		' Unlike the other statements, this one does not wrap QuerySource in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Builds a parameterised SELECT for exactly one key. The four values go into the dictionary in
	''' column order (Empresa, Contrato, NumAdiant, CodMed), not in the order of the method's
	''' arguments.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodMed_AdMed As Int32, ByVal Contrato_AdMed As Int32, ByVal Empresa_AdMed As Int16, ByVal NumAdiant_AdMed As Int32) As Boolean
	
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlWherePk As String = ""
		Dim sqlDeclare As String = ""
		' The keys are Parameter objects created on demand by the Parameters class. Each entry
		' therefore holds its own fresh Parameter paired with the caller's value.
		parameters.Add(_VincAdiantMedicao.Parameters.Empresa_AdMed, Empresa_AdMed)
		parameters.Add(_VincAdiantMedicao.Parameters.Contrato_AdMed, Contrato_AdMed)
		parameters.Add(_VincAdiantMedicao.Parameters.NumAdiant_AdMed, NumAdiant_AdMed)
		parameters.Add(_VincAdiantMedicao.Parameters.CodMed_AdMed, CodMed_AdMed)
		' The statement begins with the text CriaDeclaracaoParametros builds from the dictionary,
		' and the SELECT is appended after it.
		sqlDeclare = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' sqlWherePk is still empty at this point, so the text ends in "WHERE ". The key predicate
		' is added only when the two strings are joined in the LoadFromSql call.
		sqlDeclare += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWherePk
		
		' The key predicate is taken from the base class, which works from the column list
		' returned by GetPrimaryKeyFields.
		sqlWherePk = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlDeclare + sqlWherePk, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Lazily creates one VincAdiantMedicaoColumnNames per entity and returns that same instance on
	''' every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As VincAdiantMedicaoColumnNames
		If _VincAdiantMedicaoColumnNames_myEnum is Nothing Then
			_VincAdiantMedicaoColumnNames_myEnum = New VincAdiantMedicaoColumnNames()
		End If
		Return _VincAdiantMedicaoColumnNames_myEnum
	End Function
	
	Private _VincAdiantMedicaoColumnNames_myEnum As VincAdiantMedicaoColumnNames
	''' <summary>
	''' This is the COM-visible counterpart of ColumnNames. Each property returns the same string as
	''' the matching constant, so a renamed column must be changed in both classes.
	''' </summary>
	<ComClass()> _
	Public Class VincAdiantMedicaoColumnNames
		Public ReadOnly Property Empresa_AdMed() As String
			Get 
				Return "Empresa_AdMed"
			End Get
		End Property 
		Public ReadOnly Property Contrato_AdMed() As String
			Get 
				Return "Contrato_AdMed"
			End Get
		End Property 
		Public ReadOnly Property NumAdiant_AdMed() As String
			Get 
				Return "NumAdiant_AdMed"
			End Get
		End Property 
		Public ReadOnly Property CodMed_AdMed() As String
			Get 
				Return "CodMed_AdMed"
			End Get
		End Property 
		Public ReadOnly Property Valor_AdMed() As String
			Get 
				Return "Valor_AdMed"
			End Get
		End Property 
		Public ReadOnly Property CodMedOrigem_AdMed() As String
			Get 
				Return "CodMedOrigem_AdMed"
			End Get
		End Property 
	End Class
	
	''' <summary>
	''' These strings are passed to IsColumnNull, SetColumnNull and the where, aggregate and join
	''' builders, so they must match the database column names exactly.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Empresa_AdMed As String = "Empresa_AdMed" 
		Public Const Contrato_AdMed As String = "Contrato_AdMed" 
		Public Const NumAdiant_AdMed As String = "NumAdiant_AdMed" 
		Public Const CodMed_AdMed As String = "CodMed_AdMed" 
		Public Const Valor_AdMed As String = "Valor_AdMed" 
		Public Const CodMedOrigem_AdMed As String = "CodMedOrigem_AdMed" 
	End Class
	
	''' <summary>
	''' Holds one Field slot per column, and all of them start as Nothing. Each typed property hands
	''' its slot, together with the column name, to GetField.
	''' </summary>
	Private Class MyFields
		
		Public Property Empresa_AdMed() As Field 
               Get
                   Return Me._Empresa_AdMed
               End Get
               Set(ByVal value As Field)
                   Me._Empresa_AdMed = value
               End Set
           End Property
		Public Property Contrato_AdMed() As Field 
               Get
                   Return Me._Contrato_AdMed
               End Get
               Set(ByVal value As Field)
                   Me._Contrato_AdMed = value
               End Set
           End Property
		Public Property NumAdiant_AdMed() As Field 
               Get
                   Return Me._NumAdiant_AdMed
               End Get
               Set(ByVal value As Field)
                   Me._NumAdiant_AdMed = value
               End Set
           End Property
		Public Property CodMed_AdMed() As Field 
               Get
                   Return Me._CodMed_AdMed
               End Get
               Set(ByVal value As Field)
                   Me._CodMed_AdMed = value
               End Set
           End Property
		Public Property Valor_AdMed() As Field 
               Get
                   Return Me._Valor_AdMed
               End Get
               Set(ByVal value As Field)
                   Me._Valor_AdMed = value
               End Set
           End Property
		Public Property CodMedOrigem_AdMed() As Field 
               Get
                   Return Me._CodMedOrigem_AdMed
               End Get
               Set(ByVal value As Field)
                   Me._CodMedOrigem_AdMed = value
               End Set
           End Property
            
		
		Private _Empresa_AdMed As Field 
		Private _Contrato_AdMed As Field 
		Private _NumAdiant_AdMed As Field 
		Private _CodMed_AdMed As Field 
		Private _Valor_AdMed As Field 
		Private _CodMedOrigem_AdMed As Field 
		 
	End Class
			
	''' <summary>
	''' Each entity instance owns its own MyFields, so Field slots are never shared between
	''' instances.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Represents the column Empresa_AdMed : SmallInt, 2, Not Null
	''' </summary>
	Public Overridable Property Empresa_AdMed() As Int16
		Get
			' Reads the SmallInt column as Int16 from the current row. The string form
			' s_Empresa_AdMed is the one that reports null as an empty string.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_AdMed, "Empresa_AdMed"))
		End Get
		Set(ByVal Value As Int16)
			' Writes to the current row only. Nothing reaches the database until the base class
			' runs the update or insert commands built below.
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_AdMed, "Empresa_AdMed"), Value)
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column Contrato_AdMed : Int, 4, Not Null
	''' </summary>
	Public Overridable Property Contrato_AdMed() As Int32
		Get
			' Int column read from the current row. The same GetField and GetInteger pattern is
			' repeated for NumAdiant_AdMed, CodMed_AdMed and CodMedOrigem_AdMed.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_AdMed, "Contrato_AdMed"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_AdMed, "Contrato_AdMed"), Value)
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column NumAdiant_AdMed : Int, 4, Not Null
	''' </summary>
	Public Overridable Property NumAdiant_AdMed() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAdiant_AdMed, "NumAdiant_AdMed"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumAdiant_AdMed, "NumAdiant_AdMed"), Value)
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column CodMed_AdMed : Int, 4, Not Null
	''' </summary>
	Public Overridable Property CodMed_AdMed() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodMed_AdMed, "CodMed_AdMed"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodMed_AdMed, "CodMed_AdMed"), Value)
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column Valor_AdMed : Float, 6, Not Null
	''' </summary>
	Public Overridable Property Valor_AdMed() As Double
		Get
			' The Float column is exposed as Double. The matching command parameter is declared as
			' adDouble with precision 18 and scale 6.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_AdMed, "Valor_AdMed"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_AdMed, "Valor_AdMed"), Value)
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column CodMedOrigem_AdMed : Int, 4, Null
	''' </summary>
	Public Overridable Property CodMedOrigem_AdMed() As Int32
		Get
			' This is the only column the summaries mark as nullable. Callers should check
			' IsColumnNull or read s_CodMedOrigem_AdMed before trusting this value.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodMedOrigem_AdMed, "CodMedOrigem_AdMed"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodMedOrigem_AdMed, "CodMedOrigem_AdMed"), Value)
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column Empresa_AdMed : SmallInt, 2, Not Null
	''' </summary>
	Public Overridable Property s_Empresa_AdMed() As String
		Get
			' A null column becomes String.Empty, so an empty string and a null column look the
			' same to callers.
			If MyBase.IsColumnNull(ColumnNames.Empresa_AdMed) Then
				Return String.Empty                
			Else 
				' Non-null values are formatted by the base class's GetShortAsString.
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_AdMed, "Empresa_AdMed"))   
			End If
		End Get
		Set(ByVal Value As String)
			' In VB the = operator on strings treats Nothing as equal to "". Both Nothing and ""
			' therefore mark the column null, and any other text is parsed by SetShortAsString and
			' stored through the typed property.
			If String.Empty = value Then                
				MyBase.SetColumnNull(ColumnNames.Empresa_AdMed)
			Else 
				Me.Empresa_AdMed = MyBase.SetShortAsString(value)     
			End If
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column Contrato_AdMed : Int, 4, Not Null
	''' </summary>
	Public Overridable Property s_Contrato_AdMed() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_AdMed) Then
				Return String.Empty                
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_AdMed, "Contrato_AdMed"))   
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then                
				MyBase.SetColumnNull(ColumnNames.Contrato_AdMed)
			Else 
				' Same rule as the other string setters. For example, "15" is parsed by
				' SetIntegerAsString and then assigned through Contrato_AdMed, while "" sets the
				' column to null.
				Me.Contrato_AdMed = MyBase.SetIntegerAsString(value)     
			End If
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column NumAdiant_AdMed : Int, 4, Not Null
	''' </summary>
	Public Overridable Property s_NumAdiant_AdMed() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumAdiant_AdMed) Then
				Return String.Empty                
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAdiant_AdMed, "NumAdiant_AdMed"))   
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then                
				MyBase.SetColumnNull(ColumnNames.NumAdiant_AdMed)
			Else 
				Me.NumAdiant_AdMed = MyBase.SetIntegerAsString(value)     
			End If
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column CodMed_AdMed : Int, 4, Not Null
	''' </summary>
	Public Overridable Property s_CodMed_AdMed() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodMed_AdMed) Then
				Return String.Empty                
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodMed_AdMed, "CodMed_AdMed"))   
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then                
				MyBase.SetColumnNull(ColumnNames.CodMed_AdMed)
			Else 
				Me.CodMed_AdMed = MyBase.SetIntegerAsString(value)     
			End If
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column Valor_AdMed : Float, 6, Not Null
	''' </summary>
	Public Overridable Property s_Valor_AdMed() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Valor_AdMed) Then
				Return String.Empty                
			Else 
				' Double values are formatted by GetDoubleAsString, so the text returned depends
				' on that base helper.
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_AdMed, "Valor_AdMed"))   
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then                
				MyBase.SetColumnNull(ColumnNames.Valor_AdMed)
			Else 
				' Parsed with SetDoubleAsString before it is assigned. Empty input sets the column
				' to null rather than to zero.
				Me.Valor_AdMed = MyBase.SetDoubleAsString(value)     
			End If
		End Set
	End Property	
			
	''' <summary>
	''' Represents the column CodMedOrigem_AdMed : Int, 4, Null
	''' </summary>
	Public Overridable Property s_CodMedOrigem_AdMed() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodMedOrigem_AdMed) Then
				Return String.Empty                
			Else 
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodMedOrigem_AdMed, "CodMedOrigem_AdMed"))   
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then                
				MyBase.SetColumnNull(ColumnNames.CodMedOrigem_AdMed)
			Else 
				' For CodMedOrigem_AdMed, an empty string is the way to write a database null
				' through the string interface.
				Me.CodMedOrigem_AdMed = MyBase.SetIntegerAsString(value)     
			End If
		End Set
	End Property	
			
	''' <summary>
	''' Created on first use of Where, and kept for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If (_whereClause Is Nothing) Then
				' The clause keeps a reference to this entity, so the conditions it creates land
				' on this entity's Query.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Created lazily in the same way as the where clause, and kept after that.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If (_aggregateClause Is Nothing) Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds a positional INSERT that covers all six columns. Column names are taken from the
	''' parameter names with "@" removed, so the parameter names must equal the column names.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New Command()
		Dim stbFields As New Text.StringBuilder()
		Dim stbParams As New Text.StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
           ' CreateParameters always appends six parameters. The trimming below therefore never
           ' meets an empty builder, where Length - 1 would be -1.
           CreateParameters(cmd)

           For Each param As Parameter In cmd.Parameters
               ' For example, "@Empresa_AdMed" becomes "[Empresa_AdMed],". Each parameter adds one
               ' "?," so there are as many placeholders as columns.
               stbFields.Append("[" + param.Name.Replace("@","") + "],")
               stbParams.Append("?,")
           Next
		
		
		' The ToString(0, Length - 1) calls drop the trailing comma. The result is INSERT INTO
		' [VincAdiantMedicao] ([Empresa_AdMed],...,[CodMedOrigem_AdMed]) VALUES (?,?,?,?,?,?),
		' bound by position in CreateParameters order.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, stbFields.ToString(0, stbFields.Length - 1), stbParams.ToString(0, stbParams.Length - 1))
			
		Return cmd

	End Function
	
	''' <summary>
	''' Uses the same six parameters as the insert. The base GetSQLUpdate turns that parameter
	''' collection into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
           Dim Cmd As Command = New Command()
           Cmd.CommandType = CommandTypeEnum.adCmdText
           CreateParameters(Cmd)

           Cmd.CommandText = MyBase.GetSQLUpdate(Cmd.Parameters)

           Return Cmd
       End Function
	
	''' <summary>
	''' Only the four key parameters are appended. Valor_AdMed and CodMedOrigem_AdMed take no part
	''' in a delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
	    Dim wherePK As New Text.StringBuilder()
	
		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

           
           cmd.Parameters.Append(_VincAdiantMedicao.Parameters.Empresa_AdMed)
           cmd.Parameters.Append(_VincAdiantMedicao.Parameters.Contrato_AdMed)
           cmd.Parameters.Append(_VincAdiantMedicao.Parameters.NumAdiant_AdMed)
           cmd.Parameters.Append(_VincAdiantMedicao.Parameters.CodMed_AdMed)
		
		
		' The statement starts with the text CriaDeclaracaoParametros builds from the command's
		' parameters, and the DELETE and the base key predicate follow it.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
			
		Return cmd
	
	End Function
		
	''' <summary>
	''' This fixed order (Empresa, Contrato, NumAdiant, CodMed, Valor, CodMedOrigem) sets both the
	''' column list and the "?" order in GetInsertCommand. Reordering it here changes both lists
	''' together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(_VincAdiantMedicao.Parameters.Empresa_AdMed)
		cmd.Parameters.Append(_VincAdiantMedicao.Parameters.Contrato_AdMed)
		cmd.Parameters.Append(_VincAdiantMedicao.Parameters.NumAdiant_AdMed)
		cmd.Parameters.Append(_VincAdiantMedicao.Parameters.CodMed_AdMed)
		cmd.Parameters.Append(_VincAdiantMedicao.Parameters.Valor_AdMed)
		cmd.Parameters.Append(_VincAdiantMedicao.Parameters.CodMedOrigem_AdMed)
	
	End Sub
		
	''' <summary>
	''' The base class calls this to learn the four key columns. The list is in a different order
	''' from the parameters, so anything matching the two must go by name.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
       
         Return New String() {ColumnNames.CodMed_AdMed,  ColumnNames.Contrato_AdMed,  ColumnNames.Empresa_AdMed,  ColumnNames.NumAdiant_AdMed}

       End Function

	''' <summary>
	''' Every property call creates a new Parameter through CriaADODBAParameter, so two reads never
	''' return the same object.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
	
		Public Shared ReadOnly Property Empresa_AdMed() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_AdMed", SqlDbType.SmallInt, 0)
			End Get    
		End Property
			
		Public Shared ReadOnly Property Contrato_AdMed() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_AdMed", SqlDbType.Int, 0)
			End Get    
		End Property
			
		Public Shared ReadOnly Property NumAdiant_AdMed() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAdiant_AdMed", SqlDbType.Int, 0)
			End Get    
		End Property
			
		Public Shared ReadOnly Property CodMed_AdMed() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodMed_AdMed", SqlDbType.Int, 0)
			End Get    
		End Property
			
		Public Shared ReadOnly Property Valor_AdMed() As Parameter
			Get
				' Valor_AdMed is the only parameter declared with an ADO DataTypeEnum and an
				' explicit precision of 18 and scale of 6. The others pass a SqlDbType with size
				' 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_AdMed", DataTypeEnum.adDouble, 18, 6)
			End Get    
		End Property
			
		Public Shared ReadOnly Property CodMedOrigem_AdMed() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodMedOrigem_AdMed", SqlDbType.Int, 0)
			End Get    
		End Property
			
	End Class
	
	
	
	<ComVisible(False)> _
   	Public Class WhereClause
		''' <summary>
		''' Stores the entity whose Query receives every condition made through this clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
			
		End Sub
		
		''' <summary>
		''' Created once per clause. Its properties, unlike the cached ones below, register a new
		''' condition on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

	
		<ComVisible(False)> _
		Public Class TearOffWhereParameter
	
			''' <summary>
			''' Each property builds an equality WhereParameter and adds it to the entity's Query
			''' under QuerySource. Reading Contrato_AdMed twice therefore adds two separate
			''' Contrato_AdMed conditions, which allows several tests on one column.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Empresa_AdMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_AdMed, Parameters.Empresa_AdMed, WhereParameter.Operand.Equal)
               		' The condition is registered as soon as the getter runs, even if the caller
               		' never sets a value on it.
               		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property Contrato_AdMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_AdMed, Parameters.Contrato_AdMed, WhereParameter.Operand.Equal)
               		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property NumAdiant_AdMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAdiant_AdMed, Parameters.NumAdiant_AdMed, WhereParameter.Operand.Equal)
               		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property CodMed_AdMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMed_AdMed, Parameters.CodMed_AdMed, WhereParameter.Operand.Equal)
               		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property Valor_AdMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_AdMed, Parameters.Valor_AdMed, WhereParameter.Operand.Equal)
               		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property CodMedOrigem_AdMed() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMedOrigem_AdMed, Parameters.CodMedOrigem_AdMed, WhereParameter.Operand.Equal)
               		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
		
			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read registers one condition through TearOff and caches it. Later reads return
		''' that same object, so this path yields at most one condition per column until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_AdMed() As WhereParameter 
			Get
				If _Empresa_AdMed_W Is Nothing Then
					_Empresa_AdMed_W = TearOff.Empresa_AdMed
				End If
				Return _Empresa_AdMed_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AdMed() As WhereParameter 
			Get
				If _Contrato_AdMed_W Is Nothing Then
					_Contrato_AdMed_W = TearOff.Contrato_AdMed
				End If
				Return _Contrato_AdMed_W
			End Get
		End Property

		Public ReadOnly Property NumAdiant_AdMed() As WhereParameter 
			Get
				If _NumAdiant_AdMed_W Is Nothing Then
					_NumAdiant_AdMed_W = TearOff.NumAdiant_AdMed
				End If
				Return _NumAdiant_AdMed_W
			End Get
		End Property

		Public ReadOnly Property CodMed_AdMed() As WhereParameter 
			Get
				If _CodMed_AdMed_W Is Nothing Then
					_CodMed_AdMed_W = TearOff.CodMed_AdMed
				End If
				Return _CodMed_AdMed_W
			End Get
		End Property

		Public ReadOnly Property Valor_AdMed() As WhereParameter 
			Get
				If _Valor_AdMed_W Is Nothing Then
					_Valor_AdMed_W = TearOff.Valor_AdMed
				End If
				Return _Valor_AdMed_W
			End Get
		End Property

		Public ReadOnly Property CodMedOrigem_AdMed() As WhereParameter 
			Get
				If _CodMedOrigem_AdMed_W Is Nothing Then
					_CodMedOrigem_AdMed_W = TearOff.CodMedOrigem_AdMed
				End If
				Return _CodMedOrigem_AdMed_W
			End Get
		End Property


		Private _Empresa_AdMed_W As WhereParameter = Nothing
		Private _Contrato_AdMed_W As WhereParameter = Nothing
		Private _NumAdiant_AdMed_W As WhereParameter = Nothing
		Private _CodMed_AdMed_W As WhereParameter = Nothing
		Private _Valor_AdMed_W As WhereParameter = Nothing
		Private _CodMedOrigem_AdMed_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and empties the Query's where list. Both steps are needed:
		''' clearing only the cache would leave stale conditions in the query, and flushing only the
		''' query would leave cached objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_AdMed_W = Nothing
			_Contrato_AdMed_W = Nothing
			_NumAdiant_AdMed_W = Nothing
			_CodMed_AdMed_W = Nothing
			_Valor_AdMed_W = Nothing
			_CodMedOrigem_AdMed_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class
	
	<ComVisible(False)> _
   	Public Class AggregateClause

		''' <summary>
		''' Aggregates are registered on the same entity Query that the where conditions use.
		''' </summary>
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Every read creates a new AggregateParameter and registers it with
			''' AddAggregateParameter. No QuerySource is passed, unlike the where conditions.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_AdMed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_AdMed, Parameters.Empresa_AdMed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_AdMed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_AdMed, Parameters.Contrato_AdMed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAdiant_AdMed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAdiant_AdMed, Parameters.NumAdiant_AdMed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMed_AdMed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_AdMed, Parameters.CodMed_AdMed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_AdMed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_AdMed, Parameters.Valor_AdMed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMedOrigem_AdMed() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMedOrigem_AdMed, Parameters.CodMedOrigem_AdMed)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Cached like the where properties, so repeated reads register the aggregate only once
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_AdMed() As AggregateParameter 
			Get
				If _Empresa_AdMed_W Is Nothing Then
					_Empresa_AdMed_W = TearOff.Empresa_AdMed
				End If
				Return _Empresa_AdMed_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AdMed() As AggregateParameter 
			Get
				If _Contrato_AdMed_W Is Nothing Then
					_Contrato_AdMed_W = TearOff.Contrato_AdMed
				End If
				Return _Contrato_AdMed_W
			End Get
		End Property

		Public ReadOnly Property NumAdiant_AdMed() As AggregateParameter 
			Get
				If _NumAdiant_AdMed_W Is Nothing Then
					_NumAdiant_AdMed_W = TearOff.NumAdiant_AdMed
				End If
				Return _NumAdiant_AdMed_W
			End Get
		End Property

		Public ReadOnly Property CodMed_AdMed() As AggregateParameter 
			Get
				If _CodMed_AdMed_W Is Nothing Then
					_CodMed_AdMed_W = TearOff.CodMed_AdMed
				End If
				Return _CodMed_AdMed_W
			End Get
		End Property

		Public ReadOnly Property Valor_AdMed() As AggregateParameter 
			Get
				If _Valor_AdMed_W Is Nothing Then
					_Valor_AdMed_W = TearOff.Valor_AdMed
				End If
				Return _Valor_AdMed_W
			End Get
		End Property

		Public ReadOnly Property CodMedOrigem_AdMed() As AggregateParameter 
			Get
				If _CodMedOrigem_AdMed_W Is Nothing Then
					_CodMedOrigem_AdMed_W = TearOff.CodMedOrigem_AdMed
				End If
				Return _CodMedOrigem_AdMed_W
			End Get
		End Property


		Private _Empresa_AdMed_W As AggregateParameter = Nothing
		Private _Contrato_AdMed_W As AggregateParameter = Nothing
		Private _NumAdiant_AdMed_W As AggregateParameter = Nothing
		Private _CodMed_AdMed_W As AggregateParameter = Nothing
		Private _Valor_AdMed_W As AggregateParameter = Nothing
		Private _CodMedOrigem_AdMed_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes the Query's aggregate list, keeping the two in
		''' step.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_AdMed_W = Nothing
			_Contrato_AdMed_W = Nothing
			_NumAdiant_AdMed_W = Nothing
			_CodMed_AdMed_W = Nothing
			_Valor_AdMed_W = Nothing
			_CodMedOrigem_AdMed_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
   	End Class	
		
	<ComVisible(False)> _
   	Public Class JoinClause

		''' <summary>
		''' Wraps one JoinParameter. The conditions and result columns built here are stored in that
		''' parameter, not in this wrapper.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		
		''' <summary>
		''' Adds a column of the joined table to the query's result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's condition dictionary and the cached _J fields together, so
		''' later property reads create fresh conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_AdMed_J = Nothing
			Me._Contrato_AdMed_J = Nothing
			Me._NumAdiant_AdMed_J = Nothing
			Me._CodMed_AdMed_J = Nothing
			Me._Valor_AdMed_J = Nothing
			Me._CodMedOrigem_AdMed_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates the condition keyed by column, and qualifies the key with the other
		''' clause's alias when FromJoinClause is given.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim key As String
			If FromJoinClause Is Nothing Then
				' With no FromJoinClause, "@CodMed_AdMed" becomes the bare key "CodMed_AdMed".
				' This is the same key the TearOff properties use, so the two paths share entries.
				key = ColumnParameter.Name.Replace("@", "")
			Else
				' For example, alias M with "@CodMed_AdMed" gives "[M].[CodMed_AdMed]".
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' When the key already exists, the stored condition is returned unchanged and the
			' Operand argument is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				jc = Me._joinparameter.JoinConditions(key)
			Else
				jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			Return jc
		End Function

		''' <summary>
		''' Built over the same JoinParameter, so the conditions it creates appear in
		''' JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	

			''' <summary>
			''' Unlike the where TearOff, this first looks up the column name in JoinConditions.
			''' Repeated reads therefore return the same condition rather than adding duplicates.
			''' </summary>
			Public ReadOnly Property Empresa_AdMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_AdMed) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_AdMed)
					Else
						' New conditions are created with an equality operand and
						' "VincAdiantMedicao" as their last argument.
						where = New JoinCondition(ColumnNames.Empresa_AdMed, Parameters.Empresa_AdMed, "", WhereParameter.Operand.Equal, False, Nothing, "VincAdiantMedicao")
						Me._clause.AddJoinCondition(where)
					End If
               		Return where
				End Get
			End Property
		
			Public ReadOnly Property Contrato_AdMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_AdMed) Then
						where = Me._clause.JoinConditions(ColumnNames.Contrato_AdMed)
					Else
						where = New JoinCondition(ColumnNames.Contrato_AdMed, Parameters.Contrato_AdMed, "", WhereParameter.Operand.Equal, False, Nothing, "VincAdiantMedicao")
						Me._clause.AddJoinCondition(where)
					End If
               		Return where
				End Get
			End Property
		
			Public ReadOnly Property NumAdiant_AdMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAdiant_AdMed) Then
						where = Me._clause.JoinConditions(ColumnNames.NumAdiant_AdMed)
					Else
						where = New JoinCondition(ColumnNames.NumAdiant_AdMed, Parameters.NumAdiant_AdMed, "", WhereParameter.Operand.Equal, False, Nothing, "VincAdiantMedicao")
						Me._clause.AddJoinCondition(where)
					End If
               		Return where
				End Get
			End Property
		
			Public ReadOnly Property CodMed_AdMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodMed_AdMed) Then
						where = Me._clause.JoinConditions(ColumnNames.CodMed_AdMed)
					Else
						where = New JoinCondition(ColumnNames.CodMed_AdMed, Parameters.CodMed_AdMed, "", WhereParameter.Operand.Equal, False, Nothing, "VincAdiantMedicao")
						Me._clause.AddJoinCondition(where)
					End If
               		Return where
				End Get
			End Property
		
			Public ReadOnly Property Valor_AdMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_AdMed) Then
						where = Me._clause.JoinConditions(ColumnNames.Valor_AdMed)
					Else
						where = New JoinCondition(ColumnNames.Valor_AdMed, Parameters.Valor_AdMed, "", WhereParameter.Operand.Equal, False, Nothing, "VincAdiantMedicao")
						Me._clause.AddJoinCondition(where)
					End If
               		Return where
				End Get
			End Property
		
			Public ReadOnly Property CodMedOrigem_AdMed() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodMedOrigem_AdMed) Then
						where = Me._clause.JoinConditions(ColumnNames.CodMedOrigem_AdMed)
					Else
						where = New JoinCondition(ColumnNames.CodMedOrigem_AdMed, Parameters.CodMedOrigem_AdMed, "", WhereParameter.Operand.Equal, False, Nothing, "VincAdiantMedicao")
						Me._clause.AddJoinCondition(where)
					End If
               		Return where
				End Get
			End Property
		
	
			Private _clause as JoinParameter
		End Class
	
		''' <summary>
		''' Caches the TearOff result. The cache lives only as long as this JoinClause instance
		''' does.
		''' </summary>
		Public ReadOnly Property Empresa_AdMed() As JoinCondition 
			Get
				If _Empresa_AdMed_J Is Nothing Then
					_Empresa_AdMed_J = TearOff.Empresa_AdMed
				End If
				Return _Empresa_AdMed_J
			End Get
		End Property

		Public ReadOnly Property Contrato_AdMed() As JoinCondition 
			Get
				If _Contrato_AdMed_J Is Nothing Then
					_Contrato_AdMed_J = TearOff.Contrato_AdMed
				End If
				Return _Contrato_AdMed_J
			End Get
		End Property

		Public ReadOnly Property NumAdiant_AdMed() As JoinCondition 
			Get
				If _NumAdiant_AdMed_J Is Nothing Then
					_NumAdiant_AdMed_J = TearOff.NumAdiant_AdMed
				End If
				Return _NumAdiant_AdMed_J
			End Get
		End Property

		Public ReadOnly Property CodMed_AdMed() As JoinCondition 
			Get
				If _CodMed_AdMed_J Is Nothing Then
					_CodMed_AdMed_J = TearOff.CodMed_AdMed
				End If
				Return _CodMed_AdMed_J
			End Get
		End Property

		Public ReadOnly Property Valor_AdMed() As JoinCondition 
			Get
				If _Valor_AdMed_J Is Nothing Then
					_Valor_AdMed_J = TearOff.Valor_AdMed
				End If
				Return _Valor_AdMed_J
			End Get
		End Property

		Public ReadOnly Property CodMedOrigem_AdMed() As JoinCondition 
			Get
				If _CodMedOrigem_AdMed_J Is Nothing Then
					_CodMedOrigem_AdMed_J = TearOff.CodMedOrigem_AdMed
				End If
				Return _CodMedOrigem_AdMed_J
			End Get
		End Property

	
		Private _Empresa_AdMed_J As JoinCondition = Nothing
		Private _Contrato_AdMed_J As JoinCondition = Nothing
		Private _NumAdiant_AdMed_J As JoinCondition = Nothing
		Private _CodMed_AdMed_J As JoinCondition = Nothing
		Private _Valor_AdMed_J As JoinCondition = Nothing
		Private _CodMedOrigem_AdMed_J As JoinCondition = Nothing
		Private _joinparameter as JoinParameter
	End Class
		
	''' <summary>
	''' A join list that returns a typed JoinClause for each alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy 
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an unknown alias. Each read wraps the stored JoinParameter in a new
		''' JoinClause, so the _J caches do not survive from one index read to the next, although
		''' the conditions themselves persist in the JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String ) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause( CType (MyBase.Item(JoinedAlias), JoinParameter) )
				Else
					return nothing
				End If
			End Get
		End Property
		
		
	End Class
	
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' Positions the cursor on row Index, counting from 0 after a rewind. For example, Index 2
	''' rewinds and moves twice, landing on the third row. An Index at or beyond RowCount moves
	''' RowCount - 1 times, which reaches the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		Dim i As Integer
		' With an empty set, any Index of 0 or more lands here. Rewind runs and the loop from 0 to
		' -2 does not execute.
		If Index >= Me.RowCount() Then
			Me.Rewind()
			' Moves RowCount - 1 times in all. For example, with 5 rows this branch moves 4 times
			' after the rewind and stops on row index 4.
			For i = 0 To Me.RowCount() - 2
				Me.MoveNext()
			Next
			Return
		End If    

		If Index <= 0 Then      ' Avoid -1 Exception problem
			Me.Rewind()
			Return
		End If
			
		Me.Rewind()
		' For example, Index 3 moves three times after the rewind.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next
			
	End Sub
	
		
	''' <summary>
	''' The JoinsProxy is created and handed to Query.SetJoins on first access only. Joins added
	''' through this property are therefore the ones the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy 
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	
	
	''' <summary>
	''' Runs the not-null check. Exceptions are rethrown with Throw, which keeps the original stack
	''' trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objVincAdiantMedicaoInfo As VincAdiantMedicaoInfo)
	
		Try
			
			ValidaDadosNotNull(objVincAdiantMedicaoInfo)
			
		Catch ex As Exception
		
			Throw
		
		End Try
	
	End Sub
	
	Private Sub ValidaDELETE(ByVal CodMed_AdMed As Int32, ByVal Contrato_AdMed As Int32, ByVal Empresa_AdMed As Int16, ByVal NumAdiant_AdMed As Int32)
	
	End Sub
	
	
	
	''' <summary>
	''' Throws ExceptionValoresInvalidos only when the collected message is not empty.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVincAdiantMedicaoInfo As VincAdiantMedicaoInfo)
	
		Dim stbMensagemErro As String = ""
	
		Try
			
			If stbMensagemErro <> "" Then
		
				Throw New ExceptionValoresInvalidos("", stbMensagemErro)
			
			End If		
	
		Catch ex As Exception
		
			Throw
		
		End Try		
	
	End Sub
	
	
			    
	''' <summary>
	''' Loads an Info object into the local rows. If a row with the same key is already present,
	''' that row is overwritten instead of a new row being added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVincAdiantMedicaoInfo As VincAdiantMedicaoInfo)

		Try

			ValidaDados(objVincAdiantMedicaoInfo)

   			' With no rows loaded, the key lookup is skipped and a new row is always added.
   			If Me.RowCount() <> 0 Then
   				
   				' Moves the view to the matching row if there is one. EOF after the lookup means
   				' no row has this key.
   				Me.FindByPrimaryKey(objVincAdiantMedicaoInfo)
   				
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
			
				MyBase.AddNew()
				
			End If
			' All columns are written to whichever row is current, either the existing match or
			' the new row.
			Me.Empresa_AdMed = objVincAdiantMedicaoInfo.Empresa_AdMed			
			Me.Contrato_AdMed = objVincAdiantMedicaoInfo.Contrato_AdMed			
			Me.NumAdiant_AdMed = objVincAdiantMedicaoInfo.NumAdiant_AdMed			
			Me.CodMed_AdMed = objVincAdiantMedicaoInfo.CodMed_AdMed			
			Me.Valor_AdMed = objVincAdiantMedicaoInfo.Valor_AdMed			
			' Null is carried over as null, so the typed CodMedOrigem_AdMed value is copied only
			' when the Info object holds one.
			If objVincAdiantMedicaoInfo.IsColumnNull(objVincAdiantMedicaoInfo.ColumnNames.CodMedOrigem_AdMed) Then
	           Me.SetColumnNull(objVincAdiantMedicaoInfo.ColumnNames.CodMedOrigem_AdMed)
			Else		
				Me.CodMedOrigem_AdMed = objVincAdiantMedicaoInfo.CodMedOrigem_AdMed			
			End If		
			
		Catch ex As Exception
		
			Throw
		
		End Try

	End Sub
			
	''' <summary>
	''' Validates, then lets the base class insert the Info object's values.
	''' </summary>
	Public Sub Insert(ByVal objVincAdiantMedicaoInfo As VincAdiantMedicaoInfo)

		Try

			ValidaDados(objVincAdiantMedicaoInfo)

			MyBase.Insert(objVincAdiantMedicaoInfo)
			
		Catch ex As Exception
		
			Throw
		
		End Try

	End Sub
			
	''' <summary>
	''' Validates, then passes the Info object to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objVincAdiantMedicaoInfo As VincAdiantMedicaoInfo)

		Try

			ValidaDados(objVincAdiantMedicaoInfo)

			MyBase.Alter(objVincAdiantMedicaoInfo)
			
		Catch ex As Exception
		
			Throw
		
		End Try

	End Sub
			
	''' <summary>
	''' Builds an Info object that holds only the four key values. Delete(Info) does not need the
	''' other two columns.
	''' </summary>
	Public Sub Delete(ByVal CodMed_AdMed As Int32, ByVal Contrato_AdMed As Int32, ByVal Empresa_AdMed As Int16, ByVal NumAdiant_AdMed As Int32)

		Try

			ValidaDELETE( CodMed_AdMed, Contrato_AdMed, Empresa_AdMed, NumAdiant_AdMed)

			Dim obj As New VincAdiantMedicaoInfo()

			obj.Empresa_AdMed = Empresa_AdMed			
			obj.Contrato_AdMed = Contrato_AdMed			
			obj.NumAdiant_AdMed = NumAdiant_AdMed			
			obj.CodMed_AdMed = CodMed_AdMed			
			Delete(obj)
			
		Catch ex As Exception
		
			Throw
		
		End Try

	End Sub
               
	''' <summary>
	''' Deletes the record through the base class, then removes the same key from the loaded rows so
	''' they match the database.
	''' </summary>
	Public Sub Delete(ByVal objVincAdiantMedicaoInfo As VincAdiantMedicaoInfo)

		Dim novoVincAdiantMedicao As New VincAdiantMedicao()

		Try
	
			ValidaDELETE(objVincAdiantMedicaoInfo.CodMed_AdMed, objVincAdiantMedicaoInfo.Contrato_AdMed, objVincAdiantMedicaoInfo.Empresa_AdMed, objVincAdiantMedicaoInfo.NumAdiant_AdMed)
			MyBase.Delete(objVincAdiantMedicaoInfo)
	
			' With nothing loaded, there is no local row to remove, so only the database delete
			' runs.
			If Me.RowCount() <> 0 Then
	
			
					' Saves the cursor position and filter, because FindByPrimaryKey moves the
					' view. RestaurarPosicaoFiltro puts them back afterwards.
					Me.ArmazenarPosicaoEFiltro()

					' Copies only the key columns for the lookup.
					Dim objAux As New VincAdiantMedicaoInfo()
					objAux.Empresa_AdMed = objVincAdiantMedicaoInfo.Empresa_AdMed
					objAux.Contrato_AdMed = objVincAdiantMedicaoInfo.Contrato_AdMed
					objAux.NumAdiant_AdMed = objVincAdiantMedicaoInfo.NumAdiant_AdMed
					objAux.CodMed_AdMed = objVincAdiantMedicaoInfo.CodMed_AdMed
					Me.FindByPrimaryKey(objAux)
					If Not Me.DefaultView.EOF Then
			
						' Removes the current row from the view. AcceptChanges then commits that
						' removal for the current row only.
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
			
					End If
					
					Me.RestaurarPosicaoFiltro()
			
			End If
	
		Catch ex As Exception
		
			Throw
		
		End Try
	
	End Sub
               
	''' <summary>
	''' Copies the current row into a new Info object.
	''' </summary>
	Public Function GetInfoData() As VincAdiantMedicaoInfo
	
		Dim obj As New VincAdiantMedicaoInfo()

	    ' The condition is false when the view is at BOF or EOF, that is, when it has no
	    ' current row. In that case a blank info object is returned.
	    If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

				obj.Empresa_AdMed = Empresa_AdMed
				obj.Contrato_AdMed = Contrato_AdMed
				obj.NumAdiant_AdMed = NumAdiant_AdMed
				obj.CodMed_AdMed = CodMed_AdMed
				obj.Valor_AdMed = Valor_AdMed
					' When CodMedOrigem_AdMed is null, the Info object's field is left as its
					' constructor set it, rather than being given the value the typed getter would
					' return.
					If Not Me.IsColumnNull("CodMedOrigem_AdMed") Then
						obj.CodMedOrigem_AdMed = CodMedOrigem_AdMed
					End If   
			
		End If
		
		Return obj

	End Function
                       		
End Class	
