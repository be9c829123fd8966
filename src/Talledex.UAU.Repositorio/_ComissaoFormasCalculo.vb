' Maps the ComissaoFormasCalculo table onto a SqlClientEntity. Typed and string properties read
' and write the current row, and the load, insert, update and delete commands are all built from
' one shared parameter list. Where, Aggregate and Joins hand out condition objects: the first time
' a column is touched its condition is registered in the entity's Query, and it stays cached until
' the matching reset. Num_cfc is the identity key, so it is left out of the INSERT column list,
' comes back through an output parameter, and is the value used to load by key and to delete. The
' Info-based methods check required values first, then copy data between a
' ComissaoFormasCalculoInfo and the current row.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so rows are handled through a derived class. The nested clause, parameter
''' and column-name classes declared here are shared by it.
''' </summary>
Public MustInherit Class _ComissaoFormasCalculo
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every SQL text built in this class uses QuerySource as the table name, and where
        ' conditions are registered under it. So this one value decides which table all loads,
        ' commands and filters touch.
        Me.QuerySource = "ComissaoFormasCalculo"
    End Sub

#Region "Where Clause"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_cfc() As WhereParameter
                Get
                    ' Every condition starts with the Equal operand and is bound to the bare
                    ' column name and its @-prefixed parameter. It is added under QuerySource so
                    ' that it applies to this table.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cfc, Parameters.Num_cfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            Public ReadOnly Property Tipo_cfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cfc, Parameters.Tipo_cfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            Public ReadOnly Property Descr_cfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_cfc, Parameters.Descr_cfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            Public ReadOnly Property Valor_cfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_cfc, Parameters.Valor_cfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            Public ReadOnly Property UsrCad_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cpc, Parameters.UsrCad_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            Public ReadOnly Property DataCad_cpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cpc, Parameters.DataCad_cpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            Public ReadOnly Property AtInat_cfc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_cfc, Parameters.AtInat_cfc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        
            ''' <summary>
            ''' Gives access to the entity whose Query receives each new condition.
            ''' </summary>
            Private _clause as WhereClause
        End Class
    
#End Region

        ''' <summary>
        ''' Fills _Num_cfc_W from TearOff only when it is Nothing, so the registration happens once
        ''' per reset. The other column properties below follow the same pattern with their own
        ''' cache fields.
        ''' </summary>
        Public ReadOnly Property Num_cfc() As WhereParameter
            Get 
                If Me._Num_cfc_W Is Nothing Then
                    Me._Num_cfc_W = TearOff.Num_cfc
                End If
                Return Me._Num_cfc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cfc() As WhereParameter
            Get 
                If Me._Tipo_cfc_W Is Nothing Then
                    Me._Tipo_cfc_W = TearOff.Tipo_cfc
                End If
                Return Me._Tipo_cfc_W
            End Get
        End Property

        Public ReadOnly Property Descr_cfc() As WhereParameter
            Get 
                If Me._Descr_cfc_W Is Nothing Then
                    Me._Descr_cfc_W = TearOff.Descr_cfc
                End If
                Return Me._Descr_cfc_W
            End Get
        End Property

        Public ReadOnly Property Valor_cfc() As WhereParameter
            Get 
                If Me._Valor_cfc_W Is Nothing Then
                    Me._Valor_cfc_W = TearOff.Valor_cfc
                End If
                Return Me._Valor_cfc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpc() As WhereParameter
            Get 
                If Me._UsrCad_cpc_W Is Nothing Then
                    Me._UsrCad_cpc_W = TearOff.UsrCad_cpc
                End If
                Return Me._UsrCad_cpc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cpc() As WhereParameter
            Get 
                If Me._DataCad_cpc_W Is Nothing Then
                    Me._DataCad_cpc_W = TearOff.DataCad_cpc
                End If
                Return Me._DataCad_cpc_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cfc() As WhereParameter
            Get 
                If Me._AtInat_cfc_W Is Nothing Then
                    Me._AtInat_cfc_W = TearOff.AtInat_cfc
                End If
                Return Me._AtInat_cfc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both halves of the state together. Nulling the cache fields makes the next
        ''' property read register a fresh parameter, and flushing the Query drops the conditions
        ''' already handed out. A flush alone would leave cached objects that later reads return
        ''' without adding them back to the Query.
        ''' </summary>
        Public Sub WhereClauseReset() 

            '5.9.0 - Corrigir Where não resetando campos .WHERE restaura valores anteiores
            Me._Num_cfc_W = Nothing
            Me._Tipo_cfc_W = Nothing
            Me._Descr_cfc_W = Nothing
            Me._Valor_cfc_W = Nothing
            Me._UsrCad_cpc_W = Nothing
            Me._DataCad_cpc_W = Nothing
            Me._AtInat_cfc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' One cache slot per column. Nothing means no condition has been registered for that
        ''' column since creation or the last reset.
        ''' </summary>
        Private _Num_cfc_W As WhereParameter = Nothing
        Private _Tipo_cfc_W As WhereParameter = Nothing
        Private _Descr_cfc_W As WhereParameter = Nothing
        Private _Valor_cfc_W As WhereParameter = Nothing
        Private _UsrCad_cpc_W As WhereParameter = Nothing
        Private _DataCad_cpc_W As WhereParameter = Nothing
        Private _AtInat_cfc_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on the first use of TearOff and then kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The entity passed here owns the Query that receives the conditions; the outer Where
        ''' property passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property
        
    End Class


#End Region	


#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property Num_cfc() As AggregateParameter
            Get
                If Me._Num_cfc_W Is Nothing Then
                    ' Registers the aggregate only on the first read after creation or reset;
                    ' later reads return the cached object.
                    Me._Num_cfc_W = TearOff.Num_cfc
                End If
                Return Me._Num_cfc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cfc() As AggregateParameter
            Get
                If Me._Tipo_cfc_W Is Nothing Then
                    Me._Tipo_cfc_W = TearOff.Tipo_cfc
                End If
                Return Me._Tipo_cfc_W
            End Get
        End Property

        Public ReadOnly Property Descr_cfc() As AggregateParameter
            Get
                If Me._Descr_cfc_W Is Nothing Then
                    Me._Descr_cfc_W = TearOff.Descr_cfc
                End If
                Return Me._Descr_cfc_W
            End Get
        End Property

        Public ReadOnly Property Valor_cfc() As AggregateParameter
            Get
                If Me._Valor_cfc_W Is Nothing Then
                    Me._Valor_cfc_W = TearOff.Valor_cfc
                End If
                Return Me._Valor_cfc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cpc() As AggregateParameter
            Get
                If Me._UsrCad_cpc_W Is Nothing Then
                    Me._UsrCad_cpc_W = TearOff.UsrCad_cpc
                End If
                Return Me._UsrCad_cpc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cpc() As AggregateParameter
            Get
                If Me._DataCad_cpc_W Is Nothing Then
                    Me._DataCad_cpc_W = TearOff.DataCad_cpc
                End If
                Return Me._DataCad_cpc_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cfc() As AggregateParameter
            Get
                If Me._AtInat_cfc_W Is Nothing Then
                    Me._AtInat_cfc_W = TearOff.AtInat_cfc
                End If
                Return Me._AtInat_cfc_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same two-step reset as WhereClauseReset. Dropping the cached parameters and
        ''' flushing the Query's aggregate list must happen together, so that later reads register
        ''' new parameters instead of returning flushed ones.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Reset Aggregate Clause
            Me._Num_cfc_W = Nothing
            Me._Tipo_cfc_W = Nothing
            Me._Descr_cfc_W = Nothing
            Me._Valor_cfc_W = Nothing
            Me._UsrCad_cpc_W = Nothing
            Me._DataCad_cpc_W = Nothing
            Me._AtInat_cfc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _Num_cfc_W As AggregateParameter = Nothing
        Private _Tipo_cfc_W As AggregateParameter = Nothing
        Private _Descr_cfc_W As AggregateParameter = Nothing
        Private _Valor_cfc_W As AggregateParameter = Nothing
        Private _UsrCad_cpc_W As AggregateParameter = Nothing
        Private _DataCad_cpc_W As AggregateParameter = Nothing
        Private _AtInat_cfc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        
#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property Num_cfc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cfc, Parameters.Num_cfc)
                    ' The aggregate is tied to the column name and its parameter only; the Query
                    ' receives it without a table scope.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cfc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cfc, Parameters.Tipo_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_cfc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_cfc, Parameters.Descr_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cfc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cfc, Parameters.Valor_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cpc, Parameters.UsrCad_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cpc, Parameters.DataCad_cpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cfc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cfc, Parameters.AtInat_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

    End Class
#End Region	

    ''' <summary>
    ''' Created on first access with Me as its entity and reused afterwards. Its cached parameters
    ''' therefore persist across calls until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing then
                _aggregateClause = New AggregateClause(Me)
            End if
            Return _aggregateClause
        End get
    End Property
	
    Private _aggregateClause as AggregateClause = nothing

    ''' <summary>
    ''' Created on first access and reused, so conditions set through Where accumulate on the same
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
    
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Only passes through to the base. The Info overload further down is the one that copies
    ''' values into the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table with a plain SELECT *. No parameters are needed, so Nothing is
    ''' passed in their place, and the Boolean result comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Builds a parameterized SELECT for one key value. The dictionary maps the Num_cfc parameter
    ''' to the requested value, and CriaDeclaracaoParametros turns that mapping into text placed
    ''' ahead of the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_cfc As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""
        
        parameters.Add(_ComissaoFormasCalculo.Parameters.Num_cfc, Num_cfc)

        Dim sqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still empty at this point, so sqlCommand ends with "WHERE ". The key
        ' condition from GetWherePrimaryKey is appended only in the LoadFromSql call. Assigning it
        ' before this line would place the condition in the text twice.
        Dim sqlCommand As String = sqlParameters & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & wherePrimaryKey
        wherePrimaryKey = GetWherePrimaryKey()


        Return MyBase.LoadFromSql(sqlCommand & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
        
    End Function
    ''' <summary>
    ''' Creates the COM-visible column-name object on the first call and returns that same instance
    ''' on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ComissaoFormasCalculoColumnNames
        If infoColumnNames Is Nothing Then
            infoColumnNames = New ComissaoFormasCalculoColumnNames()
        End If
        Return infoColumnNames
    End Function
    ''' <summary>
    ''' Typed accessors for the current row. Each one passes its MyFields slot and the column name
    ''' to GetField, then converts with the matching Get or Set helper: Integer for Num_cfc, Short
    ''' for Tipo_cfc, String for the text columns, Double for Valor_cfc, DateTime for DataCad_cpc
    ''' and Byte for AtInat_cfc.
    ''' </summary>
    Public Overridable Property Num_cfc() As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_cfc, "Num_cfc"))
            End Get
            Set
                Me.SetInteger(MyBase.GetField(Me.fields.Num_cfc, "Num_cfc"), value)
            End Set
        End Property
        Public Overridable Property Tipo_cfc() As Short
            Get
                Return MyBase.GetShort(MyBase.GetField(Me.fields.Tipo_cfc, "Tipo_cfc"))
            End Get
            Set
                Me.SetShort(MyBase.GetField(Me.fields.Tipo_cfc, "Tipo_cfc"), value)
            End Set
        End Property
        Public Overridable Property Descr_cfc() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_cfc, "Descr_cfc"))
            End Get
            Set
                Me.SetString(MyBase.GetField(Me.fields.Descr_cfc, "Descr_cfc"), value)
            End Set
        End Property
        Public Overridable Property Valor_cfc() As Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_cfc, "Valor_cfc"))
            End Get
            Set
                Me.SetDouble(MyBase.GetField(Me.fields.Valor_cfc, "Valor_cfc"), value)
            End Set
        End Property
        Public Overridable Property UsrCad_cpc() As String
            Get
                Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cpc, "UsrCad_cpc"))
            End Get
            Set
                Me.SetString(MyBase.GetField(Me.fields.UsrCad_cpc, "UsrCad_cpc"), value)
            End Set
        End Property
        Public Overridable Property DataCad_cpc() As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cpc, "DataCad_cpc"))
            End Get
            Set
                Me.SetDateTime(MyBase.GetField(Me.fields.DataCad_cpc, "DataCad_cpc"), value)
            End Set
        End Property
        Public Overridable Property AtInat_cfc() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_cfc, "AtInat_cfc"))
            End Get
            Set
                Me.SetByte(MyBase.GetField(Me.fields.AtInat_cfc, "AtInat_cfc"), value)
            End Set
        End Property
        ''' <summary>
        ''' String views of the columns, for callers that must express null as text. A null column
        ''' reads as an empty string, and assigning an empty string sets the column to null. Because
        ''' VB string equality treats Nothing as equal to an empty string, assigning Nothing also
        ''' nulls the column. Any other text is converted by SetIntegerAsString and stored through
        ''' the typed property.
        ''' </summary>
        Public Overridable Property s_Num_cfc() As String
            Get
                If Me.IsColumnNull( "Num_cfc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_cfc, "Num_cfc"))
                End If
            End Get
            Set(value As String) 
                If String.Empty = value Then
                    Me.SetColumnNull( "Num_cfc")
                Else
                    Me.Num_cfc = Me.SetIntegerAsString( value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same null convention as s_Num_cfc, with the text converted to a Short before it is
        ''' stored in Tipo_cfc.
        ''' </summary>
        Public Overridable Property s_Tipo_cfc() As String
            Get
                If Me.IsColumnNull( "Tipo_cfc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Tipo_cfc, "Tipo_cfc"))
                End If
            End Get
            Set(value As String) 
                If String.Empty = value Then
                    Me.SetColumnNull( "Tipo_cfc")
                Else
                    Me.Tipo_cfc = Me.SetShortAsString( value)
                End If
            End Set
        End Property
        Public Overridable Property s_Descr_cfc() As String
            Get
                If Me.IsColumnNull( "Descr_cfc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_cfc, "Descr_cfc"))
                End If
            End Get
            Set(value As String) 
                If String.Empty = value Then
                    Me.SetColumnNull( "Descr_cfc")
                Else
                    Me.Descr_cfc = Me.SetStringAsString( value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' For example, setting s_Valor_cfc to "" makes Valor_cfc null, and reading it back takes
        ''' the IsColumnNull branch and returns "" without calling GetDoubleAsString.
        ''' </summary>
        Public Overridable Property s_Valor_cfc() As String
            Get
                If Me.IsColumnNull( "Valor_cfc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_cfc, "Valor_cfc"))
                End If
            End Get
            Set(value As String) 
                If String.Empty = value Then
                    Me.SetColumnNull( "Valor_cfc")
                Else
                    Me.Valor_cfc = Me.SetDoubleAsString( value)
                End If
            End Set
        End Property
        Public Overridable Property s_UsrCad_cpc() As String
            Get
                If Me.IsColumnNull( "UsrCad_cpc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cpc, "UsrCad_cpc"))
                End If
            End Get
            Set(value As String) 
                If String.Empty = value Then
                    Me.SetColumnNull( "UsrCad_cpc")
                Else
                    Me.UsrCad_cpc = Me.SetStringAsString( value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' An empty string nulls DataCad_cpc. Other text goes through SetDateTimeAsString before it
        ''' reaches the typed setter.
        ''' </summary>
        Public Overridable Property s_DataCad_cpc() As String
            Get
                If Me.IsColumnNull( "DataCad_cpc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cpc, "DataCad_cpc"))
                End If
            End Get
            Set(value As String) 
                If String.Empty = value Then
                    Me.SetColumnNull( "DataCad_cpc")
                Else
                    Me.DataCad_cpc = Me.SetDateTimeAsString( value)
                End If
            End Set
        End Property
        Public Overridable Property s_AtInat_cfc() As String
            Get
                If Me.IsColumnNull( "AtInat_cfc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_cfc, "AtInat_cfc"))
                End If
            End Get
            Set(value As String) 
                If String.Empty = value Then
                    Me.SetColumnNull( "AtInat_cfc")
                Else
                    Me.AtInat_cfc = Me.SetByteAsString( value)
                End If
            End Set
        End Property


    ''' <summary>
    ''' Builds the INSERT from the shared parameter list. The column list and the value markers are
    ''' generated from that list, and the identity value is read back through an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = new CommandClass()
        Dim sqlInsert As StringBuilder = New StringBuilder        
        Dim sqlValues As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' Each non-key parameter adds "[Name]," to the column list and "?," to the values list.
        ' The column name is the parameter name with its @ removed, so @Tipo_cfc contributes
        ' [Tipo_cfc].
        For Each p As Parameter In cmd.Parameters            
            ' Num_cfc is skipped because it is the identity column that the database assigns.
            If Not p.Name = _ComissaoFormasCalculo.Parameters.Num_cfc.Name Then
                sqlInsert.Append("[")
                sqlInsert.Append(p.Name.Replace("@", ""))
                sqlInsert.Append("],")
                sqlValues.Append("?,")
            End If            
        Next
        
        
        Dim parameterIDENTITY_KEY As Parameter = New ParameterClass
        ' CreateParameters appends Num_cfc last, and ? markers are positional. The six value
        ' markers therefore bind to the six data parameters, and the final marker in SELECT ? =
        ' SCOPE_IDENTITY() binds to Num_cfc. Marking it as output lets the new key come back after
        ' execution.
        parameterIDENTITY_KEY = cmd.Parameters(_ComissaoFormasCalculo.Parameters.Num_cfc.Name)
        parameterIDENTITY_KEY.Direction = ParameterDirectionEnum.adParamOutput

        ' The resulting text is INSERT INTO [ComissaoFormasCalculo]
        ' ([Tipo_cfc],[Descr_cfc],[Valor_cfc],[UsrCad_cpc],[DataCad_cpc],[AtInat_cfc]) VALUES
        ' (?,?,?,?,?,?) followed by SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the
        ' trailing comma, and the loop always adds six entries.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, _
            sqlInsert.ToString(0, sqlInsert.Length - 1), _
            sqlValues.ToString(0, sqlValues.Length - 1), _
            "?")


        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert and leaves the SQL text to GetSQLUpdate, which
    ''' receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = new CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)


        Return cmd

    End Function

    ''' <summary>
    ''' Needs only the key, so Num_cfc is the single parameter. The command text starts with what
    ''' CriaDeclaracaoParametros returns for the command, followed by a DELETE whose WHERE text
    ''' comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim extraWhere As New StringBuilder
        Dim cmd As Command

        cmd = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(_ComissaoFormasCalculo.Parameters.Num_cfc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The insert builds its column list and value markers from this same order, so the data
    ''' parameters may be reordered freely. Num_cfc must stay last so the trailing SELECT ? marker
    ''' binds to it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_ComissaoFormasCalculo.Parameters.Tipo_cfc)
        cmd.Parameters.Append(_ComissaoFormasCalculo.Parameters.Descr_cfc)
        cmd.Parameters.Append(_ComissaoFormasCalculo.Parameters.Valor_cfc)
        cmd.Parameters.Append(_ComissaoFormasCalculo.Parameters.UsrCad_cpc)
        cmd.Parameters.Append(_ComissaoFormasCalculo.Parameters.DataCad_cpc)
        cmd.Parameters.Append(_ComissaoFormasCalculo.Parameters.AtInat_cfc)
        cmd.Parameters.Append(_ComissaoFormasCalculo.Parameters.Num_cfc)
    End Sub

    ''' <summary>
    ''' Num_cfc is the only key field. It is the same column GetIdentityField names and the one
    ''' GetInsertCommand leaves out of its column list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as string()
        Return New String(){"Num_cfc"}
    End Function

    Protected Overrides Function GetIdentityField() as String
        Return "Num_cfc"
    End Function


    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. Index 0
    ''' or a negative value stays on the first row. Index 2 takes two MoveNext calls and lands on
    ''' the third row. Any Index at or past RowCount steps RowCount - 1 times, which moves to the
    ''' last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= CInt(Me.RowCount) Then
            Me.Rewind()
            ' The range 0 To RowCount - 2 runs RowCount - 1 times. With RowCount 0 the range is
            ' empty, so any non-negative Index only rewinds.
            For i As Integer = 0 To CInt(Me.RowCount)-2 Step +1
                Me.MoveNext()
            Next
            Return
        End If
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If
        Me.Rewind()
        For i As Integer = 0 To Index - 1 Step +1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Created on the first read and handed to Query.SetJoins once. Every later read returns the
    ''' same proxy, which is already attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
    Get
        If _joins Is Nothing Then
            _joins = New JoinsProxy()
            Me.Query.SetJoins(_joins)
        End If
        Return _joins
    End Get
End Property
Private _joins As JoinsProxy = Nothing
#Region "Campos - Columns"
        
    ''' <summary>
    ''' Filled on the first ColumnNamesCOM call and returned on every later one.
    ''' </summary>
    Private infoColumnNames As ComissaoFormasCalculoColumnNames
    
#Region "Columns Definition"

    <system.runtime.InteropServices.ComVisible(False)> _
    Public class Parameters
        Public Shared ReadOnly Property Num_cfc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@Num_cfc", SqlDbType.Int, 0)                                           
            End Get                
        End Property
        Public Shared ReadOnly Property Tipo_cfc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@Tipo_cfc", SqlDbType.SmallInt, 0)                                           
            End Get                
        End Property
        Public Shared ReadOnly Property Descr_cfc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@Descr_cfc", SqlDbType.VarChar, 50)                                           
            End Get                
        End Property
        Public Shared ReadOnly Property Valor_cfc() As Parameter
            Get
                ' Valor_cfc is declared with the ADO double type plus the extra arguments 18 and
                ' 6. The other columns pass a SqlDbType and a single size.
                Return UAUADODBUtil.CriaADODBAParameter( "@Valor_cfc", DataTypeEnum.adDouble, 18, 6)                                       
            End Get                
        End Property
        Public Shared ReadOnly Property UsrCad_cpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@UsrCad_cpc", SqlDbType.VarChar, 8)                                           
            End Get                
        End Property
        Public Shared ReadOnly Property DataCad_cpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@DataCad_cpc", SqlDbType.DateTime, 0)                                           
            End Get                
        End Property
        Public Shared ReadOnly Property AtInat_cfc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter( "@AtInat_cfc", SqlDbType.TinyInt, 0)                                           
            End Get                
        End Property
    End Class
#End Region

#Region "ColumnNames"
<system.runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_cfc As String = "Num_cfc"
        Public Const Tipo_cfc As String = "Tipo_cfc"
        Public Const Descr_cfc As String = "Descr_cfc"
        Public Const Valor_cfc As String = "Valor_cfc"
        Public Const UsrCad_cpc As String = "UsrCad_cpc"
        Public Const DataCad_cpc As String = "DataCad_cpc"
        Public Const AtInat_cfc As String = "AtInat_cfc"

    End Class
#End Region

#Region "ComissaoFormasCalculoColumnNames"

    ''' <summary>
    ''' COM-exposed copy of the column names. ColumnNames is marked as not COM-visible and holds
    ''' constants, so COM clients read the same strings through these properties.
    ''' </summary>
    <ComClass()> Public Class ComissaoFormasCalculoColumnNames

        Public ReadOnly Property Num_cfc() As String
            Get 
                Return _ComissaoFormasCalculo.ColumnNames.Num_cfc
            End get
        End Property
        Public ReadOnly Property Tipo_cfc() As String
            Get 
                Return _ComissaoFormasCalculo.ColumnNames.Tipo_cfc
            End get
        End Property
        Public ReadOnly Property Descr_cfc() As String
            Get 
                Return _ComissaoFormasCalculo.ColumnNames.Descr_cfc
            End get
        End Property
        Public ReadOnly Property Valor_cfc() As String
            Get 
                Return _ComissaoFormasCalculo.ColumnNames.Valor_cfc
            End get
        End Property
        Public ReadOnly Property UsrCad_cpc() As String
            Get 
                Return _ComissaoFormasCalculo.ColumnNames.UsrCad_cpc
            End get
        End Property
        Public ReadOnly Property DataCad_cpc() As String
            Get 
                Return _ComissaoFormasCalculo.ColumnNames.DataCad_cpc
            End get
        End Property
        Public ReadOnly Property AtInat_cfc() As String
            Get 
                Return _ComissaoFormasCalculo.ColumnNames.AtInat_cfc
            End get
        End Property
        
    End Class
#End Region

#End Region	

#Region "Private Variable Fields"
    ''' <summary>
    ''' Per-instance holder for the Field references passed to GetField. Every slot starts as
    ''' Nothing.
    ''' </summary>
    Private class MyFields
        Private _Num_cfc as Field
        Private _Tipo_cfc as Field
        Private _Descr_cfc as Field
        Private _Valor_cfc as Field
        Private _UsrCad_cpc as Field
        Private _DataCad_cpc as Field
        Private _AtInat_cfc as Field
    
    
        Public Property Num_cfc() As Field
            Get
                Return Me._Num_cfc
            End Get
            Set
                Me._Num_cfc = value
            End Set
        End Property

        Public Property Tipo_cfc() As Field
            Get
                Return Me._Tipo_cfc
            End Get
            Set
                Me._Tipo_cfc = value
            End Set
        End Property

        Public Property Descr_cfc() As Field
            Get
                Return Me._Descr_cfc
            End Get
            Set
                Me._Descr_cfc = value
            End Set
        End Property

        Public Property Valor_cfc() As Field
            Get
                Return Me._Valor_cfc
            End Get
            Set
                Me._Valor_cfc = value
            End Set
        End Property

        Public Property UsrCad_cpc() As Field
            Get
                Return Me._UsrCad_cpc
            End Get
            Set
                Me._UsrCad_cpc = value
            End Set
        End Property

        Public Property DataCad_cpc() As Field
            Get
                Return Me._DataCad_cpc
            End Get
            Set
                Me._DataCad_cpc = value
            End Set
        End Property

        Public Property AtInat_cfc() As Field
            Get
                Return Me._AtInat_cfc
            End Get
            Set
                Me._AtInat_cfc = value
            End Set
        End Property


    End Class
#End Region	

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' The tear-off is built over the JoinParameter rather than over this wrapper, so all
        ''' wrappers for the same alias read one shared set of conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
    
                Return Me._tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the cached fields together. The next column read then creates
        ''' and registers a new condition instead of returning one that is no longer in the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_cfc_J = Nothing
            _Tipo_cfc_J = Nothing
            _Descr_cfc_J = Nothing
            _Valor_cfc_J = Nothing
            _UsrCad_cpc_J = Nothing
            _DataCad_cpc_J = Nothing
            _AtInat_cfc_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition keyed by column text, or returns the one already stored under that key.
        ''' With no FromJoinClause the key is the bare column, so AddJoinCondition(Nothing,
        ''' Parameters.Num_cfc) shares the Num_cfc key with TearOff.Num_cfc. With a FromJoinClause
        ''' whose alias is C, the key becomes [C].[Num_cfc].
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter,
                                      Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            Dim columnName As string
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim para as JoinCondition
            If (_joinparameter.JoinConditions.ContainsKey(columnName)) Then
                ' When the key already exists, the stored condition is returned unchanged and the
                ' Operand argument is not applied to it.
                para = _joinparameter.JoinConditions(columnName)
            Else
                ' Here the last constructor argument is Nothing, while TearOffJoinParameter passes
                ' ComissaoFormasCalculo in that position.
                para = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(para)
            End If
            Return para
        End Function

        Public Sub New(ByVal JParameter as JoinParameter)
            _joinparameter = JParameter
        End Sub

    	Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter


        ''' <summary>
        ''' Follows the same cached pattern as the where properties. The first read goes through
        ''' TearOff, and later reads return the stored condition until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Num_cfc() As JoinCondition
            Get
                If Me._Num_cfc_J Is Nothing Then
                    Me._Num_cfc_J = TearOff.Num_cfc
                End If
                Return Me._Num_cfc_J
            End Get
        End Property
        Private _Num_cfc_J As JoinCondition = Nothing
        Public ReadOnly Property Tipo_cfc() As JoinCondition
            Get
                If Me._Tipo_cfc_J Is Nothing Then
                    Me._Tipo_cfc_J = TearOff.Tipo_cfc
                End If
                Return Me._Tipo_cfc_J
            End Get
        End Property
        Private _Tipo_cfc_J As JoinCondition = Nothing
        Public ReadOnly Property Descr_cfc() As JoinCondition
            Get
                If Me._Descr_cfc_J Is Nothing Then
                    Me._Descr_cfc_J = TearOff.Descr_cfc
                End If
                Return Me._Descr_cfc_J
            End Get
        End Property
        Private _Descr_cfc_J As JoinCondition = Nothing
        Public ReadOnly Property Valor_cfc() As JoinCondition
            Get
                If Me._Valor_cfc_J Is Nothing Then
                    Me._Valor_cfc_J = TearOff.Valor_cfc
                End If
                Return Me._Valor_cfc_J
            End Get
        End Property
        Private _Valor_cfc_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_cpc() As JoinCondition
            Get
                If Me._UsrCad_cpc_J Is Nothing Then
                    Me._UsrCad_cpc_J = TearOff.UsrCad_cpc
                End If
                Return Me._UsrCad_cpc_J
            End Get
        End Property
        Private _UsrCad_cpc_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_cpc() As JoinCondition
            Get
                If Me._DataCad_cpc_J Is Nothing Then
                    Me._DataCad_cpc_J = TearOff.DataCad_cpc
                End If
                Return Me._DataCad_cpc_J
            End Get
        End Property
        Private _DataCad_cpc_J As JoinCondition = Nothing
        Public ReadOnly Property AtInat_cfc() As JoinCondition
            Get
                If Me._AtInat_cfc_J Is Nothing Then
                    Me._AtInat_cfc_J = TearOff.AtInat_cfc
                End If
                Return Me._AtInat_cfc_J
            End Get
        End Property
        Private _AtInat_cfc_J As JoinCondition = Nothing

        <system.runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property Num_cfc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    ' The bare name used as the key is the same string ColumnNames.Num_cfc holds,
                    ' so a condition added under it elsewhere is found here.
                    If (Me._clause.JoinConditions.ContainsKey("Num_cfc")) then
                        where = Me._clause.JoinConditions.Item("Num_cfc")
                    Else
                        ' New conditions default to the Equal operand, with ComissaoFormasCalculo
                        ' as the last argument, the same text as QuerySource.
                        where = new JoinCondition(ColumnNames.Num_cfc, Parameters.Num_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoFormasCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cfc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If (Me._clause.JoinConditions.ContainsKey("Tipo_cfc")) then
                        where = Me._clause.JoinConditions.Item("Tipo_cfc")
                    Else
                        where = new JoinCondition(ColumnNames.Tipo_cfc, Parameters.Tipo_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoFormasCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_cfc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If (Me._clause.JoinConditions.ContainsKey("Descr_cfc")) then
                        where = Me._clause.JoinConditions.Item("Descr_cfc")
                    Else
                        where = new JoinCondition(ColumnNames.Descr_cfc, Parameters.Descr_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoFormasCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cfc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If (Me._clause.JoinConditions.ContainsKey("Valor_cfc")) then
                        where = Me._clause.JoinConditions.Item("Valor_cfc")
                    Else
                        where = new JoinCondition(ColumnNames.Valor_cfc, Parameters.Valor_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoFormasCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cpc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If (Me._clause.JoinConditions.ContainsKey("UsrCad_cpc")) then
                        where = Me._clause.JoinConditions.Item("UsrCad_cpc")
                    Else
                        where = new JoinCondition(ColumnNames.UsrCad_cpc, Parameters.UsrCad_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoFormasCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cpc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If (Me._clause.JoinConditions.ContainsKey("DataCad_cpc")) then
                        where = Me._clause.JoinConditions.Item("DataCad_cpc")
                    Else
                        where = new JoinCondition(ColumnNames.DataCad_cpc, Parameters.DataCad_cpc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoFormasCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cfc() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing 
                    If (Me._clause.JoinConditions.ContainsKey("AtInat_cfc")) then
                        where = Me._clause.JoinConditions.Item("AtInat_cfc")
                    Else
                        where = new JoinCondition(ColumnNames.AtInat_cfc, Parameters.AtInat_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoFormasCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                
                    Return where
                End Get
            End Property

        	Private _clause as JoinParameter
        End Class
    
    End Class

    <system.runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Returns Nothing for an alias that is not in the collection. Otherwise each call
                ' returns a new JoinClause over the stored JoinParameter.
                Return If(MyBase.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing)
            End Get
        End Property
    End Class
			
#End Region

#Region "Objetos"
    
    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter. It runs the required-value
    ''' check, and any exception from it reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objComissaoFormasCalculoInfo As ComissaoFormasCalculoInfo)

        Try
            ValidaDadosNotNull(objComissaoFormasCalculoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Private Sub ValidaDELETE(ByVal Num_cfc as Integer)
        
    End Sub

    
    
    
    ''' <summary>
    ''' Collects the names of unset required columns into one comma-terminated list and throws
    ''' ExceptionValoresInvalidos with it, so the caller sees every missing column at once.
    ''' Descr_cfc counts as unset only when it is Nothing; an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objComissaoFormasCalculoInfo As ComissaoFormasCalculoInfo)

        Dim ColunasNull As String = ""

        Try
                
            If objComissaoFormasCalculoInfo.Descr_cfc Is Nothing Then
                ColunasNull = ColunasNull & "Descr_cfc,"
            End If
            ' DataCad_cpc is a DateTime and cannot be Nothing, so it is treated as unset when it
            ' equals the midnight value parsed here. With both columns missing, the list is
            ' "Descr_cfc,DataCad_cpc,".
            If objComissaoFormasCalculoInfo.DataCad_cpc = CDate("#12:00:00 AM#") Then
                ColunasNull = ColunasNull & "DataCad_cpc,"
            End If



            If Not ColunasNull = "" Then
                Throw New ExceptionValoresInvalidos("", ColunasNull)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes an info into the loaded rows, updating or adding. After validation, if rows are
    ''' loaded, FindByPrimaryKey positions on the row with the info's key and the values are written
    ''' over it. A new row is added when nothing matches or nothing is loaded. Num_cfc is never
    ''' copied, so a new row's key is left to the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComissaoFormasCalculoInfo As ComissaoFormasCalculoInfo)

            Try
            ValidaDados(objComissaoFormasCalculoInfo)

            ' Verifica novo ou update
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objComissaoFormasCalculoInfo)
                ' EOF after the search means no row matched. That is the only case in which a
                ' loaded set gets a new row.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If


            
                Me.Tipo_cfc = objComissaoFormasCalculoInfo.Tipo_cfc                
                Me.Descr_cfc = objComissaoFormasCalculoInfo.Descr_cfc                
            ' Valor_cfc and UsrCad_cpc keep their null state: when the info marks the column null,
            ' the row's column is set to null rather than taking the info's value. The remaining
            ' columns are copied directly.
            If objComissaoFormasCalculoInfo.IsColumnNull(objComissaoFormasCalculoInfo.ColumnNames().Valor_cfc) Then
                Me.SetColumnNull(objComissaoFormasCalculoInfo.ColumnNames().Valor_cfc)
            Else
                Me.Valor_cfc = objComissaoFormasCalculoInfo.Valor_cfc
            End If
            
            If objComissaoFormasCalculoInfo.IsColumnNull(objComissaoFormasCalculoInfo.ColumnNames().UsrCad_cpc) Then
                Me.SetColumnNull(objComissaoFormasCalculoInfo.ColumnNames().UsrCad_cpc)
            Else
                Me.UsrCad_cpc = objComissaoFormasCalculoInfo.UsrCad_cpc
            End If
            
                Me.DataCad_cpc = objComissaoFormasCalculoInfo.DataCad_cpc                
                Me.AtInat_cfc = objComissaoFormasCalculoInfo.AtInat_cfc                
            
            
            Catch ex as Exception    
                Throw 
            End Try 
        End Sub


        ''' <summary>
        ''' Validates, lets the base Insert write the info, then returns the info's Num_cfc as it
        ''' stands after that call.
        ''' </summary>
        Public Function Insert(ByVal objComissaoFormasCalculoInfo As ComissaoFormasCalculoInfo) As Integer

            Try
                ValidaDados(objComissaoFormasCalculoInfo)


                MyBase.Insert(objComissaoFormasCalculoInfo)

                Return objComissaoFormasCalculoInfo.Num_cfc
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Validates and then hands the whole info to the base Alter. Validation failures throw
        ''' before anything is written.
        ''' </summary>
        Public Sub Alter(ByVal objComissaoFormasCalculoInfo As ComissaoFormasCalculoInfo)

            Try
            ValidaDados(objComissaoFormasCalculoInfo)
            
            MyBase.Alter(objComissaoFormasCalculoInfo)
    
            
            Catch ex as Exception
                Throw    
            End Try 
        End Sub
    
        ''' <summary>
        ''' Convenience overload that wraps the key in an otherwise empty info object and runs the
        ''' full delete below.
        ''' </summary>
        Public Sub Delete(ByVal Num_cfc as Integer)

            Try
                ValidaDELETE(Num_cfc)

                Dim objComissaoFormasCalculoInfo As ComissaoFormasCalculoInfo = New ComissaoFormasCalculoInfo()
            
                objComissaoFormasCalculoInfo.Num_cfc = Num_cfc
        
                Delete(objComissaoFormasCalculoInfo)
            
            Catch ex As Exception
                Throw    
            End Try 
        End Sub

        ''' <summary>
        ''' Deleta linha selecionado pela PK 
        ''' </summary>
        Public Sub Delete(ByVal objComissaoFormasCalculoInfo As ComissaoFormasCalculoInfo)
            Dim objComissaoFormasCalculo as ComissaoFormasCalculo 
        
            objComissaoFormasCalculo = new ComissaoFormasCalculo()
            Try
                ValidaDELETE(objComissaoFormasCalculoInfo.Num_cfc)
            
                ' After the base delete, the same row is removed from the loaded set so that the
                ' loaded rows match the table. The position and filter are saved first and
                ' restored afterwards, because the search below moves the cursor.
                MyBase.Delete(objComissaoFormasCalculoInfo)
    
                If Not Me.RowCount = 0 Then
                    Me.ArmazenarPosicaoEFiltro()
                    ' The search uses a fresh info that carries only the key.
                    Dim ComissaoFormasCalculoTempInfo As ComissaoFormasCalculoInfo = New ComissaoFormasCalculoInfo()
                    ComissaoFormasCalculoTempInfo.Num_cfc = objComissaoFormasCalculoInfo.Num_cfc
                    Me.FindByPrimaryKey(ComissaoFormasCalculoTempInfo)
                    If Not Me.DefaultView.EOF Then
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        ' Both the delete and the acceptance target only the current record, which
                        ' is the row the search just found.
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                    End If
                
                    Me.RestaurarPosicaoFiltro()
                End If
            
            Catch ex As Exception
                Throw    
            End Try 
        End Sub

    Public Function GetInfoData() As ComissaoFormasCalculoInfo
    
    
        Dim objComissaoFormasCalculo As ComissaoFormasCalculoInfo
        objComissaoFormasCalculo = New ComissaoFormasCalculoInfo()
    
        ' The info is filled unless the view is at BOF or EOF, where there is no current row. In
        ' that case the returned object keeps its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            
            objComissaoFormasCalculo.Num_cfc = Me.Num_cfc
            objComissaoFormasCalculo.Tipo_cfc = Me.Tipo_cfc
            objComissaoFormasCalculo.Descr_cfc = Me.Descr_cfc
            ' Valor_cfc and UsrCad_cpc are read only when not null, so a null column leaves the
            ' info's default in place. The other columns are copied without a null check.
            If Not Me.IsColumnNull("Valor_cfc") Then
                objComissaoFormasCalculo.Valor_cfc = Me.Valor_cfc
            End If
            If Not Me.IsColumnNull("UsrCad_cpc") Then
                objComissaoFormasCalculo.UsrCad_cpc = Me.UsrCad_cpc
            End If
            objComissaoFormasCalculo.DataCad_cpc = Me.DataCad_cpc
            objComissaoFormasCalculo.AtInat_cfc = Me.AtInat_cfc

        End If
        Return objComissaoFormasCalculo

    End Function
#End Region	

End Class
