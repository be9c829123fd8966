' Maps the ContasReceber table onto an abstract entity class that loads data through the
' SqlClientEntity base. The constructor fixes QuerySource, and both load methods splice that name
' into their SQL text, so every query here targets the same table. LoadAll and LoadByPrimaryKey
' each build a text command and pass it, with an optional parameter list, to the base LoadFromSql,
' returning its Boolean result unchanged. After a load, the typed properties read and write single
' columns through base getters and setters, and each one finds its column through the shared
' fields collection. ColumnNamesCOM lazily supplies one column-names object per instance.
Imports System.Collections.Specialized


Partial Public MustInherit Class _ContasReceber
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Constructors"

    ''' <summary>
    ''' Sets the source name before any instance method can run. LoadAll then produces "SELECT *
    ''' FROM ContasReceber" and LoadByPrimaryKey produces "FROM [ContasReceber]", so changing this
    ''' value retargets both queries at once.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ContasReceber"
    End Sub
#End Region

    ''' <summary>
    ''' Overrides only to forward to the base AddNew unchanged. It adds no column defaults of its
    ''' own, so a new entry's initial values come from the base or from setting the properties after
    ''' the call.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Passes Nothing instead of an empty ListDictionary because the statement has no placeholders.
    ''' The table name is concatenated without square brackets, unlike in LoadByPrimaryKey, and the
    ''' Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameterList As ListDictionary = Nothing

        ' adCmdText tells the ADO layer to run the string as a SQL statement, not as a
        ' stored-procedure or table name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameterList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the entry that matches all six key values. It fills a ListDictionary keyed by the
    ''' Parameters names, asks UAUADODBUtil.CriaDeclaracaoParametros for a text prefix built from
    ''' that list, and appends a SELECT that ends in a dangling WHERE. It then appends the base
    ''' primary-key condition. With QuerySource "ContasReceber" the final text is prefix + "SELECT *
    ''' FROM [ContasReceber] WHERE " + GetWherePrimaryKey().
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_prc As Int16, ByVal NumParcGer_Prc As Int32, ByVal NumParc_Prc As Int32, ByVal NumVend_prc As Int32, ByVal Obra_Prc As String, ByVal Tipo_Prc As String) As Boolean
        Dim parameterList As ListDictionary = New ListDictionary

        ' Still empty when it is concatenated below, so the SELECT ends in "WHERE ", and the real
        ' condition is added only in the LoadFromSql call. Reordering these steps would either
        ' repeat the condition or leave it out.
        Dim where As String = ""
        ' ListDictionary keeps this insertion order, which differs from the signature order. Add
        ' throws ArgumentException if two Parameters keys compare equal.
        parameterList.Add(_ContasReceber.Parameters.NumParc_Prc, NumParc_Prc)
        parameterList.Add(_ContasReceber.Parameters.Tipo_Prc, Tipo_Prc)
        parameterList.Add(_ContasReceber.Parameters.NumParcGer_Prc, NumParcGer_Prc)
        parameterList.Add(_ContasReceber.Parameters.Empresa_prc, Empresa_prc)
        parameterList.Add(_ContasReceber.Parameters.Obra_Prc, Obra_Prc)
        parameterList.Add(_ContasReceber.Parameters.NumVend_prc, NumVend_prc)
        ' The prefix is built from the same list that is later passed to LoadFromSql. Adding or
        ' removing a key above therefore changes both the prefix text and the parameters the
        ' command receives.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
        sql += "SELECT * " + _
                "FROM [" + Me.QuerySource + "] WHERE " + where

        where = MyBase.GetWherePrimaryKey()

        ' Returns LoadFromSql's Boolean as is. This method does no row count and no check of the
        ' loaded key values.
        Return MyBase.LoadFromSql(sql + where, parameterList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Creates the ContasReceberColumnNames object on the first call and caches it in ls. Every
    ''' later call on the same entity returns that same instance, while separate entities each build
    ''' their own.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContasReceberColumnNames
        If ls Is Nothing Then
            ls = New ContasReceberColumnNames
        End If
        Return ls
    End Function
    ''' <summary>
    ''' Backing cache for ColumnNamesCOM. It stays Nothing until that method first runs.
    ''' </summary>
    Private ls As ContasReceberColumnNames

#Region "Member Column Accessors"

    ''' <summary>
    ''' Each accessor passes both the fields entry and the literal column name to GetField, then
    ''' converts with the base getter or setter that matches its type. Int32 uses
    ''' GetInteger/SetInteger, Int16 uses GetShort/SetShort, and Byte, Double, DateTime and String
    ''' use their same-named pairs. The two arguments must name the same column, so a new column
    ''' needs both a fields entry and a matching literal. The square brackets only escape the
    ''' identifier and do not change these names.
    ''' </summary>
    Public Overridable Property [NumParc_Prc] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_Prc, "NumParc_Prc"))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_Prc, "NumParc_Prc"), value)
        End Set
    End Property

    Public Overridable Property [Tipo_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Tipo_Prc, "Tipo_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Tipo_Prc, "Tipo_Prc"), value)
        End Set
    End Property

    Public Overridable Property [NumParcGer_Prc] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_Prc, "NumParcGer_Prc"))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_Prc, "NumParcGer_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 here, matching the Int16 Empresa_prc parameter of LoadByPrimaryKey. NumParc_Prc,
    ''' Tipo_Prc, NumParcGer_Prc, Obra_Prc and NumVend_prc likewise share both name and type with
    ''' their parameters.
    ''' </summary>
    Public Overridable Property [Empresa_prc] As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_prc, "Empresa_prc"))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_prc, "Empresa_prc"), value)
        End Set
    End Property

    Public Overridable Property [Obra_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_Prc, "Obra_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_Prc, "Obra_Prc"), value)
        End Set
    End Property

    Public Overridable Property [NumVend_prc] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_prc, "NumVend_prc"))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_prc, "NumVend_prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' First accessor outside the six names shared with LoadByPrimaryKey's parameters. DateTime is
    ''' a value type, so this getter cannot return Nothing, and how an empty column is represented
    ''' depends on GetDateTime.
    ''' </summary>
    Public Overridable Property [Data_Prc] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Prc, "Data_Prc"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_Prc, "Data_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double through GetDouble/SetDouble, so amounts carry binary floating-point
    ''' rounding rather than Decimal precision. For example, 0.1 + 0.2 does not equal exactly 0.3.
    ''' JurosParc_Prc, ValorResiduo_Prc and ValorTaxaBol_prc behave the same way.
    ''' </summary>
    Public Overridable Property [Valor_Prc] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_Prc, "Valor_Prc"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_Prc, "Valor_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte limits values to 0 through 255. Converting a larger or negative Integer in order to
    ''' assign it here fails before SetByte is reached.
    ''' </summary>
    Public Overridable Property [Status_Prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_Prc, "Status_Prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_Prc, "Status_Prc"), value)
        End Set
    End Property

    Public Overridable Property [EmBanco_Prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.EmBanco_Prc, "EmBanco_Prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.EmBanco_Prc, "EmBanco_Prc"), value)
        End Set
    End Property

    Public Overridable Property [Origem_Prc] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Origem_Prc, "Origem_Prc"))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Origem_Prc, "Origem_Prc"), value)
        End Set
    End Property

    Public Overridable Property [Cliente_Prc] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cliente_Prc, "Cliente_Prc"))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Cliente_Prc, "Cliente_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same DateTime pattern as Data_Prc. DtIdxParc_Prc, DtJurParc_Prc and DtParc_Prc below also
    ''' cannot yield Nothing through their getters.
    ''' </summary>
    Public Overridable Property [DataPror_Prc] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPror_Prc, "DataPror_Prc"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPror_Prc, "DataPror_Prc"), value)
        End Set
    End Property

    Public Overridable Property [JurosParc_Prc] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.JurosParc_Prc, "JurosParc_Prc"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.JurosParc_Prc, "JurosParc_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Read and written as plain text with no length or format check in this class. Any limit comes
    ''' from GetString/SetString or from the database column.
    ''' </summary>
    Public Overridable Property [ComoParc_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ComoParc_Prc, "ComoParc_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.ComoParc_Prc, "ComoParc_Prc"), value)
        End Set
    End Property

    Public Overridable Property [IdxReaj_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IdxReaj_Prc, "IdxReaj_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.IdxReaj_Prc, "IdxReaj_Prc"), value)
        End Set
    End Property

    Public Overridable Property [AmortParc_Prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AmortParc_Prc, "AmortParc_Prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AmortParc_Prc, "AmortParc_Prc"), value)
        End Set
    End Property

    Public Overridable Property [BegEndParc_Prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.BegEndParc_Prc, "BegEndParc_Prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.BegEndParc_Prc, "BegEndParc_Prc"), value)
        End Set
    End Property

    Public Overridable Property [DtIdxParc_Prc] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtIdxParc_Prc, "DtIdxParc_Prc"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtIdxParc_Prc, "DtIdxParc_Prc"), value)
        End Set
    End Property

    Public Overridable Property [DtJurParc_Prc] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtJurParc_Prc, "DtJurParc_Prc"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtJurParc_Prc, "DtJurParc_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' First of the String columns whose names begin with Cap. Each passes through
    ''' GetString/SetString with no format check here, so the stored text is whatever the caller
    ''' assigns.
    ''' </summary>
    Public Overridable Property [Cap_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cap_Prc, "Cap_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Cap_Prc, "Cap_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 caps this value at 32767. Assigning a larger count fails during conversion, before
    ''' SetShort runs.
    ''' </summary>
    Public Overridable Property [TotParc_Prc] As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.TotParc_Prc, "TotParc_Prc"))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.TotParc_Prc, "TotParc_Prc"), value)
        End Set
    End Property

    Public Overridable Property [DtParc_Prc] As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtParc_Prc, "DtParc_Prc"))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtParc_Prc, "DtParc_Prc"), value)
        End Set
    End Property

    Public Overridable Property [ValorResiduo_Prc] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorResiduo_Prc, "ValorResiduo_Prc"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorResiduo_Prc, "ValorResiduo_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' GrupoIdx_Prc and GrupoParc_Prc are both Int16 and follow the same short-integer range as
    ''' TotParc_Prc.
    ''' </summary>
    Public Overridable Property [GrupoIdx_Prc] As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.GrupoIdx_Prc, "GrupoIdx_Prc"))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.GrupoIdx_Prc, "GrupoIdx_Prc"), value)
        End Set
    End Property

    Public Overridable Property [GrupoParc_Prc] As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.GrupoParc_Prc, "GrupoParc_Prc"))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.GrupoParc_Prc, "GrupoParc_Prc"), value)
        End Set
    End Property

    Public Overridable Property [StatusCbr_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.StatusCbr_Prc, "StatusCbr_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.StatusCbr_Prc, "StatusCbr_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapCorrecaoAtr_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapCorrecaoAtr_Prc, "CapCorrecaoAtr_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapCorrecaoAtr_Prc, "CapCorrecaoAtr_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapJuros_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapJuros_Prc, "CapJuros_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapJuros_Prc, "CapJuros_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapCorrecao_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapCorrecao_Prc, "CapCorrecao_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapCorrecao_Prc, "CapCorrecao_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapMulta_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapMulta_Prc, "CapMulta_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapMulta_Prc, "CapMulta_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapJurosAtr_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapJurosAtr_Prc, "CapJurosAtr_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapJurosAtr_Prc, "CapJurosAtr_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapAcrescimo_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapAcrescimo_Prc, "CapAcrescimo_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapAcrescimo_Prc, "CapAcrescimo_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapDesconto_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapDesconto_Prc, "CapDesconto_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapDesconto_Prc, "CapDesconto_Prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column read and written through GetByte/SetByte. This class places no limit on it
    ''' beyond the 0 to 255 Byte range.
    ''' </summary>
    Public Overridable Property [Anexos_Prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Prc, "Anexos_Prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Prc, "Anexos_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapDescontoAntec_Prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapDescontoAntec_Prc, "CapDescontoAntec_Prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapDescontoAntec_Prc, "CapDescontoAntec_Prc"), value)
        End Set
    End Property

    Public Overridable Property [CapTaxaBol_prc] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapTaxaBol_prc, "CapTaxaBol_prc"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CapTaxaBol_prc, "CapTaxaBol_prc"), value)
        End Set
    End Property

    Public Overridable Property [ValorTaxaBol_prc] As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTaxaBol_prc, "ValorTaxaBol_prc"))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTaxaBol_prc, "ValorTaxaBol_prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 like the key-named integer properties. It still goes through the same GetField lookup,
    ''' so a mismatch between fields.NumCtp_prc and the literal would read the wrong column.
    ''' </summary>
    Public Overridable Property [NumCtp_prc] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCtp_prc, "NumCtp_prc"))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumCtp_prc, "NumCtp_prc"), value)
        End Set
    End Property

    Public Overridable Property [OrigemCusta_prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.OrigemCusta_prc, "OrigemCusta_prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.OrigemCusta_prc, "OrigemCusta_prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' First of the Cobrar Byte columns. Values pass through SetByte without any check against a
    ''' set of allowed values, so this class enforces nothing beyond the Byte range.
    ''' </summary>
    Public Overridable Property [CobrarMulta_prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarMulta_prc, "CobrarMulta_prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarMulta_prc, "CobrarMulta_prc"), value)
        End Set
    End Property

    Public Overridable Property [CobrarJurosAtr_prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosAtr_prc, "CobrarJurosAtr_prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarJurosAtr_prc, "CobrarJurosAtr_prc"), value)
        End Set
    End Property

    Public Overridable Property [CobrarTxAdm_prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarTxAdm_prc, "CobrarTxAdm_prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarTxAdm_prc, "CobrarTxAdm_prc"), value)
        End Set
    End Property

    Public Overridable Property [CobrarImposto_prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarImposto_prc, "CobrarImposto_prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarImposto_prc, "CobrarImposto_prc"), value)
        End Set
    End Property

    Public Overridable Property [CobrarCorrecao_prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarCorrecao_prc, "CobrarCorrecao_prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarCorrecao_prc, "CobrarCorrecao_prc"), value)
        End Set
    End Property

    Public Overridable Property [CobrarCPMF_prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarCPMF_prc, "CobrarCPMF_prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarCPMF_prc, "CobrarCPMF_prc"), value)
        End Set
    End Property

    ''' <summary>
    ''' Last accessor in the region. A new column would be added after it with the same pairing of a
    ''' fields member and a column-name literal.
    ''' </summary>
    Public Overridable Property [RepassarLocador_prc] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.RepassarLocador_prc, "RepassarLocador_prc"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.RepassarLocador_prc, "RepassarLocador_prc"), value)
        End Set
    End Property


#End Region

#Region "Fields Collection"
    ''' <summary>
    ''' Created once per instance, when the object is constructed, and shared by every accessor.
    ''' GetField receives one of its members together with the matching column-name literal on each
    ''' get and set.
    ''' </summary>
    Private fields As New MyFields()
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Starts as Nothing, so any code that reads it must allow for the unset state.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Starts as Nothing, like _whereClause, and needs the same check for the unset state before
    ''' use.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Joins Collection"
    ''' <summary>
    ''' Starts as Nothing, and the same rule applies before it is dereferenced.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

End Class
