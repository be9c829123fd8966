' Provides a data-access entity for the Logradouro table on top of SqlClientEntity. It maps seven
' columns to typed and string properties, builds parameterized ADO commands for insert, update and
' delete, and exposes fluent Where, Aggregate and Joins builders. Each builder is created lazily
' on first access and keeps a reference back to this entity, so the parameters it produces are
' registered directly on the entity's Query. Column access goes through the ColumnNames constants,
' while Parameters builds a fresh ADO parameter every time it is read. The LogradouroInfo methods
' copy values between an info object and the current row, validating first and keeping nulls as
' nulls.
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Being MustInherit, this class is used through a derived type. QuerySource, set in the
''' constructor, is the table name spliced into every SQL string below and passed with every Where
''' registration.
''' </summary>
Public MustInherit Class _Logradouro
	Inherits SqlClientEntity


#Region" Where Clause "

       ''' <summary>
       ''' Caches one WhereParameter per column, so reading Where.CEP_Logr twice returns the same
       ''' object and registers only one condition. The uncached path is TearOff. The entity it
       ''' holds is the one passed in by the outer Where property.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
       Public Class WhereClause

           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub
           
           ''' <summary>
           ''' Created once per clause and shared by every column property; unlike those properties,
           ''' its own members do not cache.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffWhereParameter
               Get
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffWhereParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           ''' <summary>
           ''' Every read of a property here builds a new WhereParameter with the Equal operand and
           ''' adds it to the entity's Query. Reading TearOff.Num_logr twice therefore adds two
           ''' separate conditions on the same column, each with its own value to set.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisible(False)>
           Public Class TearOffWhereParameter

               Public Sub New(ByVal clause As WhereClause)
                   Me._clause = clause
               End Sub
           
		
               Public ReadOnly Property Num_logr() As WhereParameter
                   Get
                       ' The condition pairs the column constant with a newly built ADO parameter
                       ' and is registered under the entity's QuerySource, so with the default
                       ' constructor it is filed under "Logradouro".
                       Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_logr, Parameters.Num_logr, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                       Return param
                   End Get
               End Property

               Public ReadOnly Property Desc_Logr() As WhereParameter
                   Get
                       Dim param As WhereParameter = New WhereParameter(ColumnNames.Desc_Logr, Parameters.Desc_Logr, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                       Return param
                   End Get
               End Property

               Public ReadOnly Property CEP_Logr() As WhereParameter
                   Get
                       Dim param As WhereParameter = New WhereParameter(ColumnNames.CEP_Logr, Parameters.CEP_Logr, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                       Return param
                   End Get
               End Property

               Public ReadOnly Property UsrCad_logr() As WhereParameter
                   Get
                       Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrCad_logr, Parameters.UsrCad_logr, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                       Return param
                   End Get
               End Property

               Public ReadOnly Property DataCad_logr() As WhereParameter
                   Get
                       Dim param As WhereParameter = New WhereParameter(ColumnNames.DataCad_logr, Parameters.DataCad_logr, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                       Return param
                   End Get
               End Property

               Public ReadOnly Property AtInat_logr() As WhereParameter
                   Get
                       Dim param As WhereParameter = New WhereParameter(ColumnNames.AtInat_logr, Parameters.AtInat_logr, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                       Return param
                   End Get
               End Property

               Public ReadOnly Property SiglaCaixa_logr() As WhereParameter
                   Get
                       Dim param As WhereParameter = New WhereParameter(ColumnNames.SiglaCaixa_logr, Parameters.SiglaCaixa_logr, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                       Return param
                   End Get
               End Property


               Private _clause as WhereClause
           End Class

           ''' <summary>
           ''' The first read takes a parameter from TearOff, which also registers it. Later reads
           ''' return the cached object and add nothing until WhereClauseReset clears the slot.
           ''' </summary>
           Public ReadOnly Property Num_logr() As WhereParameter 
               Get
                   If _Num_logr_W Is Nothing Then
                       _Num_logr_W = TearOff.Num_logr
                   End If
                   Return _Num_logr_W
               End Get
           End Property

           Public ReadOnly Property Desc_Logr() As WhereParameter 
               Get
                   If _Desc_Logr_W Is Nothing Then
                       _Desc_Logr_W = TearOff.Desc_Logr
                   End If
                   Return _Desc_Logr_W
               End Get
           End Property

           Public ReadOnly Property CEP_Logr() As WhereParameter 
               Get
                   If _CEP_Logr_W Is Nothing Then
                       _CEP_Logr_W = TearOff.CEP_Logr
                   End If
                   Return _CEP_Logr_W
               End Get
           End Property

           Public ReadOnly Property UsrCad_logr() As WhereParameter 
               Get
                   If _UsrCad_logr_W Is Nothing Then
                       _UsrCad_logr_W = TearOff.UsrCad_logr
                   End If
                   Return _UsrCad_logr_W
               End Get
           End Property

           Public ReadOnly Property DataCad_logr() As WhereParameter 
               Get
                   If _DataCad_logr_W Is Nothing Then
                       _DataCad_logr_W = TearOff.DataCad_logr
                   End If
                   Return _DataCad_logr_W
               End Get
           End Property

           Public ReadOnly Property AtInat_logr() As WhereParameter 
               Get
                   If _AtInat_logr_W Is Nothing Then
                       _AtInat_logr_W = TearOff.AtInat_logr
                   End If
                   Return _AtInat_logr_W
               End Get
           End Property

           Public ReadOnly Property SiglaCaixa_logr() As WhereParameter 
               Get
                   If _SiglaCaixa_logr_W Is Nothing Then
                       _SiglaCaixa_logr_W = TearOff.SiglaCaixa_logr
                   End If
                   Return _SiglaCaixa_logr_W
               End Get
           End Property

           ''' <summary>
           ''' Both halves are needed. Nulling only the caches would leave the old conditions in the
           ''' Query. Flushing only would leave cached parameters that are no longer registered, so
           ''' later reads would hand back objects that no longer affect the query.
           ''' </summary>
           Public Sub WhereClauseReset()

			_Num_logr_W = Nothing
			_Desc_Logr_W = Nothing
			_CEP_Logr_W = Nothing
			_UsrCad_logr_W = Nothing
			_DataCad_logr_W = Nothing
			_AtInat_logr_W = Nothing
			_SiglaCaixa_logr_W = Nothing
				Me._entity.Query.FlushWhereParameters()

           End Sub
       
		''' <summary>
		''' Backing slots for the cached properties; Nothing means the column has not been requested
		''' since the last reset.
		''' </summary>
		Private _Num_logr_W As WhereParameter = Nothing
		Private _Desc_Logr_W As WhereParameter = Nothing
		Private _CEP_Logr_W As WhereParameter = Nothing
		Private _UsrCad_logr_W As WhereParameter = Nothing
		Private _DataCad_logr_W As WhereParameter = Nothing
		Private _AtInat_logr_W As WhereParameter = Nothing
		Private _SiglaCaixa_logr_W As WhereParameter = Nothing

           Private _entity As BusinessEntity
           Private _tearOff As TearOffWhereParameter
       End Class

	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. The column properties cache, TearOff creates
	''' and registers a new AggregateParameter on every read, and AggregateClauseReset empties both
	''' the caches and the Query's aggregate list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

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

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Num_logr() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_logr, Parameters.Num_logr)
					' Unlike the Where tear-off, registration here passes only the parameter and
					' no query source.
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Desc_Logr() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Desc_Logr, Parameters.Desc_Logr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CEP_Logr() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CEP_Logr, Parameters.CEP_Logr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrCad_logr() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_logr, Parameters.UsrCad_logr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataCad_logr() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_logr, Parameters.DataCad_logr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property AtInat_logr() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_logr, Parameters.AtInat_logr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property SiglaCaixa_logr() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.SiglaCaixa_logr, Parameters.SiglaCaixa_logr)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property


			Private _clause as AggregateClause
		End Class


        ''' <summary>
        ''' Same caching rule as the Where clause: one registration per column until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_logr() As AggregateParameter 
            Get
                If _Num_logr_W Is Nothing Then
                    _Num_logr_W = TearOff.Num_logr
                End If
                Return _Num_logr_W
            End Get
        End Property

        Public ReadOnly Property Desc_Logr() As AggregateParameter 
            Get
                If _Desc_Logr_W Is Nothing Then
                    _Desc_Logr_W = TearOff.Desc_Logr
                End If
                Return _Desc_Logr_W
            End Get
        End Property

        Public ReadOnly Property CEP_Logr() As AggregateParameter 
            Get
                If _CEP_Logr_W Is Nothing Then
                    _CEP_Logr_W = TearOff.CEP_Logr
                End If
                Return _CEP_Logr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_logr() As AggregateParameter 
            Get
                If _UsrCad_logr_W Is Nothing Then
                    _UsrCad_logr_W = TearOff.UsrCad_logr
                End If
                Return _UsrCad_logr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_logr() As AggregateParameter 
            Get
                If _DataCad_logr_W Is Nothing Then
                    _DataCad_logr_W = TearOff.DataCad_logr
                End If
                Return _DataCad_logr_W
            End Get
        End Property

        Public ReadOnly Property AtInat_logr() As AggregateParameter 
            Get
                If _AtInat_logr_W Is Nothing Then
                    _AtInat_logr_W = TearOff.AtInat_logr
                End If
                Return _AtInat_logr_W
            End Get
        End Property

        Public ReadOnly Property SiglaCaixa_logr() As AggregateParameter 
            Get
                If _SiglaCaixa_logr_W Is Nothing Then
                    _SiglaCaixa_logr_W = TearOff.SiglaCaixa_logr
                End If
                Return _SiglaCaixa_logr_W
            End Get
        End Property

		''' <summary>
		''' Clears the seven caches before flushing, so the next property read creates and registers
		''' a fresh parameter instead of returning one the Query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_logr_W = Nothing
			_Desc_Logr_W = Nothing
			_CEP_Logr_W = Nothing
			_UsrCad_logr_W = Nothing
			_DataCad_logr_W = Nothing
			_AtInat_logr_W = Nothing
			_SiglaCaixa_logr_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Num_logr_W As AggregateParameter = Nothing
		Private _Desc_Logr_W As AggregateParameter = Nothing
		Private _CEP_Logr_W As AggregateParameter = Nothing
		Private _UsrCad_logr_W As AggregateParameter = Nothing
		Private _DataCad_logr_W As AggregateParameter = Nothing
		Private _AtInat_logr_W As AggregateParameter = Nothing
		Private _SiglaCaixa_logr_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
	End Class

#End Region

	''' <summary>
	''' One Field slot per column, handed to GetField together with the column name by each mapping
	''' property.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		Me.QuerySource = "Logradouro"
	End Sub

	''' <summary>
	''' Adds a blank row through the base. This is distinct from the Overloads
	''' AddNew(LogradouroInfo), which may reuse an existing row instead.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Passes a null parameter list with a plain text command, so every row and column of the table
	''' is requested; the Boolean is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_logr As Int32) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
		Dim whereText As String = ""
				
		paramList.Add(_Logradouro.Parameters.Num_logr,Num_logr)

	Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
	' whereText is still empty here, so the string ends in "WHERE ". The predicate assigned on the
	' next line is appended only inside the LoadFromSql call.
	query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereText
	whereText = Me.GetWherePrimaryKey()

	Return MyBase.LoadFromSql(query & whereText, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Returns one shared LogradouroColumnNames per entity, created on first call. That class is
	''' exposed to COM, while the ColumnNames constants class is marked not COM-visible.
	''' </summary>
	Public Function ColumnNamesCOM() As LogradouroColumnNames
		If _LogradouroColumnNamesCOM Is Nothing Then
			_LogradouroColumnNamesCOM = New LogradouroColumnNames()
		End If			
   		Return _LogradouroColumnNamesCOM
	End Function
	Private _LogradouroColumnNamesCOM As LogradouroColumnNames

#Region "Mapping Columns"


	''' <summary>
	''' Every typed property resolves its column through GetField with both the Field slot and the
	''' column name, then converts with the matching base getter or setter.
	''' </summary>
	Public Overridable Property Num_logr As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_logr, ColumnNames.Num_logr))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_logr, ColumnNames.Num_logr), Value)
		End Set
	End Property

	Public Overridable Property Desc_Logr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Desc_Logr, ColumnNames.Desc_Logr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Desc_Logr, ColumnNames.Desc_Logr), Value)
		End Set
	End Property

	Public Overridable Property CEP_Logr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CEP_Logr, ColumnNames.CEP_Logr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CEP_Logr, ColumnNames.CEP_Logr), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_logr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_logr, ColumnNames.UsrCad_logr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_logr, ColumnNames.UsrCad_logr), Value)
		End Set
	End Property

	Public Overridable Property DataCad_logr As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_logr, ColumnNames.DataCad_logr))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_logr, ColumnNames.DataCad_logr), Value)
		End Set
	End Property

	Public Overridable Property AtInat_logr As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.AtInat_logr, ColumnNames.AtInat_logr))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.AtInat_logr, ColumnNames.AtInat_logr), Value)
		End Set
	End Property

	Public Overridable Property SiglaCaixa_logr As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.SiglaCaixa_logr, ColumnNames.SiglaCaixa_logr))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.SiglaCaixa_logr, ColumnNames.SiglaCaixa_logr), Value)
		End Set
	End Property


#End Region

#Region "String Mapping Columns"

	''' <summary>
	''' The s_ properties give a string view that maps null to an empty string in both directions. A
	''' null column reads as "", and writing "" stores a database null. In VB, Nothing compares
	''' equal to String.Empty, so assigning Nothing also nulls the column. Any other text is
	''' converted by SetIntegerAsString and stored through Num_logr, so "42" ends up as the integer
	''' 42.
	''' </summary>
	Public Overridable Property s_Num_logr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_logr) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_logr, ColumnNames.Num_logr))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_logr)
			Else
				' Assigning through the typed property reuses its GetField and SetInteger path
				' rather than writing the field directly.
				Me.Num_logr =  MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Desc_Logr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Desc_Logr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_Logr, ColumnNames.Desc_Logr))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Desc_Logr)
			Else
				Me.Desc_Logr =  MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CEP_Logr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CEP_Logr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CEP_Logr, ColumnNames.CEP_Logr))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CEP_Logr)
			Else
				Me.CEP_Logr =  MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_logr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_logr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_logr, ColumnNames.UsrCad_logr))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_logr)
			Else
				Me.UsrCad_logr =  MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text format accepted and produced for the date is decided by the base
	''' GetDateTimeAsString and SetDateTimeAsString, not here.
	''' </summary>
	Public Overridable Property s_DataCad_logr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_logr) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_logr, ColumnNames.DataCad_logr))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_logr)
			Else
				Me.DataCad_logr =  MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same rule for the bit column: "" stores null, and any other text goes through
	''' SetBooleanAsString into AtInat_logr.
	''' </summary>
	Public Overridable Property s_AtInat_logr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_logr) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AtInat_logr, ColumnNames.AtInat_logr))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_logr)
			Else
				Me.AtInat_logr =  MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_SiglaCaixa_logr As String
		Get
			If MyBase.IsColumnNull(ColumnNames.SiglaCaixa_logr) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.SiglaCaixa_logr, ColumnNames.SiglaCaixa_logr))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.SiglaCaixa_logr)
			Else
				Me.SiglaCaixa_logr =  MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region	

	''' <summary>
	''' Lazily creates one WhereClause bound to this entity; all later reads share it and its cached
	''' parameters.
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
	''' The brackets are needed because Aggregate is a VB keyword. The clause is created once and
	''' reused, like Where.
	''' </summary>
	Public ReadOnly Property [Aggregate]() As AggregateClause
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
       ''' Column list and placeholder list come from the same loop over the parameters, so their
       ''' order always matches. With the seven parameters from CreateParameters, the text is INSERT
       ''' INTO [Logradouro] ([Num_logr],[Desc_Logr],...,[SiglaCaixa_logr]) VALUES (?,?,?,?,?,?,?).
       ''' Each column name is the parameter name with "@" removed.
       ''' </summary>
       Protected Overloads Overrides Function GetInsertCommand() As Command

	Dim cmd as Command = new Command()

	Dim fldName As StringBuilder = new StringBuilder()
	Dim fldValues As StringBuilder = new StringBuilder()

	cmd.CommandType = CommandTypeEnum.adCmdText

	Me.CreateParameters(cmd)

	Dim p As Parameter
	For Each p In cmd.Parameters
		fldName.Append("[")
		fldName.Append( p.Name.Replace("@", "") )
		fldName.Append("],")

		fldValues.Append("?,")
	Next

	' ToString(0, Length - 1) drops the trailing comma left by the loop. The builders are never
	' empty here, because CreateParameters always appends seven parameters.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , Me.QuerySource, fldName.ToString(0, fldName.Length - 1),  fldValues.ToString(0, fldValues.Length - 1))

	Return cmd

       End Function

       ''' <summary>
       ''' Gets the same seven parameters as the insert and leaves the SQL text to the base
       ''' GetSQLUpdate, which receives the parameter collection.
       ''' </summary>
       Protected Overloads Overrides Function GetUpdateCommand() As Command

	Dim cmd As Command = new Command()
	cmd.CommandType = CommandTypeEnum.adCmdText

	Me.CreateParameters(cmd)
	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

	Return cmd

       End Function

       ''' <summary>
       ''' Binds only the key parameter. The text is the declaration produced from that parameter,
       ''' followed by DELETE with the key predicate from GetWherePrimaryKey.
       ''' </summary>
       Protected Overloads Overrides Function GetDeleteCommand() As Command
               
           Dim cmd As Command = new Command()
           cmd.CommandType = CommandTypeEnum.adCmdText


		cmd.Parameters.Append(Parameters.Num_logr)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()


           Return cmd

       End Function

       ''' <summary>
       ''' The append order defines the column and placeholder order in GetInsertCommand. Each
       ''' Parameters property builds a new object, so every command gets its own parameter
       ''' instances.
       ''' </summary>
       Private Sub CreateParameters(cmd As Command)


			cmd.Parameters.Append(Parameters.Num_logr)
			cmd.Parameters.Append(Parameters.Desc_Logr)
			cmd.Parameters.Append(Parameters.CEP_Logr)
			cmd.Parameters.Append(Parameters.UsrCad_logr)
			cmd.Parameters.Append(Parameters.DataCad_logr)
			cmd.Parameters.Append(Parameters.AtInat_logr)
			cmd.Parameters.Append(Parameters.SiglaCaixa_logr)

       End Sub

	''' <summary>
	''' Returns a fresh one-element array naming Num_logr, the same column that LoadByPrimaryKey and
	''' GetDeleteCommand bind as their only parameter.
	''' </summary>
	Protected overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_logr"}

	End Function

	
	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. Index 3 gives Rewind and then
	''' three MoveNext calls, which lands on the fourth row. An index of zero or less lands on
	''' the first row. An index of RowCount or more steps RowCount - 1 times, ending on the
	''' last row. The cost grows with the index, because every call starts again from the first
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With an empty set RowCount is 0, so any index of 0 or more takes this branch. Rewind
		' runs, and the loop from 0 to -2 does not execute.
		If Index >= MyBase.RowCount Then
			Me.Rewind()

			Dim i As Integer
			For i = 0 To MyBase.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()

				Dim i As Integer
				For i = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If
	End Sub


	''' <summary>
	''' Creates the proxy and hands it to Query.SetJoins only on first access, so the Query and this
	''' property keep referring to the same list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If ReferenceEquals(_joins, Nothing) Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing


