' Maps the OrcaPlan table onto a row-cursor entity built on SqlClientEntity, with six columns
' keyed by the identity column Num_op. Typed and string properties read and write the current row
' through the base class field accessors. Where, Aggregate and Joins lazily build helper objects
' that register parameters on the entity's shared Query before a load runs. Loads, inserts,
' updates and deletes build SQL text from QuerySource and ADODB parameters; the insert leaves
' Num_op out and reads it back as an output. The DALPR methods take an OrcaPlanInfo object, call
' the validation hooks, then hand it to the base Insert, Alter or Delete and keep the loaded rows
' in step.
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Public MustInherit Class _OrcaPlan
	Inherits SqlClientEntity

        ''' <summary>
        ''' Holds one Field slot per column. Every typed property passes its slot, together with the
        ''' column name, to GetField, so all reads and writes of a column go through the same slot.
        ''' </summary>
        Private fields As MyFields = New MyFields()

		''' <summary>
		''' Sets the table name that every statement built in this class interpolates, so it is in
		''' place before any load or command is built.
		''' </summary>
		Public Sub New() 
            Me.QuerySource = "OrcaPlan"
		End Sub

		''' <summary>
		''' Defers to the base class. The overload further down that takes an OrcaPlanInfo is the
		''' one that also fills the row.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub

        ''' <summary>
        ''' Loads every row of the table with no filter. A Nothing parameter list is passed because
        ''' the SELECT has no placeholders.
        ''' </summary>
        Public Function LoadAll() As Boolean
            Dim parametros As ListDictionary = Nothing

			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)
        End Function

        Public Overridable Function LoadByPrimaryKey(Num_op As Integer) As Boolean

            ' The key value goes into the list first, because CriaDeclaracaoParametros builds its
            ' declarations from that list.
            Dim parametros As ListDictionary = New ListDictionary()
			parametros.Add(_OrcaPlan.Parameters.Num_op, Num_op)
            Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
			Dim wherePK As String = ""

            ' wherePK is still empty at this point, so strSQL ends with WHERE and nothing after
            ' it. The key condition is joined on only in the return statement, after
            ' GetWherePrimaryKey has filled wherePK.
            strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePK
            wherePK = MyBase.GetWherePrimaryKey

            ' Runs the declarations, then SELECT and the key condition, with the single @Num_op
            ' value. For key 7 the query selects the rows whose Num_op is 7.
            Return MyBase.LoadFromSql(strSQL + wherePK, parametros)
        End Function

    #Region "Properties"

        Public Overridable Property Num_op() As Integer
            Get
                ' Reads the column from the current row, so the cursor must be on a row. Num_op is
                ' the identity key, and a value set here on a new row is not sent by the insert,
                ' because GetInsertCommand leaves this column out of its list.
                Return MyBase.GetInteger(MyBase.GetField(fields.Num_op, "Num_op"))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.Num_op, "Num_op"), Value)
            End Set
        End Property

        Public Overridable Property Prod_op() As Integer
            Get
                ' Prod_op, Contrato_op and NumPla_op follow the same Integer get and set path as
                ' Num_op, but they are ordinary input columns of the insert.
                Return MyBase.GetInteger(MyBase.GetField(fields.Prod_op, "Prod_op"))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.Prod_op, "Prod_op"), Value)
            End Set
        End Property

        Public Overridable Property Contrato_op() As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_op, "Contrato_op"))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.Contrato_op, "Contrato_op"), Value)
            End Set
        End Property

        Public Overridable Property NumPla_op() As Integer
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.NumPla_op, "NumPla_op"))
            End Get
            Set(ByVal Value As Integer)
                MyBase.SetInteger(MyBase.GetField(fields.NumPla_op, "NumPla_op"), Value)
            End Set
        End Property

        Public Overridable Property Sincronizado_op() As Byte
            Get
                ' Stored as Byte, which matches the TinyInt parameter built for this column. The
                ' same holds for VinculadoPlan_op below.
                Return MyBase.GetByte(MyBase.GetField(fields.Sincronizado_op, "Sincronizado_op"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.Sincronizado_op, "Sincronizado_op"), Value)
            End Set
        End Property

        Public Overridable Property VinculadoPlan_op() As Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.VinculadoPlan_op, "VinculadoPlan_op"))
            End Get
            Set(ByVal Value As Byte)
                MyBase.SetByte(MyBase.GetField(fields.VinculadoPlan_op, "VinculadoPlan_op"), Value)
            End Set
        End Property

    #End Region

    #Region "String Properties"

        ''' <summary>
        ''' String views map a database null to an empty string and back. Reading a null column
        ''' gives an empty string. Assigning an empty string sets the column null instead of parsing
        ''' it.
        ''' </summary>
        Public Overridable Property s_Num_op() As String
            Get
                If MyBase.IsColumnNull("Num_op") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_op, "Num_op"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("Num_op")
                Else
                    ' Any other text is converted by SetIntegerAsString and stored through the
                    ' typed setter, so it takes the same path as a direct integer assignment.
                    Me.Num_op = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Prod_op() As String
            Get
                ' The null test uses the column name directly, so a null Prod_op reads as an empty
                ' string, not as 0.
                If MyBase.IsColumnNull("Prod_op") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_op, "Prod_op"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("Prod_op")
                Else
                    Me.Prod_op = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Contrato_op() As String
            Get
                If MyBase.IsColumnNull("Contrato_op") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_op, "Contrato_op"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("Contrato_op")
                Else
                    Me.Contrato_op = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_NumPla_op() As String
            Get
                If MyBase.IsColumnNull("NumPla_op") Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPla_op, "NumPla_op"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("NumPla_op")
                Else
                    Me.NumPla_op = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_Sincronizado_op() As String
            Get
                ' Same null-to-empty mapping as the integer string properties, but the text goes
                ' through the Byte helpers GetByteAsString and SetByteAsString.
                If MyBase.IsColumnNull("Sincronizado_op") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Sincronizado_op, "Sincronizado_op"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("Sincronizado_op")
                Else
                    Me.Sincronizado_op = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_VinculadoPlan_op() As String
            Get
                If MyBase.IsColumnNull("VinculadoPlan_op") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.VinculadoPlan_op, "VinculadoPlan_op"))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = Value Then
                    MyBase.SetColumnNull("VinculadoPlan_op")
                Else
                    Me.VinculadoPlan_op = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property

    #End Region

    #Region "Where Clause"
        ''' <summary>
        ''' Builds equality filters on the entity's Query. Each column property of this class
        ''' creates its WhereParameter once through TearOff and caches it, so reading Where.Num_op
        ''' twice registers only one filter. WhereClauseReset drops the caches and flushes the query
        ''' together.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class WhereClause

            Public Sub New(ByVal entity As BusinessEntity)
                Me._entity = entity
            End Sub
            
            ''' <summary>
            ''' Created on first use and reused afterwards. It keeps no per-column cache of its own.
            ''' </summary>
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
            ''' Unlike the cached properties of WhereClause, each getter here creates a new
            ''' WhereParameter and adds it to the query on every read. Two reads of TearOff.Num_op
            ''' therefore give two separate filters on the same column.
            ''' </summary>
            <System.Runtime.InteropServices.ComVisible(False)>
            Public class TearOffWhereParameter
			
                Public Sub New(ByVal clause As WhereClause)
                    Me._clause = clause	        
                End Sub
            
		        Public ReadOnly Property Num_op() As WhereParameter
                    Get
                        ' The filter is built from the column name constant and a newly obtained
                        ' parameter with the Equal operand, then registered under the entity's
                        ' QuerySource.
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_op, Parameters.Num_op, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                        Return where
                    End Get
		        End Property

		        Public ReadOnly Property Prod_op() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_op, Parameters.Prod_op, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                        Return where
                    End Get
		        End Property

		        Public ReadOnly Property Contrato_op() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_op, Parameters.Contrato_op, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                        Return where
                    End Get
		        End Property

		        Public ReadOnly Property NumPla_op() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPla_op, Parameters.NumPla_op, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                        Return where
                    End Get
		        End Property

		        Public ReadOnly Property Sincronizado_op() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.Sincronizado_op, Parameters.Sincronizado_op, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                        Return where
                    End Get
		        End Property

		        Public ReadOnly Property VinculadoPlan_op() As WhereParameter
                    Get
                        Dim where As WhereParameter = New WhereParameter(ColumnNames.VinculadoPlan_op, Parameters.VinculadoPlan_op, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                        Return where
                    End Get
		        End Property

                Private _clause As WhereClause
            End Class
            #End Region	

		    #Region "Where Clause Properties"
		
		    ''' <summary>
		    ''' Caches the tear-off result, so later reads return the same registered filter instead
		    ''' of adding another one.
		    ''' </summary>
		    Public ReadOnly Property Num_op() As WhereParameter 
		        Get
                    If _Num_op_W Is Nothing Then
                        _Num_op_W = TearOff.Num_op
                    End If
                    Return _Num_op_W
                End Get
		    End Property

		    Public ReadOnly Property Prod_op() As WhereParameter 
		        Get
                    If _Prod_op_W Is Nothing Then
                        _Prod_op_W = TearOff.Prod_op
                    End If
                    Return _Prod_op_W
                End Get
		    End Property

		    Public ReadOnly Property Contrato_op() As WhereParameter 
		        Get
                    If _Contrato_op_W Is Nothing Then
                        _Contrato_op_W = TearOff.Contrato_op
                    End If
                    Return _Contrato_op_W
                End Get
		    End Property

		    Public ReadOnly Property NumPla_op() As WhereParameter 
		        Get
                    If _NumPla_op_W Is Nothing Then
                        _NumPla_op_W = TearOff.NumPla_op
                    End If
                    Return _NumPla_op_W
                End Get
		    End Property

		    Public ReadOnly Property Sincronizado_op() As WhereParameter 
		        Get
                    If _Sincronizado_op_W Is Nothing Then
                        _Sincronizado_op_W = TearOff.Sincronizado_op
                    End If
                    Return _Sincronizado_op_W
                End Get
		    End Property

		    Public ReadOnly Property VinculadoPlan_op() As WhereParameter 
		        Get
                    If _VinculadoPlan_op_W Is Nothing Then
                        _VinculadoPlan_op_W = TearOff.VinculadoPlan_op
                    End If
                    Return _VinculadoPlan_op_W
                End Get
		    End Property

		    ''' <summary>
		    ''' Per-column caches. Nothing means no filter has been registered for that column since
		    ''' the last reset.
		    ''' </summary>
		    Private _Num_op_W As WhereParameter = Nothing
		    Private _Prod_op_W As WhereParameter = Nothing
		    Private _Contrato_op_W As WhereParameter = Nothing
		    Private _NumPla_op_W As WhereParameter = Nothing
		    Private _Sincronizado_op_W As WhereParameter = Nothing
		    Private _VinculadoPlan_op_W As WhereParameter = Nothing
		    #End Region

            ''' <summary>
            ''' The caches and the query are cleared together. A flush alone would leave a cached
            ''' parameter that later reads return without adding it back to the query. Clearing the
            ''' caches alone would leave the old filters in the query.
            ''' </summary>
            Public Sub WhereClauseReset()
	
		        _Num_op_W = Nothing
		        _Prod_op_W = Nothing
		        _Contrato_op_W = Nothing
		        _NumPla_op_W = Nothing
		        _Sincronizado_op_W = Nothing
		        _VinculadoPlan_op_W = Nothing
                Me._entity.Query.FlushWhereParameters()

            End Sub
    
            Private _entity As BusinessEntity
            Private _tearOff As TearOffWhereParameter
        End Class   	

        ''' <summary>
        ''' Created once per entity and passed Me, so every filter goes into this entity's own
        ''' Query.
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
    #End Region	

    #Region "Aggregate Clause"
        ''' <summary>
        ''' Mirrors WhereClause for aggregate parameters. TearOff getters add a new
        ''' AggregateParameter on every read, while the column properties here cache one per column
        ''' until AggregateClauseReset. Unlike the where filters, aggregates are added without the
        ''' QuerySource.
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

            #Region "AggregateParameter TearOff's"
            <System.Runtime.InteropServices.ComVisible(False)>
            Public class TearOffAggregateParameter

                Public Sub New(ByVal clause As AggregateClause)
                    Me._clause = clause
                End Sub
        
			
				Public ReadOnly Property Num_op() As AggregateParameter
					Get
						' Each read builds a fresh aggregate from the column constant and
						' parameter and appends it to the query.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_op, Parameters.Num_op)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				Public ReadOnly Property Prod_op() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_op, Parameters.Prod_op)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				Public ReadOnly Property Contrato_op() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_op, Parameters.Contrato_op)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				Public ReadOnly Property NumPla_op() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPla_op, Parameters.NumPla_op)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				Public ReadOnly Property Sincronizado_op() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sincronizado_op, Parameters.Sincronizado_op)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				Public ReadOnly Property VinculadoPlan_op() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VinculadoPlan_op, Parameters.VinculadoPlan_op)
                        Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property


	            Private _clause as AggregateClause
            End Class
            #End Region	

		    #Region "Aggregate Clause Properties"
			
            ''' <summary>
            ''' Returns the cached parameter, so repeated reads add this aggregate to the query only
            ''' once.
            ''' </summary>
            Public ReadOnly Property Num_op() As AggregateParameter 
                Get
                    If _Num_op_W Is Nothing Then
                        _Num_op_W = TearOff.Num_op
                    End If
                    Return _Num_op_W
                End Get
		    End Property

		    Public ReadOnly Property Prod_op() As AggregateParameter 
                Get
                    If _Prod_op_W Is Nothing Then
                        _Prod_op_W = TearOff.Prod_op
                    End If
                    Return _Prod_op_W
                End Get
		    End Property

		    Public ReadOnly Property Contrato_op() As AggregateParameter 
                Get
                    If _Contrato_op_W Is Nothing Then
                        _Contrato_op_W = TearOff.Contrato_op
                    End If
                    Return _Contrato_op_W
                End Get
		    End Property

		    Public ReadOnly Property NumPla_op() As AggregateParameter 
                Get
                    If _NumPla_op_W Is Nothing Then
                        _NumPla_op_W = TearOff.NumPla_op
                    End If
                    Return _NumPla_op_W
                End Get
		    End Property

		    Public ReadOnly Property Sincronizado_op() As AggregateParameter 
                Get
                    If _Sincronizado_op_W Is Nothing Then
                        _Sincronizado_op_W = TearOff.Sincronizado_op
                    End If
                    Return _Sincronizado_op_W
                End Get
		    End Property

		    Public ReadOnly Property VinculadoPlan_op() As AggregateParameter 
                Get
                    If _VinculadoPlan_op_W Is Nothing Then
                        _VinculadoPlan_op_W = TearOff.VinculadoPlan_op
                    End If
                    Return _VinculadoPlan_op_W
                End Get
		    End Property

            Private _Num_op_W As AggregateParameter = Nothing
            Private _Prod_op_W As AggregateParameter = Nothing
            Private _Contrato_op_W As AggregateParameter = Nothing
            Private _NumPla_op_W As AggregateParameter = Nothing
            Private _Sincronizado_op_W As AggregateParameter = Nothing
            Private _VinculadoPlan_op_W As AggregateParameter = Nothing
		    #End Region

		    ''' <summary>
		    ''' Same pairing as WhereClauseReset. The caches and FlushAggregateParameters are reset
		    ''' together, so the next read registers a fresh aggregate.
		    ''' </summary>
		    Public Sub AggregateClauseReset()
		
                _Num_op_W = Nothing
                _Prod_op_W = Nothing
                _Contrato_op_W = Nothing
                _NumPla_op_W = Nothing
                _Sincronizado_op_W = Nothing
                _VinculadoPlan_op_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

		    End Sub
    
            Private _entity As BusinessEntity
            Private _tearOff As TearOffAggregateParameter
        End Class   	

        ''' <summary>
        ''' Lazily created once and bound to this entity.
        ''' </summary>
        Public ReadOnly Property Aggregate() As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    _aggregateClause = New AggregateClause(Me)
                End If
    
                Return _aggregateClause
            End Get	
        End Property
    
        Private _aggregateClause As AggregateClause = Nothing	
    #End Region	

		''' <summary>
		''' Builds a positional INSERT. Its column list and ? markers follow the order in which
		''' CreateParameters appends parameters, skipping Num_op. A SELECT is then appended that
		''' writes SCOPE_IDENTITY into the Num_op parameter as an output.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command
            
            Dim cmd As Command = New CommandClass()
            Dim sqlFields As StringBuilder = New StringBuilder()
            Dim sqlValues As StringBuilder = New StringBuilder()
		    cmd.CommandType = CommandTypeEnum.adCmdText

            ' Num_op is appended last, so after the five input markers the final ? in the SELECT
            ' binds to it. Changing the order in CreateParameters would shift every value to the
            ' wrong column.
            CreateParameters(cmd)

            For Each p As Parameter In cmd.Parameters
				' Parameter names carry the @ prefix, so the comparison is by full name and the
				' prefix is stripped for the column. For @Prod_op the loop appends [Prod_op], to
				' the fields and ?, to the values.
				If p.Name <> Parameters.Num_op.Name Then
					sqlFields.Append("[")
					sqlFields.Append(p.Name.Replace("@", ""))
					sqlFields.Append("],")
					sqlValues.Append("?,")
				End If
			Next p
	
			Dim retornoSaida As Parameter = new ParameterClass()

			' Looks up the Num_op parameter that is already appended, by its name, and marks it as
			' output so the identity value comes back through it.
			retornoSaida = cmd.Parameters.Item(Parameters.Num_op.Name)
			retornoSaida.Direction = ParameterDirectionEnum.adParamOutput

            ' ToString(0, Length - 1) drops the trailing comma. With the five columns the text
            ' reads INSERT INTO [OrcaPlan]
            ' ([Prod_op],[Contrato_op],[NumPla_op],[Sincronizado_op],[VinculadoPlan_op]) VALUES
            ' (?,?,?,?,?) SELECT ? = SCOPE_IDENTITY().
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                New Object() {  QuerySource , sqlFields.ToString(0, sqlFields.Length - 1) , sqlValues.ToString(0, sqlValues.Length - 1), "?"})
            
            Return cmd
        End Function	
        
        ''' <summary>
        ''' Passes all six parameters, Num_op included, to the base class, which builds the UPDATE
        ''' text from that collection.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As Command
            Dim cmd As Command = New CommandClass()
            cmd.CommandType = CommandTypeEnum.adCmdText
            CreateParameters(cmd)
            cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
            Return cmd
        End Function	
        
		Protected Overrides Function GetDeleteCommand() As Command
		    Dim sqlWhere As StringBuilder = New StringBuilder()
		    Dim cmd As Command = New CommandClass()

            cmd.CommandType = CommandTypeEnum.adCmdText
            cmd.Parameters.Append(Parameters.Num_op)

            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
    
            Return cmd
        End Function
    
		''' <summary>
		''' Fixed order shared by the insert and update commands. GetInsertCommand depends on Num_op
		''' being last, because its placeholders are positional.
		''' </summary>
		Private Sub CreateParameters(cmd As Command)
            cmd.Parameters.Append(Parameters.Prod_op)
			cmd.Parameters.Append(Parameters.Contrato_op)
			cmd.Parameters.Append(Parameters.NumPla_op)
			cmd.Parameters.Append(Parameters.Sincronizado_op)
			cmd.Parameters.Append(Parameters.VinculadoPlan_op)
			cmd.Parameters.Append(Parameters.Num_op)
		End Sub	

        ''' <summary>
        ''' Num_op is both the only key column and the identity column, which is why inserts leave
        ''' it out of the column list and read it back.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String() 
            Return New String() { "Num_op" } 
        End Function

        Protected Overrides Function GetIdentityField() As String
            Return "Num_op"
        End Function

		''' <summary>
		''' Moves to a zero-based row by rewinding and stepping forward. Index 2 means Rewind then
		''' two MoveNext calls, which lands on the third row. Zero or a negative index stops at the
		''' first row. An index of RowCount or more makes RowCount - 1 moves, to the last row
		''' (RowCount 3, Index 5 means two moves). Each call costs up to RowCount steps.
		''' </summary>
		Public Sub Item(Index as integer)
			Dim i as integer
			' With RowCount 0, any index of zero or more takes this branch. The loop bound is then
			' -2, so the call only rewinds.
			if Index >= Me.RowCount then
				Me.Rewind
				For i = 0 To Me.RowCount-2 Step 1
					Me.MoveNext
				Next
			elseif Index <= 0 then
				Me.Rewind
			else
				Me.Rewind
				For i = 0 To Index-1 Step 1
					Me.MoveNext
				Next
			end if
		End Sub

            
        ''' <summary>
        ''' Created on the first read of Joins and handed to the query once. Later reads return the
        ''' same list, so joins added earlier stay registered.
        ''' </summary>
        Private _joins As JoinsProxy = Nothing 
        
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = new JoinsProxy()
                    Me.Query.SetJoins(_joins)
                End If

                Return _joins
            End Get
        End Property

        #Region "DALPR"

        ''' <summary>
        ''' Validation step called by AddNew, Insert and Alter before any data is touched. The
        ''' exception is rethrown with a bare Throw, which keeps the original stack trace.
        ''' </summary>
        Private Sub ValidaDados(objOrcaPlanInfo as OrcaPlanInfo ) 
            Try
                ValidaDadosNotNull(objOrcaPlanInfo)

            Catch ex As Exception
                Throw	
			End Try
        End Sub
        Private Sub ValidaDELETE(Num_op as int32) 
        End Sub


        Private Sub ValidaDadosNotNull(objOrcaPlanInfo as OrcaPlanInfo ) 
            Dim mens as String = ""

            Try
                If mens <> "" Then
					Throw New ExceptionValoresInvalidos("", mens)
                End If
            Catch ex As Exception
                Throw 
            End Try
        End Sub


		''' <summary>
		''' Reuses a loaded row that has the same key when one is found, and otherwise appends a new
		''' row. It then copies the five non-key values into the current row. Num_op is not copied,
		''' so the key of a new row is left to the identity column.
		''' </summary>
		Public Overloads Sub AddNew(byval objOrcaPlanInfo as OrcaPlanInfo)

            Try
                ValidaDados(objOrcaPlanInfo)
				' When no rows are loaded the key search is skipped and a new row is added.
				if  RowCount <> 0 then
        			' FindByPrimaryKey moves the cursor, and landing on EOF means no row matched.
        			' For key 7 with rows 3 and 9 loaded, a new row is added. With row 7 loaded,
        			' that row's values are overwritten instead.
        			MyBase.FindByPrimaryKey(objOrcaPlanInfo)
        			If Me.DefaultView.EOF Then
						MyBase.AddNew()
					End If
        		else
					MyBase.AddNew()
				end If
				Me.Prod_op = objOrcaPlanInfo.Prod_op
           		Me.Contrato_op = objOrcaPlanInfo.Contrato_op
           		Me.NumPla_op = objOrcaPlanInfo.NumPla_op
           		Me.Sincronizado_op = objOrcaPlanInfo.Sincronizado_op
           		Me.VinculadoPlan_op = objOrcaPlanInfo.VinculadoPlan_op
            Catch ex As Exception
                Throw 
            End Try

		End Sub

		''' <summary>
		''' Validates the object, hands it to the base Insert, and returns the Num_op the object
		''' holds afterwards. The caller therefore gets whatever key value the base insert left in
		''' the object.
		''' </summary>
		Public Function Insert(objOrcaPlanInfo as OrcaPlanInfo) as Integer

            Try
				ValidaDados(objOrcaPlanInfo)
                MyBase.Insert(CType(objOrcaPlanInfo, Info))
				Return objOrcaPlanInfo.Num_op

            Catch ex As Exception
                Throw 
            End Try

		End Function

		''' <summary>
		''' Same validate-then-delegate path as Insert, with no return value.
		''' </summary>
		Public Sub Alter(byval objOrcaPlanInfo as OrcaPlanInfo)

            Try
				ValidaDados(objOrcaPlanInfo)
                MyBase.Alter(CType(objOrcaPlanInfo, Info))
			Catch ex As Exception
                Throw 
			End Try

		End Sub

		''' <summary>
		''' Wraps the key in a new OrcaPlanInfo with only Num_op set and calls the object overload.
		''' Integrity checks run here and again inside that overload.
		''' </summary>
		Public Sub Delete(Num_op as Integer)

		    Try
                'Valida Integridades
                ValidaDELETE(Num_op)

                Dim objOrcaPlanInfo = New OrcaPlanInfo
                objOrcaPlanInfo.Num_op = Num_op
			    Delete(objOrcaPlanInfo)


			Catch ex As Exception
		        Throw 
            End Try

		End Sub

		Public Sub Delete(objOrcaPlanInfo as OrcaPlanInfo)
            Dim objOrcaPlan As New [OrcaPlan]()

			Try
				'Valida Integridades
				ValidaDELETE(objOrcaPlanInfo.Num_op)
                ' The database row is deleted first. The loaded set is adjusted only afterwards,
                ' so a failure here leaves the cached rows untouched.
                MyBase.Delete(CType(objOrcaPlanInfo, Info))


				' Position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored afterwards, so the caller keeps its place in the loaded rows. A key
				' that is not loaded leaves the set unchanged.
				IF Me.RowCount <> 0 Then
					Me.ArmazenarPosicaoEFiltro()
    			    ' A fresh object carrying only the key is used for the search, so the other
    			    ' values in the caller's object play no part in finding the row.
    			    Dim objOrcaPlanPK As OrcaPlanInfo = New OrcaPlanInfo
    			    objOrcaPlanPK.Num_op = objOrcaPlanInfo.Num_op
					
					MyBase.FindByPrimaryKey(objOrcaPlanPK)
        			If Not Me.DefaultView.EOF Then
        				' Both calls use adAffectCurrent, so only the row found by the key search
        				' is removed from the view and accepted.
        				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
        				Me.AcceptChanges(AffectEnum.adAffectCurrent)
        			End If  
					Me.RestaurarPosicaoFiltro()  
				End If

			Catch ex As Exception
                Throw 
			End Try

		End Sub
        
        Public Function GetInfoData() As OrcaPlanInfo

			Dim objOrcaPlanInfo As New OrcaPlanInfo()

			' The condition is false when BOF or EOF is set, i.e. the view has no current
			' row. In that case the returned object keeps its default values.
			If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
				
				' Copies all six columns of the current row, key included, so the result can be
				' passed straight back to Alter or Delete.
				objOrcaPlanInfo.Num_op = Me.Num_op
                objOrcaPlanInfo.Prod_op = Me.Prod_op
                objOrcaPlanInfo.Contrato_op = Me.Contrato_op
                objOrcaPlanInfo.NumPla_op = Me.NumPla_op
                objOrcaPlanInfo.Sincronizado_op = Me.Sincronizado_op
                objOrcaPlanInfo.VinculadoPlan_op = Me.VinculadoPlan_op

			end if
				
			Return objOrcaPlanInfo

		End Function
	#End Region

    #Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of storing a parameter. The
    ''' @-prefixed names are what GetInsertCommand strips to get column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
		Public class Parameters
			
			Public Shared ReadOnly Property Num_op As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Num_op", SqlDbType.Int, 0)
				End Get
			End Property

            Public Shared ReadOnly Property Prod_op As UAUADODB.Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Prod_op", SqlDbType.Int, 0)
                End Get
            End Property

            Public Shared ReadOnly Property Contrato_op As UAUADODB.Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Contrato_op", SqlDbType.Int, 0)
                End Get
            End Property

            Public Shared ReadOnly Property NumPla_op As UAUADODB.Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@NumPla_op", SqlDbType.Int, 0)
                End Get
            End Property

            Public Shared ReadOnly Property Sincronizado_op As UAUADODB.Parameter
                Get
                    ' TinyInt matches the Byte type of the Sincronizado_op and VinculadoPlan_op
                    ' properties.
                    Return UAUADODBUtil.CriaADODBAParameter("@Sincronizado_op", SqlDbType.TinyInt, 0)
                End Get
            End Property

            Public Shared ReadOnly Property VinculadoPlan_op As UAUADODB.Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@VinculadoPlan_op", SqlDbType.TinyInt, 0)
                End Get
            End Property


		End Class
    #End Region	

    ''' <summary>
    ''' Instance properties that return the ColumnNames constants, on a ComClass type, so the names
    ''' can be reached through a COM-exposed object.
    ''' </summary>
    <ComClass()> _
    Public Class OrcaPlanColumnNames 
    
		Public ReadOnly Property Num_op As String 
			Get
				Return ColumnNames.Num_op
			End Get
		End Property

		Public ReadOnly Property Prod_op As String 
			Get
				Return ColumnNames.Prod_op
			End Get
		End Property

		Public ReadOnly Property Contrato_op As String 
			Get
				Return ColumnNames.Contrato_op
			End Get
		End Property

		Public ReadOnly Property NumPla_op As String 
			Get
				Return ColumnNames.NumPla_op
			End Get
		End Property

		Public ReadOnly Property Sincronizado_op As String 
			Get
				Return ColumnNames.Sincronizado_op
			End Get
		End Property

		Public ReadOnly Property VinculadoPlan_op As String 
			Get
				Return ColumnNames.VinculadoPlan_op
			End Get
		End Property

	End Class 

    ''' <summary>
    ''' Column name constants used as keys by the where, aggregate and join helpers. They equal the
    ''' parameter names without the @ prefix.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

		Public Const Num_op As String = "Num_op"
		Public Const Prod_op As String = "Prod_op"
		Public Const Contrato_op As String = "Contrato_op"
		Public Const NumPla_op As String = "NumPla_op"
		Public Const Sincronizado_op As String = "Sincronizado_op"
		Public Const VinculadoPlan_op As String = "VinculadoPlan_op"

	End Class
    
	''' <summary>
	''' Creates the names object on the first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As OrcaPlanColumnNames
        If agn Is Nothing Then
            agn = New OrcaPlanColumnNames()
        End If
		Return agn
	End Function
	
	Dim agn As OrcaPlanColumnNames 

    ''' <summary>
    ''' Plain holder with one UAUADODB.Field per column. It is private to this class and used only
    ''' through the fields instance.
    ''' </summary>
    Private Class MyFields

        Private _Num_op As UAUADODB.Field
        Private _Prod_op As UAUADODB.Field
        Private _Contrato_op As UAUADODB.Field
        Private _NumPla_op As UAUADODB.Field
        Private _Sincronizado_op As UAUADODB.Field
        Private _VinculadoPlan_op As UAUADODB.Field

        Public Property Num_op() As UAUADODB.Field
            Get
                Return _Num_op
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_op = Value
            End Set
        End Property

        Public Property Prod_op() As UAUADODB.Field
            Get
                Return _Prod_op
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Prod_op = Value
            End Set
        End Property

        Public Property Contrato_op() As UAUADODB.Field
            Get
                Return _Contrato_op
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Contrato_op = Value
            End Set
        End Property

        Public Property NumPla_op() As UAUADODB.Field
            Get
                Return _NumPla_op
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPla_op = Value
            End Set
        End Property

        Public Property Sincronizado_op() As UAUADODB.Field
            Get
                Return _Sincronizado_op
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Sincronizado_op = Value
            End Set
        End Property

        Public Property VinculadoPlan_op() As UAUADODB.Field
            Get
                Return _VinculadoPlan_op
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _VinculadoPlan_op = Value
            End Set
        End Property

    End Class

    #Region "Join Clause"
    ''' <summary>
    ''' Join list that Joins registers with the query. Its indexer hands out typed wrappers over
    ''' each stored JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
        Inherits ListJoinsParameter
         
        ''' <summary>
        ''' Wraps the stored JoinParameter in a new JoinClause on every read, or returns Nothing
        ''' when the alias is unknown. One wrapper's condition caches are not seen by the next, but
        ''' conditions live in the JoinParameter dictionary, so the tear-off lookups still find
        ''' them.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item(JoinedAlias as String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then 
                    Return new JoinClause( MyBase.Item(JoinedAlias) )
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Edits one joined table's JoinParameter: the result columns it returns and its conditions,
    ''' which are kept in a dictionary keyed by column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause
    
        Public Sub New(ByVal JParameter as JoinParameter)
            _joinparameter = JParameter
        End Sub
            
        ''' <summary>
        ''' Created lazily over the same JoinParameter, so its lookups and this clause's methods
        ''' share one condition dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
            
        Public Sub AddResultColumn( ColumnName As String )
            ' Adds to and clears the list of columns the joined table contributes to the result,
            ' leaving the join conditions as they are.
            _joinparameter.AddResultColumnFromJoinedTable( ColumnName )

        End Sub

        Public Sub ClearResultColumn
            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub


        ''' <summary>
        ''' The dictionary and the caches are cleared together, so no cached condition keeps
        ''' pointing at an entry that is no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_op_J = Nothing
            _Prod_op_J = Nothing
            _Contrato_op_J = Nothing
            _NumPla_op_J = Nothing
            _Sincronizado_op_J = Nothing
            _VinculadoPlan_op_J = Nothing

        End Sub


        Public Function AddJoinCondition( FromJoinClause As JoinClause , ByVal ColumnParameter as Parameter , Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

            Dim JoinC As JoinCondition
            Dim FromClause As String

            If FromJoinClause is Nothing then
                FromClause = ColumnParameter.Name.Replace("@","")
            else
                FromClause = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"

            End If
        
            If _joinparameter.JoinConditions.ContainsKey( FromClause ) then
                JoinC =  _joinparameter.JoinConditions(FromClause)
            Else 
                ' A new condition starts with the Equal operand unless another is passed, an empty
                ' third argument and False, then is stored in the JoinParameter so later calls
                ' find it by key.
                JoinC = new JoinCondition( FromClause , ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition( JoinC )
            End If

            Return JoinC
        End Function
            
        ''' <summary>
        ''' Cached per wrapper. When the cache is empty, the tear-off returns any entry already in
        ''' the dictionary for this column before it creates one.
        ''' </summary>
        Public ReadOnly Property Num_op() As JoinCondition 
            Get
                If _Num_op_J Is Nothing Then
                    _Num_op_J = TearOff.Num_op
                End If
                Return _Num_op_J
            End Get

		End Property

        Public ReadOnly Property Prod_op() As JoinCondition 
            Get
                If _Prod_op_J Is Nothing Then
                    _Prod_op_J = TearOff.Prod_op
                End If
                Return _Prod_op_J
            End Get

		End Property

        Public ReadOnly Property Contrato_op() As JoinCondition 
            Get
                If _Contrato_op_J Is Nothing Then
                    _Contrato_op_J = TearOff.Contrato_op
                End If
                Return _Contrato_op_J
            End Get

		End Property

        Public ReadOnly Property NumPla_op() As JoinCondition 
            Get
                If _NumPla_op_J Is Nothing Then
                    _NumPla_op_J = TearOff.NumPla_op
                End If
                Return _NumPla_op_J
            End Get

		End Property

        Public ReadOnly Property Sincronizado_op() As JoinCondition 
            Get
                If _Sincronizado_op_J Is Nothing Then
                    _Sincronizado_op_J = TearOff.Sincronizado_op
                End If
                Return _Sincronizado_op_J
            End Get

		End Property

        Public ReadOnly Property VinculadoPlan_op() As JoinCondition 
            Get
                If _VinculadoPlan_op_J Is Nothing Then
                    _VinculadoPlan_op_J = TearOff.VinculadoPlan_op
                End If
                Return _VinculadoPlan_op_J
            End Get

		End Property


        ''' <summary>
        ''' Per-column condition caches, reset by ClearJoinConditions.
        ''' </summary>
        Private _Num_op_J As JoinCondition = Nothing
        Private _Prod_op_J As JoinCondition = Nothing
        Private _Contrato_op_J As JoinCondition = Nothing
        Private _NumPla_op_J As JoinCondition = Nothing
        Private _Sincronizado_op_J As JoinCondition = Nothing
        Private _VinculadoPlan_op_J As JoinCondition = Nothing
        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
            
        ''' <summary>
        ''' Looks up or creates a condition keyed by the bare column name, with Equal as the operand
        ''' and OrcaPlan as the last constructor argument. A second read for a column returns the
        ''' stored condition, so unlike the where tear-offs it adds nothing new.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter
	
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
				Public ReadOnly Property Num_op() As JoinCondition
                    Get
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Num_op) Then
                            Return _clause.JoinConditions(ColumnNames.Num_op)
                        Else
                            ' Only reached when no condition is stored under Num_op. The new
                            ' condition is added to the dictionary before it is returned, so the
                            ' next read takes the lookup branch.
                            Dim ji As new JoinCondition(ColumnNames.Num_op,Parameters.Num_op , "" , WhereParameter.Operand.Equal , False , Nothing , "OrcaPlan")
                            _clause.AddJoinCondition( ji )
                            Return ji
                        End If
                    End Get
				End Property

				Public ReadOnly Property Prod_op() As JoinCondition
                    Get
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_op) Then
                            Return _clause.JoinConditions(ColumnNames.Prod_op)
                        Else
                            Dim ji As new JoinCondition(ColumnNames.Prod_op,Parameters.Prod_op , "" , WhereParameter.Operand.Equal , False , Nothing , "OrcaPlan")
                            _clause.AddJoinCondition( ji )
                            Return ji
                        End If
                    End Get
				End Property

				Public ReadOnly Property Contrato_op() As JoinCondition
                    Get
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_op) Then
                            Return _clause.JoinConditions(ColumnNames.Contrato_op)
                        Else
                            Dim ji As new JoinCondition(ColumnNames.Contrato_op,Parameters.Contrato_op , "" , WhereParameter.Operand.Equal , False , Nothing , "OrcaPlan")
                            _clause.AddJoinCondition( ji )
                            Return ji
                        End If
                    End Get
				End Property

				Public ReadOnly Property NumPla_op() As JoinCondition
                    Get
                        If _clause.JoinConditions.ContainsKey(ColumnNames.NumPla_op) Then
                            Return _clause.JoinConditions(ColumnNames.NumPla_op)
                        Else
                            Dim ji As new JoinCondition(ColumnNames.NumPla_op,Parameters.NumPla_op , "" , WhereParameter.Operand.Equal , False , Nothing , "OrcaPlan")
                            _clause.AddJoinCondition( ji )
                            Return ji
                        End If
                    End Get
				End Property

				Public ReadOnly Property Sincronizado_op() As JoinCondition
                    Get
                        If _clause.JoinConditions.ContainsKey(ColumnNames.Sincronizado_op) Then
                            Return _clause.JoinConditions(ColumnNames.Sincronizado_op)
                        Else
                            Dim ji As new JoinCondition(ColumnNames.Sincronizado_op,Parameters.Sincronizado_op , "" , WhereParameter.Operand.Equal , False , Nothing , "OrcaPlan")
                            _clause.AddJoinCondition( ji )
                            Return ji
                        End If
                    End Get
				End Property

				Public ReadOnly Property VinculadoPlan_op() As JoinCondition
                    Get
                        If _clause.JoinConditions.ContainsKey(ColumnNames.VinculadoPlan_op) Then
                            Return _clause.JoinConditions(ColumnNames.VinculadoPlan_op)
                        Else
                            Dim ji As new JoinCondition(ColumnNames.VinculadoPlan_op,Parameters.VinculadoPlan_op , "" , WhereParameter.Operand.Equal , False , Nothing , "OrcaPlan")
                            _clause.AddJoinCondition( ji )
                            Return ji
                        End If
                    End Get
				End Property


            Private _clause as JoinParameter
        End Class
    End Class	
    #End Region	

End Class
