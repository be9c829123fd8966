' Maps the TabBeneficioFiscalICMS table onto an abstract SqlClientEntity subclass. Typed and
' string accessors read and write six columns of the row the recordset cursor is on. The Where,
' Aggregate and Joins members add filter, aggregate and join parameters to the entity's shared
' Query. Every command and parameter comes from the Parameters factories, and CreateParameters
' appends them in a fixed order, so INSERT column order and placeholder order agree. The
' Info-based AddNew, Insert and Alter run the not-null check first; Delete calls the base class
' and then drops the key from the loaded rows while keeping cursor position and filter.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB


    '<summary>
    '	This class maps to the 'TabBeneficioFiscalICMS' table.
    '</summary>
Public MustInherit Class _TabBeneficioFiscalICMS
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the owning entity's Query. The cached properties below register
	''' at most one parameter per column until WhereClauseReset. Reading a property on TearOff
	''' directly registers a fresh parameter on every access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first access and then kept, so every later call uses the same tear-off bound
		''' to this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffWhereParameter(Me)
				End If
				Return Me._tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Each property getter has a side effect. It creates a new Equal WhereParameter for its
		''' column, registers it on the entity's Query and returns it so the caller can work with
		''' it. Reading the same property twice registers two conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As _TabBeneficioFiscalICMS.WhereClause)
				Me._clause = clause
			End Sub

#Region "Tecnologia"

			Public ReadOnly Property Codigo_tbfi() As WhereParameter
				Get
					' Pairs the column name with a fresh '@Codigo_tbfi' VarChar(10) parameter from
					' Parameters, using Equal as the operand.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_tbfi, Parameters.Codigo_tbfi, WhereParameter.Operand.Equal)
					' Registered under QuerySource, which the constructor sets to the table name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_tbfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_tbfi, Parameters.Descricao_tbfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DispositivoLegal_tbfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DispositivoLegal_tbfi, Parameters.DispositivoLegal_tbfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_tbfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_tbfi, Parameters.UsrCad_tbfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_tbfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_tbfi, Parameters.DataCad_tbfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_tbfi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tbfi, Parameters.AtInat_tbfi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


#End Region	'Tecnologia

			Private _clause as _TabBeneficioFiscalICMS.WhereClause
		End Class
	#End Region	

		''' <summary>
		''' Caches the first tear-off result. Repeated reads of Where.Codigo_tbfi then refer to one
		''' registered condition instead of adding duplicates.
		''' </summary>
		Public ReadOnly Property Codigo_tbfi() As WhereParameter 
			Get
				If Me._Codigo_tbfi_W Is Nothing Then
					Me._Codigo_tbfi_W = TearOff.Codigo_tbfi
				End If
				Return Me._Codigo_tbfi_W
			End Get
		End Property

		Public ReadOnly Property Descricao_tbfi() As WhereParameter 
			Get
				If Me._Descricao_tbfi_W Is Nothing Then
					Me._Descricao_tbfi_W = TearOff.Descricao_tbfi
				End If
				Return Me._Descricao_tbfi_W
			End Get
		End Property

		Public ReadOnly Property DispositivoLegal_tbfi() As WhereParameter 
			Get
				If Me._DispositivoLegal_tbfi_W Is Nothing Then
					Me._DispositivoLegal_tbfi_W = TearOff.DispositivoLegal_tbfi
				End If
				Return Me._DispositivoLegal_tbfi_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_tbfi() As WhereParameter 
			Get
				If Me._UsrCad_tbfi_W Is Nothing Then
					Me._UsrCad_tbfi_W = TearOff.UsrCad_tbfi
				End If
				Return Me._UsrCad_tbfi_W
			End Get
		End Property

		Public ReadOnly Property DataCad_tbfi() As WhereParameter 
			Get
				If Me._DataCad_tbfi_W Is Nothing Then
					Me._DataCad_tbfi_W = TearOff.DataCad_tbfi
				End If
				Return Me._DataCad_tbfi_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tbfi() As WhereParameter 
			Get
				If Me._AtInat_tbfi_W Is Nothing Then
					Me._AtInat_tbfi_W = TearOff.AtInat_tbfi
				End If
				Return Me._AtInat_tbfi_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches. Nothing means no condition has been registered through this clause
		''' since construction or the last reset.
		''' </summary>
		Private _Codigo_tbfi_W As WhereParameter = Nothing
		Private _Descricao_tbfi_W As WhereParameter = Nothing
		Private _DispositivoLegal_tbfi_W As WhereParameter = Nothing
		Private _UsrCad_tbfi_W As WhereParameter = Nothing
		Private _DataCad_tbfi_W As WhereParameter = Nothing
		Private _AtInat_tbfi_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and also flushes every where parameter from the Query, including ones
		''' added through TearOff directly. Clearing only the caches would leave old conditions in
		''' the query while the next read added new ones.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Codigo_tbfi_W = Nothing
		Me._Descricao_tbfi_W = Nothing
		Me._DispositivoLegal_tbfi_W = Nothing
		Me._UsrCad_tbfi_W = Nothing
		Me._DataCad_tbfi_W = Nothing
		Me._AtInat_tbfi_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Mirrors WhereClause for aggregate parameters, with the same lazy tear-off, per-column
	''' caching and reset rules. The parameters go to the Query's aggregate list and carry no
	''' operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffAggregateParameter(Me)
				End If
				Return Me._tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' As with the where tear-off, each getter registers a new AggregateParameter on every access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As _TabBeneficioFiscalICMS.AggregateClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Codigo_tbfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_tbfi, Parameters.Codigo_tbfi)
				' Unlike where parameters, aggregates are added without a query source argument.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_tbfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_tbfi, Parameters.Descricao_tbfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DispositivoLegal_tbfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DispositivoLegal_tbfi, Parameters.DispositivoLegal_tbfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_tbfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_tbfi, Parameters.UsrCad_tbfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_tbfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_tbfi, Parameters.DataCad_tbfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_tbfi() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tbfi, Parameters.AtInat_tbfi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as _TabBeneficioFiscalICMS.AggregateClause
	End Class
#End Region	

		''' <summary>
		''' Cached like the where properties, so only one aggregate per column is registered until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Codigo_tbfi() As AggregateParameter 
			Get
				If Me._Codigo_tbfi_W Is Nothing Then
					Me._Codigo_tbfi_W = TearOff.Codigo_tbfi
				End If
				Return Me._Codigo_tbfi_W
			End Get
		End Property

		Public ReadOnly Property Descricao_tbfi() As AggregateParameter 
			Get
				If Me._Descricao_tbfi_W Is Nothing Then
					Me._Descricao_tbfi_W = TearOff.Descricao_tbfi
				End If
				Return Me._Descricao_tbfi_W
			End Get
		End Property

		Public ReadOnly Property DispositivoLegal_tbfi() As AggregateParameter 
			Get
				If Me._DispositivoLegal_tbfi_W Is Nothing Then
					Me._DispositivoLegal_tbfi_W = TearOff.DispositivoLegal_tbfi
				End If
				Return Me._DispositivoLegal_tbfi_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_tbfi() As AggregateParameter 
			Get
				If Me._UsrCad_tbfi_W Is Nothing Then
					Me._UsrCad_tbfi_W = TearOff.UsrCad_tbfi
				End If
				Return Me._UsrCad_tbfi_W
			End Get
		End Property

		Public ReadOnly Property DataCad_tbfi() As AggregateParameter 
			Get
				If Me._DataCad_tbfi_W Is Nothing Then
					Me._DataCad_tbfi_W = TearOff.DataCad_tbfi
				End If
				Return Me._DataCad_tbfi_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tbfi() As AggregateParameter 
			Get
				If Me._AtInat_tbfi_W Is Nothing Then
					Me._AtInat_tbfi_W = TearOff.AtInat_tbfi
				End If
				Return Me._AtInat_tbfi_W
			End Get
		End Property

		Private _Codigo_tbfi_W As AggregateParameter = Nothing
		Private _Descricao_tbfi_W As AggregateParameter = Nothing
		Private _DispositivoLegal_tbfi_W As AggregateParameter = Nothing
		Private _UsrCad_tbfi_W As AggregateParameter = Nothing
		Private _DataCad_tbfi_W As AggregateParameter = Nothing
		Private _AtInat_tbfi_W As AggregateParameter = Nothing

		''' <summary>
		''' Flushes the Query's aggregate parameters along with the caches, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Codigo_tbfi_W = Nothing
		Me._Descricao_tbfi_W = Nothing
		Me._DispositivoLegal_tbfi_W = Nothing
		Me._UsrCad_tbfi_W = Nothing
		Me._DataCad_tbfi_W = Nothing
		Me._AtInat_tbfi_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

#End Region	

#Region "Parameters"
	''' <summary>
	''' Each getter calls UAUADODBUtil.CriaADODBAParameter again instead of holding a shared
	''' instance. Names are the column names prefixed with '@'. GetInsertCommand and
	''' AddJoinCondition strip that prefix to get the column back. String sizes are 10, 255, 155 and
	''' 8; the DateTime and TinyInt parameters pass 0 as size.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Codigo_tbfi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_tbfi", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descricao_tbfi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_tbfi", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property
		
		Public Shared ReadOnly Property DispositivoLegal_tbfi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DispositivoLegal_tbfi", System.Data.SqlDbType.VarChar, 155)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_tbfi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_tbfi", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_tbfi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_tbfi", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_tbfi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tbfi", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Each constant must equal the matching Parameters name without '@'. Otherwise join conditions
	''' added by AddJoinCondition and by the join tear-off would land under different keys.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const Codigo_tbfi As String = "Codigo_tbfi"
        Public Const Descricao_tbfi As String = "Descricao_tbfi"
        Public Const DispositivoLegal_tbfi As String = "DispositivoLegal_tbfi"
        Public Const UsrCad_tbfi As String = "UsrCad_tbfi"
        Public Const DataCad_tbfi As String = "DataCad_tbfi"
        Public Const AtInat_tbfi As String = "AtInat_tbfi"

    End Class
#End Region	

#Region "Properties"
		''' <summary>
		''' GetField resolves the column by name with the matching MyFields slot, and the base
		''' Get/Set helpers convert the value. These accessors act on whatever row the cursor is on.
		''' </summary>
		Public Overridable Property Codigo_tbfi As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_tbfi, ColumnNames.Codigo_tbfi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Codigo_tbfi, ColumnNames.Codigo_tbfi), value)
			End Set
		End Property

		Public Overridable Property Descricao_tbfi As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_tbfi, ColumnNames.Descricao_tbfi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.Descricao_tbfi, ColumnNames.Descricao_tbfi), value)
			End Set
		End Property

		Public Overridable Property DispositivoLegal_tbfi As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.DispositivoLegal_tbfi, ColumnNames.DispositivoLegal_tbfi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.DispositivoLegal_tbfi, ColumnNames.DispositivoLegal_tbfi), value)
			End Set
		End Property

		Public Overridable Property UsrCad_tbfi As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_tbfi, ColumnNames.UsrCad_tbfi))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_tbfi, ColumnNames.UsrCad_tbfi), value)
			End Set
		End Property

		Public Overridable Property DataCad_tbfi As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_tbfi, ColumnNames.DataCad_tbfi))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_tbfi, ColumnNames.DataCad_tbfi), value)
			End Set
		End Property

		''' <summary>
		''' Backed by a TinyInt parameter and a Byte property, so values range from 0 to 255.
		''' </summary>
		Public Overridable Property AtInat_tbfi As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_tbfi, ColumnNames.AtInat_tbfi))
			End Get
			Set
				MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_tbfi, ColumnNames.AtInat_tbfi), value)
			End Set
		End Property