#Region "Manipulação de Dados"
	''' <summary>
	''' Validation entry point shared by AddNew, Insert and Alter. Throw without an argument
	''' rethrows the caught exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(objLogradouroInfo  As LogradouroInfo )
	'Logradouro
		Try

			'Validações de campos Not Null	
			Me.ValidaDadosNotNull (objLogradouroInfo )	

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Num_logr As Integer)
	End	Sub

	''' <summary>
	''' Throws ExceptionValoresInvalidos carrying Msg only when Msg is non-empty; the catch passes
	''' it up unchanged to ValidaDados.
	''' </summary>
	Private sub ValidaDadosNotNull(objLogradouroInfo As LogradouroInfo ) 
	'Logradouro	
		Dim Msg As String = ""

		Try
			'-------------------------------------------------------------
			'Validações de campos ObrigatÛrios	
			'-------------------------------------------------------------		
			If Msg <> "" Then
				Throw new ExceptionValoresInvalidos("", Msg)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Works as an upsert on the loaded rows. When the set has rows, FindByPrimaryKey looks for the
	''' info's key, and a new row is added only if the search ends at EOF; otherwise the found row
	''' is overwritten. With an empty set a row is always added. For example, info with Num_logr 7
	''' already loaded updates that row, while an absent key 8 gets a new row.
	''' </summary>
	Public Overloads Sub AddNew(objLogradouroInfo As LogradouroInfo)
	
	Try

		ValidaDados(objLogradouroInfo)
		'Se n√£o houverem dados nao e' necessario essa verificacao
		If Not(MyBase.RowCount()  = 0)
			MyBase.FindByPrimaryKey(objLogradouroInfo)
			'Se nao foi encontrado
			If Me.DefaultView.EOF
				MyBase.AddNew()
			End If
		Else
			 MyBase.AddNew()
		End If

		' Num_logr and AtInat_logr are copied without a null check. Each other column becomes null
		' here when it is null in the info, so nulls survive the copy instead of turning into
		' default values.
		Me.Num_logr = objLogradouroInfo.Num_logr 
			If objLogradouroInfo.IsColumnNull(objLogradouroInfo.ColumnNames.Desc_Logr) Then
				MyBase.SetColumnNull(objLogradouroInfo.ColumnNames.Desc_Logr)
			Else
				Me.Desc_Logr = objLogradouroInfo.Desc_Logr 
			End If
			If objLogradouroInfo.IsColumnNull(objLogradouroInfo.ColumnNames.CEP_Logr) Then
				MyBase.SetColumnNull(objLogradouroInfo.ColumnNames.CEP_Logr)
			Else
				Me.CEP_Logr = objLogradouroInfo.CEP_Logr 
			End If
			If objLogradouroInfo.IsColumnNull(objLogradouroInfo.ColumnNames.UsrCad_logr) Then
				MyBase.SetColumnNull(objLogradouroInfo.ColumnNames.UsrCad_logr)
			Else
				Me.UsrCad_logr = objLogradouroInfo.UsrCad_logr 
			End If
			If objLogradouroInfo.IsColumnNull(objLogradouroInfo.ColumnNames.DataCad_logr) Then
				MyBase.SetColumnNull(objLogradouroInfo.ColumnNames.DataCad_logr)
			Else
				Me.DataCad_logr = objLogradouroInfo.DataCad_logr 
			End If
		Me.AtInat_logr = objLogradouroInfo.AtInat_logr 
			If objLogradouroInfo.IsColumnNull(objLogradouroInfo.ColumnNames.SiglaCaixa_logr) Then
				MyBase.SetColumnNull(objLogradouroInfo.ColumnNames.SiglaCaixa_logr)
			Else
				Me.SiglaCaixa_logr = objLogradouroInfo.SiglaCaixa_logr 
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, so an info that fails validation never reaches the base Insert.
	''' </summary>
	Public Sub Insert(objLogradouroInfo As LogradouroInfo)
		Try

			ValidaDados(objLogradouroInfo)
			MyBase.Insert(objLogradouroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Same validate-then-delegate order as Insert, ending in the base Alter.
	''' </summary>
	Public Sub Alter(objLogradouroInfo As LogradouroInfo)
		Try
			ValidaDados(objLogradouroInfo)
			MyBase.Alter(objLogradouroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info holding only the key and delegates to the info overload, which runs
	''' ValidaDELETE again before deleting.
	''' </summary>
	Public Sub Delete(ByVal Num_logr As Integer)
		Try
			ValidaDELETE(Num_logr)
			Dim objLogradouroInfo As New LogradouroInfo
				objLogradouroInfo.Num_logr = Num_logr
			Delete(objLogradouroInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first, then removes the same row from the loaded set so the set
	''' matches without reloading. Position and filter are saved before FindByPrimaryKey moves the
	''' cursor and restored afterwards, so the caller's current row and filter come back. No row is
	''' removed locally when the set is empty or the key is not loaded.
	''' </summary>
	Public Sub Delete(objLogradouroInfo As LogradouroInfo)
	Dim objDAL As new Logradouro()
		Try
			ValidaDELETE(objLogradouroInfo.Num_logr)
	
			MyBase.Delete(objLogradouroInfo)
		
		'Se houverem dados
			If Not(MyBase.RowCount  = 0)
				'Armazena posicao e filtro
				MyBase.ArmazenarPosicaoEFiltro()

				'Cria objeto localizador
				Dim objLocaliz As new LogradouroInfo()
				' The locator carries only the key, which is all FindByPrimaryKey is given to
				' match on.
				objLocaliz.Num_logr = objLogradouroInfo.Num_logr
			 
				'Procura a chave primária
				MyBase.FindByPrimaryKey(objLocaliz)

				'Se foi encontrado
				If Not(Me.DefaultView.EOF) Then
					'Deleta no Resultset
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)   
					' Confines the accept to the current row, the one just deleted.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				'Retorna o filtro e a posicao
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

''' <summary>
''' Copies the current row into a new info. Columns that are null in the row are skipped, so the
''' info keeps its own defaults for them; Num_logr and AtInat_logr are copied unconditionally.
''' </summary>
Public Function GetInfoData() As LogradouroInfo

Dim info As New LogradouroInfo()
	
	' This is false when the set is at EOF or at BOF, which happens when it has no current
	' row; in that case the returned info keeps its defaults.
	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		info.Num_logr = Num_logr
		' These checks use string literals equal to the ColumnNames constants, so renaming a
		' column means changing both.
		If Not MyBase.IsColumnNull("Desc_Logr") Then
			info.Desc_Logr = Desc_Logr
		End If
		If Not MyBase.IsColumnNull("CEP_Logr") Then
			info.CEP_Logr = CEP_Logr
		End If
		If Not MyBase.IsColumnNull("UsrCad_logr") Then
			info.UsrCad_logr = UsrCad_logr
		End If
		If Not MyBase.IsColumnNull("DataCad_logr") Then
			info.DataCad_logr = DataCad_logr
		End If
		info.AtInat_logr = AtInat_logr
		If Not MyBase.IsColumnNull("SiglaCaixa_logr") Then
			info.SiglaCaixa_logr = SiglaCaixa_logr
		End If
	End If
       Return info

   End Function

#End Region

#Region "Parameters"
       ''' <summary>
       ''' Each property returns a newly built ADO parameter with its @-prefixed name, SQL type and
       ''' size. The size is 0 for the int, datetime and bit columns and the varchar length
       ''' otherwise: 100, 8, 8 and 3. Because nothing is cached, a value set on one returned object
       ''' does not carry over to the next read.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
       Public class Parameters 


		Public Shared ReadOnly Property Num_logr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_logr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Desc_Logr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_Logr", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property CEP_Logr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CEP_Logr", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_logr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_logr", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_logr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_logr", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_logr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_logr", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SiglaCaixa_logr As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SiglaCaixa_logr", SqlDbType.VarChar, 3)
			End Get
		End Property


       End Class
