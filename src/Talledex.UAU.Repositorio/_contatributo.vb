' Maps the ContaTributo table onto an entity built on SqlClientEntity. Typed properties read and
' write columns of the current row, and the s_ properties do the same through strings, where an
' empty string means a null column. LoadAll and LoadByPrimaryKey fill the rows. Writes take a
' ContaTributoInfo: AddNew, Insert and Alter first run the not-null check, and Delete removes the
' key through the base and then from the loaded rows. The insert, update and delete command
' overrides all draw their ADO parameters from the nested Parameters class. Where, Aggregate and
' Joins hand out clause objects, built on first use, that register conditions on this entity's
' shared Query until their reset methods clear them.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Being MustInherit, this class is used only through a derived class. Every typed and s_ property
''' is Overridable, so that class can step into any single column read or write without touching the
''' SQL built here.
''' </summary>
Public MustInherit Class _ContaTributo
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot for each column. Every typed getter and setter passes its slot together
    ''' with the matching column name to GetField, so a new column needs a MyFields property, a
    ''' typed property and the same name string kept in step.
    ''' </summary>
    Private fields As New _ContaTributo.MyFields()

    ''' <summary>
    ''' QuerySource names the table for every statement built in this class: LoadAll,
    ''' LoadByPrimaryKey, INSERT, DELETE. It is also the source under which the where tear-offs
    ''' register their conditions, so it must be set before any of those run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ContaTributo"
    End Sub

    ''' <summary>
    ''' Passes straight to the base. The overload that takes a ContaTributoInfo reaches the same
    ''' base call only when the key is not found among the loaded rows, or when no rows are loaded.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' The statement has no placeholders, so no parameter dictionary is passed. The table name
        ' is used without brackets here, while the other statements in this class wrap it in [ ].
        Dim parms As ListDictionary = Nothing

        ' The result is the Boolean from LoadFromSql. adCmdText makes the string run as plain SQL
        ' text rather than as a table name or procedure name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows for one composite key made of Num_ct and Tipo_ct. The key values travel as
    ''' parameters, and CriaDeclaracaoParametros turns them into declaration text that is placed in
    ''' front of the SELECT. The WHERE condition text itself comes from the base through
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_ct As Integer, ByVal Tipo_ct As Byte) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim strWhereClausePK As String = ""

        ' ListDictionary keeps insertion order, so Tipo_ct sits before Num_ct in parms. Each value
        ' is paired with a Parameter object from the Parameters class, which sets its SQL type:
        ' TinyInt for Tipo_ct and Int for Num_ct.
        parms.Add(_ContaTributo.Parameters.Tipo_ct, Tipo_ct)
        parms.Add(_ContaTributo.Parameters.Num_ct, Num_ct)

        ' The declaration text is made from the same dictionary that is later handed to
        ' LoadFromSql, so the declared names and the values supplied agree.
        Dim strSqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' strWhereClausePK is still empty at this point, so strSQL ends with "WHERE ". The real
        ' condition is joined on only in the Return statement, after GetWherePrimaryKey has filled
        ' the variable. Dropping that second concatenation would send a WHERE with nothing after
        ' it.
        Dim strSQL As String = strSqlParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhereClausePK

        'Atribui a clausula WHERE da chave primaria
        strWhereClausePK = MyBase.GetWherePrimaryKey()

        ' The declaration text, the SELECT and the primary-key condition go out as one adCmdText
        ' batch. The parms dictionary goes along with them so the declared parameters receive the
        ' key values.
        Return MyBase.LoadFromSql(strSQL + strWhereClausePK, parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused after that. It only forwards to the
    ''' ColumnNames constants, so one instance for each entity is enough and it holds no row state.
    ''' </summary>
    Private lv As _ContaTributo.ContaTributoColumnNames

    Public Function ColumnNamesCOM() As _ContaTributo.ContaTributoColumnNames
        If lv Is Nothing Then
            lv = New _ContaTributo.ContaTributoColumnNames()
        End If
        Return lv
    End Function

    ''' <summary>
    ''' Tipo_ct is half of the composite key returned by GetPrimaryKeyFields. It maps to a .NET Byte
    ''' here and to a TinyInt parameter in Parameters.
    ''' </summary>
    Public Overridable Property Tipo_ct() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_ct, "Tipo_ct"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_ct, "Tipo_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_ct is the other half of the key. It is an Integer here and an Int parameter. Both Delete
    ''' overloads and LoadByPrimaryKey need it together with Tipo_ct.
    ''' </summary>
    Public Overridable Property Num_ct() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ct, "Num_ct"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ct, "Num_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose Parameters entry is a VarChar of size 30. ValidaDadosNotNull rejects a
    ''' ContaTributoInfo whose Inscricao_ct is Nothing, so AddNew, Insert and Alter always reach
    ''' this setter with a value.
    ''' </summary>
    Public Overridable Property Inscricao_ct() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Inscricao_ct, "Inscricao_ct"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Inscricao_ct, "Inscricao_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column sent as TinyInt. AddNew copies it from the info object with no null check,
    ''' unlike the five columns that are null-checked there.
    ''' </summary>
    Public Overridable Property Apresentar_ct() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Apresentar_ct, "Apresentar_ct"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Apresentar_ct, "Apresentar_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column, sent as a SmallInt parameter. AddNew and GetInfoData copy it directly, without
    ''' testing for null first.
    ''' </summary>
    Public Overridable Property Empresa_ct() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ct, "Empresa_ct"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ct, "Empresa_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with an Int parameter. It goes through GetInteger and SetInteger like Num_ct.
    ''' </summary>
    Public Overridable Property ProdUnid_ct() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.ProdUnid_ct, "ProdUnid_ct"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.ProdUnid_ct, "ProdUnid_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with an Int parameter, copied without a null check in both AddNew and
    ''' GetInfoData.
    ''' </summary>
    Public Overridable Property NumPerUnid_ct() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPerUnid_ct, "NumPerUnid_ct"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumPerUnid_ct, "NumPerUnid_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column sent as VarChar of size 8. The not-null check requires it to be present in the
    ''' info object before any insert, alter or AddNew.
    ''' </summary>
    Public Overridable Property UsrCad_ct() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_ct, "UsrCad_ct"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_ct, "UsrCad_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column with a DateTime parameter. ValidaDadosNotNull tests it against a fixed
    ''' literal instead of Nothing, since a DateTime value cannot be Nothing in the Is sense.
    ''' </summary>
    Public Overridable Property DataCad_ct() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_ct, "DataCad_ct"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_ct, "DataCad_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column sent as TinyInt, copied directly in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property RespFixo_ct() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.RespFixo_ct, "RespFixo_ct"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.RespFixo_ct, "RespFixo_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column sent as TinyInt. This is the first of the five columns (Anexos_ct,
    ''' NomeTitular_ct, EmpresaBanco_ct, NumeroBanco_ct, ContaBanco_ct) that AddNew and GetInfoData
    ''' treat as nullable. There a null is passed on with SetColumnNull rather than read through
    ''' this getter.
    ''' </summary>
    Public Overridable Property Anexos_ct() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ct, "Anexos_ct"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ct, "Anexos_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column sent as VarChar of size 250. It is the last of the four fields that
    ''' ValidaDadosNotNull requires.
    ''' </summary>
    Public Overridable Property Descr_ct() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_ct, "Descr_ct"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_ct, "Descr_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column sent as VarChar of size 150. It is nullable in AddNew and GetInfoData, so a
    ''' null here is carried across as a null column, not as an empty string.
    ''' </summary>
    Public Overridable Property NomeTitular_ct() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NomeTitular_ct, "NomeTitular_ct"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NomeTitular_ct, "NomeTitular_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column sent as SmallInt. AddNew and GetInfoData read it only after checking
    ''' IsColumnNull.
    ''' </summary>
    Public Overridable Property EmpresaBanco_ct() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaBanco_ct, "EmpresaBanco_ct"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaBanco_ct, "EmpresaBanco_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short column sent as SmallInt, null-checked in the same way as EmpresaBanco_ct.
    ''' </summary>
    Public Overridable Property NumeroBanco_ct() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumeroBanco_ct, "NumeroBanco_ct"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumeroBanco_ct, "NumeroBanco_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column sent as VarChar of size 20. It is the last column in CreateParameters, so its
    ''' "?" is the final placeholder in the INSERT.
    ''' </summary>
    Public Overridable Property ContaBanco_ct() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ContaBanco_ct, "ContaBanco_ct"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ContaBanco_ct, "ContaBanco_ct"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Tipo_ct. A null column reads as String.Empty without calling GetField.
    ''' Writing String.Empty stores null instead of parsing. This is the one form that binding code
    ''' can use for both values and nulls.
    ''' </summary>
    Public Overridable Property s_Tipo_ct() As String
        Get
            If MyBase.IsColumnNull("Tipo_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_ct, "Tipo_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_ct")
            Else
                ' Non-empty text is converted by SetByteAsString and then written through the
                ' typed Tipo_ct setter. A derived override of Tipo_ct therefore also sees writes
                ' that arrive as strings. How text that is not a byte is handled is decided inside
                ' SetByteAsString.
                Me.Tipo_ct = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Worked example: setting s_Num_ct to "42" goes through SetIntegerAsString into Num_ct = 42.
    ''' Setting it to "" calls SetColumnNull("Num_ct"), and reading s_Num_ct afterwards returns ""
    ''' through the IsColumnNull branch.
    ''' </summary>
    Public Overridable Property s_Num_ct() As String
        Get
            If MyBase.IsColumnNull("Num_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ct, "Num_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_ct")
            Else
                Me.Num_ct = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because an empty string is treated as null, an empty Inscricao_ct can only be stored through
    ''' the typed Inscricao_ct property, never through this one.
    ''' </summary>
    Public Overridable Property s_Inscricao_ct() As String
        Get
            If MyBase.IsColumnNull("Inscricao_ct") Then
                Return String.Empty
            End If
            ' GetStringAsString is reached only for a non-null column, so a null never reaches the
            ' string conversion.
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Inscricao_ct, "Inscricao_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Inscricao_ct")
            Else
                Me.Inscricao_ct = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null rule for the Byte column Apresentar_ct. A non-empty value is converted by
    ''' SetByteAsString before the typed setter runs.
    ''' </summary>
    Public Overridable Property s_Apresentar_ct() As String
        Get
            If MyBase.IsColumnNull("Apresentar_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Apresentar_ct, "Apresentar_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Apresentar_ct")
            Else
                Me.Apresentar_ct = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short version of the pattern. GetShortAsString and SetShortAsString do the text conversion,
    ''' and an empty string still means null.
    ''' </summary>
    Public Overridable Property s_Empresa_ct() As String
        Get
            If MyBase.IsColumnNull("Empresa_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ct, "Empresa_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_ct")
            Else
                Me.Empresa_ct = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer version for ProdUnid_ct. The null test uses the literal name "ProdUnid_ct", which
    ''' must match the name used in GetField.
    ''' </summary>
    Public Overridable Property s_ProdUnid_ct() As String
        Get
            If MyBase.IsColumnNull("ProdUnid_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ProdUnid_ct, "ProdUnid_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ProdUnid_ct")
            Else
                Me.ProdUnid_ct = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer version for NumPerUnid_ct. Reading a null returns String.Empty before GetField is
    ''' called.
    ''' </summary>
    Public Overridable Property s_NumPerUnid_ct() As String
        Get
            If MyBase.IsColumnNull("NumPerUnid_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPerUnid_ct, "NumPerUnid_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumPerUnid_ct")
            Else
                Me.NumPerUnid_ct = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for UsrCad_ct. Note that ValidaDadosNotNull only rejects Nothing, so an empty
    ''' UsrCad_ct in an info object passes validation even though this property would store it as
    ''' null.
    ''' </summary>
    Public Overridable Property s_UsrCad_ct() As String
        Get
            If MyBase.IsColumnNull("UsrCad_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_ct, "UsrCad_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_ct")
            Else
                Me.UsrCad_ct = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime version. The text format produced for a non-null date, and accepted when setting,
    ''' is the one that GetDateTimeAsString and SetDateTimeAsString use.
    ''' </summary>
    Public Overridable Property s_DataCad_ct() As String
        Get
            If MyBase.IsColumnNull("DataCad_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_ct, "DataCad_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_ct")
            Else
                ' The value parsed by SetDateTimeAsString is written through the typed DataCad_ct
                ' setter, so a derived override of that property runs here too.
                Me.DataCad_ct = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte version for RespFixo_ct, with the same empty-string-means-null rule.
    ''' </summary>
    Public Overridable Property s_RespFixo_ct() As String
        Get
            If MyBase.IsColumnNull("RespFixo_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.RespFixo_ct, "RespFixo_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("RespFixo_ct")
            Else
                Me.RespFixo_ct = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte version for Anexos_ct. Setting "" is equivalent to the SetColumnNull call that AddNew
    ''' makes for a null Anexos_ct.
    ''' </summary>
    Public Overridable Property s_Anexos_ct() As String
        Get
            If MyBase.IsColumnNull("Anexos_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_ct, "Anexos_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_ct")
            Else
                Me.Anexos_ct = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String version for Descr_ct. Through this property an empty description becomes a null
    ''' column.
    ''' </summary>
    Public Overridable Property s_Descr_ct() As String
        Get
            If MyBase.IsColumnNull("Descr_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_ct, "Descr_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descr_ct")
            Else
                Me.Descr_ct = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String version for NomeTitular_ct. Setting it to "" gives the same null that GetInfoData
    ''' then skips when it copies the row out.
    ''' </summary>
    Public Overridable Property s_NomeTitular_ct() As String
        Get
            If MyBase.IsColumnNull("NomeTitular_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NomeTitular_ct, "NomeTitular_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NomeTitular_ct")
            Else
                Me.NomeTitular_ct = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short version for EmpresaBanco_ct. A null column reads as an empty string rather than as 0.
    ''' </summary>
    Public Overridable Property s_EmpresaBanco_ct() As String
        Get
            If MyBase.IsColumnNull("EmpresaBanco_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaBanco_ct, "EmpresaBanco_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaBanco_ct")
            Else
                Me.EmpresaBanco_ct = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short version for NumeroBanco_ct, with the same null mapping as EmpresaBanco_ct.
    ''' </summary>
    Public Overridable Property s_NumeroBanco_ct() As String
        Get
            If MyBase.IsColumnNull("NumeroBanco_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumeroBanco_ct, "NumeroBanco_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumeroBanco_ct")
            Else
                Me.NumeroBanco_ct = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String version for ContaBanco_ct, the last column. An empty string again stands for null.
    ''' </summary>
    Public Overridable Property s_ContaBanco_ct() As String
        Get
            If MyBase.IsColumnNull("ContaBanco_ct") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ContaBanco_ct, "ContaBanco_ct"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ContaBanco_ct")
            Else
                Me.ContaBanco_ct = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until the Where property is first read. From then on the same WhereClause,
    ''' bound to this entity, is returned, so its cached parameters live as long as the entity.
    ''' </summary>
    Private _whereClause As _ContaTributo.WhereClause = Nothing

    Public ReadOnly Property Where() As _ContaTributo.WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passing Me links the clause to this entity's Query and QuerySource, which is
                ' where every WhereParameter it creates gets registered.
                _whereClause = New _ContaTributo.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Filled on the first read of Aggregate and reused afterwards, the same way as _whereClause.
    ''' </summary>
    Private _aggregateClause As _ContaTributo.AggregateClause = Nothing

    Public ReadOnly Property Aggregate() As _ContaTributo.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' The AggregateClause keeps this entity so its tear-offs can add
                ' AggregateParameters to Me.Query.
                _aggregateClause = New _ContaTributo.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the same 16 parameters that CreateParameters appends. For
    ''' each parameter the name without "@" becomes a bracketed column and one "?" placeholder is
    ''' added. ADO binds "?" placeholders by position, so column order and parameter order stay
    ''' matched only because both come from the same loop.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command

        cmd = New Command()
        Dim sbFields As StringBuilder = New StringBuilder()
        Dim sbParams As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Example with the first two parameters: names "@Tipo_ct" and "@Num_ct" give
        ' "[Tipo_ct],[Num_ct]," and "?,?,". The trailing commas are removed at the Format step.
        For Each p As Parameter In cmd.Parameters
            sbFields.Append("[")
            sbFields.Append(p.Name.Replace("@", ""))
            sbFields.Append("],")
            sbParams.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the last comma. CreateParameters always appends 16
        ' parameters, so Length is never 0 here. The result has the form INSERT INTO
        ' [ContaTributo] ([Tipo_ct],...,[ContaBanco_ct]) VALUES (?,...) with 16 columns and 16
        ' placeholders.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the full 16-parameter set, like the insert command. The UPDATE text itself comes from
    ''' the base GetSQLUpdate, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command

        cmd = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' CreateParameters must run before this line, because GetSQLUpdate receives cmd.Parameters
        ' and reads the parameters already appended.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Unlike insert and update, only the two key parameters are appended here. The command text is
    ''' the parameter declaration followed by a DELETE limited by the base's primary-key WHERE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sbFields As StringBuilder = New StringBuilder()
        Dim cmd As Command

        'Recria um novo comando para DELETE FROM
        cmd = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        'Cria Parameters
        cmd.Parameters.Append(Parameters.Tipo_ct)
        cmd.Parameters.Append(Parameters.Num_ct)

        ' Here CriaDeclaracaoParametros is given the Command itself instead of a ListDictionary.
        ' Its text becomes the start of CommandText, and the DELETE statement is appended after it
        ' on the next step.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        'Atribui a clausula WHERE da chave primaria
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order for insert and update, which is the column order of ColumnNames.
    ''' Adding a column means appending its Parameter here. Otherwise the INSERT column list and
    ''' placeholders built from this collection leave it out.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Each Parameters property is read anew at this point, so the command gets the objects
        ' that CriaADODBAParameter returns for this call.
        cmd.Parameters.Append(Parameters.Tipo_ct)
        cmd.Parameters.Append(Parameters.Num_ct)
        cmd.Parameters.Append(Parameters.Inscricao_ct)
        cmd.Parameters.Append(Parameters.Apresentar_ct)
        cmd.Parameters.Append(Parameters.Empresa_ct)
        cmd.Parameters.Append(Parameters.ProdUnid_ct)
        cmd.Parameters.Append(Parameters.NumPerUnid_ct)
        cmd.Parameters.Append(Parameters.UsrCad_ct)
        cmd.Parameters.Append(Parameters.DataCad_ct)
        cmd.Parameters.Append(Parameters.RespFixo_ct)
        cmd.Parameters.Append(Parameters.Anexos_ct)
        cmd.Parameters.Append(Parameters.Descr_ct)
        cmd.Parameters.Append(Parameters.NomeTitular_ct)
        cmd.Parameters.Append(Parameters.EmpresaBanco_ct)
        cmd.Parameters.Append(Parameters.NumeroBanco_ct)
        cmd.Parameters.Append(Parameters.ContaBanco_ct)

    End Sub

    ''' <summary>
    ''' The composite key is Num_ct then Tipo_ct. Both Delete overloads and LoadByPrimaryKey supply
    ''' exactly these two values.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_ct", "Tipo_ct"}
    End Function


    ''' <summary>
    ''' Item moves the cursor by rewinding and then stepping forward one row at a time, so the
    ''' cost grows with Index. An Index at or beyond RowCount steps once for every row after the
    ''' first, which leaves the cursor on the last row. Zero or a negative Index stays on the
    ''' rewound position. With RowCount = 5, Item(2) makes two MoveNext calls and Item(9) makes
    ''' four.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            ' This loop makes one MoveNext per loaded row after the first, so afterwards
            ' the cursor rests on the last row.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Nothing until Joins is first read. It is then created once and handed to the Query, so later
    ''' reads return the same proxy that the Query already holds.
    ''' </summary>
    Private _joins As _ContaTributo.JoinsProxy = Nothing

    Public ReadOnly Property Joins As _ContaTributo.JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New _ContaTributo.JoinsProxy()
                ' SetJoins runs only inside the Nothing check, so the Query is given the proxy
                ' exactly once for each entity.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Valida dados da tabela ContaTributo
    ''' </summary>
    Private Sub ValidaDados(ByVal objContaTributoInfo As ContaTributoInfo)

        ' Only the not-null check runs. A bare Throw rethrows the caught exception with its
        ' original stack, so callers see the exception raised inside ValidaDadosNotNull.
        Try

            ValidaDadosNotNull(objContaTributoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Valida dados necessários para deletar da tabela ContaTributo
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_ct As Int32, ByVal Tipo_ct As Byte)


    End Sub

    ''' <summary>
    ''' Gathers the names of every missing required field into strMsg and raises a single
    ''' ExceptionValoresInvalidos for all of them, rather than stopping at the first one found.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objContaTributoInfo As ContaTributoInfo)

        Dim strMsg As String = ""

        Try

            ' Worked example: if Inscricao_ct and Descr_ct are Nothing while UsrCad_ct and
            ' DataCad_ct are set, strMsg ends as "Inscricao_ct,Descr_ct,", with a trailing comma,
            ' in the order of these checks.
            If objContaTributoInfo.Inscricao_ct Is Nothing Then strMsg = strMsg + "Inscricao_ct,"
            If objContaTributoInfo.UsrCad_ct Is Nothing Then strMsg = strMsg + "UsrCad_ct,"
            ' DataCad_ct is a value and cannot be tested with Is Nothing, so it is compared with
            ' the fixed literal instead. Its name is added only when the two are equal.
            If objContaTributoInfo.DataCad_ct = "#12:00:00 AM#" Then strMsg = strMsg + "DataCad_ct,"
            If objContaTributoInfo.Descr_ct Is Nothing Then strMsg = strMsg + "Descr_ct,"

            If strMsg <> "" Then
                ' Thrown only when at least one name was collected. The first argument is an empty
                ' string, and the list of names is passed as the second.
                Throw New ExceptionValoresInvalidos("", strMsg)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inclui novo registro 
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContaTributoInfo As ContaTributoInfo)

        ' Acts as insert-or-update on the rows already loaded. If the key from the info object is
        ' found, that row is overwritten in place. If it is not found, or no rows are loaded, a
        ' new row is added first. Nothing is written to the database here.
        Try

            ValidaDados(objContaTributoInfo)

            ' With RowCount at 0 the search is skipped and a row is always added. With rows
            ' loaded, FindByPrimaryKey decides whether the current row is reused.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objContaTributoInfo)

                ' EOF after the search means the key is absent. Otherwise the cursor stays on the
                ' matching row, and every assignment below overwrites it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are written first. On a row that FindByPrimaryKey matched, they only
            ' rewrite the same values.
            Me.Tipo_ct = objContaTributoInfo.Tipo_ct
            Me.Num_ct = objContaTributoInfo.Num_ct
            Me.Inscricao_ct = objContaTributoInfo.Inscricao_ct
            Me.Apresentar_ct = objContaTributoInfo.Apresentar_ct
            Me.Empresa_ct = objContaTributoInfo.Empresa_ct
            Me.ProdUnid_ct = objContaTributoInfo.ProdUnid_ct
            Me.NumPerUnid_ct = objContaTributoInfo.NumPerUnid_ct
            Me.UsrCad_ct = objContaTributoInfo.UsrCad_ct
            Me.DataCad_ct = objContaTributoInfo.DataCad_ct
            Me.RespFixo_ct = objContaTributoInfo.RespFixo_ct
            ' The null state is carried across instead of the value. When the info object's column
            ' is null, the entity column is set null and the typed Anexos_ct getter on the info
            ' object is never called.
            If objContaTributoInfo.IsColumnNull(objContaTributoInfo.ColumnNames().Anexos_ct) Then
                MyBase.SetColumnNull(objContaTributoInfo.ColumnNames().Anexos_ct)
            Else
                Me.Anexos_ct = objContaTributoInfo.Anexos_ct
            End If
            ' Copied directly, because ValidaDados has already rejected an info object whose
            ' Descr_ct is Nothing.
            Me.Descr_ct = objContaTributoInfo.Descr_ct
            ' The next four columns use the same null-preserving copy as Anexos_ct, each keyed by
            ' its ColumnNames constant.
            If objContaTributoInfo.IsColumnNull(objContaTributoInfo.ColumnNames().NomeTitular_ct) Then
                MyBase.SetColumnNull(objContaTributoInfo.ColumnNames().NomeTitular_ct)
            Else
                Me.NomeTitular_ct = objContaTributoInfo.NomeTitular_ct
            End If
            If objContaTributoInfo.IsColumnNull(objContaTributoInfo.ColumnNames().EmpresaBanco_ct) Then
                MyBase.SetColumnNull(objContaTributoInfo.ColumnNames().EmpresaBanco_ct)
            Else
                Me.EmpresaBanco_ct = objContaTributoInfo.EmpresaBanco_ct
            End If
            If objContaTributoInfo.IsColumnNull(objContaTributoInfo.ColumnNames().NumeroBanco_ct) Then
                MyBase.SetColumnNull(objContaTributoInfo.ColumnNames().NumeroBanco_ct)
            Else
                Me.NumeroBanco_ct = objContaTributoInfo.NumeroBanco_ct
            End If
            If objContaTributoInfo.IsColumnNull(objContaTributoInfo.ColumnNames().ContaBanco_ct) Then
                MyBase.SetColumnNull(objContaTributoInfo.ColumnNames().ContaBanco_ct)
            Else
                Me.ContaBanco_ct = objContaTributoInfo.ContaBanco_ct
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Insere novo registro 
    ''' </summary>
    Public Sub Insert(ByVal objContaTributoInfo As ContaTributoInfo)

        ' Validation runs before MyBase.Insert, so an info object that is missing a required field
        ' raises ExceptionValoresInvalidos and the base Insert never runs.
        Try

            ValidaDados(objContaTributoInfo)

            MyBase.Insert(objContaTributoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Altera registro
    ''' </summary>
    Public Sub Alter(ByVal objContaTributoInfo As ContaTributoInfo)


        Try
            ' Same order as Insert: the required fields are checked first and only then does the
            ' base Alter receive the info object.
            ValidaDados(objContaTributoInfo)

            MyBase.Alter(objContaTributoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deleta um registro da tabela ContaTributo
    ''' </summary>
    Public Sub Delete(ByVal Num_ct As Global.System.Int32, ByVal Tipo_ct As Global.System.Byte)


        Try
            ' Builds an info object that carries only the two key values and passes it to the
            ' other overload. Every other field of that object keeps its default.
            ValidaDELETE(Num_ct, Tipo_ct)

            Dim objContaTributoInfo As ContaTributoInfo

            objContaTributoInfo = New ContaTributoInfo()

            objContaTributoInfo.Tipo_ct = Tipo_ct
            objContaTributoInfo.Num_ct = Num_ct

            ' Calls Delete(ContaTributoInfo), so the base delete and the cleanup of loaded rows
            ' are the same for both overloads.
            Delete(objContaTributoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deleta um registro da tabela ContaTributo
    ''' </summary>
    Public Sub Delete(ByVal objContaTributoInfo As ContaTributoInfo)


        Dim objContaTributo As ContaTributo

        objContaTributo = New ContaTributo()

        Try
            ValidaDELETE(objContaTributoInfo.Num_ct, objContaTributoInfo.Tipo_ct)

            ' The base delete runs before anything is done to the loaded rows. If it throws, the
            ' rethrow leaves the in-memory rows untouched.
            MyBase.Delete(objContaTributoInfo)

            ' With nothing loaded there is nothing to clean up, so only the base delete takes
            ' effect.
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objContaTributoI As ContaTributoInfo
                ' A fresh info object holding just Tipo_ct and Num_ct is built for the search,
                ' matching what FindByPrimaryKey needs for the composite key.
                objContaTributoI = New ContaTributoInfo()
                objContaTributoI.Tipo_ct = objContaTributoInfo.Tipo_ct
                objContaTributoI.Num_ct = objContaTributoInfo.Num_ct
                MyBase.FindByPrimaryKey(objContaTributoI)
                ' Only a row that was found is removed. If the key was not among the loaded rows,
                ' EOF skips the removal and only the position is restored.
                If Not Me.DefaultView.EOF Then
                    ' The current view row is deleted and then accepted, so the loaded rows drop
                    ' the key that was just deleted through the base.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, so the caller's cursor and filter come back
                ' either way.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Retorno um InfoClass preenchidos com os dados corrente da tabela
    ''' </summary>
    Public Function GetInfoData() As ContaTributoInfo

        ' Copies the current row into a new ContaTributoInfo. On BOF or EOF the new object is
        ' returned with no fields assigned.
        Dim objContaTributoInfo As ContaTributoInfo

        objContaTributoInfo = New ContaTributoInfo()

        ' Because of AndAlso, a cursor sitting on BOF or on EOF fails this check.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objContaTributoInfo.Tipo_ct = Me.Tipo_ct
            objContaTributoInfo.Num_ct = Me.Num_ct
            objContaTributoInfo.Inscricao_ct = Me.Inscricao_ct
            objContaTributoInfo.Apresentar_ct = Me.Apresentar_ct
            objContaTributoInfo.Empresa_ct = Me.Empresa_ct
            objContaTributoInfo.ProdUnid_ct = Me.ProdUnid_ct
            objContaTributoInfo.NumPerUnid_ct = Me.NumPerUnid_ct
            objContaTributoInfo.UsrCad_ct = Me.UsrCad_ct
            objContaTributoInfo.DataCad_ct = Me.DataCad_ct
            objContaTributoInfo.RespFixo_ct = Me.RespFixo_ct
            ' The five nullable columns are copied only when not null. For a null column the info
            ' object keeps its own default, and the typed getter, which would read the null, is
            ' not called.
            If Not MyBase.IsColumnNull("Anexos_ct") Then
                objContaTributoInfo.Anexos_ct = Me.Anexos_ct
            End If
            objContaTributoInfo.Descr_ct = Me.Descr_ct
            If Not MyBase.IsColumnNull("NomeTitular_ct") Then
                objContaTributoInfo.NomeTitular_ct = Me.NomeTitular_ct
            End If
            If Not MyBase.IsColumnNull("EmpresaBanco_ct") Then
                objContaTributoInfo.EmpresaBanco_ct = Me.EmpresaBanco_ct
            End If
            If Not MyBase.IsColumnNull("NumeroBanco_ct") Then
                objContaTributoInfo.NumeroBanco_ct = Me.NumeroBanco_ct
            End If
            If Not MyBase.IsColumnNull("ContaBanco_ct") Then
                objContaTributoInfo.ContaBanco_ct = Me.ContaBanco_ct
            End If
        End If

        Return objContaTributoInfo

    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access, giving the "@" name, the SqlDbType
    ''' and a size. Size 0 is used for fixed-width types. VarChar entries give their length.
    ''' GetInsertCommand strips the "@" to get the column name, so each name must equal its column.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Tipo_ct() As Parameter
            Get
                ' TinyInt for a key column. The same Parameter source is used by LoadByPrimaryKey,
                ' GetDeleteCommand and the where, aggregate and join tear-offs.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ct", _
                                                     SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ct", _
                                                     SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Inscricao_ct() As Parameter
            Get
                ' Length 30 for Inscricao_ct. Any change in column width belongs here, since every
                ' insert, update and where parameter for this column comes from this one entry.
                Return UAUADODBUtil.CriaADODBAParameter("@Inscricao_ct", _
                                                     SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Apresentar_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Apresentar_ct", _
                                                     SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ct", _
                                                     SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ProdUnid_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ProdUnid_ct", _
                                                     SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumPerUnid_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPerUnid_ct", _
                                                     SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_ct() As Parameter
            Get
                ' VarChar with size 8 for UsrCad_ct, the shortest text column in this table.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ct", _
                                                     SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_ct() As Parameter
            Get
                ' DateTime with size 0, like the other fixed-width types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ct", _
                                                     SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property RespFixo_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RespFixo_ct", _
                                                     SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ct", _
                                                     SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descr_ct() As Parameter
            Get
                ' Length 250 for Descr_ct, the widest text column here.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_ct", _
                                                     SqlDbType.VarChar, 250)
            End Get
        End Property
        Public Shared ReadOnly Property NomeTitular_ct() As Parameter
            Get
                ' Length 150 for NomeTitular_ct.
                Return UAUADODBUtil.CriaADODBAParameter("@NomeTitular_ct", _
                                                     SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaBanco_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaBanco_ct", _
                                                     SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroBanco_ct() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_ct", _
                                                     SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ContaBanco_ct() As Parameter
            Get
                ' Length 20 for ContaBanco_ct, the last parameter that CreateParameters appends.
                Return UAUADODBUtil.CriaADODBAParameter("@ContaBanco_ct", _
                                                     SqlDbType.VarChar, 20)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Exposes to COM, through the VB ComClass attribute, the same names that ColumnNames holds as
    ''' constants. ColumnNames itself is marked ComVisible(False). Instances come from
    ''' ColumnNamesCOM.
    ''' </summary>
    <ComClass()> _
    Public Class ContaTributoColumnNames

        Public ReadOnly Property Tipo_ct() As String
            Get
                Return _ContaTributo.ColumnNames.Tipo_ct
            End Get
        End Property

        Public ReadOnly Property Num_ct() As String
            Get
                Return _ContaTributo.ColumnNames.Num_ct
            End Get
        End Property

        Public ReadOnly Property Inscricao_ct() As String
            Get
                Return _ContaTributo.ColumnNames.Inscricao_ct
            End Get
        End Property

        Public ReadOnly Property Apresentar_ct() As String
            Get
                Return _ContaTributo.ColumnNames.Apresentar_ct
            End Get
        End Property

        Public ReadOnly Property Empresa_ct() As String
            Get
                Return _ContaTributo.ColumnNames.Empresa_ct
            End Get
        End Property

        Public ReadOnly Property ProdUnid_ct() As String
            Get
                Return _ContaTributo.ColumnNames.ProdUnid_ct
            End Get
        End Property

        Public ReadOnly Property NumPerUnid_ct() As String
            Get
                Return _ContaTributo.ColumnNames.NumPerUnid_ct
            End Get
        End Property

        Public ReadOnly Property UsrCad_ct() As String
            Get
                Return _ContaTributo.ColumnNames.UsrCad_ct
            End Get
        End Property

        Public ReadOnly Property DataCad_ct() As String
            Get
                Return _ContaTributo.ColumnNames.DataCad_ct
            End Get
        End Property

        Public ReadOnly Property RespFixo_ct() As String
            Get
                Return _ContaTributo.ColumnNames.RespFixo_ct
            End Get
        End Property

        Public ReadOnly Property Anexos_ct() As String
            Get
                Return _ContaTributo.ColumnNames.Anexos_ct
            End Get
        End Property

        Public ReadOnly Property Descr_ct() As String
            Get
                Return _ContaTributo.ColumnNames.Descr_ct
            End Get
        End Property

        Public ReadOnly Property NomeTitular_ct() As String
            Get
                Return _ContaTributo.ColumnNames.NomeTitular_ct
            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_ct() As String
            Get
                Return _ContaTributo.ColumnNames.EmpresaBanco_ct
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ct() As String
            Get
                Return _ContaTributo.ColumnNames.NumeroBanco_ct
            End Get
        End Property

        Public ReadOnly Property ContaBanco_ct() As String
            Get
                Return _ContaTributo.ColumnNames.ContaBanco_ct
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The column-name strings used by IsColumnNull, SetColumnNull, the where, aggregate and join
    ''' tear-offs and the COM wrapper. Each value must match the table column and the "@" parameter
    ''' name without its prefix.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Tipo_ct As String = "Tipo_ct"
        Public Const Num_ct As String = "Num_ct"
        Public Const Inscricao_ct As String = "Inscricao_ct"
        Public Const Apresentar_ct As String = "Apresentar_ct"
        Public Const Empresa_ct As String = "Empresa_ct"
        Public Const ProdUnid_ct As String = "ProdUnid_ct"
        Public Const NumPerUnid_ct As String = "NumPerUnid_ct"
        Public Const UsrCad_ct As String = "UsrCad_ct"
        Public Const DataCad_ct As String = "DataCad_ct"
        Public Const RespFixo_ct As String = "RespFixo_ct"
        Public Const Anexos_ct As String = "Anexos_ct"
        Public Const Descr_ct As String = "Descr_ct"
        Public Const NomeTitular_ct As String = "NomeTitular_ct"
        Public Const EmpresaBanco_ct As String = "EmpresaBanco_ct"
        Public Const NumeroBanco_ct As String = "NumeroBanco_ct"
        Public Const ContaBanco_ct As String = "ContaBanco_ct"
    End Class


#Region "ContaTributo Where"

    ''' <summary>
    ''' Private holder for the Field slots. All start as Nothing. What GetField does with a slot is
    ''' up to the base.
    ''' </summary>
    Private Class MyFields

        Public Property Tipo_ct As Field


        Public Property Num_ct As Field


        Public Property Inscricao_ct As Field


        Public Property Apresentar_ct As Field


        Public Property Empresa_ct As Field


        Public Property ProdUnid_ct As Field


        Public Property NumPerUnid_ct As Field


        Public Property UsrCad_ct As Field


        Public Property DataCad_ct As Field


        Public Property RespFixo_ct As Field


        Public Property Anexos_ct As Field


        Public Property Descr_ct As Field


        Public Property NomeTitular_ct As Field


        Public Property EmpresaBanco_ct As Field


        Public Property NumeroBanco_ct As Field


        Public Property ContaBanco_ct As Field

    End Class

    ''' <summary>
    ''' Builds equality where conditions on this entity's Query. Each column property caches the
    ''' first WhereParameter it gets from the tear-off, so reading Where.Num_ct twice registers one
    ''' condition. WhereClauseReset clears those caches together with the Query's where list.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then kept. Unlike the cached column properties, each read of a
        ''' column on the tear-off registers a new condition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Every column property here creates a WhereParameter with Operand.Equal and adds it to
        ''' the entity's Query at once. Example: reading TearOff.Num_ct twice adds two Num_ct
        ''' conditions, while Where.Num_ct twice adds one.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Tipo_ct() As WhereParameter
                Get
                    ' The WhereParameter pairs the column name with its typed Parameter, so the
                    ' condition carries the same SQL type and size as inserts and updates.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ct, Parameters.Tipo_ct, WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, which comes from the constructor
                    ' as "ContaTributo".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ct, Parameters.Num_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Inscricao_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Inscricao_ct, Parameters.Inscricao_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Apresentar_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Apresentar_ct, Parameters.Apresentar_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ct, Parameters.Empresa_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdUnid_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProdUnid_ct, Parameters.ProdUnid_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPerUnid_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPerUnid_ct, Parameters.NumPerUnid_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ct, Parameters.UsrCad_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ct, Parameters.DataCad_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RespFixo_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RespFixo_ct, Parameters.RespFixo_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ct, Parameters.Anexos_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ct, Parameters.Descr_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeTitular_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeTitular_ct, Parameters.NomeTitular_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaBanco_ct, Parameters.EmpresaBanco_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroBanco_ct, Parameters.NumeroBanco_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_ct() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaBanco_ct, Parameters.ContaBanco_ct, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause. Its private _entity field is reached through this reference,
            ''' which works because the tear-off class is nested inside WhereClause.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read asks the tear-off and caches the result. Later reads return the cached
        ''' object, so the condition is added to the Query only once until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Tipo_ct() As WhereParameter
            Get
                If _Tipo_ct_W Is Nothing Then
                    _Tipo_ct_W = TearOff.Tipo_ct
                End If
                Return _Tipo_ct_W
            End Get
        End Property

        Public ReadOnly Property Num_ct() As WhereParameter
            Get
                If _Num_ct_W Is Nothing Then
                    _Num_ct_W = TearOff.Num_ct
                End If
                Return _Num_ct_W
            End Get
        End Property

        Public ReadOnly Property Inscricao_ct() As WhereParameter
            Get
                If _Inscricao_ct_W Is Nothing Then
                    _Inscricao_ct_W = TearOff.Inscricao_ct
                End If
                Return _Inscricao_ct_W
            End Get
        End Property

        Public ReadOnly Property Apresentar_ct() As WhereParameter
            Get
                If _Apresentar_ct_W Is Nothing Then
                    _Apresentar_ct_W = TearOff.Apresentar_ct
                End If
                Return _Apresentar_ct_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ct() As WhereParameter
            Get
                If _Empresa_ct_W Is Nothing Then
                    _Empresa_ct_W = TearOff.Empresa_ct
                End If
                Return _Empresa_ct_W
            End Get
        End Property

        Public ReadOnly Property ProdUnid_ct() As WhereParameter
            Get
                If _ProdUnid_ct_W Is Nothing Then
                    _ProdUnid_ct_W = TearOff.ProdUnid_ct
                End If
                Return _ProdUnid_ct_W
            End Get
        End Property

        Public ReadOnly Property NumPerUnid_ct() As WhereParameter
            Get
                If _NumPerUnid_ct_W Is Nothing Then
                    _NumPerUnid_ct_W = TearOff.NumPerUnid_ct
                End If
                Return _NumPerUnid_ct_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ct() As WhereParameter
            Get
                If _UsrCad_ct_W Is Nothing Then
                    _UsrCad_ct_W = TearOff.UsrCad_ct
                End If
                Return _UsrCad_ct_W
            End Get
        End Property

        ''' <summary>
        ''' DataCad_ct gets a DateTime-typed WhereParameter from the tear-off and keeps it the same
        ''' way as the other columns.
        ''' </summary>
        Public ReadOnly Property DataCad_ct() As WhereParameter
            Get
                If _DataCad_ct_W Is Nothing Then
                    _DataCad_ct_W = TearOff.DataCad_ct
                End If
                Return _DataCad_ct_W
            End Get
        End Property

        Public ReadOnly Property RespFixo_ct() As WhereParameter
            Get
                If _RespFixo_ct_W Is Nothing Then
                    _RespFixo_ct_W = TearOff.RespFixo_ct
                End If
                Return _RespFixo_ct_W
            End Get
        End Property

        Public ReadOnly Property Anexos_ct() As WhereParameter
            Get
                If _Anexos_ct_W Is Nothing Then
                    _Anexos_ct_W = TearOff.Anexos_ct
                End If
                Return _Anexos_ct_W
            End Get
        End Property

        Public ReadOnly Property Descr_ct() As WhereParameter
            Get
                If _Descr_ct_W Is Nothing Then
                    _Descr_ct_W = TearOff.Descr_ct
                End If
                Return _Descr_ct_W
            End Get
        End Property

        Public ReadOnly Property NomeTitular_ct() As WhereParameter
            Get
                If _NomeTitular_ct_W Is Nothing Then
                    _NomeTitular_ct_W = TearOff.NomeTitular_ct
                End If
                Return _NomeTitular_ct_W
            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_ct() As WhereParameter
            Get
                If _EmpresaBanco_ct_W Is Nothing Then
                    _EmpresaBanco_ct_W = TearOff.EmpresaBanco_ct
                End If
                Return _EmpresaBanco_ct_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ct() As WhereParameter
            Get
                If _NumeroBanco_ct_W Is Nothing Then
                    _NumeroBanco_ct_W = TearOff.NumeroBanco_ct
                End If
                Return _NumeroBanco_ct_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached column, with the same first-read behaviour as Tipo_ct above.
        ''' </summary>
        Public ReadOnly Property ContaBanco_ct() As WhereParameter
            Get
                If _ContaBanco_ct_W Is Nothing Then
                    _ContaBanco_ct_W = TearOff.ContaBanco_ct
                End If
                Return _ContaBanco_ct_W
            End Get
        End Property

        ''' <summary>
        ''' Both the cached fields and the Query's where list must be cleared. Resetting only the
        ''' fields would leave old conditions in the Query. Flushing only the Query would leave
        ''' these properties returning parameters the Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Tipo_ct_W = Nothing
            _Num_ct_W = Nothing
            _Inscricao_ct_W = Nothing
            _Apresentar_ct_W = Nothing
            _Empresa_ct_W = Nothing
            _ProdUnid_ct_W = Nothing
            _NumPerUnid_ct_W = Nothing
            _UsrCad_ct_W = Nothing
            _DataCad_ct_W = Nothing
            _RespFixo_ct_W = Nothing
            _Anexos_ct_W = Nothing
            _Descr_ct_W = Nothing
            _NomeTitular_ct_W = Nothing
            _EmpresaBanco_ct_W = Nothing
            _NumeroBanco_ct_W = Nothing
            _ContaBanco_ct_W = Nothing
            ' FlushWhereParameters acts on the whole Query, so conditions added directly through
            ' TearOff are removed as well.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Tipo_ct_W As WhereParameter = Nothing
        Private _Num_ct_W As WhereParameter = Nothing
        Private _Inscricao_ct_W As WhereParameter = Nothing
        Private _Apresentar_ct_W As WhereParameter = Nothing
        Private _Empresa_ct_W As WhereParameter = Nothing
        Private _ProdUnid_ct_W As WhereParameter = Nothing
        Private _NumPerUnid_ct_W As WhereParameter = Nothing
        Private _UsrCad_ct_W As WhereParameter = Nothing
        Private _DataCad_ct_W As WhereParameter = Nothing
        Private _RespFixo_ct_W As WhereParameter = Nothing
        Private _Anexos_ct_W As WhereParameter = Nothing
        Private _Descr_ct_W As WhereParameter = Nothing
        Private _NomeTitular_ct_W As WhereParameter = Nothing
        Private _EmpresaBanco_ct_W As WhereParameter = Nothing
        Private _NumeroBanco_ct_W As WhereParameter = Nothing
        Private _ContaBanco_ct_W As WhereParameter = Nothing
        ''' <summary>
        ''' Set once by the constructor and used by the tear-off to reach Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class

#End Region

#Region "ContaTributo Aggregates"

    ''' <summary>
    ''' Same structure as WhereClause, but it builds AggregateParameters. Column properties cache
    ''' their first parameter, the tear-off adds a new one on every read, and AggregateClauseReset
    ''' clears both.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Tipo_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ct, Parameters.Tipo_ct)
                    ' Unlike the where tear-off, no QuerySource is passed. The AggregateParameter
                    ' is added to the Query with only its column name and typed Parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ct, Parameters.Num_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Inscricao_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Inscricao_ct, Parameters.Inscricao_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Apresentar_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Apresentar_ct, Parameters.Apresentar_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ct, Parameters.Empresa_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProdUnid_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdUnid_ct, Parameters.ProdUnid_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPerUnid_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerUnid_ct, Parameters.NumPerUnid_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ct, Parameters.UsrCad_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ct, Parameters.DataCad_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RespFixo_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RespFixo_ct, Parameters.RespFixo_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ct, Parameters.Anexos_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ct, Parameters.Descr_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeTitular_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeTitular_ct, Parameters.NomeTitular_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaBanco_ct, Parameters.EmpresaBanco_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroBanco_ct, Parameters.NumeroBanco_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_ct() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaBanco_ct, Parameters.ContaBanco_ct)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning AggregateClause, through which the tear-off reaches the entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached on first read, so Aggregate.Tipo_ct adds one AggregateParameter however often it
        ''' is read, until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Tipo_ct() As AggregateParameter
            Get
                If _Tipo_ct_W Is Nothing Then
                    _Tipo_ct_W = TearOff.Tipo_ct
                End If
                Return _Tipo_ct_W
            End Get
        End Property

        Public ReadOnly Property Num_ct() As AggregateParameter
            Get
                If _Num_ct_W Is Nothing Then
                    _Num_ct_W = TearOff.Num_ct
                End If
                Return _Num_ct_W
            End Get
        End Property

        Public ReadOnly Property Inscricao_ct() As AggregateParameter
            Get
                If _Inscricao_ct_W Is Nothing Then
                    _Inscricao_ct_W = TearOff.Inscricao_ct
                End If
                Return _Inscricao_ct_W
            End Get
        End Property

        Public ReadOnly Property Apresentar_ct() As AggregateParameter
            Get
                If _Apresentar_ct_W Is Nothing Then
                    _Apresentar_ct_W = TearOff.Apresentar_ct
                End If
                Return _Apresentar_ct_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ct() As AggregateParameter
            Get
                If _Empresa_ct_W Is Nothing Then
                    _Empresa_ct_W = TearOff.Empresa_ct
                End If
                Return _Empresa_ct_W
            End Get
        End Property

        Public ReadOnly Property ProdUnid_ct() As AggregateParameter
            Get
                If _ProdUnid_ct_W Is Nothing Then
                    _ProdUnid_ct_W = TearOff.ProdUnid_ct
                End If
                Return _ProdUnid_ct_W
            End Get
        End Property

        Public ReadOnly Property NumPerUnid_ct() As AggregateParameter
            Get
                If _NumPerUnid_ct_W Is Nothing Then
                    _NumPerUnid_ct_W = TearOff.NumPerUnid_ct
                End If
                Return _NumPerUnid_ct_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ct() As AggregateParameter
            Get
                If _UsrCad_ct_W Is Nothing Then
                    _UsrCad_ct_W = TearOff.UsrCad_ct
                End If
                Return _UsrCad_ct_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ct() As AggregateParameter
            Get
                If _DataCad_ct_W Is Nothing Then
                    _DataCad_ct_W = TearOff.DataCad_ct
                End If
                Return _DataCad_ct_W
            End Get
        End Property

        Public ReadOnly Property RespFixo_ct() As AggregateParameter
            Get
                If _RespFixo_ct_W Is Nothing Then
                    _RespFixo_ct_W = TearOff.RespFixo_ct
                End If
                Return _RespFixo_ct_W
            End Get
        End Property

        Public ReadOnly Property Anexos_ct() As AggregateParameter
            Get
                If _Anexos_ct_W Is Nothing Then
                    _Anexos_ct_W = TearOff.Anexos_ct
                End If
                Return _Anexos_ct_W
            End Get
        End Property

        Public ReadOnly Property Descr_ct() As AggregateParameter
            Get
                If _Descr_ct_W Is Nothing Then
                    _Descr_ct_W = TearOff.Descr_ct
                End If
                Return _Descr_ct_W
            End Get
        End Property

        Public ReadOnly Property NomeTitular_ct() As AggregateParameter
            Get
                If _NomeTitular_ct_W Is Nothing Then
                    _NomeTitular_ct_W = TearOff.NomeTitular_ct
                End If
                Return _NomeTitular_ct_W
            End Get
        End Property

        Public ReadOnly Property EmpresaBanco_ct() As AggregateParameter
            Get
                If _EmpresaBanco_ct_W Is Nothing Then
                    _EmpresaBanco_ct_W = TearOff.EmpresaBanco_ct
                End If
                Return _EmpresaBanco_ct_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ct() As AggregateParameter
            Get
                If _NumeroBanco_ct_W Is Nothing Then
                    _NumeroBanco_ct_W = TearOff.NumeroBanco_ct
                End If
                Return _NumeroBanco_ct_W
            End Get
        End Property

        Public ReadOnly Property ContaBanco_ct() As AggregateParameter
            Get
                If _ContaBanco_ct_W Is Nothing Then
                    _ContaBanco_ct_W = TearOff.ContaBanco_ct
                End If
                Return _ContaBanco_ct_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached aggregate field and then flushes the Query's aggregate list, the
        ''' same pair of steps as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Tipo_ct_W = Nothing
            _Num_ct_W = Nothing
            _Inscricao_ct_W = Nothing
            _Apresentar_ct_W = Nothing
            _Empresa_ct_W = Nothing
            _ProdUnid_ct_W = Nothing
            _NumPerUnid_ct_W = Nothing
            _UsrCad_ct_W = Nothing
            _DataCad_ct_W = Nothing
            _RespFixo_ct_W = Nothing
            _Anexos_ct_W = Nothing
            _Descr_ct_W = Nothing
            _NomeTitular_ct_W = Nothing
            _EmpresaBanco_ct_W = Nothing
            _NumeroBanco_ct_W = Nothing
            _ContaBanco_ct_W = Nothing
            ' This flush empties the Query's aggregate list, including parameters that were added
            ' through TearOff directly.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Tipo_ct_W As AggregateParameter = Nothing
        Private _Num_ct_W As AggregateParameter = Nothing
        Private _Inscricao_ct_W As AggregateParameter = Nothing
        Private _Apresentar_ct_W As AggregateParameter = Nothing
        Private _Empresa_ct_W As AggregateParameter = Nothing
        Private _ProdUnid_ct_W As AggregateParameter = Nothing
        Private _NumPerUnid_ct_W As AggregateParameter = Nothing
        Private _UsrCad_ct_W As AggregateParameter = Nothing
        Private _DataCad_ct_W As AggregateParameter = Nothing
        Private _RespFixo_ct_W As AggregateParameter = Nothing
        Private _Anexos_ct_W As AggregateParameter = Nothing
        Private _Descr_ct_W As AggregateParameter = Nothing
        Private _NomeTitular_ct_W As AggregateParameter = Nothing
        Private _EmpresaBanco_ct_W As AggregateParameter = Nothing
        Private _NumeroBanco_ct_W As AggregateParameter = Nothing
        Private _ContaBanco_ct_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class

#End Region

#Region "ContaTributo Join Classe"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins proxy. Conditions live in that shared JoinParameter,
    ''' keyed by column text, while the _J fields cache them only for this wrapper object.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built over the JoinParameter itself, not over this wrapper, so every
        ''' wrapper for the same alias reaches the same JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the JoinParameter. Result columns belong to the joined alias, not to this
        ''' wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns. The join conditions stay until ClearJoinConditions runs.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This clears the conditions on the shared JoinParameter, so every wrapper over it
        ''' sees an empty list. The per-column fields on this wrapper are also set back to
        ''' Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Tipo_ct_J = Nothing
            Me._Num_ct_J = Nothing
            Me._Inscricao_ct_J = Nothing
            Me._Apresentar_ct_J = Nothing
            Me._Empresa_ct_J = Nothing
            Me._ProdUnid_ct_J = Nothing
            Me._NumPerUnid_ct_J = Nothing
            Me._UsrCad_ct_J = Nothing
            Me._DataCad_ct_J = Nothing
            Me._RespFixo_ct_J = Nothing
            Me._Anexos_ct_J = Nothing
            Me._Descr_ct_J = Nothing
            Me._NomeTitular_ct_J = Nothing
            Me._EmpresaBanco_ct_J = Nothing
            Me._NumeroBanco_ct_J = Nothing
            Me._ContaBanco_ct_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the lookup key for a join condition from the column and, if given, the alias
        ''' of another joined clause. When a condition with that key already exists, the
        ''' existing condition is returned unchanged. The new JoinCondition is created with the
        ''' given operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As Parameter, _
                                         Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            ' Worked example: with FromJoinClause Nothing and parameter "@Num_ct" the key is
            ' "Num_ct", the same key the tear-off's Num_ct uses, so both return one shared
            ' condition. With a FromJoinClause whose JoinedAlias is "B" the key is "[B].[Num_ct]".
            Dim JoinFromTable As String
            If FromJoinClause Is Nothing Then
                JoinFromTable = ColumnParameter.Name.Replace("@", "")
            Else
                JoinFromTable = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If


            ' Only the key is checked. If a condition already exists under that key, a different
            ' Operand given in this call is not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(JoinFromTable) Then
                Return Me._joinparameter.JoinConditions(JoinFromTable)
            Else

                ' The new condition gets an empty string and Nothing in the last two places, where
                ' the tear-off conditions pass "ContaTributo". It is added to the JoinParameter
                ' before being returned.
                Dim JClause As New Talledex.UAU.DAL.JoinCondition(JoinFromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JClause)

                Return JClause

            End If

        End Function


        ''' <summary>
        ''' The first read takes the condition from the tear-off and caches it on this wrapper. The
        ''' tear-off itself already avoids duplicates through the ContainsKey check.
        ''' </summary>
        Public ReadOnly Property Tipo_ct() As JoinCondition
            Get
                If _Tipo_ct_J Is Nothing Then
                    _Tipo_ct_J = TearOff.Tipo_ct
                End If
                Return _Tipo_ct_J
            End Get
        End Property
        Public ReadOnly Property Num_ct() As JoinCondition
            Get
                If _Num_ct_J Is Nothing Then
                    _Num_ct_J = TearOff.Num_ct
                End If
                Return _Num_ct_J
            End Get
        End Property
        Public ReadOnly Property Inscricao_ct() As JoinCondition
            Get
                If _Inscricao_ct_J Is Nothing Then
                    _Inscricao_ct_J = TearOff.Inscricao_ct
                End If
                Return _Inscricao_ct_J
            End Get
        End Property
        Public ReadOnly Property Apresentar_ct() As JoinCondition
            Get
                If _Apresentar_ct_J Is Nothing Then
                    _Apresentar_ct_J = TearOff.Apresentar_ct
                End If
                Return _Apresentar_ct_J
            End Get
        End Property
        Public ReadOnly Property Empresa_ct() As JoinCondition
            Get
                If _Empresa_ct_J Is Nothing Then
                    _Empresa_ct_J = TearOff.Empresa_ct
                End If
                Return _Empresa_ct_J
            End Get
        End Property
        Public ReadOnly Property ProdUnid_ct() As JoinCondition
            Get
                If _ProdUnid_ct_J Is Nothing Then
                    _ProdUnid_ct_J = TearOff.ProdUnid_ct
                End If
                Return _ProdUnid_ct_J
            End Get
        End Property
        Public ReadOnly Property NumPerUnid_ct() As JoinCondition
            Get
                If _NumPerUnid_ct_J Is Nothing Then
                    _NumPerUnid_ct_J = TearOff.NumPerUnid_ct
                End If
                Return _NumPerUnid_ct_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_ct() As JoinCondition
            Get
                If _UsrCad_ct_J Is Nothing Then
                    _UsrCad_ct_J = TearOff.UsrCad_ct
                End If
                Return _UsrCad_ct_J
            End Get
        End Property
        Public ReadOnly Property DataCad_ct() As JoinCondition
            Get
                If _DataCad_ct_J Is Nothing Then
                    _DataCad_ct_J = TearOff.DataCad_ct
                End If
                Return _DataCad_ct_J
            End Get
        End Property
        Public ReadOnly Property RespFixo_ct() As JoinCondition
            Get
                If _RespFixo_ct_J Is Nothing Then
                    _RespFixo_ct_J = TearOff.RespFixo_ct
                End If
                Return _RespFixo_ct_J
            End Get
        End Property
        Public ReadOnly Property Anexos_ct() As JoinCondition
            Get
                If _Anexos_ct_J Is Nothing Then
                    _Anexos_ct_J = TearOff.Anexos_ct
                End If
                Return _Anexos_ct_J
            End Get
        End Property
        Public ReadOnly Property Descr_ct() As JoinCondition
            Get
                If _Descr_ct_J Is Nothing Then
                    _Descr_ct_J = TearOff.Descr_ct
                End If
                Return _Descr_ct_J
            End Get
        End Property
        Public ReadOnly Property NomeTitular_ct() As JoinCondition
            Get
                If _NomeTitular_ct_J Is Nothing Then
                    _NomeTitular_ct_J = TearOff.NomeTitular_ct
                End If
                Return _NomeTitular_ct_J
            End Get
        End Property
        Public ReadOnly Property EmpresaBanco_ct() As JoinCondition
            Get
                If _EmpresaBanco_ct_J Is Nothing Then
                    _EmpresaBanco_ct_J = TearOff.EmpresaBanco_ct
                End If
                Return _EmpresaBanco_ct_J
            End Get
        End Property
        Public ReadOnly Property NumeroBanco_ct() As JoinCondition
            Get
                If _NumeroBanco_ct_J Is Nothing Then
                    _NumeroBanco_ct_J = TearOff.NumeroBanco_ct
                End If
                Return _NumeroBanco_ct_J
            End Get
        End Property
        Public ReadOnly Property ContaBanco_ct() As JoinCondition
            Get
                If _ContaBanco_ct_J Is Nothing Then
                    _ContaBanco_ct_J = TearOff.ContaBanco_ct
                End If
                Return _ContaBanco_ct_J
            End Get
        End Property

        Private _Tipo_ct_J As JoinCondition = Nothing
        Private _Num_ct_J As JoinCondition = Nothing
        Private _Inscricao_ct_J As JoinCondition = Nothing
        Private _Apresentar_ct_J As JoinCondition = Nothing
        Private _Empresa_ct_J As JoinCondition = Nothing
        Private _ProdUnid_ct_J As JoinCondition = Nothing
        Private _NumPerUnid_ct_J As JoinCondition = Nothing
        Private _UsrCad_ct_J As JoinCondition = Nothing
        Private _DataCad_ct_J As JoinCondition = Nothing
        Private _RespFixo_ct_J As JoinCondition = Nothing
        Private _Anexos_ct_J As JoinCondition = Nothing
        Private _Descr_ct_J As JoinCondition = Nothing
        Private _NomeTitular_ct_J As JoinCondition = Nothing
        Private _EmpresaBanco_ct_J As JoinCondition = Nothing
        Private _NumeroBanco_ct_J As JoinCondition = Nothing
        Private _ContaBanco_ct_J As JoinCondition = Nothing
        ''' <summary>
        ''' The shared join state. ClearJoinConditions empties its condition list, which every
        ''' wrapper over the same JoinParameter sees.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter


        ''' <summary>
        ''' Get-or-create for each column. If JoinConditions already holds the column name, that
        ''' condition is returned; otherwise an Equal condition tagged with "ContaTributo" is
        ''' created and added. Repeated reads therefore never duplicate a column, unlike the where
        ''' tear-off.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Tipo_ct() As JoinCondition
                Get
                    ' The key is the bare column name from ColumnNames, the same form
                    ' AddJoinCondition builds when FromJoinClause is Nothing.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.Tipo_ct)
                    Else
                        ' Operand.Equal is fixed for conditions made here. A different operand has
                        ' to come through JoinClause.AddJoinCondition.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Tipo_ct, Parameters.Tipo_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Num_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.Num_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_ct, Parameters.Num_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Inscricao_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Inscricao_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.Inscricao_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Inscricao_ct, Parameters.Inscricao_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Apresentar_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Apresentar_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.Apresentar_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Apresentar_ct, Parameters.Apresentar_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Empresa_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.Empresa_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_ct, Parameters.Empresa_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property ProdUnid_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProdUnid_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.ProdUnid_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.ProdUnid_ct, Parameters.ProdUnid_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumPerUnid_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPerUnid_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumPerUnid_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumPerUnid_ct, Parameters.NumPerUnid_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property UsrCad_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrCad_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ct, Parameters.UsrCad_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property DataCad_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataCad_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_ct, Parameters.DataCad_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property RespFixo_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.RespFixo_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.RespFixo_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.RespFixo_ct, Parameters.RespFixo_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Anexos_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.Anexos_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_ct, Parameters.Anexos_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Descr_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.Descr_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Descr_ct, Parameters.Descr_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NomeTitular_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NomeTitular_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.NomeTitular_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NomeTitular_ct, Parameters.NomeTitular_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property EmpresaBanco_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaBanco_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.EmpresaBanco_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.EmpresaBanco_ct, Parameters.EmpresaBanco_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumeroBanco_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumeroBanco_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumeroBanco_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumeroBanco_ct, Parameters.NumeroBanco_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property ContaBanco_ct() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaBanco_ct) Then
                        Return Me._clause.JoinConditions(ColumnNames.ContaBanco_ct)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.ContaBanco_ct, Parameters.ContaBanco_ct, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ContaTributo")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter passed in by JoinClause. The tear-off reads and adds conditions on
            ''' it directly.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The object given to Query.SetJoins. Looking up an alias gives a JoinClause over the
    ''' JoinParameter stored under that alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on each lookup, so the _J caches do not carry over
                    ' between two reads of Joins("x"). The conditions do carry over, because both
                    ' wrappers share the JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that is not in the list gives Nothing rather than an exception, so
                    ' callers must check for it before reading a column.
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region


End Class
