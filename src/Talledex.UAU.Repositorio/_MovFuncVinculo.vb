' Maps rows of the MovFuncVinculo table onto a cursor-based entity built on SqlClientEntity, where
' typed properties read and write the current row through per-column Field slots and the s_ string
' forms turn empty text into nulls. Queries are shaped through three builders, Where, Aggregate
' and Joins. Each builder is created once per entity and registers its conditions on the shared
' base Query before a load runs. Insert, update and delete commands are assembled from the
' Parameters factory, and the order in CreateParameters fixes the column order of the INSERT and
' UPDATE text. The info-based AddNew, Insert and Alter check required fields before acting, while
' Delete removes the row in the database and then from the loaded rows.
Option Strict Off

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the MovFuncVinculo table. A row is identified by CodPes_MovFVinc,
''' MesMov_MovFVinc, NumCapRH_MovFVinc and TipoCalculo_MovFVinc together, and every key load, delete
''' and duplicate check in this class goes through those four columns.
''' </summary>
Public MustInherit Class _MovFuncVinculo
	Inherits SqlClientEntity

	''' <summary>
	''' Every query and command in this class reads QuerySource, including LoadAll,
	''' LoadByPrimaryKey, the three command builders and each Where or Aggregate registration, so
	''' the value set here has to be in place before any of them can run.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name spliced into every statement built here, so it must stay a
		' plain table name.
		Me.QuerySource = "MovFuncVinculo"
	End Sub

#Region "AddNew method"
	''' <summary>
	''' Only forwards to the base class, so a bare AddNew adds a row without the required-field
	''' check or the key lookup that the info overload further down performs.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region
		
	''' <summary>
	''' Loads every row with no filter. An empty table gives an empty set.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
		' The table name is spliced in without brackets here, while LoadByPrimaryKey and the
		' command builders wrap it as [MovFuncVinculo]. No parameter list is passed, only the
		' literal statement.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function
	
	''' <summary>
	''' Loads the row matching the four key values. The parameter declarations come first in the
	''' statement text, so the key predicate can refer to the parameters by name.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodPes_MovFVinc as Integer, MesMov_MovFVinc as DateTime, NumCapRH_MovFVinc as Integer, TipoCalculo_MovFVinc as Byte) As Boolean
		' ListDictionary keeps insertion order, so any walk over it meets the keys as NumCapRH,
		' CodPes, MesMov, TipoCalculo, which is neither the argument order nor the order returned
		' by GetPrimaryKeyFields.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim fromClause as String = ""
		' Each key is a fresh Parameter object, since every getter in Parameters builds a new one,
		' and each value is the method argument with the same column name.
		parameters.Add(_MovFuncVinculo.Parameters.NumCapRH_MovFVinc, NumCapRH_MovFVinc)
		parameters.Add(_MovFuncVinculo.Parameters.CodPes_MovFVinc, CodPes_MovFVinc)
		parameters.Add(_MovFuncVinculo.Parameters.MesMov_MovFVinc, MesMov_MovFVinc)
		parameters.Add(_MovFuncVinculo.Parameters.TipoCalculo_MovFVinc, TipoCalculo_MovFVinc)	
		Dim sqlPrimaryKey As String 
		sqlPrimaryKey=UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' fromClause is still empty at this point. The key predicate is only produced on the next
		' line and appended in the return, so the final text is the declarations, then SELECT ...
		' WHERE, then the predicate.
		sqlPrimaryKey=sqlPrimaryKey & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & fromClause
		fromClause = MyBase.GetWherePrimaryKey()
		' The same dictionary supplies both the declarations and the bound values, so every key
		' parameter named in the predicate receives the argument passed in. Example:
		' LoadByPrimaryKey(10, someMonth, 3, 1) binds CodPes 10, MesMov someMonth, NumCapRH 3 and
		' TipoCalculo 1.
		Return MyBase.LoadFromSql(sqlPrimaryKey + fromClause, parameters)
	End Function

#Region "ColumnNamesCOM"	
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, then holds the single column-name object
	''' handed to every later COM caller.
	''' </summary>
	Private ads As MovFuncVinculoColumnNames
	'In order to suport ASP through a COM object
	Public Function ColumnNamesCOM() As MovFuncVinculoColumnNames
		' Created on the first call and reused afterwards, so COM callers always get the same
		' instance.
		If ads Is Nothing Then ads = New MovFuncVinculoColumnNames
		Return ads
	End Function
#End Region

#Region "Columns Properties"
		
	''' <summary>
	''' Typed column properties read and write the current row. The s_ variants below add a string
	''' form in which an empty string stands for null.
	''' </summary>
	Public Overridable Property NumCapRH_MovFVinc As Integer
		Get
			' Each column property hands GetField both its Field slot from fields and the literal
			' column name, and that literal equals the ColumnNames constant for the same column,
			' so renaming a column means changing both places.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_MovFVinc, "NumCapRH_MovFVinc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_MovFVinc, "NumCapRH_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' One of the four key columns, together with MesMov, NumCapRH and TipoCalculo, so assigning it
	''' on a loaded row changes the key that row carries.
	''' </summary>
	Public Overridable Property CodPes_MovFVinc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_MovFVinc, "CodPes_MovFVinc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_MovFVinc, "CodPes_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Key column holding a DateTime. ValidaDadosNotNull reports it as missing on an info when it
	''' still holds the default Date value.
	''' </summary>
	Public Overridable Property MesMov_MovFVinc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.MesMov_MovFVinc, "MesMov_MovFVinc"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.MesMov_MovFVinc, "MesMov_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Required text column. Validation counts it missing only when the info holds Nothing, and the
	''' insert and update parameters bind it as VarChar with 2 passed as the size.
	''' </summary>
	Public Overridable Property CodCTrab_MovFVinc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCTrab_MovFVinc, "CodCTrab_MovFVinc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodCTrab_MovFVinc, "CodCTrab_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Copied unconditionally by both AddNew and GetInfoData, unlike NumMovFDesc, so a null in the
	''' info is never carried through for this column.
	''' </summary>
	Public Overridable Property NumMovFBase_MovFVinc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMovFBase_MovFVinc, "NumMovFBase_MovFVinc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumMovFBase_MovFVinc, "NumMovFBase_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Held as a Double here. Both command parameters for the amount columns are built with
	''' adDouble and the extra 18 and 6 arguments instead of a SqlDbType.
	''' </summary>
	Public Overridable Property ValorMovBase_MovFVinc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorMovBase_MovFVinc, "ValorMovBase_MovFVinc"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValorMovBase_MovFVinc, "ValorMovBase_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' One of three columns that AddNew and GetInfoData treat as nullable. Both test IsColumnNull
	''' before touching the value instead of reading it blindly.
	''' </summary>
	Public Overridable Property NumMovFDesc_MovFVinc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMovFDesc_MovFVinc, "NumMovFDesc_MovFVinc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumMovFDesc_MovFVinc, "NumMovFDesc_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Nullable amount column. Null on the info becomes null on the row in AddNew, and a null row
	''' value leaves the info field at its default in GetInfoData.
	''' </summary>
	Public Overridable Property ValorMovDesc_MovFVinc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorMovDesc_MovFVinc, "ValorMovDesc_MovFVinc"))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValorMovDesc_MovFVinc, "ValorMovDesc_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Byte column bound as TinyInt, and the third of the nullable columns handled by the
	''' IsColumnNull checks in AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property Anexos_MovFVinc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_MovFVinc, "Anexos_MovFVinc"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_MovFVinc, "Anexos_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Required text column, bound as VarChar with 8 passed as the size. AddNew always overwrites
	''' it, even when it replaces an existing row with the same key.
	''' </summary>
	Public Overridable Property UsrCad_MovFVinc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_MovFVinc, "UsrCad_MovFVinc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_MovFVinc, "UsrCad_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Required DateTime column. Like MesMov, the default Date value on an info is what validation
	''' treats as missing.
	''' </summary>
	Public Overridable Property DataCad_MovFVinc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_MovFVinc, "DataCad_MovFVinc"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_MovFVinc, "DataCad_MovFVinc"), Value)
		End Set
	End Property		

	''' <summary>
	''' Fourth key column, stored as Byte and bound as TinyInt. It is the last of the twelve
	''' parameters in CreateParameters although it belongs to the key.
	''' </summary>
	Public Overridable Property TipoCalculo_MovFVinc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCalculo_MovFVinc, "TipoCalculo_MovFVinc"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoCalculo_MovFVinc, "TipoCalculo_MovFVinc"), Value)
		End Set
	End Property		


