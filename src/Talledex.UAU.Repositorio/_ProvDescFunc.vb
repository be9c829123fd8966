' Maps one row of the ProvDescFunc table onto an entity built on SqlClientEntity, with a typed
' property for each column. The constructor sets QuerySource to the table name, and both load
' methods build their SQL from it. LoadAll reads every row. LoadByPrimaryKey collects three key
' values into a parameter list and combines a prefix built from them, a SELECT and the base
' class's key predicate into one text command. Each property reads or writes its column through
' the base class: GetField resolves the column from the shared fields holder and its literal name,
' and a typed Get or Set helper converts the value.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescFunc
    Inherits SqlClientEntity

    ''' <summary>
    ''' Per-instance holder whose members are passed as the first argument to every GetField call
    ''' below, together with the matching column name as a literal.
    ''' </summary>
    Private fields As MyFields = New MyFields
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource holds the table name for both load methods; LoadAll inserts it as written,
        ' while LoadByPrimaryKey wraps it in square brackets.
        Me.QuerySource = "ProvDescFunc"
    End Sub

    ''' <summary>
    ''' Adds nothing beyond the base call; an override in a subclass should still reach
    ''' MyBase.AddNew so the base class can prepare its new row.
    ''' </summary>
    Public Overrides Sub AddNew()

        MyBase.AddNew()
    End Sub
    ''' <summary>Loads all of the records of ProvDescFunc from the database.</summary>
    Public Function LoadAll() As Boolean
        ' Plain text command with no parameter collection; the Boolean returned is whatever
        ' LoadFromSql reports for the query.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' The three arguments form the key in the order company code, item code, then the Int32 third
    ''' part; the Int16 types limit the first two to -32768..32767.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(CodEmp_PDFunc As Int16, CodProvDesc_PDFunc As Int16, NumCapRH_PDFunc As Int32) As Boolean

        ' ListDictionary keeps insertion order, so the parameters reach CriaDeclaracaoParametros
        ' and LoadFromSql in the order they are added below.
        Dim parameters As Collections.Specialized.ListDictionary = New Collections.Specialized.ListDictionary
        Dim wherePrimaryKey As String = ""

        ' Keys come from the nested Parameters members, one per key column; ListDictionary throws
        ' ArgumentException if the same key is added twice.
        parameters.Add(_ProvDescFunc.Parameters.CodEmp_PDFunc, CodEmp_PDFunc)
        parameters.Add(_ProvDescFunc.Parameters.CodProvDesc_PDFunc, CodProvDesc_PDFunc)
        parameters.Add(_ProvDescFunc.Parameters.NumCapRH_PDFunc, NumCapRH_PDFunc)
        ' The string returned here is the start of the command, so every later piece of SQL is
        ' appended after whatever it builds from the three parameters.
        Dim strs As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still the empty string on this line, so the text so far ends with
        ' "WHERE " and the key predicate is added only at the return.
        strs &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        ' The predicate comes from the base class; it is assigned only after the SELECT has been
        ' concatenated, so it must be appended separately in the call below.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' For keys 1, 5 and 1200 the command is the prefix, then "SELECT * FROM [ProvDescFunc]
        ' WHERE ", then the base predicate, run as text with the same three-entry list.
        Return MyBase.LoadFromSql(strs + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM; it stays Nothing until the first call.
    ''' </summary>
    Private anf As ProvDescFuncColumnNames

    ''' <summary>
    ''' Builds the ProvDescFuncColumnNames object on the first call and returns that same instance
    ''' on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProvDescFuncColumnNames
        If Me.anf Is Nothing Then
            Me.anf = New ProvDescFuncColumnNames
        End If
        Return anf
    End Function

    ''' <summary>
    ''' Every property below follows this pattern: GetField finds the column from the fields holder
    ''' and its name, then a typed helper converts on read or write. The column name literal must
    ''' match the table exactly.
    ''' </summary>
    Public Overridable Property CodProvDesc_PDFunc As Int16
        Get
            ' GetShort returns an Int16, matching the Int16 argument of the same name that
            ' LoadByPrimaryKey takes as part of the key.
            Dim data_ As Int16 = MyBase.GetShort(MyBase.GetField(Me.fields.CodProvDesc_PDFunc, "CodProvDesc_PDFunc"))
            Return data_
        End Get
        Set(value As Int16)
            Dim data_ As Int16 = value
            MyBase.SetShort(MyBase.GetField(Me.fields.CodProvDesc_PDFunc, "CodProvDesc_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column and the third part of the key used by LoadByPrimaryKey; it is read and written
    ''' through GetInteger and SetInteger.
    ''' </summary>
    Public Overridable Property NumCapRH_PDFunc As Int32
        Get
            Dim data_ As Int32 = MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_PDFunc, "NumCapRH_PDFunc"))
            Return data_
        End Get
        Set(value As Int32)
            Dim data_ As Int32 = value
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_PDFunc, "NumCapRH_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String columns pass through GetString and SetString unchanged.
    ''' </summary>
    Public Overridable Property Descricao_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.Descricao_PDFunc, "Descricao_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_PDFunc, "Descricao_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Same string pattern as Descricao_PDFunc; no length or allowed-value check is made here
    ''' before the value goes to SetString.
    ''' </summary>
    Public Overridable Property Tipo_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.Tipo_PDFunc, "Tipo_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.Tipo_PDFunc, "Tipo_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns accept only 0 through 255. Because VB checks conversions to Byte, an Integer of
    ''' 256 converted by a caller raises OverflowException before this setter runs.
    ''' </summary>
    Public Overridable Property TipoCalculo_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.TipoCalculo_PDFunc, "TipoCalculo_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoCalculo_PDFunc, "TipoCalculo_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a string even though the name suggests a quantity or value, so callers handle any
    ''' numeric parsing themselves.
    ''' </summary>
    Public Overridable Property QtdeValor_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.QtdeValor_PDFunc, "QtdeValor_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.QtdeValor_PDFunc, "QtdeValor_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Double columns go through GetDouble and SetDouble, so fractional values such as 12.5 are
    ''' kept as floating-point numbers.
    ''' </summary>
    Public Overridable Property Porcentual_PDFunc As Double
        Get
            Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(Me.fields.Porcentual_PDFunc, "Porcentual_PDFunc"))
            Return data_
        End Get
        Set(value As Double)
            Dim data_ As Double = value
            MyBase.SetDouble(MyBase.GetField(Me.fields.Porcentual_PDFunc, "Porcentual_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column using the same GetByte and SetByte pair as TipoCalculo_PDFunc.
    ''' </summary>
    Public Overridable Property BaseCalculo_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.BaseCalculo_PDFunc, "BaseCalculo_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.BaseCalculo_PDFunc, "BaseCalculo_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column read and written through the same GetString and SetString pair as the others.
    ''' </summary>
    Public Overridable Property HoraExtraDSR_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.HoraExtraDSR_PDFunc, "HoraExtraDSR_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.HoraExtraDSR_PDFunc, "HoraExtraDSR_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Double column, handled the same way as Porcentual_PDFunc.
    ''' </summary>
    Public Overridable Property PorcDSR_PDFunc As Double
        Get
            Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(Me.fields.PorcDSR_PDFunc, "PorcDSR_PDFunc"))
            Return data_
        End Get
        Set(value As Double)
            Dim data_ As Double = value
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcDSR_PDFunc, "PorcDSR_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column limited to 0..255 like the other Byte properties.
    ''' </summary>
    Public Overridable Property RAIS_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.RAIS_PDFunc, "RAIS_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.RAIS_PDFunc, "RAIS_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column; the setter passes the value to SetByte without checking its range.
    ''' </summary>
    Public Overridable Property CategDirf_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.CategDirf_PDFunc, "CategDirf_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.CategDirf_PDFunc, "CategDirf_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column using the same pair of helpers as the others.
    ''' </summary>
    Public Overridable Property Rescisao_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.Rescisao_PDFunc, "Rescisao_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.Rescisao_PDFunc, "Rescisao_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column; the value goes to SetString as given, with no trimming or validation.
    ''' </summary>
    Public Overridable Property Irrf_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.Irrf_PDFunc, "Irrf_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.Irrf_PDFunc, "Irrf_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column following the same pattern as Irrf_PDFunc.
    ''' </summary>
    Public Overridable Property Inss_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.Inss_PDFunc, "Inss_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.Inss_PDFunc, "Inss_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column following the same pattern as Irrf_PDFunc and Inss_PDFunc.
    ''' </summary>
    Public Overridable Property Fgts_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.Fgts_PDFunc, "Fgts_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.Fgts_PDFunc, "Fgts_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column; the accepted range is fixed by the Byte type, not by any check here.
    ''' </summary>
    Public Overridable Property DecTerceiro_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.DecTerceiro_PDFunc, "DecTerceiro_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.DecTerceiro_PDFunc, "DecTerceiro_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column read through GetByte and written through SetByte.
    ''' </summary>
    Public Overridable Property Ferias_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.Ferias_PDFunc, "Ferias_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.Ferias_PDFunc, "Ferias_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column following the common accessor pattern.
    ''' </summary>
    Public Overridable Property PensaoAl_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.PensaoAl_PDFunc, "PensaoAl_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.PensaoAl_PDFunc, "PensaoAl_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column following the common accessor pattern.
    ''' </summary>
    Public Overridable Property ContSindical_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.ContSindical_PDFunc, "ContSindical_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.ContSindical_PDFunc, "ContSindical_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column following the common accessor pattern.
    ''' </summary>
    Public Overridable Property BaseAdtoQuinz_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.BaseAdtoQuinz_PDFunc, "BaseAdtoQuinz_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.BaseAdtoQuinz_PDFunc, "BaseAdtoQuinz_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column; any meaning of particular values is not enforced in this class.
    ''' </summary>
    Public Overridable Property AtInat_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_PDFunc, "AtInat_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_PDFunc, "AtInat_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column read and written through the shared Byte helpers.
    ''' </summary>
    Public Overridable Property VerbaIrrf_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.VerbaIrrf_PDFunc, "VerbaIrrf_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.VerbaIrrf_PDFunc, "VerbaIrrf_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column read and written through the shared Byte helpers.
    ''' </summary>
    Public Overridable Property VerbaDec_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.VerbaDec_PDFunc, "VerbaDec_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.VerbaDec_PDFunc, "VerbaDec_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column read and written through the shared Byte helpers.
    ''' </summary>
    Public Overridable Property VerbaInss_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.VerbaInss_PDFunc, "VerbaInss_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.VerbaInss_PDFunc, "VerbaInss_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column read and written through the shared Byte helpers.
    ''' </summary>
    Public Overridable Property Fixo_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.Fixo_PDFunc, "Fixo_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.Fixo_PDFunc, "Fixo_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Double column; no upper or lower bound is enforced before SetDouble.
    ''' </summary>
    Public Overridable Property ValorLimite_PDFunc As Double
        Get
            Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(Me.fields.ValorLimite_PDFunc, "ValorLimite_PDFunc"))
            Return data_
        End Get
        Set(value As Double)
            Dim data_ As Double = value
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorLimite_PDFunc, "ValorLimite_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Double column handled the same way as ValorLimite_PDFunc.
    ''' </summary>
    Public Overridable Property ValorExterno_PDFunc As Double
        Get
            Dim data_ As Double = MyBase.GetDouble(MyBase.GetField(Me.fields.ValorExterno_PDFunc, "ValorExterno_PDFunc"))
            Return data_
        End Get
        Set(value As Double)
            Dim data_ As Double = value
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorExterno_PDFunc, "ValorExterno_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column limited to 0..255 by its type.
    ''' </summary>
    Public Overridable Property Instituto_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.Instituto_PDFunc, "Instituto_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.Instituto_PDFunc, "Instituto_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column; the accessors do not fill it in automatically, so callers set it themselves.
    ''' </summary>
    Public Overridable Property UsrCad_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_PDFunc, "UsrCad_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_PDFunc, "UsrCad_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns go through GetDateTime and SetDateTime; the value is passed as given,
    ''' without rounding or time-zone conversion.
    ''' </summary>
    Public Overridable Property DataCad_PDFunc As DateTime
        Get
            Dim data_ As DateTime = MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_PDFunc, "DataCad_PDFunc"))
            Return data_
        End Get
        Set(value As DateTime)
            Dim data_ As DateTime = value
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_PDFunc, "DataCad_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column read with GetInteger, the same helper used for NumCapRH_PDFunc.
    ''' </summary>
    Public Overridable Property CodEntidade_PDFunc As Int32
        Get
            Dim data_ As Int32 = MyBase.GetInteger(MyBase.GetField(Me.fields.CodEntidade_PDFunc, "CodEntidade_PDFunc"))
            Return data_
        End Get
        Set(value As Int32)
            Dim data_ As Int32 = value
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodEntidade_PDFunc, "CodEntidade_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column following the common string pattern.
    ''' </summary>
    Public Overridable Property Cap_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.Cap_PDFunc, "Cap_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.Cap_PDFunc, "Cap_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column; like UsrCad_PDFunc, it is set only when callers assign it.
    ''' </summary>
    Public Overridable Property UsrAlt_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_PDFunc, "UsrAlt_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_PDFunc, "UsrAlt_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column; like DataCad_PDFunc, it gets no automatic timestamp from these accessors.
    ''' </summary>
    Public Overridable Property DataAlt_PDFunc As DateTime
        Get
            Dim data_ As DateTime = MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_PDFunc, "DataAlt_PDFunc"))
            Return data_
        End Get
        Set(value As DateTime)
            Dim data_ As DateTime = value
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_PDFunc, "DataAlt_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns use GetBoolean and SetBoolean, so callers work with True and False rather
    ''' than a number.
    ''' </summary>
    Public Overridable Property Retencao_PDFunc As Boolean
        Get
            Dim data_ As Boolean = MyBase.GetBoolean(MyBase.GetField(Me.fields.Retencao_PDFunc, "Retencao_PDFunc"))
            Return data_
        End Get
        Set(value As Boolean)
            Dim data_ As Boolean = value
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Retencao_PDFunc, "Retencao_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column following the common string pattern.
    ''' </summary>
    Public Overridable Property CodTv_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.CodTv_PDFunc, "CodTv_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.CodTv_PDFunc, "CodTv_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column read and written through GetInteger and SetInteger.
    ''' </summary>
    Public Overridable Property CodPesFav_PDFunc As Int32
        Get
            Dim data_ As Int32 = MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesFav_PDFunc, "CodPesFav_PDFunc"))
            Return data_
        End Get
        Set(value As Int32)
            Dim data_ As Int32 = value
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesFav_PDFunc, "CodPesFav_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column following the common string pattern.
    ''' </summary>
    Public Overridable Property ChequeNominal_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.ChequeNominal_PDFunc, "ChequeNominal_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.ChequeNominal_PDFunc, "ChequeNominal_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column handled like Retencao_PDFunc.
    ''' </summary>
    Public Overridable Property DiasTrab_PDFunc As Boolean
        Get
            Dim data_ As Boolean = MyBase.GetBoolean(MyBase.GetField(Me.fields.DiasTrab_PDFunc, "DiasTrab_PDFunc"))
            Return data_
        End Get
        Set(value As Boolean)
            Dim data_ As Boolean = value
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DiasTrab_PDFunc, "DiasTrab_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' String column following the common string pattern.
    ''' </summary>
    Public Overridable Property CodEventoRes_PDFunc As String
        Get
            Dim data_ As String = MyBase.GetString(MyBase.GetField(Me.fields.CodEventoRes_PDFunc, "CodEventoRes_PDFunc"))
            Return data_
        End Get
        Set(value As String)
            Dim data_ As String = value
            MyBase.SetString(MyBase.GetField(Me.fields.CodEventoRes_PDFunc, "CodEventoRes_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column limited to 0..255 by its type.
    ''' </summary>
    Public Overridable Property Anexos_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_PDFunc, "Anexos_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_PDFunc, "Anexos_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Byte column even though the name suggests an amount, so it holds only whole numbers from 0
    ''' to 255.
    ''' </summary>
    Public Overridable Property Salario_PDFunc As Byte
        Get
            Dim data_ As Byte = MyBase.GetByte(MyBase.GetField(Me.fields.Salario_PDFunc, "Salario_PDFunc"))
            Return data_
        End Get
        Set(value As Byte)
            Dim data_ As Byte = value
            MyBase.SetByte(MyBase.GetField(Me.fields.Salario_PDFunc, "Salario_PDFunc"), data_)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column using the same GetInteger and SetInteger pair as the other Int32 properties.
    ''' </summary>
    Public Overridable Property NumProcINSS_PDFunc As Int32
        Get
            Dim data_ As Int32 = MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcINSS_PDFunc, "NumProcINSS_PDFunc"))
            Return data_
        End Get
        Set(value As Int32)
            Dim data_ As Int32 = value
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcINSS_PDFunc, "NumProcINSS_PDFunc"), data_)
        End Set
    End Property

End Class
