' Base entity class for the "Provisionamento" table. It builds on the shared SQL entity base. The
' constructor sets QuerySource, and both loaders use it to build their SELECT text, which they
' hand to the base LoadFromSql together with an optional parameter dictionary. Once a row is
' loaded or added, each typed property reads or writes one column through GetField. GetField takes
' the per-instance field map and the column name, and the result goes through the base getter or
' setter for that type. The string properties sit on top of the typed ones: an empty string stands
' for a null column, and anything else is converted by base helpers and then stored through the
' matching typed setter. The class is MustInherit, so callers work with a derived type.
Partial Public MustInherit Class [_Provisionamento]
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Default Constructor"
    Public Sub New()
        ' Both loaders read QuerySource when they build their SQL, so changing this value changes
        ' the table for LoadAll and LoadByPrimaryKey alike. LoadAll concatenates it as-is, while
        ' LoadByPrimaryKey wraps it in square brackets.
        Me.QuerySource = "Provisionamento"
    End Sub
#End Region

#Region "AddNew() Method Override"
    ''' <summary>
    ''' Does nothing beyond the base AddNew call. Because it is declared Overrides and not
    ''' NotOverridable, a derived class can override it again and still call up to this level.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region

#Region "LoadAll Method"
    ''' <summary>
    ''' Fetches every row and every column of the QuerySource table. It returns the Boolean that the
    ''' base LoadFromSql reports, and it adds no filtering or ordering of its own.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' The dictionary is passed as Nothing rather than as an empty list, because the query has
        ' no placeholders for LoadFromSql to bind.
        Dim _params As System.Collections.Specialized.ListDictionary = Nothing

        ' With the default QuerySource, the text sent is "SELECT * FROM Provisionamento" and the
        ' command type is plain text rather than a stored procedure name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, _params, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "LoadByPrimaryKey Method"
    ''' <summary>
    ''' Loads the single row whose key matches Num_Prov, which is an Int64 and the same type as the
    ''' Num_Prov property. The steps must stay in this order. First the parameter is registered,
    ''' then its declaration text is generated from the dictionary, then the SELECT is built, and
    ''' the key clause is appended last.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Prov As Int64) As Boolean
        ' The parameters travel twice: once as generated declaration text at the front of the SQL,
        ' and once as the dictionary that LoadFromSql receives.
        Dim _params As New System.Collections.Specialized.ListDictionary
        ' Starts empty on purpose. When the SELECT is first concatenated it contributes nothing,
        ' so the statement temporarily ends with "WHERE ".
        Dim _sqlClause As System.String = String.Empty

        ' The value has to be in the dictionary before CriaDeclaracaoParametros runs. If this line
        ' came after that call, the declaration prefix would lack this parameter while the WHERE
        ' clause still referred to it.
        _params.Add(_Provisionamento.Parameters.Num_Prov, Num_Prov)

        ' Turns the entries of the dictionary into text that is prepended to the query. Whatever
        ' the dictionary holds at this moment determines the prefix.
        Dim strDeclaracaoParametros As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(_params)

        ' At this point _sqlClause is still String.Empty. With the default QuerySource, _sql
        ' becomes the declaration prefix followed by "SELECT * FROM [Provisionamento] WHERE ".
        Dim _sql As String = strDeclaracaoParametros + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _sqlClause

        ' The base class supplies the primary-key condition. Only after this assignment does
        ' _sqlClause hold real text.
        _sqlClause = MyBase.GetWherePrimaryKey()

        ' Completes the statement: the key clause is appended right after the trailing "WHERE ".
        ' Any other filter added later has to fit around this clause.
        _sql += _sqlClause

        ' The same dictionary that produced the declaration prefix is also handed to LoadFromSql,
        ' and its Boolean result is returned unchanged.
        Return MyBase.LoadFromSql(_sql, _params, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
#End Region

#Region "Where Clause"
#End Region


#Region "Aggregate Clause"
#End Region

#Region "Fill By Joins Methods"
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Cached column-name object. It stays Nothing until ColumnNamesCOM is first called, and then
    ''' one instance is kept for the life of this entity.
    ''' </summary>
    Private aniColumnNames As ProvisionamentoColumnNames

    ''' <summary>
    ''' Lazily creates the column-name object on the first call and returns that same instance on
    ''' every later call. Callers therefore share one object rather than getting a fresh one each
    ''' time.
    ''' </summary>
    Public Function ColumnNamesCOM() As ProvisionamentoColumnNames
        If (aniColumnNames Is Nothing) Then
            aniColumnNames = New ProvisionamentoColumnNames()
        End If
        Return aniColumnNames
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' Every typed property follows the same pattern. GetField receives the entry in the fields map
    ''' together with the matching ColumnNames constant, and the result goes to the base getter or
    ''' setter for that column's type. The getter and setter must use the same type as the column,
    ''' here Short for a 16-bit value. When adding a column, mirror this pair of calls with the
    ''' matching fields member and ColumnNames constant.
    ''' </summary>
    Public Overridable Property Empresa_Prov() As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.Empresa_Prov, _Provisionamento.ColumnNames.Empresa_Prov))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(fields.Empresa_Prov, _Provisionamento.ColumnNames.Empresa_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' Text column. It passes through GetString and SetString, so no numeric conversion happens on
    ''' either side.
    ''' </summary>
    Public Overridable Property Obra_Prov() As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.Obra_Prov, _Provisionamento.ColumnNames.Obra_Prov))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.Obra_Prov, _Provisionamento.ColumnNames.Obra_Prov), Value)
        End Set
    End Property
    Public Overridable Property NumCapRH_Prov() As System.Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumCapRH_Prov, _Provisionamento.ColumnNames.NumCapRH_Prov))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(Me.GetField(fields.NumCapRH_Prov, _Provisionamento.ColumnNames.NumCapRH_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' Date column. GetDateTime and SetDateTime move a DateTime without any string parsing;
    ''' s_DataFolha_Prov is the property that takes text.
    ''' </summary>
    Public Overridable Property DataFolha_Prov() As System.DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.DataFolha_Prov, _Provisionamento.ColumnNames.DataFolha_Prov))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(Me.GetField(fields.DataFolha_Prov, _Provisionamento.ColumnNames.DataFolha_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' This column is a single Byte. Through the typed setter it holds values from 0 to 255, and
    ''' the value goes to SetByte unchanged.
    ''' </summary>
    Public Overridable Property Tipo_Prov() As System.Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.Tipo_Prov, _Provisionamento.ColumnNames.Tipo_Prov))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(Me.GetField(fields.Tipo_Prov, _Provisionamento.ColumnNames.Tipo_Prov), Value)
        End Set
    End Property
    Public Overridable Property QtdeAvos_Prov() As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.QtdeAvos_Prov, _Provisionamento.ColumnNames.QtdeAvos_Prov))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(fields.QtdeAvos_Prov, _Provisionamento.ColumnNames.QtdeAvos_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' The monetary-style values from here on are stored as Double through GetDouble and SetDouble.
    ''' They therefore carry binary floating-point rounding rather than exact decimal amounts.
    ''' </summary>
    Public Overridable Property ValorRemuneracao_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorRemuneracao_Prov, _Provisionamento.ColumnNames.ValorRemuneracao_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorRemuneracao_Prov, _Provisionamento.ColumnNames.ValorRemuneracao_Prov), Value)
        End Set
    End Property
    Public Overridable Property ProvisaoRemuneracaoMes_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ProvisaoRemuneracaoMes_Prov, _Provisionamento.ColumnNames.ProvisaoRemuneracaoMes_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ProvisaoRemuneracaoMes_Prov, _Provisionamento.ColumnNames.ProvisaoRemuneracaoMes_Prov), Value)
        End Set
    End Property
    Public Overridable Property ProvisaoRemuneracaoAcum_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ProvisaoRemuneracaoAcum_Prov, _Provisionamento.ColumnNames.ProvisaoRemuneracaoAcum_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ProvisaoRemuneracaoAcum_Prov, _Provisionamento.ColumnNames.ProvisaoRemuneracaoAcum_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' This column and the two that follow are all strings. They are also the last three columns
    ''' that have an s_ string counterpart.
    ''' </summary>
    Public Overridable Property CAPRemuneracao_Prov() As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.CAPRemuneracao_Prov, _Provisionamento.ColumnNames.CAPRemuneracao_Prov))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.CAPRemuneracao_Prov, _Provisionamento.ColumnNames.CAPRemuneracao_Prov), Value)
        End Set
    End Property
    Public Overridable Property CAPFGTS_Prov() As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.CAPFGTS_Prov, _Provisionamento.ColumnNames.CAPFGTS_Prov))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.CAPFGTS_Prov, _Provisionamento.ColumnNames.CAPFGTS_Prov), Value)
        End Set
    End Property
    Public Overridable Property CAPINSS_Prov() As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.CAPINSS_Prov, _Provisionamento.ColumnNames.CAPINSS_Prov))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.CAPINSS_Prov, _Provisionamento.ColumnNames.CAPINSS_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' From this column onward no s_ string property is defined. These values can only be read and
    ''' written through their typed properties.
    ''' </summary>
    Public Overridable Property ValorFGTSAcum_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorFGTSAcum_Prov, _Provisionamento.ColumnNames.ValorFGTSAcum_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorFGTSAcum_Prov, _Provisionamento.ColumnNames.ValorFGTSAcum_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorInssAcum_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorInssAcum_Prov, _Provisionamento.ColumnNames.ValorInssAcum_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorInssAcum_Prov, _Provisionamento.ColumnNames.ValorInssAcum_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorFGTSMes_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorFGTSMes_Prov, _Provisionamento.ColumnNames.ValorFGTSMes_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorFGTSMes_Prov, _Provisionamento.ColumnNames.ValorFGTSMes_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorInssMes_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorInssMes_Prov, _Provisionamento.ColumnNames.ValorInssMes_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorInssMes_Prov, _Provisionamento.ColumnNames.ValorInssMes_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorBaixaMes_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorBaixaMes_Prov, _Provisionamento.ColumnNames.ValorBaixaMes_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorBaixaMes_Prov, _Provisionamento.ColumnNames.ValorBaixaMes_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' A second Byte column, handled exactly like Tipo_Prov through GetByte and SetByte.
    ''' </summary>
    Public Overridable Property BaseRemuneracao_Prov() As System.Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.BaseRemuneracao_Prov, _Provisionamento.ColumnNames.BaseRemuneracao_Prov))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(Me.GetField(fields.BaseRemuneracao_Prov, _Provisionamento.ColumnNames.BaseRemuneracao_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorVerbasFixas_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorVerbasFixas_Prov, _Provisionamento.ColumnNames.ValorVerbasFixas_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorVerbasFixas_Prov, _Provisionamento.ColumnNames.ValorVerbasFixas_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorMedias_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorMedias_Prov, _Provisionamento.ColumnNames.ValorMedias_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorMedias_Prov, _Provisionamento.ColumnNames.ValorMedias_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorSalario_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorSalario_Prov, _Provisionamento.ColumnNames.ValorSalario_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorSalario_Prov, _Provisionamento.ColumnNames.ValorSalario_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' Second DateTime column. Its value is set by whatever code assigns it, because nothing here
    ''' fills it in automatically.
    ''' </summary>
    Public Overridable Property DataCad_Prov() As System.DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.DataCad_Prov, _Provisionamento.ColumnNames.DataCad_Prov))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(Me.GetField(fields.DataCad_Prov, _Provisionamento.ColumnNames.DataCad_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' Plain string column, read and written directly with no empty-to-null mapping, because it has
    ''' no s_ counterpart.
    ''' </summary>
    Public Overridable Property UsrCad_Prov() As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.UsrCad_Prov, _Provisionamento.ColumnNames.UsrCad_Prov))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.UsrCad_Prov, _Provisionamento.ColumnNames.UsrCad_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorCalculo_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorCalculo_Prov, _Provisionamento.ColumnNames.ValorCalculo_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorCalculo_Prov, _Provisionamento.ColumnNames.ValorCalculo_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorCalculoTerco_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorCalculoTerco_Prov, _Provisionamento.ColumnNames.ValorCalculoTerco_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorCalculoTerco_Prov, _Provisionamento.ColumnNames.ValorCalculoTerco_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorCalculoDobro_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorCalculoDobro_Prov, _Provisionamento.ColumnNames.ValorCalculoDobro_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorCalculoDobro_Prov, _Provisionamento.ColumnNames.ValorCalculoDobro_Prov), Value)
        End Set
    End Property
    Public Overridable Property ValorCalculoDobroTerco_Prov() As System.Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorCalculoDobroTerco_Prov, _Provisionamento.ColumnNames.ValorCalculoDobroTerco_Prov))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(Me.GetField(fields.ValorCalculoDobroTerco_Prov, _Provisionamento.ColumnNames.ValorCalculoDobroTerco_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' Holds the key value that LoadByPrimaryKey filters on, as an Int64 through GetLong and
    ''' SetLong. Setting it only changes the in-memory field; it does not load or re-query a row.
    ''' </summary>
    Public Overridable Property Num_Prov() As System.Int64
        Get
            Return MyBase.GetLong(Me.GetField(fields.Num_Prov, _Provisionamento.ColumnNames.Num_Prov))
        End Get
        Set(ByVal Value As System.Int64)
            MyBase.SetLong(Me.GetField(fields.Num_Prov, _Provisionamento.ColumnNames.Num_Prov), Value)
        End Set
    End Property
    Public Overridable Property EmpresaProc_Prov() As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.EmpresaProc_Prov, _Provisionamento.ColumnNames.EmpresaProc_Prov))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(fields.EmpresaProc_Prov, _Provisionamento.ColumnNames.EmpresaProc_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' String column read and written through GetString and SetString, with no s_ string form.
    ''' </summary>
    Public Overridable Property ObraProc_Prov() As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.ObraProc_Prov, _Provisionamento.ColumnNames.ObraProc_Prov))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.ObraProc_Prov, _Provisionamento.ColumnNames.ObraProc_Prov), Value)
        End Set
    End Property
    ''' <summary>
    ''' Last typed property. It uses the same Short accessors as Empresa_Prov and QtdeAvos_Prov.
    ''' </summary>
    Public Overridable Property QtdeAvosUmTerco_Prov() As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.QtdeAvosUmTerco_Prov, _Provisionamento.ColumnNames.QtdeAvosUmTerco_Prov))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(fields.QtdeAvosUmTerco_Prov, _Provisionamento.ColumnNames.QtdeAvosUmTerco_Prov), Value)
        End Set
    End Property