#End Region  
	
#Region "String Properties"

		''' <summary>
		''' String wrappers treat String.Empty and null as one value. Reading a null column gives
		''' String.Empty, and assigning String.Empty sets the column to null. In VB, Nothing
		''' compares equal to String.Empty, so assigning Nothing also sets null. Non-empty text
		''' passes through the base conversion and then the typed setter.
		''' </summary>
		Public Overridable Property s_Codigo_tbfi As String
			Get
				If Me.IsColumnNull(ColumnNames.Codigo_tbfi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_tbfi, ColumnNames.Codigo_tbfi))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Codigo_tbfi)
				Else
					Me.Codigo_tbfi = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Descricao_tbfi As String
			Get
				If Me.IsColumnNull(ColumnNames.Descricao_tbfi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_tbfi, ColumnNames.Descricao_tbfi))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Descricao_tbfi)
				Else
					Me.Descricao_tbfi = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DispositivoLegal_tbfi As String
			Get
				If Me.IsColumnNull(ColumnNames.DispositivoLegal_tbfi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DispositivoLegal_tbfi, ColumnNames.DispositivoLegal_tbfi))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DispositivoLegal_tbfi)
				Else
					Me.DispositivoLegal_tbfi = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_tbfi As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_tbfi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_tbfi, ColumnNames.UsrCad_tbfi))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrCad_tbfi)
				Else
					Me.UsrCad_tbfi = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Non-empty text is converted by SetDateTimeAsString before it reaches DataCad_tbfi. How
		''' text that cannot be converted is handled is up to that helper.
		''' </summary>
		Public Overridable Property s_DataCad_tbfi As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_tbfi) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_tbfi, ColumnNames.DataCad_tbfi))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_tbfi)
				Else
					Me.DataCad_tbfi = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		''' <summary>
		''' Text such as '1' goes through SetByteAsString and then the Byte setter.
		''' </summary>
		Public Overridable Property s_AtInat_tbfi As String
			Get
				If Me.IsColumnNull(ColumnNames.AtInat_tbfi) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_tbfi, ColumnNames.AtInat_tbfi))
				End If
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.AtInat_tbfi)
				Else
					Me.AtInat_tbfi = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property


#End Region  	

#Region "Where / Aggregate Clause"
	''' <summary>
	''' Created once per entity and reused, so the cached WhereParameters inside it persist between
	''' calls until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy, once-per-entity creation as Where, so the aggregate caches persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds a parameterised INSERT over every parameter CreateParameters appends. Column names
    ''' are the parameter names without '@', with one '?' per parameter, so both lists follow the
    ''' same order. With the six parameters the text becomes INSERT INTO [TabBeneficioFiscalICMS]
    ''' ([Codigo_tbfi],...,[AtInat_tbfi]) VALUES (?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim ado As UAUADODB.Command = New UAUADODB.Command

        Dim cols As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim vals As System.Text.StringBuilder = New System.Text.StringBuilder

        ado.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(ado)

        Dim p As UAUADODB.Parameter
        ' Iterates in the order CreateParameters appended, and that order fixes the column order.
        For Each p In ado.Parameters
            cols.Append("[")
            cols.Append(p.Name.Replace("@", ""))
            cols.Append("],")
            vals.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma left by the loop, which relies on at
        ' least one parameter having been appended.
        ado.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1))
        Return ado

    End Function

	' Update Function
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' Appends the same six parameters and lets GetSQLUpdate build the UPDATE text from that
        ' collection.
        Dim ado As UAUADODB.Command = New UAUADODB.Command

        ado.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(ado)

        ado.CommandText = MyBase.GetSQLUpdate(ado.Parameters)

        Return ado

    End Function

    ''' <summary>
    ''' Appends only the key parameter. The text starts with the declaration produced by
    ''' CriaDeclaracaoParametros, followed by DELETE FROM [TabBeneficioFiscalICMS] WHERE and the
    ''' base class's primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim ado As UAUADODB.Command = New UAUADODB.Command
        ado.CommandType = CommandTypeEnum.adCmdText
        ado.Parameters.Append(Parameters.Codigo_tbfi)

        ado.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(ado)

        ado.CommandText = ado.CommandText + ("DELETE FROM [" + (Me.QuerySource + ("] WHERE " + MyBase.GetWherePrimaryKey())))

        Return ado

    End Function

    ''' <summary>
    ''' Defines the parameter order for both INSERT and UPDATE. A column left out here is absent
    ''' from both.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Codigo_tbfi)
        cmd.Parameters.Append(Parameters.Descricao_tbfi)
        cmd.Parameters.Append(Parameters.DispositivoLegal_tbfi)
        cmd.Parameters.Append(Parameters.UsrCad_tbfi)
        cmd.Parameters.Append(Parameters.DataCad_tbfi)
        cmd.Parameters.Append(Parameters.AtInat_tbfi)
    End Sub

    ''' <summary>
    ''' Tells the base class that Codigo_tbfi alone identifies a row. The string has to match the
    ''' column name exactly.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_tbfi"}
    End Function

    ''' <summary>
    ''' QuerySource names the table used in every SQL text and where-parameter registration in this
    ''' class.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "TabBeneficioFiscalICMS"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing for the parameter list because the SELECT has none. Here the table name is
    ''' not bracketed, unlike the other statements.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the declaration for the one key parameter, then SELECT * FROM [table] WHERE, then the
    ''' base primary-key condition. wherePk is still empty when it is first concatenated, so the
    ''' condition text enters only through the final LoadFromSql argument.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_tbfi As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary
        Dim wherePk As String = ""
        parametros.Add(Parameters.Codigo_tbfi, Codigo_tbfi)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePk
        wherePk = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql + wherePk, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Positions are zero-based. Index 2 rewinds and moves twice, landing on the third row. Zero or
    ''' negative rewinds to the first row. An index of RowCount or more moves RowCount - 1 times,
    ''' leaving the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim cont As Integer
        ' With no rows, any Index of 0 or more lands here, and the loop runs zero times, so only
        ' Rewind happens. With 5 rows and Index 9 the loop moves 4 times.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For cont = 0 To (Me.RowCount - 2)
                Me.MoveNext()

            Next
        Else
            If (Index <= 0) Then
                Me.Rewind()
            Else
                Me.Rewind()
                For cont = 0 To (Index - 1)
                    Me.MoveNext()

                Next
            End If
        End If

    End Sub

#Region "Columns Name Class"

#Region "ColumnNamesCOM Class"

    ''' <summary>
    ''' Creates one COM-visible names object per entity on first call and reuses it afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As TabBeneficioFiscalICMSColumnNames
        If Me.arn Is Nothing Then
            Me.arn = New TabBeneficioFiscalICMSColumnNames()
        End If
        Return Me.arn
    End Function

    Private arn As TabBeneficioFiscalICMSColumnNames

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames, which is marked ComVisible(False). Each property
    ''' returns the matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class TabBeneficioFiscalICMSColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Codigo_tbfi() As String
            Get
                Return ColumnNames.Codigo_tbfi
            End Get
        End Property

        Public ReadOnly Property Descricao_tbfi() As String
            Get
                Return ColumnNames.Descricao_tbfi
            End Get
        End Property

        Public ReadOnly Property DispositivoLegal_tbfi() As String
            Get
                Return ColumnNames.DispositivoLegal_tbfi
            End Get
        End Property

        Public ReadOnly Property UsrCad_tbfi() As String
            Get
                Return ColumnNames.UsrCad_tbfi
            End Get
        End Property

        Public ReadOnly Property DataCad_tbfi() As String
            Get
                Return ColumnNames.DataCad_tbfi
            End Get
        End Property

        Public ReadOnly Property AtInat_tbfi() As String
            Get
                Return ColumnNames.AtInat_tbfi
            End Get
        End Property


    End Class
