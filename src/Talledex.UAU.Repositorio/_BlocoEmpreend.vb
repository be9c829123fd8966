' Maps the BlocoEmpreend table onto an ADO recordset-backed entity. Typed properties and string
' properties read and write the current row's columns, and LoadAll and LoadByPrimaryKey fill the
' recordset through LoadFromSql. The nested WhereClause, AggregateClause and JoinClause objects
' register filter, aggregate and join conditions on the entity's Query, and each caches one
' condition per column until it is reset. Writes arrive as BlocoEmpreendInfo objects, which are
' validated for required columns before the base class is called. The Get...Command overrides
' supply the INSERT, UPDATE and DELETE text, built from the Parameters class. After a delete, the
' matching row is also removed from the loaded recordset.
Imports Talledex.UAU.DAL

Public MustInherit Class _BlocoEmpreend
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' There is one MyFields instance per entity. Its slots are passed to every GetField call
    ''' together with the column name, so the typed property and the string property for a column
    ''' use the same slot.
    ''' </summary>
    Private fields As New MyFields

    Public Sub New()
        ' QuerySource names the table in LoadAll, LoadByPrimaryKey, the generated INSERT and
        ' DELETE texts and every where registration, so changing it retargets all of them at once.
        Me.QuerySource = "BlocoEmpreend"
    End Sub

    ''' <summary>
    ''' This override calls the parameterless base AddNew and does nothing else. Overloads lets it
    ''' sit beside AddNew(BlocoEmpreendInfo), which validates and copies an info object.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' params stays Nothing because the text has no placeholders. Unlike LoadByPrimaryKey, the
        ' table name here is not wrapped in brackets.
        Dim params As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the query in three parts, in order: the declaration text that
    ''' CriaDeclaracaoParametros returns for the Num_Bloco parameter, the SELECT prefix ending in
    ''' WHERE, and the key condition from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Bloco As Integer) As Boolean
        Dim params As New System.Collections.Specialized.ListDictionary
        Dim strWhere As String = ""
        params.Add(Parameters.Num_Bloco, Num_Bloco)
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' strWhere is still empty at this point, so this line only adds the SELECT prefix. The key
        ' condition is appended in the LoadFromSql call, after GetWherePrimaryKey has filled
        ' strWhere, so these steps must keep their order.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql & strWhere, params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As BlocoEmpreendColumnNames
        ' A Static local in an instance method is kept per instance. Each entity therefore creates
        ' its BlocoEmpreendColumnNames on the first call and returns that same object on later
        ' calls.
        Static objColumnNames As BlocoEmpreendColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New BlocoEmpreendColumnNames
        End If
        Return objColumnNames
    End Function

