' Maps rows of the PagamentosSI table onto an ADO-backed entity built on SqlClientEntity, with
' typed and string-form accessors for its fourteen columns. Reads go through LoadAll or
' LoadByPrimaryKey, which assemble SQL text from QuerySource and hand it to the base LoadFromSql.
' The base class calls GetInsertCommand, GetUpdateCommand and GetDeleteCommand, which build
' parameterised commands from the shared Parameters factory. The Where, Aggregate and Joins
' builders register parameters on the entity's Query object, which they share. The info-based
' AddNew, Insert, Alter, Delete and GetInfoData move data between the current row and a
' PagamentosSIInfo, validating required fields before any write.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB



''' <summary>
''' Abstract base for the PagamentosSI entity. Every SQL text, where parameter and join condition it
''' produces uses QuerySource, so the constructor must set it before any load or command is built.
''' The composite key is Empresa_psi, Ins_psi, Obra_psi, PlMes_psi and Sequencia_psi, as
''' GetPrimaryKeyFields returns it.
''' </summary>
Public MustInherit Class _PagamentosSI
	Inherits SqlClientEntity

		''' <summary>
		''' Sets the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands and
		''' the where tear-offs all read. Changing it here moves every generated statement to the
		''' new table.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "PagamentosSI"
		End Sub

		''' <summary>
		''' Only forwards to the base AddNew, which appends an empty row; the overload taking a
		''' PagamentosSIInfo calls MyBase.AddNew directly and fills the row itself.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

		''' <summary>
		''' Loads every row of the table into this entity and returns the Boolean from the base
		''' LoadFromSql. No filter is applied, so a large table is read in full.
		''' </summary>
		Public Function LoadAll() As Boolean

			' LoadFromSql receives Nothing for the parameters, because the unfiltered SELECT has
			' no placeholders to bind.
			Dim parameters As ListDictionary = Nothing

			' This statement does not bracket the table name, while LoadByPrimaryKey and the
			' insert and delete commands wrap it in square brackets.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Loads the row or rows matching the five key values. The arguments arrive in the order
		''' Empresa, Ins, Obra, PlMes, Sequencia, but they go into the dictionary in a different
		''' order, so a caller must follow the signature order, not the order of the parameter list.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Empresa_psi As Int16, ByVal Ins_psi As String, ByVal Obra_psi As String, ByVal PlMes_psi As DateTime, ByVal Sequencia_psi As Int32) As Boolean

	        ' The dictionary maps each Parameter object from the Parameters factory to the value
	        ' to bind. It is used twice: once to build the declaration text and once by
	        ' LoadFromSql.
	        Dim parameters As ListDictionary = New ListDictionary()
	        Dim wheres As String = ""
        
				' Each Parameters property read calls the factory again, so these keys are objects
				' made for this call and are not shared with any other command.
				parameters.Add(_PagamentosSI.Parameters.Empresa_psi, Empresa_psi)
				parameters.Add(_PagamentosSI.Parameters.Obra_psi, Obra_psi)
				parameters.Add(_PagamentosSI.Parameters.Ins_psi, Ins_psi)
				parameters.Add(_PagamentosSI.Parameters.PlMes_psi, PlMes_psi)
				parameters.Add(_PagamentosSI.Parameters.Sequencia_psi, Sequencia_psi)
				Dim cmd As String
				' The declaration text produced from the parameter dictionary comes first in the
				' command, ahead of the SELECT that uses those parameters.
				cmd = UAUADODBUtil.CriaDeclaracaoParametros(parameters)              
				' At this point wheres is still empty, so cmd ends with "WHERE ". The key
				' condition is joined on in the return statement below, after it has been fetched.
				cmd += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wheres
				' The key condition comes from the base class; this class only supplies the key
				' column names through GetPrimaryKeyFields.
				wheres = Me.GetWherePrimaryKey()              
				
			' The final text is the declarations, then "SELECT * FROM [PagamentosSI] WHERE ", then
			' the key condition. The Boolean from LoadFromSql is returned unchanged.
			return MyBase.LoadFromSql(cmd + wheres, parameters, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Factory for the ADO parameter of each column, hidden from COM. Insert, delete and
		''' primary-key loads use it, and so do the where, aggregate and join builders. Names carry
		''' the "@" prefix, which GetInsertCommand strips to get the column name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class Parameters 
		
			''' <summary>
			''' Every property here rebuilds its parameter on each read. A size of 0 is passed for
			''' fixed-width types such as SmallInt, Int and DateTime.
			''' </summary>
			Public Shared ReadOnly Property Empresa_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_psi", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Obra_psi As UAUADODB.Parameter
				Get
					' Size 5 is passed as the VarChar length for Obra_psi; Ins_psi below uses 10,
					' Conta_psi 20 and CategMovFin_psi 5.
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_psi", System.Data.SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property DataPgto_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_psi", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Valor_psi As UAUADODB.Parameter
				Get
					' This and Acresc_psi use the overload taking an ADO DataTypeEnum with the two
					' extra arguments 18 and 6, where the other columns pass a SqlDbType.
					Return UAUADODBUtil.CriaADODBAParameter("@Valor_psi", UAUADODB.DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property Ins_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Ins_psi", System.Data.SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property PlMes_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@PlMes_psi", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Sequencia_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_psi", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Acresc_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Acresc_psi", UAUADODB.DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property CodForn_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodForn_psi", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Banco_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Banco_psi", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Conta_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Conta_psi", System.Data.SqlDbType.VarChar, 20)
				End Get
			End Property

			Public Shared ReadOnly Property CategMovFin_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_psi", System.Data.SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property CodCont_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodCont_psi", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumPedReq_psi As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumPedReq_psi", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

		End Class

		''' <summary>
		''' COM-visible holder of the column names. The ColumnNames constants below are marked not
		''' visible to COM, so COM callers reach the same strings through instance properties on
		''' this class.
		''' </summary>
		<ComClass()>
		Public Class PagamentosSIColumnNames

			Public ReadOnly Property Empresa_psi As String
				Get
					Return "Empresa_psi"
				End Get
			End Property

			Public ReadOnly Property Obra_psi As String
				Get
					Return "Obra_psi"
				End Get
			End Property

			Public ReadOnly Property DataPgto_psi As String
				Get
					Return "DataPgto_psi"
				End Get
			End Property

			Public ReadOnly Property Valor_psi As String
				Get
					Return "Valor_psi"
				End Get
			End Property

			Public ReadOnly Property Ins_psi As String
				Get
					Return "Ins_psi"
				End Get
			End Property

			Public ReadOnly Property PlMes_psi As String
				Get
					Return "PlMes_psi"
				End Get
			End Property

			Public ReadOnly Property Sequencia_psi As String
				Get
					Return "Sequencia_psi"
				End Get
			End Property

			Public ReadOnly Property Acresc_psi As String
				Get
					Return "Acresc_psi"
				End Get
			End Property

			Public ReadOnly Property CodForn_psi As String
				Get
					Return "CodForn_psi"
				End Get
			End Property

			Public ReadOnly Property Banco_psi As String
				Get
					Return "Banco_psi"
				End Get
			End Property

			Public ReadOnly Property Conta_psi As String
				Get
					Return "Conta_psi"
				End Get
			End Property

			Public ReadOnly Property CategMovFin_psi As String
				Get
					Return "CategMovFin_psi"
				End Get
			End Property

			Public ReadOnly Property CodCont_psi As String
				Get
					Return "CodCont_psi"
				End Get
			End Property

			Public ReadOnly Property NumPedReq_psi As String
				Get
					Return "NumPedReq_psi"
				End Get
			End Property

		End Class
         
		''' <summary>
		''' Cached holder returned by ColumnNamesCOM. It stays Nothing until the first call.
		''' </summary>
		Private axn As PagamentosSIColumnNames
		''' <summary>
		''' Creates the column-name holder on the first call and returns that same instance on every
		''' later call of this entity.
		''' </summary>
		Public Function ColumnNamesCOM() As PagamentosSIColumnNames
		    If axn Is Nothing Then
	            axn =  new PagamentosSIColumnNames()
		    End If
            
		    Return axn
		End Function

	''' <summary>
	''' Holds one ADO Field slot per column. Each property below hands its slot to the base GetField
	''' together with the column name, so a field lookup is tied to the name string that is passed
	''' with it.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_psi As UAUADODB.Field
		Public Property Obra_psi As UAUADODB.Field
		Public Property DataPgto_psi As UAUADODB.Field
		Public Property Valor_psi As UAUADODB.Field
		Public Property Ins_psi As UAUADODB.Field
		Public Property PlMes_psi As UAUADODB.Field
		Public Property Sequencia_psi As UAUADODB.Field
		Public Property Acresc_psi As UAUADODB.Field
		Public Property CodForn_psi As UAUADODB.Field
		Public Property Banco_psi As UAUADODB.Field
		Public Property Conta_psi As UAUADODB.Field
		Public Property CategMovFin_psi As UAUADODB.Field
		Public Property CodCont_psi As UAUADODB.Field
		Public Property NumPedReq_psi As UAUADODB.Field
	End Class
		
	''' <summary>
	''' A single MyFields instance per entity, shared by the typed and the string-form accessors of
	''' each column.
	''' </summary>
	Private fields As New MyFields()	

			''' <summary>
			''' Typed accessors read and write the current row through the base Get and Set helpers
			''' that match the column type: Short for Empresa_psi and Banco_psi, Integer for the
			''' Int32 columns, Double, DateTime and String. No null check is made here; the s_
			''' properties and GetInfoData test IsColumnNull first.
			''' </summary>
			Public Overridable Property Empresa_psi As Int16
				Get
					Return MyBase.GetShort( MyBase.GetField(fields.Empresa_psi, "Empresa_psi") )
				End Get
				Set
					MyBase.SetShort(MyBase.GetField(fields.Empresa_psi,"Empresa_psi"), Value)
				End Set
			End Property

			Public Overridable Property Obra_psi As String
				Get
					Return MyBase.GetString( MyBase.GetField(fields.Obra_psi, "Obra_psi") )
				End Get
				Set
					MyBase.SetString(MyBase.GetField(fields.Obra_psi,"Obra_psi"), Value)
				End Set
			End Property

			Public Overridable Property DataPgto_psi As DateTime
				Get
					Return MyBase.GetDateTime( MyBase.GetField(fields.DataPgto_psi, "DataPgto_psi") )
				End Get
				Set
					MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_psi,"DataPgto_psi"), Value)
				End Set
			End Property

			''' <summary>
			''' Valor_psi and Acresc_psi are read and written as Double, although their parameters
			''' are declared with the 18 and 6 arguments. A value stored through this property keeps
			''' whatever rounding a Double conversion gives.
			''' </summary>
			Public Overridable Property Valor_psi As Double
				Get
					Return MyBase.GetDouble( MyBase.GetField(fields.Valor_psi, "Valor_psi") )
				End Get
				Set
					MyBase.SetDouble(MyBase.GetField(fields.Valor_psi,"Valor_psi"), Value)
				End Set
			End Property

			Public Overridable Property Ins_psi As String
				Get
					Return MyBase.GetString( MyBase.GetField(fields.Ins_psi, "Ins_psi") )
				End Get
				Set
					MyBase.SetString(MyBase.GetField(fields.Ins_psi,"Ins_psi"), Value)
				End Set
			End Property

			Public Overridable Property PlMes_psi As DateTime
				Get
					Return MyBase.GetDateTime( MyBase.GetField(fields.PlMes_psi, "PlMes_psi") )
				End Get
				Set
					MyBase.SetDateTime(MyBase.GetField(fields.PlMes_psi,"PlMes_psi"), Value)
				End Set
			End Property

			Public Overridable Property Sequencia_psi As Int32
				Get
					Return MyBase.GetInteger( MyBase.GetField(fields.Sequencia_psi, "Sequencia_psi") )
				End Get
				Set
					MyBase.SetInteger(MyBase.GetField(fields.Sequencia_psi,"Sequencia_psi"), Value)
				End Set
			End Property

			Public Overridable Property Acresc_psi As Double
				Get
					Return MyBase.GetDouble( MyBase.GetField(fields.Acresc_psi, "Acresc_psi") )
				End Get
				Set
					MyBase.SetDouble(MyBase.GetField(fields.Acresc_psi,"Acresc_psi"), Value)
				End Set
			End Property

			Public Overridable Property CodForn_psi As Int32
				Get
					Return MyBase.GetInteger( MyBase.GetField(fields.CodForn_psi, "CodForn_psi") )
				End Get
				Set
					MyBase.SetInteger(MyBase.GetField(fields.CodForn_psi,"CodForn_psi"), Value)
				End Set
			End Property

			Public Overridable Property Banco_psi As Int16
				Get
					Return MyBase.GetShort( MyBase.GetField(fields.Banco_psi, "Banco_psi") )
				End Get
				Set
					MyBase.SetShort(MyBase.GetField(fields.Banco_psi,"Banco_psi"), Value)
				End Set
			End Property

			Public Overridable Property Conta_psi As String
				Get
					Return MyBase.GetString( MyBase.GetField(fields.Conta_psi, "Conta_psi") )
				End Get
				Set
					MyBase.SetString(MyBase.GetField(fields.Conta_psi,"Conta_psi"), Value)
				End Set
			End Property

			Public Overridable Property CategMovFin_psi As String
				Get
					Return MyBase.GetString( MyBase.GetField(fields.CategMovFin_psi, "CategMovFin_psi") )
				End Get
				Set
					MyBase.SetString(MyBase.GetField(fields.CategMovFin_psi,"CategMovFin_psi"), Value)
				End Set
			End Property

			Public Overridable Property CodCont_psi As Int32
				Get
					Return MyBase.GetInteger( MyBase.GetField(fields.CodCont_psi, "CodCont_psi") )
				End Get
				Set
					MyBase.SetInteger(MyBase.GetField(fields.CodCont_psi,"CodCont_psi"), Value)
				End Set
			End Property

			Public Overridable Property NumPedReq_psi As Int32
				Get
					Return MyBase.GetInteger( MyBase.GetField(fields.NumPedReq_psi, "NumPedReq_psi") )
				End Get
				Set
					MyBase.SetInteger(MyBase.GetField(fields.NumPedReq_psi,"NumPedReq_psi"), Value)
				End Set
			End Property

		''' <summary>
		''' The s_ properties give a string view of each column in which an empty string stands for
		''' SQL NULL. Reading a null column yields String.Empty, and writing String.Empty stores
		''' NULL, so a null value survives a read and write-back unchanged.
		''' </summary>
		Public Overridable Property s_Empresa_psi As String
				Get
					' The null test comes first, so the type-specific formatting below never runs
					' on a null column.
					If IsColumnNull("Empresa_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetShortAsString( MyBase.GetField(fields.Empresa_psi, "Empresa_psi") )

				End Get
				Set
					' Under Visual Basic string comparison Nothing equals String.Empty, so
					' assigning Nothing also sets the column to NULL.
					If String.Empty = Value Then
						MyBase.SetColumnNull("Empresa_psi")
					Else
			   		' A non-empty value such as "12" is turned into an Int16 by the base
			   		' SetShortAsString and stored through Empresa_psi, so it takes the same path
			   		' as a typed assignment. Text the helper cannot convert fails there, before
			   		' any field is written.
			   		Empresa_psi = MyBase.SetShortAsString( Value)
				   End If
				End Set
			End Property

		''' <summary>
		''' String columns round-trip the same way, so an empty string can never be stored in
		''' Obra_psi through this property: it always becomes NULL.
		''' </summary>
		Public Overridable Property s_Obra_psi As String
				Get
					If IsColumnNull("Obra_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetStringAsString( MyBase.GetField(fields.Obra_psi, "Obra_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("Obra_psi")
					Else
			   		Obra_psi = MyBase.SetStringAsString( Value)
				   End If
				End Set
			End Property

		''' <summary>
		''' DataPgto_psi is formatted and parsed as text by the base DateTime string helpers; the
		''' format is whatever those helpers use.
		''' </summary>
		Public Overridable Property s_DataPgto_psi As String
				Get
					If IsColumnNull("DataPgto_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetDateTimeAsString( MyBase.GetField(fields.DataPgto_psi, "DataPgto_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("DataPgto_psi")
					Else
			   		DataPgto_psi = MyBase.SetDateTimeAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_Valor_psi As String
				Get
					If IsColumnNull("Valor_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetDoubleAsString( MyBase.GetField(fields.Valor_psi, "Valor_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("Valor_psi")
					Else
			   		Valor_psi = MyBase.SetDoubleAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_Ins_psi As String
				Get
					If IsColumnNull("Ins_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetStringAsString( MyBase.GetField(fields.Ins_psi, "Ins_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("Ins_psi")
					Else
			   		Ins_psi = MyBase.SetStringAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_PlMes_psi As String
				Get
					If IsColumnNull("PlMes_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetDateTimeAsString( MyBase.GetField(fields.PlMes_psi, "PlMes_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("PlMes_psi")
					Else
			   		PlMes_psi = MyBase.SetDateTimeAsString( Value)
				   End If
				End Set
			End Property

		''' <summary>
		''' Sequencia_psi is one of the five key columns, so setting it to an empty string here
		''' stores NULL in a key column.
		''' </summary>
		Public Overridable Property s_Sequencia_psi As String
				Get
					If IsColumnNull("Sequencia_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetIntegerAsString( MyBase.GetField(fields.Sequencia_psi, "Sequencia_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("Sequencia_psi")
					Else
			   		Sequencia_psi = MyBase.SetIntegerAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_Acresc_psi As String
				Get
					If IsColumnNull("Acresc_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetDoubleAsString( MyBase.GetField(fields.Acresc_psi, "Acresc_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("Acresc_psi")
					Else
			   		Acresc_psi = MyBase.SetDoubleAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_CodForn_psi As String
				Get
					If IsColumnNull("CodForn_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetIntegerAsString( MyBase.GetField(fields.CodForn_psi, "CodForn_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("CodForn_psi")
					Else
			   		CodForn_psi = MyBase.SetIntegerAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_Banco_psi As String
				Get
					If IsColumnNull("Banco_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetShortAsString( MyBase.GetField(fields.Banco_psi, "Banco_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("Banco_psi")
					Else
			   		Banco_psi = MyBase.SetShortAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_Conta_psi As String
				Get
					If IsColumnNull("Conta_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetStringAsString( MyBase.GetField(fields.Conta_psi, "Conta_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("Conta_psi")
					Else
			   		Conta_psi = MyBase.SetStringAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_CategMovFin_psi As String
				Get
					If IsColumnNull("CategMovFin_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetStringAsString( MyBase.GetField(fields.CategMovFin_psi, "CategMovFin_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("CategMovFin_psi")
					Else
			   		CategMovFin_psi = MyBase.SetStringAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_CodCont_psi As String
				Get
					If IsColumnNull("CodCont_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetIntegerAsString( MyBase.GetField(fields.CodCont_psi, "CodCont_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("CodCont_psi")
					Else
			   		CodCont_psi = MyBase.SetIntegerAsString( Value)
				   End If
				End Set
			End Property

		Public Overridable Property s_NumPedReq_psi As String
				Get
					If IsColumnNull("NumPedReq_psi") Then
						Return String.Empty
					End If
					
					Return MyBase.GetIntegerAsString( MyBase.GetField(fields.NumPedReq_psi, "NumPedReq_psi") )

				End Get
				Set
					If String.Empty = Value Then
						MyBase.SetColumnNull("NumPedReq_psi")
					Else
			   		NumPedReq_psi = MyBase.SetIntegerAsString( Value)
				   End If
				End Set
			End Property

	''' <summary>
	''' Column names as compile-time constants, used as the column argument by the where, aggregate
	''' and join tear-offs. Each constant equals its column name and the matching
	''' PagamentosSIColumnNames property.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames
		
		Public Const Empresa_psi As String = "Empresa_psi"
		Public Const Obra_psi As String = "Obra_psi"
		Public Const DataPgto_psi As String = "DataPgto_psi"
		Public Const Valor_psi As String = "Valor_psi"
		Public Const Ins_psi As String = "Ins_psi"
		Public Const PlMes_psi As String = "PlMes_psi"
		Public Const Sequencia_psi As String = "Sequencia_psi"
		Public Const Acresc_psi As String = "Acresc_psi"
		Public Const CodForn_psi As String = "CodForn_psi"
		Public Const Banco_psi As String = "Banco_psi"
		Public Const Conta_psi As String = "Conta_psi"
		Public Const CategMovFin_psi As String = "CategMovFin_psi"
		Public Const CodCont_psi As String = "CodCont_psi"
		Public Const NumPedReq_psi As String = "NumPedReq_psi"
	End Class

	''' <summary>
	''' Fluent where-builder bound to one entity. The column properties cache one WhereParameter
	''' each, so repeated reads of Where.Obra_psi refer to the same condition. TearOff always makes
	''' a new one, which allows two conditions on one column, such as a lower and an upper bound.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class WhereClause
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
						
			''' <summary>
			''' Created on first use and kept for the life of this clause. The tear-off keeps no
			''' state of its own apart from the link back to this clause.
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

			''' <summary>
			''' The first read creates and registers an Equal condition through TearOff. Later reads
			''' return the cached object, so its operand and value can be changed without adding
			''' another condition to the query.
			''' </summary>
			Public ReadOnly Property Empresa_psi() As WhereParameter
				Get
					If _Empresa_psi_W Is Nothing Then
						_Empresa_psi_W = TearOff.Empresa_psi
					End If
					Return _Empresa_psi_W
				End Get
			End Property

			Public ReadOnly Property Obra_psi() As WhereParameter
				Get
					If _Obra_psi_W Is Nothing Then
						_Obra_psi_W = TearOff.Obra_psi
					End If
					Return _Obra_psi_W
				End Get
			End Property

			Public ReadOnly Property DataPgto_psi() As WhereParameter
				Get
					If _DataPgto_psi_W Is Nothing Then
						_DataPgto_psi_W = TearOff.DataPgto_psi
					End If
					Return _DataPgto_psi_W
				End Get
			End Property

			Public ReadOnly Property Valor_psi() As WhereParameter
				Get
					If _Valor_psi_W Is Nothing Then
						_Valor_psi_W = TearOff.Valor_psi
					End If
					Return _Valor_psi_W
				End Get
			End Property

			Public ReadOnly Property Ins_psi() As WhereParameter
				Get
					If _Ins_psi_W Is Nothing Then
						_Ins_psi_W = TearOff.Ins_psi
					End If
					Return _Ins_psi_W
				End Get
			End Property

			Public ReadOnly Property PlMes_psi() As WhereParameter
				Get
					If _PlMes_psi_W Is Nothing Then
						_PlMes_psi_W = TearOff.PlMes_psi
					End If
					Return _PlMes_psi_W
				End Get
			End Property

			Public ReadOnly Property Sequencia_psi() As WhereParameter
				Get
					If _Sequencia_psi_W Is Nothing Then
						_Sequencia_psi_W = TearOff.Sequencia_psi
					End If
					Return _Sequencia_psi_W
				End Get
			End Property

			Public ReadOnly Property Acresc_psi() As WhereParameter
				Get
					If _Acresc_psi_W Is Nothing Then
						_Acresc_psi_W = TearOff.Acresc_psi
					End If
					Return _Acresc_psi_W
				End Get
			End Property

			Public ReadOnly Property CodForn_psi() As WhereParameter
				Get
					If _CodForn_psi_W Is Nothing Then
						_CodForn_psi_W = TearOff.CodForn_psi
					End If
					Return _CodForn_psi_W
				End Get
			End Property

			Public ReadOnly Property Banco_psi() As WhereParameter
				Get
					If _Banco_psi_W Is Nothing Then
						_Banco_psi_W = TearOff.Banco_psi
					End If
					Return _Banco_psi_W
				End Get
			End Property

			Public ReadOnly Property Conta_psi() As WhereParameter
				Get
					If _Conta_psi_W Is Nothing Then
						_Conta_psi_W = TearOff.Conta_psi
					End If
					Return _Conta_psi_W
				End Get
			End Property

			Public ReadOnly Property CategMovFin_psi() As WhereParameter
				Get
					If _CategMovFin_psi_W Is Nothing Then
						_CategMovFin_psi_W = TearOff.CategMovFin_psi
					End If
					Return _CategMovFin_psi_W
				End Get
			End Property

			Public ReadOnly Property CodCont_psi() As WhereParameter
				Get
					If _CodCont_psi_W Is Nothing Then
						_CodCont_psi_W = TearOff.CodCont_psi
					End If
					Return _CodCont_psi_W
				End Get
			End Property

			Public ReadOnly Property NumPedReq_psi() As WhereParameter
				Get
					If _NumPedReq_psi_W Is Nothing Then
						_NumPedReq_psi_W = TearOff.NumPedReq_psi
					End If
					Return _NumPedReq_psi_W
				End Get
			End Property
		
		''' <summary>
		''' Each property read builds a new WhereParameter with Operand.Equal and at once adds it to
		''' the owning entity's Query under its QuerySource. Merely reading a property therefore
		''' changes the query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public  Class TearOffWhereParameter

			Public Sub New (ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Reading this twice adds two Empresa_psi conditions to the query, not one.
			''' </summary>
			Public ReadOnly Property Empresa_psi() As WhereParameter
				Get
					' The column name comes from ColumnNames and the typed parameter from
					' Parameters, so the condition is bound with the same type and size used by
					' insert and delete.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_psi, Parameters.Empresa_psi, WhereParameter.Operand.Equal)
					' The entity's QuerySource is passed with the parameter, so the condition is
					' tied to this table's name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_psi, Parameters.Obra_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_psi, Parameters.DataPgto_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_psi, Parameters.Valor_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_psi, Parameters.Ins_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PlMes_psi, Parameters.PlMes_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_psi, Parameters.Sequencia_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Acresc_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Acresc_psi, Parameters.Acresc_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_psi, Parameters.CodForn_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_psi, Parameters.Banco_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_psi, Parameters.Conta_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_psi, Parameters.CategMovFin_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCont_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_psi, Parameters.CodCont_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedReq_psi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedReq_psi, Parameters.NumPedReq_psi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' Clears the query's where parameters and the cached conditions together. If only the
		''' query were flushed, the next read of a column property would return a cached condition
		''' that the query no longer holds, and it would not filter.
		''' </summary>
		Public Sub WhereClauseReset()

		' Resetting each cache to Nothing makes the next read of that property create and register
		' a new condition.
		_Empresa_psi_W = Nothing
		_Obra_psi_W = Nothing
		_DataPgto_psi_W = Nothing
		_Valor_psi_W = Nothing
		_Ins_psi_W = Nothing
		_PlMes_psi_W = Nothing
		_Sequencia_psi_W = Nothing
		_Acresc_psi_W = Nothing
		_CodForn_psi_W = Nothing
		_Banco_psi_W = Nothing
		_Conta_psi_W = Nothing
		_CategMovFin_psi_W = Nothing
		_CodCont_psi_W = Nothing
		_NumPedReq_psi_W = Nothing
			' Runs after the caches are cleared; the flush affects only where parameters, and
			' aggregate parameters and joins stay in place.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Empresa_psi_W As WhereParameter = Nothing
		Private _Obra_psi_W As WhereParameter = Nothing
		Private _DataPgto_psi_W As WhereParameter = Nothing
		Private _Valor_psi_W As WhereParameter = Nothing
		Private _Ins_psi_W As WhereParameter = Nothing
		Private _PlMes_psi_W As WhereParameter = Nothing
		Private _Sequencia_psi_W As WhereParameter = Nothing
		Private _Acresc_psi_W As WhereParameter = Nothing
		Private _CodForn_psi_W As WhereParameter = Nothing
		Private _Banco_psi_W As WhereParameter = Nothing
		Private _Conta_psi_W As WhereParameter = Nothing
		Private _CategMovFin_psi_W As WhereParameter = Nothing
		Private _CodCont_psi_W As WhereParameter = Nothing
		Private _NumPedReq_psi_W As WhereParameter = Nothing

	Private _entity As BusinessEntity
	End Class   
	   
	''' <summary>
	''' Made on first read with this entity as owner and reused afterwards, so every caller shares
	''' the same cached conditions until WhereClauseReset.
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

	''' <summary>
	''' Aggregate counterpart of WhereClause. It caches one AggregateParameter per column and
	''' registers new ones on the entity's Query through its tear-off; the cached fields keep the _W
	''' suffix used by the where builder.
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

			Private _tearOff As TearOffAggregateParameter

			Public ReadOnly Property Empresa_psi() As AggregateParameter
				Get
					If _Empresa_psi_W Is Nothing Then
						_Empresa_psi_W = TearOff.Empresa_psi
					End If
					Return _Empresa_psi_W
				End Get
			End Property

			Public ReadOnly Property Obra_psi() As AggregateParameter
				Get
					If _Obra_psi_W Is Nothing Then
						_Obra_psi_W = TearOff.Obra_psi
					End If
					Return _Obra_psi_W
				End Get
			End Property

			Public ReadOnly Property DataPgto_psi() As AggregateParameter
				Get
					If _DataPgto_psi_W Is Nothing Then
						_DataPgto_psi_W = TearOff.DataPgto_psi
					End If
					Return _DataPgto_psi_W
				End Get
			End Property

			Public ReadOnly Property Valor_psi() As AggregateParameter
				Get
					If _Valor_psi_W Is Nothing Then
						_Valor_psi_W = TearOff.Valor_psi
					End If
					Return _Valor_psi_W
				End Get
			End Property

			Public ReadOnly Property Ins_psi() As AggregateParameter
				Get
					If _Ins_psi_W Is Nothing Then
						_Ins_psi_W = TearOff.Ins_psi
					End If
					Return _Ins_psi_W
				End Get
			End Property

			Public ReadOnly Property PlMes_psi() As AggregateParameter
				Get
					If _PlMes_psi_W Is Nothing Then
						_PlMes_psi_W = TearOff.PlMes_psi
					End If
					Return _PlMes_psi_W
				End Get
			End Property

			Public ReadOnly Property Sequencia_psi() As AggregateParameter
				Get
					If _Sequencia_psi_W Is Nothing Then
						_Sequencia_psi_W = TearOff.Sequencia_psi
					End If
					Return _Sequencia_psi_W
				End Get
			End Property

			Public ReadOnly Property Acresc_psi() As AggregateParameter
				Get
					If _Acresc_psi_W Is Nothing Then
						_Acresc_psi_W = TearOff.Acresc_psi
					End If
					Return _Acresc_psi_W
				End Get
			End Property

			Public ReadOnly Property CodForn_psi() As AggregateParameter
				Get
					If _CodForn_psi_W Is Nothing Then
						_CodForn_psi_W = TearOff.CodForn_psi
					End If
					Return _CodForn_psi_W
				End Get
			End Property

			Public ReadOnly Property Banco_psi() As AggregateParameter
				Get
					If _Banco_psi_W Is Nothing Then
						_Banco_psi_W = TearOff.Banco_psi
					End If
					Return _Banco_psi_W
				End Get
			End Property

			Public ReadOnly Property Conta_psi() As AggregateParameter
				Get
					If _Conta_psi_W Is Nothing Then
						_Conta_psi_W = TearOff.Conta_psi
					End If
					Return _Conta_psi_W
				End Get
			End Property

			Public ReadOnly Property CategMovFin_psi() As AggregateParameter
				Get
					If _CategMovFin_psi_W Is Nothing Then
						_CategMovFin_psi_W = TearOff.CategMovFin_psi
					End If
					Return _CategMovFin_psi_W
				End Get
			End Property

			Public ReadOnly Property CodCont_psi() As AggregateParameter
				Get
					If _CodCont_psi_W Is Nothing Then
						_CodCont_psi_W = TearOff.CodCont_psi
					End If
					Return _CodCont_psi_W
				End Get
			End Property

			Public ReadOnly Property NumPedReq_psi() As AggregateParameter
				Get
					If _NumPedReq_psi_W Is Nothing Then
						_NumPedReq_psi_W = TearOff.NumPedReq_psi
					End If
					Return _NumPedReq_psi_W
				End Get
			End Property
		
		''' <summary>
		''' Each read creates an AggregateParameter for the column and adds it to the query's
		''' aggregate list. Unlike the where tear-off, no QuerySource is passed with it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public  Class TearOffAggregateParameter

			Public Sub New (ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' As with the where tear-off, every read adds another aggregate entry; the cached
			''' properties of AggregateClause are the way to obtain exactly one per column.
			''' </summary>
			Public ReadOnly Property Empresa_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_psi, Parameters.Empresa_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_psi, Parameters.Obra_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_psi, Parameters.DataPgto_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_psi, Parameters.Valor_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_psi, Parameters.Ins_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PlMes_psi, Parameters.PlMes_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_psi, Parameters.Sequencia_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Acresc_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acresc_psi, Parameters.Acresc_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_psi, Parameters.CodForn_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_psi, Parameters.Banco_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_psi, Parameters.Conta_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_psi, Parameters.CategMovFin_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCont_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_psi, Parameters.CodCont_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedReq_psi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedReq_psi, Parameters.NumPedReq_psi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Same contract as WhereClauseReset: all cached aggregate parameters are dropped and the
		''' query's aggregate list is flushed, so later reads register new entries.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_psi_W = Nothing
		_Obra_psi_W = Nothing
		_DataPgto_psi_W = Nothing
		_Valor_psi_W = Nothing
		_Ins_psi_W = Nothing
		_PlMes_psi_W = Nothing
		_Sequencia_psi_W = Nothing
		_Acresc_psi_W = Nothing
		_CodForn_psi_W = Nothing
		_Banco_psi_W = Nothing
		_Conta_psi_W = Nothing
		_CategMovFin_psi_W = Nothing
		_CodCont_psi_W = Nothing
		_NumPedReq_psi_W = Nothing
			' Only the aggregate parameters are flushed; where conditions and joins on the same
			' Query stay as they were.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Empresa_psi_W As AggregateParameter = Nothing
		Private _Obra_psi_W As AggregateParameter = Nothing
		Private _DataPgto_psi_W As AggregateParameter = Nothing
		Private _Valor_psi_W As AggregateParameter = Nothing
		Private _Ins_psi_W As AggregateParameter = Nothing
		Private _PlMes_psi_W As AggregateParameter = Nothing
		Private _Sequencia_psi_W As AggregateParameter = Nothing
		Private _Acresc_psi_W As AggregateParameter = Nothing
		Private _CodForn_psi_W As AggregateParameter = Nothing
		Private _Banco_psi_W As AggregateParameter = Nothing
		Private _Conta_psi_W As AggregateParameter = Nothing
		Private _CategMovFin_psi_W As AggregateParameter = Nothing
		Private _CodCont_psi_W As AggregateParameter = Nothing
		Private _NumPedReq_psi_W As AggregateParameter = Nothing

	Private _entity As BusinessEntity
	End Class   
	   
	''' <summary>
	''' Created lazily and shared, like Where. It stays bound to this entity for the entity's
	''' lifetime.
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

	''' <summary>
	''' Builds an INSERT covering all fourteen columns, with "?" placeholders bound in order to the
	''' parameters that CreateParameters appends. Columns and placeholders are generated from the
	''' same loop, so they always match in count and order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim columns As New StringBuilder()
		Dim values As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' For example, the first parameter "@Empresa_psi" adds "[Empresa_psi]," to columns and
		' "?," to values.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			' Column names come from the parameter names with "@" removed, so each parameter in
			' Parameters has to be named "@" followed by its exact column name.
			columns.Append(param.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma from each list. Both lists always hold
		' entries here, because CreateParameters always appends its fourteen parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Uses the same fourteen parameters as the insert; the UPDATE text itself is produced by the
	''' base GetSQLUpdate from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The base builds the statement from the parameters appended just above, so their order
		' has to stay in step with the values the base binds to them.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' The delete command binds only the five key columns, appended in the order Empresa, Obra,
	''' Ins, PlMes, Sequencia.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_PagamentosSI.Parameters.Empresa_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Obra_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Ins_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.PlMes_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Sequencia_psi)
		' The declaration text for the five parameters begins the command; the DELETE statement is
		' appended to it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The key condition comes from the base GetWherePrimaryKey, the same source
		' LoadByPrimaryKey uses, so delete and load match rows by the same key.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Appends all fourteen column parameters in one fixed order. GetInsertCommand and
	''' GetUpdateCommand depend on this order, and the insert column list follows it exactly.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Empresa_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Obra_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.DataPgto_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Valor_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Ins_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.PlMes_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Sequencia_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Acresc_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.CodForn_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Banco_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.Conta_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.CategMovFin_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.CodCont_psi)
		cmd.Parameters.Append(_PagamentosSI.Parameters.NumPedReq_psi)
	End Sub

	''' <summary>
	''' The five key column names for the base class. These are the same five columns that
	''' LoadByPrimaryKey, GetDeleteCommand and the key-based Delete take.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_psi", "Ins_psi", "Obra_psi", "PlMes_psi", "Sequencia_psi"}
	End Function

#Region "Indexadores"
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
	''' Item(3) with RowCount 5 lands on the fourth row, and Item(-2) stays on the first row. Each
	''' call starts from the first row, so its cost grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An index at or past RowCount moves to the last row. For example, with RowCount 5,
		' Item(7) rewinds and calls MoveNext 4 times.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The loop runs RowCount - 1 times, so with RowCount 0 or 1 it does not run and the
			' cursor stays where Rewind left it.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Runs Index times; Item(1) takes a single MoveNext and lands on the second row.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub
#End Region
		
	''' <summary>
	''' Wrapper over one JoinParameter that adds typed join conditions for the PagamentosSI columns.
	''' The instance returned by JoinsProxy wraps the query's existing JoinParameter, so conditions
	''' added through it go to the shared join.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>	
	Public Class JoinClause
	
			''' <summary>
			''' Only the reference is kept; all state changes go to the JoinParameter passed in.
			''' </summary>
			Public Sub New(ByVal JParameter as JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			Public Sub AddResultColumn( ByVal ColumnName As string )
				_joinparameter.AddResultColumnFromJoinedTable( ColumnName )
			End Sub

			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Clears the join's conditions and the cached per-column conditions together, for the
			''' same reason as WhereClauseReset: otherwise a cached condition could be returned that
			''' the join no longer holds.
			''' </summary>
			Protected Sub ClearJoinConditions()
				_joinparameter.JoinConditions.Clear()
				_Empresa_psi_J = Nothing
				_Obra_psi_J = Nothing
				_DataPgto_psi_J = Nothing
				_Valor_psi_J = Nothing
				_Ins_psi_J = Nothing
				_PlMes_psi_J = Nothing
				_Sequencia_psi_J = Nothing
				_Acresc_psi_J = Nothing
				_CodForn_psi_J = Nothing
				_Banco_psi_J = Nothing
				_Conta_psi_J = Nothing
				_CategMovFin_psi_J = Nothing
				_CodCont_psi_J = Nothing
				_NumPedReq_psi_J = Nothing
			End Sub

			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
				Dim fromclause As string

		        ' The bare-name key is the same key the tear-off uses, so
		        ' AddJoinCondition(Nothing, Parameters.Obra_psi) and the Obra_psi property return
		        ' the same condition object.
		        if FromJoinClause Is Nothing then
		            fromclause = ColumnParameter.Name.Replace("@", "")
		        else
					fromclause = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		        end if

				' A duplicate key returns the condition already registered, and the Operand passed
				' in this call is then ignored.
				If _joinparameter.JoinConditions.ContainsKey( fromclause ) Then
					return _joinparameter.JoinConditions( fromclause )
				end if

				Dim jc As JoinCondition
				' The condition is created with the given operand.
				jc = New JoinCondition( fromclause, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)

				Return jc  
		    End Function

		''' <summary>
		''' Built lazily over the same JoinParameter. A new JoinClause gets a new tear-off, but both
		''' reach the conditions through the shared dictionary.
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
			''' Caches the condition returned by the tear-off. Because the tear-off also checks for
			''' an existing key, a new JoinClause over the same join still gets the existing
			''' Empresa_psi condition.
			''' </summary>
			Public ReadOnly Property Empresa_psi() As JoinCondition
				Get
					If _Empresa_psi_J Is Nothing Then
						_Empresa_psi_J = TearOff.Empresa_psi
					End If
					Return _Empresa_psi_J
				End Get
			End Property

			Public ReadOnly Property Obra_psi() As JoinCondition
				Get
					If _Obra_psi_J Is Nothing Then
						_Obra_psi_J = TearOff.Obra_psi
					End If
					Return _Obra_psi_J
				End Get
			End Property

			Public ReadOnly Property DataPgto_psi() As JoinCondition
				Get
					If _DataPgto_psi_J Is Nothing Then
						_DataPgto_psi_J = TearOff.DataPgto_psi
					End If
					Return _DataPgto_psi_J
				End Get
			End Property

			Public ReadOnly Property Valor_psi() As JoinCondition
				Get
					If _Valor_psi_J Is Nothing Then
						_Valor_psi_J = TearOff.Valor_psi
					End If
					Return _Valor_psi_J
				End Get
			End Property

			Public ReadOnly Property Ins_psi() As JoinCondition
				Get
					If _Ins_psi_J Is Nothing Then
						_Ins_psi_J = TearOff.Ins_psi
					End If
					Return _Ins_psi_J
				End Get
			End Property

			Public ReadOnly Property PlMes_psi() As JoinCondition
				Get
					If _PlMes_psi_J Is Nothing Then
						_PlMes_psi_J = TearOff.PlMes_psi
					End If
					Return _PlMes_psi_J
				End Get
			End Property

			Public ReadOnly Property Sequencia_psi() As JoinCondition
				Get
					If _Sequencia_psi_J Is Nothing Then
						_Sequencia_psi_J = TearOff.Sequencia_psi
					End If
					Return _Sequencia_psi_J
				End Get
			End Property

			Public ReadOnly Property Acresc_psi() As JoinCondition
				Get
					If _Acresc_psi_J Is Nothing Then
						_Acresc_psi_J = TearOff.Acresc_psi
					End If
					Return _Acresc_psi_J
				End Get
			End Property

			Public ReadOnly Property CodForn_psi() As JoinCondition
				Get
					If _CodForn_psi_J Is Nothing Then
						_CodForn_psi_J = TearOff.CodForn_psi
					End If
					Return _CodForn_psi_J
				End Get
			End Property

			Public ReadOnly Property Banco_psi() As JoinCondition
				Get
					If _Banco_psi_J Is Nothing Then
						_Banco_psi_J = TearOff.Banco_psi
					End If
					Return _Banco_psi_J
				End Get
			End Property

			Public ReadOnly Property Conta_psi() As JoinCondition
				Get
					If _Conta_psi_J Is Nothing Then
						_Conta_psi_J = TearOff.Conta_psi
					End If
					Return _Conta_psi_J
				End Get
			End Property

			Public ReadOnly Property CategMovFin_psi() As JoinCondition
				Get
					If _CategMovFin_psi_J Is Nothing Then
						_CategMovFin_psi_J = TearOff.CategMovFin_psi
					End If
					Return _CategMovFin_psi_J
				End Get
			End Property

			Public ReadOnly Property CodCont_psi() As JoinCondition
				Get
					If _CodCont_psi_J Is Nothing Then
						_CodCont_psi_J = TearOff.CodCont_psi
					End If
					Return _CodCont_psi_J
				End Get
			End Property

			Public ReadOnly Property NumPedReq_psi() As JoinCondition
				Get
					If _NumPedReq_psi_J Is Nothing Then
						_NumPedReq_psi_J = TearOff.NumPedReq_psi
					End If
					Return _NumPedReq_psi_J
				End Get
			End Property
		
		''' <summary>
		''' Per-column join condition factory over a JoinParameter. Each property first looks up the
		''' bare column name in JoinConditions and builds an Equal condition only when the name is
		''' absent, so any number of reads adds at most one condition per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public  Class TearOffJoinParameter
		
			Public Sub New (ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' The bare column name is the dictionary key, matching the key used by
			''' AddJoinCondition when it receives no FromJoinClause.
			''' </summary>
			Public ReadOnly Property Empresa_psi() As JoinCondition
				Get

					' Checking the key first is what makes repeated reads return the same
					' condition instead of adding duplicates.
					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Empresa_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.Empresa_psi )
					end if

					Dim jc As JoinCondition
					' The last argument names the table with the literal "PagamentosSI", not
					' QuerySource, so the two have to be kept equal by hand.
					jc = New JoinCondition(ColumnNames.Empresa_psi, Parameters.Empresa_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Obra_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Obra_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.Obra_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.Obra_psi, Parameters.Obra_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataPgto_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.DataPgto_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.DataPgto_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.DataPgto_psi, Parameters.DataPgto_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Valor_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Valor_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.Valor_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.Valor_psi, Parameters.Valor_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Ins_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Ins_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.Ins_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.Ins_psi, Parameters.Ins_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property PlMes_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.PlMes_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.PlMes_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.PlMes_psi, Parameters.PlMes_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Sequencia_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Sequencia_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.Sequencia_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.Sequencia_psi, Parameters.Sequencia_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Acresc_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Acresc_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.Acresc_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.Acresc_psi, Parameters.Acresc_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodForn_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.CodForn_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.CodForn_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.CodForn_psi, Parameters.CodForn_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Banco_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Banco_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.Banco_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.Banco_psi, Parameters.Banco_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Conta_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.Conta_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.Conta_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.Conta_psi, Parameters.Conta_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property CategMovFin_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.CategMovFin_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.CategMovFin_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.CategMovFin_psi, Parameters.CategMovFin_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodCont_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.CodCont_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.CodCont_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.CodCont_psi, Parameters.CodCont_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumPedReq_psi() As JoinCondition
				Get

					If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumPedReq_psi ) Then
						return Me._clause.JoinConditions( ColumnNames.NumPedReq_psi )
					end if

					Dim jc As JoinCondition
					jc = New JoinCondition(ColumnNames.NumPedReq_psi, Parameters.NumPedReq_psi, "", WhereParameter.Operand.Equal, False, Nothing, "PagamentosSI")
					Me._clause.AddJoinCondition (jc)
					Return jc
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	
	    ''' <summary>
	    ''' Cached conditions for JoinClause's column properties. They belong to one JoinClause
	    ''' instance and are cleared by ClearJoinConditions.
	    ''' </summary>
	    Private _Empresa_psi_J As JoinCondition = Nothing
	    Private _Obra_psi_J As JoinCondition = Nothing
	    Private _DataPgto_psi_J As JoinCondition = Nothing
	    Private _Valor_psi_J As JoinCondition = Nothing
	    Private _Ins_psi_J As JoinCondition = Nothing
	    Private _PlMes_psi_J As JoinCondition = Nothing
	    Private _Sequencia_psi_J As JoinCondition = Nothing
	    Private _Acresc_psi_J As JoinCondition = Nothing
	    Private _CodForn_psi_J As JoinCondition = Nothing
	    Private _Banco_psi_J As JoinCondition = Nothing
	    Private _Conta_psi_J As JoinCondition = Nothing
	    Private _CategMovFin_psi_J As JoinCondition = Nothing
	    Private _CodCont_psi_J As JoinCondition = Nothing
	    Private _NumPedReq_psi_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

	''' <summary>
	''' Join collection handed to the Query. It replaces the base indexer with one that wraps a
	''' found JoinParameter in a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class  JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not present, so a caller must check before using
		''' the result.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If ( MyBase.Contains(JoinedAlias) ) Then
				   ' A new wrapper is made on every lookup. Its cached conditions are not kept
				   ' between lookups, but the conditions stored in the JoinParameter are.
				   Dim Clause As New JoinClause( MyBase.Item(JoinedAlias) )
				   Return Clause
				Else
				   Return Nothing
				End If
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and registered with the Query only once. Later reads return the same
    ''' proxy, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins is Nothing Then
                _joins = new JoinsProxy()
                ' Registration happens on the first read, so no joins take effect until Joins has
                ' been read at least once.
                Query.SetJoins(_joins)
            End If
    
            Return _joins
        End Get
    End Property
	
    ''' <summary>
    ''' Runs the required-field check before every info-based write. The bare Throw passes the
    ''' original exception on with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados( ByVal objPagamentosSIInfo as PagamentosSIInfo) 
        Try
            ValidaDadosNotNull(objPagamentosSIInfo)
        Catch ex as Exception
            Throw 
        End Try
    End Sub
	        
    Private Sub ValidaDELETE( ByVal Empresa_psi As Int16,ByVal Ins_psi As String,ByVal Obra_psi As String,ByVal PlMes_psi As DateTime,ByVal Sequencia_psi As Int32)
        Try
        
        Catch ex as Exception
            Throw 
        End Try
    End Sub
    
    ''' <summary>
    ''' Collects the names of every missing required field and reports them together in one
    ''' ExceptionValoresInvalidos instead of failing on the first one. Empresa_psi and Sequencia_psi
    ''' are Int16 and Int32, so they cannot be Nothing and are not tested.
    ''' </summary>
    Private Sub ValidaDadosNotNull( ByVal objPagamentosSIInfo as PagamentosSIInfo) 
        ' Holds the missing field names, each followed by a comma; for example, missing Obra_psi
        ' and Ins_psi gives "Obra_psi,Ins_psi,".
        Dim NãoNuls As String = "" 
		Try

				' Only Nothing fails this test; an empty string passes.
				If ( objPagamentosSIInfo.Obra_psi is Nothing ) Then
					NãoNuls += "Obra_psi,"
				End If

				If ( objPagamentosSIInfo.Ins_psi is Nothing ) Then
					NãoNuls += "Ins_psi,"
				End If

				' PlMes_psi is a DateTime and cannot be Nothing, so it counts as missing when it
				' equals the value CDate produces from the midnight literal; any other date
				' passes.
				If ( objPagamentosSIInfo.PlMes_psi = CDate("#12:00:00 AM#") ) Then
					NãoNuls += "PlMes_psi,"
				End If

            ' The list keeps its trailing comma when it is passed to the exception, and the first
            ' argument is an empty string.
            If NãoNuls <> "" Then
                Throw New ExceptionValoresInvalidos("", NãoNuls)
            End If
					            
        Catch ex as Exception
            Throw 
        End Try
    End Sub

		''' <summary>
		''' Upserts the info into the loaded rows. When rows are loaded, FindByPrimaryKey looks for
		''' the info's key; a match is overwritten in place, and no match appends a new row. With no
		''' rows loaded a new row is always appended. Validation runs first, so an invalid info
		''' changes nothing.
		''' </summary>
		Public Overloads Sub AddNew( ByVal objPagamentosSIInfo as PagamentosSIInfo) 
			Try
				ValidaDados(objPagamentosSIInfo)
				' FindByPrimaryKey is only tried on a non-empty set; with RowCount 0 the code goes
				' straight to MyBase.AddNew.
				If Me.RowCount <> 0 Then
					Me.FindByPrimaryKey(objPagamentosSIInfo)
					' EOF after the search means no row has the key. Otherwise the cursor stays on
					' the found row and the assignments below overwrite it.
					If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
				
					' Key and required columns are copied as they are. Each optional column is set
					' to NULL when the info marks it null, and otherwise copied, so the row
					' mirrors the info's null state column by column.
					Empresa_psi = objPagamentosSIInfo.Empresa_psi
					Obra_psi = objPagamentosSIInfo.Obra_psi
					' For example, an info whose DataPgto_psi is null leaves this column NULL,
					' even when the found row held a date before.
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().DataPgto_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().DataPgto_psi)
					Else
					DataPgto_psi = objPagamentosSIInfo.DataPgto_psi
					End If
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().Valor_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().Valor_psi)
					Else
					Valor_psi = objPagamentosSIInfo.Valor_psi
					End If
					Ins_psi = objPagamentosSIInfo.Ins_psi
					PlMes_psi = objPagamentosSIInfo.PlMes_psi
					Sequencia_psi = objPagamentosSIInfo.Sequencia_psi
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().Acresc_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().Acresc_psi)
					Else
					Acresc_psi = objPagamentosSIInfo.Acresc_psi
					End If
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().CodForn_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().CodForn_psi)
					Else
					CodForn_psi = objPagamentosSIInfo.CodForn_psi
					End If
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().Banco_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().Banco_psi)
					Else
					Banco_psi = objPagamentosSIInfo.Banco_psi
					End If
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().Conta_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().Conta_psi)
					Else
					Conta_psi = objPagamentosSIInfo.Conta_psi
					End If
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().CategMovFin_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().CategMovFin_psi)
					Else
					CategMovFin_psi = objPagamentosSIInfo.CategMovFin_psi
					End If
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().CodCont_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().CodCont_psi)
					Else
					CodCont_psi = objPagamentosSIInfo.CodCont_psi
					End If
					If objPagamentosSIInfo.IsColumnNull(objPagamentosSIInfo.ColumnNames().NumPedReq_psi) Then
						MyBase.SetColumnNull(objPagamentosSIInfo.ColumnNames().NumPedReq_psi)
					Else
					NumPedReq_psi = objPagamentosSIInfo.NumPedReq_psi
					End If
				
			Catch ex as Exception
				Throw
			End Try
		End Sub

		''' <summary>
		''' Validates, then passes the info to the base Insert. Validation failure throws before the
		''' base is called, so no write is attempted.
		''' </summary>
		Public Overloads Sub Insert( ByVal objPagamentosSIInfo as PagamentosSIInfo)
			Try
				ValidaDados(objPagamentosSIInfo)
				MyBase.Insert( objPagamentosSIInfo )
			Catch ex as Exception
				Throw 
			End Try
		End Sub
		
		''' <summary>
		''' Same validate-then-delegate pattern as Insert, for the base Alter.
		''' </summary>
		Public Overloads Sub Alter( ByVal objPagamentosSIInfo as PagamentosSIInfo)
			Try
				ValidaDados(objPagamentosSIInfo)
				MyBase.Alter( objPagamentosSIInfo)
			Catch ex as Exception
				Throw 
			End Try
		End Sub
		
		''' <summary>
		''' Convenience overload that wraps the five key values in a new PagamentosSIInfo and passes
		''' it to the info-based Delete. Only the key fields are set; the other fields keep the new
		''' object's defaults.
		''' </summary>
		Public Overloads Sub Delete( ByVal Empresa_psi As Int16,ByVal Ins_psi As String,ByVal Obra_psi As String,ByVal PlMes_psi As DateTime,ByVal Sequencia_psi As Int32)
			Try
				ValidaDELETE(Empresa_psi,Ins_psi,Obra_psi,PlMes_psi,Sequencia_psi)
				' A key-only info is enough here, because the info overload uses only the key
				' fields for its local row search.
				Dim objPagamentosSIInfo As New PagamentosSIInfo
					objPagamentosSIInfo.Empresa_psi = Empresa_psi
					objPagamentosSIInfo.Obra_psi = Obra_psi
					objPagamentosSIInfo.Ins_psi = Ins_psi
					objPagamentosSIInfo.PlMes_psi = PlMes_psi
					objPagamentosSIInfo.Sequencia_psi = Sequencia_psi
				Delete (objPagamentosSIInfo)
				
			Catch ex as Exception
				Throw 
			End Try
		End Sub
		
		''' <summary>
		''' Deletes by key through the base class, then removes the same row from the rows loaded
		''' here, if present. The cursor position and filter are restored afterwards.
		''' </summary>
		Public Overloads Sub Delete(ByVal objPagamentosSIInfo as PagamentosSIInfo) 
		    Dim objPagamentosSI As New PagamentosSI
			Try
				ValidaDELETE(objPagamentosSIInfo.Empresa_psi,objPagamentosSIInfo.Ins_psi,objPagamentosSIInfo.Obra_psi,objPagamentosSIInfo.PlMes_psi,objPagamentosSIInfo.Sequencia_psi)	
				
				' The base Delete comes first; if it throws, the loaded rows are left untouched.
				MyBase.Delete( objPagamentosSIInfo )
				
				' With no loaded rows there is nothing to remove locally, so the position save and
				' restore are skipped as well.
				If Me.RowCount <> 0 Then
				' Saves the cursor and filter, because FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro below puts them back.
				Me.ArmazenarPosicaoEFiltro()
					' The search uses a fresh info that carries only the five key fields copied
					' from the argument.
					Dim objPagamentosSIInfoaux As new PagamentosSIInfo()
						objPagamentosSIInfoaux.Empresa_psi = objPagamentosSIInfo.Empresa_psi
						objPagamentosSIInfoaux.Obra_psi = objPagamentosSIInfo.Obra_psi
						objPagamentosSIInfoaux.Ins_psi = objPagamentosSIInfo.Ins_psi
						objPagamentosSIInfoaux.PlMes_psi = objPagamentosSIInfo.PlMes_psi
						objPagamentosSIInfoaux.Sequencia_psi = objPagamentosSIInfo.Sequencia_psi
					' Positions the cursor on the matching loaded row, or at EOF when none
					' matches.
					Me.FindByPrimaryKey(objPagamentosSIInfoaux)
					If Not Me.DefaultView.EOF Then
						' Only the current row is deleted and accepted, so pending changes on
						' other loaded rows are left as they were.
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
				' Runs whether or not a row was found, so the cursor and filter end as they were
				' before the search.
				Me.RestaurarPosicaoFiltro()
				End If
				
			Catch ex as Exception
				Throw
			End Try
		End Sub
		
		''' <summary>
		''' Copies the current row into a new PagamentosSIInfo. Key and required columns are always
		''' copied, but each optional column is copied only when it is not NULL, so a null column
		''' leaves the info's default value for that field.
		''' </summary>
		Public Function GetInfoData() As PagamentosSIInfo
			'Não posso conseguir informações se não tem registros
			Dim objPagamentosSIInfo As New PagamentosSIInfo
				' The copy is skipped when EOF or BOF is set, that is, when there is no current
				' row. In that case an info object with default values is returned.
				If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then			
					
						' The typed getters are used without a null check for Empresa_psi,
						' Obra_psi, Ins_psi, PlMes_psi and Sequencia_psi, the columns that
						' ValidaDadosNotNull and the key treat as required.
						objPagamentosSIInfo.Empresa_psi = Empresa_psi 
					
						objPagamentosSIInfo.Obra_psi = Obra_psi 
					
						' The IsColumnNull test keeps the typed getter from being called on a NULL
						' value; a null DataPgto_psi leaves the info's own default in place.
						If Not IsColumnNull("DataPgto_psi") Then
						objPagamentosSIInfo.DataPgto_psi = DataPgto_psi 
						End If
					
						If Not IsColumnNull("Valor_psi") Then
						objPagamentosSIInfo.Valor_psi = Valor_psi 
						End If
					
						objPagamentosSIInfo.Ins_psi = Ins_psi 
					
						objPagamentosSIInfo.PlMes_psi = PlMes_psi 
					
						objPagamentosSIInfo.Sequencia_psi = Sequencia_psi 
					
						If Not IsColumnNull("Acresc_psi") Then
						objPagamentosSIInfo.Acresc_psi = Acresc_psi 
						End If
					
						If Not IsColumnNull("CodForn_psi") Then
						objPagamentosSIInfo.CodForn_psi = CodForn_psi 
						End If
					
						If Not IsColumnNull("Banco_psi") Then
						objPagamentosSIInfo.Banco_psi = Banco_psi 
						End If
					
						If Not IsColumnNull("Conta_psi") Then
						objPagamentosSIInfo.Conta_psi = Conta_psi 
						End If
					
						If Not IsColumnNull("CategMovFin_psi") Then
						objPagamentosSIInfo.CategMovFin_psi = CategMovFin_psi 
						End If
					
						If Not IsColumnNull("CodCont_psi") Then
						objPagamentosSIInfo.CodCont_psi = CodCont_psi 
						End If
					
						If Not IsColumnNull("NumPedReq_psi") Then
						objPagamentosSIInfo.NumPedReq_psi = NumPedReq_psi 
						End If
					
				End If
			' The same new object is returned in both cases; callers cannot tell an empty result
			' from a row holding default values unless they check EOF or BOF themselves.
			Return objPagamentosSIInfo
		End Function

End Class
