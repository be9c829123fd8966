' Maps rows of the ProvDescEmp table onto a typed entity built on SqlClientEntity. The constructor
' sets QuerySource, which both load methods use as the table name. LoadAll selects every row.
' LoadByPrimaryKey builds a parameter declaration block from the two Int16 key values, appends a
' SELECT with a WHERE clause supplied by the base class, and hands the text and parameters to
' LoadFromSql. Each column is an overridable property that resolves its slot through GetField with
' the column name and converts through a typed getter or setter of the base class. ColumnNamesCOM
' hands out one lazily created ProvDescEmpColumnNames per instance.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ProvDescEmp
    Inherits SqlClientEntity

    ''' <summary>
    ''' The class is MustInherit, so this constructor runs only as part of building a derived
    ''' entity, and it sets QuerySource before any load method can read it.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name spliced into the SQL text of both load methods. Changing
        ' it changes which table every query reads.
        Me.QuerySource = "ProvDescEmp"
    End Sub

    ''' <summary>
    ''' Passes straight through to the base AddNew. It is declared Overrides without NotOverridable,
    ''' so a derived class can still replace it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql reports for a query over the whole table, with no filter and no
    ''' ordering.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter collection because the statement has no placeholders
        ' to bind.
        Dim parameters As ListDictionary = Nothing

        ' adCmdText makes the string run as literal SQL rather than as a stored procedure or table
        ' name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Both keys are Int16, which matches the types of the CodEmp_PDEmp and CodProvDesc_PDEmp
    ''' properties. Declared Overridable, so a derived entity can change how a single row is
    ''' located.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodEmp_PDEmp As Int16, ByVal CodProvDesc_PDEmp As Int16) As Boolean

        ' The dictionary is keyed by the names held in _ProvDescEmp.Parameters. The same
        ' dictionary feeds both the declaration text built below and the later LoadFromSql call.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Starts empty on purpose. The concatenation two steps below appends this still-empty
        ' value, and the real clause is only assigned afterwards.
        Dim wherePrimaryKey As String = ""

        ' CodEmp_PDEmp is added first and CodProvDesc_PDEmp second. Each name can appear only
        ' once, since ListDictionary.Add throws on a duplicate key.
        parameters.Add(_ProvDescEmp.Parameters.CodEmp_PDEmp, CodEmp_PDEmp)
        parameters.Add(_ProvDescEmp.Parameters.CodProvDesc_PDEmp, CodProvDesc_PDEmp)


        ' The helper's output opens the command text, so the SELECT is appended after whatever
        ' declarations it writes for the two parameters.
        Dim sqlBuilder As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' For example, with QuerySource set to ProvDescEmp this adds "SELECT * FROM [ProvDescEmp]
        ' WHERE " followed by an empty string, so the text ends in WHERE until the clause is
        ' attached. The brackets let the table name go through as a quoted identifier.
        sqlBuilder += "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " + wherePrimaryKey

        ' The clause comes from the base class, not from the two arguments. If this line were
        ' moved above the concatenation, the clause would be appended there and again in the
        ' return, giving it twice.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' This is the point where the WHERE clause actually joins the statement, and the same
        ' parameter dictionary is handed over so that the placeholders in that clause can be
        ' bound.
        Return MyBase.LoadFromSql(sqlBuilder + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function


#Region "Column Names COM"

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call, so any changes made to it are seen by all callers on this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProvDescEmpColumnNames
        ' The check on anb is the only place it is assigned, so the object exists only after the
        ' first call.
        If Me.anb Is Nothing Then
            Me.anb = New ProvDescEmpColumnNames()
        End If

        Return Me.anb
    End Function


#End Region


#Region "Columns Struct"
    ''' <summary>
    ''' Created together with the entity and holds one slot per column. Each property passes its own
    ''' slot, with the matching column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Properties"
    ''' <summary>
    ''' Part of the primary key, with the same Int16 type as the second argument of
    ''' LoadByPrimaryKey. Like every property below, the getter and the setter both resolve the slot
    ''' through GetField and differ only in the typed accessor they call.
    ''' </summary>
    Public Overridable Property CodProvDesc_PDEmp As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_PDEmp, "CodProvDesc_PDEmp"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_PDEmp, "CodProvDesc_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The other primary-key column, set through the first argument of LoadByPrimaryKey. Changing
    ''' this value on a loaded row changes the key that the base class sees.
    ''' </summary>
    Public Overridable Property CodEmp_PDEmp As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_PDEmp, "CodEmp_PDEmp"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_PDEmp, "CodEmp_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. The text passed to GetField must match
    ''' the column name exactly, because it is the only link between the property and the column.
    ''' </summary>
    Public Overridable Property Descricao_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_PDEmp, "Descricao_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_PDEmp, "Descricao_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_PDEmp, "Tipo_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Tipo_PDEmp, "Tipo_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns use GetByte and SetByte. A change in the column's width would need a matching
    ''' change of accessor and property type.
    ''' </summary>
    Public Overridable Property TipoCalculo_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoCalculo_PDEmp, "TipoCalculo_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoCalculo_PDEmp, "TipoCalculo_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property QtdeValor_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.QtdeValor_PDEmp, "QtdeValor_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.QtdeValor_PDEmp, "QtdeValor_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns use GetDouble and SetDouble. This applies here and in PorcDSR_PDEmp,
    ''' ValorLimite_PDEmp and ValorExterno_PDEmp.
    ''' </summary>
    Public Overridable Property Porcentual_PDEmp As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Porcentual_PDEmp, "Porcentual_PDEmp"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.Porcentual_PDEmp, "Porcentual_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property BaseCalculo_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.BaseCalculo_PDEmp, "BaseCalculo_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.BaseCalculo_PDEmp, "BaseCalculo_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property HoraExtraDSR_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HoraExtraDSR_PDEmp, "HoraExtraDSR_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.HoraExtraDSR_PDEmp, "HoraExtraDSR_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property PorcDSR_PDEmp As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcDSR_PDEmp, "PorcDSR_PDEmp"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcDSR_PDEmp, "PorcDSR_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property RAIS_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.RAIS_PDEmp, "RAIS_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.RAIS_PDEmp, "RAIS_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CategDirf_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CategDirf_PDEmp, "CategDirf_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.CategDirf_PDEmp, "CategDirf_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Rescisao_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Rescisao_PDEmp, "Rescisao_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Rescisao_PDEmp, "Rescisao_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Irrf_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Irrf_PDEmp, "Irrf_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Irrf_PDEmp, "Irrf_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Inss_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Inss_PDEmp, "Inss_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Inss_PDEmp, "Inss_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Fgts_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Fgts_PDEmp, "Fgts_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Fgts_PDEmp, "Fgts_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property DecTerceiro_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.DecTerceiro_PDEmp, "DecTerceiro_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.DecTerceiro_PDEmp, "DecTerceiro_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Ferias_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Ferias_PDEmp, "Ferias_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Ferias_PDEmp, "Ferias_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property PensaoAl_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.PensaoAl_PDEmp, "PensaoAl_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.PensaoAl_PDEmp, "PensaoAl_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property ContSindical_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ContSindical_PDEmp, "ContSindical_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.ContSindical_PDEmp, "ContSindical_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property BaseAdtoQuinz_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.BaseAdtoQuinz_PDEmp, "BaseAdtoQuinz_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.BaseAdtoQuinz_PDEmp, "BaseAdtoQuinz_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property AtInat_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_PDEmp, "AtInat_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_PDEmp, "AtInat_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property VerbaIrrf_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.VerbaIrrf_PDEmp, "VerbaIrrf_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.VerbaIrrf_PDEmp, "VerbaIrrf_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property VerbaDec_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.VerbaDec_PDEmp, "VerbaDec_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.VerbaDec_PDEmp, "VerbaDec_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property VerbaInss_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.VerbaInss_PDEmp, "VerbaInss_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.VerbaInss_PDEmp, "VerbaInss_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Fixo_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Fixo_PDEmp, "Fixo_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Fixo_PDEmp, "Fixo_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property ValorLimite_PDEmp As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorLimite_PDEmp, "ValorLimite_PDEmp"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorLimite_PDEmp, "ValorLimite_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property ValorExterno_PDEmp As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorExterno_PDEmp, "ValorExterno_PDEmp"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorExterno_PDEmp, "ValorExterno_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Instituto_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Instituto_PDEmp, "Instituto_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Instituto_PDEmp, "Instituto_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_PDEmp, "UsrCad_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_PDEmp, "UsrCad_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns go through GetDateTime and SetDateTime. DataAlt_PDEmp below follows the
    ''' same pattern.
    ''' </summary>
    Public Overridable Property DataCad_PDEmp As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_PDEmp, "DataCad_PDEmp"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_PDEmp, "DataCad_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 columns use GetInteger and SetInteger. CodPesFav_PDEmp and NumProcINSS_PDEmp follow
    ''' the same pattern.
    ''' </summary>
    Public Overridable Property CodEntidade_PDEmp As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodEntidade_PDEmp, "CodEntidade_PDEmp"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodEntidade_PDEmp, "CodEntidade_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Cap_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cap_PDEmp, "Cap_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Cap_PDEmp, "Cap_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_PDEmp, "UsrAlt_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_PDEmp, "UsrAlt_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_PDEmp As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_PDEmp, "DataAlt_PDEmp"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_PDEmp, "DataAlt_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns go through GetBoolean and SetBoolean. DiasTrab_PDEmp follows the same
    ''' pattern.
    ''' </summary>
    Public Overridable Property Retencao_PDEmp As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PDEmp, "Retencao_PDEmp"))
        End Get
        Set(ByVal Value As System.Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PDEmp, "Retencao_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodTv_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodTv_PDEmp, "CodTv_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodTv_PDEmp, "CodTv_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodPesFav_PDEmp As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesFav_PDEmp, "CodPesFav_PDEmp"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodPesFav_PDEmp, "CodPesFav_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property ChequeNominal_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChequeNominal_PDEmp, "ChequeNominal_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.ChequeNominal_PDEmp, "ChequeNominal_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property DiasTrab_PDEmp As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.DiasTrab_PDEmp, "DiasTrab_PDEmp"))
        End Get
        Set(ByVal Value As System.Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.DiasTrab_PDEmp, "DiasTrab_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodEventoRes_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEventoRes_PDEmp, "CodEventoRes_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodEventoRes_PDEmp, "CodEventoRes_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodEventoPonto_PDEmp As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEventoPonto_PDEmp, "CodEventoPonto_PDEmp"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodEventoPonto_PDEmp, "CodEventoPonto_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Salario_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Salario_PDEmp, "Salario_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Salario_PDEmp, "Salario_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_PDEmp As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_PDEmp, "Anexos_PDEmp"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_PDEmp, "Anexos_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the last mapped column. Any column added to the table needs a slot in MyFields and a
    ''' property built in the same way, with the same name passed to GetField.
    ''' </summary>
    Public Overridable Property NumProcINSS_PDEmp As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcINSS_PDEmp, "NumProcINSS_PDEmp"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumProcINSS_PDEmp, "NumProcINSS_PDEmp"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Backing store for ColumnNamesCOM. It stays Nothing until that method first runs, and it
    ''' carries the SpecialName metadata attribute.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private anb As ProvDescEmpColumnNames

#End Region

End Class