#End Region	

#End Region

    ''' <summary>
    ''' Wraps the not-null check. The rethrow passes the exception on unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTabBeneficioFiscalICMSInfo As TabBeneficioFiscalICMSInfo)
        Try
            Me.ValidaDadosNotNull(objTabBeneficioFiscalICMSInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Sub ValidaDELETE(ByVal Codigo_tbfi As String)

    End Sub
    ''' <summary>
    ''' Collects the name of every checked column whose Info value is Nothing, each followed by a
    ''' comma, and throws once with the whole list. For example, with Codigo_tbfi and UsrCad_tbfi
    ''' unset the list is 'Codigo_tbfi,UsrCad_tbfi,'. AtInat_tbfi has no check here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTabBeneficioFiscalICMSInfo As TabBeneficioFiscalICMSInfo)

        Dim colunasInvalidas As String = ""

        Try
            If objTabBeneficioFiscalICMSInfo.Codigo_tbfi Is Nothing Then
                colunasInvalidas = colunasInvalidas + "Codigo_tbfi,"
            End If

            If objTabBeneficioFiscalICMSInfo.Descricao_tbfi Is Nothing Then
                colunasInvalidas = colunasInvalidas + "Descricao_tbfi,"
            End If

            If objTabBeneficioFiscalICMSInfo.DispositivoLegal_tbfi Is Nothing Then
                colunasInvalidas = colunasInvalidas + "DispositivoLegal_tbfi,"
            End If

            If objTabBeneficioFiscalICMSInfo.UsrCad_tbfi Is Nothing Then
                colunasInvalidas = colunasInvalidas + "UsrCad_tbfi,"
            End If


            If objTabBeneficioFiscalICMSInfo.DataCad_tbfi = "#12:00:00 AM#" Then
                colunasInvalidas = colunasInvalidas + "DataCad_tbfi,"
            End If


            ' An empty list means every checked column passed, so nothing is thrown.
            If colunasInvalidas <> "" Then
                Throw New ExceptionValoresInvalidos("", colunasInvalidas)
            End If




        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <param name="objTabBeneficioFiscalICMSInfo">Objeto a ser adicionado</param>
    Public Overloads Sub AddNew(ByVal objTabBeneficioFiscalICMSInfo As TabBeneficioFiscalICMSInfo)
        ' Works as an in-memory upsert. When rows are loaded, it looks up the key and adds a row
        ' only if the lookup ends at EOF; otherwise the found row is overwritten. With no rows
        ' loaded it always adds. In every case all six fields are then copied onto the current
        ' row.
        Try
            Me.ValidaDados(objTabBeneficioFiscalICMSInfo)

            If Me.RowCount <> 0 Then

                Me.FindByPrimaryKey(objTabBeneficioFiscalICMSInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' These assignments have to come after the cursor is placed above, because the setters
            ' write to the current row.
            Me.Codigo_tbfi = objTabBeneficioFiscalICMSInfo.Codigo_tbfi
            Me.Descricao_tbfi = objTabBeneficioFiscalICMSInfo.Descricao_tbfi
            Me.DispositivoLegal_tbfi = objTabBeneficioFiscalICMSInfo.DispositivoLegal_tbfi
            Me.UsrCad_tbfi = objTabBeneficioFiscalICMSInfo.UsrCad_tbfi
            Me.DataCad_tbfi = objTabBeneficioFiscalICMSInfo.DataCad_tbfi
            Me.AtInat_tbfi = objTabBeneficioFiscalICMSInfo.AtInat_tbfi
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info, then hands it to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objTabBeneficioFiscalICMSInfo As TabBeneficioFiscalICMSInfo)
        Try
            Me.ValidaDados(objTabBeneficioFiscalICMSInfo)
            MyBase.Insert(objTabBeneficioFiscalICMSInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info, then hands it to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objTabBeneficioFiscalICMSInfo As TabBeneficioFiscalICMSInfo)
        Try
            Me.ValidaDados(objTabBeneficioFiscalICMSInfo)
            MyBase.Alter(objTabBeneficioFiscalICMSInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info carrying only the key and calls the Info overload, so both delete paths share
    ''' the same cursor handling.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_tbfi As String)
        Try

            Me.ValidaDELETE(Codigo_tbfi)
            Dim objTabBeneficioFiscalICMSInfo As TabBeneficioFiscalICMSInfo = New TabBeneficioFiscalICMSInfo
            objTabBeneficioFiscalICMSInfo.Codigo_tbfi = Codigo_tbfi
            Me.Delete(objTabBeneficioFiscalICMSInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo Alterado para localizar o proximo item da grid apos o delete.
    ''' </summary>
    ''' <param name="objTabBeneficioFiscalICMSInfo">Objeto a ser excluido.</param>
    Public Sub Delete(ByVal objTabBeneficioFiscalICMSInfo As TabBeneficioFiscalICMSInfo)
        Dim objTabBeneficioFiscalICMS As TabBeneficioFiscalICMS = New TabBeneficioFiscalICMS
        Try
            Me.ValidaDELETE(objTabBeneficioFiscalICMSInfo.Codigo_tbfi)


            ' The base Delete runs first. The block below then removes the same key from the rows
            ' already loaded in this entity.
            MyBase.Delete(objTabBeneficioFiscalICMSInfo)

            'Implementação da posição 
            If Me.RowCount <> 0 Then


                'Posicao a ser buscada
                Me.ArmazenarPosicaoEFiltro()

                Dim objLocate As TabBeneficioFiscalICMSInfo = New TabBeneficioFiscalICMSInfo
                objLocate.Codigo_tbfi = objTabBeneficioFiscalICMSInfo.Codigo_tbfi


                ' FindByPrimaryKey moves the cursor, which is why position and filter are saved
                ' before it and restored after it. If the key is not among the loaded rows, the
                ' cursor ends at EOF and nothing is removed.
                Me.FindByPrimaryKey(objLocate)

                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row from the view and accepts just that change,
                    ' leaving other records untouched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()


            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As TabBeneficioFiscalICMSInfo

        Dim objTabBeneficioFiscalICMSInfo As TabBeneficioFiscalICMSInfo = New TabBeneficioFiscalICMSInfo

        ' Fields are copied only when neither EOF nor BOF is set; one of them is set when
        ' there is no current row. In that case the Info comes back with its default values,
        ' so callers cannot tell it apart from a blank row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objTabBeneficioFiscalICMSInfo.Codigo_tbfi = Me.Codigo_tbfi
            objTabBeneficioFiscalICMSInfo.Descricao_tbfi = Me.Descricao_tbfi
            objTabBeneficioFiscalICMSInfo.DispositivoLegal_tbfi = Me.DispositivoLegal_tbfi
            objTabBeneficioFiscalICMSInfo.UsrCad_tbfi = Me.UsrCad_tbfi
            objTabBeneficioFiscalICMSInfo.DataCad_tbfi = Me.DataCad_tbfi
            objTabBeneficioFiscalICMSInfo.AtInat_tbfi = Me.AtInat_tbfi
        End If
        Return objTabBeneficioFiscalICMSInfo
    End Function

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. The conditions live in that JoinParameter. The
    ''' per-column caches here last only as long as this wrapper, and JoinsProxy returns a new
    ''' wrapper on each lookup.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared condition dictionary and the caches together. Later property reads
        ''' then create new conditions instead of returning ones no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_tbfi_J = Nothing
            Me._Descricao_tbfi_J = Nothing
            Me._DispositivoLegal_tbfi_J = Nothing
            Me._UsrCad_tbfi_J = Nothing
            Me._DataCad_tbfi_J = Nothing
            Me._AtInat_tbfi_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by column text. Without FromJoinClause the key is the
        ''' bare column name; with one, it is qualified by that clause's alias, so
        ''' Parameters.Codigo_tbfi from a join aliased B gives '[B].[Codigo_tbfi]'. An existing key
        ''' is returned as it is, so Operand is ignored on repeat calls.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _TabBeneficioFiscalICMS.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim IndexStr As String
            If FromJoinClause Is Nothing Then
                IndexStr = ColumnParameter.Name.Replace("@", "")
            Else
                IndexStr = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim join As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(IndexStr) Then
                join = Me._joinparameter.JoinConditions.Item(IndexStr)
            Else
                join = New JoinCondition(IndexStr, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

#Region "TearOff's"
    ''' <summary>
    ''' Each property finds or creates the Equal condition for its column under the bare column
    ''' name. That is the same key AddJoinCondition uses when FromJoinClause is Nothing, so both
    ''' routes share one condition per column. Conditions created here pass 'TabBeneficioFiscalICMS'
    ''' as the last argument, while AddJoinCondition passes Nothing there.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

        Public ReadOnly Property Codigo_tbfi() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_tbfi) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Codigo_tbfi)
                Else
                    where = New JoinCondition(ColumnNames.Codigo_tbfi, Parameters.Codigo_tbfi, "", WhereParameter.Operand.Equal, False, Nothing, "TabBeneficioFiscalICMS")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Descricao_tbfi() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_tbfi) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Descricao_tbfi)
                Else
                    where = New JoinCondition(ColumnNames.Descricao_tbfi, Parameters.Descricao_tbfi, "", WhereParameter.Operand.Equal, False, Nothing, "TabBeneficioFiscalICMS")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DispositivoLegal_tbfi() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DispositivoLegal_tbfi) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.DispositivoLegal_tbfi)
                Else
                    where = New JoinCondition(ColumnNames.DispositivoLegal_tbfi, Parameters.DispositivoLegal_tbfi, "", WhereParameter.Operand.Equal, False, Nothing, "TabBeneficioFiscalICMS")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_tbfi() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_tbfi) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_tbfi)
                Else
                    where = New JoinCondition(ColumnNames.UsrCad_tbfi, Parameters.UsrCad_tbfi, "", WhereParameter.Operand.Equal, False, Nothing, "TabBeneficioFiscalICMS")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_tbfi() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_tbfi) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_tbfi)
                Else
                    where = New JoinCondition(ColumnNames.DataCad_tbfi, Parameters.DataCad_tbfi, "", WhereParameter.Operand.Equal, False, Nothing, "TabBeneficioFiscalICMS")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property AtInat_tbfi() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_tbfi) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.AtInat_tbfi)
                Else
                    where = New JoinCondition(ColumnNames.AtInat_tbfi, Parameters.AtInat_tbfi, "", WhereParameter.Operand.Equal, False, Nothing, "TabBeneficioFiscalICMS")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Private _clause As JoinParameter


    End Class