#End Region	

#Region "String Properties"
		
	''' <summary>
	''' String form of the column. A null column reads as an empty string, and assigning an empty
	''' string stores null instead of converting it.
	''' </summary>
	Public Overridable Property s_NumCapRH_MovFVinc As String
		Get
			' The null test goes by the ColumnNames constant while the read below goes through the
			' Field slot, and both must refer to the same column for the pair to agree.
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.NumCapRH_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_MovFVinc, "NumCapRH_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			' In VB a Nothing string compares equal to String.Empty, so assigning Nothing also
			' stores null.
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.NumCapRH_MovFVinc)
			Else
				' Non-empty text is converted by SetIntegerAsString and then stored through the
				' typed property, so it follows the same path as a direct integer assignment.
				' Example: "42" stores 42, while "" would have stored null.
				Me.NumCapRH_MovFVinc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property		

	''' <summary>
	''' Empty text here writes null into CodPes, which is part of the row's key.
	''' </summary>
	Public Overridable Property s_CodPes_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.CodPes_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_MovFVinc, "CodPes_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.CodPes_MovFVinc)
			Else
				' Converted text goes through the typed CodPes setter, the same one AddNew uses.
				Me.CodPes_MovFVinc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property		

	''' <summary>
	''' Both empty text and Nothing clear MesMov, another key column, to null.
	''' </summary>
	Public Overridable Property s_MesMov_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.MesMov_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesMov_MovFVinc, "MesMov_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.MesMov_MovFVinc)
			Else
				' Date text is converted by SetDateTimeAsString before the typed setter stores it.
				Me.MesMov_MovFVinc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_CodCTrab_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.CodCTrab_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCTrab_MovFVinc, "CodCTrab_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.CodCTrab_MovFVinc)
			Else
				' An empty string can never be stored through this form, because the branch above
				' turns it into null. Assign CodCTrab_MovFVinc directly to keep an empty string.
				Me.CodCTrab_MovFVinc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_NumMovFBase_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.NumMovFBase_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMovFBase_MovFVinc, "NumMovFBase_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.NumMovFBase_MovFVinc)
			Else
				' Integer text follows the same convert-then-assign route as the other integer
				' columns.
				Me.NumMovFBase_MovFVinc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_ValorMovBase_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.ValorMovBase_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorMovBase_MovFVinc, "ValorMovBase_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.ValorMovBase_MovFVinc)
			Else
				' Numeric text is converted by SetDoubleAsString and then stored through the
				' Double setter.
				Me.ValorMovBase_MovFVinc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_NumMovFDesc_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.NumMovFDesc_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMovFDesc_MovFVinc, "NumMovFDesc_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.NumMovFDesc_MovFVinc)
			Else
				' Empty text nulls NumMovFDesc, which is one of the columns AddNew and GetInfoData
				' already treat as nullable.
				Me.NumMovFDesc_MovFVinc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_ValorMovDesc_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.ValorMovDesc_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorMovDesc_MovFVinc, "ValorMovDesc_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.ValorMovDesc_MovFVinc)
			Else
				' Converted by SetDoubleAsString, then assigned through the typed property.
				Me.ValorMovDesc_MovFVinc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_Anexos_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.Anexos_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_MovFVinc, "Anexos_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.Anexos_MovFVinc)
			Else
				' Byte text goes through SetByteAsString before the typed Anexos setter stores it.
				Me.Anexos_MovFVinc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_UsrCad_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.UsrCad_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_MovFVinc, "UsrCad_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.UsrCad_MovFVinc)
			Else
				' An info with UsrCad set to "" passes ValidaDadosNotNull, but the same empty text
				' assigned through this form becomes null on the row.
				Me.UsrCad_MovFVinc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_DataCad_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.DataCad_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_MovFVinc, "DataCad_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.DataCad_MovFVinc)
			Else
				' Converted by SetDateTimeAsString. An empty value here nulls DataCad instead of
				' storing the default date.
				Me.DataCad_MovFVinc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property		

	Public Overridable Property s_TipoCalculo_MovFVinc As String
		Get
			If Me.IsColumnNull(_MovFuncVinculo.ColumnNames.TipoCalculo_MovFVinc)
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCalculo_MovFVinc, "TipoCalculo_MovFVinc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_MovFuncVinculo.ColumnNames.TipoCalculo_MovFVinc)
			Else
				' TipoCalculo is a key column, so assigning empty text here puts null into part of
				' the row's key.
				Me.TipoCalculo_MovFVinc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property		