#End Region	

#Region "ColumnNames"

       ''' <summary>
       ''' COM-visible counterpart of ColumnNames with identical strings, reached through
       ''' ColumnNamesCOM.
       ''' </summary>
       <ComClass()>
   Public Class LogradouroColumnNames

	
	Public ReadOnly Property Num_logr As String
		Get
			Return "Num_logr"
		End Get
	End Property		

	Public ReadOnly Property Desc_Logr As String
		Get
			Return "Desc_Logr"
		End Get
	End Property		

	Public ReadOnly Property CEP_Logr As String
		Get
			Return "CEP_Logr"
		End Get
	End Property		

	Public ReadOnly Property UsrCad_logr As String
		Get
			Return "UsrCad_logr"
		End Get
	End Property		

	Public ReadOnly Property DataCad_logr As String
		Get
			Return "DataCad_logr"
		End Get
	End Property		

	Public ReadOnly Property AtInat_logr As String
		Get
			Return "AtInat_logr"
		End Get
	End Property		

	Public ReadOnly Property SiglaCaixa_logr As String
		Get
			Return "SiglaCaixa_logr"
		End Get
	End Property		


   End Class

''' <summary>
''' Compile-time constants used for field lookup, null checks and clause building. They equal the
''' parameter names minus "@", which is what the insert uses as its column names.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
   Public class ColumnNames 
       
	Public Const Num_logr As String = "Num_logr"
	Public Const Desc_Logr As String = "Desc_Logr"
	Public Const CEP_Logr As String = "CEP_Logr"
	Public Const UsrCad_logr As String = "UsrCad_logr"
	Public Const DataCad_logr As String = "DataCad_logr"
	Public Const AtInat_logr As String = "AtInat_logr"
	Public Const SiglaCaixa_logr As String = "SiglaCaixa_logr"

   End Class

''' <summary>
''' Private to this entity; each mapping property passes its slot to GetField along with the column
''' name.
''' </summary>
Private Class MyFields

	Public Property Num_logr As Field
	Public Property Desc_Logr As Field
	Public Property CEP_Logr As Field
	Public Property UsrCad_logr As Field
	Public Property DataCad_logr As Field
	Public Property AtInat_logr As Field
	Public Property SiglaCaixa_logr As Field

End Class
#End Region	

#Region "JoinClause"

	''' <summary>
	''' Wraps one JoinParameter from the proxy. Column properties cache the JoinCondition from
	''' TearOff, and TearOff itself looks up an existing condition by bare column name before
	''' creating one, so repeated reads reuse a single condition per column.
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

		''' <summary>
		''' Result-column changes go straight to the wrapped JoinParameter; this wrapper keeps no
		''' copy.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			 Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()		
		End Sub
	
		''' <summary>
		''' Clears the dictionary and the cached conditions together, for the same reason as
		''' WhereClauseReset. It is Protected, so only derived classes can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_logr_J = Nothing
			Me._Desc_Logr_J = Nothing
			Me._CEP_Logr_J = Nothing
			Me._UsrCad_logr_J = Nothing
			Me._DataCad_logr_J = Nothing
			Me._AtInat_logr_J = Nothing
			Me._SiglaCaixa_logr_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim key As String
			If ReferenceEquals( FromJoinClause , Nothing ) Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				key = "["  & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				jc = Me._joinparameter.JoinConditions(key)
			Else
				jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			
			Return jc
		End Function
		

        ''' <summary>
        ''' Caching here only saves the lookup. After ClearJoinConditions, the next read creates and
        ''' registers a new condition.
        ''' </summary>
        Public ReadOnly Property Num_logr() As JoinCondition
	        Get
	            If _Num_logr_J Is Nothing Then
	                _Num_logr_J = TearOff.Num_logr
	            End If
				Return _Num_logr_J
	        End Get
	    End Property

        Public ReadOnly Property Desc_Logr() As JoinCondition
	        Get
	            If _Desc_Logr_J Is Nothing Then
	                _Desc_Logr_J = TearOff.Desc_Logr
	            End If
				Return _Desc_Logr_J
	        End Get
	    End Property

        Public ReadOnly Property CEP_Logr() As JoinCondition
	        Get
	            If _CEP_Logr_J Is Nothing Then
	                _CEP_Logr_J = TearOff.CEP_Logr
	            End If
				Return _CEP_Logr_J
	        End Get
	    End Property

        Public ReadOnly Property UsrCad_logr() As JoinCondition
	        Get
	            If _UsrCad_logr_J Is Nothing Then
	                _UsrCad_logr_J = TearOff.UsrCad_logr
	            End If
				Return _UsrCad_logr_J
	        End Get
	    End Property

        Public ReadOnly Property DataCad_logr() As JoinCondition
	        Get
	            If _DataCad_logr_J Is Nothing Then
	                _DataCad_logr_J = TearOff.DataCad_logr
	            End If
				Return _DataCad_logr_J
	        End Get
	    End Property

        Public ReadOnly Property AtInat_logr() As JoinCondition
	        Get
	            If _AtInat_logr_J Is Nothing Then
	                _AtInat_logr_J = TearOff.AtInat_logr
	            End If
				Return _AtInat_logr_J
	        End Get
	    End Property

        Public ReadOnly Property SiglaCaixa_logr() As JoinCondition
	        Get
	            If _SiglaCaixa_logr_J Is Nothing Then
	                _SiglaCaixa_logr_J = TearOff.SiglaCaixa_logr
	            End If
				Return _SiglaCaixa_logr_J
	        End Get
	    End Property

		''' <summary>
		''' Looks up conditions by bare column name and creates missing ones with Equal and
		''' "Logradouro" as the last argument, where AddJoinCondition passes Nothing.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter
		
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Num_logr() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_logr") Then
						jc = Me._clause.JoinConditions("Num_logr")
					Else
						jc = New JoinCondition("Num_logr", Parameters.Num_logr, "", WhereParameter.Operand.Equal, False,Nothing,"Logradouro")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Desc_Logr() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Desc_Logr") Then
						jc = Me._clause.JoinConditions("Desc_Logr")
					Else
						jc = New JoinCondition("Desc_Logr", Parameters.Desc_Logr, "", WhereParameter.Operand.Equal, False,Nothing,"Logradouro")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CEP_Logr() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CEP_Logr") Then
						jc = Me._clause.JoinConditions("CEP_Logr")
					Else
						jc = New JoinCondition("CEP_Logr", Parameters.CEP_Logr, "", WhereParameter.Operand.Equal, False,Nothing,"Logradouro")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property UsrCad_logr() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_logr") Then
						jc = Me._clause.JoinConditions("UsrCad_logr")
					Else
						jc = New JoinCondition("UsrCad_logr", Parameters.UsrCad_logr, "", WhereParameter.Operand.Equal, False,Nothing,"Logradouro")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataCad_logr() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_logr") Then
						jc = Me._clause.JoinConditions("DataCad_logr")
					Else
						jc = New JoinCondition("DataCad_logr", Parameters.DataCad_logr, "", WhereParameter.Operand.Equal, False,Nothing,"Logradouro")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property AtInat_logr() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AtInat_logr") Then
						jc = Me._clause.JoinConditions("AtInat_logr")
					Else
						jc = New JoinCondition("AtInat_logr", Parameters.AtInat_logr, "", WhereParameter.Operand.Equal, False,Nothing,"Logradouro")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property SiglaCaixa_logr() As JoinCondition
				Get
					Dim jc As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("SiglaCaixa_logr") Then
						jc = Me._clause.JoinConditions("SiglaCaixa_logr")
					Else
						jc = New JoinCondition("SiglaCaixa_logr", Parameters.SiglaCaixa_logr, "", WhereParameter.Operand.Equal, False,Nothing,"Logradouro")
						Me._clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

		Private _Num_logr_J As JoinCondition = Nothing
		Private _Desc_Logr_J As JoinCondition = Nothing
		Private _CEP_Logr_J As JoinCondition = Nothing
		Private _UsrCad_logr_J As JoinCondition = Nothing
		Private _DataCad_logr_J As JoinCondition = Nothing
		Private _AtInat_logr_J As JoinCondition = Nothing
		Private _SiglaCaixa_logr_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The indexer shadows the base and returns a new JoinClause wrapper on every lookup, or
	''' Nothing for an unknown alias. Wrapper caches therefore do not outlive one lookup, but
	''' conditions stay in the shared JoinParameter and are found again by key.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy	
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get	
		End Property 
	End Class

#End Region	

End Class