#Region " Properties "

    ''' <summary>
    ''' Each typed property finds its column through GetField, using the fields slot and the column
    ''' name. It then converts with the Get/Set helper that matches the SQL type in Parameters: Int
    ''' to Integer, TinyInt to Byte, SmallInt to Short, DateTime to Date and VarChar to String.
    ''' </summary>
    Public Overridable Property Num_Bloco() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Bloco, ColumnNames.Num_Bloco))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Bloco, ColumnNames.Num_Bloco), Value)
        End Set
    End Property

    Public Overridable Property Cod_Bloco() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cod_Bloco, ColumnNames.Cod_Bloco))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_Bloco, ColumnNames.Cod_Bloco), Value)
        End Set
    End Property

    Public Overridable Property Descricao_Bloco() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_Bloco, ColumnNames.Descricao_Bloco))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_Bloco, ColumnNames.Descricao_Bloco), Value)
        End Set
    End Property

    ''' <summary>
    ''' Anexos_Bloco is the only column whose null state AddNew and GetInfoData test before using
    ''' this property. Every other column is copied through its typed property directly.
    ''' </summary>
    Public Overridable Property Anexos_Bloco() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Bloco, ColumnNames.Anexos_Bloco))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Bloco, ColumnNames.Anexos_Bloco), Value)
        End Set
    End Property

    Public Overridable Property DataInicio_Bloco() As Date
        Get
            ' The four Date columns all use GetDateTime and SetDateTime. Whether a date is treated
            ' as unset is decided in ValidaDadosNotNull, not here.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_Bloco, ColumnNames.DataInicio_Bloco))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_Bloco, ColumnNames.DataInicio_Bloco), Value)
        End Set
    End Property

    Public Overridable Property DataFim_Bloco() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_Bloco, ColumnNames.DataFim_Bloco))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFim_Bloco, ColumnNames.DataFim_Bloco), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Bloco() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Bloco, ColumnNames.UsrAlt_Bloco))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Bloco, ColumnNames.UsrAlt_Bloco), Value)
        End Set
    End Property

    Public Overridable Property DtAlt_Bloco() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlt_Bloco, ColumnNames.DtAlt_Bloco))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DtAlt_Bloco, ColumnNames.DtAlt_Bloco), Value)
        End Set
    End Property

    Public Overridable Property DataEntrega_Bloco() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataEntrega_Bloco, ColumnNames.DataEntrega_Bloco))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataEntrega_Bloco, ColumnNames.DataEntrega_Bloco), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumSet_Bloco and Emp_Bloco are SmallInt columns read as Short. They are not in the
    ''' required-column check, so a default 0 passes validation.
    ''' </summary>
    Public Overridable Property NumSet_Bloco() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumSet_Bloco, ColumnNames.NumSet_Bloco))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumSet_Bloco, ColumnNames.NumSet_Bloco), Value)
        End Set
    End Property

    Public Overridable Property NumContEmpree_Bloco() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumContEmpree_Bloco, ColumnNames.NumContEmpree_Bloco))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumContEmpree_Bloco, ColumnNames.NumContEmpree_Bloco), Value)
        End Set
    End Property

    Public Overridable Property CodEmpree_Bloco() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEmpree_Bloco, ColumnNames.CodEmpree_Bloco))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodEmpree_Bloco, ColumnNames.CodEmpree_Bloco), Value)
        End Set
    End Property

    Public Overridable Property Emp_Bloco() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Emp_Bloco, ColumnNames.Emp_Bloco))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Emp_Bloco, ColumnNames.Emp_Bloco), Value)
        End Set
    End Property

#End Region

#Region " String Properties "

    ''' <summary>
    ''' The string properties map a null column to String.Empty on read and map String.Empty to a
    ''' null column on write, so a null survives a round trip as an empty string. Any other text is
    ''' converted by the matching SetXAsString helper and then stored through the typed property, so
    ''' that property's rules apply.
    ''' </summary>
    Public Overridable Property s_Num_Bloco() As String
        Get
            ' The null test comes before GetField, so a null column is never handed to the typed
            ' converter.
            If MyBase.IsColumnNull(ColumnNames.Num_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Bloco, ColumnNames.Num_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. A single space is not empty and goes to the converter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_Bloco)
            Else
                Me.Num_Bloco = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cod_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Cod_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_Bloco, ColumnNames.Cod_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            ' For text columns this means an empty Cod_Bloco cannot be stored as an empty string
            ' through s_Cod_Bloco; it becomes a null column instead.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Cod_Bloco)
            Else
                Me.Cod_Bloco = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Bloco, ColumnNames.Descricao_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_Bloco)
            Else
                Me.Descricao_Bloco = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Bloco, ColumnNames.Anexos_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_Bloco)
            Else
                Me.Anexos_Bloco = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicio_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataInicio_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_Bloco, ColumnNames.DataInicio_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataInicio_Bloco)
            Else
                ' Non-empty text is parsed by SetDateTimeAsString, and the parsed value is written
                ' through DataInicio_Bloco, the same path a direct Date assignment takes.
                Me.DataInicio_Bloco = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFim_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataFim_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_Bloco, ColumnNames.DataFim_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataFim_Bloco)
            Else
                Me.DataFim_Bloco = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Bloco, ColumnNames.UsrAlt_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_Bloco)
            Else
                Me.UsrAlt_Bloco = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtAlt_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtAlt_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlt_Bloco, ColumnNames.DtAlt_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DtAlt_Bloco)
            Else
                Me.DtAlt_Bloco = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataEntrega_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataEntrega_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEntrega_Bloco, ColumnNames.DataEntrega_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataEntrega_Bloco)
            Else
                Me.DataEntrega_Bloco = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSet_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSet_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSet_Bloco, ColumnNames.NumSet_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumSet_Bloco)
            Else
                Me.NumSet_Bloco = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumContEmpree_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumContEmpree_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NumContEmpree_Bloco, ColumnNames.NumContEmpree_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumContEmpree_Bloco)
            Else
                Me.NumContEmpree_Bloco = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEmpree_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodEmpree_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEmpree_Bloco, ColumnNames.CodEmpree_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodEmpree_Bloco)
            Else
                Me.CodEmpree_Bloco = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Emp_Bloco() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Emp_Bloco) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_Bloco, ColumnNames.Emp_Bloco))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Emp_Bloco)
            Else
                Me.Emp_Bloco = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " Where Clause "
    ''' <summary>
    ''' Collects filter conditions for the entity's Query. Each property returns one cached
    ''' WhereParameter per column, so reading Where.Cod_Bloco twice gives the same condition and
    ''' does not register two.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Each property read builds a new WhereParameter with the Equal operand for its column and
        ''' registers it on the entity's Query straight away. Reading the same tear-off property
        ''' twice therefore adds two conditions, which is the way to put a second condition on a
        ''' column that already has a cached one.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Bloco, Parameters.Num_Bloco, WhereParameter.Operand.Equal)
                    ' The table name is taken from the entity's QuerySource at the moment of the
                    ' read, and the parameter is registered before it is returned to the caller.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cod_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_Bloco, Parameters.Cod_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Bloco, Parameters.Descricao_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Bloco, Parameters.Anexos_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_Bloco, Parameters.DataInicio_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_Bloco, Parameters.DataFim_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Bloco, Parameters.UsrAlt_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_Bloco, Parameters.DtAlt_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEntrega_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEntrega_Bloco, Parameters.DataEntrega_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSet_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSet_Bloco, Parameters.NumSet_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContEmpree_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContEmpree_Bloco, Parameters.NumContEmpree_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmpree_Bloco, Parameters.CodEmpree_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_Bloco() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_Bloco, Parameters.Emp_Bloco, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' _clause lets the tear-off reach the owning WhereClause's private _entity; VB allows
            ''' a nested class to access its container's private members.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The entity is held as a BusinessEntity, and only its Query and QuerySource are used by
        ''' the clause and its tear-off.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created lazily once per WhereClause and reused by every cached property below.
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

        Public ReadOnly Property Num_Bloco() As WhereParameter 
            Get
                ' The cache is filled only on the first read. Later reads skip TearOff and
                ' register nothing new until WhereClauseReset clears the slot.
                If _Num_Bloco_W Is Nothing Then
                    _Num_Bloco_W = TearOff.Num_Bloco
                End If
                Return _Num_Bloco_W
            End Get
        End Property

        Public ReadOnly Property Cod_Bloco() As WhereParameter 
            Get
                If _Cod_Bloco_W Is Nothing Then
                    _Cod_Bloco_W = TearOff.Cod_Bloco
                End If
                Return _Cod_Bloco_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Bloco() As WhereParameter 
            Get
                If _Descricao_Bloco_W Is Nothing Then
                    _Descricao_Bloco_W = TearOff.Descricao_Bloco
                End If
                Return _Descricao_Bloco_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Bloco() As WhereParameter 
            Get
                If _Anexos_Bloco_W Is Nothing Then
                    _Anexos_Bloco_W = TearOff.Anexos_Bloco
                End If
                Return _Anexos_Bloco_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_Bloco() As WhereParameter 
            Get
                If _DataInicio_Bloco_W Is Nothing Then
                    _DataInicio_Bloco_W = TearOff.DataInicio_Bloco
                End If
                Return _DataInicio_Bloco_W
            End Get
        End Property

        Public ReadOnly Property DataFim_Bloco() As WhereParameter 
            Get
                If _DataFim_Bloco_W Is Nothing Then
                    _DataFim_Bloco_W = TearOff.DataFim_Bloco
                End If
                Return _DataFim_Bloco_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Bloco() As WhereParameter 
            Get
                If _UsrAlt_Bloco_W Is Nothing Then
                    _UsrAlt_Bloco_W = TearOff.UsrAlt_Bloco
                End If
                Return _UsrAlt_Bloco_W
            End Get
        End Property

        Public ReadOnly Property DtAlt_Bloco() As WhereParameter 
            Get
                If _DtAlt_Bloco_W Is Nothing Then
                    _DtAlt_Bloco_W = TearOff.DtAlt_Bloco
                End If
                Return _DtAlt_Bloco_W
            End Get
        End Property

        Public ReadOnly Property DataEntrega_Bloco() As WhereParameter 
            Get
                If _DataEntrega_Bloco_W Is Nothing Then
                    _DataEntrega_Bloco_W = TearOff.DataEntrega_Bloco
                End If
                Return _DataEntrega_Bloco_W
            End Get
        End Property

        Public ReadOnly Property NumSet_Bloco() As WhereParameter 
            Get
                If _NumSet_Bloco_W Is Nothing Then
                    _NumSet_Bloco_W = TearOff.NumSet_Bloco
                End If
                Return _NumSet_Bloco_W
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_Bloco() As WhereParameter 
            Get
                If _NumContEmpree_Bloco_W Is Nothing Then
                    _NumContEmpree_Bloco_W = TearOff.NumContEmpree_Bloco
                End If
                Return _NumContEmpree_Bloco_W
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Bloco() As WhereParameter 
            Get
                If _CodEmpree_Bloco_W Is Nothing Then
                    _CodEmpree_Bloco_W = TearOff.CodEmpree_Bloco
                End If
                Return _CodEmpree_Bloco_W
            End Get
        End Property

        Public ReadOnly Property Emp_Bloco() As WhereParameter 
            Get
                If _Emp_Bloco_W Is Nothing Then
                    _Emp_Bloco_W = TearOff.Emp_Bloco
                End If
                Return _Emp_Bloco_W
            End Get
        End Property

        ''' <summary>
        ''' There is one cache slot per column. Nothing means this clause has not yet registered a
        ''' condition for that column.
        ''' </summary>
        Private _Num_Bloco_W As WhereParameter = Nothing
        Private _Cod_Bloco_W As WhereParameter = Nothing
        Private _Descricao_Bloco_W As WhereParameter = Nothing
        Private _Anexos_Bloco_W As WhereParameter = Nothing
        Private _DataInicio_Bloco_W As WhereParameter = Nothing
        Private _DataFim_Bloco_W As WhereParameter = Nothing
        Private _UsrAlt_Bloco_W As WhereParameter = Nothing
        Private _DtAlt_Bloco_W As WhereParameter = Nothing
        Private _DataEntrega_Bloco_W As WhereParameter = Nothing
        Private _NumSet_Bloco_W As WhereParameter = Nothing
        Private _NumContEmpree_Bloco_W As WhereParameter = Nothing
        Private _CodEmpree_Bloco_W As WhereParameter = Nothing
        Private _Emp_Bloco_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the Query together. Flushing the Query alone would leave
        ''' properties returning parameters the Query no longer holds. Clearing only the caches
        ''' would let the next read register a duplicate beside the old condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_Bloco_W = Nothing
            _Cod_Bloco_W = Nothing
            _Descricao_Bloco_W = Nothing
            _Anexos_Bloco_W = Nothing
            _DataInicio_Bloco_W = Nothing
            _DataFim_Bloco_W = Nothing
            _UsrAlt_Bloco_W = Nothing
            _DtAlt_Bloco_W = Nothing
            _DataEntrega_Bloco_W = Nothing
            _NumSet_Bloco_W = Nothing
            _NumContEmpree_Bloco_W = Nothing
            _CodEmpree_Bloco_W = Nothing
            _Emp_Bloco_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' There is one WhereClause per entity, created on first read with Me as its entity, so all
    ''' filter conditions go to this entity's Query.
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

#Region " Aggregate Clause "
    ''' <summary>
    ''' Follows the same pattern as WhereClause, but builds AggregateParameter objects and registers
    ''' them with AddAggregateParameter, which takes no table name.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's class"

        <Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        
            Public ReadOnly Property Num_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Bloco, Parameters.Num_Bloco)
                    ' Each read of a tear-off property registers another aggregate on the Query.
                    ' Only the cached properties of the outer clause avoid duplicates.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cod_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_Bloco, Parameters.Cod_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Bloco, Parameters.Descricao_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Bloco, Parameters.Anexos_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_Bloco, Parameters.DataInicio_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_Bloco, Parameters.DataFim_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Bloco, Parameters.UsrAlt_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_Bloco, Parameters.DtAlt_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEntrega_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEntrega_Bloco, Parameters.DataEntrega_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSet_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSet_Bloco, Parameters.NumSet_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContEmpree_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContEmpree_Bloco, Parameters.NumContEmpree_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmpree_Bloco, Parameters.CodEmpree_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_Bloco() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_Bloco, Parameters.Emp_Bloco)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created once per AggregateClause; it shares the clause's entity through _clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property Num_Bloco() As AggregateParameter 
            Get
                ' Returns the aggregate registered on the first read until AggregateClauseReset
                ' sets the slot back to Nothing.
                If _Num_Bloco_W Is Nothing Then
                    _Num_Bloco_W = TearOff.Num_Bloco
                End If
                Return _Num_Bloco_W
            End Get
        End Property

        Public ReadOnly Property Cod_Bloco() As AggregateParameter 
            Get
                If _Cod_Bloco_W Is Nothing Then
                    _Cod_Bloco_W = TearOff.Cod_Bloco
                End If
                Return _Cod_Bloco_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Bloco() As AggregateParameter 
            Get
                If _Descricao_Bloco_W Is Nothing Then
                    _Descricao_Bloco_W = TearOff.Descricao_Bloco
                End If
                Return _Descricao_Bloco_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Bloco() As AggregateParameter 
            Get
                If _Anexos_Bloco_W Is Nothing Then
                    _Anexos_Bloco_W = TearOff.Anexos_Bloco
                End If
                Return _Anexos_Bloco_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_Bloco() As AggregateParameter 
            Get
                If _DataInicio_Bloco_W Is Nothing Then
                    _DataInicio_Bloco_W = TearOff.DataInicio_Bloco
                End If
                Return _DataInicio_Bloco_W
            End Get
        End Property

        Public ReadOnly Property DataFim_Bloco() As AggregateParameter 
            Get
                If _DataFim_Bloco_W Is Nothing Then
                    _DataFim_Bloco_W = TearOff.DataFim_Bloco
                End If
                Return _DataFim_Bloco_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Bloco() As AggregateParameter 
            Get
                If _UsrAlt_Bloco_W Is Nothing Then
                    _UsrAlt_Bloco_W = TearOff.UsrAlt_Bloco
                End If
                Return _UsrAlt_Bloco_W
            End Get
        End Property

        Public ReadOnly Property DtAlt_Bloco() As AggregateParameter 
            Get
                If _DtAlt_Bloco_W Is Nothing Then
                    _DtAlt_Bloco_W = TearOff.DtAlt_Bloco
                End If
                Return _DtAlt_Bloco_W
            End Get
        End Property

        Public ReadOnly Property DataEntrega_Bloco() As AggregateParameter 
            Get
                If _DataEntrega_Bloco_W Is Nothing Then
                    _DataEntrega_Bloco_W = TearOff.DataEntrega_Bloco
                End If
                Return _DataEntrega_Bloco_W
            End Get
        End Property

        Public ReadOnly Property NumSet_Bloco() As AggregateParameter 
            Get
                If _NumSet_Bloco_W Is Nothing Then
                    _NumSet_Bloco_W = TearOff.NumSet_Bloco
                End If
                Return _NumSet_Bloco_W
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_Bloco() As AggregateParameter 
            Get
                If _NumContEmpree_Bloco_W Is Nothing Then
                    _NumContEmpree_Bloco_W = TearOff.NumContEmpree_Bloco
                End If
                Return _NumContEmpree_Bloco_W
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Bloco() As AggregateParameter 
            Get
                If _CodEmpree_Bloco_W Is Nothing Then
                    _CodEmpree_Bloco_W = TearOff.CodEmpree_Bloco
                End If
                Return _CodEmpree_Bloco_W
            End Get
        End Property

        Public ReadOnly Property Emp_Bloco() As AggregateParameter 
            Get
                If _Emp_Bloco_W Is Nothing Then
                    _Emp_Bloco_W = TearOff.Emp_Bloco
                End If
                Return _Emp_Bloco_W
            End Get
        End Property

        Private _Num_Bloco_W As AggregateParameter = Nothing
        Private _Cod_Bloco_W As AggregateParameter = Nothing
        Private _Descricao_Bloco_W As AggregateParameter = Nothing
        Private _Anexos_Bloco_W As AggregateParameter = Nothing
        Private _DataInicio_Bloco_W As AggregateParameter = Nothing
        Private _DataFim_Bloco_W As AggregateParameter = Nothing
        Private _UsrAlt_Bloco_W As AggregateParameter = Nothing
        Private _DtAlt_Bloco_W As AggregateParameter = Nothing
        Private _DataEntrega_Bloco_W As AggregateParameter = Nothing
        Private _NumSet_Bloco_W As AggregateParameter = Nothing
        Private _NumContEmpree_Bloco_W As AggregateParameter = Nothing
        Private _CodEmpree_Bloco_W As AggregateParameter = Nothing
        Private _Emp_Bloco_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As with WhereClauseReset, the cached slots and the Query's aggregate list must be
        ''' cleared together so that later reads and the Query stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_Bloco_W = Nothing
        _Cod_Bloco_W = Nothing
        _Descricao_Bloco_W = Nothing
        _Anexos_Bloco_W = Nothing
        _DataInicio_Bloco_W = Nothing
        _DataFim_Bloco_W = Nothing
        _UsrAlt_Bloco_W = Nothing
        _DtAlt_Bloco_W = Nothing
        _DataEntrega_Bloco_W = Nothing
        _NumSet_Bloco_W = Nothing
        _NumContEmpree_Bloco_W = Nothing
        _CodEmpree_Bloco_W = Nothing
        _Emp_Bloco_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' There is one AggregateClause per entity, created on first read.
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

#Region "SqlClauses"

        ''' <summary>
        ''' Builds a positional INSERT. CreateParameters appends all thirteen parameters with
        ''' Num_Bloco last. The loop lists every other parameter as a column and a '?' placeholder,
        ''' and the trailing SELECT assigns SCOPE_IDENTITY() to one more '?'. ADO binds that last
        ''' placeholder to the last parameter, Num_Bloco, which is now an output. For example,
        ''' twelve columns give twelve '?' in VALUES plus one in the SELECT, making thirteen
        ''' placeholders for thirteen parameters in order.
        ''' </summary>
        Protected Overrides Function GetInsertCommand() As UAUADODB.Command

            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
            Dim strInsert, strValues As New System.Text.StringBuilder

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            CreateParameters(cmd)

            Dim param As UAUADODB.Parameter
            For Each param In cmd.Parameters

                ' Num_Bloco is skipped because it is the identity column. Its value comes back
                ' from SCOPE_IDENTITY() rather than being inserted.
                If param.Name <> Parameters.Num_Bloco.Name Then

                    strInsert.Append("[")
                    ' Parameter names carry an '@' prefix, and removing it gives the column name;
                    ' for example, '@Cod_Bloco' becomes [Cod_Bloco].
                    strInsert.Append(param.Name.Replace("@", ""))
                    strInsert.Append("],")

                    strValues.Append("?,")
    
                End If

            Next

            Dim identityParam As UAUADODB.Parameter = New UAUADODB.ParameterClass
            identityParam = cmd.Parameters.Item(Parameters.Num_Bloco.Name)
            ' Marked as output so that the value selected from SCOPE_IDENTITY() is written back
            ' into this parameter when the command runs.
            identityParam.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

            ' ToString(0, Length - 1) drops the trailing comma left by the loop. The resulting
            ' text reads INSERT INTO [BlocoEmpreend] ([Cod_Bloco],...,[Emp_Bloco]) VALUES
            ' (?,...,?) SELECT ? = SCOPE_IDENTITY().
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY() " & " ", _
                                            Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), _
                                            strValues.ToString(0, strValues.Length - 1), _
                                            "?")

            Return cmd

        End Function

        ''' <summary>
        ''' Uses the same parameter list as the insert, so GetSQLUpdate receives all thirteen
        ''' parameters with Num_Bloco last.
        ''' </summary>
        Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            CreateParameters(cmd)
            cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

            Return cmd

        End Function

        ''' <summary>
        ''' Only Num_Bloco is appended, because it is the single key column named in
        ''' GetPrimaryKeyFields. The text is the CriaDeclaracaoParametros output followed by DELETE
        ''' ... WHERE and the GetWherePrimaryKey condition, the same layout LoadByPrimaryKey builds.
        ''' </summary>
        Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        
            Dim where As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
	        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

            cmd.Parameters.Append(Parameters.Num_Bloco)

            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

            cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

            Return cmd

        End Function

        ''' <summary>
        ''' The order here fixes placeholder binding. The INSERT text emits its columns in this
        ''' order and ends with the identity placeholder, so Num_Bloco must stay last and any new
        ''' column must be appended before it.
        ''' </summary>
        Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
            
            cmd.Parameters.Append(Parameters.Cod_Bloco)
            cmd.Parameters.Append(Parameters.Descricao_Bloco)
            cmd.Parameters.Append(Parameters.Anexos_Bloco)
            cmd.Parameters.Append(Parameters.DataInicio_Bloco)
            cmd.Parameters.Append(Parameters.DataFim_Bloco)
            cmd.Parameters.Append(Parameters.UsrAlt_Bloco)
            cmd.Parameters.Append(Parameters.DtAlt_Bloco)
            cmd.Parameters.Append(Parameters.DataEntrega_Bloco)
            cmd.Parameters.Append(Parameters.NumSet_Bloco)
            cmd.Parameters.Append(Parameters.NumContEmpree_Bloco)
            cmd.Parameters.Append(Parameters.CodEmpree_Bloco)
            cmd.Parameters.Append(Parameters.Emp_Bloco)
            cmd.Parameters.Append(Parameters.Num_Bloco)

        End Sub

        ''' <summary>
        ''' Num_Bloco is both the only key column and the identity column. That is why
        ''' GetInsertCommand skips it and GetDeleteCommand needs no other parameter.
        ''' </summary>
        Protected Overrides Function GetPrimaryKeyFields() As String()
            Return New String(){ColumnNames.Num_Bloco}
        End Function
        
        Protected Overrides Function GetIdentityField() As String
            Return ColumnNames.Num_Bloco
        End function

#End Region

    ''' <summary>Maps to BlocoEmpreend.</summary>
    <Runtime.InteropServices.ComVisible(false)>
    Public class ColumnNames
        ''' <summary>
        ''' These constants equal the table's column names. GetField, IsColumnNull, SetColumnNull
        ''' and the where and aggregate parameters all look columns up by these strings, so a
        ''' renamed column must be changed here.
        ''' </summary>
        Public Const Num_Bloco As String = "Num_Bloco"
        Public Const Cod_Bloco As String = "Cod_Bloco"
        Public Const Descricao_Bloco As String = "Descricao_Bloco"
        Public Const Anexos_Bloco As String = "Anexos_Bloco"
        Public Const DataInicio_Bloco As String = "DataInicio_Bloco"
        Public Const DataFim_Bloco As String = "DataFim_Bloco"
        Public Const UsrAlt_Bloco As String = "UsrAlt_Bloco"
        Public Const DtAlt_Bloco As String = "DtAlt_Bloco"
        Public Const DataEntrega_Bloco As String = "DataEntrega_Bloco"
        Public Const NumSet_Bloco As String = "NumSet_Bloco"
        Public Const NumContEmpree_Bloco As String = "NumContEmpree_Bloco"
        Public Const CodEmpree_Bloco As String = "CodEmpree_Bloco"
        Public Const Emp_Bloco As String = "Emp_Bloco"
    End class

    ''' <summary>Maps to BlocoEmpreend.</summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class BlocoEmpreendColumnNames

        ''' <summary>
        ''' Instance properties that return the ColumnNames constants. This class carries ComClass
        ''' while ColumnNames is ComVisible(False), and ColumnNamesCOM hands out one instance per
        ''' entity.
        ''' </summary>
        Public ReadOnly Property Num_Bloco() As String
            Get
                Return ColumnNames.Num_Bloco
            End Get
        End Property

        Public ReadOnly Property Cod_Bloco() As String
            Get
                Return ColumnNames.Cod_Bloco
            End Get
        End Property

        Public ReadOnly Property Descricao_Bloco() As String
            Get
                Return ColumnNames.Descricao_Bloco
            End Get
        End Property

        Public ReadOnly Property Anexos_Bloco() As String
            Get
                Return ColumnNames.Anexos_Bloco
            End Get
        End Property

        Public ReadOnly Property DataInicio_Bloco() As String
            Get
                Return ColumnNames.DataInicio_Bloco
            End Get
        End Property

        Public ReadOnly Property DataFim_Bloco() As String
            Get
                Return ColumnNames.DataFim_Bloco
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Bloco() As String
            Get
                Return ColumnNames.UsrAlt_Bloco
            End Get
        End Property

        Public ReadOnly Property DtAlt_Bloco() As String
            Get
                Return ColumnNames.DtAlt_Bloco
            End Get
        End Property

        Public ReadOnly Property DataEntrega_Bloco() As String
            Get
                Return ColumnNames.DataEntrega_Bloco
            End Get
        End Property

        Public ReadOnly Property NumSet_Bloco() As String
            Get
                Return ColumnNames.NumSet_Bloco
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_Bloco() As String
            Get
                Return ColumnNames.NumContEmpree_Bloco
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Bloco() As String
            Get
                Return ColumnNames.CodEmpree_Bloco
            End Get
        End Property

        Public ReadOnly Property Emp_Bloco() As String
            Get
                Return ColumnNames.Emp_Bloco
            End Get
        End Property

    End class

    ''' <summary>Maps to BlocoEmpreend.</summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        
        ''' <summary>
        ''' Nothing is stored in this class: every read calls CriaADODBAParameter again with the '@'
        ''' name, the SQL type and a size. The size argument is 0 for the Int, TinyInt, SmallInt and
        ''' DateTime columns and is positive only for VarChar.
        ''' </summary>
        Public Shared ReadOnly Property Num_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Bloco", SqlDbType.Int, 0)
            End Get
        End Property
	
        Public Shared ReadOnly Property Cod_Bloco() As UAUADODB.Parameter
            Get
                ' VarChar sizes differ per column: 20 here, 200 for Descricao_Bloco, 8 for
                ' UsrAlt_Bloco, 40 for NumContEmpree_Bloco and 50 for CodEmpree_Bloco.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_Bloco", SqlDbType.VarChar, 20)
            End Get
        End Property
	
        Public Shared ReadOnly Property Descricao_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Bloco", SqlDbType.VarChar, 200)
            End Get
        End Property
	
        Public Shared ReadOnly Property Anexos_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Bloco", SqlDbType.TinyInt, 0)
            End Get
        End Property
	
        Public Shared ReadOnly Property DataInicio_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_Bloco", SqlDbType.DateTime, 0)
            End Get
        End Property
	
        Public Shared ReadOnly Property DataFim_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_Bloco", SqlDbType.DateTime, 0)
            End Get
        End Property
	
        Public Shared ReadOnly Property UsrAlt_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Bloco", SqlDbType.VarChar, 8)
            End Get
        End Property
	
        Public Shared ReadOnly Property DtAlt_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_Bloco", SqlDbType.DateTime, 0)
            End Get
        End Property
	
        Public Shared ReadOnly Property DataEntrega_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataEntrega_Bloco", SqlDbType.DateTime, 0)
            End Get
        End Property
	
        Public Shared ReadOnly Property NumSet_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSet_Bloco", SqlDbType.SmallInt, 0)
            End Get
        End Property
	
        Public Shared ReadOnly Property NumContEmpree_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumContEmpree_Bloco", SqlDbType.VarChar, 40)
            End Get
        End Property
	
        Public Shared ReadOnly Property CodEmpree_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmpree_Bloco", SqlDbType.VarChar, 50)
            End Get
        End Property
	
        Public Shared ReadOnly Property Emp_Bloco() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_Bloco", SqlDbType.SmallInt, 0)
            End Get
        End Property
	
    End class

    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from Rewind, so the cost grows with Index.
    ''' An Index of 0 or less goes to the start, and an Index at or past RowCount moves
    ''' RowCount - 1 times. For example, with 5 rows Item(2) makes 2 moves and lands on the third
    ''' row, while Item(9) makes 4 moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        ' With no rows, RowCount is 0, so every Index, including negative ones, takes this branch.
        ' Rewind runs, and the loop to -2 makes no moves.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' Reached only when 1 <= Index < RowCount, and the loop calls MoveNext exactly Index times
        ' from the first row.
        Me.Rewind()
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#Region "Inner classes for Dinamic Query Engine"

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. The slot sits in the entity's fields member and is
    ''' passed to GetField with the matching column name.
    ''' </summary>
    Private class MyFields
        Public Property Num_Bloco as UAUADODB.Field
        Public Property Cod_Bloco as UAUADODB.Field
        Public Property Descricao_Bloco as UAUADODB.Field
        Public Property Anexos_Bloco as UAUADODB.Field
        Public Property DataInicio_Bloco as UAUADODB.Field
        Public Property DataFim_Bloco as UAUADODB.Field
        Public Property UsrAlt_Bloco as UAUADODB.Field
        Public Property DtAlt_Bloco as UAUADODB.Field
        Public Property DataEntrega_Bloco as UAUADODB.Field
        Public Property NumSet_Bloco as UAUADODB.Field
        Public Property NumContEmpree_Bloco as UAUADODB.Field
        Public Property CodEmpree_Bloco as UAUADODB.Field
        Public Property Emp_Bloco as UAUADODB.Field
    End class

    ''' <summary>This class is used for defining Join relationship between tables referencing other tables . </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        
#Region "TearOff's class"

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these reads first look up the JoinParameter's
        ''' JoinConditions by the bare column name. Only when the key is absent do they create an
        ''' Equal JoinCondition tagged with the BlocoEmpreend table and add it, so repeated reads
        ''' return the stored condition.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property Num_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_Bloco") Then
                        where = _clause.JoinConditions("Num_Bloco")
                    Else
                        ' The third argument is an empty string and the table name is passed last.
                        ' AddJoinCondition on JoinClause passes Nothing in that last place
                        ' instead, and its key may be alias-qualified.
                        where = New Talledex.UAU.DAL.JoinCondition("Num_Bloco", Parameters.Num_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Cod_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Cod_Bloco") Then
                        where = _clause.JoinConditions("Cod_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Cod_Bloco", Parameters.Cod_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descricao_Bloco") Then
                        where = _clause.JoinConditions("Descricao_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Descricao_Bloco", Parameters.Descricao_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Anexos_Bloco") Then
                        where = _clause.JoinConditions("Anexos_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Anexos_Bloco", Parameters.Anexos_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataInicio_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataInicio_Bloco") Then
                        where = _clause.JoinConditions("DataInicio_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataInicio_Bloco", Parameters.DataInicio_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataFim_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataFim_Bloco") Then
                        where = _clause.JoinConditions("DataFim_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataFim_Bloco", Parameters.DataFim_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAlt_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAlt_Bloco") Then
                        where = _clause.JoinConditions("UsrAlt_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("UsrAlt_Bloco", Parameters.UsrAlt_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtAlt_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DtAlt_Bloco") Then
                        where = _clause.JoinConditions("DtAlt_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DtAlt_Bloco", Parameters.DtAlt_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataEntrega_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataEntrega_Bloco") Then
                        where = _clause.JoinConditions("DataEntrega_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DataEntrega_Bloco", Parameters.DataEntrega_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumSet_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumSet_Bloco") Then
                        where = _clause.JoinConditions("NumSet_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumSet_Bloco", Parameters.NumSet_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumContEmpree_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumContEmpree_Bloco") Then
                        where = _clause.JoinConditions("NumContEmpree_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumContEmpree_Bloco", Parameters.NumContEmpree_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodEmpree_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodEmpree_Bloco") Then
                        where = _clause.JoinConditions("CodEmpree_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodEmpree_Bloco", Parameters.CodEmpree_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Emp_Bloco() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("Emp_Bloco") Then
                        where = _clause.JoinConditions("Emp_Bloco")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("Emp_Bloco", Parameters.Emp_Bloco, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing, "BlocoEmpreend")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
#End Region	
        
        ''' <summary>
        ''' The clause wraps an existing JoinParameter. All conditions and result columns are stored
        ''' on that JoinParameter, not on this object.
        ''' </summary>
        Public Sub New (ByVal JParameter As JoinParameter)
            _joinparameter=JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter directly rather than this
                    ' JoinClause, so it does not touch the _J caches.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' AddResultColumn and ClearResultColumn both forward to the JoinParameter's list of result
        ''' columns taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub	

        ''' <summary>
        ''' Clears the JoinParameter's conditions and sets the cached _J fields of this JoinClause
        ''' back to Nothing, so the next property read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_Bloco_J = Nothing
            _Cod_Bloco_J = Nothing
            _Descricao_Bloco_J = Nothing
            _Anexos_Bloco_J = Nothing
            _DataInicio_Bloco_J = Nothing
            _DataFim_Bloco_J = Nothing
            _UsrAlt_Bloco_J = Nothing
            _DtAlt_Bloco_J = Nothing
            _DataEntrega_Bloco_J = Nothing
            _NumSet_Bloco_J = Nothing
            _NumContEmpree_Bloco_J = Nothing
            _CodEmpree_Bloco_J = Nothing
            _Emp_Bloco_J = Nothing
        End Sub	

        ''' <summary>
        ''' Builds the condition key from the parameter name without '@'. With no FromJoinClause the
        ''' key is the bare column, e.g. Cod_Bloco. Otherwise it is qualified by the other clause's
        ''' alias, so alias B gives [B].[Cod_Bloco]. If a condition already exists under that key it
        ''' is returned unchanged, so a different Operand on a later call has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause,ByVal ColumnParameter as UAUADODB.Parameter,Optional  ByVal Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            dim wp As JoinCondition
            Dim CColumn as String 'Nome da coluna com alias
            If FromJoinClause Is Nothing Then
                CColumn=ColumnParameter.Name.Replace("@","")
            Else
                CColumn="[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(CColumn) Then
	              wp = _joinparameter.JoinConditions.Item(CColumn)
            Else
	              ' The table argument is Nothing here, whereas the tear-off passes BlocoEmpreend.
	              wp = new JoinCondition(CColumn,ColumnParameter, "",Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(wp)
            End If
            return wp
        End Function
	
        ''' <summary>
        ''' Caches the tear-off result. The tear-off already deduplicates through JoinConditions, so
        ''' this cache only saves the dictionary lookup. ClearJoinConditions resets it.
        ''' </summary>
        Public ReadOnly Property Num_Bloco() as JoinCondition
            Get
                If _Num_Bloco_J Is Nothing Then
                    _Num_Bloco_J = TearOff.Num_Bloco
                End If
                Return _Num_Bloco_J
            End Get
        End Property
        Public ReadOnly Property Cod_Bloco() as JoinCondition
            Get
                If _Cod_Bloco_J Is Nothing Then
                    _Cod_Bloco_J = TearOff.Cod_Bloco
                End If
                Return _Cod_Bloco_J
            End Get
        End Property
        Public ReadOnly Property Descricao_Bloco() as JoinCondition
            Get
                If _Descricao_Bloco_J Is Nothing Then
                    _Descricao_Bloco_J = TearOff.Descricao_Bloco
                End If
                Return _Descricao_Bloco_J
            End Get
        End Property
        Public ReadOnly Property Anexos_Bloco() as JoinCondition
            Get
                If _Anexos_Bloco_J Is Nothing Then
                    _Anexos_Bloco_J = TearOff.Anexos_Bloco
                End If
                Return _Anexos_Bloco_J
            End Get
        End Property
        Public ReadOnly Property DataInicio_Bloco() as JoinCondition
            Get
                If _DataInicio_Bloco_J Is Nothing Then
                    _DataInicio_Bloco_J = TearOff.DataInicio_Bloco
                End If
                Return _DataInicio_Bloco_J
            End Get
        End Property
        Public ReadOnly Property DataFim_Bloco() as JoinCondition
            Get
                If _DataFim_Bloco_J Is Nothing Then
                    _DataFim_Bloco_J = TearOff.DataFim_Bloco
                End If
                Return _DataFim_Bloco_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Bloco() as JoinCondition
            Get
                If _UsrAlt_Bloco_J Is Nothing Then
                    _UsrAlt_Bloco_J = TearOff.UsrAlt_Bloco
                End If
                Return _UsrAlt_Bloco_J
            End Get
        End Property
        Public ReadOnly Property DtAlt_Bloco() as JoinCondition
            Get
                If _DtAlt_Bloco_J Is Nothing Then
                    _DtAlt_Bloco_J = TearOff.DtAlt_Bloco
                End If
                Return _DtAlt_Bloco_J
            End Get
        End Property
        Public ReadOnly Property DataEntrega_Bloco() as JoinCondition
            Get
                If _DataEntrega_Bloco_J Is Nothing Then
                    _DataEntrega_Bloco_J = TearOff.DataEntrega_Bloco
                End If
                Return _DataEntrega_Bloco_J
            End Get
        End Property
        Public ReadOnly Property NumSet_Bloco() as JoinCondition
            Get
                If _NumSet_Bloco_J Is Nothing Then
                    _NumSet_Bloco_J = TearOff.NumSet_Bloco
                End If
                Return _NumSet_Bloco_J
            End Get
        End Property
        Public ReadOnly Property NumContEmpree_Bloco() as JoinCondition
            Get
                If _NumContEmpree_Bloco_J Is Nothing Then
                    _NumContEmpree_Bloco_J = TearOff.NumContEmpree_Bloco
                End If
                Return _NumContEmpree_Bloco_J
            End Get
        End Property
        Public ReadOnly Property CodEmpree_Bloco() as JoinCondition
            Get
                If _CodEmpree_Bloco_J Is Nothing Then
                    _CodEmpree_Bloco_J = TearOff.CodEmpree_Bloco
                End If
                Return _CodEmpree_Bloco_J
            End Get
        End Property
        Public ReadOnly Property Emp_Bloco() as JoinCondition
            Get
                If _Emp_Bloco_J Is Nothing Then
                    _Emp_Bloco_J = TearOff.Emp_Bloco
                End If
                Return _Emp_Bloco_J
            End Get
        End Property
        ''' <summary>
        ''' The _J slots are per JoinClause instance and are set back to Nothing only by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Num_Bloco_J as JoinCondition=Nothing
        Private _Cod_Bloco_J as JoinCondition=Nothing
        Private _Descricao_Bloco_J as JoinCondition=Nothing
        Private _Anexos_Bloco_J as JoinCondition=Nothing
        Private _DataInicio_Bloco_J as JoinCondition=Nothing
        Private _DataFim_Bloco_J as JoinCondition=Nothing
        Private _UsrAlt_Bloco_J as JoinCondition=Nothing
        Private _DtAlt_Bloco_J as JoinCondition=Nothing
        Private _DataEntrega_Bloco_J as JoinCondition=Nothing
        Private _NumSet_Bloco_J as JoinCondition=Nothing
        Private _NumContEmpree_Bloco_J as JoinCondition=Nothing
        Private _CodEmpree_Bloco_J as JoinCondition=Nothing
        Private _Emp_Bloco_J as JoinCondition=Nothing
        Private _joinparameter as JoinParameter

    End Class

    ''' <summary>This class makes possible the declaration of joins without join statement.</summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        
        ''' <summary>
        ''' A new JoinClause is created on every indexer read, so its _J caches and tear-off last
        ''' only as long as that object. Conditions persist because they live on the shared
        ''' JoinParameter. An alias that is not in the list returns Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
	
    End Class

    Private _joins as JoinsProxy = Nothing
    ''' <summary>This clause makes possible the declaration of joins without join statement.</summary>
    Public ReadOnly Property Joins() as JoinsProxy
        Get
            ' Created on first read and handed to Query.SetJoins at that moment only; later reads
            ' return the same list without calling SetJoins again.
            If _joins Is Nothing Then
	              _joins=new JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property    
#End Region	

    ''' <summary>
    ''' Insert, Alter and AddNew(BlocoEmpreendInfo) call this before touching the database or the
    ''' recordset. A missing required value therefore stops them with ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDados(ByVal objBlocoEmpreendInfo As BlocoEmpreendInfo)
        ' Throw without an argument rethrows ex unchanged, keeping its original stack trace; the
        ' same pattern recurs in the methods below.
        Try
            ValidaDadosNotNull(objBlocoEmpreendInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_Bloco As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required column instead of stopping at the first, then throws once.
    ''' String columns fail only when they are Nothing, so an empty string passes. Num_Bloco,
    ''' Anexos_Bloco, NumSet_Bloco and Emp_Bloco are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objBlocoEmpreendInfo As BlocoEmpreendInfo)
        Dim ListaDeColunasNotNullComValorNULL As String = ""
        Try
    
            If objBlocoEmpreendInfo.Cod_Bloco Is Nothing Then
                ListaDeColunasNotNullComValorNULL &= "Cod_Bloco,"
            End If
            If objBlocoEmpreendInfo.Descricao_Bloco Is Nothing Then
                ListaDeColunasNotNullComValorNULL &= "Descricao_Bloco,"
            End If
            ' A Date field cannot be Nothing, so an unset date is detected by comparing it with
            ' the midnight value CDate gives for this literal; a date at that value is reported as
            ' missing.
            If objBlocoEmpreendInfo.DataInicio_Bloco = CDate("#12:00:00 AM#") Then
                ListaDeColunasNotNullComValorNULL &= "DataInicio_Bloco,"
            End If
            If objBlocoEmpreendInfo.DataFim_Bloco = CDate("#12:00:00 AM#") Then
                ListaDeColunasNotNullComValorNULL &= "DataFim_Bloco,"
            End If
            If objBlocoEmpreendInfo.UsrAlt_Bloco Is Nothing Then
                ListaDeColunasNotNullComValorNULL &= "UsrAlt_Bloco,"
            End If
            If objBlocoEmpreendInfo.DtAlt_Bloco = CDate("#12:00:00 AM#") Then
                ListaDeColunasNotNullComValorNULL &= "DtAlt_Bloco,"
            End If
            If objBlocoEmpreendInfo.DataEntrega_Bloco = CDate("#12:00:00 AM#") Then
                ListaDeColunasNotNullComValorNULL &= "DataEntrega_Bloco,"
            End If
            If objBlocoEmpreendInfo.NumContEmpree_Bloco Is Nothing Then
                ListaDeColunasNotNullComValorNULL &= "NumContEmpree_Bloco,"
            End If
            If objBlocoEmpreendInfo.CodEmpree_Bloco Is Nothing Then
                ListaDeColunasNotNullComValorNULL &= "CodEmpree_Bloco,"
            End If

            ' The list keeps its trailing comma. With Cod_Bloco set to Nothing and DataFim_Bloco
            ' unset, the second argument is 'Cod_Bloco,DataFim_Bloco,'.
            If ListaDeColunasNotNullComValorNULL <> "" Then
                Throw New ExceptionValoresInvalidos("", ListaDeColunasNotNullComValorNULL)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the recordset. When rows are loaded, it first searches for the
    ''' key. If a row with that Num_Bloco is found, the assignments below overwrite that row; a new
    ''' row is added only when the search ends at EOF. With no rows loaded, a new row is always
    ''' added. Num_Bloco itself is never copied.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objBlocoEmpreendInfo As BlocoEmpreendInfo)
        Try
            ValidaDados(objBlocoEmpreendInfo)
            If Me.RowCount <> 0 Then
                'Alterado 23/06/2021
                'Se o insert já tiver sido realizado e, em seguida, apertado ctrl+s, é reiniciado o objeto, porém o Recordset sofre reset.
                'Desta forma, ao tentar encontrar o primary key na Collection na memória, não é encontrada e é lançada uma exceção.
                'Então eu verifico se é EOF e faço o AddNew
                FindByPrimaryKey(objBlocoEmpreendInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
        
            ' Validation has already rejected Nothing for the required text columns and the unset
            ' value for the dates, so these assignments receive filled-in values.
            Cod_Bloco = objBlocoEmpreendInfo.Cod_Bloco
            Descricao_Bloco = objBlocoEmpreendInfo.Descricao_Bloco
            ' Anexos_Bloco is nullable, so a null on the info becomes a null column rather than
            ' the Byte default of 0.
            If objBlocoEmpreendInfo.IsColumnNull(objBlocoEmpreendInfo.ColumnNames().Anexos_Bloco) Then
                Me.SetColumnNull(objBlocoEmpreendInfo.ColumnNames().Anexos_Bloco)
            Else
                Anexos_Bloco = objBlocoEmpreendInfo.Anexos_Bloco
            End If
            DataInicio_Bloco = objBlocoEmpreendInfo.DataInicio_Bloco
            DataFim_Bloco = objBlocoEmpreendInfo.DataFim_Bloco
            UsrAlt_Bloco = objBlocoEmpreendInfo.UsrAlt_Bloco
            DtAlt_Bloco = objBlocoEmpreendInfo.DtAlt_Bloco
            DataEntrega_Bloco = objBlocoEmpreendInfo.DataEntrega_Bloco
            ' NumSet_Bloco and Emp_Bloco are copied as Short values, so a default 0 on the info is
            ' written as 0, not as null.
            NumSet_Bloco = objBlocoEmpreendInfo.NumSet_Bloco
            NumContEmpree_Bloco = objBlocoEmpreendInfo.NumContEmpree_Bloco
            CodEmpree_Bloco = objBlocoEmpreendInfo.CodEmpree_Bloco
            Emp_Bloco = objBlocoEmpreendInfo.Emp_Bloco
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Shadows hides every base Insert overload from callers that use this type. Validation runs
    ''' before MyBase.Insert, so a validation exception leaves the database untouched.
    ''' </summary>
    Public Shadows Function Insert(ByVal objBlocoEmpreendInfo As BlocoEmpreendInfo) As Integer
        Try
            ValidaDados(objBlocoEmpreendInfo)
            'Esta linha foi modificada pelo C-Gen pois havia um problema.
            'Ao incluir/alterar/includir/alterar um registro, o valor do ID passa a ser null
            'Desta forma, não é possível navegar pela Collection, pois o index não existe
            MyBase.Insert(objBlocoEmpreendInfo)
            'Vamos retornar o Identity gerado
            Return objBlocoEmpreendInfo.Num_Bloco
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same validation as Insert before MyBase.Alter, and any failure is rethrown
    ''' unchanged.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objBlocoEmpreendInfo As BlocoEmpreendInfo)
        Try
            ValidaDados(objBlocoEmpreendInfo)
            MyBase.Alter(objBlocoEmpreendInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info with only Num_Bloco set and passes it to the other overload. Its remaining
    ''' fields stay at their defaults; that overload itself only reads Num_Bloco from it before
    ''' handing it to MyBase.Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_Bloco As Integer)
        Try
            ValidaDELETE(Num_Bloco)

            Dim enty As New BlocoEmpreendInfo
            enty.Num_Bloco = Num_Bloco
            Me.Delete(enty)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then repeats the delete in the loaded recordset so that the
    ''' removed key no longer appears during navigation.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objBlocoEmpreendInfo As BlocoEmpreendInfo)
        Dim objBlocoEmpreend As New BlocoEmpreend
        Try
            ValidaDELETE(objBlocoEmpreendInfo.Num_Bloco)

            'Esta linha foi modificada pelo C-Gen pois havia um problema.
            'Ao tentar fazer mais de uma exclusão seguida na mesma instância,
            'o Where estava virando null apesar de ser setado os parametros
            'anteriormente ao delete
            MyBase.Delete(objBlocoEmpreendInfo)
            If Me.RowCount <> 0 Then

                ' Position and filter are saved before FindByPrimaryKey moves the cursor and are
                ' restored afterwards, so the caller's view is kept around the local removal.
                ArmazenarPosicaoEFiltro()
                'Esta linha foi modificada pelo C-Gen pois havia um problema.
                'Ao incluir/alterar/includir/alterar um registro, o valor do ID passa a ser null
                'Desta forma, não é possível navegar pela Collection, pois o index não existe
                Dim newEntity as New BlocoEmpreendInfo
                ' A fresh info carrying only the key is used for the search, leaving the caller's
                ' object as it was.
                newEntity.Num_Bloco = objBlocoEmpreendInfo.Num_Bloco
                Me.FindByPrimaryKey(newEntity)
                ' EOF means the row was not in the loaded set, so there is nothing to remove
                ' locally.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' adAffectCurrent limits both the recordset delete and AcceptChanges to the
                    ' row found by the key search.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The guard is false when BOF or EOF is true, which
    ''' ADO reports when there is no current row. In that case the info is returned with default values.
    ''' </summary>
    Public Function GetInfoData() As BlocoEmpreendInfo
        Dim objBlocoEmpreendInfo As New BlocoEmpreendInfo
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Num_Bloco is copied here, unlike in AddNew, so the returned info can be passed on to
            ' Alter or Delete.
            objBlocoEmpreendInfo.Num_Bloco = Num_Bloco
            objBlocoEmpreendInfo.Cod_Bloco = Cod_Bloco
            objBlocoEmpreendInfo.Descricao_Bloco = Descricao_Bloco
            ' A null Anexos_Bloco leaves the info's value at its default instead of reading the
            ' column through the Byte property.
            If Not IsColumnNull("Anexos_Bloco") Then
                objBlocoEmpreendInfo.Anexos_Bloco = Anexos_Bloco
            End If
            objBlocoEmpreendInfo.DataInicio_Bloco = DataInicio_Bloco
            objBlocoEmpreendInfo.DataFim_Bloco = DataFim_Bloco
            objBlocoEmpreendInfo.UsrAlt_Bloco = UsrAlt_Bloco
            objBlocoEmpreendInfo.DtAlt_Bloco = DtAlt_Bloco
            objBlocoEmpreendInfo.DataEntrega_Bloco = DataEntrega_Bloco
            objBlocoEmpreendInfo.NumSet_Bloco = NumSet_Bloco
            objBlocoEmpreendInfo.NumContEmpree_Bloco = NumContEmpree_Bloco
            objBlocoEmpreendInfo.CodEmpree_Bloco = CodEmpree_Bloco
            objBlocoEmpreendInfo.Emp_Bloco = Emp_Bloco
        End If
        Return objBlocoEmpreendInfo
    End Function

End Class