#Region "String Properties"

    ''' <summary>
    ''' The string forms exist only for the twelve columns from Empresa_Prov through CAPINSS_Prov,
    ''' in property order. On read, a null column gives String.Empty; otherwise the base converts
    ''' the stored value to text. On write, an empty string nulls the column, and any other text is
    ''' converted by the base and stored through the typed property. For example, assigning "" and
    ''' then reading gives "".
    ''' </summary>
    Public Overridable Property s_Empresa_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.Empresa_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_Prov, _Provisionamento.ColumnNames.Empresa_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Visual Basic string equality treats Nothing as equal to String.Empty. So assigning
            ' either Nothing or "" sets the column to null instead of attempting a conversion.
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.Empresa_Prov)
            Else
                ' The converted value is stored through the typed Empresa_Prov property, so any
                ' override of that property in a derived class also runs here.
                Me.Empresa_Prov = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Even for a text column, an empty input becomes a null column rather than an empty string.
    ''' Use Obra_Prov directly to store text without this mapping.
    ''' </summary>
    Public Overridable Property s_Obra_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.Obra_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Obra_Prov, _Provisionamento.ColumnNames.Obra_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.Obra_Prov)
            Else
                Me.Obra_Prov = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping for a 32-bit integer. Non-empty text is converted by SetIntegerAsString before
    ''' it reaches NumCapRH_Prov.
    ''' </summary>
    Public Overridable Property s_NumCapRH_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.NumCapRH_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumCapRH_Prov, _Provisionamento.ColumnNames.NumCapRH_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.NumCapRH_Prov)
            Else
                Me.NumCapRH_Prov = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading uses GetDateTimeAsString and writing uses SetDateTimeAsString. The text format
    ''' accepted and produced is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataFolha_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.DataFolha_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataFolha_Prov, _Provisionamento.ColumnNames.DataFolha_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.DataFolha_Prov)
            Else
                Me.DataFolha_Prov = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-or-convert pattern for the Byte column. Non-empty text goes through
    ''' SetByteAsString and is then assigned to Tipo_Prov.
    ''' </summary>
    Public Overridable Property s_Tipo_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.Tipo_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.Tipo_Prov, _Provisionamento.ColumnNames.Tipo_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.Tipo_Prov)
            Else
                Me.Tipo_Prov = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short column handled like s_Empresa_Prov: "" or Nothing nulls the column, and other text is
    ''' converted and stored through QtdeAvos_Prov.
    ''' </summary>
    Public Overridable Property s_QtdeAvos_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.QtdeAvos_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(fields.QtdeAvos_Prov, _Provisionamento.ColumnNames.QtdeAvos_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.QtdeAvos_Prov)
            Else
                Me.QtdeAvos_Prov = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double columns read back through GetDoubleAsString. The text returned reflects the stored
    ''' floating-point value as that helper formats it.
    ''' </summary>
    Public Overridable Property s_ValorRemuneracao_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.ValorRemuneracao_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorRemuneracao_Prov, _Provisionamento.ColumnNames.ValorRemuneracao_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.ValorRemuneracao_Prov)
            Else
                Me.ValorRemuneracao_Prov = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double pattern, storing the converted value through ProvisaoRemuneracaoMes_Prov.
    ''' </summary>
    Public Overridable Property s_ProvisaoRemuneracaoMes_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.ProvisaoRemuneracaoMes_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ProvisaoRemuneracaoMes_Prov, _Provisionamento.ColumnNames.ProvisaoRemuneracaoMes_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.ProvisaoRemuneracaoMes_Prov)
            Else
                Me.ProvisaoRemuneracaoMes_Prov = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Double pattern, storing the converted value through ProvisaoRemuneracaoAcum_Prov.
    ''' </summary>
    Public Overridable Property s_ProvisaoRemuneracaoAcum_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.ProvisaoRemuneracaoAcum_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ProvisaoRemuneracaoAcum_Prov, _Provisionamento.ColumnNames.ProvisaoRemuneracaoAcum_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.ProvisaoRemuneracaoAcum_Prov)
            Else
                Me.ProvisaoRemuneracaoAcum_Prov = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column wrapped with the empty-to-null rule. The non-empty value passes through
    ''' SetStringAsString before it is assigned.
    ''' </summary>
    Public Overridable Property s_CAPRemuneracao_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.CAPRemuneracao_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CAPRemuneracao_Prov, _Provisionamento.ColumnNames.CAPRemuneracao_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.CAPRemuneracao_Prov)
            Else
                Me.CAPRemuneracao_Prov = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same as s_CAPRemuneracao_Prov for its own column. An empty assignment nulls the column.
    ''' </summary>
    Public Overridable Property s_CAPFGTS_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.CAPFGTS_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CAPFGTS_Prov, _Provisionamento.ColumnNames.CAPFGTS_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.CAPFGTS_Prov)
            Else
                Me.CAPFGTS_Prov = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last string property. Its empty-to-null rule matches the other eleven.
    ''' </summary>
    Public Overridable Property s_CAPINSS_Prov() As System.String
        Get
            If Me.IsColumnNull(_Provisionamento.ColumnNames.CAPINSS_Prov) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CAPINSS_Prov, _Provisionamento.ColumnNames.CAPINSS_Prov))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                Me.SetColumnNull(_Provisionamento.ColumnNames.CAPINSS_Prov)
            Else
                Me.CAPINSS_Prov = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#End Region

#Region "MyFields Class"
    ''' <summary>
    ''' One field map per entity instance, created when the object is constructed. Every typed
    ''' property passes one of its members to GetField, so the map must exist before any property is
    ''' read or written.
    ''' </summary>
    Private fields As New MyFields
#End Region

#Region "WhereClause Class"
    Private _whereClause As WhereClause = Nothing
#End Region


#Region "AggregateClause Class"
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Fill By Joins Methods"
#End Region

#Region "JoinsProxy Class"
    Private _joins As JoinsProxy = Nothing

#End Region

End Class