#End Region

#Region "Properties"


        ''' <summary>
        ''' Filled from TearOff on first read and cleared by ClearJoinConditions.
        ''' </summary>
        Private _Codigo_tbfi_J As JoinCondition = Nothing
        Private _Descricao_tbfi_J As JoinCondition = Nothing
        Private _DispositivoLegal_tbfi_J As JoinCondition = Nothing
        Private _UsrCad_tbfi_J As JoinCondition = Nothing
        Private _DataCad_tbfi_J As JoinCondition = Nothing
        Private _AtInat_tbfi_J As JoinCondition = Nothing

        ''' <summary>
        ''' Returns the cached condition or fetches it through the tear-off. Because the tear-off
        ''' reuses dictionary entries, a cache miss still returns the condition already registered
        ''' for the column.
        ''' </summary>
        Public ReadOnly Property Codigo_tbfi() As JoinCondition
            Get
                If Me._Codigo_tbfi_J Is Nothing Then
                    Me._Codigo_tbfi_J = TearOff.Codigo_tbfi
                End If
                Return Me._Codigo_tbfi_J
            End Get
        End Property

        Public ReadOnly Property Descricao_tbfi() As JoinCondition
            Get
                If Me._Descricao_tbfi_J Is Nothing Then
                    Me._Descricao_tbfi_J = TearOff.Descricao_tbfi
                End If
                Return Me._Descricao_tbfi_J
            End Get
        End Property

        Public ReadOnly Property DispositivoLegal_tbfi() As JoinCondition
            Get
                If Me._DispositivoLegal_tbfi_J Is Nothing Then
                    Me._DispositivoLegal_tbfi_J = TearOff.DispositivoLegal_tbfi
                End If
                Return Me._DispositivoLegal_tbfi_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_tbfi() As JoinCondition
            Get
                If Me._UsrCad_tbfi_J Is Nothing Then
                    Me._UsrCad_tbfi_J = TearOff.UsrCad_tbfi
                End If
                Return Me._UsrCad_tbfi_J
            End Get
        End Property

        Public ReadOnly Property DataCad_tbfi() As JoinCondition
            Get
                If Me._DataCad_tbfi_J Is Nothing Then
                    Me._DataCad_tbfi_J = TearOff.DataCad_tbfi
                End If
                Return Me._DataCad_tbfi_J
            End Get
        End Property

        Public ReadOnly Property AtInat_tbfi() As JoinCondition
            Get
                If Me._AtInat_tbfi_J Is Nothing Then
                    Me._AtInat_tbfi_J = TearOff.AtInat_tbfi
                End If
                Return Me._AtInat_tbfi_J
            End Get
        End Property

#End Region

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Built on first use around the same JoinParameter this clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property       
    End Class

    ''' <summary>
    ''' Join list handed to the Query. The indexer wraps a registered JoinParameter in a new
    ''' JoinClause on each call and returns Nothing for an unknown alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
        End Sub

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Created once and registered with the Query only on that first access, so the Query and this
    ''' property refer to the same list afterwards.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region       

#Region "Private Sub MyFields Class"
    ''' <summary>
    ''' One set of Field slots per entity instance. The typed and string accessors pass these slots
    ''' to GetField together with each column name.
    ''' </summary>
    Private fields As New MyFields()

    Private Class MyFields

#Region "Tecnologia"
        Public Property Codigo_tbfi As UAUADODB.Field
        Public Property Descricao_tbfi As UAUADODB.Field
        Public Property DispositivoLegal_tbfi As UAUADODB.Field
        Public Property UsrCad_tbfi As UAUADODB.Field
        Public Property DataCad_tbfi As UAUADODB.Field
        Public Property AtInat_tbfi As UAUADODB.Field


#End Region	
    End Class	

#End Region

End Class
