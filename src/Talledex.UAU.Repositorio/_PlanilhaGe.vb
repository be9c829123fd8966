' Maps rows of the PlanilhaGe table onto an entity built on SqlClientEntity. The constructor fixes
' the table name in QuerySource, and both load methods build SQL text from it and pass that text
' to the base LoadFromSql. LoadAll reads the whole table with no parameters. LoadByPrimaryKey puts
' the six key values in a ListDictionary, puts the text made from that dictionary in front of the
' SELECT, and appends the key predicate produced by the base class. Typed properties read and
' write the current row's columns through the base Get and Set helpers, while the s_ properties
' give text forms of some of those columns that map an empty string to a database null.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _PlanilhaGe
    Inherits SqlClientEntity

    Public Sub New()
        ' Every SQL string built below reads this value, so changing it points LoadAll and
        ' LoadByPrimaryKey at another table at once. Setting it here puts it in place before any
        ' load method runs.
        Me.QuerySource = "PlanilhaGe"
    End Sub

    ''' <summary>
    ''' Adds no behaviour over the base AddNew; because it is Overrides, a subclass can override it
    ''' again from this class.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns the Boolean that LoadFromSql gives for an unfiltered query over the whole table, not
    ''' a row count.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' The query has no WHERE clause, so there is nothing to bind, and Nothing is passed
        ' straight through to LoadFromSql.
        Dim parameters As ListDictionary = Nothing

        ' With the constructor's QuerySource this becomes SELECT * FROM PlanilhaGe; unlike
        ' LoadByPrimaryKey, the table name is not wrapped in brackets.
        Dim sql As String = "SELECT * FROM " + Me.QuerySource
        Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The six arguments together identify one row, and all six are added as parameters, so each
    ''' one must be supplied. Being Overridable, a subclass may change how the row is found.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Empresa_pla As Short, Item_pla As String, NumGe_pla As Integer, NumOrca_pla As Integer, Obra_pla As String, Serv_pla As String) As Boolean

        ' One dictionary feeds both the text built from the parameters and the LoadFromSql call,
        ' so the two always describe the same set of values.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Still empty when it is first concatenated below; the real predicate is filled in only
        ' afterwards.
        Dim pkWhere As String = ""

        ' ListDictionary keeps insertion order, so any enumeration of it sees Empresa_pla first
        ' and Serv_pla last, following these six lines.
        parameters.Add(_PlanilhaGe.Parameters.Empresa_pla, Empresa_pla)
        parameters.Add(_PlanilhaGe.Parameters.Item_pla, Item_pla)
        parameters.Add(_PlanilhaGe.Parameters.NumGe_pla, NumGe_pla)
        parameters.Add(_PlanilhaGe.Parameters.NumOrca_pla, NumOrca_pla)
        parameters.Add(_PlanilhaGe.Parameters.Obra_pla, Obra_pla)
        parameters.Add(_PlanilhaGe.Parameters.Serv_pla, Serv_pla)

        ' The text built from the parameters is placed before the SELECT, so it runs ahead of the
        ' query in the same command text.
        Dim sqlDeclareParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        Dim sql As String = sqlDeclareParameters
        ' At this point pkWhere is still empty, so this appends only the bracketed table name and
        ' a bare WHERE keyword.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pkWhere

        ' The predicate comes from the base class, not from this method's arguments; the argument
        ' values reach the database only through the parameters dictionary passed next.
        pkWhere = MyBase.GetWherePrimaryKey()
        ' Appending pkWhere here completes the WHERE clause written above; without this
        ' concatenation the statement would end in WHERE.
        Return MyBase.LoadFromSql(sql + pkWhere, parameters, CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' Cached for each instance by ColumnNamesCOM and left as Nothing until it is first requested.
    ''' </summary>
    Private _columnNames As PlanilhaGeColumnNames

    ''' <summary>
    ''' Creates the PlanilhaGeColumnNames object on the first call and returns that same object on
    ''' every later call for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanilhaGeColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New PlanilhaGeColumnNames()
        End If
        Return _columnNames
    End Function
#End Region


#Region "Properties"
    ''' <summary>
    ''' Every typed property follows one pattern: GetField receives the fields member and the
    ''' column's literal name, and its result goes to the Get or Set helper for the property's type.
    ''' The s_ properties pass the same literal to IsColumnNull and SetColumnNull, so the literals
    ''' in both places must agree.
    ''' </summary>
    Public Overridable Property Empresa_pla As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pla, "Empresa_pla"))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_pla, "Empresa_pla"), value)
        End Set
    End Property
    ''' <summary>
    ''' Obra_pla is also one of the six arguments of LoadByPrimaryKey. Setting it here only writes
    ''' through SetString on this entity; nothing in this class reloads the row.
    ''' </summary>
    Public Overridable Property Obra_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_pla, "Obra_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_pla, "Obra_pla"), value)
        End Set
    End Property
    Public Overridable Property NumOrca_pla As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_pla, "NumOrca_pla"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumOrca_pla, "NumOrca_pla"), value)
        End Set
    End Property
    Public Overridable Property Serv_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_pla, "Serv_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_pla, "Serv_pla"), value)
        End Set
    End Property
    Public Overridable Property Item_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_pla, "Item_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_pla, "Item_pla"), value)
        End Set
    End Property
    Public Overridable Property Descr_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_pla, "Descr_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_pla, "Descr_pla"), value)
        End Set
    End Property
    Public Overridable Property Unid_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Unid_pla, "Unid_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Unid_pla, "Unid_pla"), value)
        End Set
    End Property
    Public Overridable Property ProdEq_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ProdEq_pla, "ProdEq_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ProdEq_pla, "ProdEq_pla"), value)
        End Set
    End Property
    ''' <summary>
    ''' Custo_pla is text, while the other Custo columns below are Double, so s_Custo_pla uses the
    ''' string helpers rather than the Double ones.
    ''' </summary>
    Public Overridable Property Custo_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Custo_pla, "Custo_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Custo_pla, "Custo_pla"), value)
        End Set
    End Property
    Public Overridable Property Qdade_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qdade_pla, "Qdade_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qdade_pla, "Qdade_pla"), value)
        End Set
    End Property
    ''' <summary>
    ''' The two DateTime columns use GetDateTime and SetDateTime; their text forms are s_Dini_pla
    ''' and s_Dfim_pla.
    ''' </summary>
    Public Overridable Property Dini_pla As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dini_pla, "Dini_pla"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dini_pla, "Dini_pla"), value)
        End Set
    End Property
    Public Overridable Property Dfim_pla As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dfim_pla, "Dfim_pla"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dfim_pla, "Dfim_pla"), value)
        End Set
    End Property
    Public Overridable Property BDI_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.BDI_pla, "BDI_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.BDI_pla, "BDI_pla"), value)
        End Set
    End Property
    Public Overridable Property CustoPorcent_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CustoPorcent_pla, "CustoPorcent_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CustoPorcent_pla, "CustoPorcent_pla"), value)
        End Set
    End Property
    Public Overridable Property CustoUnitMao_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitMao_pla, "CustoUnitMao_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CustoUnitMao_pla, "CustoUnitMao_pla"), value)
        End Set
    End Property
    Public Overridable Property CustoUnitEquip_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitEquip_pla, "CustoUnitEquip_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CustoUnitEquip_pla, "CustoUnitEquip_pla"), value)
        End Set
    End Property
    Public Overridable Property CustoUnitMat_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitMat_pla, "CustoUnitMat_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CustoUnitMat_pla, "CustoUnitMat_pla"), value)
        End Set
    End Property
    Public Overridable Property CustoUnitServ_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitServ_pla, "CustoUnitServ_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CustoUnitServ_pla, "CustoUnitServ_pla"), value)
        End Set
    End Property
    Public Overridable Property CustoUnit_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnit_pla, "CustoUnit_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CustoUnit_pla, "CustoUnit_pla"), value)
        End Set
    End Property
    Public Overridable Property CustoTot_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CustoTot_pla, "CustoTot_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CustoTot_pla, "CustoTot_pla"), value)
        End Set
    End Property
    Public Overridable Property CustoUnitTrans_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CustoUnitTrans_pla, "CustoUnitTrans_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CustoUnitTrans_pla, "CustoUnitTrans_pla"), value)
        End Set
    End Property
    ''' <summary>
    ''' CivilPes_pla and Anexos_pla are typed as Byte and use GetByte and SetByte, whereas
    ''' ItemQtdeUnid_pla and Agrupador_pla use the Boolean helpers.
    ''' </summary>
    Public Overridable Property CivilPes_pla As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CivilPes_pla, "CivilPes_pla"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CivilPes_pla, "CivilPes_pla"), value)
        End Set
    End Property
    Public Overridable Property Anexos_pla As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_pla, "Anexos_pla"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_pla, "Anexos_pla"), value)
        End Set
    End Property
    Public Overridable Property DescrDetalhe_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescrDetalhe_pla, "DescrDetalhe_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.DescrDetalhe_pla, "DescrDetalhe_pla"), value)
        End Set
    End Property
    Public Overridable Property CodCateg_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCateg_pla, "CodCateg_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCateg_pla, "CodCateg_pla"), value)
        End Set
    End Property
    Public Overridable Property ItemQtdeUnid_pla As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ItemQtdeUnid_pla, "ItemQtdeUnid_pla"))
        End Get
        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ItemQtdeUnid_pla, "ItemQtdeUnid_pla"), value)
        End Set
    End Property
    Public Overridable Property ItemPai_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ItemPai_pla, "ItemPai_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.ItemPai_pla, "ItemPai_pla"), value)
        End Set
    End Property
    Public Overridable Property Agrupador_pla As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Agrupador_pla, "Agrupador_pla"))
        End Get
        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Agrupador_pla, "Agrupador_pla"), value)
        End Set
    End Property
    Public Overridable Property Totalizador_pla As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Totalizador_pla, "Totalizador_pla"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Totalizador_pla, "Totalizador_pla"), value)
        End Set
    End Property
    ''' <summary>
    ''' NumGe_pla is one of the key arguments of LoadByPrimaryKey; Num_pla, which follows, is a
    ''' separate Integer column and is not among those arguments.
    ''' </summary>
    Public Overridable Property NumGe_pla As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumGe_pla, "NumGe_pla"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumGe_pla, "NumGe_pla"), value)
        End Set
    End Property
    Public Overridable Property Num_pla As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_pla, "Num_pla"))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_pla, "Num_pla"), value)
        End Set
    End Property
    Public Overridable Property Predecessoras_pla As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Predecessoras_pla, "Predecessoras_pla"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Predecessoras_pla, "Predecessoras_pla"), value)
        End Set
    End Property

    ''' <summary>
    ''' The getter checks IsColumnNull by name first and returns String.Empty for a null column.
    ''' Otherwise it formats the stored value with the AsString helper for the column's type.
    ''' </summary>
    Public Overridable Property s_Empresa_pla As String
        Get
            If MyBase.IsColumnNull("Empresa_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pla, "Empresa_pla"))
            End If
        End Get
        Set(value As String)
            ' The VB = operator treats Nothing as an empty string, so assigning either an empty
            ' string or Nothing sets the column to null instead of converting it. Reading
            ' s_Empresa_pla afterwards then returns an empty string through the IsColumnNull
            ' branch.
            If [String].Empty = value Then
                MyBase.SetColumnNull("Empresa_pla")
            Else
                ' Non-empty text is converted by SetShortAsString, and the Short result is
                ' assigned through Empresa_pla, so it takes the same GetField and SetShort path as
                ' a typed write. For example, "3" goes to SetShortAsString, and a later read
                ' formats the stored value with GetShortAsString.
                Me.Empresa_pla = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Obra_pla As String
        Get
            If MyBase.IsColumnNull("Obra_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pla, "Obra_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Obra_pla")
            Else
                ' For text columns the value still passes through SetStringAsString, so an empty
                ' string is the only input that skips that call.
                Me.Obra_pla = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumOrca_pla As String
        Get
            If MyBase.IsColumnNull("NumOrca_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_pla, "NumOrca_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("NumOrca_pla")
            Else
                ' The empty-string check above runs first, so an empty string never reaches
                ' SetIntegerAsString on this path.
                Me.NumOrca_pla = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Serv_pla As String
        Get
            If MyBase.IsColumnNull("Serv_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_pla, "Serv_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Serv_pla")
            Else
                Me.Serv_pla = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Item_pla As String
        Get
            If MyBase.IsColumnNull("Item_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_pla, "Item_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Item_pla")
            Else
                Me.Item_pla = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Descr_pla As String
        Get
            If MyBase.IsColumnNull("Descr_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_pla, "Descr_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Descr_pla")
            Else
                Me.Descr_pla = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Unid_pla As String
        Get
            If MyBase.IsColumnNull("Unid_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Unid_pla, "Unid_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Unid_pla")
            Else
                Me.Unid_pla = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ProdEq_pla As String
        Get
            If MyBase.IsColumnNull("ProdEq_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ProdEq_pla, "ProdEq_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("ProdEq_pla")
            Else
                ' Which number formats count as valid input here is decided by SetDoubleAsString,
                ' not by this property.
                Me.ProdEq_pla = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Custo_pla As String
        Get
            If MyBase.IsColumnNull("Custo_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Custo_pla, "Custo_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Custo_pla")
            Else
                Me.Custo_pla = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Qdade_pla As String
        Get
            If MyBase.IsColumnNull("Qdade_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qdade_pla, "Qdade_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Qdade_pla")
            Else
                ' Same round trip as s_ProdEq_pla: an empty string nulls Qdade_pla, and any other
                ' text becomes a Double through SetDoubleAsString before going through Qdade_pla.
                Me.Qdade_pla = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Dini_pla As String
        Get
            If MyBase.IsColumnNull("Dini_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dini_pla, "Dini_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Dini_pla")
            Else
                ' Date text is converted by SetDateTimeAsString and then stored through Dini_pla;
                ' an empty value clears the column instead of being converted.
                Me.Dini_pla = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Dfim_pla As String
        Get
            If MyBase.IsColumnNull("Dfim_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dfim_pla, "Dfim_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("Dfim_pla")
            Else
                ' Dfim_pla follows the same rules as Dini_pla: null for empty input, and otherwise
                ' a DateTime from SetDateTimeAsString written through SetDateTime.
                Me.Dfim_pla = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_BDI_pla As String
        Get
            If MyBase.IsColumnNull("BDI_pla") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.BDI_pla, "BDI_pla"))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                MyBase.SetColumnNull("BDI_pla")
            Else
                ' BDI_pla is the last column with a text form here; the Double columns after it in
                ' the property list are reached only through their typed properties.
                Me.BDI_pla = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Fields Struct"
    ''' <summary>
    ''' Created once for each entity and passed to GetField by every typed property; no member of
    ''' this class replaces it.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#End Region

#Region "Where Clause Declarations"
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause Declarations"
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "JoinsProxy"
    Private _joins As JoinsProxy = Nothing
#End Region

End Class
