' Maps the FatorLocalizacaoCrd table onto the SqlClientEntity base. Typed properties read and
' write the current row through GetField and the base's typed helpers, and the s_ properties wrap
' them as text, with an empty string standing for null. Rows come in through LoadAll or
' LoadByPrimaryKey, and the base is handed insert, update and delete commands built from the
' Parameters class, whose names must equal the ColumnNames constants. The nested WhereClause,
' AggregateClause and JoinClause classes add conditions to the base Query object, each caching at
' most one condition per column until it is reset. The info-object methods validate through
' ValidaDados before delegating to the base, and GetInfoData copies the current row back into an
' info object.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports System.Text 
Imports System.Collections.Specialized


''' <summary>
''' MustInherit base of the entity. FatorLocalizacaoCrd derives from it and is the class
''' instantiated in Delete and referenced by the join tear-offs.
''' </summary>
Public MustInherit Class _FatorLocalizacaoCrd
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields holder per entity. Its Field slots are never assigned in this class, and every
    ''' typed getter and setter passes the slot for its column, along with the column name, to
    ''' GetField.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Nothing until Where is first read. After that, every call to Where returns this one
    ''' instance, so cached conditions survive between calls.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Same lazy rule as _whereClause, filled by the Aggregate property.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Where-parameter registration also passes QuerySource, so it has to be set here, before any
    ''' clause or join is used.
    ''' </summary>
    Public Sub New() 
        ' Every SQL text built here uses this table name, in brackets.
        MyBase.QuerySource = "FatorLocalizacaoCrd"
    End Sub

    ''' <summary>
    ''' Adds a row without validation. The overload taking FatorLocalizacaoCrdInfo validates first.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The statement has no placeholders, so no parameter declaration text goes in front of it,
    ''' unlike LoadByPrimaryKey. The Boolean from LoadFromSql is returned unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        
        ' No parameters and no filter, so every row of the table is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

    ''' <summary>
    ''' Carrega uma linha do banco de dados usando chave primária única.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_flc As Int16, ByVal Num_flc As Int32) As Boolean

        ' Keys are the parameter objects from Parameters, and values are the caller's key values.
        ' A ListDictionary enumerates in the order entries were added, so Empresa_flc comes before
        ' Num_flc for anything that walks it.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePK As StringBuilder = New StringBuilder()

        ' Each read of a Parameters property calls CriaADODBAParameter again, so these entries
        ' hold parameter objects made just for this load. Example: LoadByPrimaryKey(1, 25) stores
        ' @Empresa_flc with 1 and @Num_flc with 25.
        parameters.Add(_FatorLocalizacaoCrd.Parameters.Empresa_flc, Empresa_flc)
        parameters.Add(_FatorLocalizacaoCrd.Parameters.Num_flc, Num_flc)

        ' The parameter declaration text comes first, and the SELECT is appended after it in the
        ' same command text. Both key values travel in parameters, not inside the SQL text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePK has not been filled yet, so this concatenation adds nothing after WHERE. The
        ' text so far ends in "WHERE ", and the key condition is appended below.
        sql += "SELECT * FROM [" & QuerySource & "] WHERE " & wherePK.ToString()
      
        ' The key condition text comes from the base class. It is appended to sql only after this,
        ' because the statement built above stops at the WHERE keyword.
        wherePK.Append(MyBase.GetWherePrimaryKey())

        ' Final shape: the parameter declaration text, then SELECT * FROM [FatorLocalizacaoCrd]
        ' WHERE, followed by the base key condition.
        sql = sql & wherePK.ToString()
        ' The same ListDictionary goes with the SQL so the base can bind both key values. Its
        ' Boolean result is returned as is.
        Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)


    End Function

    
    ''' <summary>
    ''' Created on the first call and reused for the life of the entity.
    ''' </summary>
    Dim st As FatorLocalizacaoCrdColumnNames = Nothing
    ''' <summary>
    ''' COM clients get column names from here because ColumnNames is marked ComVisible(False) and
    ''' holds Const fields, which COM cannot reach. The instance in st is built once, and the same
    ''' one is returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As FatorLocalizacaoCrdColumnNames
        If st Is Nothing then
            st = New FatorLocalizacaoCrdColumnNames()
        End If

        Return st
    End Function

	#Region "Properties"
    
        ''' <summary>
        ''' Every typed property follows one pattern. GetField receives this column's MyFields slot
        ''' and its ColumnNames constant, and the result goes to the base getter or setter for the
        ''' .NET type. Here Int16 pairs with GetShort and SetShort and with the SmallInt parameter,
        ''' for the first of the two key columns.
        ''' </summary>
        Public Overridable Property Empresa_flc As System.Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(fields.Empresa_flc, ColumnNames.Empresa_flc))
            End Get
            Set(ByVal Value As System.Int16)
                MyBase.SetShort(MyBase.GetField(fields.Empresa_flc, ColumnNames.Empresa_flc), Value)
            End Set
        End Property

        ''' <summary>
        ''' Second key column. Int32 matches the SqlDbType.Int parameter, so values outside the
        ''' Int32 range cannot be assigned through this property.
        ''' </summary>
        Public Overridable Property Num_flc As System.Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(fields.Num_flc, ColumnNames.Num_flc))
            End Get
            Set(ByVal Value As System.Int32)
                MyBase.SetInteger(MyBase.GetField(fields.Num_flc, ColumnNames.Num_flc), Value)
            End Set
        End Property

        ''' <summary>
        ''' Bound through a VarChar parameter of size 50 on insert and update. ValidaDadosNotNull
        ''' requires the info object's Desc_flc to be non-Nothing before AddNew, Insert or Alter go
        ''' on.
        ''' </summary>
        Public Overridable Property Desc_flc As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.Desc_flc, ColumnNames.Desc_flc))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(fields.Desc_flc, ColumnNames.Desc_flc), Value)
            End Set
        End Property

        ''' <summary>
        ''' The parameter for this Double is built from an ADO type rather than a SqlDbType. AddNew
        ''' and GetInfoData copy it unconditionally, and ValidaDadosNotNull does not check it.
        ''' </summary>
        Public Overridable Property Fator_flc As System.Double
            Get
                Return MyBase.GetDouble(MyBase.GetField(fields.Fator_flc, ColumnNames.Fator_flc))
            End Get
            Set(ByVal Value As System.Double)
                MyBase.SetDouble(MyBase.GetField(fields.Fator_flc, ColumnNames.Fator_flc), Value)
            End Set
        End Property

        ''' <summary>
        ''' Paired with a VarChar parameter of size 8. ValidaDadosNotNull requires it to be
        ''' non-Nothing on the info object, but an empty string still passes, because only Nothing
        ''' is tested.
        ''' </summary>
        Public Overridable Property UsrCad_flc As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.UsrCad_flc, ColumnNames.UsrCad_flc))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(fields.UsrCad_flc, ColumnNames.UsrCad_flc), Value)
            End Set
        End Property

        ''' <summary>
        ''' DateTime column bound as SqlDbType.DateTime. AddNew and GetInfoData copy it
        ''' unconditionally, unlike DataAlt_flc, whose null state is checked first.
        ''' </summary>
        Public Overridable Property DataCad_flc As System.DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_flc, ColumnNames.DataCad_flc))
            End Get
            Set(ByVal Value As System.DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.DataCad_flc, ColumnNames.DataCad_flc), Value)
            End Set
        End Property

        ''' <summary>
        ''' Same size-8 VarChar binding as UsrCad_flc, and likewise required to be non-Nothing by
        ''' ValidaDadosNotNull.
        ''' </summary>
        Public Overridable Property UsrAlt_flc As System.String
            Get
                Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_flc, ColumnNames.UsrAlt_flc))
            End Get
            Set(ByVal Value As System.String)
                MyBase.SetString(MyBase.GetField(fields.UsrAlt_flc, ColumnNames.UsrAlt_flc), Value)
            End Set
        End Property

        ''' <summary>
        ''' Optional DateTime column. AddNew sets it to null when the info object's column is null,
        ''' and GetInfoData reads it only when the row's column is not null, so neither path sends a
        ''' null value through this getter.
        ''' </summary>
        Public Overridable Property DataAlt_flc As System.DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_flc, ColumnNames.DataAlt_flc))
            End Get
            Set(ByVal Value As System.DateTime)
                MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_flc, ColumnNames.DataAlt_flc), Value)
            End Set
        End Property

        ''' <summary>
        ''' Byte matches the TinyInt parameter, so only 0 to 255 fits. An Integer such as 300
        ''' assigned here is rejected by VB's narrowing conversion: a compile error under Option
        ''' Strict On, an OverflowException otherwise.
        ''' </summary>
        Public Overridable Property Anexo_flc As System.Byte
            Get
                Return MyBase.GetByte(MyBase.GetField(fields.Anexo_flc, ColumnNames.Anexo_flc))
            End Get
            Set(ByVal Value As System.Byte)
                MyBase.SetByte(MyBase.GetField(fields.Anexo_flc, ColumnNames.Anexo_flc), Value)
            End Set
        End Property


    #End Region  
    
    #Region "String Properties"

        ''' <summary>
        ''' A null column reads as String.Empty. Assigning String.Empty, or Nothing, which VB
        ''' compares as equal to String.Empty, sets the column to null instead of parsing it.
        ''' </summary>
        Public Overridable Property s_Empresa_flc As System.String
            Get
                ' The null test comes first, so the base text conversion is reached only when the
                ' column holds a value. Example: a null Empresa_flc reads as "", while a stored 3
                ' reads as the text GetShortAsString returns.
                If Me.IsColumnNull(ColumnNames.Empresa_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_flc, ColumnNames.Empresa_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Empresa_flc)
                Else
                    ' Non-empty text is converted and stored through the typed property, so it
                    ' gets the same handling as a direct typed assignment.
                    Me.Empresa_flc = MyBase.SetShortAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Like every s_ property, reading and then writing the same text back keeps the null
        ''' state. A null column reads as "", and assigning that "" back calls SetColumnNull rather
        ''' than trying to convert it.
        ''' </summary>
        Public Overridable Property s_Num_flc As System.String
            Get
                If Me.IsColumnNull(ColumnNames.Num_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_flc, ColumnNames.Num_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Num_flc)
                Else
                    ' SetIntegerAsString produces the value handed to the typed Num_flc setter. If
                    ' that conversion throws, the assignment never runs and the column keeps its
                    ' old value.
                    Me.Num_flc = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' For this string column, "" cannot be stored through s_Desc_flc, because the setter turns
        ''' it into null. Assigning Desc_flc directly is the only path here that passes an empty
        ''' string to SetString.
        ''' </summary>
        Public Overridable Property s_Desc_flc As System.String
            Get
                If Me.IsColumnNull(ColumnNames.Desc_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_flc, ColumnNames.Desc_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Desc_flc)
                Else
                    Me.Desc_flc = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text goes through SetDoubleAsString before reaching Fator_flc, so the base helper
        ''' decides which text formats are accepted, not this property.
        ''' </summary>
        Public Overridable Property s_Fator_flc As System.String
            Get
                If Me.IsColumnNull(ColumnNames.Fator_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Fator_flc, ColumnNames.Fator_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Fator_flc)
                Else
                    Me.Fator_flc = MyBase.SetDoubleAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Empty and null are one state through this property, as with s_Desc_flc.
        ''' ValidaDadosNotNull, by contrast, lets an empty UsrCad_flc through on the info object.
        ''' </summary>
        Public Overridable Property s_UsrCad_flc As System.String
            Get
                If Me.IsColumnNull(ColumnNames.UsrCad_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_flc, ColumnNames.UsrCad_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.UsrCad_flc)
                Else
                    Me.UsrCad_flc = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_DataCad_flc As System.String
            Get
                If Me.IsColumnNull(ColumnNames.DataCad_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_flc, ColumnNames.DataCad_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataCad_flc)
                Else
                    Me.DataCad_flc = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property

        Public Overridable Property s_UsrAlt_flc As System.String
            Get
                If Me.IsColumnNull(ColumnNames.UsrAlt_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_flc, ColumnNames.UsrAlt_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.UsrAlt_flc)
                Else
                    Me.UsrAlt_flc = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null DataAlt_flc reads as "" without calling GetDateTimeAsString. This matches how
        ''' AddNew and GetInfoData skip the typed property when this column is null.
        ''' </summary>
        Public Overridable Property s_DataAlt_flc As System.String
            Get
                If Me.IsColumnNull(ColumnNames.DataAlt_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_flc, ColumnNames.DataAlt_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataAlt_flc)
                Else
                    Me.DataAlt_flc = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Whatever SetByteAsString returns is assigned to the Byte property, so a number outside 0
        ''' to 255 cannot end up stored through this path.
        ''' </summary>
        Public Overridable Property s_Anexo_flc As System.String
            Get
                If Me.IsColumnNull(ColumnNames.Anexo_flc) Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexo_flc, ColumnNames.Anexo_flc))
                End If
            End Get
            Set(ByVal Value As System.String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Anexo_flc)
                Else
                    Me.Anexo_flc = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property


    #End Region  

    #Region "Where Clause"
    ''' <summary>
    ''' Each tear-off call creates a new WhereParameter and adds it to the query. The cached
    ''' properties below add at most one per column until WhereClauseReset. Use TearOff directly to
    ''' put more than one condition on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The clause keeps the entity only to reach its Query and QuerySource. It holds no
        ''' reference to the typed class, so it works with any BusinessEntity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object holds no per-column state, so building it once only saves
        ''' allocations. Every property read on it still registers a new condition.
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
        ''' Its properties reach the entity through the clause's private _entity field, which a
        ''' nested class may read. Nothing is cached in this class.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
    
            Public ReadOnly Property Empresa_flc() As WhereParameter
                Get
                    ' The parameter is registered under QuerySource before it is returned, so the
                    ' condition is part of the query even if the caller ignores the result. Equal
                    ' is the operand it is built with.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_flc, Parameters.Empresa_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_flc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_flc, Parameters.Num_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_flc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_flc, Parameters.Desc_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fator_flc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Fator_flc, Parameters.Fator_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_flc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_flc, Parameters.UsrCad_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_flc() As WhereParameter
                Get
                    ' The Parameters property is read again for each condition, so two conditions
                    ' on DataCad_flc each get a parameter from a separate CriaADODBAParameter
                    ' call.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_flc, Parameters.DataCad_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_flc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_flc, Parameters.UsrAlt_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_flc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_flc, Parameters.DataAlt_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_flc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_flc, Parameters.Anexo_flc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning clause, set once in the constructor and never changed.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' The first access registers the condition. Later accesses return the same object, so the
        ''' query does not grow.
        ''' </summary>
        Public ReadOnly Property Empresa_flc() As WhereParameter 
            Get
                ' Example: reading Where.Empresa_flc twice adds one condition and returns the same
                ' object both times. Reading Where.TearOff.Empresa_flc afterwards adds a second,
                ' uncached one, so the query then holds two conditions on Empresa_flc.
                If Empresa_flc_W Is Nothing Then
                    Empresa_flc_W = TearOff.Empresa_flc
                End If
                Return Empresa_flc_W
            End Get
        End Property

        Public ReadOnly Property Num_flc() As WhereParameter 
            Get
                If Num_flc_W Is Nothing Then
                    Num_flc_W = TearOff.Num_flc
                End If
                Return Num_flc_W
            End Get
        End Property

        Public ReadOnly Property Desc_flc() As WhereParameter 
            Get
                If Desc_flc_W Is Nothing Then
                    Desc_flc_W = TearOff.Desc_flc
                End If
                Return Desc_flc_W
            End Get
        End Property

        Public ReadOnly Property Fator_flc() As WhereParameter 
            Get
                If Fator_flc_W Is Nothing Then
                    Fator_flc_W = TearOff.Fator_flc
                End If
                Return Fator_flc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_flc() As WhereParameter 
            Get
                If UsrCad_flc_W Is Nothing Then
                    UsrCad_flc_W = TearOff.UsrCad_flc
                End If
                Return UsrCad_flc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_flc() As WhereParameter 
            Get
                If DataCad_flc_W Is Nothing Then
                    DataCad_flc_W = TearOff.DataCad_flc
                End If
                Return DataCad_flc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_flc() As WhereParameter 
            Get
                If UsrAlt_flc_W Is Nothing Then
                    UsrAlt_flc_W = TearOff.UsrAlt_flc
                End If
                Return UsrAlt_flc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_flc() As WhereParameter 
            Get
                If DataAlt_flc_W Is Nothing Then
                    DataAlt_flc_W = TearOff.DataAlt_flc
                End If
                Return DataAlt_flc_W
            End Get
        End Property

        Public ReadOnly Property Anexo_flc() As WhereParameter 
            Get
                If Anexo_flc_W Is Nothing Then
                    Anexo_flc_W = TearOff.Anexo_flc
                End If
                Return Anexo_flc_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means no cached condition for that column yet. The cached properties consult
        ''' only these nine fields, so WhereClauseReset has to clear every one of them.
        ''' </summary>
        Private Empresa_flc_W As WhereParameter = Nothing
        Private Num_flc_W As WhereParameter = Nothing
        Private Desc_flc_W As WhereParameter = Nothing
        Private Fator_flc_W As WhereParameter = Nothing
        Private UsrCad_flc_W As WhereParameter = Nothing
        Private DataCad_flc_W As WhereParameter = Nothing
        Private UsrAlt_flc_W As WhereParameter = Nothing
        Private DataAlt_flc_W As WhereParameter = Nothing
        Private Anexo_flc_W As WhereParameter = Nothing


		''' <summary>
		''' Clears the cached parameters and also flushes them from the query. Doing only one would
		''' leave the cache and the query out of step.
		''' </summary>
		Public Sub WhereClauseReset()

         
			' Once these are cleared, the next cached read of any column registers a fresh
			' parameter instead of returning one that the flush below has removed.
			Empresa_flc_W = Nothing
			Num_flc_W = Nothing
			Desc_flc_W = Nothing
			Fator_flc_W = Nothing
			UsrCad_flc_W = Nothing
			DataCad_flc_W = Nothing
			UsrAlt_flc_W = Nothing
			DataAlt_flc_W = Nothing
			Anexo_flc_W = Nothing
			
            Me._entity.Query.FlushWhereParameters()
			
		End Sub
	
        ''' <summary>
        ''' Typed as BusinessEntity, so the clause relies only on the Query and QuerySource members
        ''' of the entity passed in.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first use. Conditions stay on the query until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Passes Me, so the clause's conditions land on this entity's Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    #End Region

    #Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching rules as WhereClause: a tear-off call always adds an AggregateParameter, while
    ''' the cached properties add one per column until AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Holds the entity for the same reason as WhereClause: its tear-offs add parameters to
        ''' entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once and reused. Like the where tear-off, it keeps no per-column state.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property Empresa_flc() As AggregateParameter
                Get
                    ' Unlike the where tear-offs, no operand is given, and AddAggregateParameter
                    ' takes no QuerySource, so this code attaches the aggregate to the query
                    ' without a table name.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_flc, Parameters.Empresa_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_flc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_flc, Parameters.Num_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_flc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_flc, Parameters.Desc_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fator_flc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fator_flc, Parameters.Fator_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_flc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_flc, Parameters.UsrCad_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_flc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_flc, Parameters.DataCad_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_flc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_flc, Parameters.UsrAlt_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_flc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_flc, Parameters.DataAlt_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_flc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_flc, Parameters.Anexo_flc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference set in the constructor.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
        #End Region	

        Public ReadOnly Property Empresa_flc() As AggregateParameter 
            Get
                ' Example: reading Aggregate.Empresa_flc twice yields one AggregateParameter,
                ' while reading Aggregate.TearOff.Empresa_flc twice yields two.
                If Empresa_flc_W Is Nothing Then
                    Empresa_flc_W = TearOff.Empresa_flc
                End If
                Return Empresa_flc_W
            End Get
        End Property

        Public ReadOnly Property Num_flc() As AggregateParameter 
            Get
                If Num_flc_W Is Nothing Then
                    Num_flc_W = TearOff.Num_flc
                End If
                Return Num_flc_W
            End Get
        End Property

        Public ReadOnly Property Desc_flc() As AggregateParameter 
            Get
                If Desc_flc_W Is Nothing Then
                    Desc_flc_W = TearOff.Desc_flc
                End If
                Return Desc_flc_W
            End Get
        End Property

        Public ReadOnly Property Fator_flc() As AggregateParameter 
            Get
                If Fator_flc_W Is Nothing Then
                    Fator_flc_W = TearOff.Fator_flc
                End If
                Return Fator_flc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_flc() As AggregateParameter 
            Get
                If UsrCad_flc_W Is Nothing Then
                    UsrCad_flc_W = TearOff.UsrCad_flc
                End If
                Return UsrCad_flc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_flc() As AggregateParameter 
            Get
                If DataCad_flc_W Is Nothing Then
                    DataCad_flc_W = TearOff.DataCad_flc
                End If
                Return DataCad_flc_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_flc() As AggregateParameter 
            Get
                If UsrAlt_flc_W Is Nothing Then
                    UsrAlt_flc_W = TearOff.UsrAlt_flc
                End If
                Return UsrAlt_flc_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_flc() As AggregateParameter 
            Get
                If DataAlt_flc_W Is Nothing Then
                    DataAlt_flc_W = TearOff.DataAlt_flc
                End If
                Return DataAlt_flc_W
            End Get
        End Property

        Public ReadOnly Property Anexo_flc() As AggregateParameter 
            Get
                If Anexo_flc_W Is Nothing Then
                    Anexo_flc_W = TearOff.Anexo_flc
                End If
                Return Anexo_flc_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing until the matching cached property is first read. AggregateClauseReset clears
        ''' all nine together.
        ''' </summary>
        Private Empresa_flc_W As AggregateParameter = Nothing
        Private Num_flc_W As AggregateParameter = Nothing
        Private Desc_flc_W As AggregateParameter = Nothing
        Private Fator_flc_W As AggregateParameter = Nothing
        Private UsrCad_flc_W As AggregateParameter = Nothing
        Private DataCad_flc_W As AggregateParameter = Nothing
        Private UsrAlt_flc_W As AggregateParameter = Nothing
        Private DataAlt_flc_W As AggregateParameter = Nothing
        Private Anexo_flc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate parameters together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

		' All nine caches are cleared before the flush, so no cached property can hand back a
		' parameter that is no longer on the query.
		Empresa_flc_W = Nothing
		Num_flc_W = Nothing
		Desc_flc_W = Nothing
		Fator_flc_W = Nothing
		UsrCad_flc_W = Nothing
		DataCad_flc_W = Nothing
		UsrAlt_flc_W = Nothing
		DataAlt_flc_W = Nothing
		Anexo_flc_W = Nothing
        Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives every aggregate parameter from this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created with Me on first access and kept in _aggregateClause for the life of the
            ' entity.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    #End Region	

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 

        ' A new command on each call, so its parameter collection starts empty and
        ' CreateParameters fills it with exactly nine entries.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim strSQLColumns As New StringBuilder()
        Dim strSQLParams As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' The append order in CreateParameters fixes the column order of the INSERT and the
        ' parameter order handed to GetSQLUpdate.
        CreateParameters(cmd)

        ' Column names come from the parameter names with "@" removed, so each parameter name must
        ' equal its column name. Placeholders are positional, and the column list and the "?" list
        ' come from one loop, so they stay in step.
        For Each cmdparam As UAUADODB.Parameter In cmd.Parameters
            ' Example: the parameter @Empresa_flc becomes "[Empresa_flc]," here and adds "?," to
            ' the value list. After all nine, the column list reads
            ' "[Empresa_flc],[Num_flc],...,[Anexo_flc]," before the trailing comma is cut.
            strSQLColumns.Append("[")
            strSQLColumns.Append(cmdparam.Name.Replace("@", ""))
            strSQLColumns.Append("],")
            strSQLParams.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma from each list. With the nine
        ' parameters from CreateParameters this gives nine bracketed columns and nine "?"
        ' placeholders. The lists can never be empty here, because CreateParameters always appends
        ' nine.
        cmd.CommandText =  String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLColumns.ToString(0, strSQLColumns.Length - 1), strSQLParams.ToString(0, strSQLParams.Length - 1))
		Return (cmd)
	End Function

	''' <summary>
	''' Uses the same nine parameters as the insert, keys included, in the same order. The SET and
	''' WHERE text come from GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd) 

		' GetSQLUpdate is given cmd.Parameters, so CreateParameters has to run before this call.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return (cmd)
	End Function

	''' <summary>
	''' Only the two key parameters are appended, the same pair LoadByPrimaryKey uses, so the
	''' statement addresses one row by its key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command 
        Dim strSql As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_flc)
        cmd.Parameters.Append(Parameters.Num_flc)

        ' Here the declaration text is built from the command itself, while LoadByPrimaryKey
        ' passes a ListDictionary. In both cases the declarations come before the statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' += keeps the declaration text in front of the DELETE, which then ends with the base key
        ' condition. Assigning with = would drop the declarations.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return (cmd)
	End Function

    ''' <summary>
    ''' All nine columns, keys included, in one fixed order. A new column must be added here, in
    ''' Parameters and in ColumnNames, or it is left out of insert and update.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
        ' Keys come first. The insert column list and the update parameters both follow this
        ' order, so reordering these appends changes both statements together.
        cmd.Parameters.Append(Parameters.Empresa_flc)
        cmd.Parameters.Append(Parameters.Num_flc)
        cmd.Parameters.Append(Parameters.Desc_flc)
        cmd.Parameters.Append(Parameters.Fator_flc)
        cmd.Parameters.Append(Parameters.UsrCad_flc)
        cmd.Parameters.Append(Parameters.DataCad_flc)
        cmd.Parameters.Append(Parameters.UsrAlt_flc)
        cmd.Parameters.Append(Parameters.DataAlt_flc)
        cmd.Parameters.Append(Parameters.Anexo_flc)
    End Sub

    ''' <summary>
    ''' The two key columns. They match the parameters used by LoadByPrimaryKey and
    ''' GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These are plain literals, not ColumnNames constants, so a renamed key column has to be
        ' changed here as well.
        Return new String(){"Empresa_flc", "Num_flc"}
    End Function
  
    ''' <summary>
    ''' Moves the cursor by rewinding and calling MoveNext Index times. Example: Index 3 lands on
    ''' the fourth row. Index &lt;= 0 stays on the first row. Index &gt;= RowCount moves
    ''' RowCount - 1 times, to the last row. The cost grows with Index on every call.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' There are three cases: past the end, at or before the start, and in range. Each rewinds
        ' first, so the result does not depend on where the cursor was.
        If (Index >= RowCount ) Then
            MyBase.Rewind()
            ' Example: with RowCount 5 and Index 9, i runs from 0 to 3, giving four MoveNext calls
            ' and ending on the fifth row. With RowCount 0 and Index 0, this branch is taken and
            ' the loop does not run.
            For i As Integer = 0 To RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' i runs from 0 to Index - 1, which gives exactly Index calls. Index 2 moves
                ' twice, to the third row.
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub
	
    #Region "Usando Joins na tabela!"
    ''' <summary>
    ''' Wraps a JoinParameter. All join conditions are kept in its JoinConditions dictionary, keyed
    ''' by column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' The JoinClause only wraps. All conditions and result columns are stored in the
        ''' JoinParameter passed in.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            MyBase.New()
            MyClass._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is given the JoinParameter, not this JoinClause, so its conditions go
        ''' straight into the shared JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are kept on the JoinParameter, so they persist when JoinsProxy later
        ''' hands out a new wrapper for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and all nine caches together. Clearing only one would let a cached
        ''' property return a condition that is no longer in the dictionary. Because it is
        ''' Protected, only a class derived from JoinClause can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_flc_J = Nothing
            Me._Num_flc_J = Nothing
            Me._Desc_flc_J = Nothing
            Me._Fator_flc_J = Nothing
            Me._UsrCad_flc_J = Nothing
            Me._DataCad_flc_J = Nothing
            Me._UsrAlt_flc_J = Nothing
            Me._DataAlt_flc_J = Nothing
            Me._Anexo_flc_J = Nothing
        end sub

        ''' <summary>
        ''' With FromJoinClause Nothing the key is the bare column name, as in "Num_flc". Otherwise
        ''' it is qualified as "[alias].[Num_flc]". An existing condition under the same key is
        ''' returned instead of a second one being added.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim NomeColuna as String
            Dim j As JoinCondition

            if FromJoinClause is Nothing Then
                ' Example: Parameters.Num_flc is named "@Num_flc", which gives the key "Num_flc".
                NomeColuna = ColumnParameter.Name.Replace("@", "")
            Else
                NomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"            
            End If

            ' The tear-off properties also key conditions by bare column name.
            ' AddJoinCondition(Nothing, Parameters.Num_flc) and the Num_flc property therefore
            ' share one condition, and whichever created it first wins.
            If _joinparameter.JoinConditions.ContainsKey(NomeColuna) Then 
                j = _joinparameter.JoinConditions.Item(NomeColuna)
            Else
                ' Operand applies only here, when the condition is new. For an existing key, the
                ' stored condition is returned with whatever operand it already has. Nothing is
                ' passed as the last argument, where the tear-off properties pass
                ' "FatorLocalizacaoCrd".
                j = New JoinCondition(NomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(j)
            End If

            Return j
        End Function

        Public ReadOnly Property Empresa_flc() As JoinCondition 
            Get
                ' The tear-off already reuses a condition found in the dictionary, so this cache
                ' saves the lookup but does not change which condition is returned.
                If _Empresa_flc_J Is Nothing Then
                    _Empresa_flc_J = TearOff.Empresa_flc
                End If
                Return _Empresa_flc_J
            End Get
        End Property 
        
        Public ReadOnly Property Num_flc() As JoinCondition 
            Get
                If _Num_flc_J Is Nothing Then
                    _Num_flc_J = TearOff.Num_flc
                End If
                Return _Num_flc_J
            End Get
        End Property 
        
        Public ReadOnly Property Desc_flc() As JoinCondition 
            Get
                If _Desc_flc_J Is Nothing Then
                    _Desc_flc_J = TearOff.Desc_flc
                End If
                Return _Desc_flc_J
            End Get
        End Property 
        
        Public ReadOnly Property Fator_flc() As JoinCondition 
            Get
                If _Fator_flc_J Is Nothing Then
                    _Fator_flc_J = TearOff.Fator_flc
                End If
                Return _Fator_flc_J
            End Get
        End Property 
        
        Public ReadOnly Property UsrCad_flc() As JoinCondition 
            Get
                If _UsrCad_flc_J Is Nothing Then
                    _UsrCad_flc_J = TearOff.UsrCad_flc
                End If
                Return _UsrCad_flc_J
            End Get
        End Property 
        
        Public ReadOnly Property DataCad_flc() As JoinCondition 
            Get
                If _DataCad_flc_J Is Nothing Then
                    _DataCad_flc_J = TearOff.DataCad_flc
                End If
                Return _DataCad_flc_J
            End Get
        End Property 
        
        Public ReadOnly Property UsrAlt_flc() As JoinCondition 
            Get
                If _UsrAlt_flc_J Is Nothing Then
                    _UsrAlt_flc_J = TearOff.UsrAlt_flc
                End If
                Return _UsrAlt_flc_J
            End Get
        End Property 
        
        Public ReadOnly Property DataAlt_flc() As JoinCondition 
            Get
                If _DataAlt_flc_J Is Nothing Then
                    _DataAlt_flc_J = TearOff.DataAlt_flc
                End If
                Return _DataAlt_flc_J
            End Get
        End Property 
        
        Public ReadOnly Property Anexo_flc() As JoinCondition 
            Get
                If _Anexo_flc_J Is Nothing Then
                    _Anexo_flc_J = TearOff.Anexo_flc
                End If
                Return _Anexo_flc_J
            End Get
        End Property 
        
        
        #Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> Public class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter itself. The field is named _clause but holds a
            ''' JoinParameter, not a clause object.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Returns the condition already keyed "Empresa_flc" if one exists, so repeated access
            ''' never adds a duplicate. The other properties in this class follow the same rule for
            ''' their own column.
            ''' </summary>
            Public ReadOnly Property Empresa_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("Empresa_flc") Then
                        where = _clause.JoinConditions.Item("Empresa_flc")
                    Else
                        ' The key is the bare name, and the table name is given as
                        ' "FatorLocalizacaoCrd". AddJoinCondition(Nothing, ...) uses the same bare
                        ' key, so both paths meet on one entry.
                        where = New JoinCondition("Empresa_flc",  FatorLocalizacaoCrd.Parameters.Empresa_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Public ReadOnly Property Num_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("Num_flc") Then
                        where = _clause.JoinConditions.Item("Num_flc")
                    Else
                        where = New JoinCondition("Num_flc",  FatorLocalizacaoCrd.Parameters.Num_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Public ReadOnly Property Desc_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("Desc_flc") Then
                        where = _clause.JoinConditions.Item("Desc_flc")
                    Else
                        where = New JoinCondition("Desc_flc",  FatorLocalizacaoCrd.Parameters.Desc_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Public ReadOnly Property Fator_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("Fator_flc") Then
                        where = _clause.JoinConditions.Item("Fator_flc")
                    Else
                        where = New JoinCondition("Fator_flc",  FatorLocalizacaoCrd.Parameters.Fator_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("UsrCad_flc") Then
                        where = _clause.JoinConditions.Item("UsrCad_flc")
                    Else
                        where = New JoinCondition("UsrCad_flc",  FatorLocalizacaoCrd.Parameters.UsrCad_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Public ReadOnly Property DataCad_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("DataCad_flc") Then
                        where = _clause.JoinConditions.Item("DataCad_flc")
                    Else
                        where = New JoinCondition("DataCad_flc",  FatorLocalizacaoCrd.Parameters.DataCad_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("UsrAlt_flc") Then
                        where = _clause.JoinConditions.Item("UsrAlt_flc")
                    Else
                        where = New JoinCondition("UsrAlt_flc",  FatorLocalizacaoCrd.Parameters.UsrAlt_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("DataAlt_flc") Then
                        where = _clause.JoinConditions.Item("DataAlt_flc")
                    Else
                        where = New JoinCondition("DataAlt_flc",  FatorLocalizacaoCrd.Parameters.DataAlt_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Public ReadOnly Property Anexo_flc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If _clause.JoinConditions.ContainsKey("Anexo_flc") Then
                        where = _clause.JoinConditions.Item("Anexo_flc")
                    Else
                        where = New JoinCondition("Anexo_flc",  FatorLocalizacaoCrd.Parameters.Anexo_flc, "", WhereParameter.Operand.Equal, False, Nothing, "FatorLocalizacaoCrd")
                        _clause.AddJoinCondition(where)
                    End If

                    return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
        #End Region
		
        ''' <summary>
        ''' Cached conditions, Nothing until the matching property is first read.
        ''' ClearJoinConditions resets all nine.
        ''' </summary>
        Private _Empresa_flc_J As JoinCondition = Nothing
        Private _Num_flc_J As JoinCondition = Nothing
        Private _Desc_flc_J As JoinCondition = Nothing
        Private _Fator_flc_J As JoinCondition = Nothing
        Private _UsrCad_flc_J As JoinCondition = Nothing
        Private _DataCad_flc_J As JoinCondition = Nothing
        Private _UsrAlt_flc_J As JoinCondition = Nothing
        Private _DataAlt_flc_J As JoinCondition = Nothing
        Private _Anexo_flc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Holds the real join state. The caches above only point into its JoinConditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class


    ''' <summary>
    ''' Item is declared Shadows, so code holding this object through a ListJoinsParameter reference
    ''' gets the base Item and its result, not a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the _J fields cached
        ''' in a wrapper are lost between lookups. The conditions themselves live in the
        ''' JoinParameter and are still reused. An unknown alias returns Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item( ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias yields Nothing here instead of
                ' going to the base Item lookup.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Nothing until Joins is read. After that, it is the instance registered with the Query.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on first access. Later calls return
    ''' the same registered instance.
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
	#End Region	

	#Region "Parameters"
    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again, and nothing is cached. Every name is "@"
    ''' plus the column name, because the insert builder and AddJoinCondition strip the "@" to get
    ''' the column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class Parameters 
        
        Public Shared ReadOnly Property Empresa_flc As UAUADODB.Parameter
            Get
                ' SmallInt with size 0, matching the Int16 Empresa_flc property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_flc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_flc As UAUADODB.Parameter
            Get
                ' Int matches the Int32 Num_flc property. Loads, deletes and commands bind the two
                ' keys with these two parameters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_flc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_flc As UAUADODB.Parameter
            Get
                ' Size 50 for Desc_flc and 8 for the user columns. The fixed-size types pass 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Desc_flc", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Fator_flc As UAUADODB.Parameter
            Get
                ' Unlike the other parameters, this one is created from an ADO DataTypeEnum rather
                ' than a SqlDbType.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Fator_flc", DataTypeEnum.adDouble, 7, 2S)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_flc As UAUADODB.Parameter
            Get
                ' Size-8 VarChar, the same definition UsrAlt_flc uses.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_flc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_flc As UAUADODB.Parameter
            Get
                ' DateTime parameters pass size 0, like the other fixed-size types.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_flc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_flc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_flc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_flc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_flc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexo_flc As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte Anexo_flc property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexo_flc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


	End Class
	#End Region	

	#Region "ColumnNames Funcional"
    ''' <summary>
    ''' COM-visible copy of the column names, returned through ColumnNamesCOM. Its strings must stay
    ''' identical to the ColumnNames constants.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class FatorLocalizacaoCrdColumnNames

        ''' <summary>
        ''' Returns a literal, not ColumnNames.Empresa_flc, so a change to the constant does not
        ''' reach this property by itself.
        ''' </summary>
        Public ReadOnly Property Empresa_flc() As String
            Get
                Return "Empresa_flc"
            End Get
        End Property

        Public ReadOnly Property Num_flc() As String
            Get
                Return "Num_flc"
            End Get
        End Property

        Public ReadOnly Property Desc_flc() As String
            Get
                Return "Desc_flc"
            End Get
        End Property

        Public ReadOnly Property Fator_flc() As String
            Get
                Return "Fator_flc"
            End Get
        End Property

        Public ReadOnly Property UsrCad_flc() As String
            Get
                Return "UsrCad_flc"
            End Get
        End Property

        Public ReadOnly Property DataCad_flc() As String
            Get
                Return "DataCad_flc"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_flc() As String
            Get
                Return "UsrAlt_flc"
            End Get
        End Property

        Public ReadOnly Property DataAlt_flc() As String
            Get
                Return "DataAlt_flc"
            End Get
        End Property

        Public ReadOnly Property Anexo_flc() As String
            Get
                Return "Anexo_flc"
            End Get
        End Property

    End Class

    #End Region	
 
	#Region "ColumnNames"
    ''' <summary>
    ''' Constants used wherever the column name is needed at compile time: field access, null checks
    ''' and where, aggregate and join parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
        
        ''' <summary>
        ''' Const values are copied into calling code at compile time, so code in other assemblies
        ''' keeps the old text until it is rebuilt.
        ''' </summary>
        Public Const Empresa_flc As String = "Empresa_flc"
        Public Const Num_flc As String = "Num_flc"
        Public Const Desc_flc As String = "Desc_flc"
        Public Const Fator_flc As String = "Fator_flc"
        Public Const UsrCad_flc As String = "UsrCad_flc"
        Public Const DataCad_flc As String = "DataCad_flc"
        Public Const UsrAlt_flc As String = "UsrAlt_flc"
        Public Const DataAlt_flc As String = "DataAlt_flc"
        Public Const Anexo_flc As String = "Anexo_flc"

    End Class
	#End Region

    ''' <summary>
    ''' Holds one Field reference per column, passed to GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Auto-properties that start as Nothing. This class only reads them, passing each to
        ''' GetField.
        ''' </summary>
        Public Property Empresa_flc As UAUADODB.Field
        Public Property Num_flc As UAUADODB.Field
        Public Property Desc_flc As UAUADODB.Field
        Public Property Fator_flc As UAUADODB.Field
        Public Property UsrCad_flc As UAUADODB.Field
        Public Property DataCad_flc As UAUADODB.Field
        Public Property UsrAlt_flc As UAUADODB.Field
        Public Property DataAlt_flc As UAUADODB.Field
        Public Property Anexo_flc As UAUADODB.Field
    End Class

    ''' <summary>
    ''' The Try/Catch only rethrows with Throw, which keeps the original stack. Validation errors
    ''' reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(Byval objFatorLocalizacaoCrdInfo As FatorLocalizacaoCrdInfo)
        Try
            ' This is the only check ValidaDados runs. Any ExceptionValoresInvalidos from it
            ' passes straight out through the Throw below.
            ValidaDadosNotNull(objFatorLocalizacaoCrdInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' There are no checks here, so every Delete proceeds to the database for any key values.
    ''' </summary>
    Private Sub ValidaDELETE(Byval Empresa_flc As Int16,Byval Num_flc As Int32)
	End Sub

    ''' <summary>
    ''' Every missing required field is collected before throwing, so the caller sees them all at
    ''' once. Example: Desc_flc and UsrAlt_flc missing give "Desc_flc,UsrAlt_flc,", trailing comma
    ''' included. Empresa_flc, Num_flc, Fator_flc, DataAlt_flc and Anexo_flc are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(Byval objFatorLocalizacaoCrdInfo As FatorLocalizacaoCrdInfo)

        ' Collects the names of missing fields. It stays empty only when every checked field is
        ' present.
        Dim strMsg As String = ""

        Try
                ' Is Nothing tests only for a missing reference, so an empty Desc_flc string
                ' passes.
                If objFatorLocalizacaoCrdInfo.Desc_flc Is Nothing then
                    strMsg += "Desc_flc,"
                End If
                 
                If objFatorLocalizacaoCrdInfo.UsrCad_flc Is Nothing then
                    strMsg += "UsrCad_flc,"
                End If
                 
                ' DataCad_flc is a DateTime value type and can never be Nothing, so it is compared
                ' against a time value instead of tested with Is Nothing.
                If objFatorLocalizacaoCrdInfo.DataCad_flc = "#12:00:00 AM#" then
                    strMsg += "DataCad_flc,"
                End If
                 
                If objFatorLocalizacaoCrdInfo.UsrAlt_flc Is Nothing then
                    strMsg += "UsrAlt_flc,"
                End If
                 
            ' One throw covers all problems. With nothing collected, the method returns normally.
            If strMsg <> "" then
                ' The empty string is the first argument and the list of names the second.
                Throw new ExceptionValoresInvalidos("", strMsg)
            End if    
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' If rows are loaded and one matches the key, that row becomes current and is overwritten in
    ''' place instead of duplicated. With no loaded rows a new row is always added. Validation runs
    ''' first, so missing required fields throw before any row is added or changed.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFatorLocalizacaoCrdInfo As FatorLocalizacaoCrdInfo)
        Try
            ValidaDados(objFatorLocalizacaoCrdInfo)
		
            ' FindByPrimaryKey is skipped on an empty set. A new row is then added
            ' unconditionally.
            If Me.RowCount <> 0 Then
                ' Example: with keys (1,25) and (1,26) loaded, info key (1,25) makes that row
                ' current and it is overwritten, while key (1,27) leaves the view at EOF and a row
                ' is added.
                Me.FindByPrimaryKey(objFatorLocalizacaoCrdInfo)
			
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()             
            End If
        
            ' Keys are written even when an existing row was found, which leaves them unchanged
            ' there. Desc_flc, UsrCad_flc and UsrAlt_flc are non-Nothing at this point because
            ' ValidaDados passed.
            Me.Empresa_flc = objFatorLocalizacaoCrdInfo.Empresa_flc 
            Me.Num_flc = objFatorLocalizacaoCrdInfo.Num_flc 
            Me.Desc_flc = objFatorLocalizacaoCrdInfo.Desc_flc 
            Me.Fator_flc = objFatorLocalizacaoCrdInfo.Fator_flc 
            Me.UsrCad_flc = objFatorLocalizacaoCrdInfo.UsrCad_flc 
            Me.DataCad_flc = objFatorLocalizacaoCrdInfo.DataCad_flc 
            Me.UsrAlt_flc = objFatorLocalizacaoCrdInfo.UsrAlt_flc
            
            ' DataAlt_flc and Anexo_flc are copied with their null state kept. The other fields
            ' are always assigned.
            If objFatorLocalizacaoCrdInfo.IsColumnNull(objFatorLocalizacaoCrdInfo.ColumnNames().DataAlt_flc) Then
                ' The null state is mirrored, so a null DataAlt_flc on the info object clears any
                ' value the matched row held.
                Me.SetColumnNull(objFatorLocalizacaoCrdInfo.ColumnNames().DataAlt_flc)
            Else 
                Me.DataAlt_flc = objFatorLocalizacaoCrdInfo.DataAlt_flc 
            End If   
            If objFatorLocalizacaoCrdInfo.IsColumnNull(objFatorLocalizacaoCrdInfo.ColumnNames().Anexo_flc) Then
                Me.SetColumnNull(objFatorLocalizacaoCrdInfo.ColumnNames().Anexo_flc)
            Else 
                Me.Anexo_flc = objFatorLocalizacaoCrdInfo.Anexo_flc 
            End If   
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert, so missing required fields raise
    ''' ExceptionValoresInvalidos without reaching the database.
    ''' </summary>
    Public Sub Insert(ByVal objFatorLocalizacaoCrdInfo As FatorLocalizacaoCrdInfo)
        ' Apart from validation, everything is left to MyBase.Insert.
        Try
            ValidaDados(objFatorLocalizacaoCrdInfo)

            MyBase.Insert(objFatorLocalizacaoCrdInfo)
        Catch ex As Exception
            throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert before MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objFatorLocalizacaoCrdInfo As FatorLocalizacaoCrdInfo)
        Try
            ValidaDados(objFatorLocalizacaoCrdInfo)

            MyBase.Alter(objFatorLocalizacaoCrdInfo)
        Catch ex As Exception
            throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two keys and delegates, so both overloads follow the
    ''' same path.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_flc As Int16,ByVal Num_flc As Int32)
        Try
            ' ValidaDELETE runs here and again in the overload called below, so any check added to
            ' it runs twice per key-based delete.
            ValidaDELETE(Empresa_flc, Num_flc)
			
            ' Only the two keys are set. The other fields keep the defaults of a new info object.
            Dim objFatorLocalizacaoCrdInfo As FatorLocalizacaoCrdInfo = New FatorLocalizacaoCrdInfo()

            objFatorLocalizacaoCrdInfo.Empresa_flc = Empresa_flc
            objFatorLocalizacaoCrdInfo.Num_flc = Num_flc
            Delete(objFatorLocalizacaoCrdInfo)
        Catch ex As Exception
            throw
        End Try
    End Sub

    ''' <summary>
    ''' The database delete runs first. The loaded rows are touched only afterwards, and only if it
    ''' did not throw, so a failed delete leaves the local row in place.
    ''' </summary>
    Public Sub Delete(ByVal objFatorLocalizacaoCrdInfo As FatorLocalizacaoCrdInfo)
        Dim objFatorLocalizacaoCrd as FatorLocalizacaoCrd = New FatorLocalizacaoCrd()
        Try
            ValidaDELETE(objFatorLocalizacaoCrdInfo.Empresa_flc, objFatorLocalizacaoCrdInfo.Num_flc)
			
            MyBase.Delete(objFatorLocalizacaoCrdInfo)
			
            ' With no rows loaded there is nothing to remove locally, so the position save and the
            ' search are skipped.
            If (Me.RowCount <> 0) Then
                ' The cursor and filter are saved because FindByPrimaryKey below moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the removal.
                Me.ArmazenarPosicaoEFiltro()
                Dim FatorLocalizacaoCrdInfo As New FatorLocalizacaoCrdInfo
                FatorLocalizacaoCrdInfo.Empresa_flc = objFatorLocalizacaoCrdInfo.Empresa_flc
                FatorLocalizacaoCrdInfo.Num_flc = objFatorLocalizacaoCrdInfo.Num_flc
                ' The search uses a fresh info object holding only the two keys, so only the key
                ' values of the caller's object decide which row is found.
                Me.FindByPrimaryKey(FatorLocalizacaoCrdInfo)
                ' If the key is not among the loaded rows, the local set is left unchanged. Both
                ' the removal and acceptChanges affect only the current row.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.acceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the caller's filter and cursor are
                ' restored on both paths.
                Me.RestaurarPosicaoFiltro()
            end if
        Catch ex As Exception
            throw
        End Try
    End Sub

    ''' <summary>
    ''' Fields are copied unless the view is at BOF or EOF, which is the case when there is no
    ''' current row. Then a fresh, unfilled info object is returned.
    ''' </summary>
    Public Function GetInfoData() As FatorLocalizacaoCrdInfo
            
       ' A new object on every call, so no two callers share one.
       Dim objFatorLocalizacaoCrdInfo As FatorLocalizacaoCrdInfo = New FatorLocalizacaoCrdInfo()

        ' BOF and EOF are both checked, and either one means there is no current row to read.
        If Me.DefaultView.EOF =  False AndAlso Me.DefaultView.BOF = False Then
             
            ' The first seven fields are copied through the typed getters without a null check.
            ' Only the last two get one, below.
            objFatorLocalizacaoCrdInfo.Empresa_flc = Me.Empresa_flc
            objFatorLocalizacaoCrdInfo.Num_flc = Me.Num_flc
            objFatorLocalizacaoCrdInfo.Desc_flc = Me.Desc_flc
            objFatorLocalizacaoCrdInfo.Fator_flc = Me.Fator_flc
            objFatorLocalizacaoCrdInfo.UsrCad_flc = Me.UsrCad_flc
            objFatorLocalizacaoCrdInfo.DataCad_flc = Me.DataCad_flc
            objFatorLocalizacaoCrdInfo.UsrAlt_flc = Me.UsrAlt_flc
            
            ' When DataAlt_flc or Anexo_flc is null here, the matching field of the returned info
            ' is left unassigned.
            If Not Me.IsColumnNull("DataAlt_flc") Then
                objFatorLocalizacaoCrdInfo.DataAlt_flc = Me.DataAlt_flc
            End If

            If Not Me.IsColumnNull("Anexo_flc") Then
                objFatorLocalizacaoCrdInfo.Anexo_flc = Me.Anexo_flc
            End If

        End If
        ' Returned even when nothing was copied, so callers always get an object rather than
        ' Nothing and must check the view themselves to know whether it holds data.
        Return objFatorLocalizacaoCrdInfo

    End Function	

End Class
