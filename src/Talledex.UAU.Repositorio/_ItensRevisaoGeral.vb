' Maps rows of the ItensRevisaoGeral table onto an ADO-backed entity built on SqlClientEntity,
' with nine typed properties and nine string properties that all read and write the base class's
' current row. Loading goes through LoadFromSql with parameter declarations from UAUADODBUtil.
' Inserts, updates and deletes are built from one shared, ordered parameter list. Nested
' WhereClause, AggregateClause and JoinClause objects register parameters and join conditions into
' the base Query, where they stay until reset or flushed. The Info-based methods check required
' columns, write through the base class, and keep the rows already loaded in step with the change.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' MustInherit, so instances come from a derived class. Every property and command below works
''' against the row the base class's cursor is on.
''' </summary>
Public MustInherit Class _ItensRevisaoGeral
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. The typed accessors pass each slot to GetField
    ''' along with the matching column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New() 
        ' The table name stored here is used by LoadAll, LoadByPrimaryKey, the insert, update and
        ' delete commands, and every where and join registration made through this entity.
        Me.QuerySource = "ItensRevisaoGeral"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The AddNew(info) overload below calls MyBase.AddNew directly
    ''' rather than this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        ' Passes Nothing as the parameter list because the text has no placeholders. The result is
        ' whatever LoadFromSql reports for the load.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads rows by the two-column key, Codigo_ItemRevGer plus CodRevGer_ItemRevGer. Both values
    ''' are needed because GetPrimaryKeyFields lists exactly these two columns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Codigo_ItemRevGer As Integer, CodRevGer_ItemRevGer As Integer) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = String.Empty

        ' Both parameters are added in key order. CriaDeclaracaoParametros and the WHERE text
        ' built by GetWherePrimaryKey read this same list, so the key values travel together.
        listaParametros.Add(_ItensRevisaoGeral.Parameters.Codigo_ItemRevGer, Codigo_ItemRevGer)
        listaParametros.Add(_ItensRevisaoGeral.Parameters.CodRevGer_ItemRevGer, CodRevGer_ItemRevGer)

        ' The declaration text comes first, so the SELECT that follows can refer to the declared
        ' parameter names in one batch.
        Dim sqlAppend As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' At this point wherePrimaryKey is still String.Empty, so this line ends the text with
        ' "WHERE ". The key condition itself is added once, in the LoadFromSql call below.
        sqlAppend = sqlAppend + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' GetWherePrimaryKey builds the condition from the base class's primary-key description.
        ' That description comes from GetPrimaryKeyFields.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The final batch is the declarations, then SELECT * FROM [ItensRevisaoGeral] WHERE, then
        ' the key condition. It runs as plain text with listaParametros supplying the values.
        Return MyBase.LoadFromSql(sqlAppend + wherePrimaryKey, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Factory properties for the ADO parameters of the nine columns. Every command builder, where
    ''' parameter, aggregate parameter and join condition in this file takes its parameter from
    ''' here, so a name or type changed here changes all of them.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again rather than returning a stored field. The size
        ''' argument is 0 for fixed-size types like Int.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_ItemRevGer As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_ItemRevGer", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodRevGer_ItemRevGer As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRevGer_ItemRevGer", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodIns_ItemRevGer As UAUADODB.Parameter
            Get
                ' Size 10 matches the varchar length used for this column. CodUn uses 5 and UsrAlt
                ' uses 8 below.
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ItemRevGer", SqlDbType.VarChar, 10)
            End Get
        End Property
        
        Public Shared ReadOnly Property Quantidade_ItemRevGer As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Quantidade_ItemRevGer", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodUn_ItemRevGer As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodUn_ItemRevGer", SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property Tarefa_ItemRevGer As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte-typed Tarefa_ItemRevGer property, so values fall in
                ' 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Tarefa_ItemRevGer", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodSubGrPat_ItemRevGer As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodSubGrPat_ItemRevGer", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAlt_ItemRevGer As UAUADODB.Parameter
            Get
                ' DateTime also takes size 0. DataAlt_ItemRevGer is one of the columns
                ' ValidaDadosNotNull requires.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ItemRevGer", SqlDbType.DateTime, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrAlt_ItemRevGer As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ItemRevGer", SqlDbType.VarChar, 8)
            End Get
        End Property
    
    End Class

    ''' <summary>
    ''' Created on first use by ColumnNamesCOM and then reused for the life of the entity.
    ''' </summary>
    Private _columnNamesCOM As ItensRevisaoGeralColumnNames

    ''' <summary>
    ''' ColumnNames is marked ComVisibleAttribute(False) and holds only constants. This accessor
    ''' hands out the ComClass wrapper, which exposes the same strings as instance properties.
    ''' </summary>
    Public Function ColumnNamesCOM() AS ItensRevisaoGeralColumnNames
        
        ' Lazy creation, so the wrapper is built only when a caller asks for it. Every later call
        ' returns the same instance.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ItensRevisaoGeralColumnNames            
        End If
        
        Return _columnNamesCOM
    End Function

#Region "Properties"

    ''' <summary>
    ''' Typed accessors send the Field slot and column name to the base Get/Set helpers, so values
    ''' go to the current row. The column name string must match ColumnNames exactly.
    ''' </summary>
    Public Overridable Property Codigo_ItemRevGer As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_ItemRevGer, "Codigo_ItemRevGer"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Codigo_ItemRevGer, "Codigo_ItemRevGer"), Value)
        End Set
    End Property

    Public Overridable Property CodRevGer_ItemRevGer As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodRevGer_ItemRevGer, "CodRevGer_ItemRevGer"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodRevGer_ItemRevGer, "CodRevGer_ItemRevGer"), Value)
        End Set
    End Property

    Public Overridable Property CodIns_ItemRevGer As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_ItemRevGer, "CodIns_ItemRevGer"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_ItemRevGer, "CodIns_ItemRevGer"), Value)
        End Set
    End Property

    Public Overridable Property Quantidade_ItemRevGer As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Quantidade_ItemRevGer, "Quantidade_ItemRevGer"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Quantidade_ItemRevGer, "Quantidade_ItemRevGer"), Value)
        End Set
    End Property

    Public Overridable Property CodUn_ItemRevGer As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodUn_ItemRevGer, "CodUn_ItemRevGer"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodUn_ItemRevGer, "CodUn_ItemRevGer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte mirrors the TinyInt parameter. The getter and setter use the base class's byte helpers.
    ''' </summary>
    Public Overridable Property Tarefa_ItemRevGer As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tarefa_ItemRevGer, "Tarefa_ItemRevGer"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tarefa_ItemRevGer, "Tarefa_ItemRevGer"), Value)
        End Set
    End Property

    Public Overridable Property CodSubGrPat_ItemRevGer As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodSubGrPat_ItemRevGer, "CodSubGrPat_ItemRevGer"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodSubGrPat_ItemRevGer, "CodSubGrPat_ItemRevGer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The value written here is what ValidaDadosNotNull checks against the midnight literal before
    ''' inserts and updates.
    ''' </summary>
    Public Overridable Property DataAlt_ItemRevGer As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_ItemRevGer, "DataAlt_ItemRevGer"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_ItemRevGer, "DataAlt_ItemRevGer"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_ItemRevGer As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ItemRevGer, "UsrAlt_ItemRevGer"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_ItemRevGer, "UsrAlt_ItemRevGer"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String view of the column: a null column reads as String.Empty. Otherwise the integer is
    ''' formatted by GetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Codigo_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("Codigo_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_ItemRevGer, "Codigo_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's string equality treats Nothing as equal to "". So assigning either Nothing or
            ' "" sets the column to null instead of converting.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Codigo_ItemRevGer")
            Else
                ' SetIntegerAsString turns the text into an Integer, and the typed setter then
                ' stores it. For example, "12" ends up stored through Codigo_ItemRevGer.
                Me.Codigo_ItemRevGer = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodRevGer_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("CodRevGer_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodRevGer_ItemRevGer, "CodRevGer_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodRevGer_ItemRevGer")
            Else
                Me.CodRevGer_ItemRevGer = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, assigning "" through this property stores null, not an empty string.
    ''' Only the typed CodIns_ItemRevGer setter can write "".
    ''' </summary>
    Public Overridable Property s_CodIns_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("CodIns_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_ItemRevGer, "CodIns_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The null check happens before any conversion, so an empty value never reaches
            ' SetStringAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodIns_ItemRevGer")
            Else
                Me.CodIns_ItemRevGer = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Quantidade_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("Quantidade_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Quantidade_ItemRevGer, "Quantidade_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Quantidade_ItemRevGer")
            Else
                Me.Quantidade_ItemRevGer = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodUn_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("CodUn_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodUn_ItemRevGer, "CodUn_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodUn_ItemRevGer")
            Else
                Me.CodUn_ItemRevGer = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through SetByteAsString and then the Byte setter. Text that reads back from a null
    ''' column is String.Empty.
    ''' </summary>
    Public Overridable Property s_Tarefa_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("Tarefa_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tarefa_ItemRevGer, "Tarefa_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tarefa_ItemRevGer")
            Else
                Me.Tarefa_ItemRevGer = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodSubGrPat_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("CodSubGrPat_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodSubGrPat_ItemRevGer, "CodSubGrPat_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodSubGrPat_ItemRevGer")
            Else
                Me.CodSubGrPat_ItemRevGer = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' GetDateTimeAsString and SetDateTimeAsString handle the conversion both ways. Empty text maps
    ''' to a null DataAlt_ItemRevGer.
    ''' </summary>
    Public Overridable Property s_DataAlt_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("DataAlt_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_ItemRevGer, "DataAlt_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_ItemRevGer")
            Else
                Me.DataAlt_ItemRevGer = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as the other string columns. Writing "" here leaves a null that
    ''' ValidaDadosNotNull never sees, because that check works on Info objects, not on this row.
    ''' </summary>
    Public Overridable Property s_UsrAlt_ItemRevGer As String
        Get
            If MyBase.IsColumnNull("UsrAlt_ItemRevGer") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ItemRevGer, "UsrAlt_ItemRevGer"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_ItemRevGer")
            Else
                Me.UsrAlt_ItemRevGer = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region
    
    ''' <summary>The tables ItensRevisaoGeral is joined with, by the name each join is added under.</summary>
    <ComVisibleAttribute(False)>
    Public Class Relations
        Public Const InsumosGeral As String = "InsumosGeral"
        Public Const SubGrupoPatrimonio As String = "SubGrupoPatrimonio"
        Public Const Unidade As String = "Unidade"
    End Class

    ''' <summary>
    ''' Constant column names used as keys by the string properties and as literals throughout the
    ''' where, aggregate and join builders.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class ColumnNames
    
        Public Const Codigo_ItemRevGer As String = "Codigo_ItemRevGer"
        Public Const CodRevGer_ItemRevGer As String = "CodRevGer_ItemRevGer"
        Public Const CodIns_ItemRevGer As String = "CodIns_ItemRevGer"
        Public Const Quantidade_ItemRevGer As String = "Quantidade_ItemRevGer"
        Public Const CodUn_ItemRevGer As String = "CodUn_ItemRevGer"
        Public Const Tarefa_ItemRevGer As String = "Tarefa_ItemRevGer"
        Public Const CodSubGrPat_ItemRevGer As String = "CodSubGrPat_ItemRevGer"
        Public Const DataAlt_ItemRevGer As String = "DataAlt_ItemRevGer"
        Public Const UsrAlt_ItemRevGer As String = "UsrAlt_ItemRevGer"
    
    End Class
    
    ''' <summary>
    ''' ComClass exposes these read-only properties to COM clients. Each one returns the matching
    ''' ColumnNames constant.
    ''' </summary>
    <ComClass()>
    Public Class ItensRevisaoGeralColumnNames
    
        Public ReadOnly Property Codigo_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.Codigo_ItemRevGer
            End Get
        End Property

        Public ReadOnly Property CodRevGer_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.CodRevGer_ItemRevGer
            End Get
        End Property

        Public ReadOnly Property CodIns_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.CodIns_ItemRevGer
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.Quantidade_ItemRevGer
            End Get
        End Property

        Public ReadOnly Property CodUn_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.CodUn_ItemRevGer
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.Tarefa_ItemRevGer
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.CodSubGrPat_ItemRevGer
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.DataAlt_ItemRevGer
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItemRevGer As String
            Get
                Return _ItensRevisaoGeral.ColumnNames.UsrAlt_ItemRevGer
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Private container of Field slots, one per column, reached only through the fields instance
    ''' above.
    ''' </summary>
    Private Class MyFields

        Public Property Codigo_ItemRevGer As UAUADODB.Field

        Public Property CodRevGer_ItemRevGer As UAUADODB.Field

        Public Property CodIns_ItemRevGer As UAUADODB.Field

        Public Property Quantidade_ItemRevGer As UAUADODB.Field

        Public Property CodUn_ItemRevGer As UAUADODB.Field

        Public Property Tarefa_ItemRevGer As UAUADODB.Field

        Public Property CodSubGrPat_ItemRevGer As UAUADODB.Field

        Public Property DataAlt_ItemRevGer As UAUADODB.Field

        Public Property UsrAlt_ItemRevGer As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Builds the filter for the entity's dynamic query. Each WhereParameter it hands out is also
    ''' registered in the entity's Query under QuerySource.
    ''' </summary>
    <ComVisibleAttribute(False)>        
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so every parameter can be added to its Query. WhereClauseReset also
        ''' flushes that Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. It holds a reference back to this clause so it can reach
        ''' _entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter        

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_ItemRevGer() As WhereParameter
                Get
                    ' Operand.Equal is the starting operand. The caller receives the parameter
                    ' object to set its value or change its operand.
                    Dim parametro As WhereParameter = New WhereParameter("Codigo_ItemRevGer", _ItensRevisaoGeral.Parameters.Codigo_ItemRevGer, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property puts
                    ' the condition in the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodRevGer_ItemRevGer() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("CodRevGer_ItemRevGer", _ItensRevisaoGeral.Parameters.CodRevGer_ItemRevGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodIns_ItemRevGer() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("CodIns_ItemRevGer", _ItensRevisaoGeral.Parameters.CodIns_ItemRevGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Quantidade_ItemRevGer() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("Quantidade_ItemRevGer", _ItensRevisaoGeral.Parameters.Quantidade_ItemRevGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodUn_ItemRevGer() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("CodUn_ItemRevGer", _ItensRevisaoGeral.Parameters.CodUn_ItemRevGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Tarefa_ItemRevGer() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("Tarefa_ItemRevGer", _ItensRevisaoGeral.Parameters.Tarefa_ItemRevGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodSubGrPat_ItemRevGer() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("CodSubGrPat_ItemRevGer", _ItensRevisaoGeral.Parameters.CodSubGrPat_ItemRevGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataAlt_ItemRevGer() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("DataAlt_ItemRevGer", _ItensRevisaoGeral.Parameters.DataAlt_ItemRevGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ItemRevGer() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter("UsrAlt_ItemRevGer", _ItensRevisaoGeral.Parameters.UsrAlt_ItemRevGer, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Cached builders: the first read goes through TearOff and stores the result, and later
        ''' reads return that same parameter. Repeated access on this path never adds a duplicate
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Codigo_ItemRevGer() As WhereParameter 
            Get
                ' The cache is cleared only by WhereClauseReset. Until then, this property keeps
                ' returning the parameter that is already registered.
                If _Codigo_ItemRevGer_W Is Nothing Then
                    _Codigo_ItemRevGer_W = TearOff.Codigo_ItemRevGer
                End If
                Return _Codigo_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property CodRevGer_ItemRevGer() As WhereParameter 
            Get
                If _CodRevGer_ItemRevGer_W Is Nothing Then
                    _CodRevGer_ItemRevGer_W = TearOff.CodRevGer_ItemRevGer
                End If
                Return _CodRevGer_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property CodIns_ItemRevGer() As WhereParameter 
            Get
                If _CodIns_ItemRevGer_W Is Nothing Then
                    _CodIns_ItemRevGer_W = TearOff.CodIns_ItemRevGer
                End If
                Return _CodIns_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItemRevGer() As WhereParameter 
            Get
                If _Quantidade_ItemRevGer_W Is Nothing Then
                    _Quantidade_ItemRevGer_W = TearOff.Quantidade_ItemRevGer
                End If
                Return _Quantidade_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property CodUn_ItemRevGer() As WhereParameter 
            Get
                If _CodUn_ItemRevGer_W Is Nothing Then
                    _CodUn_ItemRevGer_W = TearOff.CodUn_ItemRevGer
                End If
                Return _CodUn_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItemRevGer() As WhereParameter 
            Get
                If _Tarefa_ItemRevGer_W Is Nothing Then
                    _Tarefa_ItemRevGer_W = TearOff.Tarefa_ItemRevGer
                End If
                Return _Tarefa_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItemRevGer() As WhereParameter 
            Get
                If _CodSubGrPat_ItemRevGer_W Is Nothing Then
                    _CodSubGrPat_ItemRevGer_W = TearOff.CodSubGrPat_ItemRevGer
                End If
                Return _CodSubGrPat_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItemRevGer() As WhereParameter 
            Get
                If _DataAlt_ItemRevGer_W Is Nothing Then
                    _DataAlt_ItemRevGer_W = TearOff.DataAlt_ItemRevGer
                End If
                Return _DataAlt_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItemRevGer() As WhereParameter 
            Get
                If _UsrAlt_ItemRevGer_W Is Nothing Then
                    _UsrAlt_ItemRevGer_W = TearOff.UsrAlt_ItemRevGer
                End If
                Return _UsrAlt_ItemRevGer_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all nine caches and flushes the query's where parameters. Both steps are needed:
        ''' flushing alone would leave cached parameters that are no longer in the query, and
        ''' clearing alone would leave old conditions in force.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_ItemRevGer_W = Nothing
            _CodRevGer_ItemRevGer_W = Nothing
            _CodIns_ItemRevGer_W = Nothing
            _Quantidade_ItemRevGer_W = Nothing
            _CodUn_ItemRevGer_W = Nothing
            _Tarefa_ItemRevGer_W = Nothing
            _CodSubGrPat_ItemRevGer_W = Nothing
            _DataAlt_ItemRevGer_W = Nothing
            _UsrAlt_ItemRevGer_W = Nothing
            ' Runs after the caches are cleared. It also removes parameters added directly through
            ' TearOff, which the caches never held.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' One cache slot per column. Nothing means no parameter has been handed out for that
        ''' column since the last reset.
        ''' </summary>
        Private _Codigo_ItemRevGer_W As WhereParameter = Nothing
        Private _CodRevGer_ItemRevGer_W As WhereParameter = Nothing
        Private _CodIns_ItemRevGer_W As WhereParameter = Nothing
        Private _Quantidade_ItemRevGer_W As WhereParameter = Nothing
        Private _CodUn_ItemRevGer_W As WhereParameter = Nothing
        Private _Tarefa_ItemRevGer_W As WhereParameter = Nothing
        Private _CodSubGrPat_ItemRevGer_W As WhereParameter = Nothing
        Private _DataAlt_ItemRevGer_W As WhereParameter = Nothing
        Private _UsrAlt_ItemRevGer_W As WhereParameter = Nothing

        ''' <summary>
        ''' Shared by both this clause and its TearOff builder, which reaches it through _clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same pattern as WhereClause, applied to aggregate parameters. These are added with
    ''' AddAggregateParameter and carry no table name.
    ''' </summary>
    <ComVisibleAttribute(False)>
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

        <ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter        

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_ItemRevGer() As AggregateParameter
                Get
                    ' Each read builds a new AggregateParameter from the column's ADO parameter
                    ' and adds it to the query right away.
                    Dim parametro As AggregateParameter = New AggregateParameter("Codigo_ItemRevGer", _ItensRevisaoGeral.Parameters.Codigo_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodRevGer_ItemRevGer() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("CodRevGer_ItemRevGer", _ItensRevisaoGeral.Parameters.CodRevGer_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodIns_ItemRevGer() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("CodIns_ItemRevGer", _ItensRevisaoGeral.Parameters.CodIns_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Quantidade_ItemRevGer() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("Quantidade_ItemRevGer", _ItensRevisaoGeral.Parameters.Quantidade_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodUn_ItemRevGer() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("CodUn_ItemRevGer", _ItensRevisaoGeral.Parameters.CodUn_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Tarefa_ItemRevGer() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("Tarefa_ItemRevGer", _ItensRevisaoGeral.Parameters.Tarefa_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodSubGrPat_ItemRevGer() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("CodSubGrPat_ItemRevGer", _ItensRevisaoGeral.Parameters.CodSubGrPat_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataAlt_ItemRevGer() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("DataAlt_ItemRevGer", _ItensRevisaoGeral.Parameters.DataAlt_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ItemRevGer() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter("UsrAlt_ItemRevGer", _ItensRevisaoGeral.Parameters.UsrAlt_ItemRevGer)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate parameter per column, so repeated reads reuse one registered
        ''' parameter. TearOff still adds a new one on every read.
        ''' </summary>
        Public ReadOnly Property Codigo_ItemRevGer() As AggregateParameter 
            Get
                If _Codigo_ItemRevGer_W Is Nothing Then
                    _Codigo_ItemRevGer_W = TearOff.Codigo_ItemRevGer
                End If
                Return _Codigo_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property CodRevGer_ItemRevGer() As AggregateParameter 
            Get
                If _CodRevGer_ItemRevGer_W Is Nothing Then
                    _CodRevGer_ItemRevGer_W = TearOff.CodRevGer_ItemRevGer
                End If
                Return _CodRevGer_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property CodIns_ItemRevGer() As AggregateParameter 
            Get
                If _CodIns_ItemRevGer_W Is Nothing Then
                    _CodIns_ItemRevGer_W = TearOff.CodIns_ItemRevGer
                End If
                Return _CodIns_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItemRevGer() As AggregateParameter 
            Get
                If _Quantidade_ItemRevGer_W Is Nothing Then
                    _Quantidade_ItemRevGer_W = TearOff.Quantidade_ItemRevGer
                End If
                Return _Quantidade_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property CodUn_ItemRevGer() As AggregateParameter 
            Get
                If _CodUn_ItemRevGer_W Is Nothing Then
                    _CodUn_ItemRevGer_W = TearOff.CodUn_ItemRevGer
                End If
                Return _CodUn_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItemRevGer() As AggregateParameter 
            Get
                If _Tarefa_ItemRevGer_W Is Nothing Then
                    _Tarefa_ItemRevGer_W = TearOff.Tarefa_ItemRevGer
                End If
                Return _Tarefa_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItemRevGer() As AggregateParameter 
            Get
                If _CodSubGrPat_ItemRevGer_W Is Nothing Then
                    _CodSubGrPat_ItemRevGer_W = TearOff.CodSubGrPat_ItemRevGer
                End If
                Return _CodSubGrPat_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItemRevGer() As AggregateParameter 
            Get
                If _DataAlt_ItemRevGer_W Is Nothing Then
                    _DataAlt_ItemRevGer_W = TearOff.DataAlt_ItemRevGer
                End If
                Return _DataAlt_ItemRevGer_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItemRevGer() As AggregateParameter 
            Get
                If _UsrAlt_ItemRevGer_W Is Nothing Then
                    _UsrAlt_ItemRevGer_W = TearOff.UsrAlt_ItemRevGer
                End If
                Return _UsrAlt_ItemRevGer_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the nine aggregate caches, then flushes the query's aggregate list, for the same
        ''' reason given at WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_ItemRevGer_W = Nothing
            _CodRevGer_ItemRevGer_W = Nothing
            _CodIns_ItemRevGer_W = Nothing
            _Quantidade_ItemRevGer_W = Nothing
            _CodUn_ItemRevGer_W = Nothing
            _Tarefa_ItemRevGer_W = Nothing
            _CodSubGrPat_ItemRevGer_W = Nothing
            _DataAlt_ItemRevGer_W = Nothing
            _UsrAlt_ItemRevGer_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _Codigo_ItemRevGer_W As AggregateParameter = Nothing
        Private _CodRevGer_ItemRevGer_W As AggregateParameter = Nothing
        Private _CodIns_ItemRevGer_W As AggregateParameter = Nothing
        Private _Quantidade_ItemRevGer_W As AggregateParameter = Nothing
        Private _CodUn_ItemRevGer_W As AggregateParameter = Nothing
        Private _Tarefa_ItemRevGer_W As AggregateParameter = Nothing
        Private _CodSubGrPat_ItemRevGer_W As AggregateParameter = Nothing
        Private _DataAlt_ItemRevGer_W As AggregateParameter = Nothing
        Private _UsrAlt_ItemRevGer_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter, the joined table's entry in the query's join list. Conditions and
    ''' result columns added here go straight into that parameter.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter passed in is shared, not copied. Every JoinClause built over it sees
        ''' the same JoinConditions.
        ''' </summary>
        Public Sub New(ByVal JParameter as JoinParameter)		
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' TearOffJoinParameter gets the JoinParameter itself rather than this clause.
                    ' Its conditions therefore land in the same JoinConditions dictionary that
                    ' AddJoinCondition and ClearJoinConditions use.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set. The name is passed to the
        ''' JoinParameter as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()   
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and the nine cached conditions together. If the caches
        ''' kept their values, the properties would return conditions no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_ItemRevGer_J = Nothing
            Me._CodRevGer_ItemRevGer_J = Nothing
            Me._CodIns_ItemRevGer_J = Nothing
            Me._Quantidade_ItemRevGer_J = Nothing
            Me._CodUn_ItemRevGer_J = Nothing
            Me._Tarefa_ItemRevGer_J = Nothing
            Me._CodSubGrPat_ItemRevGer_J = Nothing
            Me._DataAlt_ItemRevGer_J = Nothing
            Me._UsrAlt_ItemRevGer_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Finds or creates a join condition keyed by column text. Calling it again with the same
        ''' column returns the first condition and ignores the new Operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim column As String
            Dim condition As JoinCondition

            ' Without a source clause, the key is the bare column name, such as "CodUn_ItemRevGer"
            ' from "@CodUn_ItemRevGer". This matches the keys the TearOff properties use.
            If FromJoinClause Is Nothing Then
                column = ColumnParameter.Name.Replace("@","")
            Else
                ' With a source clause, the key names the other join's column. Alias "Unidade" and
                ' parameter "@CodUn_ItemRevGer" give "[Unidade].[CodUn_ItemRevGer]".
                column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If

            ' The lookup makes AddJoinCondition idempotent per column text, so a join never holds
            ' two conditions under the same key.
            If Me._joinparameter.JoinConditions.ContainsKey(column) Then 
                condition = Me._joinparameter.JoinConditions(column)
            Else
                ' The last argument is Nothing here. The TearOff properties pass
                ' "ItensRevisaoGeral" in that position instead.
                condition = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            
            Return condition

        End Function
    
        ''' <summary>
        ''' Caches the condition from TearOff. Because TearOff itself reuses any existing dictionary
        ''' entry, both paths end at one condition per column.
        ''' </summary>
        Public ReadOnly Property Codigo_ItemRevGer() As JoinCondition
            Get
                if _Codigo_ItemRevGer_J Is Nothing Then
                    _Codigo_ItemRevGer_J = TearOff.Codigo_ItemRevGer
                End If
                Return _Codigo_ItemRevGer_J
            End Get
        End Property 
        
        Public ReadOnly Property CodRevGer_ItemRevGer() As JoinCondition
            Get
                if _CodRevGer_ItemRevGer_J Is Nothing Then
                    _CodRevGer_ItemRevGer_J = TearOff.CodRevGer_ItemRevGer
                End If
                Return _CodRevGer_ItemRevGer_J
            End Get
        End Property 
        
        Public ReadOnly Property CodIns_ItemRevGer() As JoinCondition
            Get
                if _CodIns_ItemRevGer_J Is Nothing Then
                    _CodIns_ItemRevGer_J = TearOff.CodIns_ItemRevGer
                End If
                Return _CodIns_ItemRevGer_J
            End Get
        End Property 
        
        Public ReadOnly Property Quantidade_ItemRevGer() As JoinCondition
            Get
                if _Quantidade_ItemRevGer_J Is Nothing Then
                    _Quantidade_ItemRevGer_J = TearOff.Quantidade_ItemRevGer
                End If
                Return _Quantidade_ItemRevGer_J
            End Get
        End Property 
        
        Public ReadOnly Property CodUn_ItemRevGer() As JoinCondition
            Get
                if _CodUn_ItemRevGer_J Is Nothing Then
                    _CodUn_ItemRevGer_J = TearOff.CodUn_ItemRevGer
                End If
                Return _CodUn_ItemRevGer_J
            End Get
        End Property 
        
        Public ReadOnly Property Tarefa_ItemRevGer() As JoinCondition
            Get
                if _Tarefa_ItemRevGer_J Is Nothing Then
                    _Tarefa_ItemRevGer_J = TearOff.Tarefa_ItemRevGer
                End If
                Return _Tarefa_ItemRevGer_J
            End Get
        End Property 
        
        Public ReadOnly Property CodSubGrPat_ItemRevGer() As JoinCondition
            Get
                if _CodSubGrPat_ItemRevGer_J Is Nothing Then
                    _CodSubGrPat_ItemRevGer_J = TearOff.CodSubGrPat_ItemRevGer
                End If
                Return _CodSubGrPat_ItemRevGer_J
            End Get
        End Property 
        
        Public ReadOnly Property DataAlt_ItemRevGer() As JoinCondition
            Get
                if _DataAlt_ItemRevGer_J Is Nothing Then
                    _DataAlt_ItemRevGer_J = TearOff.DataAlt_ItemRevGer
                End If
                Return _DataAlt_ItemRevGer_J
            End Get
        End Property 
        
        Public ReadOnly Property UsrAlt_ItemRevGer() As JoinCondition
            Get
                if _UsrAlt_ItemRevGer_J Is Nothing Then
                    _UsrAlt_ItemRevGer_J = TearOff.UsrAlt_ItemRevGer
                End If
                Return _UsrAlt_ItemRevGer_J
            End Get
        End Property 
        
        <ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter
    
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Returns the existing condition for this column if the join already has one.
            ''' Otherwise it creates an equality condition tagged with "ItensRevisaoGeral" and adds
            ''' it.
            ''' </summary>
            Public ReadOnly Property Codigo_ItemRevGer() As JoinCondition
                Get
                    ' The bare column name is the key, so a condition made earlier by
                    ' AddJoinCondition with no source clause is found and reused here.
                    If _clause.JoinConditions.ContainsKey("Codigo_ItemRevGer") Then
                        Return _clause.JoinConditions("Codigo_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("Codigo_ItemRevGer", _ItensRevisaoGeral.Parameters.Codigo_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Public ReadOnly Property CodRevGer_ItemRevGer() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodRevGer_ItemRevGer") Then
                        Return _clause.JoinConditions("CodRevGer_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("CodRevGer_ItemRevGer", _ItensRevisaoGeral.Parameters.CodRevGer_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Public ReadOnly Property CodIns_ItemRevGer() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodIns_ItemRevGer") Then
                        Return _clause.JoinConditions("CodIns_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("CodIns_ItemRevGer", _ItensRevisaoGeral.Parameters.CodIns_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Public ReadOnly Property Quantidade_ItemRevGer() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Quantidade_ItemRevGer") Then
                        Return _clause.JoinConditions("Quantidade_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("Quantidade_ItemRevGer", _ItensRevisaoGeral.Parameters.Quantidade_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Public ReadOnly Property CodUn_ItemRevGer() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodUn_ItemRevGer") Then
                        Return _clause.JoinConditions("CodUn_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("CodUn_ItemRevGer", _ItensRevisaoGeral.Parameters.CodUn_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Public ReadOnly Property Tarefa_ItemRevGer() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Tarefa_ItemRevGer") Then
                        Return _clause.JoinConditions("Tarefa_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("Tarefa_ItemRevGer", _ItensRevisaoGeral.Parameters.Tarefa_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Public ReadOnly Property CodSubGrPat_ItemRevGer() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodSubGrPat_ItemRevGer") Then
                        Return _clause.JoinConditions("CodSubGrPat_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("CodSubGrPat_ItemRevGer", _ItensRevisaoGeral.Parameters.CodSubGrPat_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Public ReadOnly Property DataAlt_ItemRevGer() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataAlt_ItemRevGer") Then
                        Return _clause.JoinConditions("DataAlt_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("DataAlt_ItemRevGer", _ItensRevisaoGeral.Parameters.DataAlt_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Public ReadOnly Property UsrAlt_ItemRevGer() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrAlt_ItemRevGer") Then
                        Return _clause.JoinConditions("UsrAlt_ItemRevGer")
                    Else
                        Dim condicao As JoinCondition = New JoinCondition("UsrAlt_ItemRevGer", _ItensRevisaoGeral.Parameters.UsrAlt_ItemRevGer, "", WhereParameter.Operand.Equal, False, Nothing, "ItensRevisaoGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
            End Property   

            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Per-JoinClause caches. JoinsProxy builds a new JoinClause on each lookup, so these start
        ''' as Nothing every time, while the dictionary underneath persists.
        ''' </summary>
        Private _Codigo_ItemRevGer_J As JoinCondition = Nothing
        Private _CodRevGer_ItemRevGer_J As JoinCondition = Nothing
        Private _CodIns_ItemRevGer_J As JoinCondition = Nothing
        Private _Quantidade_ItemRevGer_J As JoinCondition = Nothing
        Private _CodUn_ItemRevGer_J As JoinCondition = Nothing
        Private _Tarefa_ItemRevGer_J As JoinCondition = Nothing
        Private _CodSubGrPat_ItemRevGer_J As JoinCondition = Nothing
        Private _DataAlt_ItemRevGer_J As JoinCondition = Nothing
        Private _UsrAlt_ItemRevGer_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Typed view over the query's join list. Lookups by alias return JoinClause wrappers.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        
        ''' <summary>
        ''' Looks up a join by the alias it was added under. The names in Relations are the aliases
        ''' this entity's joins use.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is made on each access. It is cheap because all real state
                    ' lives in the JoinParameter it wraps.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing instead of raising, so callers must check
                    ' before use.
                    Return Nothing
                End If
            End Get
        End Property
    
    End Class

    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where As WhereClause
        Get
            ' Built on first use and kept, so every where parameter from this entity goes through
            ' one clause and one set of caches.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
    
            Return _whereClause
        End Get
    End Property
    
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Same lazy, single-instance rule as Where, applied to aggregates.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
    
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT covering all nine columns, in the order CreateParameters appends
    ''' them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlInsert as StringBuilder = New StringBuilder()
        Dim sqlValues as StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The column list and placeholders come from this parameter order. Reordering
        ' CreateParameters changes both together, so they stay aligned.
        CreateParameters(cmd)

        ' Column names are the parameter names with "@" removed and wrapped in brackets. For
        ' example, "@Quantidade_ItemRevGer" becomes "[Quantidade_ItemRevGer]".
        For Each Parameter as UAUADODB.Parameter in cmd.Parameters
            sqlInsert.Append("[")
            sqlInsert.Append(Parameter.Name.Replace("@",""))
            sqlInsert.Append("]").Append(",")
            ' One "?" per parameter, because ADO binds text commands by position rather than by
            ' name.
            sqlValues.Append("?").Append(",")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With nine parameters,
        ' the VALUES list is nine question marks separated by eight commas. CreateParameters
        ' always adds parameters, so neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1) )
        
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same nine parameters as the insert command. The SET and WHERE text comes from
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' The SQL is built after the parameters are appended, because GetSQLUpdate reads them from
        ' cmd.Parameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd                 

    End Function

    ''' <summary>
    ''' Deletes by the two key columns only, using the declaration-then-statement pattern of
    ''' LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    
        Dim sqlWhere As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameters are appended, in the same order as GetPrimaryKeyFields.
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.Codigo_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.CodRevGer_ItemRevGer)
        ' The declaration text replaces CommandText. The DELETE is appended to it next, so it runs
        ' in the same batch.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' GetWherePrimaryKey supplies the key condition, matching how LoadByPrimaryKey finds the
        ' row.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The single source of column order for the insert and update commands. A new column must be
    ''' added here and in Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.Codigo_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.CodRevGer_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.CodIns_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.Quantidade_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.CodUn_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.Tarefa_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.CodSubGrPat_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.DataAlt_ItemRevGer)
        cmd.Parameters.Append(_ItensRevisaoGeral.Parameters.UsrAlt_ItemRevGer)

    End Sub

    ''' <summary>
    ''' Key column names read by the base class. They must match ColumnNames and the parameters
    ''' appended in GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Codigo_ItemRevGer", "CodRevGer_ItemRevGer" }
    End Function

    ''' <summary>
    ''' Navigate to a specific index position in a table.
    ''' </summary>

    Public Sub Item(ByVal Index As Integer)

        ' Any index at or past RowCount leaves the cursor on the last row instead of raising.
        ' Example: with 3 rows, Item(7) rewinds and moves 2 times, ending on the last row.
        ' This test comes before the Index <= 0 test, so on an empty set Item(0) takes this
        ' branch too. The loop then runs zero times and the cursor stays where Rewind left it.
        If Index >= Me.RowCount Then

            ' Move to end.
            Me.Rewind()

            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return
        End If

        ' A negative Index also lands here and rewinds to the first row rather than raising.
        If Index <= 0 Then

            ' Move to start.
            Me.Rewind()
            Return
        End If

        ' The cursor always restarts from the first row, so reaching a row takes Index moves no
        ' matter where the cursor was before.
        Me.Rewind()

        ' Zero-based, with Index moves. For example, Item(2) on five rows rewinds and moves twice,
        ' ending on the third row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

    ''' <summary>
    ''' Created once. The Joins getter registers it with the query on first access.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins is called only when the proxy is first made. Later accesses return the
                ' same registered list, so joins added through it reach the query.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "Validações"

    ''' <summary>
    ''' Runs the required-column checks for Insert, Alter and AddNew(info). The bare Throw rethrows
    ''' the original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensRevisaoGeralInfo As ItensRevisaoGeralInfo)
        Try
            ValidaDadosNotNull(objItensRevisaoGeralInfo)
        Catch ex As Exception
            Throw 
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_ItemRevGer As Integer, ByVal CodRevGer_ItemRevGer As Integer)

    End Sub

    ''' <summary>
    ''' Collects every missing required column before throwing, so one exception names all of them
    ''' instead of only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensRevisaoGeralInfo As ItensRevisaoGeralInfo)

        Dim strErrorString As String = ""

        ' Strings are checked only for Nothing, so "" passes. Integer and Byte columns cannot be
        ' Nothing and are not checked.
        Try 

            'CodIns_ItemRevGer NOT NULL

            If objItensRevisaoGeralInfo.CodIns_ItemRevGer Is Nothing Then
                strErrorString += "CodIns_ItemRevGer,"
            End If

            'CodUn_ItemRevGer NOT NULL

            If objItensRevisaoGeralInfo.CodUn_ItemRevGer Is Nothing Then
                strErrorString += "CodUn_ItemRevGer,"
            End If

            'DataAlt_ItemRevGer NOT NULL

            If objItensRevisaoGeralInfo.DataAlt_ItemRevGer = CDate("#12:00:00 AM#") Then
                ' DataAlt_ItemRevGer is a Date, which has no Nothing state of its own. A value
                ' equal to this midnight literal is treated as not set.
                strErrorString += "DataAlt_ItemRevGer,"
            End If

            'UsrAlt_ItemRevGer NOT NULL

            If objItensRevisaoGeralInfo.UsrAlt_ItemRevGer Is Nothing Then
                strErrorString += "UsrAlt_ItemRevGer,"
            End If

            ' Names are joined with trailing commas. If CodIns and UsrAlt are both Nothing, the
            ' message text is "CodIns_ItemRevGer,UsrAlt_ItemRevGer,".
            If Not strErrorString = "" Then
                ' The first constructor argument is an empty string, and the column list goes in
                ' the second.
                Throw New ExceptionValoresInvalidos("", strErrorString)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Add-Update-Delete"

    ''' <summary>
    ''' Writes an Info object into the loaded rows. If a row with the same key is already loaded, it
    ''' is overwritten in place; otherwise a new row is added. Nothing is sent to the database here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensRevisaoGeralInfo As ItensRevisaoGeralInfo)

        Try

            ' Validation comes before any cursor movement, so a rejected Info leaves the rows and
            ' position as they were.
            ValidaDados(objItensRevisaoGeralInfo)

            ' With rows loaded, the key is searched first to avoid adding a second row with the
            ' same two-column key.
            If MyBase.RowCount <> 0 Then

                Me.FindByPrimaryKey(objItensRevisaoGeralInfo)

                ' EOF after the search means no match. A match leaves the cursor on that row, and
                ' the assignments below update it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else

                ' An empty set cannot hold a match, so a row is added without searching.
                MyBase.AddNew()

            End If

            ' All nine columns are copied through the typed setters into whichever row is now
            ' current.
            Me.Codigo_ItemRevGer = objItensRevisaoGeralInfo.Codigo_ItemRevGer
            Me.CodRevGer_ItemRevGer = objItensRevisaoGeralInfo.CodRevGer_ItemRevGer
            Me.CodIns_ItemRevGer = objItensRevisaoGeralInfo.CodIns_ItemRevGer
            Me.Quantidade_ItemRevGer = objItensRevisaoGeralInfo.Quantidade_ItemRevGer
            Me.CodUn_ItemRevGer = objItensRevisaoGeralInfo.CodUn_ItemRevGer
            Me.Tarefa_ItemRevGer = objItensRevisaoGeralInfo.Tarefa_ItemRevGer
            Me.CodSubGrPat_ItemRevGer = objItensRevisaoGeralInfo.CodSubGrPat_ItemRevGer
            Me.DataAlt_ItemRevGer = objItensRevisaoGeralInfo.DataAlt_ItemRevGer
            Me.UsrAlt_ItemRevGer = objItensRevisaoGeralInfo.UsrAlt_ItemRevGer

        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    ''' <summary>
    ''' Validates, then hands the Info object to the base Insert. A validation failure stops before
    ''' the base call.
    ''' </summary>
    Public Sub Insert(ByVal objItensRevisaoGeralInfo As ItensRevisaoGeralInfo)

        Try

            ValidaDados(objItensRevisaoGeralInfo)

            MyBase.Insert(objItensRevisaoGeralInfo)

        Catch ex As Exception
            Throw 
        End Try

    End Sub
    
    ''' <summary>
    ''' Same order as Insert: ValidaDados first, then the base Alter. The Info object is passed on
    ''' as is.
    ''' </summary>
    Public Sub Alter(ByVal objItensRevisaoGeralInfo As ItensRevisaoGeralInfo)

        Try

            ValidaDados(objItensRevisaoGeralInfo)

            MyBase.Alter(objItensRevisaoGeralInfo)

        Catch ex As Exception
            Throw 
        End Try

    End Sub
    
    ''' <summary>
    ''' Builds an Info object that carries only the two key values and passes it to the Info-based
    ''' Delete. The other columns keep their defaults, and the delete uses only the key.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Codigo_ItemRevGer As Integer, ByVal CodRevGer_ItemRevGer As Integer)

        Dim objItensRevisaoGeralInfo As ItensRevisaoGeralInfo

        Try

            'Regras de exclusão

            ValidaDELETE(Codigo_ItemRevGer, CodRevGer_ItemRevGer)

            objItensRevisaoGeralInfo = New ItensRevisaoGeralInfo()

            objItensRevisaoGeralInfo.Codigo_ItemRevGer = Codigo_ItemRevGer
            objItensRevisaoGeralInfo.CodRevGer_ItemRevGer = CodRevGer_ItemRevGer

            ' The Info-based overload also removes the matching loaded row, so a delete by key
            ' keeps the in-memory set consistent as well.
            Me.Delete(objItensRevisaoGeralInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class, then removes the same row from the rows
    ''' already loaded while keeping the caller's cursor and filter.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objItensRevisaoGeralInfo As ItensRevisaoGeralInfo)

        Dim objItensRevisaoGeral As ItensRevisaoGeral

        objItensRevisaoGeral = New ItensRevisaoGeral()

        Try

            'Regras de exclusão

            ValidaDELETE(objItensRevisaoGeralInfo.Codigo_ItemRevGer, objItensRevisaoGeralInfo.CodRevGer_ItemRevGer)

            ' The database delete runs first. If it raises, the loaded rows are left untouched.
            MyBase.Delete(objItensRevisaoGeralInfo)

            ' With no rows loaded there is nothing to sync, so the search and restore are skipped.
            If (MyBase.RowCount <> 0) Then

                ' The position and filter are saved before the search, because FindByPrimaryKey
                ' moves the cursor. RestaurarPosicaoFiltro below puts them back.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objItensRevisaoGeralInfo_Temp As ItensRevisaoGeralInfo

                objItensRevisaoGeralInfo_Temp = New ItensRevisaoGeralInfo 

                objItensRevisaoGeralInfo_Temp.Codigo_ItemRevGer = objItensRevisaoGeralInfo.Codigo_ItemRevGer
                objItensRevisaoGeralInfo_Temp.CodRevGer_ItemRevGer = objItensRevisaoGeralInfo.CodRevGer_ItemRevGer

                ' The search uses a fresh Info object holding only the two keys, matching the key
                ' FindByPrimaryKey looks up.
                Me.FindByPrimaryKey(objItensRevisaoGeralInfo_Temp)

                ' EOF means the row was not loaded, for example when it was never fetched, and
                ' then only the database delete happens.
                If Not Me.DefaultView.EOF Then

                    ' Removes only the current row, which the search placed on the deleted key.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting the change for the current row only drops it from the loaded set,
                    ' so a later batch update does not try to delete it again.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Runs whether or not a row was found, so the caller always gets back the saved
                ' position and filter.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw 
        End Try

    End Sub

    Public Function GetInfoData() As ItensRevisaoGeralInfo

        Dim objInfo As ItensRevisaoGeralInfo = New ItensRevisaoGeralInfo

        ' ADO reports BOF or EOF when there is no current row. In that case the new info
        ' object is returned with its default values instead of raising.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Each value is read through the typed properties, so it comes from the current row.
            objInfo.Codigo_ItemRevGer = Me.Codigo_ItemRevGer
            objInfo.CodRevGer_ItemRevGer = Me.CodRevGer_ItemRevGer
            objInfo.CodIns_ItemRevGer = Me.CodIns_ItemRevGer
            objInfo.Quantidade_ItemRevGer = Me.Quantidade_ItemRevGer
            objInfo.CodUn_ItemRevGer = Me.CodUn_ItemRevGer
            objInfo.Tarefa_ItemRevGer = Me.Tarefa_ItemRevGer
            objInfo.CodSubGrPat_ItemRevGer = Me.CodSubGrPat_ItemRevGer
            objInfo.DataAlt_ItemRevGer = Me.DataAlt_ItemRevGer
            objInfo.UsrAlt_ItemRevGer = Me.UsrAlt_ItemRevGer

        End If

        ' The caller always gets an object back. With no current row, its fields keep the defaults
        ' set by ItensRevisaoGeralInfo's constructor.
        Return objInfo

    End Function

#End Region

End Class
