' Maps one row of the HistoricoProvDescEmp table onto typed properties, building on
' SqlClientEntity for loading and field storage. The constructor sets QuerySource, and both load
' methods read it as the table name in the SQL text they pass to LoadFromSql. Every property
' follows the same pattern: it resolves its column through GetField, passing the matching member
' of the shared fields object together with the column name. It then reads or writes the value
' through the base accessor for its declared type. ColumnNamesCOM builds a column-names object the
' first time it is called and caches it in vt.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits SqlClientEntity

    ''' <summary>
    ''' Shared by every property, which passes its matching member of this object to GetField
    ''' together with the column name. When a column is renamed, the fields member and the name
    ''' string must be changed together.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource is the only table name in this class; LoadAll and LoadByPrimaryKey both read it,
    ''' so changing it here changes the target of both queries.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "HistoricoProvDescEmp"
    End Sub

    ''' <summary>
    ''' Calls the base directly, so a new row gets the base behaviour with nothing added for this
    ''' table.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no parameters (Nothing) and returns whatever Boolean LoadFromSql reports. The table
    ''' name is not bracketed here, unlike in LoadByPrimaryKey, so it must be a name that is valid
    ''' without brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Binds Num_PDEmp as the one named parameter and asks the base for the WHERE predicate. The
    ''' Boolean result comes straight from LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_PDEmp As Long) As Boolean


        ' Holds parameter name to value pairs. The same dictionary is used to build the
        ' declaration text and is then handed to LoadFromSql, so both see identical entries.
        Dim parametros As New System.Collections.Specialized.ListDictionary()

        ' wp is still empty when it is concatenated into strCommand below. The real predicate text
        ' is only attached in the final LoadFromSql call.
        Dim wp As String = ""

        ' The key is the name constant from the nested Parameters type. Loading with 42, for
        ' example, stores the pair (Parameters.Num_PDEmp, 42).
        parametros.Add(_HistoricoProvDescEmp.Parameters.Num_PDEmp, Num_PDEmp)

        ' The text built from the parameter dictionary comes before the SELECT, so the statement
        ' that follows can refer to the parameter it sets up.
        Dim strCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' At this point strCommand ends in "WHERE " followed by the still-empty wp. With the table
        ' name shown, it ends "SELECT * FROM [HistoricoProvDescEmp] WHERE ".
        strCommand += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wp

        ' The predicate comes from the base class rather than from this method. The text it
        ' returns must refer to the same parameter name that was added to parametros above.
        wp = MyBase.GetWherePrimaryKey()


        ' The final text is the declarations, the SELECT, "WHERE ", and the predicate, in that
        ' order. The dictionary is passed as well so the base can supply the value.
        Return MyBase.LoadFromSql(strCommand + wp, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates the column-names object only on the first call and returns that same instance on
    ''' every later call to this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoProvDescEmpColumnNames

        If Me.vt Is Nothing Then
            Me.vt = New HistoricoProvDescEmpColumnNames()
        End If

        Return Me.vt

    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM first runs. After that it keeps its one instance for the
    ''' life of the entity.
    ''' </summary>
    Private vt As HistoricoProvDescEmpColumnNames

    ''' <summary>
    ''' This is the value LoadByPrimaryKey binds as its single parameter. It is held as a Long, so
    ''' the full 64-bit range round-trips.
    ''' </summary>
    Public Overridable Property Num_PDEmp As Long
        Get
            ' The getter resolves the column through GetField first and then converts it with the
            ' accessor that matches the property type, here GetLong. Every property below repeats
            ' this two-step pattern.
            Return MyBase.GetLong(MyBase.GetField(fields.Num_PDEmp, "Num_PDEmp"))
        End Get
        Set(ByVal Value As Long)
            ' The setter resolves the same column as the getter and writes through SetLong. Reads
            ' and writes therefore always address one shared field.
            MyBase.SetLong(MyBase.GetField(fields.Num_PDEmp, "Num_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short columns go through GetShort and SetShort, so values must fit between -32768 and 32767
    ''' to be assigned.
    ''' </summary>
    Public Overridable Property CodProvDesc_PDEmp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_PDEmp, "CodProvDesc_PDEmp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_PDEmp, "CodProvDesc_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodEmp_PDEmp As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_PDEmp, "CodEmp_PDEmp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_PDEmp, "CodEmp_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns use GetString and SetString. Nothing in this class trims, checks length or
    ''' substitutes a value, so whatever the base stores is passed through unchanged.
    ''' </summary>
    Public Overridable Property Descricao_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_PDEmp, "Descricao_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_PDEmp, "Descricao_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_PDEmp, "Tipo_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Tipo_PDEmp, "Tipo_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns go through GetByte and SetByte, so values are limited to 0 through 255.
    ''' </summary>
    Public Overridable Property TipoCalculo_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoCalculo_PDEmp, "TipoCalculo_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoCalculo_PDEmp, "TipoCalculo_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This column is declared as a String and goes through the string accessors, not the numeric
    ''' ones used by the percentage and limit columns.
    ''' </summary>
    Public Overridable Property QtdeValor_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.QtdeValor_PDEmp, "QtdeValor_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.QtdeValor_PDEmp, "QtdeValor_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns use GetDouble and SetDouble. No rounding is applied in this class, so any
    ''' precision handling is left to the base or to callers.
    ''' </summary>
    Public Overridable Property Porcentual_PDEmp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Porcentual_PDEmp, "Porcentual_PDEmp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Porcentual_PDEmp, "Porcentual_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property BaseCalculo_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.BaseCalculo_PDEmp, "BaseCalculo_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.BaseCalculo_PDEmp, "BaseCalculo_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property HoraExtraDSR_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HoraExtraDSR_PDEmp, "HoraExtraDSR_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HoraExtraDSR_PDEmp, "HoraExtraDSR_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property PorcDSR_PDEmp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcDSR_PDEmp, "PorcDSR_PDEmp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcDSR_PDEmp, "PorcDSR_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Byte pattern as the other flag-like columns, with its own member in fields and its own
    ''' column name.
    ''' </summary>
    Public Overridable Property RAIS_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.RAIS_PDEmp, "RAIS_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.RAIS_PDEmp, "RAIS_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CategDirf_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CategDirf_PDEmp, "CategDirf_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CategDirf_PDEmp, "CategDirf_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Rescisao_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Rescisao_PDEmp, "Rescisao_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Rescisao_PDEmp, "Rescisao_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Irrf_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Irrf_PDEmp, "Irrf_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Irrf_PDEmp, "Irrf_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Inss_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Inss_PDEmp, "Inss_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Inss_PDEmp, "Inss_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Fgts_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Fgts_PDEmp, "Fgts_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Fgts_PDEmp, "Fgts_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property DecTerceiro_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.DecTerceiro_PDEmp, "DecTerceiro_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.DecTerceiro_PDEmp, "DecTerceiro_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Ferias_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Ferias_PDEmp, "Ferias_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Ferias_PDEmp, "Ferias_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property PensaoAl_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.PensaoAl_PDEmp, "PensaoAl_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.PensaoAl_PDEmp, "PensaoAl_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property ContSindical_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ContSindical_PDEmp, "ContSindical_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ContSindical_PDEmp, "ContSindical_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property BaseAdtoQuinz_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.BaseAdtoQuinz_PDEmp, "BaseAdtoQuinz_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.BaseAdtoQuinz_PDEmp, "BaseAdtoQuinz_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property AtInat_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_PDEmp, "AtInat_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_PDEmp, "AtInat_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property VerbaIrrf_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.VerbaIrrf_PDEmp, "VerbaIrrf_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.VerbaIrrf_PDEmp, "VerbaIrrf_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property VerbaDec_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.VerbaDec_PDEmp, "VerbaDec_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.VerbaDec_PDEmp, "VerbaDec_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property VerbaInss_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.VerbaInss_PDEmp, "VerbaInss_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.VerbaInss_PDEmp, "VerbaInss_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Fixo_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Fixo_PDEmp, "Fixo_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Fixo_PDEmp, "Fixo_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double, like Porcentual_PDEmp and PorcDSR_PDEmp, and read through the same GetDouble path.
    ''' </summary>
    Public Overridable Property ValorLimite_PDEmp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorLimite_PDEmp, "ValorLimite_PDEmp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorLimite_PDEmp, "ValorLimite_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property ValorExterno_PDEmp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorExterno_PDEmp, "ValorExterno_PDEmp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorExterno_PDEmp, "ValorExterno_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Instituto_PDEmp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Instituto_PDEmp, "Instituto_PDEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Instituto_PDEmp, "Instituto_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This column and UsrAlt_PDEmp hold text and pair with the Date columns DataCad_PDEmp and
    ''' DataAlt_PDEmp. This class never fills any of them automatically.
    ''' </summary>
    Public Overridable Property UsrCad_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_PDEmp, "UsrCad_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_PDEmp, "UsrCad_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VB Date is System.DateTime, which is why this property goes through GetDateTime and
    ''' SetDateTime.
    ''' </summary>
    Public Overridable Property DataCad_PDEmp As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_PDEmp, "DataCad_PDEmp"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_PDEmp, "DataCad_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer columns use GetInteger and SetInteger and cover the 32-bit signed range.
    ''' CodPesFav_PDEmp uses the same accessors.
    ''' </summary>
    Public Overridable Property CodEntidade_PDEmp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodEntidade_PDEmp, "CodEntidade_PDEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodEntidade_PDEmp, "CodEntidade_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property Cap_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cap_PDEmp, "Cap_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cap_PDEmp, "Cap_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_PDEmp, "UsrAlt_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_PDEmp, "UsrAlt_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_PDEmp As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_PDEmp, "DataAlt_PDEmp"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_PDEmp, "DataAlt_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns go through GetBoolean and SetBoolean. DiasTrab_PDEmp follows the same path.
    ''' </summary>
    Public Overridable Property Retencao_PDEmp As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Retencao_PDEmp, "Retencao_PDEmp"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Retencao_PDEmp, "Retencao_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodTv_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodTv_PDEmp, "CodTv_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodTv_PDEmp, "CodTv_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodPesFav_PDEmp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesFav_PDEmp, "CodPesFav_PDEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPesFav_PDEmp, "CodPesFav_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Held as text and read and written with the same string accessors as the other String
    ''' columns.
    ''' </summary>
    Public Overridable Property ChequeNominal_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChequeNominal_PDEmp, "ChequeNominal_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChequeNominal_PDEmp, "ChequeNominal_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property DiasTrab_PDEmp As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.DiasTrab_PDEmp, "DiasTrab_PDEmp"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.DiasTrab_PDEmp, "DiasTrab_PDEmp"), Value)
        End Set
    End Property

    Public Overridable Property CodEventoRes_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEventoRes_PDEmp, "CodEventoRes_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodEventoRes_PDEmp, "CodEventoRes_PDEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as every column above. A new column would need a matching member in
    ''' fields and a property written in this same form.
    ''' </summary>
    Public Overridable Property CodEventoPonto_PDEmp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEventoPonto_PDEmp, "CodEventoPonto_PDEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodEventoPonto_PDEmp, "CodEventoPonto_PDEmp"), Value)
        End Set
    End Property

End Class
