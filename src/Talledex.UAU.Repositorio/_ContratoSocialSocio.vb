' Maps the ContratoSocialSocio table onto an entity. Typed properties read and write the current
' row through the base class Get and Set helpers, and their s_ string twins turn "" into a null
' and a null back into "". Rows are read through LoadAll or LoadByPrimaryKey, or through
' conditions registered on the base Query by the Where, Aggregate and Joins helpers, which cache
' one parameter per column and offer tear-offs for extra ones. Writes depend on CreateParameters,
' whose single column order drives both the INSERT text and the collection handed to GetSQLUpdate,
' while key loads and deletes use only the pair CodPes_css and Empresa_css. AddNew, Insert, Alter,
' both Delete overloads and GetInfoData move values between the loaded rows and a
' ContratoSocialSocioInfo, so column names, parameter names and QuerySource have to stay spelled
' alike across the file.
Imports System
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' MustInherit, so instances exist only as derived classes. Every MyBase call in this file, such as
''' LoadFromSql, GetWherePrimaryKey, RowCount, Rewind, MoveNext and Query, resolves to
''' SqlClientEntity or a class above it.
''' </summary>
Public MustInherit Class _ContratoSocialSocio
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' QuerySource is the table name used by every SQL text, where parameter and join built in
    ''' this class. Changing it redirects all of them.
    ''' </summary>
    Public Sub New()
        ' Assigned in the constructor, before any caller can reach LoadAll, the Where, Aggregate
        ' and Joins helpers or the command builders. Each of them reads QuerySource at the moment
        ' it runs rather than keeping an earlier copy.
        Me.QuerySource = "ContratoSocialSocio"
    End Sub

    Public Overrides Sub AddNew()
        ' Only forwards to the base class. AddNew(ContratoSocialSocioInfo) below calls
        ' MyBase.AddNew directly, so any code added to this override would not run on that path.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. Nothing is passed as the parameter list because the
    ''' statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Declared as ListDictionary so the call binds to the same LoadFromSql overload that
        ' LoadByPrimaryKey uses, only with no entries to declare.
        Dim parameters As ListDictionary = Nothing
        ' The table name is not wrapped in brackets here, whereas LoadByPrimaryKey and the command
        ' builders bracket it, so this statement needs QuerySource to be a plain identifier.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching both key values and returns the load result of the base class.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPes_css As Integer, ByVal Empresa_css As Short) As Boolean

        ' Keys are the Parameter objects produced by the Parameters class and values are the
        ' method arguments. One dictionary feeds both CriaDeclaracaoParametros and LoadFromSql, so
        ' the declarations and the values passed with the statement come from the same entries.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Still "" when the SELECT line concatenates it, so it adds nothing there. It receives the
        ' real condition only afterwards and is appended again at the LoadFromSql call.
        Dim _WhereClauseVB As String = ""

        ' Keys are added in the order CodPes_css, Empresa_css. GetPrimaryKeyFields and
        ' GetDeleteCommand use the same order, so keep all three aligned if the key changes.
        parameters.Add(_ContratoSocialSocio.Parameters.CodPes_css, CodPes_css)
        ' The Short argument pairs with the SmallInt parameter, and the Integer argument above
        ' with the Int parameter. With Empresa_css 2 and CodPes_css 10, the dictionary holds
        ' exactly those two entries, in that order.
        parameters.Add(_ContratoSocialSocio.Parameters.Empresa_css, Empresa_css)

        ' The declaration text for both key parameters opens the statement, so the SELECT
        ' below runs in the same batch as those declarations.
        Dim _Query_Text As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' With QuerySource "ContratoSocialSocio" this appends "SELECT * FROM [ContratoSocialSocio]
        ' WHERE " and the empty condition, so the text now ends in a space after WHERE.
        _Query_Text = _Query_Text + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereClauseVB


        ' The condition text comes from the base class. It must follow directly after the
        ' "WHERE " that ends _Query_Text.
        _WhereClauseVB = MyBase.GetWherePrimaryKey()

        ' For CodPes_css 10 and Empresa_css 2 the final text is the declarations, then the SELECT
        ' above, then the key condition from the base class, while the values 10 and 2 travel in
        ' the dictionary. The Boolean is returned exactly as LoadFromSql gives it.
        Return MyBase.LoadFromSql(_Query_Text + _WhereClauseVB, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Nothing until ColumnNamesCOM first runs. After that each entity keeps one wrapper.
    ''' </summary>
    Private m_ColumnNamesCOM As ContratoSocialSocioColumnNames
    ''' <summary>
    ''' Created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContratoSocialSocioColumnNames
        If m_ColumnNamesCOM Is Nothing Then
            ' The wrapper only returns ColumnNames constants and holds no state, so one instance
            ' serves every later call.
            m_ColumnNamesCOM = New ContratoSocialSocioColumnNames
        End If
        Return m_ColumnNamesCOM
    End Function

    ''' <summary>
    ''' One Field slot per column. Each typed property passes its slot and its column name to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' All fourteen slots start as Nothing. In this class each slot appears only as the first
        ''' argument of GetField, next to the literal column name of the same column.
        ''' </summary>
        Private _CodPes_css As Field
        Private _PorcCota_css As Field
        Private _ValCota_css As Field
        Private _Empresa_css As Field
        Private _PorcCotaVotante_css As Field
        Private _CodPesRepLegal_css As Field
        Private _QualificacaoPesSped_css As Field
        Private _ObraInsumo_css As Field
        Private _ItemProcesso_css As Field
        Private _InsumoPlanejado_css As Field
        Private _Produto_css As Field
        Private _Contrato_css As Field
        Private _Item_css As Field
        Private _Comp_css As Field

        Public Property CodPes_css() As Field
            Get
                Return _CodPes_css
            End Get
            Set(ByVal Value As Field)
                _CodPes_css = Value
            End Set
        End Property

        Public Property PorcCota_css() As Field
            Get
                Return _PorcCota_css
            End Get
            Set(ByVal Value As Field)
                _PorcCota_css = Value
            End Set
        End Property

        Public Property ValCota_css() As Field
            Get
                Return _ValCota_css
            End Get
            Set(ByVal Value As Field)
                _ValCota_css = Value
            End Set
        End Property

        Public Property Empresa_css() As Field
            Get
                Return _Empresa_css
            End Get
            Set(ByVal Value As Field)
                _Empresa_css = Value
            End Set
        End Property

        Public Property PorcCotaVotante_css() As Field
            Get
                Return _PorcCotaVotante_css
            End Get
            Set(ByVal Value As Field)
                _PorcCotaVotante_css = Value
            End Set
        End Property

        Public Property CodPesRepLegal_css() As Field
            Get
                Return _CodPesRepLegal_css
            End Get
            Set(ByVal Value As Field)
                _CodPesRepLegal_css = Value
            End Set
        End Property

        Public Property QualificacaoPesSped_css() As Field
            Get
                Return _QualificacaoPesSped_css
            End Get
            Set(ByVal Value As Field)
                _QualificacaoPesSped_css = Value
            End Set
        End Property

        Public Property ObraInsumo_css() As Field
            Get
                Return _ObraInsumo_css
            End Get
            Set(ByVal Value As Field)
                _ObraInsumo_css = Value
            End Set
        End Property

        Public Property ItemProcesso_css() As Field
            Get
                Return _ItemProcesso_css
            End Get
            Set(ByVal Value As Field)
                _ItemProcesso_css = Value
            End Set
        End Property

        Public Property InsumoPlanejado_css() As Field
            Get
                Return _InsumoPlanejado_css
            End Get
            Set(ByVal Value As Field)
                _InsumoPlanejado_css = Value
            End Set
        End Property

        Public Property Produto_css() As Field
            Get
                Return _Produto_css
            End Get
            Set(ByVal Value As Field)
                _Produto_css = Value
            End Set
        End Property

        Public Property Contrato_css() As Field
            Get
                Return _Contrato_css
            End Get
            Set(ByVal Value As Field)
                _Contrato_css = Value
            End Set
        End Property

        Public Property Item_css() As Field
            Get
                Return _Item_css
            End Get
            Set(ByVal Value As Field)
                _Item_css = Value
            End Set
        End Property

        Public Property Comp_css() As Field
            Get
                Return _Comp_css
            End Get
            Set(ByVal Value As Field)
                _Comp_css = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One MyFields per entity instance, so slots are not shared between entities.
    ''' </summary>
    Private fields As New MyFields()

#Region "Properties"
    ''' <summary>
    ''' Typed access to the current row. A null column still goes through GetInteger, so check
    ''' IsColumnNull or read s_CodPes_css when a null is possible.
    ''' </summary>
    Public Overridable Property CodPes_css() As Integer
        Get
            ' GetField resolves the column by the literal "CodPes_css". That literal must equal
            ' ColumnNames.CodPes_css, which the null checks in the s_ twin and in GetInfoData use
            ' for the same column.
            Return Me.GetInteger(Me.GetField(fields.CodPes_css, "CodPes_css"))
        End Get
        Set(ByVal Value As Integer)
            ' Writes through the same slot and literal as the getter, so a value set here is what
            ' both this getter and s_CodPes_css read back.
            Me.SetInteger(Me.GetField(fields.CodPes_css, "CodPes_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double, matching the adDouble parameter with precision 18 and scale 15 that carries this
    ''' column into the INSERT and UPDATE commands.
    ''' </summary>
    Public Overridable Property PorcCota_css() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcCota_css, "PorcCota_css"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.PorcCota_css, "PorcCota_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Also Double, but its parameter declares scale 6 instead of 15.
    ''' </summary>
    Public Overridable Property ValCota_css() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValCota_css, "ValCota_css"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.ValCota_css, "ValCota_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_css is Short, so it holds values from -32768 to 32767. An Integer outside that
    ''' range overflows when converted, before SetShort runs.
    ''' </summary>
    Public Overridable Property Empresa_css() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Empresa_css, "Empresa_css"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.Empresa_css, "Empresa_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Double type and parameter scale as PorcCota_css. AddNew(Info) and GetInfoData check
    ''' this column for null before copying it, unlike PorcCota_css.
    ''' </summary>
    Public Overridable Property PorcCotaVotante_css() As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.PorcCotaVotante_css, "PorcCotaVotante_css"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(fields.PorcCotaVotante_css, "PorcCotaVotante_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column that AddNew(Info) and GetInfoData treat as nullable, whereas CodPes_css is
    ''' copied by both without a null check.
    ''' </summary>
    Public Overridable Property CodPesRepLegal_css() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.CodPesRepLegal_css, "CodPesRepLegal_css"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.CodPesRepLegal_css, "CodPesRepLegal_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose parameter is VarChar with size 5. GetString and SetString decide what a
    ''' null or a longer value turns into.
    ''' </summary>
    Public Overridable Property QualificacaoPesSped_css() As String
        Get
            Return Me.GetString(Me.GetField(fields.QualificacaoPesSped_css, "QualificacaoPesSped_css"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.QualificacaoPesSped_css, "QualificacaoPesSped_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Also String with a VarChar parameter of size 5.
    ''' </summary>
    Public Overridable Property ObraInsumo_css() As String
        Get
            Return Me.GetString(Me.GetField(fields.ObraInsumo_css, "ObraInsumo_css"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.ObraInsumo_css, "ObraInsumo_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar size 10 on its parameter, the same as InsumoPlanejado_css.
    ''' </summary>
    Public Overridable Property ItemProcesso_css() As String
        Get
            Return Me.GetString(Me.GetField(fields.ItemProcesso_css, "ItemProcesso_css"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.ItemProcesso_css, "ItemProcesso_css"), Value)
        End Set
    End Property

    Public Overridable Property InsumoPlanejado_css() As String
        Get
            Return Me.GetString(Me.GetField(fields.InsumoPlanejado_css, "InsumoPlanejado_css"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.InsumoPlanejado_css, "InsumoPlanejado_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer, like Contrato_css. Both go through an Int parameter with size 0 and both are copied
    ''' by AddNew(Info) only when not null.
    ''' </summary>
    Public Overridable Property Produto_css() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Produto_css, "Produto_css"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.Produto_css, "Produto_css"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_css() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Contrato_css, "Contrato_css"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.Contrato_css, "Contrato_css"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String with a VarChar parameter of size 20, the same as Comp_css.
    ''' </summary>
    Public Overridable Property Item_css() As String
        Get
            Return Me.GetString(Me.GetField(fields.Item_css, "Item_css"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Item_css, "Item_css"), Value)
        End Set
    End Property

    Public Overridable Property Comp_css() As String
        Get
            Return Me.GetString(Me.GetField(fields.Comp_css, "Comp_css"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Comp_css, "Comp_css"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column. A null column reads as "", and writing "" sets the column
    ''' null, so a null survives a round trip through this property. Any other text goes to
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_CodPes_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPes_css) Then
                Return String.Empty
            Else
                ' Reached only after IsColumnNull reported a value, so GetIntegerAsString never
                ' formats a null column.
                Return MyBase.GetIntegerAsString(Me.GetField(fields.CodPes_css, "CodPes_css"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, Nothing compares equal to String.Empty, so assigning Nothing
            ' also nulls the column. Whitespace-only text is not empty and goes to the parser.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodPes_css)
            Else
                ' Non-empty text is converted by SetIntegerAsString and then stored by the typed
                ' CodPes_css setter. Text such as "12" is therefore judged by SetIntegerAsString,
                ' not by this property.
                Me.CodPes_css = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcCota_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcCota_css) Then
                Return String.Empty
            Else
                ' Same shape as s_CodPes_css: the null check comes first, so a null PorcCota_css
                ' reads as "" and never reaches GetDoubleAsString.
                Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcCota_css, "PorcCota_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcCota_css)
            Else
                ' How decimal text is read is up to SetDoubleAsString. Its result goes through the
                ' typed setter and so through SetDouble, the same path as a direct Double write.
                Me.PorcCota_css = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValCota_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValCota_css) Then
                Return String.Empty
            Else
                ' Formats ValCota_css only when it holds a value.
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValCota_css, "ValCota_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValCota_css)
            Else
                ' Uses the typed ValCota_css setter, so a value written as text and a value
                ' written as Double end up through the same SetDouble call.
                Me.ValCota_css = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_css) Then
                Return String.Empty
            Else
                ' GetShortAsString formats the Short. A null column returns "" above without
                ' calling it.
                Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_css, "Empresa_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_css)
            Else
                ' SetShortAsString has to yield a value from -32768 to 32767. Text for 40000
                ' cannot become a Short, and how that is reported is decided inside that helper,
                ' before the Empresa_css setter runs.
                Me.Empresa_css = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcCotaVotante_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.PorcCotaVotante_css) Then
                Return String.Empty
            Else
                ' A null PorcCotaVotante_css reads as "", the same null that AddNew(Info) carries
                ' over from an Info with SetColumnNull.
                Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcCotaVotante_css, "PorcCotaVotante_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PorcCotaVotante_css)
            Else
                ' Non-empty text reaches the typed setter, so a value such as "0" stores zero
                ' rather than a null.
                Me.PorcCotaVotante_css = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPesRepLegal_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPesRepLegal_css) Then
                Return String.Empty
            Else
                ' Reached only for a non-null CodPesRepLegal_css.
                Return MyBase.GetIntegerAsString(Me.GetField(fields.CodPesRepLegal_css, "CodPesRepLegal_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodPesRepLegal_css)
            Else
                ' Writing "" nulls CodPesRepLegal_css, the same result AddNew(Info) gives when the
                ' Info has that column null.
                Me.CodPesRepLegal_css = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns too, "" written here is stored as a null, not as an empty string.
    ''' </summary>
    Public Overridable Property s_QualificacaoPesSped_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.QualificacaoPesSped_css) Then
                Return String.Empty
            Else
                ' GetStringAsString is used even for a string column, so every s_ getter has the
                ' same check-then-format shape.
                Return MyBase.GetStringAsString(Me.GetField(fields.QualificacaoPesSped_css, "QualificacaoPesSped_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.QualificacaoPesSped_css)
            Else
                ' Non-empty text passes through SetStringAsString before the typed setter, so
                ' whitespace such as " " is stored as text and does not become a null.
                Me.QualificacaoPesSped_css = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraInsumo_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraInsumo_css) Then
                Return String.Empty
            Else
                ' Returns "" for a null ObraInsumo_css and the formatted text otherwise, so a
                ' caller cannot tell a null from a stored empty string through this property.
                Return MyBase.GetStringAsString(Me.GetField(fields.ObraInsumo_css, "ObraInsumo_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ObraInsumo_css)
            Else
                ' Same rule as the other string twins: only "" or Nothing turns into a null.
                Me.ObraInsumo_css = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ItemProcesso_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.ItemProcesso_css) Then
                Return String.Empty
            Else
                ' Formats ItemProcesso_css only after the null check.
                Return MyBase.GetStringAsString(Me.GetField(fields.ItemProcesso_css, "ItemProcesso_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ItemProcesso_css)
            Else
                ' Text goes through SetStringAsString and then the typed setter, the same path as
                ' the other string columns.
                Me.ItemProcesso_css = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_InsumoPlanejado_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.InsumoPlanejado_css) Then
                Return String.Empty
            Else
                ' Null InsumoPlanejado_css reads as "".
                Return MyBase.GetStringAsString(Me.GetField(fields.InsumoPlanejado_css, "InsumoPlanejado_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.InsumoPlanejado_css)
            Else
                ' Assigning Nothing here also nulls the column, since Nothing equals String.Empty
                ' in the comparison above.
                Me.InsumoPlanejado_css = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Produto_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.Produto_css) Then
                Return String.Empty
            Else
                ' Produto_css is formatted by GetIntegerAsString only when it holds a value.
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Produto_css, "Produto_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Produto_css)
            Else
                ' Converted by SetIntegerAsString, then stored through the typed Produto_css
                ' setter.
                Me.Produto_css = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.Contrato_css) Then
                Return String.Empty
            Else
                ' Same null-first pattern for Contrato_css.
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Contrato_css, "Contrato_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Contrato_css)
            Else
                ' The Integer result of SetIntegerAsString is stored through the typed
                ' Contrato_css setter.
                Me.Contrato_css = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.Item_css) Then
                Return String.Empty
            Else
                ' Item_css formatted only when not null.
                Return MyBase.GetStringAsString(Me.GetField(fields.Item_css, "Item_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Item_css)
            Else
                ' Non-empty text is stored as text through the typed setter.
                Me.Item_css = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Comp_css() As String
        Get
            If Me.IsColumnNull(ColumnNames.Comp_css) Then
                Return String.Empty
            Else
                ' Like every twin, the null check uses the ColumnNames constant, while the read
                ' uses the literal passed to GetField, so both spellings must match.
                Return MyBase.GetStringAsString(Me.GetField(fields.Comp_css, "Comp_css"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Comp_css)
            Else
                ' Last of the string twins; "" written here leaves Comp_css null, which
                ' GetInfoData then skips when copying.
                Me.Comp_css = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Nothing until Where is first read.
    ''' </summary>
    Private m_whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read and kept for the life of the entity. WhereClauseReset clears what
    ''' it holds.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If m_whereClause Is Nothing Then
                ' Me is passed so the clause and its tear-off reach this entity's own Query and
                ' QuerySource; conditions are therefore collected per entity.
                m_whereClause = New WhereClause(Me)
            End If
            Return m_whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private m_aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first read and kept for the life of the entity. AggregateClauseReset clears
    ''' what it holds.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If m_aggregateClause Is Nothing Then
                ' Me is passed so aggregate parameters are registered on this entity's own Query.
                m_aggregateClause = New AggregateClause(Me)
            End If
            Return m_aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Each column property returns one cached WhereParameter, registered with the query on its
    ''' first read. Reading the same property again returns that parameter and adds no second
    ''' condition. Use TearOff to add another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Cache slots, Nothing until the matching column property is first read and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _CodPes_css_W As WhereParameter = Nothing
        Private _PorcCota_css_W As WhereParameter = Nothing
        Private _ValCota_css_W As WhereParameter = Nothing
        Private _Empresa_css_W As WhereParameter = Nothing
        Private _PorcCotaVotante_css_W As WhereParameter = Nothing
        Private _CodPesRepLegal_css_W As WhereParameter = Nothing
        Private _QualificacaoPesSped_css_W As WhereParameter = Nothing
        Private _ObraInsumo_css_W As WhereParameter = Nothing
        Private _ItemProcesso_css_W As WhereParameter = Nothing
        Private _InsumoPlanejado_css_W As WhereParameter = Nothing
        Private _Produto_css_W As WhereParameter = Nothing
        Private _Contrato_css_W As WhereParameter = Nothing
        Private _Item_css_W As WhereParameter = Nothing
        Private _Comp_css_W As WhereParameter = Nothing

        ''' <summary>
        ''' Read by TearOffWhereParameter through _clause._entity. A nested class may reach private
        ''' members of the class that contains it.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Typed as BusinessEntity; the clause uses only Query and QuerySource from it.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Each read of a TearOff property creates and registers a new WhereParameter. Two
        ''' reads of TearOff.PorcCota_css give two separate conditions on the same column.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off holds only a back reference to this clause, so one instance
                    ' serves every column and stays valid after WhereClauseReset.
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property CodPes_css() As WhereParameter
            Get
                If _CodPes_css_W Is Nothing Then
                    ' Creation and registration are left to TearOff. Storing the result is what
                    ' limits this property to one registered condition.
                    _CodPes_css_W = TearOff.CodPes_css
                End If
                Return _CodPes_css_W
            End Get
        End Property

        Public ReadOnly Property PorcCota_css() As WhereParameter
            Get
                If _PorcCota_css_W Is Nothing Then
                    ' Reading Where.PorcCota_css twice registers one condition, while reading it
                    ' once and TearOff.PorcCota_css once registers two conditions on PorcCota_css.
                    _PorcCota_css_W = TearOff.PorcCota_css
                End If
                Return _PorcCota_css_W
            End Get
        End Property

        Public ReadOnly Property ValCota_css() As WhereParameter
            Get
                If _ValCota_css_W Is Nothing Then
                    _ValCota_css_W = TearOff.ValCota_css
                End If
                Return _ValCota_css_W
            End Get
        End Property

        Public ReadOnly Property Empresa_css() As WhereParameter
            Get
                If _Empresa_css_W Is Nothing Then
                    ' Empresa_css is one of the two key columns; a condition on it alone does not
                    ' select by the whole key.
                    _Empresa_css_W = TearOff.Empresa_css
                End If
                Return _Empresa_css_W
            End Get
        End Property

        Public ReadOnly Property PorcCotaVotante_css() As WhereParameter
            Get
                If _PorcCotaVotante_css_W Is Nothing Then
                    _PorcCotaVotante_css_W = TearOff.PorcCotaVotante_css
                End If
                Return _PorcCotaVotante_css_W
            End Get
        End Property

        Public ReadOnly Property CodPesRepLegal_css() As WhereParameter
            Get
                If _CodPesRepLegal_css_W Is Nothing Then
                    _CodPesRepLegal_css_W = TearOff.CodPesRepLegal_css
                End If
                Return _CodPesRepLegal_css_W
            End Get
        End Property

        Public ReadOnly Property QualificacaoPesSped_css() As WhereParameter
            Get
                If _QualificacaoPesSped_css_W Is Nothing Then
                    _QualificacaoPesSped_css_W = TearOff.QualificacaoPesSped_css
                End If
                Return _QualificacaoPesSped_css_W
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_css() As WhereParameter
            Get
                If _ObraInsumo_css_W Is Nothing Then
                    _ObraInsumo_css_W = TearOff.ObraInsumo_css
                End If
                Return _ObraInsumo_css_W
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_css() As WhereParameter
            Get
                If _ItemProcesso_css_W Is Nothing Then
                    _ItemProcesso_css_W = TearOff.ItemProcesso_css
                End If
                Return _ItemProcesso_css_W
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_css() As WhereParameter
            Get
                If _InsumoPlanejado_css_W Is Nothing Then
                    _InsumoPlanejado_css_W = TearOff.InsumoPlanejado_css
                End If
                Return _InsumoPlanejado_css_W
            End Get
        End Property

        Public ReadOnly Property Produto_css() As WhereParameter
            Get
                If _Produto_css_W Is Nothing Then
                    _Produto_css_W = TearOff.Produto_css
                End If
                Return _Produto_css_W
            End Get
        End Property

        Public ReadOnly Property Contrato_css() As WhereParameter
            Get
                If _Contrato_css_W Is Nothing Then
                    _Contrato_css_W = TearOff.Contrato_css
                End If
                Return _Contrato_css_W
            End Get
        End Property

        Public ReadOnly Property Item_css() As WhereParameter
            Get
                If _Item_css_W Is Nothing Then
                    _Item_css_W = TearOff.Item_css
                End If
                Return _Item_css_W
            End Get
        End Property

        Public ReadOnly Property Comp_css() As WhereParameter
            Get
                If _Comp_css_W Is Nothing Then
                    _Comp_css_W = TearOff.Comp_css
                End If
                Return _Comp_css_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters first and then flushes them from the query. Both steps
        ''' are needed: a cached parameter left behind would be returned by the properties above
        ''' without being part of the query any more.
        ''' </summary>
        Public Sub WhereClauseReset()
            ' Slots are cleared before the query flush. After both steps, the next read of any
            ' column property registers a new condition.
            _CodPes_css_W = Nothing
            _PorcCota_css_W = Nothing
            _ValCota_css_W = Nothing
            _Empresa_css_W = Nothing
            _PorcCotaVotante_css_W = Nothing
            _CodPesRepLegal_css_W = Nothing
            _QualificacaoPesSped_css_W = Nothing
            _ObraInsumo_css_W = Nothing
            _ItemProcesso_css_W = Nothing
            _InsumoPlanejado_css_W = Nothing
            _Produto_css_W = Nothing
            _Contrato_css_W = Nothing
            _Item_css_W = Nothing
            ' All fourteen slots are listed. A column added to this class needs its slot cleared
            ' here too, or its property would keep returning a parameter that the flush removed.
            _Comp_css_W = Nothing

            ' Called on the entity's Query, the same object the tear-off registers with, so the
            ' flush acts on the conditions added through the cached properties.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Back reference used to reach _clause._entity for Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPes_css() As WhereParameter
                Get
                    ' Every condition starts with the Equal operand. It is added to the query
                    ' under QuerySource, the table this entity works on.
                    Dim where As WhereParameter = New WhereParameter("CodPes_css", _ContratoSocialSocio.Parameters.CodPes_css, WhereParameter.Operand.Equal)
                    ' QuerySource is read at registration time, so the table name recorded with
                    ' the condition is whatever QuerySource holds when the property is read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller receives the instance just registered, which is also what the
                    ' cached properties of WhereClause store.
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCota_css() As WhereParameter
                Get
                    ' Same pattern as CodPes_css: column name, matching parameter and the Equal
                    ' operand; only the names differ.
                    Dim where As WhereParameter = New WhereParameter("PorcCota_css", _ContratoSocialSocio.Parameters.PorcCota_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCota_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCota_css", _ContratoSocialSocio.Parameters.ValCota_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_css() As WhereParameter
                Get
                    ' Built with the SmallInt parameter from Parameters.Empresa_css, so the
                    ' condition value is declared with the Short range.
                    Dim where As WhereParameter = New WhereParameter("Empresa_css", _ContratoSocialSocio.Parameters.Empresa_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCotaVotante_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcCotaVotante_css", _ContratoSocialSocio.Parameters.PorcCotaVotante_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesRepLegal_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPesRepLegal_css", _ContratoSocialSocio.Parameters.CodPesRepLegal_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QualificacaoPesSped_css() As WhereParameter
                Get
                    ' The VarChar parameter of size 5 travels with this condition.
                    Dim where As WhereParameter = New WhereParameter("QualificacaoPesSped_css", _ContratoSocialSocio.Parameters.QualificacaoPesSped_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraInsumo_css", _ContratoSocialSocio.Parameters.ObraInsumo_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ItemProcesso_css", _ContratoSocialSocio.Parameters.ItemProcesso_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("InsumoPlanejado_css", _ContratoSocialSocio.Parameters.InsumoPlanejado_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Produto_css", _ContratoSocialSocio.Parameters.Produto_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Contrato_css", _ContratoSocialSocio.Parameters.Contrato_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Item_css", _ContratoSocialSocio.Parameters.Item_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_css() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Comp_css", _ContratoSocialSocio.Parameters.Comp_css, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
        End Class

    End Class

    ''' <summary>
    ''' Same pattern as WhereClause, for aggregate columns. The column properties cache one
    ''' parameter each, and TearOff registers a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Cache slots for aggregate parameters, Nothing until first read and again after
        ''' AggregateClauseReset.
        ''' </summary>
        Private _CodPes_css_W As AggregateParameter = Nothing
        Private _PorcCota_css_W As AggregateParameter = Nothing
        Private _ValCota_css_W As AggregateParameter = Nothing
        Private _Empresa_css_W As AggregateParameter = Nothing
        Private _PorcCotaVotante_css_W As AggregateParameter = Nothing
        Private _CodPesRepLegal_css_W As AggregateParameter = Nothing
        Private _QualificacaoPesSped_css_W As AggregateParameter = Nothing
        Private _ObraInsumo_css_W As AggregateParameter = Nothing
        Private _ItemProcesso_css_W As AggregateParameter = Nothing
        Private _InsumoPlanejado_css_W As AggregateParameter = Nothing
        Private _Produto_css_W As AggregateParameter = Nothing
        Private _Contrato_css_W As AggregateParameter = Nothing
        Private _Item_css_W As AggregateParameter = Nothing
        Private _Comp_css_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Read by TearOffAggregateParameter through _clause._entity to reach the query.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' Created once per clause and holding only the back reference, like the where
                    ' tear-off.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property CodPes_css() As AggregateParameter
            Get
                If _CodPes_css_W Is Nothing Then
                    ' The first read registers an aggregate parameter; later reads return it
                    ' without touching the query.
                    _CodPes_css_W = TearOff.CodPes_css
                End If
                Return _CodPes_css_W
            End Get
        End Property

        Public ReadOnly Property PorcCota_css() As AggregateParameter
            Get
                If _PorcCota_css_W Is Nothing Then
                    _PorcCota_css_W = TearOff.PorcCota_css
                End If
                Return _PorcCota_css_W
            End Get
        End Property

        Public ReadOnly Property ValCota_css() As AggregateParameter
            Get
                If _ValCota_css_W Is Nothing Then
                    _ValCota_css_W = TearOff.ValCota_css
                End If
                Return _ValCota_css_W
            End Get
        End Property

        Public ReadOnly Property Empresa_css() As AggregateParameter
            Get
                If _Empresa_css_W Is Nothing Then
                    _Empresa_css_W = TearOff.Empresa_css
                End If
                Return _Empresa_css_W
            End Get
        End Property

        Public ReadOnly Property PorcCotaVotante_css() As AggregateParameter
            Get
                If _PorcCotaVotante_css_W Is Nothing Then
                    _PorcCotaVotante_css_W = TearOff.PorcCotaVotante_css
                End If
                Return _PorcCotaVotante_css_W
            End Get
        End Property

        Public ReadOnly Property CodPesRepLegal_css() As AggregateParameter
            Get
                If _CodPesRepLegal_css_W Is Nothing Then
                    _CodPesRepLegal_css_W = TearOff.CodPesRepLegal_css
                End If
                Return _CodPesRepLegal_css_W
            End Get
        End Property

        Public ReadOnly Property QualificacaoPesSped_css() As AggregateParameter
            Get
                If _QualificacaoPesSped_css_W Is Nothing Then
                    _QualificacaoPesSped_css_W = TearOff.QualificacaoPesSped_css
                End If
                Return _QualificacaoPesSped_css_W
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_css() As AggregateParameter
            Get
                If _ObraInsumo_css_W Is Nothing Then
                    _ObraInsumo_css_W = TearOff.ObraInsumo_css
                End If
                Return _ObraInsumo_css_W
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_css() As AggregateParameter
            Get
                If _ItemProcesso_css_W Is Nothing Then
                    _ItemProcesso_css_W = TearOff.ItemProcesso_css
                End If
                Return _ItemProcesso_css_W
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_css() As AggregateParameter
            Get
                If _InsumoPlanejado_css_W Is Nothing Then
                    _InsumoPlanejado_css_W = TearOff.InsumoPlanejado_css
                End If
                Return _InsumoPlanejado_css_W
            End Get
        End Property

        Public ReadOnly Property Produto_css() As AggregateParameter
            Get
                If _Produto_css_W Is Nothing Then
                    _Produto_css_W = TearOff.Produto_css
                End If
                Return _Produto_css_W
            End Get
        End Property

        Public ReadOnly Property Contrato_css() As AggregateParameter
            Get
                If _Contrato_css_W Is Nothing Then
                    _Contrato_css_W = TearOff.Contrato_css
                End If
                Return _Contrato_css_W
            End Get
        End Property

        Public ReadOnly Property Item_css() As AggregateParameter
            Get
                If _Item_css_W Is Nothing Then
                    _Item_css_W = TearOff.Item_css
                End If
                Return _Item_css_W
            End Get
        End Property

        Public ReadOnly Property Comp_css() As AggregateParameter
            Get
                If _Comp_css_W Is Nothing Then
                    _Comp_css_W = TearOff.Comp_css
                End If
                Return _Comp_css_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the query. The caches and the
        ''' query have to be emptied together, as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _CodPes_css_W = Nothing
            _PorcCota_css_W = Nothing
            _ValCota_css_W = Nothing
            _Empresa_css_W = Nothing
            _PorcCotaVotante_css_W = Nothing
            _CodPesRepLegal_css_W = Nothing
            _QualificacaoPesSped_css_W = Nothing
            _ObraInsumo_css_W = Nothing
            _ItemProcesso_css_W = Nothing
            _InsumoPlanejado_css_W = Nothing
            _Produto_css_W = Nothing
            _Contrato_css_W = Nothing
            _Item_css_W = Nothing
            ' Fourteen slots cleared, one for each cached property above.
            _Comp_css_W = Nothing

            ' Only FlushAggregateParameters is called and no where cache is cleared here;
            ' WhereClauseReset covers the where side.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Private _clause As AggregateClause

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodPes_css() As AggregateParameter
                Get
                    ' Every read registers a new AggregateParameter with the query. The cached
                    ' properties of AggregateClause read this once per column.
                    Dim param As AggregateParameter = New AggregateParameter("CodPes_css", _ContratoSocialSocio.Parameters.CodPes_css)
                    ' Unlike AddWhereParemeter, no table name is passed with the aggregate
                    ' parameter, and no operand is set on it.
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PorcCota_css() As AggregateParameter
                Get
                    ' Same pattern; the parameter carries the adDouble type with scale 15 of
                    ' PorcCota_css.
                    Dim param As AggregateParameter = New AggregateParameter("PorcCota_css", _ContratoSocialSocio.Parameters.PorcCota_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ValCota_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("ValCota_css", _ContratoSocialSocio.Parameters.ValCota_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Empresa_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("Empresa_css", _ContratoSocialSocio.Parameters.Empresa_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PorcCotaVotante_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("PorcCotaVotante_css", _ContratoSocialSocio.Parameters.PorcCotaVotante_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property CodPesRepLegal_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("CodPesRepLegal_css", _ContratoSocialSocio.Parameters.CodPesRepLegal_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property QualificacaoPesSped_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("QualificacaoPesSped_css", _ContratoSocialSocio.Parameters.QualificacaoPesSped_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("ObraInsumo_css", _ContratoSocialSocio.Parameters.ObraInsumo_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("ItemProcesso_css", _ContratoSocialSocio.Parameters.ItemProcesso_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("InsumoPlanejado_css", _ContratoSocialSocio.Parameters.InsumoPlanejado_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Produto_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("Produto_css", _ContratoSocialSocio.Parameters.Produto_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Contrato_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("Contrato_css", _ContratoSocialSocio.Parameters.Contrato_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Item_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("Item_css", _ContratoSocialSocio.Parameters.Item_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Comp_css() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter("Comp_css", _ContratoSocialSocio.Parameters.Comp_css)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
        End Class

    End Class

#End Region

#Region "Invokes"
    ''' <summary>
    ''' Builds an INSERT whose column list comes from the parameter names. The columns and the
    ''' "?" placeholders therefore always follow the order of CreateParameters. For the first
    ''' two parameters the text starts "INSERT INTO [ContratoSocialSocio]
    ''' ([CodPes_css],[PorcCota_css],...", with "?,?,..." as values.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' The brackets mark an escaped identifier and do not change which class is created.
        Dim cmd As Command = New [CommandClass]
        Dim sqlColunas As StringBuilder = New StringBuilder
        Dim sqlValores As StringBuilder = New StringBuilder
        ' adCmdText, so CommandText is run as SQL text rather than as a stored procedure or table
        ' name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Must run before the loop, which reads only what CreateParameters appended.
        Me.CreateParameters(cmd)

        Dim p As Parameter
        ' For the first parameter, "@CodPes_css", an iteration adds "[CodPes_css]," to one builder
        ' and "?," to the other.
        For Each p In cmd.Parameters
            sqlColunas.Append("[")
            ' The column name is the parameter name with "@" removed. Renaming a parameter in
            ' the Parameters class therefore also renames the column written by the INSERT.
            sqlColunas.Append(p.Name.Replace("@", ""))
            sqlColunas.Append("],")
            ' Placeholders are positional: each value binds to the column at the same
            ' position. Both lists come from one loop so they cannot drift apart.
            sqlValores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma, so "[A],[B]," becomes "[A],[B]".
        ' The builders are never empty here because CreateParameters always appends fourteen
        ' parameters. With none, Length - 1 would be -1 and ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColunas.ToString(0, sqlColunas.Length - 1), sqlValores.ToString(0, sqlValores.Length - 1))

        ' Protected Overrides: the base class requests this command, and nothing in this class
        ' calls it.
        Return cmd
    End Function

    ''' <summary>
    ''' All fourteen parameters, key columns included, go into the collection. The UPDATE text
    ''' is produced by the base class from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New [CommandClass]
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Shared with GetInsertCommand, so insert and update work with the same fourteen
        ' parameters in the same order.
        Me.CreateParameters(cmd)

        ' Only the text is produced by the base class; the parameter collection stays on this
        ' command.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by the composite key only. The command carries just CodPes_css and Empresa_css,
    ''' and no other column affects which row is removed.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim s As StringBuilder = New StringBuilder
        Dim cmd As Command = New [CommandClass]

        ' adCmdText, as for the insert and update commands.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appended in the same key order as GetPrimaryKeyFields and LoadByPrimaryKey.
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.CodPes_css)
        ' Only two parameters here, against fourteen in CreateParameters.
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.Empresa_css)

        ' The text opens with the declarations built for the two key parameters. The DELETE is
        ' appended to the same command text, so both run as one batch.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Brackets the table name like the INSERT. The condition comes from GetWherePrimaryKey,
        ' the same source LoadByPrimaryKey uses, so loading and deleting match rows by the same
        ' key text.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This order sets the column order of the INSERT and the order of the collection handed to
    ''' GetSQLUpdate. A new column has to be added here, in Parameters, in ColumnNames, in
    ''' MyFields and as a typed property.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' First position, so CodPes_css is the first column and the first "?" of the INSERT text.
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.CodPes_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.PorcCota_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.ValCota_css)
        ' Fourth here but second in GetPrimaryKeyFields; the write order and the key order are
        ' separate lists.
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.Empresa_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.PorcCotaVotante_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.CodPesRepLegal_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.QualificacaoPesSped_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.ObraInsumo_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.ItemProcesso_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.InsumoPlanejado_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.Produto_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.Contrato_css)
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.Item_css)
        ' Fourteenth and last, so the INSERT column list ends "[Comp_css]" and its value list ends
        ' with the fourteenth "?".
        cmd.Parameters.Append(_ContratoSocialSocio.Parameters.Comp_css)
    End Sub

#End Region

#Region "Primary Key"
    ''' <summary>
    ''' The key is the pair (CodPes_css, Empresa_css). LoadByPrimaryKey, GetDeleteCommand, both
    ''' Delete overloads and the FindByPrimaryKey calls all work with exactly these two columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Same spelling as the ColumnNames constants and as the parameter names without "@".
        ' Changing the key also means editing the key copies in both Delete overloads and
        ' AddNew(Info).
        Return New String() {"CodPes_css", "Empresa_css"}
    End Function
#End Region

#Region "Items"
    ''' <summary>
    ''' Moves the cursor to a zero-based row position and clamps out-of-range values instead of
    ''' failing. With RowCount 5, Index 0 or -3 stays on the first row. Index 2 moves twice and
    ''' lands on the third row. Index 5 or 9 moves four times from the first row and ends on
    ''' the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' The upper bound is checked first. With no rows loaded, any Index ends in a plain
        ' Rewind, because the loop below then runs zero times.
        If Index >= MyBase.RowCount Then
            ' Rewind puts the cursor on the first row before the moves are counted.
            MyBase.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 moves: with 5 rows that is 0 To 3, four
            ' moves; with 1 row it is 0 To -1, no move.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Rewind alone leaves the cursor on the first row, position 0.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Every call restarts from the first row, so the number of moves grows with Index,
            ' not with the distance from the current row.
            For i As Integer = 0 To Index - 1
                ' Index 3 gives 0 To 2, three moves, ending on the fourth row.
                MyBase.MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "Joins"

#Region "JoinClause"
    ''' <summary>
    ''' Represents the columns in a SQL JOIN clause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Cached conditions, one per column, filled on first read and set back to Nothing by
        ''' ClearJoinConditions.
        ''' </summary>
        Private m_CodPes_css As JoinCondition = Nothing
        Private m_PorcCota_css As JoinCondition = Nothing
        Private m_ValCota_css As JoinCondition = Nothing
        Private m_Empresa_css As JoinCondition = Nothing
        Private m_PorcCotaVotante_css As JoinCondition = Nothing
        Private m_CodPesRepLegal_css As JoinCondition = Nothing
        Private m_QualificacaoPesSped_css As JoinCondition = Nothing
        Private m_ObraInsumo_css As JoinCondition = Nothing
        Private m_ItemProcesso_css As JoinCondition = Nothing
        Private m_InsumoPlanejado_css As JoinCondition = Nothing
        Private m_Produto_css As JoinCondition = Nothing
        Private m_Contrato_css As JoinCondition = Nothing
        Private m_Item_css As JoinCondition = Nothing
        Private m_Comp_css As JoinCondition = Nothing

        ''' <summary>
        ''' The only object this wrapper forwards to; the m_ caches above belong to this wrapper
        ''' alone.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' A JoinClause wraps one JoinParameter. All conditions and result columns added
        ''' through it go to that JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Built on the JoinParameter rather than on this wrapper, so its ContainsKey
                    ' lookups see conditions added by any path, AddJoinCondition included.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Forwarded unchanged; this wrapper keeps no list of result columns.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Also forwarded; it affects result columns only, not join conditions.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those added through
        ''' AddJoinCondition. The cached column properties of this JoinClause are set back
        ''' to Nothing as well.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clears the dictionary that AddJoinCondition and the tear-off check with ContainsKey,
            ' so their next calls create new conditions.
            _joinparameter.JoinConditions.Clear()
            m_CodPes_css = Nothing
            m_PorcCota_css = Nothing
            m_ValCota_css = Nothing
            m_Empresa_css = Nothing
            m_PorcCotaVotante_css = Nothing
            m_CodPesRepLegal_css = Nothing
            m_QualificacaoPesSped_css = Nothing
            m_ObraInsumo_css = Nothing
            m_ItemProcesso_css = Nothing
            m_InsumoPlanejado_css = Nothing
            m_Produto_css = Nothing
            m_Contrato_css = Nothing
            m_Item_css = Nothing
            m_Comp_css = Nothing
        End Sub

        ''' <summary>
        ''' Operand defaults to Equal when omitted.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _ColumnName As String
            Dim _JoinCondition As JoinCondition
            If FromJoinClause Is Nothing Then
                ' "@CodPes_css" becomes "CodPes_css", the same key the tear-off properties use, so
                ' this path and TearOff.CodPes_css share one condition.
                _ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose JoinedAlias is "P", the key becomes
                ' "[P].[CodPes_css]", distinct from the bare name, so the same column under
                ' different aliases gives separate conditions.
                _ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Conditions are keyed by that name. Asking twice for the same column and alias
            ' returns the first condition and adds no duplicate.
            If _joinparameter.JoinConditions.ContainsKey(_ColumnName) Then
                _JoinCondition = _joinparameter.JoinConditions(_ColumnName)
            Else
                ' The third argument is Nothing, and no table name argument is passed, unlike the
                ' tear-off properties.
                _JoinCondition = New JoinCondition(_ColumnName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(_JoinCondition)
            End If
            ' On a repeated call the Operand argument plays no part: the existing condition is
            ' returned with the operand it was created with.
            Return _JoinCondition

        End Function

        ''' <summary>
        ''' Cached after the first read, so the TearOff lookup runs once per JoinClause
        ''' instance and again after each ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property CodPes_css() As JoinCondition
            Get
                If Me.m_CodPes_css Is Nothing Then
                    ' Even with an empty cache, as in a fresh wrapper from JoinsProxy, TearOff
                    ' looks up an existing condition by name before creating one.
                    Me.m_CodPes_css = TearOff.CodPes_css
                End If
                Return Me.m_CodPes_css
            End Get
        End Property

        Public ReadOnly Property PorcCota_css() As JoinCondition
            Get
                If Me.m_PorcCota_css Is Nothing Then
                    Me.m_PorcCota_css = TearOff.PorcCota_css
                End If
                Return Me.m_PorcCota_css
            End Get
        End Property

        Public ReadOnly Property ValCota_css() As JoinCondition
            Get
                If Me.m_ValCota_css Is Nothing Then
                    Me.m_ValCota_css = TearOff.ValCota_css
                End If
                Return Me.m_ValCota_css
            End Get
        End Property

        Public ReadOnly Property Empresa_css() As JoinCondition
            Get
                If Me.m_Empresa_css Is Nothing Then
                    Me.m_Empresa_css = TearOff.Empresa_css
                End If
                Return Me.m_Empresa_css
            End Get
        End Property

        Public ReadOnly Property PorcCotaVotante_css() As JoinCondition
            Get
                If Me.m_PorcCotaVotante_css Is Nothing Then
                    Me.m_PorcCotaVotante_css = TearOff.PorcCotaVotante_css
                End If
                Return Me.m_PorcCotaVotante_css
            End Get
        End Property

        Public ReadOnly Property CodPesRepLegal_css() As JoinCondition
            Get
                If Me.m_CodPesRepLegal_css Is Nothing Then
                    Me.m_CodPesRepLegal_css = TearOff.CodPesRepLegal_css
                End If
                Return Me.m_CodPesRepLegal_css
            End Get
        End Property

        Public ReadOnly Property QualificacaoPesSped_css() As JoinCondition
            Get
                If Me.m_QualificacaoPesSped_css Is Nothing Then
                    Me.m_QualificacaoPesSped_css = TearOff.QualificacaoPesSped_css
                End If
                Return Me.m_QualificacaoPesSped_css
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_css() As JoinCondition
            Get
                If Me.m_ObraInsumo_css Is Nothing Then
                    Me.m_ObraInsumo_css = TearOff.ObraInsumo_css
                End If
                Return Me.m_ObraInsumo_css
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_css() As JoinCondition
            Get
                If Me.m_ItemProcesso_css Is Nothing Then
                    Me.m_ItemProcesso_css = TearOff.ItemProcesso_css
                End If
                Return Me.m_ItemProcesso_css
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_css() As JoinCondition
            Get
                If Me.m_InsumoPlanejado_css Is Nothing Then
                    Me.m_InsumoPlanejado_css = TearOff.InsumoPlanejado_css
                End If
                Return Me.m_InsumoPlanejado_css
            End Get
        End Property

        Public ReadOnly Property Produto_css() As JoinCondition
            Get
                If Me.m_Produto_css Is Nothing Then
                    Me.m_Produto_css = TearOff.Produto_css
                End If
                Return Me.m_Produto_css
            End Get
        End Property

        Public ReadOnly Property Contrato_css() As JoinCondition
            Get
                If Me.m_Contrato_css Is Nothing Then
                    Me.m_Contrato_css = TearOff.Contrato_css
                End If
                Return Me.m_Contrato_css
            End Get
        End Property

        Public ReadOnly Property Item_css() As JoinCondition
            Get
                If Me.m_Item_css Is Nothing Then
                    Me.m_Item_css = TearOff.Item_css
                End If
                Return Me.m_Item_css
            End Get
        End Property

        Public ReadOnly Property Comp_css() As JoinCondition
            Get
                If Me.m_Comp_css Is Nothing Then
                    Me.m_Comp_css = TearOff.Comp_css
                End If
                Return Me.m_Comp_css
            End Get
        End Property


        ''' <summary>
        ''' These getters look up the condition by column name first and add one only if it is
        ''' missing. Repeated reads therefore never duplicate a join condition, unlike the where
        ''' and aggregate tear-offs.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter goes into _clause, declared at the end of this class.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property CodPes_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The key is the bare column name, the same one AddJoinCondition builds when
                    ' FromJoinClause is Nothing.
                    If _clause.JoinConditions.ContainsKey("CodPes_css") Then
                        where = _clause.JoinConditions("CodPes_css")
                    Else
                        ' The last argument passes the table name "ContratoSocialSocio". The
                        ' arguments left empty take the constructor's defaults.
                        where = New JoinCondition("CodPes_css", _ContratoSocialSocio.Parameters.CodPes_css, , , , , "ContratoSocialSocio")
                        ' Registered only when the key is missing, so the first reader creates the
                        ' condition and every later reader gets that one.
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCota_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("PorcCota_css") Then
                        where = _clause.JoinConditions("PorcCota_css")
                    Else
                        where = New JoinCondition("PorcCota_css", _ContratoSocialSocio.Parameters.PorcCota_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCota_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ValCota_css") Then
                        where = _clause.JoinConditions("ValCota_css")
                    Else
                        where = New JoinCondition("ValCota_css", _ContratoSocialSocio.Parameters.ValCota_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Empresa_css") Then
                        where = _clause.JoinConditions("Empresa_css")
                    Else
                        ' Empresa_css uses the SmallInt parameter with the same check-then-add
                        ' pattern.
                        where = New JoinCondition("Empresa_css", _ContratoSocialSocio.Parameters.Empresa_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCotaVotante_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("PorcCotaVotante_css") Then
                        where = _clause.JoinConditions("PorcCotaVotante_css")
                    Else
                        where = New JoinCondition("PorcCotaVotante_css", _ContratoSocialSocio.Parameters.PorcCotaVotante_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesRepLegal_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("CodPesRepLegal_css") Then
                        where = _clause.JoinConditions("CodPesRepLegal_css")
                    Else
                        where = New JoinCondition("CodPesRepLegal_css", _ContratoSocialSocio.Parameters.CodPesRepLegal_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QualificacaoPesSped_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("QualificacaoPesSped_css") Then
                        where = _clause.JoinConditions("QualificacaoPesSped_css")
                    Else
                        where = New JoinCondition("QualificacaoPesSped_css", _ContratoSocialSocio.Parameters.QualificacaoPesSped_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ObraInsumo_css") Then
                        where = _clause.JoinConditions("ObraInsumo_css")
                    Else
                        where = New JoinCondition("ObraInsumo_css", _ContratoSocialSocio.Parameters.ObraInsumo_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("ItemProcesso_css") Then
                        where = _clause.JoinConditions("ItemProcesso_css")
                    Else
                        where = New JoinCondition("ItemProcesso_css", _ContratoSocialSocio.Parameters.ItemProcesso_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("InsumoPlanejado_css") Then
                        where = _clause.JoinConditions("InsumoPlanejado_css")
                    Else
                        where = New JoinCondition("InsumoPlanejado_css", _ContratoSocialSocio.Parameters.InsumoPlanejado_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Produto_css") Then
                        where = _clause.JoinConditions("Produto_css")
                    Else
                        where = New JoinCondition("Produto_css", _ContratoSocialSocio.Parameters.Produto_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Contrato_css") Then
                        where = _clause.JoinConditions("Contrato_css")
                    Else
                        where = New JoinCondition("Contrato_css", _ContratoSocialSocio.Parameters.Contrato_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Item_css") Then
                        where = _clause.JoinConditions("Item_css")
                    Else
                        where = New JoinCondition("Item_css", _ContratoSocialSocio.Parameters.Item_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_css() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey("Comp_css") Then
                        where = _clause.JoinConditions("Comp_css")
                    Else
                        where = New JoinCondition("Comp_css", _ContratoSocialSocio.Parameters.Comp_css, , , , , "ContratoSocialSocio")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Declared after the members that use it; member order does not matter in Visual
            ''' Basic.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class
#End Region
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every read, or Nothing when no join has that
        ''' alias, so callers must check for Nothing. Conditions live in the underlying
        ''' JoinParameter and persist between reads. The per-column cache of the wrapper does
        ''' not persist.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and MyBase.Item come from ListJoinsParameter; the check keeps an
                ' unknown alias from reaching MyBase.Item.
                If Me.Contains(JoinedAlias) Then
                    ' Reading Joins("P") twice makes two wrappers whose caches start empty, yet
                    ' the tear-off lookup gives both the same condition for a column.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Nothing until Joins is first read, so SetJoins has not been called before then.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first read and handed to the query once through SetJoins. Later reads return
    ''' the same list, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Runs once, right after creation. _joins is not reassigned anywhere in this
                ' class, so the query and this property keep referring to the same list.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "Insert/Update/Delete"
    ''' <summary>
    ''' Runs before AddNew, Insert and Alter. The Catch only rethrows, and Throw without an
    ''' argument keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContratoSocialSocioInfo As ContratoSocialSocioInfo)
        Try
            ' The only check ValidaDados makes is this call.
            ValidaDadosNotNull(objContratoSocialSocioInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_css As Integer, ByVal Empresa_css As Short)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objContratoSocialSocioInfo As ContratoSocialSocioInfo)
        ' Holds the names of invalid fields; the exception below is raised only when it is not
        ' empty.
        Dim camposInvalidos As String = ""

        Try

            If camposInvalidos <> "" Then
                ' Raised with an empty first argument and the collected field names as the second.
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies an Info into the loaded rows. An existing row with the same key is reused, so the
    ''' same key is not added twice. With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratoSocialSocioInfo As ContratoSocialSocioInfo)
        Try

            ' The row work comes after this call, so if it throws no row has been added or moved
            ' to.
            ValidaDados(objContratoSocialSocioInfo)

            ' FindByPrimaryKey runs only on a non-empty set, where it moves the cursor. Only
            ' EOF, meaning no loaded row has this key, leads to a new row. Otherwise the
            ' assignments below overwrite the row that was found.
            If MyBase.RowCount <> 0 Then
                Me.FindByPrimaryKey(objContratoSocialSocioInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If

            Else
                ' With nothing loaded, FindByPrimaryKey is skipped and a row is added directly.
                MyBase.AddNew()
            End If

            ' These four columns are copied without a null check. The columns below carry a
            ' null in the source over as a null in this row.
            Me.CodPes_css = objContratoSocialSocioInfo.CodPes_css
            Me.PorcCota_css = objContratoSocialSocioInfo.PorcCota_css
            Me.ValCota_css = objContratoSocialSocioInfo.ValCota_css
            ' On a row found by FindByPrimaryKey, CodPes_css and Empresa_css are written with the
            ' key that matched, so that row's key does not change.
            Me.Empresa_css = objContratoSocialSocioInfo.Empresa_css
            ' A null is carried over with SetColumnNull rather than by assignment, because the
            ' Double and Integer setters cannot hold a null.
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.PorcCotaVotante_css) Then
                ' The column name comes from the Info's ColumnNames, so it must match this
                ' entity's column name for the right column to be nulled.
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.PorcCotaVotante_css)
            Else
                ' Reached only for a non-null source value, so the Double setter never has to
                ' represent a null.
                Me.PorcCotaVotante_css = objContratoSocialSocioInfo.PorcCotaVotante_css
            End If
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.CodPesRepLegal_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.CodPesRepLegal_css)
            Else
                Me.CodPesRepLegal_css = objContratoSocialSocioInfo.CodPesRepLegal_css
            End If
            ' String columns follow the same pattern, so a null in the Info stays a null here
            ' instead of being written through SetString.
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.QualificacaoPesSped_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.QualificacaoPesSped_css)
            Else
                Me.QualificacaoPesSped_css = objContratoSocialSocioInfo.QualificacaoPesSped_css
            End If
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.ObraInsumo_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.ObraInsumo_css)
            Else
                Me.ObraInsumo_css = objContratoSocialSocioInfo.ObraInsumo_css
            End If
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.ItemProcesso_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.ItemProcesso_css)
            Else
                Me.ItemProcesso_css = objContratoSocialSocioInfo.ItemProcesso_css
            End If
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.InsumoPlanejado_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.InsumoPlanejado_css)
            Else
                Me.InsumoPlanejado_css = objContratoSocialSocioInfo.InsumoPlanejado_css
            End If
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.Produto_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.Produto_css)
            Else
                Me.Produto_css = objContratoSocialSocioInfo.Produto_css
            End If
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.Contrato_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.Contrato_css)
            Else
                Me.Contrato_css = objContratoSocialSocioInfo.Contrato_css
            End If
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.Item_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.Item_css)
            Else
                Me.Item_css = objContratoSocialSocioInfo.Item_css
            End If
            If objContratoSocialSocioInfo.IsColumnNull(objContratoSocialSocioInfo.ColumnNames.Comp_css) Then
                Me.SetColumnNull(objContratoSocialSocioInfo.ColumnNames.Comp_css)
            Else
                Me.Comp_css = objContratoSocialSocioInfo.Comp_css
            End If


        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an exception from it stops the insert before the base class is
    ''' called.
    ''' </summary>
    Public Sub Insert(ByVal objContratoSocialSocioInfo As ContratoSocialSocioInfo)
        Try
            ValidaDados(objContratoSocialSocioInfo)
            ' The base Insert receives the Info itself; this method does not first copy it into
            ' the loaded rows, unlike AddNew(Info).
            MyBase.Insert(objContratoSocialSocioInfo)
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an exception from it stops the update before the base class is
    ''' called.
    ''' </summary>
    Public Sub Alter(ByVal objContratoSocialSocioInfo As ContratoSocialSocioInfo)
        Try
            ValidaDados(objContratoSocialSocioInfo)
            ' As with Insert, the Info goes straight to the base class, and this method leaves the
            ' loaded rows as they are.
            MyBase.Alter(objContratoSocialSocioInfo)
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key pair in an Info and goes through the Info overload.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_css As Integer, ByVal Empresa_css As Short)
        Try
            ' The Info overload repeats this check with the same two values.
            ValidaDELETE(CodPes_css, Empresa_css)

            ' Only the two key fields are set on this Info.
            Dim objContratoSocialSocioInfo As ContratoSocialSocioInfo = New ContratoSocialSocioInfo
            objContratoSocialSocioInfo.CodPes_css = CodPes_css
            objContratoSocialSocioInfo.Empresa_css = Empresa_css
            ' Resolves to the Delete(ContratoSocialSocioInfo) overload, which runs ValidaDELETE
            ' again before the base delete.
            Delete(objContratoSocialSocioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class. If rows are loaded, it also removes the row with the
    ''' same key from them.
    ''' </summary>
    Public Sub Delete(ByVal objContratoSocialSocioInfo As ContratoSocialSocioInfo)
        Dim objContratoSocialSocio As ContratoSocialSocio = New ContratoSocialSocio
        Try
            ValidaDELETE(objContratoSocialSocioInfo.CodPes_css, objContratoSocialSocioInfo.Empresa_css)
            ' Runs whether or not a matching row is loaded; the local removal below only follows
            ' it.
            MyBase.Delete(objContratoSocialSocioInfo)
            ' With no rows loaded there is nothing to remove locally, so position and filter
            ' are left alone.
            If Me.RowCount <> 0 Then
                ' Position and filter are stored before FindByPrimaryKey moves the cursor and
                ' restored afterwards. This keeps the caller's current row and filter in
                ' place.
                ArmazenarPosicaoEFiltro()
                ' The search uses a fresh Info with only the key set, so the other values of
                ' the argument play no part in finding the row.
                Dim entity As ContratoSocialSocioInfo = New ContratoSocialSocioInfo
                entity.CodPes_css = objContratoSocialSocioInfo.CodPes_css
                entity.Empresa_css = objContratoSocialSocioInfo.Empresa_css
                ' Moves the cursor, which is why position and filter were stored just before.
                Me.FindByPrimaryKey(entity)
                ' EOF means no loaded row has this key, so only the base delete took place.
                If Me.DefaultView.EOF = False Then
                    ' Deletes the row under the cursor that FindByPrimaryKey positioned.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' adAffectCurrent limits both the delete and AcceptChanges to the row just
                    ' found. Pending changes on other rows stay as they are.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Inside the RowCount check, so it pairs with the ArmazenarPosicaoEFiltro call
                ' above whether or not a row was found.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Returns the current row as a new Info. When EOF or BOF is true, meaning no current row,
    ''' the Info is returned with nothing copied into it.
    ''' </summary>
    Public Function GetInfoData() As ContratoSocialSocioInfo
        Dim objContratoSocialSocioInfo As ContratoSocialSocioInfo = New ContratoSocialSocioInfo
        ' OrElse stops at EOF, so BOF is read only when EOF is false; either one true skips every
        ' copy.
        If Not (Me.DefaultView.EOF = True OrElse Me.DefaultView.BOF = True) Then
            ' These four columns, copied without a null check, are the same four that AddNew(Info)
            ' writes unconditionally.
            objContratoSocialSocioInfo.CodPes_css = Me.CodPes_css
            objContratoSocialSocioInfo.PorcCota_css = Me.PorcCota_css
            objContratoSocialSocioInfo.ValCota_css = Me.ValCota_css
            objContratoSocialSocioInfo.Empresa_css = Me.Empresa_css
            ' Nullable columns are copied only when they are not null. For a null column the
            ' returned Info's field is left unset.
            If Not IsColumnNull(ColumnNames.PorcCotaVotante_css) Then
                ' Read through the typed getter only after IsColumnNull returned False.
                objContratoSocialSocioInfo.PorcCotaVotante_css = Me.PorcCotaVotante_css
            End If
            If Not IsColumnNull(ColumnNames.CodPesRepLegal_css) Then
                objContratoSocialSocioInfo.CodPesRepLegal_css = Me.CodPesRepLegal_css
            End If
            If Not IsColumnNull(ColumnNames.QualificacaoPesSped_css) Then
                objContratoSocialSocioInfo.QualificacaoPesSped_css = Me.QualificacaoPesSped_css
            End If
            If Not IsColumnNull(ColumnNames.ObraInsumo_css) Then
                objContratoSocialSocioInfo.ObraInsumo_css = Me.ObraInsumo_css
            End If
            If Not IsColumnNull(ColumnNames.ItemProcesso_css) Then
                objContratoSocialSocioInfo.ItemProcesso_css = Me.ItemProcesso_css
            End If
            If Not IsColumnNull(ColumnNames.InsumoPlanejado_css) Then
                objContratoSocialSocioInfo.InsumoPlanejado_css = Me.InsumoPlanejado_css
            End If
            If Not IsColumnNull(ColumnNames.Produto_css) Then
                objContratoSocialSocioInfo.Produto_css = Me.Produto_css
            End If
            If Not IsColumnNull(ColumnNames.Contrato_css) Then
                objContratoSocialSocioInfo.Contrato_css = Me.Contrato_css
            End If
            If Not IsColumnNull(ColumnNames.Item_css) Then
                objContratoSocialSocioInfo.Item_css = Me.Item_css
            End If
            If Not IsColumnNull(ColumnNames.Comp_css) Then
                objContratoSocialSocioInfo.Comp_css = Me.Comp_css
            End If


        End If

        ' Always a new Info and never Nothing, so a caller tells an empty result from a row by
        ' checking EOF or BOF, not by testing the return value.
        Return objContratoSocialSocioInfo
    End Function
#End Region

#Region "Columns"
    ''' <summary>
    ''' These constants must equal the table's column names and the parameter names without "@".
    ''' GetInsertCommand derives column names from the parameters, and the null checks look
    ''' columns up by these names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Visual Basic Const values are copied into calling code at compile time, so callers in
        ''' other assemblies keep the old text until rebuilt.
        ''' </summary>
        Public Const CodPes_css As String = "CodPes_css"
        Public Const PorcCota_css As String = "PorcCota_css"
        Public Const ValCota_css As String = "ValCota_css"
        Public Const Empresa_css As String = "Empresa_css"
        Public Const PorcCotaVotante_css As String = "PorcCotaVotante_css"
        Public Const CodPesRepLegal_css As String = "CodPesRepLegal_css"
        Public Const QualificacaoPesSped_css As String = "QualificacaoPesSped_css"
        Public Const ObraInsumo_css As String = "ObraInsumo_css"
        Public Const ItemProcesso_css As String = "ItemProcesso_css"
        Public Const InsumoPlanejado_css As String = "InsumoPlanejado_css"
        Public Const Produto_css As String = "Produto_css"
        Public Const Contrato_css As String = "Contrato_css"
        Public Const Item_css As String = "Item_css"
        Public Const Comp_css As String = "Comp_css"

    End Class

    ''' <summary>
    ''' ColumnNames is ComVisible(False) and holds only constants, so COM callers read the same
    ''' names through this wrapper's properties.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ContratoSocialSocioColumnNames
        Public ReadOnly Property CodPes_css() As String
            Get
                ' Each property returns a ColumnNames constant, so the COM wrapper and ColumnNames
                ' cannot disagree.
                Return ColumnNames.CodPes_css
            End Get
        End Property
        Public ReadOnly Property PorcCota_css() As String
            Get
                Return ColumnNames.PorcCota_css
            End Get
        End Property
        Public ReadOnly Property ValCota_css() As String
            Get
                Return ColumnNames.ValCota_css
            End Get
        End Property
        Public ReadOnly Property Empresa_css() As String
            Get
                Return ColumnNames.Empresa_css
            End Get
        End Property
        Public ReadOnly Property PorcCotaVotante_css() As String
            Get
                Return ColumnNames.PorcCotaVotante_css
            End Get
        End Property
        Public ReadOnly Property CodPesRepLegal_css() As String
            Get
                Return ColumnNames.CodPesRepLegal_css
            End Get
        End Property
        Public ReadOnly Property QualificacaoPesSped_css() As String
            Get
                Return ColumnNames.QualificacaoPesSped_css
            End Get
        End Property
        Public ReadOnly Property ObraInsumo_css() As String
            Get
                Return ColumnNames.ObraInsumo_css
            End Get
        End Property
        Public ReadOnly Property ItemProcesso_css() As String
            Get
                Return ColumnNames.ItemProcesso_css
            End Get
        End Property
        Public ReadOnly Property InsumoPlanejado_css() As String
            Get
                Return ColumnNames.InsumoPlanejado_css
            End Get
        End Property
        Public ReadOnly Property Produto_css() As String
            Get
                Return ColumnNames.Produto_css
            End Get
        End Property
        Public ReadOnly Property Contrato_css() As String
            Get
                Return ColumnNames.Contrato_css
            End Get
        End Property
        Public ReadOnly Property Item_css() As String
            Get
                Return ColumnNames.Item_css
            End Get
        End Property
        Public ReadOnly Property Comp_css() As String
            Get
                Return ColumnNames.Comp_css
            End Get
        End Property

    End Class

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, and nothing is cached in this
    ''' class. Names carry the "@" that GetInsertCommand and AddJoinCondition strip.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property CodPes_css() As Parameter
            Get
                ' Int matches the Integer property. Size 0 is passed for the fixed-size
                ' numeric types.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_css", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCota_css() As Parameter
            Get
                ' Read as precision 18 and scale 15, this leaves 18 - 15 = 3 digits before the
                ' point, enough for a percentage of 100.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCota_css", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValCota_css() As Parameter
            Get
                ' Read as precision 18 and scale 6, this leaves 18 - 6 = 12 digits before the
                ' point.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCota_css", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_css() As Parameter
            Get
                ' SmallInt matches the Short property: -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_css", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' The three Double columns use the DataTypeEnum form of CriaADODBAParameter with a fourth
        ''' argument for scale; every other column uses SqlDbType with a size only.
        ''' </summary>
        Public Shared ReadOnly Property PorcCotaVotante_css() As Parameter
            Get
                ' Same adDouble type, precision 18 and scale 15 as PorcCota_css.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCotaVotante_css", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesRepLegal_css() As Parameter
            Get
                ' Int with size 0, like CodPes_css.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesRepLegal_css", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QualificacaoPesSped_css() As Parameter
            Get
                ' Sizes 5, 10 and 20 on the string parameters are the declared maximum lengths
                ' passed with each one.
                Return UAUADODBUtil.CriaADODBAParameter("@QualificacaoPesSped_css", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ObraInsumo_css() As Parameter
            Get
                ' Also VarChar with size 5.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraInsumo_css", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ItemProcesso_css() As Parameter
            Get
                ' VarChar with size 10, as is InsumoPlanejado_css.
                Return UAUADODBUtil.CriaADODBAParameter("@ItemProcesso_css", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property InsumoPlanejado_css() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPlanejado_css", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Produto_css() As Parameter
            Get
                ' Int with size 0, like Contrato_css.
                Return UAUADODBUtil.CriaADODBAParameter("@Produto_css", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_css() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_css", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_css() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_css", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Comp_css() As Parameter
            Get
                ' VarChar with size 20, the same as Item_css.
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_css", SqlDbType.VarChar, 20)
            End Get
        End Property


    End Class
#End Region

End Class