#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on the entity's Query. Each named property caches one
    ''' WhereParameter per column, while TearOff creates and registers a fresh one on every access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so that every registered condition lands on that entity's Query
        ''' under its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once. Its properties are not cached, so two reads of TearOff.X add two separate
		''' conditions on X, for example a lower and an upper bound on the same column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Built on first use and kept, because the tear-off object holds nothing but the
				' link back to this clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Not touched by WhereClauseReset, since it carries no conditions of its own, only a
		''' reference back to this WhereClause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' The clause passed here is the only state the tear-off keeps, and it is used to reach
            ''' the entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
			Public ReadOnly Property NumCapRH_MovFVinc() As WhereParameter
				Get
					' Every read registers a new equality condition on the query. The operand and
					' value are set on the returned object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_MovFVinc, Parameters.NumCapRH_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_MovFVinc, Parameters.CodPes_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesMov_MovFVinc() As WhereParameter
				Get
					' Equal is only the starting operand, so a date range on MesMov needs two
					' reads of TearOff.MesMov_MovFVinc, one for each bound, each with its own
					' operand and value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MesMov_MovFVinc, Parameters.MesMov_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCTrab_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCTrab_MovFVinc, Parameters.CodCTrab_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMovFBase_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMovFBase_MovFVinc, Parameters.NumMovFBase_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMovBase_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorMovBase_MovFVinc, Parameters.ValorMovBase_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMovFDesc_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMovFDesc_MovFVinc, Parameters.NumMovFDesc_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMovDesc_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorMovDesc_MovFVinc, Parameters.ValorMovDesc_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_MovFVinc, Parameters.Anexos_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_MovFVinc, Parameters.UsrCad_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_MovFVinc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_MovFVinc, Parameters.DataCad_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCalculo_MovFVinc() As WhereParameter
				Get
					' TipoCalculo conditions follow the same pattern: one new WhereParameter per
					' read, registered against QuerySource before it is returned.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCalculo_MovFVinc, Parameters.TipoCalculo_MovFVinc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning WhereClause. Every property above goes through it to
			''' reach the entity's Query.
			''' </summary>
			Private _clause as WhereClause
        End Class

		''' <summary>
		''' Cached. The first read registers the condition through TearOff, and later reads return
		''' that same object without adding another one.
		''' </summary>
		Public ReadOnly Property NumCapRH_MovFVinc() As WhereParameter 
			Get
				If _NumCapRH_MovFVinc_W Is Nothing Then
					' The first read fetches through TearOff, and that single read registers the
					' condition. The cached object then carries any operand and value set on it
					' into the query.
					_NumCapRH_MovFVinc_W = TearOff.NumCapRH_MovFVinc
				End If
				Return _NumCapRH_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_MovFVinc() As WhereParameter 
			Get
				If _CodPes_MovFVinc_W Is Nothing Then
					' Same one-time registration for CodPes. Setting a value on the returned
					' object twice changes that one condition instead of adding a second.
					_CodPes_MovFVinc_W = TearOff.CodPes_MovFVinc
				End If
				Return _CodPes_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property MesMov_MovFVinc() As WhereParameter 
			Get
				If _MesMov_MovFVinc_W Is Nothing Then
					' Cached MesMov condition. For a second condition on the same column, such as
					' an upper bound, go through TearOff instead.
					_MesMov_MovFVinc_W = TearOff.MesMov_MovFVinc
				End If
				Return _MesMov_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property CodCTrab_MovFVinc() As WhereParameter 
			Get
				If _CodCTrab_MovFVinc_W Is Nothing Then
					_CodCTrab_MovFVinc_W = TearOff.CodCTrab_MovFVinc
				End If
				Return _CodCTrab_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property NumMovFBase_MovFVinc() As WhereParameter 
			Get
				If _NumMovFBase_MovFVinc_W Is Nothing Then
					_NumMovFBase_MovFVinc_W = TearOff.NumMovFBase_MovFVinc
				End If
				Return _NumMovFBase_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property ValorMovBase_MovFVinc() As WhereParameter 
			Get
				If _ValorMovBase_MovFVinc_W Is Nothing Then
					_ValorMovBase_MovFVinc_W = TearOff.ValorMovBase_MovFVinc
				End If
				Return _ValorMovBase_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property NumMovFDesc_MovFVinc() As WhereParameter 
			Get
				If _NumMovFDesc_MovFVinc_W Is Nothing Then
					_NumMovFDesc_MovFVinc_W = TearOff.NumMovFDesc_MovFVinc
				End If
				Return _NumMovFDesc_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property ValorMovDesc_MovFVinc() As WhereParameter 
			Get
				If _ValorMovDesc_MovFVinc_W Is Nothing Then
					_ValorMovDesc_MovFVinc_W = TearOff.ValorMovDesc_MovFVinc
				End If
				Return _ValorMovDesc_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFVinc() As WhereParameter 
			Get
				If _Anexos_MovFVinc_W Is Nothing Then
					_Anexos_MovFVinc_W = TearOff.Anexos_MovFVinc
				End If
				Return _Anexos_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_MovFVinc() As WhereParameter 
			Get
				If _UsrCad_MovFVinc_W Is Nothing Then
					_UsrCad_MovFVinc_W = TearOff.UsrCad_MovFVinc
				End If
				Return _UsrCad_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_MovFVinc() As WhereParameter 
			Get
				If _DataCad_MovFVinc_W Is Nothing Then
					_DataCad_MovFVinc_W = TearOff.DataCad_MovFVinc
				End If
				Return _DataCad_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property TipoCalculo_MovFVinc() As WhereParameter 
			Get
				If _TipoCalculo_MovFVinc_W Is Nothing Then
					_TipoCalculo_MovFVinc_W = TearOff.TipoCalculo_MovFVinc
				End If
				Return _TipoCalculo_MovFVinc_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column for the properties above. Nothing means no condition for that
		''' column has been registered through this path since the last reset.
		''' </summary>
		Private _NumCapRH_MovFVinc_W As WhereParameter = Nothing
		Private _CodPes_MovFVinc_W As WhereParameter = Nothing
		Private _MesMov_MovFVinc_W As WhereParameter = Nothing
		Private _CodCTrab_MovFVinc_W As WhereParameter = Nothing
		Private _NumMovFBase_MovFVinc_W As WhereParameter = Nothing
		Private _ValorMovBase_MovFVinc_W As WhereParameter = Nothing
		Private _NumMovFDesc_MovFVinc_W As WhereParameter = Nothing
		Private _ValorMovDesc_MovFVinc_W As WhereParameter = Nothing
		Private _Anexos_MovFVinc_W As WhereParameter = Nothing
		Private _UsrCad_MovFVinc_W As WhereParameter = Nothing
		Private _DataCad_MovFVinc_W As WhereParameter = Nothing
		Private _TipoCalculo_MovFVinc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the per-column caches and then the query's where list. Both steps are needed.
		''' Flushing alone would leave the cached properties returning conditions that are no longer
		''' in the query, and clearing the caches alone would leave the old conditions applied.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCapRH_MovFVinc_W = Nothing
			_CodPes_MovFVinc_W = Nothing
			_MesMov_MovFVinc_W = Nothing
			_CodCTrab_MovFVinc_W = Nothing
			_NumMovFBase_MovFVinc_W = Nothing
			_ValorMovBase_MovFVinc_W = Nothing
			_NumMovFDesc_MovFVinc_W = Nothing
			_ValorMovDesc_MovFVinc_W = Nothing
			_Anexos_MovFVinc_W = Nothing
			_UsrCad_MovFVinc_W = Nothing
			_DataCad_MovFVinc_W = Nothing
			_TipoCalculo_MovFVinc_W = Nothing
				' Runs after the caches are cleared. Conditions that came straight from TearOff
				' sit on the same Query and are not tracked by these caches, so whatever this
				' flush removes applies to them too.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity passed to the constructor. Both this class and its tear-off reach Query
		''' through it.
		''' </summary>
		Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' One WhereClause per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Built lazily and kept, so every later read of Where returns the same clause and its
            ' cached conditions.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
	
            Return _whereClause
        End Get
    End Property
	
	''' <summary>
	''' Holds the entity's single WhereClause once Where has been read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching scheme as WhereClause, for aggregate columns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity whose Query receives every aggregate registered through this clause or
        ''' its tear-off.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' One tear-off per clause, created on first use. Like the where tear-off it only
				' links back to this clause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
		
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' The clause reference is the tear-off's only state.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
		Public ReadOnly Property NumCapRH_MovFVinc() As AggregateParameter
			Get
				' Each read registers a new aggregate on the query.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_MovFVinc, Parameters.NumCapRH_MovFVinc)
				' Unlike where conditions, aggregates are registered without the table name, by
				' passing only the parameter to AddAggregateParameter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_MovFVinc, Parameters.CodPes_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MesMov_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesMov_MovFVinc, Parameters.MesMov_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCTrab_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCTrab_MovFVinc, Parameters.CodCTrab_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMovFBase_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMovFBase_MovFVinc, Parameters.NumMovFBase_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorMovBase_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorMovBase_MovFVinc, Parameters.ValorMovBase_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMovFDesc_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMovFDesc_MovFVinc, Parameters.NumMovFDesc_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorMovDesc_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorMovDesc_MovFVinc, Parameters.ValorMovDesc_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_MovFVinc, Parameters.Anexos_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_MovFVinc, Parameters.UsrCad_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_MovFVinc, Parameters.DataCad_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCalculo_MovFVinc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCalculo_MovFVinc, Parameters.TipoCalculo_MovFVinc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Back-reference used by every aggregate property above to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
        End Class

		''' <summary>
		''' Cached after the first read, so repeated reads do not add the aggregate twice.
		''' </summary>
		Public ReadOnly Property NumCapRH_MovFVinc() As AggregateParameter 
			Get
				' The first read registers through TearOff and later reads return the cached
				' object, so settings made on it after the first read still belong to that one
				' registered aggregate.
				If _NumCapRH_MovFVinc_W Is Nothing Then
					_NumCapRH_MovFVinc_W = TearOff.NumCapRH_MovFVinc
				End If
				Return _NumCapRH_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property CodPes_MovFVinc() As AggregateParameter 
			Get
				If _CodPes_MovFVinc_W Is Nothing Then
					_CodPes_MovFVinc_W = TearOff.CodPes_MovFVinc
				End If
				Return _CodPes_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property MesMov_MovFVinc() As AggregateParameter 
			Get
				If _MesMov_MovFVinc_W Is Nothing Then
					_MesMov_MovFVinc_W = TearOff.MesMov_MovFVinc
				End If
				Return _MesMov_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property CodCTrab_MovFVinc() As AggregateParameter 
			Get
				If _CodCTrab_MovFVinc_W Is Nothing Then
					_CodCTrab_MovFVinc_W = TearOff.CodCTrab_MovFVinc
				End If
				Return _CodCTrab_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property NumMovFBase_MovFVinc() As AggregateParameter 
			Get
				If _NumMovFBase_MovFVinc_W Is Nothing Then
					_NumMovFBase_MovFVinc_W = TearOff.NumMovFBase_MovFVinc
				End If
				Return _NumMovFBase_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property ValorMovBase_MovFVinc() As AggregateParameter 
			Get
				If _ValorMovBase_MovFVinc_W Is Nothing Then
					_ValorMovBase_MovFVinc_W = TearOff.ValorMovBase_MovFVinc
				End If
				Return _ValorMovBase_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property NumMovFDesc_MovFVinc() As AggregateParameter 
			Get
				If _NumMovFDesc_MovFVinc_W Is Nothing Then
					_NumMovFDesc_MovFVinc_W = TearOff.NumMovFDesc_MovFVinc
				End If
				Return _NumMovFDesc_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property ValorMovDesc_MovFVinc() As AggregateParameter 
			Get
				If _ValorMovDesc_MovFVinc_W Is Nothing Then
					_ValorMovDesc_MovFVinc_W = TearOff.ValorMovDesc_MovFVinc
				End If
				Return _ValorMovDesc_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFVinc() As AggregateParameter 
			Get
				If _Anexos_MovFVinc_W Is Nothing Then
					_Anexos_MovFVinc_W = TearOff.Anexos_MovFVinc
				End If
				Return _Anexos_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_MovFVinc() As AggregateParameter 
			Get
				If _UsrCad_MovFVinc_W Is Nothing Then
					_UsrCad_MovFVinc_W = TearOff.UsrCad_MovFVinc
				End If
				Return _UsrCad_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_MovFVinc() As AggregateParameter 
			Get
				If _DataCad_MovFVinc_W Is Nothing Then
					_DataCad_MovFVinc_W = TearOff.DataCad_MovFVinc
				End If
				Return _DataCad_MovFVinc_W
			End Get
		End Property

		Public ReadOnly Property TipoCalculo_MovFVinc() As AggregateParameter 
			Get
				If _TipoCalculo_MovFVinc_W Is Nothing Then
					_TipoCalculo_MovFVinc_W = TearOff.TipoCalculo_MovFVinc
				End If
				Return _TipoCalculo_MovFVinc_W
			End Get
		End Property

		''' <summary>
		''' Cache slots emptied by AggregateClauseReset. A filled slot means that aggregate is
		''' already on the query.
		''' </summary>
		Private _NumCapRH_MovFVinc_W As AggregateParameter = Nothing
		Private _CodPes_MovFVinc_W As AggregateParameter = Nothing
		Private _MesMov_MovFVinc_W As AggregateParameter = Nothing
		Private _CodCTrab_MovFVinc_W As AggregateParameter = Nothing
		Private _NumMovFBase_MovFVinc_W As AggregateParameter = Nothing
		Private _ValorMovBase_MovFVinc_W As AggregateParameter = Nothing
		Private _NumMovFDesc_MovFVinc_W As AggregateParameter = Nothing
		Private _ValorMovDesc_MovFVinc_W As AggregateParameter = Nothing
		Private _Anexos_MovFVinc_W As AggregateParameter = Nothing
		Private _UsrCad_MovFVinc_W As AggregateParameter = Nothing
		Private _DataCad_MovFVinc_W As AggregateParameter = Nothing
		Private _TipoCalculo_MovFVinc_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the caches and flushes the query's aggregates, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_MovFVinc_W = Nothing
		_CodPes_MovFVinc_W = Nothing
		_MesMov_MovFVinc_W = Nothing
		_CodCTrab_MovFVinc_W = Nothing
		_NumMovFBase_MovFVinc_W = Nothing
		_ValorMovBase_MovFVinc_W = Nothing
		_NumMovFDesc_MovFVinc_W = Nothing
		_ValorMovDesc_MovFVinc_W = Nothing
		_Anexos_MovFVinc_W = Nothing
		_UsrCad_MovFVinc_W = Nothing
		_DataCad_MovFVinc_W = Nothing
		_TipoCalculo_MovFVinc_W = Nothing
				' Flushes every aggregate on the query, including ones registered directly through
				' TearOff and never cached here.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Owning entity, reached by both the clause and its tear-off.
		''' </summary>
		Private _entity As BusinessEntity
    End Class	

    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created once per entity, like Where, so cached aggregates persist across reads of
            ' Aggregate.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property

	''' <summary>
	''' Holds the entity's single AggregateClause once Aggregate has been read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT over all twelve columns.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As Command = New Command
		Dim sqlStr As New StringBuilder
		' sqlStr collects the bracketed column list and sqlStr2 the matching placeholders, and
		' both grow by one entry per parameter.
		Dim sqlStr2 As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The twelve parameters are appended in CreateParameters order, and that order decides
		' both the column list and which value binds to each placeholder.
		CreateParameters(cmd)
		Dim p As Parameter
		For Each p In cmd.Parameters
			sqlStr.Append("[")
			' Stripping "@" turns a parameter name such as "@NumCapRH_MovFVinc" into its column
			' name NumCapRH_MovFVinc.
			sqlStr.Append(p.Name.Replace("@",""))
			sqlStr.Append("],")
			' ADO binds "?" markers by position, so the value list lines up with the column list
			' only because both builders are filled in the same pass over the same collection.
			sqlStr2.Append("?,")
		Next			
		' The last character of each builder is cut to drop the trailing comma. This relies on
		' CreateParameters always adding parameters, because an empty builder would give a length
		' of -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " ", _
			me.QuerySource, sqlStr.ToString(0, sqlStr.Length - 1), sqlStr2.ToString(0, sqlStr2.Length - 1))
		' Example with the twelve parameters: the text becomes INSERT INTO [MovFuncVinculo]
		' ([NumCapRH_MovFVinc],[CodPes_MovFVinc],...,[TipoCalculo_MovFVinc]) VALUES (?,?,...,?),
		' with twelve markers and trailing spaces.
		Return cmd
	End Function
	
	''' <summary>
	''' The base class builds the UPDATE text from the same twelve parameters, so their order in
	''' CreateParameters also drives the update.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' GetSQLUpdate receives the whole collection, key parameters included, and returns the
		' statement text used as CommandText.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function		

	''' <summary>
	''' Only the four key parameters are bound. The text starts with their declarations and then
	''' deletes by the primary key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlStr As New StringBuilder
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The four key parameters are appended in NumCapRH, CodPes, MesMov, TipoCalculo order, the
		' same order LoadByPrimaryKey adds them to its dictionary.
		cmd.Parameters.Append(_MovFuncVinculo.Parameters.NumCapRH_MovFVinc)
		cmd.Parameters.Append(_MovFuncVinculo.Parameters.CodPes_MovFVinc)
		cmd.Parameters.Append(_MovFuncVinculo.Parameters.MesMov_MovFVinc)
		cmd.Parameters.Append(_MovFuncVinculo.Parameters.TipoCalculo_MovFVinc)
		' The declarations come from this command's own collection, so only the four key
		' parameters are declared.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' Appends to the declaration text. With the bracketed table name this gives DELETE FROM
		' [MovFuncVinculo] WHERE followed by the base class key predicate.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " & GetWherePrimaryKey()
		return cmd
	End Function

    ''' <summary>
    ''' Order matters here. The INSERT column and value lists follow this order, and so does the
    ''' update text. A new column has to be added here and in Parameters together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
    
			' The key columns sit at positions one, two, three and twelve, with the eight data
			' columns between them. Reordering these lines reorders the INSERT column list as
			' well.
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.NumCapRH_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.CodPes_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.MesMov_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.CodCTrab_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.NumMovFBase_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.ValorMovBase_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.NumMovFDesc_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.ValorMovDesc_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.Anexos_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.UsrCad_MovFVinc)
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.DataCad_MovFVinc)
			' TipoCalculo is last here even though it belongs to the key, so a new column appended
			' after it would also shift it in no way but would follow it in the INSERT text.
			cmd.Parameters.Append(_MovFuncVinculo.Parameters.TipoCalculo_MovFVinc)
			
    End Sub
    
    ''' <summary>
    ''' The four columns that make up the key. The key overloads of LoadByPrimaryKey and Delete take
    ''' these same four values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
	    ' Key order here is CodPes, MesMov, NumCapRH, TipoCalculo, unlike the NumCapRH-first order
	    ' used by the key load and delete parameters.
	    Return New String() {"CodPes_MovFVinc", "MesMov_MovFVinc", "NumCapRH_MovFVinc", "TipoCalculo_MovFVinc"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index. Example: Index 3 rewinds and advances three
    ''' times, landing on the fourth row. An Index of zero or below stays on the first row.
    ''' </summary>
    Public Sub [Item](Index As Integer)
		' Loop counter for the MoveNext calls.
		Dim lup as Integer
        ' An Index at or past RowCount advances RowCount - 1 times from the first row. This leaves
        ' the cursor on the last row instead of raising an error.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Example: RowCount 5 and Index 9 run lup from 0 to 3, four MoveNext calls, ending on
            ' the fifth row. With RowCount 1 the range 0 To -1 is empty and the cursor stays on
            ' the only row. With RowCount 0 the first branch is taken and only Rewind runs.
            For lup = 0 To RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            ' Always starts from the first row, so the position before the call has no effect on
            ' where the cursor ends.
            MyBase.Rewind()

            ' Example: Index 1 runs the loop once and ends on the second row, while Index 2 runs
            ' it twice.
            For lup = 0 To (Index - 1)
                MyBase.MoveNext()
            Next

        End If
    End Sub
	
    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins by alias, and adds conditions and result columns to
    ''' it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Holds the JoinParameter fetched by JoinsProxy. Every condition and result column added
        ''' through this clause goes onto that object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter itself rather than this clause, so
					' its properties read and write the join's condition dictionary directly.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		Public Sub AddResultColumn(ColumnName as String)
			' The column name is passed through unchanged, without alias qualification.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub


		''' <summary>
		''' Clears the join's conditions and the per-column caches together. Clearing only the
		''' dictionary would leave cached properties returning conditions no longer on the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._NumCapRH_MovFVinc_J = Nothing
			Me._CodPes_MovFVinc_J = Nothing
			Me._MesMov_MovFVinc_J = Nothing
			Me._CodCTrab_MovFVinc_J = Nothing
			Me._NumMovFBase_MovFVinc_J = Nothing
			Me._ValorMovBase_MovFVinc_J = Nothing
			Me._NumMovFDesc_MovFVinc_J = Nothing
			Me._ValorMovDesc_MovFVinc_J = Nothing
			Me._Anexos_MovFVinc_J = Nothing
			Me._UsrCad_MovFVinc_J = Nothing
			Me._DataCad_MovFVinc_J = Nothing
			Me._TipoCalculo_MovFVinc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, _
									ByVal ColumnParameter as Parameter, _
		                            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim FormattedColumnNameFromJoinedTable As String

            ' Without a source clause, the bare column name becomes the lookup key. Example:
            ' "@CodPes_MovFVinc" gives CodPes_MovFVinc.
            If FromJoinClause Is Nothing Then
                FormattedColumnNameFromJoinedTable = ColumnParameter.Name.Replace("@","")
            Else
                ' With a source clause, the name is qualified by that join's alias. Example: alias
                ' P and "@CodPes_MovFVinc" give [P].[CodPes_MovFVinc].
                FormattedColumnNameFromJoinedTable =  "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            Dim joincond As JoinCondition

            ' An existing condition under the same formatted name is returned as it stands. The
            ' Operand argument is then ignored, so a second call cannot change the operand of a
            ' condition already added.
            If Me._joinparameter.JoinConditions.ContainsKey(FormattedColumnNameFromJoinedTable) Then
                joincond = Me._joinparameter.JoinConditions(FormattedColumnNameFromJoinedTable)
            Else
                ' Unlike the tear-off conditions, this one passes Nothing instead of the table
                ' name as the last constructor argument.
                joincond = New JoinCondition(FormattedColumnNameFromJoinedTable, ColumnParameter,"", _
		                                Operand, false, Nothing, Nothing)
                ' Only newly built conditions are added, so at most one condition exists per
                ' formatted name.
                Me._joinparameter.AddJoinCondition(joincond)
            End If

            Return joincond
		End Function

		<ComVisible(False)> _
		Public class TearOffJoinParameter


            ''' <summary>
            ''' Receives the JoinParameter itself, whose JoinConditions dictionary the properties
            ''' below consult.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
		Public ReadOnly Property NumCapRH_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				' Looked up by column name first, so reading the same column twice returns the one
				' existing condition instead of adding a duplicate.
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.NumCapRH_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.NumCapRH_MovFVinc)
				Else
					' Built with Equal as the starting operand and the table name MovFuncVinculo
					' as the last argument, then handed to the join through AddJoinCondition.
					where = New JoinCondition(ColumnNames.NumCapRH_MovFVinc, Parameters.NumCapRH_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPes_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.CodPes_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.CodPes_MovFVinc)
				Else
					' Same lookup-or-create step for CodPes, keyed by the bare column name from
					' ColumnNames.
					where = New JoinCondition(ColumnNames.CodPes_MovFVinc, Parameters.CodPes_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property MesMov_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.MesMov_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.MesMov_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.MesMov_MovFVinc, Parameters.MesMov_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCTrab_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.CodCTrab_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.CodCTrab_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.CodCTrab_MovFVinc, Parameters.CodCTrab_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMovFBase_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.NumMovFBase_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.NumMovFBase_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.NumMovFBase_MovFVinc, Parameters.NumMovFBase_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorMovBase_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.ValorMovBase_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.ValorMovBase_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.ValorMovBase_MovFVinc, Parameters.ValorMovBase_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMovFDesc_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.NumMovFDesc_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.NumMovFDesc_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.NumMovFDesc_MovFVinc, Parameters.NumMovFDesc_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorMovDesc_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.ValorMovDesc_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.ValorMovDesc_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.ValorMovDesc_MovFVinc, Parameters.ValorMovDesc_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.Anexos_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.Anexos_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.Anexos_MovFVinc, Parameters.Anexos_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.UsrCad_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.UsrCad_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_MovFVinc, Parameters.UsrCad_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.DataCad_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.DataCad_MovFVinc)
				Else
					where = New JoinCondition(ColumnNames.DataCad_MovFVinc, Parameters.DataCad_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCalculo_MovFVinc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(_MovFuncVinculo.ColumnNames.TipoCalculo_MovFVinc) Then
					where = Me._clause.JoinConditions(_MovFuncVinculo.ColumnNames.TipoCalculo_MovFVinc)
				Else
					' TipoCalculo follows the same pattern, so repeated reads through any tear-off
					' over this join return one shared condition.
					where = New JoinCondition(ColumnNames.TipoCalculo_MovFVinc, Parameters.TipoCalculo_MovFVinc, "", WhereParameter.Operand.Equal, False, Nothing, "MovFuncVinculo")
					Me._clause.AddJoinCondition(where)					
				
				End If				
				
				Return where
			End Get
		End Property


            ''' <summary>
            ''' The join whose conditions these properties read and extend.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on each lookup, so
		''' this cache only covers reads through one instance. Duplicates across instances are
		''' avoided by the JoinParameter's own dictionary.
		''' </summary>
		Public ReadOnly Property NumCapRH_MovFVinc() As JoinCondition 
		Get
			' When this slot is empty the fetch goes through TearOff, which returns any condition
			' already on the join under this column name instead of adding one.
			If _NumCapRH_MovFVinc_J Is Nothing Then
					_NumCapRH_MovFVinc_J = TearOff.NumCapRH_MovFVinc
				End If
				Return _NumCapRH_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property CodPes_MovFVinc() As JoinCondition 
		Get
			If _CodPes_MovFVinc_J Is Nothing Then
					_CodPes_MovFVinc_J = TearOff.CodPes_MovFVinc
				End If
				Return _CodPes_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property MesMov_MovFVinc() As JoinCondition 
		Get
			If _MesMov_MovFVinc_J Is Nothing Then
					_MesMov_MovFVinc_J = TearOff.MesMov_MovFVinc
				End If
				Return _MesMov_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property CodCTrab_MovFVinc() As JoinCondition 
		Get
			If _CodCTrab_MovFVinc_J Is Nothing Then
					_CodCTrab_MovFVinc_J = TearOff.CodCTrab_MovFVinc
				End If
				Return _CodCTrab_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property NumMovFBase_MovFVinc() As JoinCondition 
		Get
			If _NumMovFBase_MovFVinc_J Is Nothing Then
					_NumMovFBase_MovFVinc_J = TearOff.NumMovFBase_MovFVinc
				End If
				Return _NumMovFBase_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property ValorMovBase_MovFVinc() As JoinCondition 
		Get
			If _ValorMovBase_MovFVinc_J Is Nothing Then
					_ValorMovBase_MovFVinc_J = TearOff.ValorMovBase_MovFVinc
				End If
				Return _ValorMovBase_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property NumMovFDesc_MovFVinc() As JoinCondition 
		Get
			If _NumMovFDesc_MovFVinc_J Is Nothing Then
					_NumMovFDesc_MovFVinc_J = TearOff.NumMovFDesc_MovFVinc
				End If
				Return _NumMovFDesc_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property ValorMovDesc_MovFVinc() As JoinCondition 
		Get
			If _ValorMovDesc_MovFVinc_J Is Nothing Then
					_ValorMovDesc_MovFVinc_J = TearOff.ValorMovDesc_MovFVinc
				End If
				Return _ValorMovDesc_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFVinc() As JoinCondition 
		Get
			If _Anexos_MovFVinc_J Is Nothing Then
					_Anexos_MovFVinc_J = TearOff.Anexos_MovFVinc
				End If
				Return _Anexos_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_MovFVinc() As JoinCondition 
		Get
			If _UsrCad_MovFVinc_J Is Nothing Then
					_UsrCad_MovFVinc_J = TearOff.UsrCad_MovFVinc
				End If
				Return _UsrCad_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_MovFVinc() As JoinCondition 
		Get
			If _DataCad_MovFVinc_J Is Nothing Then
					_DataCad_MovFVinc_J = TearOff.DataCad_MovFVinc
				End If
				Return _DataCad_MovFVinc_J
			End Get
		End Property

		Public ReadOnly Property TipoCalculo_MovFVinc() As JoinCondition 
		Get
			If _TipoCalculo_MovFVinc_J Is Nothing Then
					_TipoCalculo_MovFVinc_J = TearOff.TipoCalculo_MovFVinc
				End If
				Return _TipoCalculo_MovFVinc_J
			End Get
		End Property


		''' <summary>
		''' Cache slots emptied by ClearJoinConditions, together with the join's own conditions.
		''' </summary>
		Private _NumCapRH_MovFVinc_J As JoinCondition = Nothing
		Private _CodPes_MovFVinc_J As JoinCondition = Nothing
		Private _MesMov_MovFVinc_J As JoinCondition = Nothing
		Private _CodCTrab_MovFVinc_J As JoinCondition = Nothing
		Private _NumMovFBase_MovFVinc_J As JoinCondition = Nothing
		Private _ValorMovBase_MovFVinc_J As JoinCondition = Nothing
		Private _NumMovFDesc_MovFVinc_J As JoinCondition = Nothing
		Private _ValorMovDesc_MovFVinc_J As JoinCondition = Nothing
		Private _Anexos_MovFVinc_J As JoinCondition = Nothing
		Private _UsrCad_MovFVinc_J As JoinCondition = Nothing
		Private _DataCad_MovFVinc_J As JoinCondition = Nothing
		Private _TipoCalculo_MovFVinc_J As JoinCondition = Nothing	
		
		''' <summary>
		''' The join this clause wraps. AddJoinCondition also reads another clause's value here to
		''' get that join's alias.
		''' </summary>
		Private _joinparameter As JoinParameter

    End Class

    ''' <summary>
    ''' Nothing until Joins is first read. After that it is the one proxy that the query also holds.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
	
    ''' <summary>
    ''' The proxy is registered with the query only once, on first access. Later reads return the
    ''' same proxy, so joins added through it stay attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
		
            Return _joins
        End Get
    End Property

		''' <summary>
		''' One Field slot per column, handed to GetField by the column properties.
		''' </summary>
		Private fields As New MyFields()
		
		''' <summary>
		''' Holds one Field property per column. Each slot is passed to GetField, together with its
		''' column name, by the matching column property.
		''' </summary>
		Private class MyFields	
		
			
		''' <summary>
		''' Backing slot for NumCapRH. The setter is public inside MyFields, but MyFields itself is
		''' private to the entity.
		''' </summary>
		Private _NumCapRH_MovFVinc as Field 
		Public Property NumCapRH_MovFVinc() As Field
			Get
				Return Me._NumCapRH_MovFVinc
			End Get
			Set
				Me._NumCapRH_MovFVinc = Value
			End Set
		End Property


		Private _CodPes_MovFVinc as Field 
		Public Property CodPes_MovFVinc() As Field
			Get
				Return Me._CodPes_MovFVinc
			End Get
			Set
				Me._CodPes_MovFVinc = Value
			End Set
		End Property


		Private _MesMov_MovFVinc as Field 
		Public Property MesMov_MovFVinc() As Field
			Get
				Return Me._MesMov_MovFVinc
			End Get
			Set
				Me._MesMov_MovFVinc = Value
			End Set
		End Property


		Private _CodCTrab_MovFVinc as Field 
		Public Property CodCTrab_MovFVinc() As Field
			Get
				Return Me._CodCTrab_MovFVinc
			End Get
			Set
				Me._CodCTrab_MovFVinc = Value
			End Set
		End Property


		Private _NumMovFBase_MovFVinc as Field 
		Public Property NumMovFBase_MovFVinc() As Field
			Get
				Return Me._NumMovFBase_MovFVinc
			End Get
			Set
				Me._NumMovFBase_MovFVinc = Value
			End Set
		End Property


		Private _ValorMovBase_MovFVinc as Field 
		Public Property ValorMovBase_MovFVinc() As Field
			Get
				Return Me._ValorMovBase_MovFVinc
			End Get
			Set
				Me._ValorMovBase_MovFVinc = Value
			End Set
		End Property


		Private _NumMovFDesc_MovFVinc as Field 
		Public Property NumMovFDesc_MovFVinc() As Field
			Get
				Return Me._NumMovFDesc_MovFVinc
			End Get
			Set
				Me._NumMovFDesc_MovFVinc = Value
			End Set
		End Property


		Private _ValorMovDesc_MovFVinc as Field 
		Public Property ValorMovDesc_MovFVinc() As Field
			Get
				Return Me._ValorMovDesc_MovFVinc
			End Get
			Set
				Me._ValorMovDesc_MovFVinc = Value
			End Set
		End Property


		Private _Anexos_MovFVinc as Field 
		Public Property Anexos_MovFVinc() As Field
			Get
				Return Me._Anexos_MovFVinc
			End Get
			Set
				Me._Anexos_MovFVinc = Value
			End Set
		End Property


		Private _UsrCad_MovFVinc as Field 
		Public Property UsrCad_MovFVinc() As Field
			Get
				Return Me._UsrCad_MovFVinc
			End Get
			Set
				Me._UsrCad_MovFVinc = Value
			End Set
		End Property


		Private _DataCad_MovFVinc as Field 
		Public Property DataCad_MovFVinc() As Field
			Get
				Return Me._DataCad_MovFVinc
			End Get
			Set
				Me._DataCad_MovFVinc = Value
			End Set
		End Property


		Private _TipoCalculo_MovFVinc as Field 
		Public Property TipoCalculo_MovFVinc() As Field
			Get
				Return Me._TipoCalculo_MovFVinc
			End Get
			Set
				Me._TipoCalculo_MovFVinc = Value
			End Set
		End Property


		End Class
	
	
		'Validacao dos Dados
		Private Sub ValidaDados(objMovFuncVinculoInfo As MovFuncVinculoInfo)
		Try	
			
			' Validation consists only of the not-null checks below. AddNew, Insert and Alter all
			' run it before touching data.
			ValidaDadosNotNull(objMovFuncVinculoInfo)
		Catch
			' A bare Throw rethrows the original exception unchanged, so callers receive the
			' ExceptionValoresInvalidos raised by the not-null check.
			Throw
		End Try

		End Sub
		Private Sub ValidaDELETE(CodPes_MovFVinc as Integer, MesMov_MovFVinc as DateTime, NumCapRH_MovFVinc as Integer, TipoCalculo_MovFVinc as Byte)
		Try	
			

		Catch
			Throw
		End Try

		End Sub

	''' <summary>
	''' Collects every missing required field and throws once. Dates count as missing when they hold
	''' the default Date value, #12:00:00 AM#, which is midnight of 1 January of year 1. Strings
	''' count as missing only when Nothing, so an empty string passes. Numeric columns are not
	''' checked, so zero passes. Example: an unset MesMov and UsrCad give
	''' "MesMov_MovFVinc,UsrCad_MovFVinc," with a trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(objMovFuncVinculoInfo As MovFuncVinculoInfo)
		' Starts empty and grows by one "Name," entry per missing field, in the order MesMov,
		' CodCTrab, UsrCad, DataCad.
		Dim camposFaltantes As String =  ""
		Try	
			' A real date at midnight on 1 January of year 1 equals this literal and would also be
			' reported as missing.
			If objMovFuncVinculoInfo.MesMov_MovFVinc = #12:00:00 AM# Then
				camposFaltantes += "MesMov_MovFVinc,"
			End If
		
			If objMovFuncVinculoInfo.CodCTrab_MovFVinc Is Nothing Then
				camposFaltantes += "CodCTrab_MovFVinc,"
			End If
		 
			If objMovFuncVinculoInfo.UsrCad_MovFVinc Is Nothing Then
				camposFaltantes += "UsrCad_MovFVinc,"
			End If
		 
			If objMovFuncVinculoInfo.DataCad_MovFVinc = #12:00:00 AM# Then
				camposFaltantes += "DataCad_MovFVinc,"
			End If
		
			' Only a non-empty list raises, so a fully filled info leaves the method with nothing
			' thrown.
			If   camposFaltantes <> "" Then
				' The collected list goes in the second constructor argument, with an empty string
				' as the first.
				Throw New ExceptionValoresInvalidos("", camposFaltantes )
			End If
		Catch
			' Rethrows unchanged, which keeps the exception type and its field list intact for the
			' callers of AddNew, Insert and Alter.
			Throw
		End Try	
	End Sub
#Region "AddNew"
        '''<summary>
        '''    Add new record
        ''' </summary> 
	Public Overloads Sub AddNew(ByVal objMovFuncVinculoInfo As MovFuncVinculoInfo)
		' Validation runs before any row is added, so an invalid info leaves the row set
		' untouched.
		Try
			ValidaDados(objMovFuncVinculoInfo)
			' When rows are loaded, the key is looked up first. If a row with the same key exists,
			' the cursor sits on it and the assignments below overwrite it, so no duplicate row is
			' added. An empty set always gets a new row.
			If RowCount <> 0 Then
				' FindByPrimaryKey positions the cursor from the info's key fields. EOF afterwards
				' means no loaded row matched, so a fresh row is needed.
				FindByPrimaryKey(objMovFuncVinculoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Every column is assigned even when the key matched an existing row, so AddNew on a
			' known key replaces all of that row's values, including UsrCad and DataCad.
			Me.NumCapRH_MovFVinc = objMovFuncVinculoInfo.NumCapRH_MovFVinc			
			Me.CodPes_MovFVinc = objMovFuncVinculoInfo.CodPes_MovFVinc			
			Me.MesMov_MovFVinc = objMovFuncVinculoInfo.MesMov_MovFVinc			
			Me.CodCTrab_MovFVinc = objMovFuncVinculoInfo.CodCTrab_MovFVinc			
			Me.NumMovFBase_MovFVinc = objMovFuncVinculoInfo.NumMovFBase_MovFVinc			
			Me.ValorMovBase_MovFVinc = objMovFuncVinculoInfo.ValorMovBase_MovFVinc			
			' The three nullable columns carry null through as null instead of taking the info's
			' default values.
			If objMovFuncVinculoInfo.IsColumnNull(objMovFuncVinculoInfo.ColumnNames().NumMovFDesc_MovFVinc) Then
				Me.SetColumnNull(objMovFuncVinculoInfo.ColumnNames().NumMovFDesc_MovFVinc)
			Else	
				Me.NumMovFDesc_MovFVinc = objMovFuncVinculoInfo.NumMovFDesc_MovFVinc			
			End If				
			If objMovFuncVinculoInfo.IsColumnNull(objMovFuncVinculoInfo.ColumnNames().ValorMovDesc_MovFVinc) Then
				Me.SetColumnNull(objMovFuncVinculoInfo.ColumnNames().ValorMovDesc_MovFVinc)
			Else	
				Me.ValorMovDesc_MovFVinc = objMovFuncVinculoInfo.ValorMovDesc_MovFVinc			
			End If				
			If objMovFuncVinculoInfo.IsColumnNull(objMovFuncVinculoInfo.ColumnNames().Anexos_MovFVinc) Then
				Me.SetColumnNull(objMovFuncVinculoInfo.ColumnNames().Anexos_MovFVinc)
			Else	
				Me.Anexos_MovFVinc = objMovFuncVinculoInfo.Anexos_MovFVinc			
			End If				
			' UsrCad, DataCad and TipoCalculo are copied without a null check, so their info
			' values always reach the row.
			Me.UsrCad_MovFVinc = objMovFuncVinculoInfo.UsrCad_MovFVinc			
			Me.DataCad_MovFVinc = objMovFuncVinculoInfo.DataCad_MovFVinc			
			Me.TipoCalculo_MovFVinc = objMovFuncVinculoInfo.TipoCalculo_MovFVinc			
		Catch
			Throw
		End Try	
	End Sub
#End Region

#Region "Insert"
        '''<summary>
        '''    Insert record
        ''' </summary>
	Public Sub Insert(ByVal objMovFuncVinculoInfo As MovFuncVinculoInfo)
		Try
			' Validates before the base insert, so invalid input never reaches the database.
			ValidaDados(objMovFuncVinculoInfo)
			' Unlike AddNew, this leaves the loaded rows alone and hands the info to the base
			' Insert.
			MyBase.Insert(DirectCast(objMovFuncVinculoInfo, INFO))
		Catch
			Throw
		End Try	
	End Sub
#End Region

#Region "Alter"
        '''<summary>
        '''    modify record
        ''' </summary>
	Public Sub Alter(ByVal objMovFuncVinculoInfo As MovFuncVinculoInfo)
		Try
			' Validates before the base update, so invalid input never reaches the database.
			ValidaDados(objMovFuncVinculoInfo)		
			' Likewise, Alter does not update the loaded rows itself and passes the info to the
			' base Alter.
			MyBase.Alter(DirectCast(objMovFuncVinculoInfo, INFO))			
		Catch
			Throw
		End Try	
	End Sub	
#End Region
		

	

	
#Region "DELETE"
        '''<summary>
        '''    Delete record
        ''' </summary> 
	Public Sub Delete(CodPes_MovFVinc as Integer, MesMov_MovFVinc as DateTime, NumCapRH_MovFVinc as Integer, TipoCalculo_MovFVinc as Byte)
		Try
			ValidaDELETE(CodPes_MovFVinc, MesMov_MovFVinc, NumCapRH_MovFVinc, TipoCalculo_MovFVinc)			
			' Only the four key fields are filled. The other fields stay at their defaults.
			Dim objMovFuncVinculoInfo As New MovFuncVinculoInfo()
			objMovFuncVinculoInfo.NumCapRH_MovFVinc = NumCapRH_MovFVinc
			objMovFuncVinculoInfo.CodPes_MovFVinc = CodPes_MovFVinc
			objMovFuncVinculoInfo.MesMov_MovFVinc = MesMov_MovFVinc
			objMovFuncVinculoInfo.TipoCalculo_MovFVinc = TipoCalculo_MovFVinc
			' Routes to the info overload, which deletes in the database and then from any loaded
			' rows.
			Delete(objMovFuncVinculoInfo)
		Catch
			Throw
		End Try
	End Sub
#End Region

        '''<summary>
        '''    Delete record
        ''' </summary>
	Public Sub Delete(ByVal objMovFuncVinculoInfo As MovFuncVinculoInfo)
        Dim [entity] As MovFuncVinculo = New MovFuncVinculo
		Try
			ValidaDELETE(objMovFuncVinculoInfo.CodPes_MovFVinc, objMovFuncVinculoInfo.MesMov_MovFVinc, objMovFuncVinculoInfo.NumCapRH_MovFVinc, objMovFuncVinculoInfo.TipoCalculo_MovFVinc)
			' Deletes in the database first. The loaded rows are then brought in line.
			MyBase.Delete(DirectCast(objMovFuncVinculoInfo, INFO))
			' This runs only when rows are loaded. The cursor position and filter are saved, the
			' matching row is found by key and removed from the view, and AcceptChanges commits
			' that removal locally because the database row is already gone. Position and filter
			' are restored afterwards even when no row matched.
			If RowCount <> 0 Then

				ArmazenarPosicaoEFiltro()			
				Dim objMovFuncVinculoInfoAux As New MovFuncVinculoInfo()
				objMovFuncVinculoInfoAux.NumCapRH_MovFVinc = objMovFuncVinculoInfo.NumCapRH_MovFVinc
				objMovFuncVinculoInfoAux.CodPes_MovFVinc = objMovFuncVinculoInfo.CodPes_MovFVinc
				objMovFuncVinculoInfoAux.MesMov_MovFVinc = objMovFuncVinculoInfo.MesMov_MovFVinc
				objMovFuncVinculoInfoAux.TipoCalculo_MovFVinc = objMovFuncVinculoInfo.TipoCalculo_MovFVinc
				' The auxiliary info carries only the four key fields copied from the caller's
				' info, and the lookup uses it instead of the full info.
				FindByPrimaryKey(objMovFuncVinculoInfoAux)
				If Not Me.DefaultView.EOF Then				
					Me.DefaultView.Delete()
					AcceptChanges()
				End If
				' Restores the saved position and filter whether or not a row was removed, so the
				' caller's view of the rows is kept.
				RestaurarPosicaoFiltro()
			End If
		Catch
			Throw
		End Try
	End Sub

		''' <summary>
		''' Copies the current row into a new info. The copy is skipped when EOF or BOF is true,
		''' which means no row is current. In that case the returned info holds defaults.
		''' </summary>
		Public Function GetInfoData() as MovFuncVinculoInfo
		' Always returns a new info object, so later changes to it do not reach the entity's row.
		Dim objMovFuncVinculoInfo As New MovFuncVinculoInfo()
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then	
				
				' Values are read through the typed properties, so they reflect the current row
				' including any unsaved assignments.
				objMovFuncVinculoInfo.NumCapRH_MovFVinc = NumCapRH_MovFVinc				
				objMovFuncVinculoInfo.CodPes_MovFVinc = CodPes_MovFVinc				
				objMovFuncVinculoInfo.MesMov_MovFVinc = MesMov_MovFVinc				
				objMovFuncVinculoInfo.CodCTrab_MovFVinc = CodCTrab_MovFVinc				
				objMovFuncVinculoInfo.NumMovFBase_MovFVinc = NumMovFBase_MovFVinc				
				objMovFuncVinculoInfo.ValorMovBase_MovFVinc = ValorMovBase_MovFVinc				
				' A null nullable column leaves the matching info field at its default.
				If Not IsColumnNull(MovFuncVinculo.ColumnNames.NumMovFDesc_MovFVinc) Then
					objMovFuncVinculoInfo.NumMovFDesc_MovFVinc = NumMovFDesc_MovFVinc				
				End If	
				If Not IsColumnNull(MovFuncVinculo.ColumnNames.ValorMovDesc_MovFVinc) Then
					objMovFuncVinculoInfo.ValorMovDesc_MovFVinc = ValorMovDesc_MovFVinc				
				End If	
				If Not IsColumnNull(MovFuncVinculo.ColumnNames.Anexos_MovFVinc) Then
					objMovFuncVinculoInfo.Anexos_MovFVinc = Anexos_MovFVinc				
				End If	
				' These last three columns are copied without a null check, like the first six.
				objMovFuncVinculoInfo.UsrCad_MovFVinc = UsrCad_MovFVinc				
				objMovFuncVinculoInfo.DataCad_MovFVinc = DataCad_MovFVinc				
				objMovFuncVinculoInfo.TipoCalculo_MovFVinc = TipoCalculo_MovFVinc				
		End If			
		' With no current row, such as an empty set or a cursor moved past the end, the caller
		' gets an info holding defaults, which ValidaDadosNotNull would report as missing MesMov,
		' CodCTrab, UsrCad and DataCad.
		Return objMovFuncVinculoInfo
		End Function

#Region "Parameters"
    ''' <summary>
    ''' Each getter calls CriaADODBAParameter on every access instead of returning a stored
    ''' instance. Names carry "@". INSERT and joins strip the "@" to get the column name, so each
    ''' name after "@" must equal its column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumCapRH_MovFVinc As Parameter
            Get
                ' Integer columns pass SqlDbType.Int with a size of 0. The same pattern holds for
                ' the DateTime and TinyInt columns below.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_MovFVinc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_MovFVinc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_MovFVinc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesMov_MovFVinc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesMov_MovFVinc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCTrab_MovFVinc As Parameter
            Get
                ' Text parameter with 2 passed as the size argument.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCTrab_MovFVinc", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property NumMovFBase_MovFVinc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMovFBase_MovFVinc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMovBase_MovFVinc As Parameter
            Get
                ' The two amount columns are bound with adDouble and a size of 18 and 6, unlike
                ' the other columns, which use SqlDbType.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMovBase_MovFVinc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property NumMovFDesc_MovFVinc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMovFDesc_MovFVinc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMovDesc_MovFVinc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMovDesc_MovFVinc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_MovFVinc As Parameter
            Get
                ' TinyInt matches the Byte type of the Anexos property.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_MovFVinc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_MovFVinc As Parameter
            Get
                ' Text parameter with 8 passed as the size argument.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_MovFVinc", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_MovFVinc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_MovFVinc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCalculo_MovFVinc As Parameter
            Get
                ' TinyInt matches the Byte type of TipoCalculo, the last parameter appended by
                ' CreateParameters.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCalculo_MovFVinc", SqlDbType.TinyInt, 0)
            End Get
        End Property	

    End Class
#End Region

#Region "MovFuncVinculoColumnNames"
    ''' <summary>
    ''' COM-visible copy of ColumnNames for ASP callers. Each property returns the matching
    ''' constant.
    ''' </summary>
    <ComClass()>
    Public Class MovFuncVinculoColumnNames

        Public ReadOnly Property NumCapRH_MovFVinc As String
            Get
                ' Returns the ColumnNames constant instead of its own literal, so this list and
                ' ColumnNames cannot hold different names.
                Return _MovFuncVinculo.ColumnNames.NumCapRH_MovFVinc
            End Get
        End Property

        Public ReadOnly Property CodPes_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.CodPes_MovFVinc
            End Get
        End Property

        Public ReadOnly Property MesMov_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.MesMov_MovFVinc
            End Get
        End Property

        Public ReadOnly Property CodCTrab_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.CodCTrab_MovFVinc
            End Get
        End Property

        Public ReadOnly Property NumMovFBase_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.NumMovFBase_MovFVinc
            End Get
        End Property

        Public ReadOnly Property ValorMovBase_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.ValorMovBase_MovFVinc
            End Get
        End Property

        Public ReadOnly Property NumMovFDesc_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.NumMovFDesc_MovFVinc
            End Get
        End Property

        Public ReadOnly Property ValorMovDesc_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.ValorMovDesc_MovFVinc
            End Get
        End Property

        Public ReadOnly Property Anexos_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.Anexos_MovFVinc
            End Get
        End Property

        Public ReadOnly Property UsrCad_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.UsrCad_MovFVinc
            End Get
        End Property

        Public ReadOnly Property DataCad_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.DataCad_MovFVinc
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_MovFVinc As String
            Get
                Return _MovFuncVinculo.ColumnNames.TipoCalculo_MovFVinc
            End Get
        End Property	

    End Class
#End Region

#Region "Local ColumnNames"
    ''' <summary>
    ''' Column name constants. Each one equals its parameter name without the "@".
    ''' </summary>
    <ComVisible(False)> _
     Public Class ColumnNames
        ''' <summary>
        ''' These constants are the keys for IsColumnNull, SetColumnNull and the tear-off join
        ''' condition lookups, so they must match the literals passed to GetField.
        ''' </summary>
        Public Const NumCapRH_MovFVinc As String = "NumCapRH_MovFVinc"
        Public Const CodPes_MovFVinc As String = "CodPes_MovFVinc"
        Public Const MesMov_MovFVinc As String = "MesMov_MovFVinc"
        Public Const CodCTrab_MovFVinc As String = "CodCTrab_MovFVinc"
        Public Const NumMovFBase_MovFVinc As String = "NumMovFBase_MovFVinc"
        Public Const ValorMovBase_MovFVinc As String = "ValorMovBase_MovFVinc"
        Public Const NumMovFDesc_MovFVinc As String = "NumMovFDesc_MovFVinc"
        Public Const ValorMovDesc_MovFVinc As String = "ValorMovDesc_MovFVinc"
        Public Const Anexos_MovFVinc As String = "Anexos_MovFVinc"
        Public Const UsrCad_MovFVinc As String = "UsrCad_MovFVinc"
        Public Const DataCad_MovFVinc As String = "DataCad_MovFVinc"
        Public Const TipoCalculo_MovFVinc As String = "TipoCalculo_MovFVinc"
    End Class
#End Region

	
	''' <summary>
	''' The indexer builds a new JoinClause over the stored JoinParameter on every lookup. It
	''' returns Nothing when no join has that alias, so callers must check for Nothing.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Default property, so Joins("alias") reaches it without naming Fields.
		''' </summary>
		Default Public ReadOnly Property Fields(ByVal JoinedAlias As String) As JoinClause
			Get
                ' Contains is checked first, so an unknown alias yields Nothing rather than
                ' reaching Item.
                If (MyBase.Contains(JoinedAlias)) Then
                    Dim jp As JoinParameter = MyBase.Item(JoinedAlias)
                    ' Each call wraps the same stored JoinParameter in a new JoinClause, so its
                    ' per-column caches start empty while the conditions already on the join
                    ' remain.
                    Return New JoinClause(jp)
                Else
                    Return Nothing
                End If
			End Get
		End Property
	End Class

End Class
