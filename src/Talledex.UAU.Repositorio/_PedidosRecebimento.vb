' Maps the PedidosRecebimento table onto a row-by-row entity built on SqlClientEntity. The nested
' Parameters and ColumnNames classes describe each column once, and the rest of the class is built
' from those two descriptions: typed and string accessors for the current row, the Where,
' Aggregate and Joins query builders, and the insert, update and delete commands. A caller loads
' rows with LoadAll, LoadByPrimaryKey or conditions registered on the base Query, then positions
' the cursor with Item and reads or writes the current row. Changes coming from a
' PedidosRecebimentoInfo go through AddNew, Insert or Alter, which validate the info first. The
' parameter order in CreateParameters, the identity status of Num_pr and the single-column key
' have to change together, because the insert text, GetIdentityField and GetPrimaryKeyFields all
' depend on them.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Abstract base for the PedidosRecebimento table entity. It provides typed and string column
''' access, query-builder helpers, and the insert, update and delete commands. Num_pr is both
''' the primary key and the identity column.
''' </summary>
Public MustInherit Class _PedidosRecebimento
    Inherits SqlClientEntity

    ''' <summary>
    ''' The constructor runs before any member can be called, so LoadAll, LoadByPrimaryKey, the
    ''' where tear-offs and the insert and delete texts all read the table name set here. A subclass
    ''' that assigns another QuerySource after construction redirects all of them at once.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name spliced into every SQL text built in this class, so it
        ' has to match the table name exactly.
        Me.QuerySource = "PedidosRecebimento"
    End Sub

    ''' <summary>
    ''' Adds nothing to the base AddNew. Callers holding an info object use the Overloads AddNew
    ''' further down, which can overwrite a loaded row with the same key instead of always adding
    ''' one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. The parameter list stays Nothing because the text has no
    ''' placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        ' The table name is concatenated without the square brackets that LoadByPrimaryKey and the
        ' commands put around it. QuerySource therefore has to be a name that also works unquoted
        ' in this statement.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose Num_pr equals the argument. Returns the result of LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_pr As Long) As Boolean

        ' A new ListDictionary is built on every call, so nothing from an earlier load is carried
        ' into this one. Each key is the ADO Parameter definition and each value is the argument
        ' to bind to it.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' The key value travels in the list together with its parameter definition.
        ' CriaDeclaracaoParametros turns the list into the declaration prefix of the SQL text.
        parameters.Add(_PedidosRecebimento.Parameters.Num_pr, Num_pr)

        Dim ParametersAndSelectClause As String
        ' The declaration prefix comes from the same list that is passed to LoadFromSql below. The
        ' declared parameter and the bound value therefore come from a single source and can't
        ' disagree.
        ParametersAndSelectClause = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still empty here, so this text ends in "WHERE ". The key
        ' condition is appended only once, in the return statement. Moving the next assignment
        ' above this line would put the condition into the text twice.
        ParametersAndSelectClause = ParametersAndSelectClause + _
           "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The key condition comes from the base class and is appended after WHERE. The list above
        ' holds only Num_pr, which is the single field that GetPrimaryKeyFields returns for this
        ' entity.
        wherePrimaryKey = GetWherePrimaryKey()
        ' The Boolean result is passed through from LoadFromSql unchanged. A key with no matching
        ' row gives whatever LoadFromSql reports for an empty result; this method adds no check of
        ' its own.
        Return MyBase.LoadFromSql(ParametersAndSelectClause + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused by every later call.
    ''' </summary>
    Private _columnNamesCOM As PedidosRecebimentoColumnNames = Nothing

    ''' <summary>
    ''' Returns the COM-visible mirror of the column-name constants. The Nothing check in the next
    ''' line is what makes every call after the first return the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As PedidosRecebimentoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PedidosRecebimentoColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Parameters"
    ''' <summary>
    ''' One factory property per column. Each access calls CriaADODBAParameter again, so nothing
    ''' is shared between commands through this class. Every name carries the "@" prefix, which
    ''' the insert and join code strip to get the bare column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' BigInt matches the Long type of the Num_pr property and of the key arguments of
        ''' LoadByPrimaryKey and Delete.
        ''' </summary>
        Public Shared ReadOnly Property Num_pr() As UAUADODB.Parameter
            Get
                ' The last argument is the size, and it is 0 for every fixed-size type here. Only
                ' the VarChar columns pass a real length, so a new numeric or date column should
                ' also pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pr", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_pr() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short properties: Empresa_pr, Modalidade_pr,
                ' MaxParcelamento_pr, Adquirente_pr and NumEst_pr. Short already limits values to
                ' -32768 through 32767, the same range as SmallInt.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pr() As UAUADODB.Parameter
            Get
                ' The number after VarChar is the size passed to the factory: 5 here, 3 for
                ' Tipo_pr, 50 for Referencia_pr, 8 for UsrCad_pr and UsrCancel_pr.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_pr", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Int matches the Integer properties NumVend_pr, NumParc_pr, NumParcGer_pr, NumPedido_pr,
        ''' Status_pr and NumProduto_pr. Their range is the 32-bit signed range of both types.
        ''' </summary>
        Public Shared ReadOnly Property NumVend_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumVend_pr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_pr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_pr() As UAUADODB.Parameter
            Get
                ' Nothing in this class trims or checks the length of text written to Tipo_pr or
                ' to the other VarChar columns. The sizes given in these definitions are the only
                ' length information the class carries.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pr", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_pr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCalculo_pr() As UAUADODB.Parameter
            Get
                ' DataCalculo_pr and DataCad_pr share this DateTime type with DataVenc_pr and
                ' DataCancel_pr. ValidaDadosNotNull checks only the first two for being unset.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCalculo_pr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorReajustado_pr() As UAUADODB.Parameter
            Get
                ' The decimal-valued columns use the ADO adDouble type with 18 and 6, not a
                ' SqlDbType. ValorDesc_pr and ValorTot_pr are declared the same way.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorReajustado_pr", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property DataVenc_pr() As UAUADODB.Parameter
            Get
                ' DataVenc_pr is one of the nullable columns. AddNew(info) copies its NULL state
                ' and GetInfoData skips it when NULL, so the DateTime type alone doesn't decide
                ' how it travels.
                Return UAUADODBUtil.CriaADODBAParameter("@DataVenc_pr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPedido_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_pr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_pr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProduto_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProduto_pr", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Referencia_pr() As UAUADODB.Parameter
            Get
                ' Referencia_pr is the widest text column at size 50. Like Obra_pr, Tipo_pr and
                ' UsrCad_pr, ValidaDadosNotNull rejects it when it is Nothing before an insert or
                ' update.
                Return UAUADODBUtil.CriaADODBAParameter("@Referencia_pr", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Modalidade_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Modalidade_pr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MaxParcelamento_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MaxParcelamento_pr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Adquirente_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Adquirente_pr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pr() As UAUADODB.Parameter
            Get
                ' UsrCad_pr and UsrCancel_pr both have size 8. UsrCad_pr is required by
                ' ValidaDadosNotNull, while UsrCancel_pr is copied with its NULL state preserved.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCancel_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCancel_pr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCancel_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCancel_pr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property NumEst_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEst_pr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDesc_pr() As UAUADODB.Parameter
            Get
                ' ValorDesc_pr uses the same adDouble definition with 18 and 6 as the other two
                ' value columns. All three are treated as nullable in AddNew(info) and
                ' GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDesc_pr", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property PartePac_pr() As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean properties PartePac_pr and Antecipacao_pr. These are
                ' copied without a NULL check in both AddNew(info) and GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@PartePac_pr", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Antecipacao_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Antecipacao_pr", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_pr() As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte property Origem_pr. The Byte type allows only 0
                ' through 255, so no negative value can reach this parameter through the typed
                ' property.
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_pr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTot_pr() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTot_pr", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

    End Class
#End Region 'Parameters

    ''' <summary>
    ''' Per-instance field slots. Each is handed to GetField together with the column name.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' The typed accessors read and write the current row through the base Get and Set helpers.
    ''' Each .NET type follows the parameter type: BigInt to Long, Int to Integer, SmallInt to
    ''' Short, TinyInt to Byte, Bit to Boolean, DateTime to DateTime.
    ''' </summary>
    Public Overridable Property Num_pr As Long
        Get
            ' The literal passed to GetField must equal ColumnNames.Num_pr. The s_ accessor tests
            ' nullity through the constant but reads through this literal, so a mismatch would
            ' make the two refer to different columns.
            Return Me.GetLong(Me.GetField(fields.Num_pr, "Num_pr"))
        End Get
        Set(ByVal value As Long)
            ' Num_pr is the identity column. GetInsertCommand leaves it out of the column list and
            ' marks its parameter as output, so a value set here on a new row is not sent as data
            ' by that INSERT text.
            Me.SetLong(Me.GetField(fields.Num_pr, "Num_pr"), value)
        End Set
    End Property

    Public Overridable Property Empresa_pr As Short
        Get
            ' Empresa_pr goes through GetShort and SetShort, following the SmallInt parameter. A
            ' different Get or Set pair here would no longer match the width of the command
            ' parameter.
            Return Me.GetShort(Me.GetField(fields.Empresa_pr, "Empresa_pr"))
        End Get
        Set(ByVal value As Short)
            Me.SetShort(Me.GetField(fields.Empresa_pr, "Empresa_pr"), value)
        End Set
    End Property

    Public Overridable Property Obra_pr As String
        Get
            ' A NULL Obra_pr read through this typed property goes straight to GetString. Only
            ' s_Obra_pr tests IsColumnNull first, so code that needs to tell NULL apart should use
            ' IsColumnNull or the s_ form.
            Return Me.GetString(Me.GetField(fields.Obra_pr, "Obra_pr"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.Obra_pr, "Obra_pr"), value)
        End Set
    End Property

    Public Overridable Property NumVend_pr As Integer
        Get
            ' NumVend_pr and the other Integer columns use GetInteger and SetInteger. The property
            ' type follows the Int parameter definition, not the name of the column.
            Return Me.GetInteger(Me.GetField(fields.NumVend_pr, "NumVend_pr"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(Me.GetField(fields.NumVend_pr, "NumVend_pr"), value)
        End Set
    End Property

    Public Overridable Property NumParc_pr As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumParc_pr, "NumParc_pr"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(Me.GetField(fields.NumParc_pr, "NumParc_pr"), value)
        End Set
    End Property

    Public Overridable Property Tipo_pr As String
        Get
            Return Me.GetString(Me.GetField(fields.Tipo_pr, "Tipo_pr"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.Tipo_pr, "Tipo_pr"), value)
        End Set
    End Property

    Public Overridable Property NumParcGer_pr As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumParcGer_pr, "NumParcGer_pr"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(Me.GetField(fields.NumParcGer_pr, "NumParcGer_pr"), value)
        End Set
    End Property

    Public Overridable Property DataCalculo_pr As DateTime
        Get
            ' DataCalculo_pr is copied without a NULL check in both AddNew(info) and GetInfoData.
            ' That differs from DataVenc_pr and DataCancel_pr, so reading it always goes through
            ' GetDateTime here.
            Return Me.GetDateTime(Me.GetField(fields.DataCalculo_pr, "DataCalculo_pr"))
        End Get
        Set(ByVal value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCalculo_pr, "DataCalculo_pr"), value)
        End Set
    End Property

    Public Overridable Property ValorReajustado_pr As Double
        Get
            ' The decimal-valued columns appear as Double. A Double carries about 15 to 17
            ' significant decimal digits, so a value that needs all 18 digits of the parameter
            ' definition can come back rounded.
            Return Me.GetDouble(Me.GetField(fields.ValorReajustado_pr, "ValorReajustado_pr"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(fields.ValorReajustado_pr, "ValorReajustado_pr"), value)
        End Set
    End Property

    Public Overridable Property DataVenc_pr As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataVenc_pr, "DataVenc_pr"))
        End Get
        Set(ByVal value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataVenc_pr, "DataVenc_pr"), value)
        End Set
    End Property

    Public Overridable Property NumPedido_pr As Integer
        Get
            ' NumPedido_pr is read and written like the other Integer columns. AddNew(info) copies
            ' it without a NULL check, so the info's value is always written to the row.
            Return Me.GetInteger(Me.GetField(fields.NumPedido_pr, "NumPedido_pr"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(Me.GetField(fields.NumPedido_pr, "NumPedido_pr"), value)
        End Set
    End Property

    Public Overridable Property Status_pr As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Status_pr, "Status_pr"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(Me.GetField(fields.Status_pr, "Status_pr"), value)
        End Set
    End Property

    Public Overridable Property NumProduto_pr As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumProduto_pr, "NumProduto_pr"))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(Me.GetField(fields.NumProduto_pr, "NumProduto_pr"), value)
        End Set
    End Property

    Public Overridable Property Referencia_pr As String
        Get
            Return Me.GetString(Me.GetField(fields.Referencia_pr, "Referencia_pr"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.Referencia_pr, "Referencia_pr"), value)
        End Set
    End Property

    Public Overridable Property Modalidade_pr As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Modalidade_pr, "Modalidade_pr"))
        End Get
        Set(ByVal value As Short)
            Me.SetShort(Me.GetField(fields.Modalidade_pr, "Modalidade_pr"), value)
        End Set
    End Property

    Public Overridable Property MaxParcelamento_pr As Short
        Get
            ' MaxParcelamento_pr is a Short, so a caller assigning an Integer or Long larger than
            ' 32767 gets the conversion error at the call site, before SetShort is reached.
            Return Me.GetShort(Me.GetField(fields.MaxParcelamento_pr, "MaxParcelamento_pr"))
        End Get
        Set(ByVal value As Short)
            Me.SetShort(Me.GetField(fields.MaxParcelamento_pr, "MaxParcelamento_pr"), value)
        End Set
    End Property

    Public Overridable Property Adquirente_pr As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Adquirente_pr, "Adquirente_pr"))
        End Get
        Set(ByVal value As Short)
            Me.SetShort(Me.GetField(fields.Adquirente_pr, "Adquirente_pr"), value)
        End Set
    End Property

    Public Overridable Property DataCad_pr As DateTime
        Get
            ' DataCad_pr is one of the two dates that ValidaDadosNotNull compares against the
            ' fixed value. It is never written through a NULL path in AddNew(info).
            Return Me.GetDateTime(Me.GetField(fields.DataCad_pr, "DataCad_pr"))
        End Get
        Set(ByVal value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCad_pr, "DataCad_pr"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_pr As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCad_pr, "UsrCad_pr"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.UsrCad_pr, "UsrCad_pr"), value)
        End Set
    End Property

    Public Overridable Property DataCancel_pr As DateTime
        Get
            ' DataCancel_pr is nullable by the way this class copies it. GetInfoData reads it
            ' through this getter only after IsColumnNull has returned False.
            Return Me.GetDateTime(Me.GetField(fields.DataCancel_pr, "DataCancel_pr"))
        End Get
        Set(ByVal value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCancel_pr, "DataCancel_pr"), value)
        End Set
    End Property

    Public Overridable Property UsrCancel_pr As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCancel_pr, "UsrCancel_pr"))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.UsrCancel_pr, "UsrCancel_pr"), value)
        End Set
    End Property

    Public Overridable Property NumEst_pr As Short
        Get
            Return Me.GetShort(Me.GetField(fields.NumEst_pr, "NumEst_pr"))
        End Get
        Set(ByVal value As Short)
            Me.SetShort(Me.GetField(fields.NumEst_pr, "NumEst_pr"), value)
        End Set
    End Property

    Public Overridable Property ValorDesc_pr As Double
        Get
            Return Me.GetDouble(Me.GetField(fields.ValorDesc_pr, "ValorDesc_pr"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(fields.ValorDesc_pr, "ValorDesc_pr"), value)
        End Set
    End Property

    Public Overridable Property PartePac_pr As Boolean
        Get
            ' PartePac_pr and Antecipacao_pr map Bit to Boolean through GetBoolean and SetBoolean.
            ' No NULL branch exists for them in AddNew(info) or GetInfoData.
            Return Me.GetBoolean(Me.GetField(fields.PartePac_pr, "PartePac_pr"))
        End Get
        Set(ByVal value As Boolean)
            Me.SetBoolean(Me.GetField(fields.PartePac_pr, "PartePac_pr"), value)
        End Set
    End Property

    Public Overridable Property Antecipacao_pr As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.Antecipacao_pr, "Antecipacao_pr"))
        End Get
        Set(ByVal value As Boolean)
            Me.SetBoolean(Me.GetField(fields.Antecipacao_pr, "Antecipacao_pr"), value)
        End Set
    End Property

    Public Overridable Property Origem_pr As Byte
        Get
            ' Origem_pr uses GetByte and SetByte, following the TinyInt parameter. It is the only
            ' Byte column in the entity.
            Return Me.GetByte(Me.GetField(fields.Origem_pr, "Origem_pr"))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(Me.GetField(fields.Origem_pr, "Origem_pr"), value)
        End Set
    End Property

    Public Overridable Property ValorTot_pr As Double
        Get
            ' ValorTot_pr is the last column in both CreateParameters and GetInfoData. Its getter
            ' is reached there only when the column is not NULL.
            Return Me.GetDouble(Me.GetField(fields.ValorTot_pr, "ValorTot_pr"))
        End Get
        Set(ByVal value As Double)
            Me.SetDouble(Me.GetField(fields.ValorTot_pr, "ValorTot_pr"), value)
        End Set
    End Property


    ''' <summary>
    ''' The string accessors map NULL to String.Empty on read and String.Empty to NULL on write.
    ''' A text column therefore can't receive an empty string through an s_ property. Any other
    ''' text is converted by the matching SetXAsString helper and then stored through the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_Num_pr As String
        Get
            ' The nullity test names the column through the ColumnNames constant, while the read
            ' below passes the literal to GetField. Renaming a column means changing both so they
            ' keep referring to the same column.
            If Me.IsColumnNull(ColumnNames.Num_pr) Then
                Return String.Empty
            Else
                Return Me.GetLongAsString(Me.GetField(fields.Num_pr, "Num_pr"))
            End If
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, comparing a string with the = operator treats Nothing as equal to
            ' String.Empty. Assigning Nothing to this property therefore also takes the NULL
            ' branch rather than the conversion.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_pr)
            Else
                ' A non-empty string is converted by SetLongAsString and then stored through the
                ' typed setter. String writes and typed writes therefore end in the same SetLong
                ' call on the same field.
                Me.Num_pr = Me.SetLongAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_pr) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.Empresa_pr, "Empresa_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_pr)
            Else
                ' The converted value goes through the Empresa_pr setter, so it is stored as a
                ' Short exactly as a typed assignment would store it. The text itself is never
                ' kept.
                Me.Empresa_pr = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_pr) Then
                Return String.Empty
            Else
                ' Even for text columns the read goes through GetStringAsString instead of
                ' returning the raw field, so every s_ getter has the same shape whatever the
                ' column type.
                Return Me.GetStringAsString(Me.GetField(fields.Obra_pr, "Obra_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_pr)
            Else
                ' A non-empty text goes through SetStringAsString and then the typed Obra_pr
                ' setter. An empty text never reaches them because of the NULL branch above.
                Me.Obra_pr = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVend_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVend_pr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumVend_pr, "NumVend_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVend_pr)
            Else
                Me.NumVend_pr = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParc_pr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumParc_pr, "NumParc_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParc_pr)
            Else
                Me.NumParc_pr = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_pr) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Tipo_pr, "Tipo_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_pr)
            Else
                Me.Tipo_pr = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcGer_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.NumParcGer_pr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumParcGer_pr, "NumParcGer_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumParcGer_pr)
            Else
                Me.NumParcGer_pr = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCalculo_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCalculo_pr) Then
                Return String.Empty
            Else
                ' Dates are turned into text by GetDateTimeAsString. The textual form comes from
                ' that helper, not from anything in this class.
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCalculo_pr, "DataCalculo_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCalculo_pr)
            Else
                ' Date text is converted by SetDateTimeAsString before the DataCalculo_pr setter
                ' stores it. An empty text instead sets the column to NULL, bypassing the
                ' conversion.
                Me.DataCalculo_pr = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorReajustado_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorReajustado_pr) Then
                Return String.Empty
            Else
                ' Decimal values become text through GetDoubleAsString, so the text shows the
                ' Double held by the row, not the 18-and-6 form of the parameter definition.
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorReajustado_pr, "ValorReajustado_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorReajustado_pr)
            Else
                ' Text for ValorReajustado_pr is converted by SetDoubleAsString into the Double
                ' that the typed property stores.
                Me.ValorReajustado_pr = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataVenc_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.DataVenc_pr) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataVenc_pr, "DataVenc_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataVenc_pr)
            Else
                ' DataVenc_pr accepts NULL through the empty-string branch here, which matches the
                ' NULL-preserving copy that AddNew(info) does for this column.
                Me.DataVenc_pr = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPedido_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPedido_pr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumPedido_pr, "NumPedido_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumPedido_pr)
            Else
                Me.NumPedido_pr = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_pr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.Status_pr, "Status_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_pr)
            Else
                Me.Status_pr = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProduto_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProduto_pr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumProduto_pr, "NumProduto_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProduto_pr)
            Else
                Me.NumProduto_pr = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Referencia_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Referencia_pr) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Referencia_pr, "Referencia_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Referencia_pr)
            Else
                ' Referencia_pr can be set to NULL through the empty-string branch here, even
                ' though ValidaDadosNotNull rejects a Nothing Referencia_pr on the info path.
                Me.Referencia_pr = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Modalidade_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Modalidade_pr) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.Modalidade_pr, "Modalidade_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Modalidade_pr)
            Else
                Me.Modalidade_pr = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_MaxParcelamento_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.MaxParcelamento_pr) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.MaxParcelamento_pr, "MaxParcelamento_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.MaxParcelamento_pr)
            Else
                Me.MaxParcelamento_pr = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Adquirente_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Adquirente_pr) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.Adquirente_pr, "Adquirente_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Adquirente_pr)
            Else
                Me.Adquirente_pr = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_pr) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_pr, "DataCad_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_pr)
            Else
                Me.DataCad_pr = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_pr) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrCad_pr, "UsrCad_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_pr)
            Else
                Me.UsrCad_pr = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCancel_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCancel_pr) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataCancel_pr, "DataCancel_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCancel_pr)
            Else
                ' The empty-string branch is how string-based callers clear DataCancel_pr.
                ' GetInfoData then skips the column and leaves the info's own value in place.
                Me.DataCancel_pr = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCancel_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCancel_pr) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrCancel_pr, "UsrCancel_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCancel_pr)
            Else
                Me.UsrCancel_pr = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEst_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEst_pr) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.NumEst_pr, "NumEst_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumEst_pr)
            Else
                Me.NumEst_pr = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDesc_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorDesc_pr) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorDesc_pr, "ValorDesc_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorDesc_pr)
            Else
                Me.ValorDesc_pr = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PartePac_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.PartePac_pr) Then
                Return String.Empty
            Else
                ' Boolean values become text through GetBooleanAsString. The wording of true and
                ' false is decided by that helper.
                Return Me.GetBooleanAsString(Me.GetField(fields.PartePac_pr, "PartePac_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PartePac_pr)
            Else
                ' SetBooleanAsString decides which texts count as true or false. This setter only
                ' routes an empty text to NULL and passes any other text on.
                Me.PartePac_pr = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Antecipacao_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Antecipacao_pr) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.Antecipacao_pr, "Antecipacao_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Antecipacao_pr)
            Else
                Me.Antecipacao_pr = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.Origem_pr) Then
                Return String.Empty
            Else
                ' Origem_pr becomes text through GetByteAsString, matching its Byte storage.
                Return Me.GetByteAsString(Me.GetField(fields.Origem_pr, "Origem_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Origem_pr)
            Else
                ' The text is converted by SetByteAsString before the Byte setter stores it. The
                ' result has to fit the 0 through 255 range of Byte.
                Me.Origem_pr = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTot_pr As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorTot_pr) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValorTot_pr, "ValorTot_pr"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorTot_pr)
            Else
                ' Like the other value columns, ValorTot_pr accepts NULL through the empty-string
                ' branch here and a Double conversion otherwise.
                Me.ValorTot_pr = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access. The same WhereClause is returned afterwards, so its cached
    ''' per-column conditions persist until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' The WhereClause receives this entity and reaches Query through it. Conditions registered
    ''' through one entity's Where therefore go only to that entity's query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Created once per entity instance. Its cached per-column conditions then live as
                ' long as the entity unless WhereClauseReset clears them.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first access. The same AggregateClause is returned afterwards, so its cached
    ''' parameters persist until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy pattern as Where: the clause is bound to this entity, and its aggregate
            ' parameters go to this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


#Region "ColumnNames"
    ''' <summary>
    ''' These are the names used for IsColumnNull, SetColumnNull and the where, aggregate and
    ''' join keys. Each must equal the matching parameter name without "@", because
    ''' GetInsertCommand derives column names from the parameters instead of from these
    ''' constants.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Num_pr is also what GetPrimaryKeyFields and GetIdentityField return. Renaming the key
        ''' column means changing this constant, the Parameters name and the GetField literals
        ''' together.
        ''' </summary>
        Public Const Num_pr As String = "Num_pr"

        Public Const Empresa_pr As String = "Empresa_pr"

        ''' <summary>
        ''' Obra_pr also appears as the key of join conditions built without an alias.
        ''' AddJoinCondition strips the "@" from the parameter name and gets this same text.
        ''' </summary>
        Public Const Obra_pr As String = "Obra_pr"

        Public Const NumVend_pr As String = "NumVend_pr"

        Public Const NumParc_pr As String = "NumParc_pr"

        Public Const Tipo_pr As String = "Tipo_pr"

        Public Const NumParcGer_pr As String = "NumParcGer_pr"

        Public Const DataCalculo_pr As String = "DataCalculo_pr"

        Public Const ValorReajustado_pr As String = "ValorReajustado_pr"

        Public Const DataVenc_pr As String = "DataVenc_pr"

        Public Const NumPedido_pr As String = "NumPedido_pr"

        Public Const Status_pr As String = "Status_pr"

        Public Const NumProduto_pr As String = "NumProduto_pr"

        Public Const Referencia_pr As String = "Referencia_pr"

        Public Const Modalidade_pr As String = "Modalidade_pr"

        Public Const MaxParcelamento_pr As String = "MaxParcelamento_pr"

        Public Const Adquirente_pr As String = "Adquirente_pr"

        Public Const DataCad_pr As String = "DataCad_pr"

        Public Const UsrCad_pr As String = "UsrCad_pr"

        Public Const DataCancel_pr As String = "DataCancel_pr"

        Public Const UsrCancel_pr As String = "UsrCancel_pr"

        Public Const NumEst_pr As String = "NumEst_pr"

        Public Const ValorDesc_pr As String = "ValorDesc_pr"

        Public Const PartePac_pr As String = "PartePac_pr"

        Public Const Antecipacao_pr As String = "Antecipacao_pr"

        Public Const Origem_pr As String = "Origem_pr"

        ''' <summary>
        ''' ValorTot_pr is the last constant. Adding a column means adding a constant here with the
        ''' same text as its parameter name minus "@".
        ''' </summary>
        Public Const ValorTot_pr As String = "ValorTot_pr"

    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames, whose constants are hidden from COM by
    ''' ComVisible(False). Each property returns the matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class PedidosRecebimentoColumnNames

        ''' <summary>
        ''' Each mirror property returns the constant itself, so COM callers and .NET callers always
        ''' get the same text for a column.
        ''' </summary>
        Public ReadOnly Property Num_pr() As String
            Get
                Return ColumnNames.Num_pr
            End Get
        End Property

        Public ReadOnly Property Empresa_pr() As String
            Get
                Return ColumnNames.Empresa_pr
            End Get
        End Property

        Public ReadOnly Property Obra_pr() As String
            Get
                Return ColumnNames.Obra_pr
            End Get
        End Property

        Public ReadOnly Property NumVend_pr() As String
            Get
                Return ColumnNames.NumVend_pr
            End Get
        End Property

        Public ReadOnly Property NumParc_pr() As String
            Get
                Return ColumnNames.NumParc_pr
            End Get
        End Property

        Public ReadOnly Property Tipo_pr() As String
            Get
                Return ColumnNames.Tipo_pr
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pr() As String
            Get
                Return ColumnNames.NumParcGer_pr
            End Get
        End Property

        Public ReadOnly Property DataCalculo_pr() As String
            Get
                Return ColumnNames.DataCalculo_pr
            End Get
        End Property

        ''' <summary>
        ''' The mirror has one property for each constant, in the same order. A new column needs a
        ''' property here as well if COM callers are to see its name.
        ''' </summary>
        Public ReadOnly Property ValorReajustado_pr() As String
            Get
                Return ColumnNames.ValorReajustado_pr
            End Get
        End Property

        Public ReadOnly Property DataVenc_pr() As String
            Get
                Return ColumnNames.DataVenc_pr
            End Get
        End Property

        Public ReadOnly Property NumPedido_pr() As String
            Get
                Return ColumnNames.NumPedido_pr
            End Get
        End Property

        Public ReadOnly Property Status_pr() As String
            Get
                Return ColumnNames.Status_pr
            End Get
        End Property

        Public ReadOnly Property NumProduto_pr() As String
            Get
                Return ColumnNames.NumProduto_pr
            End Get
        End Property

        Public ReadOnly Property Referencia_pr() As String
            Get
                Return ColumnNames.Referencia_pr
            End Get
        End Property

        Public ReadOnly Property Modalidade_pr() As String
            Get
                Return ColumnNames.Modalidade_pr
            End Get
        End Property

        Public ReadOnly Property MaxParcelamento_pr() As String
            Get
                Return ColumnNames.MaxParcelamento_pr
            End Get
        End Property

        Public ReadOnly Property Adquirente_pr() As String
            Get
                Return ColumnNames.Adquirente_pr
            End Get
        End Property

        Public ReadOnly Property DataCad_pr() As String
            Get
                Return ColumnNames.DataCad_pr
            End Get
        End Property

        Public ReadOnly Property UsrCad_pr() As String
            Get
                Return ColumnNames.UsrCad_pr
            End Get
        End Property

        Public ReadOnly Property DataCancel_pr() As String
            Get
                Return ColumnNames.DataCancel_pr
            End Get
        End Property

        Public ReadOnly Property UsrCancel_pr() As String
            Get
                Return ColumnNames.UsrCancel_pr
            End Get
        End Property

        Public ReadOnly Property NumEst_pr() As String
            Get
                Return ColumnNames.NumEst_pr
            End Get
        End Property

        Public ReadOnly Property ValorDesc_pr() As String
            Get
                Return ColumnNames.ValorDesc_pr
            End Get
        End Property

        Public ReadOnly Property PartePac_pr() As String
            Get
                Return ColumnNames.PartePac_pr
            End Get
        End Property

        Public ReadOnly Property Antecipacao_pr() As String
            Get
                Return ColumnNames.Antecipacao_pr
            End Get
        End Property

        Public ReadOnly Property Origem_pr() As String
            Get
                Return ColumnNames.Origem_pr
            End Get
        End Property

        Public ReadOnly Property ValorTot_pr() As String
            Get
                Return ColumnNames.ValorTot_pr
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Private holder with one UAUADODB.Field slot per column, used only by the typed and string
    ''' accessors of this class. A new column needs a slot here as well as its Parameters,
    ''' ColumnNames and accessor entries.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Num_pr's slot is shared by the typed Num_pr property and s_Num_pr, so both reach the
        ''' column through the same field reference.
        ''' </summary>
        Public Property Num_pr() As UAUADODB.Field
        Public Property Empresa_pr() As UAUADODB.Field
        Public Property Obra_pr() As UAUADODB.Field
        Public Property NumVend_pr() As UAUADODB.Field
        Public Property NumParc_pr() As UAUADODB.Field
        Public Property Tipo_pr() As UAUADODB.Field
        Public Property NumParcGer_pr() As UAUADODB.Field
        Public Property DataCalculo_pr() As UAUADODB.Field
        Public Property ValorReajustado_pr() As UAUADODB.Field
        Public Property DataVenc_pr() As UAUADODB.Field
        Public Property NumPedido_pr() As UAUADODB.Field
        Public Property Status_pr() As UAUADODB.Field
        Public Property NumProduto_pr() As UAUADODB.Field
        Public Property Referencia_pr() As UAUADODB.Field
        Public Property Modalidade_pr() As UAUADODB.Field
        Public Property MaxParcelamento_pr() As UAUADODB.Field
        Public Property Adquirente_pr() As UAUADODB.Field
        Public Property DataCad_pr() As UAUADODB.Field
        Public Property UsrCad_pr() As UAUADODB.Field
        Public Property DataCancel_pr() As UAUADODB.Field
        Public Property UsrCancel_pr() As UAUADODB.Field
        Public Property NumEst_pr() As UAUADODB.Field
        Public Property ValorDesc_pr() As UAUADODB.Field
        Public Property PartePac_pr() As UAUADODB.Field
        Public Property Antecipacao_pr() As UAUADODB.Field
        Public Property Origem_pr() As UAUADODB.Field
        Public Property ValorTot_pr() As UAUADODB.Field
    End Class

#Region "WhereClause"
    ''' <summary>
    ''' Filter builder for this entity. The per-column properties on this class return one
    ''' cached WhereParameter each. The TearOff properties build and register a new one on every
    ''' access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause
        ''' <summary>
        ''' Typed as BusinessEntity rather than this class. The clause only needs the entity's Query
        ''' and QuerySource, which the tear-offs reach through the private _entity field.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once per clause. Creating it adds no condition; only
        ''' reading one of its column properties does.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Holds the single TearOffWhereParameter for this clause. The cached column properties all
        ''' go through it.
        ''' </summary>
        Dim _tearOff As TearOffWhereParameter

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps the clause rather than the entity. As a nested class it can read
            ''' the clause's private _entity field to reach Query and QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every access creates another equality condition and registers it on the query.
            ''' Reading this property twice therefore adds two conditions for the same column.
            ''' The cached property of the same name on WhereClause yields a single condition.
            ''' </summary>
            Public ReadOnly Property Num_pr() As WhereParameter
                Get
                    ' Each condition starts with Equal and a newly built parameter definition. The
                    ' caller receives the same object that was registered, so any value or
                    ' operator it sets on it is what the query uses.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pr, Parameters.Num_pr, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, so the base query knows which
                    ' table the column belongs to. The same object is then returned to the caller.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pr, Parameters.Empresa_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pr() As WhereParameter
                Get
                    ' Obra_pr conditions carry the VarChar definition of size 5, because the
                    ' definition comes from Parameters just as it does for the commands.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pr, Parameters.Obra_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_pr, Parameters.NumVend_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_pr, Parameters.NumParc_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pr, Parameters.Tipo_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_pr, Parameters.NumParcGer_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCalculo_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCalculo_pr, Parameters.DataCalculo_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorReajustado_pr() As WhereParameter
                Get
                    ' Equality on a Double value compares exact binary values. A value computed
                    ' differently from the stored one, even if it prints the same, may match no
                    ' row.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorReajustado_pr, Parameters.ValorReajustado_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVenc_pr, Parameters.DataVenc_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPedido_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedido_pr, Parameters.NumPedido_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_pr, Parameters.Status_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProduto_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProduto_pr, Parameters.NumProduto_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Referencia_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Referencia_pr, Parameters.Referencia_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modalidade_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Modalidade_pr, Parameters.Modalidade_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MaxParcelamento_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MaxParcelamento_pr, Parameters.MaxParcelamento_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Adquirente_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Adquirente_pr, Parameters.Adquirente_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pr, Parameters.DataCad_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pr, Parameters.UsrCad_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancel_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCancel_pr, Parameters.DataCancel_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCancel_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCancel_pr, Parameters.UsrCancel_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEst_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEst_pr, Parameters.NumEst_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDesc_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDesc_pr, Parameters.ValorDesc_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PartePac_pr() As WhereParameter
                Get
                    ' PartePac_pr conditions carry the Bit definition, so the value compared is a
                    ' Boolean.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PartePac_pr, Parameters.PartePac_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Antecipacao_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Antecipacao_pr, Parameters.Antecipacao_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_pr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_pr, Parameters.Origem_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTot_pr() As WhereParameter
                Get
                    ' The last tear-off follows the same create, register and return steps as the
                    ' others, using the ValorTot_pr adDouble definition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTot_pr, Parameters.ValorTot_pr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first access registers a condition through TearOff. Later accesses return that
        ''' same object, so setting its value again changes the one condition instead of adding
        ''' another.
        ''' </summary>
        Public ReadOnly Property Num_pr() As WhereParameter
            Get
                ' The Nothing test is the only state here. After WhereClauseReset sets the field
                ' back to Nothing, the next access builds and registers a fresh condition.
                If _Num_pr_W Is Nothing Then
                    ' TearOff.Num_pr builds the condition and registers it. Keeping its result in
                    ' this field is what stops a second read from registering a second condition.
                    _Num_pr_W = TearOff.Num_pr
                End If
                Return _Num_pr_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pr() As WhereParameter
            Get
                If _Empresa_pr_W Is Nothing Then
                    _Empresa_pr_W = TearOff.Empresa_pr
                End If
                Return _Empresa_pr_W
            End Get
        End Property

        Public ReadOnly Property Obra_pr() As WhereParameter
            Get
                If _Obra_pr_W Is Nothing Then
                    _Obra_pr_W = TearOff.Obra_pr
                End If
                Return _Obra_pr_W
            End Get
        End Property

        Public ReadOnly Property NumVend_pr() As WhereParameter
            Get
                If _NumVend_pr_W Is Nothing Then
                    _NumVend_pr_W = TearOff.NumVend_pr
                End If
                Return _NumVend_pr_W
            End Get
        End Property

        Public ReadOnly Property NumParc_pr() As WhereParameter
            Get
                If _NumParc_pr_W Is Nothing Then
                    _NumParc_pr_W = TearOff.NumParc_pr
                End If
                Return _NumParc_pr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pr() As WhereParameter
            Get
                If _Tipo_pr_W Is Nothing Then
                    ' For Tipo_pr, the first read adds an Equal condition through the tear-off,
                    ' and every later read returns that condition until a reset.
                    _Tipo_pr_W = TearOff.Tipo_pr
                End If
                Return _Tipo_pr_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pr() As WhereParameter
            Get
                If _NumParcGer_pr_W Is Nothing Then
                    _NumParcGer_pr_W = TearOff.NumParcGer_pr
                End If
                Return _NumParcGer_pr_W
            End Get
        End Property

        Public ReadOnly Property DataCalculo_pr() As WhereParameter
            Get
                If _DataCalculo_pr_W Is Nothing Then
                    _DataCalculo_pr_W = TearOff.DataCalculo_pr
                End If
                Return _DataCalculo_pr_W
            End Get
        End Property

        Public ReadOnly Property ValorReajustado_pr() As WhereParameter
            Get
                If _ValorReajustado_pr_W Is Nothing Then
                    _ValorReajustado_pr_W = TearOff.ValorReajustado_pr
                End If
                Return _ValorReajustado_pr_W
            End Get
        End Property

        Public ReadOnly Property DataVenc_pr() As WhereParameter
            Get
                If _DataVenc_pr_W Is Nothing Then
                    _DataVenc_pr_W = TearOff.DataVenc_pr
                End If
                Return _DataVenc_pr_W
            End Get
        End Property

        Public ReadOnly Property NumPedido_pr() As WhereParameter
            Get
                If _NumPedido_pr_W Is Nothing Then
                    _NumPedido_pr_W = TearOff.NumPedido_pr
                End If
                Return _NumPedido_pr_W
            End Get
        End Property

        Public ReadOnly Property Status_pr() As WhereParameter
            Get
                If _Status_pr_W Is Nothing Then
                    _Status_pr_W = TearOff.Status_pr
                End If
                Return _Status_pr_W
            End Get
        End Property

        Public ReadOnly Property NumProduto_pr() As WhereParameter
            Get
                If _NumProduto_pr_W Is Nothing Then
                    _NumProduto_pr_W = TearOff.NumProduto_pr
                End If
                Return _NumProduto_pr_W
            End Get
        End Property

        Public ReadOnly Property Referencia_pr() As WhereParameter
            Get
                If _Referencia_pr_W Is Nothing Then
                    _Referencia_pr_W = TearOff.Referencia_pr
                End If
                Return _Referencia_pr_W
            End Get
        End Property

        Public ReadOnly Property Modalidade_pr() As WhereParameter
            Get
                If _Modalidade_pr_W Is Nothing Then
                    _Modalidade_pr_W = TearOff.Modalidade_pr
                End If
                Return _Modalidade_pr_W
            End Get
        End Property

        Public ReadOnly Property MaxParcelamento_pr() As WhereParameter
            Get
                If _MaxParcelamento_pr_W Is Nothing Then
                    ' A second MaxParcelamento_pr condition, for example a range over the same
                    ' column, has to come from TearOff, since this property always returns the
                    ' first one.
                    _MaxParcelamento_pr_W = TearOff.MaxParcelamento_pr
                End If
                Return _MaxParcelamento_pr_W
            End Get
        End Property

        Public ReadOnly Property Adquirente_pr() As WhereParameter
            Get
                If _Adquirente_pr_W Is Nothing Then
                    _Adquirente_pr_W = TearOff.Adquirente_pr
                End If
                Return _Adquirente_pr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pr() As WhereParameter
            Get
                If _DataCad_pr_W Is Nothing Then
                    _DataCad_pr_W = TearOff.DataCad_pr
                End If
                Return _DataCad_pr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pr() As WhereParameter
            Get
                If _UsrCad_pr_W Is Nothing Then
                    _UsrCad_pr_W = TearOff.UsrCad_pr
                End If
                Return _UsrCad_pr_W
            End Get
        End Property

        Public ReadOnly Property DataCancel_pr() As WhereParameter
            Get
                If _DataCancel_pr_W Is Nothing Then
                    _DataCancel_pr_W = TearOff.DataCancel_pr
                End If
                Return _DataCancel_pr_W
            End Get
        End Property

        Public ReadOnly Property UsrCancel_pr() As WhereParameter
            Get
                If _UsrCancel_pr_W Is Nothing Then
                    _UsrCancel_pr_W = TearOff.UsrCancel_pr
                End If
                Return _UsrCancel_pr_W
            End Get
        End Property

        Public ReadOnly Property NumEst_pr() As WhereParameter
            Get
                If _NumEst_pr_W Is Nothing Then
                    _NumEst_pr_W = TearOff.NumEst_pr
                End If
                Return _NumEst_pr_W
            End Get
        End Property

        Public ReadOnly Property ValorDesc_pr() As WhereParameter
            Get
                If _ValorDesc_pr_W Is Nothing Then
                    _ValorDesc_pr_W = TearOff.ValorDesc_pr
                End If
                Return _ValorDesc_pr_W
            End Get
        End Property

        Public ReadOnly Property PartePac_pr() As WhereParameter
            Get
                If _PartePac_pr_W Is Nothing Then
                    _PartePac_pr_W = TearOff.PartePac_pr
                End If
                Return _PartePac_pr_W
            End Get
        End Property

        Public ReadOnly Property Antecipacao_pr() As WhereParameter
            Get
                If _Antecipacao_pr_W Is Nothing Then
                    _Antecipacao_pr_W = TearOff.Antecipacao_pr
                End If
                Return _Antecipacao_pr_W
            End Get
        End Property

        Public ReadOnly Property Origem_pr() As WhereParameter
            Get
                If _Origem_pr_W Is Nothing Then
                    _Origem_pr_W = TearOff.Origem_pr
                End If
                Return _Origem_pr_W
            End Get
        End Property

        Public ReadOnly Property ValorTot_pr() As WhereParameter
            Get
                If _ValorTot_pr_W Is Nothing Then
                    ' ValorTot_pr follows the same single-condition caching as every other column
                    ' in this clause.
                    _ValorTot_pr_W = TearOff.ValorTot_pr
                End If
                Return _ValorTot_pr_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column. Nothing means no condition has been registered through the
        ''' cached property since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Num_pr_W As WhereParameter = Nothing
        Private _Empresa_pr_W As WhereParameter = Nothing
        Private _Obra_pr_W As WhereParameter = Nothing
        Private _NumVend_pr_W As WhereParameter = Nothing
        Private _NumParc_pr_W As WhereParameter = Nothing
        Private _Tipo_pr_W As WhereParameter = Nothing
        Private _NumParcGer_pr_W As WhereParameter = Nothing
        Private _DataCalculo_pr_W As WhereParameter = Nothing
        Private _ValorReajustado_pr_W As WhereParameter = Nothing
        Private _DataVenc_pr_W As WhereParameter = Nothing
        Private _NumPedido_pr_W As WhereParameter = Nothing
        Private _Status_pr_W As WhereParameter = Nothing
        Private _NumProduto_pr_W As WhereParameter = Nothing
        Private _Referencia_pr_W As WhereParameter = Nothing
        Private _Modalidade_pr_W As WhereParameter = Nothing
        Private _MaxParcelamento_pr_W As WhereParameter = Nothing
        Private _Adquirente_pr_W As WhereParameter = Nothing
        Private _DataCad_pr_W As WhereParameter = Nothing
        Private _UsrCad_pr_W As WhereParameter = Nothing
        Private _DataCancel_pr_W As WhereParameter = Nothing
        Private _UsrCancel_pr_W As WhereParameter = Nothing
        Private _NumEst_pr_W As WhereParameter = Nothing
        Private _ValorDesc_pr_W As WhereParameter = Nothing
        Private _PartePac_pr_W As WhereParameter = Nothing
        Private _Antecipacao_pr_W As WhereParameter = Nothing
        Private _Origem_pr_W As WhereParameter = Nothing
        Private _ValorTot_pr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and also flushes them from the query. Clearing only the
        ''' fields would leave the old conditions registered, and the next property access would
        ''' register a second one for the column.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing a field only stops this clause from returning the old condition. Removing
            ' it from the query is done by the flush at the end of this method.
            _Num_pr_W = Nothing
            _Empresa_pr_W = Nothing
            _Obra_pr_W = Nothing
            _NumVend_pr_W = Nothing
            _NumParc_pr_W = Nothing
            _Tipo_pr_W = Nothing
            _NumParcGer_pr_W = Nothing
            _DataCalculo_pr_W = Nothing
            _ValorReajustado_pr_W = Nothing
            _DataVenc_pr_W = Nothing
            _NumPedido_pr_W = Nothing
            _Status_pr_W = Nothing
            _NumProduto_pr_W = Nothing
            _Referencia_pr_W = Nothing
            _Modalidade_pr_W = Nothing
            _MaxParcelamento_pr_W = Nothing
            _Adquirente_pr_W = Nothing
            _DataCad_pr_W = Nothing
            _UsrCad_pr_W = Nothing
            _DataCancel_pr_W = Nothing
            _UsrCancel_pr_W = Nothing
            _NumEst_pr_W = Nothing
            _ValorDesc_pr_W = Nothing
            _PartePac_pr_W = Nothing
            _Antecipacao_pr_W = Nothing
            _Origem_pr_W = Nothing
            _ValorTot_pr_W = Nothing
            ' The flush is called on the entity's Query as a whole, so it covers every where
            ' condition registered there, including any added through TearOff without being
            ' cached.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The owning entity, set once in the constructor. The tear-offs and the reset both reach
        ''' Query through it.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Aggregate builder with the same caching pattern as WhereClause. Cached properties give
    ''' one parameter per column; TearOff adds a new one per access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause
        ''' <summary>
        ''' Bound to one entity, like WhereClause. Aggregate parameters are added to that entity's
        ''' Query only.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Reading a column property on it is what adds an aggregate
        ''' parameter; creating the tear-off adds nothing.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the clause and reaches the entity through the clause's private _entity field.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every access creates another aggregate parameter and adds it to the query.
            ''' </summary>
            Public ReadOnly Property Num_pr() As AggregateParameter
                Get
                    ' The local is named where but holds an aggregate parameter. It is built from
                    ' the column name and its parameter definition only; no operand is involved
                    ' here.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pr, Parameters.Num_pr)
                    ' Unlike the where tear-offs, no QuerySource is passed when the parameter is
                    ' added. Only the parameter itself goes to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pr, Parameters.Empresa_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pr, Parameters.Obra_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_pr, Parameters.NumVend_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pr, Parameters.NumParc_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pr, Parameters.Tipo_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_pr, Parameters.NumParcGer_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCalculo_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCalculo_pr, Parameters.DataCalculo_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorReajustado_pr() As AggregateParameter
                Get
                    ' ValorReajustado_pr aggregates carry the adDouble definition with 18 and 6,
                    ' the same one the commands use for this column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorReajustado_pr, Parameters.ValorReajustado_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVenc_pr, Parameters.DataVenc_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPedido_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_pr, Parameters.NumPedido_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_pr, Parameters.Status_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProduto_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProduto_pr, Parameters.NumProduto_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Referencia_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Referencia_pr, Parameters.Referencia_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modalidade_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Modalidade_pr, Parameters.Modalidade_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MaxParcelamento_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MaxParcelamento_pr, Parameters.MaxParcelamento_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Adquirente_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Adquirente_pr, Parameters.Adquirente_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pr, Parameters.DataCad_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pr, Parameters.UsrCad_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancel_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCancel_pr, Parameters.DataCancel_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCancel_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCancel_pr, Parameters.UsrCancel_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEst_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEst_pr, Parameters.NumEst_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDesc_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDesc_pr, Parameters.ValorDesc_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PartePac_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PartePac_pr, Parameters.PartePac_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Antecipacao_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Antecipacao_pr, Parameters.Antecipacao_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_pr, Parameters.Origem_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTot_pr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTot_pr, Parameters.ValorTot_pr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first access adds a parameter through TearOff. Later accesses return the same
        ''' one until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_pr() As AggregateParameter
            Get
                ' Nothing means no aggregate parameter has been added for Num_pr through this
                ' property since construction or the last AggregateClauseReset.
                If _Num_pr_W Is Nothing Then
                    ' The tear-off adds the parameter to the query. Keeping it here means later
                    ' reads return it instead of adding another.
                    _Num_pr_W = TearOff.Num_pr
                End If
                Return _Num_pr_W
            End Get
        End Property

        Public ReadOnly Property Empresa_pr() As AggregateParameter
            Get
                If _Empresa_pr_W Is Nothing Then
                    _Empresa_pr_W = TearOff.Empresa_pr
                End If
                Return _Empresa_pr_W
            End Get
        End Property

        Public ReadOnly Property Obra_pr() As AggregateParameter
            Get
                If _Obra_pr_W Is Nothing Then
                    _Obra_pr_W = TearOff.Obra_pr
                End If
                Return _Obra_pr_W
            End Get
        End Property

        Public ReadOnly Property NumVend_pr() As AggregateParameter
            Get
                If _NumVend_pr_W Is Nothing Then
                    _NumVend_pr_W = TearOff.NumVend_pr
                End If
                Return _NumVend_pr_W
            End Get
        End Property

        Public ReadOnly Property NumParc_pr() As AggregateParameter
            Get
                If _NumParc_pr_W Is Nothing Then
                    _NumParc_pr_W = TearOff.NumParc_pr
                End If
                Return _NumParc_pr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pr() As AggregateParameter
            Get
                If _Tipo_pr_W Is Nothing Then
                    _Tipo_pr_W = TearOff.Tipo_pr
                End If
                Return _Tipo_pr_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pr() As AggregateParameter
            Get
                If _NumParcGer_pr_W Is Nothing Then
                    _NumParcGer_pr_W = TearOff.NumParcGer_pr
                End If
                Return _NumParcGer_pr_W
            End Get
        End Property

        Public ReadOnly Property DataCalculo_pr() As AggregateParameter
            Get
                If _DataCalculo_pr_W Is Nothing Then
                    _DataCalculo_pr_W = TearOff.DataCalculo_pr
                End If
                Return _DataCalculo_pr_W
            End Get
        End Property

        Public ReadOnly Property ValorReajustado_pr() As AggregateParameter
            Get
                If _ValorReajustado_pr_W Is Nothing Then
                    ' A second aggregate over ValorReajustado_pr, for instance with another
                    ' function, has to come from TearOff, since this property returns the first
                    ' one until a reset.
                    _ValorReajustado_pr_W = TearOff.ValorReajustado_pr
                End If
                Return _ValorReajustado_pr_W
            End Get
        End Property

        Public ReadOnly Property DataVenc_pr() As AggregateParameter
            Get
                If _DataVenc_pr_W Is Nothing Then
                    _DataVenc_pr_W = TearOff.DataVenc_pr
                End If
                Return _DataVenc_pr_W
            End Get
        End Property

        Public ReadOnly Property NumPedido_pr() As AggregateParameter
            Get
                If _NumPedido_pr_W Is Nothing Then
                    _NumPedido_pr_W = TearOff.NumPedido_pr
                End If
                Return _NumPedido_pr_W
            End Get
        End Property

        Public ReadOnly Property Status_pr() As AggregateParameter
            Get
                If _Status_pr_W Is Nothing Then
                    _Status_pr_W = TearOff.Status_pr
                End If
                Return _Status_pr_W
            End Get
        End Property

        Public ReadOnly Property NumProduto_pr() As AggregateParameter
            Get
                If _NumProduto_pr_W Is Nothing Then
                    _NumProduto_pr_W = TearOff.NumProduto_pr
                End If
                Return _NumProduto_pr_W
            End Get
        End Property

        Public ReadOnly Property Referencia_pr() As AggregateParameter
            Get
                If _Referencia_pr_W Is Nothing Then
                    _Referencia_pr_W = TearOff.Referencia_pr
                End If
                Return _Referencia_pr_W
            End Get
        End Property

        Public ReadOnly Property Modalidade_pr() As AggregateParameter
            Get
                If _Modalidade_pr_W Is Nothing Then
                    _Modalidade_pr_W = TearOff.Modalidade_pr
                End If
                Return _Modalidade_pr_W
            End Get
        End Property

        Public ReadOnly Property MaxParcelamento_pr() As AggregateParameter
            Get
                If _MaxParcelamento_pr_W Is Nothing Then
                    _MaxParcelamento_pr_W = TearOff.MaxParcelamento_pr
                End If
                Return _MaxParcelamento_pr_W
            End Get
        End Property

        Public ReadOnly Property Adquirente_pr() As AggregateParameter
            Get
                If _Adquirente_pr_W Is Nothing Then
                    _Adquirente_pr_W = TearOff.Adquirente_pr
                End If
                Return _Adquirente_pr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pr() As AggregateParameter
            Get
                If _DataCad_pr_W Is Nothing Then
                    _DataCad_pr_W = TearOff.DataCad_pr
                End If
                Return _DataCad_pr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pr() As AggregateParameter
            Get
                If _UsrCad_pr_W Is Nothing Then
                    _UsrCad_pr_W = TearOff.UsrCad_pr
                End If
                Return _UsrCad_pr_W
            End Get
        End Property

        Public ReadOnly Property DataCancel_pr() As AggregateParameter
            Get
                If _DataCancel_pr_W Is Nothing Then
                    _DataCancel_pr_W = TearOff.DataCancel_pr
                End If
                Return _DataCancel_pr_W
            End Get
        End Property

        Public ReadOnly Property UsrCancel_pr() As AggregateParameter
            Get
                If _UsrCancel_pr_W Is Nothing Then
                    _UsrCancel_pr_W = TearOff.UsrCancel_pr
                End If
                Return _UsrCancel_pr_W
            End Get
        End Property

        Public ReadOnly Property NumEst_pr() As AggregateParameter
            Get
                If _NumEst_pr_W Is Nothing Then
                    _NumEst_pr_W = TearOff.NumEst_pr
                End If
                Return _NumEst_pr_W
            End Get
        End Property

        Public ReadOnly Property ValorDesc_pr() As AggregateParameter
            Get
                If _ValorDesc_pr_W Is Nothing Then
                    _ValorDesc_pr_W = TearOff.ValorDesc_pr
                End If
                Return _ValorDesc_pr_W
            End Get
        End Property

        Public ReadOnly Property PartePac_pr() As AggregateParameter
            Get
                If _PartePac_pr_W Is Nothing Then
                    _PartePac_pr_W = TearOff.PartePac_pr
                End If
                Return _PartePac_pr_W
            End Get
        End Property

        Public ReadOnly Property Antecipacao_pr() As AggregateParameter
            Get
                If _Antecipacao_pr_W Is Nothing Then
                    _Antecipacao_pr_W = TearOff.Antecipacao_pr
                End If
                Return _Antecipacao_pr_W
            End Get
        End Property

        Public ReadOnly Property Origem_pr() As AggregateParameter
            Get
                If _Origem_pr_W Is Nothing Then
                    _Origem_pr_W = TearOff.Origem_pr
                End If
                Return _Origem_pr_W
            End Get
        End Property

        Public ReadOnly Property ValorTot_pr() As AggregateParameter
            Get
                If _ValorTot_pr_W Is Nothing Then
                    _ValorTot_pr_W = TearOff.ValorTot_pr
                End If
                Return _ValorTot_pr_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column, parallel to the where cache. Nothing means nothing has been
        ''' added for that column through the cached property.
        ''' </summary>
        Private _Num_pr_W As AggregateParameter = Nothing
        Private _Empresa_pr_W As AggregateParameter = Nothing
        Private _Obra_pr_W As AggregateParameter = Nothing
        Private _NumVend_pr_W As AggregateParameter = Nothing
        Private _NumParc_pr_W As AggregateParameter = Nothing
        Private _Tipo_pr_W As AggregateParameter = Nothing
        Private _NumParcGer_pr_W As AggregateParameter = Nothing
        Private _DataCalculo_pr_W As AggregateParameter = Nothing
        Private _ValorReajustado_pr_W As AggregateParameter = Nothing
        Private _DataVenc_pr_W As AggregateParameter = Nothing
        Private _NumPedido_pr_W As AggregateParameter = Nothing
        Private _Status_pr_W As AggregateParameter = Nothing
        Private _NumProduto_pr_W As AggregateParameter = Nothing
        Private _Referencia_pr_W As AggregateParameter = Nothing
        Private _Modalidade_pr_W As AggregateParameter = Nothing
        Private _MaxParcelamento_pr_W As AggregateParameter = Nothing
        Private _Adquirente_pr_W As AggregateParameter = Nothing
        Private _DataCad_pr_W As AggregateParameter = Nothing
        Private _UsrCad_pr_W As AggregateParameter = Nothing
        Private _DataCancel_pr_W As AggregateParameter = Nothing
        Private _UsrCancel_pr_W As AggregateParameter = Nothing
        Private _NumEst_pr_W As AggregateParameter = Nothing
        Private _ValorDesc_pr_W As AggregateParameter = Nothing
        Private _PartePac_pr_W As AggregateParameter = Nothing
        Private _Antecipacao_pr_W As AggregateParameter = Nothing
        Private _Origem_pr_W As AggregateParameter = Nothing
        Private _ValorTot_pr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the ones registered on the query, so the two
        ''' never disagree.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Clearing the fields alone would leave the old parameters in the query. The flush at
            ' the end of this method removes them there as well.
            _Num_pr_W = Nothing
            _Empresa_pr_W = Nothing
            _Obra_pr_W = Nothing
            _NumVend_pr_W = Nothing
            _NumParc_pr_W = Nothing
            _Tipo_pr_W = Nothing
            _NumParcGer_pr_W = Nothing
            _DataCalculo_pr_W = Nothing
            _ValorReajustado_pr_W = Nothing
            _DataVenc_pr_W = Nothing
            _NumPedido_pr_W = Nothing
            _Status_pr_W = Nothing
            _NumProduto_pr_W = Nothing
            _Referencia_pr_W = Nothing
            _Modalidade_pr_W = Nothing
            _MaxParcelamento_pr_W = Nothing
            _Adquirente_pr_W = Nothing
            _DataCad_pr_W = Nothing
            _UsrCad_pr_W = Nothing
            _DataCancel_pr_W = Nothing
            _UsrCancel_pr_W = Nothing
            _NumEst_pr_W = Nothing
            _ValorDesc_pr_W = Nothing
            _PartePac_pr_W = Nothing
            _Antecipacao_pr_W = Nothing
            _Origem_pr_W = Nothing
            _ValorTot_pr_W = Nothing
            ' The flush is called on the Query as a whole, so it also covers aggregate parameters
            ' added through TearOff that were never cached here.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Join builder around one JoinParameter. Conditions live in its JoinConditions dictionary,
    ''' keyed by column text, so asking for the same column twice yields the same condition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Wraps a JoinParameter that already exists, normally handed in by JoinsProxy. The
        ''' conditions and result columns belong to that parameter, not to this wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter itself, not this clause, because join conditions
        ''' are stored in the parameter's JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffJoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are recorded on the JoinParameter, so they stay in place after this
            ' JoinClause wrapper is discarded.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears only the result columns. The join conditions in JoinConditions are left as
            ' they are.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary first and then every cache field. A cache field still pointing at
        ''' a removed condition would otherwise keep being returned by its property after the clear.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_pr_J = Nothing
            Me._Empresa_pr_J = Nothing
            Me._Obra_pr_J = Nothing
            Me._NumVend_pr_J = Nothing
            Me._NumParc_pr_J = Nothing
            Me._Tipo_pr_J = Nothing
            Me._NumParcGer_pr_J = Nothing
            Me._DataCalculo_pr_J = Nothing
            Me._ValorReajustado_pr_J = Nothing
            Me._DataVenc_pr_J = Nothing
            Me._NumPedido_pr_J = Nothing
            Me._Status_pr_J = Nothing
            Me._NumProduto_pr_J = Nothing
            Me._Referencia_pr_J = Nothing
            Me._Modalidade_pr_J = Nothing
            Me._MaxParcelamento_pr_J = Nothing
            Me._Adquirente_pr_J = Nothing
            Me._DataCad_pr_J = Nothing
            Me._UsrCad_pr_J = Nothing
            Me._DataCancel_pr_J = Nothing
            Me._UsrCancel_pr_J = Nothing
            Me._NumEst_pr_J = Nothing
            Me._ValorDesc_pr_J = Nothing
            Me._PartePac_pr_J = Nothing
            Me._Antecipacao_pr_J = Nothing
            Me._Origem_pr_J = Nothing
            Me._ValorTot_pr_J = Nothing
        End Sub


        ''' <summary>
        ''' Adds or returns the join condition for a column of this join. With no
        ''' FromJoinClause, the key is the bare column name. Otherwise the key is qualified by
        ''' that clause's alias: Parameters.Obra_pr with a FromJoinClause aliased "P2" gives
        ''' "[P2].[Obra_pr]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                    ByVal ColumnParameter As UAUADODB.Parameter, _
                                    Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnToJoin As String
            If FromJoinClause Is Nothing Then
                ' Without an alias the key is the bare column name. For Parameters.Obra_pr,
                ' "@Obra_pr" becomes "Obra_pr", the same key the tear-off properties look up.
                ColumnToJoin = ColumnParameter.Name.Replace("@", "")
            Else
                ' With an alias the key is qualified by the other join's alias. The same column
                ' joined from two different aliases therefore gives two separate conditions.
                ColumnToJoin = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing entry is returned as it is, without being rebuilt.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnToJoin) Then
                ' The existing entry is returned whatever Operand this call passes. Asking first
                ' with Equal and then with another operand for the same key returns the first
                ' condition, still with Equal.
                AddJoinCondition = Me._joinparameter.JoinConditions(ColumnToJoin)

            Else
                ' The new condition gets an empty third argument and Nothing for the last two. The
                ' tear-off entries pass the table name as their last argument instead.
                AddJoinCondition = New JoinCondition(ColumnToJoin, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registered on the JoinParameter, so a later call with the same key finds it
                ' through the ContainsKey test above.
                Me._joinparameter.AddJoinCondition(AddJoinCondition)
            End If

        End Function

        ''' <summary>
        ''' This cache belongs to this JoinClause instance only. JoinsProxy builds a new
        ''' JoinClause on every lookup. The condition itself stays in JoinConditions, and the
        ''' tear-off checks that dictionary first.
        ''' </summary>
        Public ReadOnly Property Num_pr() As JoinCondition
            Get
                ' The cache is local to this wrapper. A second JoinClause over the same parameter
                ' starts empty here but finds the stored condition through the tear-off's
                ' dictionary lookup.
                If _Num_pr_J Is Nothing Then
                    ' The tear-off returns the dictionary entry if one exists, so caching here
                    ' only saves that lookup and never creates a duplicate.
                    _Num_pr_J = TearOff.Num_pr
                End If
                Return _Num_pr_J
            End Get
        End Property

        Public ReadOnly Property Empresa_pr() As JoinCondition
            Get
                If _Empresa_pr_J Is Nothing Then
                    _Empresa_pr_J = TearOff.Empresa_pr
                End If
                Return _Empresa_pr_J
            End Get
        End Property

        Public ReadOnly Property Obra_pr() As JoinCondition
            Get
                If _Obra_pr_J Is Nothing Then
                    _Obra_pr_J = TearOff.Obra_pr
                End If
                Return _Obra_pr_J
            End Get
        End Property

        Public ReadOnly Property NumVend_pr() As JoinCondition
            Get
                If _NumVend_pr_J Is Nothing Then
                    _NumVend_pr_J = TearOff.NumVend_pr
                End If
                Return _NumVend_pr_J
            End Get
        End Property

        Public ReadOnly Property NumParc_pr() As JoinCondition
            Get
                If _NumParc_pr_J Is Nothing Then
                    _NumParc_pr_J = TearOff.NumParc_pr
                End If
                Return _NumParc_pr_J
            End Get
        End Property

        Public ReadOnly Property Tipo_pr() As JoinCondition
            Get
                If _Tipo_pr_J Is Nothing Then
                    _Tipo_pr_J = TearOff.Tipo_pr
                End If
                Return _Tipo_pr_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_pr() As JoinCondition
            Get
                If _NumParcGer_pr_J Is Nothing Then
                    _NumParcGer_pr_J = TearOff.NumParcGer_pr
                End If
                Return _NumParcGer_pr_J
            End Get
        End Property

        Public ReadOnly Property DataCalculo_pr() As JoinCondition
            Get
                If _DataCalculo_pr_J Is Nothing Then
                    _DataCalculo_pr_J = TearOff.DataCalculo_pr
                End If
                Return _DataCalculo_pr_J
            End Get
        End Property

        Public ReadOnly Property ValorReajustado_pr() As JoinCondition
            Get
                If _ValorReajustado_pr_J Is Nothing Then
                    ' ValorReajustado_pr join conditions are keyed by the bare column name and
                    ' share the same cache pattern as every other column.
                    _ValorReajustado_pr_J = TearOff.ValorReajustado_pr
                End If
                Return _ValorReajustado_pr_J
            End Get
        End Property

        Public ReadOnly Property DataVenc_pr() As JoinCondition
            Get
                If _DataVenc_pr_J Is Nothing Then
                    _DataVenc_pr_J = TearOff.DataVenc_pr
                End If
                Return _DataVenc_pr_J
            End Get
        End Property

        Public ReadOnly Property NumPedido_pr() As JoinCondition
            Get
                If _NumPedido_pr_J Is Nothing Then
                    _NumPedido_pr_J = TearOff.NumPedido_pr
                End If
                Return _NumPedido_pr_J
            End Get
        End Property

        Public ReadOnly Property Status_pr() As JoinCondition
            Get
                If _Status_pr_J Is Nothing Then
                    _Status_pr_J = TearOff.Status_pr
                End If
                Return _Status_pr_J
            End Get
        End Property

        Public ReadOnly Property NumProduto_pr() As JoinCondition
            Get
                If _NumProduto_pr_J Is Nothing Then
                    _NumProduto_pr_J = TearOff.NumProduto_pr
                End If
                Return _NumProduto_pr_J
            End Get
        End Property

        Public ReadOnly Property Referencia_pr() As JoinCondition
            Get
                If _Referencia_pr_J Is Nothing Then
                    _Referencia_pr_J = TearOff.Referencia_pr
                End If
                Return _Referencia_pr_J
            End Get
        End Property

        Public ReadOnly Property Modalidade_pr() As JoinCondition
            Get
                If _Modalidade_pr_J Is Nothing Then
                    _Modalidade_pr_J = TearOff.Modalidade_pr
                End If
                Return _Modalidade_pr_J
            End Get
        End Property

        Public ReadOnly Property MaxParcelamento_pr() As JoinCondition
            Get
                If _MaxParcelamento_pr_J Is Nothing Then
                    _MaxParcelamento_pr_J = TearOff.MaxParcelamento_pr
                End If
                Return _MaxParcelamento_pr_J
            End Get
        End Property

        Public ReadOnly Property Adquirente_pr() As JoinCondition
            Get
                If _Adquirente_pr_J Is Nothing Then
                    _Adquirente_pr_J = TearOff.Adquirente_pr
                End If
                Return _Adquirente_pr_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pr() As JoinCondition
            Get
                If _DataCad_pr_J Is Nothing Then
                    _DataCad_pr_J = TearOff.DataCad_pr
                End If
                Return _DataCad_pr_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pr() As JoinCondition
            Get
                If _UsrCad_pr_J Is Nothing Then
                    _UsrCad_pr_J = TearOff.UsrCad_pr
                End If
                Return _UsrCad_pr_J
            End Get
        End Property

        Public ReadOnly Property DataCancel_pr() As JoinCondition
            Get
                If _DataCancel_pr_J Is Nothing Then
                    _DataCancel_pr_J = TearOff.DataCancel_pr
                End If
                Return _DataCancel_pr_J
            End Get
        End Property

        Public ReadOnly Property UsrCancel_pr() As JoinCondition
            Get
                If _UsrCancel_pr_J Is Nothing Then
                    _UsrCancel_pr_J = TearOff.UsrCancel_pr
                End If
                Return _UsrCancel_pr_J
            End Get
        End Property

        Public ReadOnly Property NumEst_pr() As JoinCondition
            Get
                If _NumEst_pr_J Is Nothing Then
                    _NumEst_pr_J = TearOff.NumEst_pr
                End If
                Return _NumEst_pr_J
            End Get
        End Property

        Public ReadOnly Property ValorDesc_pr() As JoinCondition
            Get
                If _ValorDesc_pr_J Is Nothing Then
                    _ValorDesc_pr_J = TearOff.ValorDesc_pr
                End If
                Return _ValorDesc_pr_J
            End Get
        End Property

        Public ReadOnly Property PartePac_pr() As JoinCondition
            Get
                If _PartePac_pr_J Is Nothing Then
                    _PartePac_pr_J = TearOff.PartePac_pr
                End If
                Return _PartePac_pr_J
            End Get
        End Property

        Public ReadOnly Property Antecipacao_pr() As JoinCondition
            Get
                If _Antecipacao_pr_J Is Nothing Then
                    _Antecipacao_pr_J = TearOff.Antecipacao_pr
                End If
                Return _Antecipacao_pr_J
            End Get
        End Property

        Public ReadOnly Property Origem_pr() As JoinCondition
            Get
                If _Origem_pr_J Is Nothing Then
                    _Origem_pr_J = TearOff.Origem_pr
                End If
                Return _Origem_pr_J
            End Get
        End Property

        Public ReadOnly Property ValorTot_pr() As JoinCondition
            Get
                If _ValorTot_pr_J Is Nothing Then
                    _ValorTot_pr_J = TearOff.ValorTot_pr
                End If
                Return _ValorTot_pr_J
            End Get
        End Property


        ''' <summary>
        ''' The wrapped JoinParameter. Every method of this clause, and its tear-off, reads or
        ''' changes the state stored there.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Per-wrapper condition cache, one field per column, cleared together with the dictionary
        ''' by ClearJoinConditions.
        ''' </summary>
        Private _Num_pr_J As JoinCondition = Nothing
        Private _Empresa_pr_J As JoinCondition = Nothing
        Private _Obra_pr_J As JoinCondition = Nothing
        Private _NumVend_pr_J As JoinCondition = Nothing
        Private _NumParc_pr_J As JoinCondition = Nothing
        Private _Tipo_pr_J As JoinCondition = Nothing
        Private _NumParcGer_pr_J As JoinCondition = Nothing
        Private _DataCalculo_pr_J As JoinCondition = Nothing
        Private _ValorReajustado_pr_J As JoinCondition = Nothing
        Private _DataVenc_pr_J As JoinCondition = Nothing
        Private _NumPedido_pr_J As JoinCondition = Nothing
        Private _Status_pr_J As JoinCondition = Nothing
        Private _NumProduto_pr_J As JoinCondition = Nothing
        Private _Referencia_pr_J As JoinCondition = Nothing
        Private _Modalidade_pr_J As JoinCondition = Nothing
        Private _MaxParcelamento_pr_J As JoinCondition = Nothing
        Private _Adquirente_pr_J As JoinCondition = Nothing
        Private _DataCad_pr_J As JoinCondition = Nothing
        Private _UsrCad_pr_J As JoinCondition = Nothing
        Private _DataCancel_pr_J As JoinCondition = Nothing
        Private _UsrCancel_pr_J As JoinCondition = Nothing
        Private _NumEst_pr_J As JoinCondition = Nothing
        Private _ValorDesc_pr_J As JoinCondition = Nothing
        Private _PartePac_pr_J As JoinCondition = Nothing
        Private _Antecipacao_pr_J As JoinCondition = Nothing
        Private _Origem_pr_J As JoinCondition = Nothing
        Private _ValorTot_pr_J As JoinCondition = Nothing

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Keeps the JoinParameter directly. Unlike the where and aggregate tear-offs, this one
            ''' has no entity and no clause to go through.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The key is the bare column name. This entry is therefore the same one that
            ''' AddJoinCondition(Nothing, Parameters.Num_pr) finds or creates.
            ''' </summary>
            Public ReadOnly Property Num_pr() As JoinCondition
                Get
                    ' The dictionary test makes this lookup repeatable. Any JoinClause built over
                    ' the same JoinParameter finds the entry that the first one created.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Num_pr)
                    Else
                        ' The table name is written as a literal because this nested class has no
                        ' entity from which to read QuerySource. It must be kept equal to the name
                        ' set in the constructor.
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Num_pr, Parameters.Num_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        ' Registering through AddJoinCondition puts the entry under
                        ' ColumnNames.Num_pr, the key the ContainsKey test above checks on the
                        ' next call.
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Empresa_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Empresa_pr, Parameters.Empresa_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_pr)
                    Else
                        ' Obra_pr join conditions carry the VarChar definition of size 5, taken
                        ' from Parameters like every other use of the column.
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Obra_pr, Parameters.Obra_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property NumVend_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_pr) Then
                        Return _clause.JoinConditions(ColumnNames.NumVend_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.NumVend_pr, Parameters.NumVend_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property NumParc_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pr) Then
                        Return _clause.JoinConditions(ColumnNames.NumParc_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.NumParc_pr, Parameters.NumParc_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Tipo_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Tipo_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Tipo_pr, Parameters.Tipo_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property NumParcGer_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_pr) Then
                        Return _clause.JoinConditions(ColumnNames.NumParcGer_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.NumParcGer_pr, Parameters.NumParcGer_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCalculo_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCalculo_pr) Then
                        Return _clause.JoinConditions(ColumnNames.DataCalculo_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.DataCalculo_pr, Parameters.DataCalculo_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorReajustado_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorReajustado_pr) Then
                        Return _clause.JoinConditions(ColumnNames.ValorReajustado_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.ValorReajustado_pr, Parameters.ValorReajustado_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property DataVenc_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataVenc_pr) Then
                        Return _clause.JoinConditions(ColumnNames.DataVenc_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.DataVenc_pr, Parameters.DataVenc_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property NumPedido_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPedido_pr) Then
                        Return _clause.JoinConditions(ColumnNames.NumPedido_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.NumPedido_pr, Parameters.NumPedido_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Status_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Status_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Status_pr, Parameters.Status_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property NumProduto_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProduto_pr) Then
                        Return _clause.JoinConditions(ColumnNames.NumProduto_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.NumProduto_pr, Parameters.NumProduto_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Referencia_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Referencia_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Referencia_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Referencia_pr, Parameters.Referencia_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Modalidade_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Modalidade_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Modalidade_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Modalidade_pr, Parameters.Modalidade_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property MaxParcelamento_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MaxParcelamento_pr) Then
                        Return _clause.JoinConditions(ColumnNames.MaxParcelamento_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.MaxParcelamento_pr, Parameters.MaxParcelamento_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Adquirente_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Adquirente_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Adquirente_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Adquirente_pr, Parameters.Adquirente_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCad_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pr) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.DataCad_pr, Parameters.DataCad_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCad_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pr) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.UsrCad_pr, Parameters.UsrCad_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property DataCancel_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCancel_pr) Then
                        Return _clause.JoinConditions(ColumnNames.DataCancel_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.DataCancel_pr, Parameters.DataCancel_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrCancel_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCancel_pr) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCancel_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.UsrCancel_pr, Parameters.UsrCancel_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property NumEst_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEst_pr) Then
                        Return _clause.JoinConditions(ColumnNames.NumEst_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.NumEst_pr, Parameters.NumEst_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorDesc_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorDesc_pr) Then
                        Return _clause.JoinConditions(ColumnNames.ValorDesc_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.ValorDesc_pr, Parameters.ValorDesc_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property PartePac_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PartePac_pr) Then
                        Return _clause.JoinConditions(ColumnNames.PartePac_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.PartePac_pr, Parameters.PartePac_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Antecipacao_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Antecipacao_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Antecipacao_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Antecipacao_pr, Parameters.Antecipacao_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property Origem_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Origem_pr) Then
                        Return _clause.JoinConditions(ColumnNames.Origem_pr)
                    Else
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.Origem_pr, Parameters.Origem_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property

            Public ReadOnly Property ValorTot_pr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTot_pr) Then
                        Return _clause.JoinConditions(ColumnNames.ValorTot_pr)
                    Else
                        ' The last tear-off follows the same pattern as the others: create only
                        ' when the key is absent, register it, then return it.
                        Dim cj As JoinCondition = New JoinCondition(ColumnNames.ValorTot_pr, Parameters.ValorTot_pr, "", WhereParameter.Operand.Equal, False, Nothing, "PedidosRecebimento")
                        _clause.AddJoinCondition(cj)
                        Return cj
                    End If
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary all of these properties read and
            ''' add to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

    End Class

    ''' <summary>
    ''' Indexer by join alias. It returns Nothing for an unknown alias, and it wraps the stored
    ''' JoinParameter in a new JoinClause on every call.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Looks up a join by its alias. A caller has to check for Nothing before using the result,
        ''' because an unknown alias returns Nothing rather than throwing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so the base indexer is read only for an alias that is
                ' present.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is created on every lookup. Its cached properties start empty
                    ' each time, while the conditions stored in the JoinParameter persist.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias returns Nothing, so a chained call such as
                    ' Joins("X").Obra_pr fails with a null reference when "X" was never added.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region ' JoinClause

    ''' <summary>
    ''' Nothing until Joins is first read. An entity that never uses joins never gives its query a
    ''' join list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The list is created and registered with the query only on first access. The same list
    ''' then stays attached for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The Nothing check makes the SetJoins call below happen once per entity, so the query
            ' is never given a second list.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins is handed the same list object that this property then returns to
                ' callers.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


    '#################################################
    '# Métodos Adicionados ao Default Template: DEFAULT
    '#################################################

    '################################################
    '# INSERT
    '################################################
    'INSERT
    Protected Overrides Function GetInsertCommand() As Command
        ' The insert leaves Num_pr out of the column list because it is the identity. The
        ' server assigns it, and SCOPE_IDENTITY hands it back through the output parameter.
        Dim cmd As Command = New CommandClass
        ' Collects the bracketed column names. Each one ends with a comma that the String.Format
        ' call later cuts off.
        Dim sbFields As New System.Text.StringBuilder()
        ' Collects one "?" per data column, in the same loop and order as the names, so names and
        ' markers line up by position.
        Dim sbValues As New System.Text.StringBuilder()

        ' Plain text command. The parameters are bound through the "?" markers, not by name.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' ADO binds "?" placeholders by position, so the order set in CreateParameters is the
        ' bind order. The 26 data columns come first, then Num_pr for the final "?".
        CreateParameters(cmd)
        ' The loop walks the parameters in the order CreateParameters appended them, so the column
        ' list follows that order exactly.
        For Each ADOADOParameter As UAUADODB.Parameter In cmd.Parameters
            ' For 26 data columns the text becomes "INSERT INTO [PedidosRecebimento]
            ' ([Empresa_pr],...,[ValorTot_pr]) VALUES (?,...,?)  SELECT ? = SCOPE_IDENTITY()".
            ' That is 26 names, 26 markers and a 27th marker for the key.
            If ADOADOParameter.Name <> Parameters.Num_pr.Name Then
                ' Square brackets let the column names pass as identifiers as they are, without
                ' any quoting rules of their own.
                sbFields.Append("[")
                ' The column name is the parameter name without "@", which is why each ColumnNames
                ' constant must equal its parameter name without the prefix.
                sbFields.Append(ADOADOParameter.Name.Replace("@", ""))
                sbFields.Append("],")
                sbValues.Append("?,")
            End If
        Next

        Dim p As UAUADODB.Parameter = New UAUADODB.ParameterClass
        ' Looked up by name on the command, so the direction changes on the parameter that will be
        ' bound to the final "?", the one appended last.
        p = cmd.Parameters.Item(Parameters.Num_pr.Name)
        ' Output direction makes the identity value come back in this parameter after
        ' execution.
        p.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma left by the loop on both lists.
        cmd.CommandText = String.Format( _
            "INSERT INTO [{0}] ({1}) " + _
            "VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            New Object() {Me.QuerySource, _
            sbFields.ToString(0, sbFields.Length - 1), _
            sbValues.ToString(0, sbValues.Length - 1), _
            "?"})

        ' The command is returned without values. Values for the data parameters and reading the
        ' output Num_pr are left to the caller of this override.
        Return cmd
    End Function

    'UPDATE
    Protected Overrides Function GetUpdateCommand() As Command
        ' Uses the same parameter set as the insert. The SQL text comes from GetSQLUpdate over
        ' those parameters.
        Dim cmd As Command = New CommandClass
        ' Plain text command, the same as the insert and the delete.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Num_pr is appended last here as well, so GetSQLUpdate sees the key parameter together
        ' with the data columns. Here it keeps the default direction from CriaADODBAParameter;
        ' only the insert marks it as output.
        CreateParameters(cmd)
        ' The update text is built by the base class from this parameter collection. A column
        ' missing from CreateParameters would therefore be missing from both the INSERT and the
        ' UPDATE.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    'DELETE
    Protected Overrides Function GetDeleteCommand() As Command
        ' The delete command carries only Num_pr, since the key alone locates the row.
        Dim sbClause As New System.Text.StringBuilder()
        ' The command is built from scratch on every call, so a Num_pr direction set by the insert
        ' never carries over here.
        Dim cmd As Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The only parameter is Num_pr. A key of 42, for example, is matched through this
        ' parameter and never written into the text.
        cmd.Parameters.Append(Parameters.Num_pr)
        ' The declaration prefix is assigned first and the DELETE text is appended to it.
        ' Assigning instead of appending on the next line would drop the declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The table name comes from QuerySource in brackets and the condition from
        ' GetWherePrimaryKey, the same helper LoadByPrimaryKey uses. Loading and deleting
        ' therefore match rows the same way.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd
    End Function

    'CreateParameters
    Private Sub CreateParameters(ByVal cmd As Command)
        ' Order matters. GetInsertCommand relies on Num_pr being last, to match the final "?"
        ' of its SQL. A new column goes before Num_pr here, and also needs its own Parameters
        ' property, ColumnNames constant and accessors.
        cmd.Parameters.Append(Parameters.Empresa_pr)
        ' Each Append takes a parameter that the Parameters class builds anew, so two commands
        ' from the same entity never share parameter objects.
        cmd.Parameters.Append(Parameters.Obra_pr)
        cmd.Parameters.Append(Parameters.NumVend_pr)
        cmd.Parameters.Append(Parameters.NumParc_pr)
        cmd.Parameters.Append(Parameters.Tipo_pr)
        cmd.Parameters.Append(Parameters.NumParcGer_pr)
        cmd.Parameters.Append(Parameters.DataCalculo_pr)
        cmd.Parameters.Append(Parameters.ValorReajustado_pr)
        cmd.Parameters.Append(Parameters.DataVenc_pr)
        cmd.Parameters.Append(Parameters.NumPedido_pr)
        cmd.Parameters.Append(Parameters.Status_pr)
        cmd.Parameters.Append(Parameters.NumProduto_pr)
        cmd.Parameters.Append(Parameters.Referencia_pr)
        cmd.Parameters.Append(Parameters.Modalidade_pr)
        ' The position of each Append is the position of its "?" in the INSERT text, so reordering
        ' lines here reorders the column list with it and keeps them matched.
        cmd.Parameters.Append(Parameters.MaxParcelamento_pr)
        cmd.Parameters.Append(Parameters.Adquirente_pr)
        cmd.Parameters.Append(Parameters.DataCad_pr)
        cmd.Parameters.Append(Parameters.UsrCad_pr)
        cmd.Parameters.Append(Parameters.DataCancel_pr)
        cmd.Parameters.Append(Parameters.UsrCancel_pr)
        cmd.Parameters.Append(Parameters.NumEst_pr)
        cmd.Parameters.Append(Parameters.ValorDesc_pr)
        cmd.Parameters.Append(Parameters.PartePac_pr)
        cmd.Parameters.Append(Parameters.Antecipacao_pr)
        cmd.Parameters.Append(Parameters.Origem_pr)
        cmd.Parameters.Append(Parameters.ValorTot_pr)
        ' A new Num_pr parameter on every call. Setting it to output in the insert therefore has
        ' no effect on the update or delete commands.
        cmd.Parameters.Append(Parameters.Num_pr)
    End Sub

    ''' <summary>
    ''' Single-column key. It stays consistent with GetIdentityField and with the Num_pr
    ''' exclusion in GetInsertCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Only Num_pr is listed. A composite key would need more names here, and the key lookups
        ' in AddNew and Delete, which set only Num_pr, would no longer find rows.
        Dim primaryKeyFields As String() = New String() {ColumnNames.Num_pr}
        Return primaryKeyFields
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' The identity is the same column as the primary key. GetInsertCommand depends on this
        ' when it leaves Num_pr out of the column list.
        Return ColumnNames.Num_pr
    End Function

    'POSICIONAR NA LINHA
    Public Sub Item(ByVal Index As Integer)
        ' Moves the cursor to the zero-based row Index, always starting from the first row.
        ' Index at or below 0 stays on the first row. Index at or above RowCount moves
        ' RowCount - 1 times, to the last row. With 5 rows, Index 2 moves twice to the
        ' third row, and Index 7 moves 4 times.
        If Index >= RowCount Then
            ' The last-row branch also starts from the first row rather than moving from the
            ' current position, so its cost grows with RowCount.
            MyBase.Rewind()
            ' The upper bound RowCount - 2 gives RowCount - 1 moves. With RowCount 1 the loop
            ' doesn't run, and with RowCount 0, Index 0 still lands here because 0 >= 0, and the
            ' loop from 0 To -2 doesn't run.
            For i As Integer = 0 To RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes are not rejected; they rewind to the first row just as 0 does.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index moves after the rewind reach the zero-based row Index. With Index 1 the loop
            ' runs once and stops on the second row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shared validation entry used by AddNew, Insert and Alter. The bare Throw rethrows while
    ''' keeping the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPedidosRecebimentoInfo As PedidosRecebimentoInfo)
        ' AddNew(info), Insert and Alter all call this first, so all three reject the same
        ' incomplete infos in the same way.
        Try
            ' Only the not-null checks run here. Any other rule for the info would have to be
            ' added to this method so that all three callers get it.
            ValidaDadosNotNull(objPedidosRecebimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_pr As Long)

    End Sub

    'Valida os Dados para Inserção Não Aceita Null
    Private Sub ValidaDadosNotNull(ByVal objPedidosRecebimentoInfo As PedidosRecebimentoInfo)
        ' Collects every missing field before throwing, so one exception lists all of them.
        ' With Obra_pr and UsrCad_pr unset, the list is "Obra_pr,UsrCad_pr," including the
        ' trailing comma. Only these six fields are checked; numeric and Boolean fields always
        ' pass.
        Dim ErrFields As String = ""
        Try
            ' Only Nothing is reported. An Obra_pr holding an empty string passes this check.
            If objPedidosRecebimentoInfo.Obra_pr Is Nothing Then
                ErrFields += "Obra_pr,"
            End If
            ' Tipo_pr is checked for Nothing only, so an empty Tipo_pr passes too.
            If objPedidosRecebimentoInfo.Tipo_pr Is Nothing Then
                ErrFields += "Tipo_pr,"
            End If
            ' A DateTime can't be Nothing, so an unset date is recognised by equality with
            ' this fixed value. Any date equal to it is rejected the same way.
            If objPedidosRecebimentoInfo.DataCalculo_pr = CType("#12:00:00 AM#", DateTime) Then
                ErrFields += "DataCalculo_pr,"
            End If
            ' Referencia_pr is checked the same way. An info whose Referencia_pr was set to an
            ' empty string passes.
            If objPedidosRecebimentoInfo.Referencia_pr Is Nothing Then
                ErrFields += "Referencia_pr,"
            End If
            ' DataCad_pr is compared with the same fixed value as DataCalculo_pr, so both dates
            ' are treated as unset in the same way.
            If objPedidosRecebimentoInfo.DataCad_pr = CType("#12:00:00 AM#", DateTime) Then
                ErrFields += "DataCad_pr,"
            End If
            ' UsrCad_pr is the last field in the list. A message naming only "UsrCad_pr," means
            ' every other checked field was present.
            If objPedidosRecebimentoInfo.UsrCad_pr Is Nothing Then
                ErrFields += "UsrCad_pr,"
            End If
            ' The exception is thrown once, after all six checks, rather than on the first missing
            ' field.
            If ErrFields <> "" Then
                ' The first argument is an empty string and the collected field list is the
                ' second, so a caller handling the exception finds the missing field names in that
                ' second value.
                Throw New ExceptionValoresInvalidos("", ErrFields)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the info values into the loaded rows. If a row with the same key is among them,
    ''' it is overwritten; otherwise a new row is added. Num_pr is never copied from the info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPedidosRecebimentoInfo As PedidosRecebimentoInfo)
        Try
            ' Validation runs before the row search or any row is added, so an invalid info
            ' changes nothing in the loaded rows.
            ValidaDados(objPedidosRecebimentoInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
                ' The search key is the info's Num_pr, the only primary key field. It searches for
                ' whatever value that Num_pr holds, including one that was never set.
                Me.FindByPrimaryKey(objPedidosRecebimentoInfo)

                ' EOF after the search means no loaded row matched. Otherwise the cursor rests
                ' on the matching row, and the assignments below overwrite it.
                If Me.DefaultView.EOF Then
                    ' A new row is added only when no loaded row matched. The cursor then rests on
                    ' that new row for the assignments below.
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

            ' From here on every assignment writes to the current row, whether it was found by the
            ' search or just added.
            Me.Empresa_pr = objPedidosRecebimentoInfo.Empresa_pr
            Me.Obra_pr = objPedidosRecebimentoInfo.Obra_pr
            Me.NumVend_pr = objPedidosRecebimentoInfo.NumVend_pr
            Me.NumParc_pr = objPedidosRecebimentoInfo.NumParc_pr
            Me.Tipo_pr = objPedidosRecebimentoInfo.Tipo_pr
            Me.NumParcGer_pr = objPedidosRecebimentoInfo.NumParcGer_pr
            ' DataCalculo_pr is copied without a NULL check, because it is one of the dates
            ' ValidaDadosNotNull has already checked.
            Me.DataCalculo_pr = objPedidosRecebimentoInfo.DataCalculo_pr
            ' Nullable columns copy the NULL state itself. Copying the property instead would
            ' store the info's default value in place of NULL.
            If objPedidosRecebimentoInfo.IsColumnNull(objPedidosRecebimentoInfo.ColumnNames().ValorReajustado_pr) Then
                ' The column name is taken from the info's ColumnNames(), not from this class's
                ' constants, so the two classes must use identical names for the nullable columns.
                Me.SetColumnNull(objPedidosRecebimentoInfo.ColumnNames().ValorReajustado_pr)
            Else
                Me.ValorReajustado_pr = objPedidosRecebimentoInfo.ValorReajustado_pr
            End If
            If objPedidosRecebimentoInfo.IsColumnNull(objPedidosRecebimentoInfo.ColumnNames().DataVenc_pr) Then
                Me.SetColumnNull(objPedidosRecebimentoInfo.ColumnNames().DataVenc_pr)
            Else
                Me.DataVenc_pr = objPedidosRecebimentoInfo.DataVenc_pr
            End If
            ' NumPedido_pr and the other non-nullable columns are copied directly, so the info's
            ' value is written even when it is only the type's default.
            Me.NumPedido_pr = objPedidosRecebimentoInfo.NumPedido_pr
            Me.Status_pr = objPedidosRecebimentoInfo.Status_pr
            Me.NumProduto_pr = objPedidosRecebimentoInfo.NumProduto_pr
            Me.Referencia_pr = objPedidosRecebimentoInfo.Referencia_pr
            Me.Modalidade_pr = objPedidosRecebimentoInfo.Modalidade_pr
            Me.MaxParcelamento_pr = objPedidosRecebimentoInfo.MaxParcelamento_pr
            Me.Adquirente_pr = objPedidosRecebimentoInfo.Adquirente_pr
            ' DataCad_pr is copied directly, since ValidaDadosNotNull has already rejected the
            ' fixed value that marks it unset.
            Me.DataCad_pr = objPedidosRecebimentoInfo.DataCad_pr
            Me.UsrCad_pr = objPedidosRecebimentoInfo.UsrCad_pr
            If objPedidosRecebimentoInfo.IsColumnNull(objPedidosRecebimentoInfo.ColumnNames().DataCancel_pr) Then
                Me.SetColumnNull(objPedidosRecebimentoInfo.ColumnNames().DataCancel_pr)
            Else
                Me.DataCancel_pr = objPedidosRecebimentoInfo.DataCancel_pr
            End If
            If objPedidosRecebimentoInfo.IsColumnNull(objPedidosRecebimentoInfo.ColumnNames().UsrCancel_pr) Then
                ' UsrCancel_pr is a text column whose NULL is copied as NULL, not turned into an
                ' empty string.
                Me.SetColumnNull(objPedidosRecebimentoInfo.ColumnNames().UsrCancel_pr)
            Else
                Me.UsrCancel_pr = objPedidosRecebimentoInfo.UsrCancel_pr
            End If
            Me.NumEst_pr = objPedidosRecebimentoInfo.NumEst_pr
            If objPedidosRecebimentoInfo.IsColumnNull(objPedidosRecebimentoInfo.ColumnNames().ValorDesc_pr) Then
                Me.SetColumnNull(objPedidosRecebimentoInfo.ColumnNames().ValorDesc_pr)
            Else
                Me.ValorDesc_pr = objPedidosRecebimentoInfo.ValorDesc_pr
            End If
            ' The Boolean columns are copied directly. PartePac_pr and Antecipacao_pr can't be set
            ' to NULL through this method.
            Me.PartePac_pr = objPedidosRecebimentoInfo.PartePac_pr
            Me.Antecipacao_pr = objPedidosRecebimentoInfo.Antecipacao_pr
            Me.Origem_pr = objPedidosRecebimentoInfo.Origem_pr
            If objPedidosRecebimentoInfo.IsColumnNull(objPedidosRecebimentoInfo.ColumnNames().ValorTot_pr) Then
                Me.SetColumnNull(objPedidosRecebimentoInfo.ColumnNames().ValorTot_pr)
            Else
                Me.ValorTot_pr = objPedidosRecebimentoInfo.ValorTot_pr
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base, then returns whatever Num_pr holds in the info
    ''' afterwards. CType to Integer throws OverflowException when that Long exceeds 2147483647.
    ''' </summary>
    Public Function Insert(ByVal objPedidosRecebimentoInfo As PedidosRecebimentoInfo) As Integer
        Try
            ' A failed validation throws here, before MyBase.Insert is called, so nothing reaches
            ' the database.
            ValidaDados(objPedidosRecebimentoInfo)
            ' The base insert works from the info itself, not from the loaded rows. The number
            ' returned below is read from the info once this call has returned.
            MyBase.Insert(objPedidosRecebimentoInfo)
            Return CType(objPedidosRecebimentoInfo.Num_pr, Integer)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(ByVal objPedidosRecebimentoInfo As PedidosRecebimentoInfo)
        Try
            ' Validation throws before MyBase.Alter is reached, so invalid data never gets to
            ' the update.
            ValidaDados(objPedidosRecebimentoInfo)
            ' The base update receives the info. The UPDATE text it uses comes from
            ' GetUpdateCommand and its parameter set.
            MyBase.Alter(objPedidosRecebimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Num_pr As Long)
        Try
            ValidaDELETE(Num_pr)
            ' Builds an info holding only the key, since deletion needs nothing else.
            Dim tmp As PedidosRecebimentoInfo = New PedidosRecebimentoInfo()
            ' Only Num_pr is set, because the delete command carries just that parameter.
            tmp.Num_pr = Num_pr
            ' Hands over to the info overload, so both Delete forms go through the same database
            ' delete and the same removal of the loaded row.
            Delete(tmp)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objPedidosRecebimentoInfo As PedidosRecebimentoInfo)
        Dim objPedidosRecebimento As New PedidosRecebimento
        Try
            ' Runs on the info's key before anything is deleted, in the same place as the Long
            ' overload.
            ValidaDELETE(objPedidosRecebimentoInfo.Num_pr)
            ' The database delete runs first. If it throws, the loaded rows below are left as
            ' they were.
            MyBase.Delete(objPedidosRecebimentoInfo)
            ' With no rows loaded there is no local row to remove, and the cursor position is left
            ' untouched.
            If (Me.RowCount <> 0) Then
                ' The search moves the cursor, so position and filter are saved here and
                ' restored after the local row is removed.
                Me.ArmazenarPosicaoEFiltro()
                ' A key-only info is built for the search so that only Num_pr takes part in it,
                ' whatever else the caller's info holds.
                Dim tmp As PedidosRecebimentoInfo = New PedidosRecebimentoInfo()
                tmp.Num_pr = objPedidosRecebimentoInfo.Num_pr
                ' The search moves the cursor to the matching loaded row, or to EOF when no loaded
                ' row has this key.
                Me.FindByPrimaryKey(tmp)

                ' A key that was deleted from the database but was never loaded leaves EOF set,
                ' and then only the restore below runs.
                If Not (Me.DefaultView.EOF) Then
                    ' Removes the row from the loaded set as well, and accepts that change so
                    ' the local deletion is not left pending.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change is limited to the current row, so other pending edits
                    ' in the loaded rows stay pending.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, pairing with ArmazenarPosicaoEFiltro above.
                ' An exception between the two skips this restore, because the Catch only
                ' rethrows.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new PedidosRecebimentoInfo. Changes made to the returned info
    ''' don't affect the loaded rows until they go back through AddNew, Insert or Alter.
    ''' </summary>
    Public Function GetInfoData() As PedidosRecebimentoInfo
        ' A new info is returned on every call. Its fields keep their defaults when there is
        ' no current row or when a nullable column is NULL.
        Dim objPedidosRecebimentoInfo As PedidosRecebimentoInfo = New PedidosRecebimentoInfo()

        ' EOF or BOF is true when there is no current row. In that case nothing is copied.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' Num_pr is copied here, unlike in AddNew(info), so an info from this method carries
            ' the key that Delete(info) uses.
            objPedidosRecebimentoInfo.Num_pr = Me.Num_pr
            objPedidosRecebimentoInfo.Empresa_pr = Me.Empresa_pr
            ' Text columns are copied through the typed getters without a NULL test. Only the five
            ' nullable columns below are guarded.
            objPedidosRecebimentoInfo.Obra_pr = Me.Obra_pr
            objPedidosRecebimentoInfo.NumVend_pr = Me.NumVend_pr
            objPedidosRecebimentoInfo.NumParc_pr = Me.NumParc_pr
            objPedidosRecebimentoInfo.Tipo_pr = Me.Tipo_pr
            objPedidosRecebimentoInfo.NumParcGer_pr = Me.NumParcGer_pr
            ' DataCalculo_pr is copied without a NULL test, in the same way AddNew(info) copies it
            ' in the other direction.
            objPedidosRecebimentoInfo.DataCalculo_pr = Me.DataCalculo_pr
            ' Skipping the copy leaves the info's own value for this field. The info's
            ' IsColumnNull, which AddNew(info) reads for this same column, is what tells a NULL
            ' apart on the way back.
            If Not Me.IsColumnNull(ColumnNames.ValorReajustado_pr) Then
                objPedidosRecebimentoInfo.ValorReajustado_pr = Me.ValorReajustado_pr
            End If
            If Not Me.IsColumnNull(ColumnNames.DataVenc_pr) Then
                objPedidosRecebimentoInfo.DataVenc_pr = Me.DataVenc_pr
            End If
            objPedidosRecebimentoInfo.NumPedido_pr = Me.NumPedido_pr
            objPedidosRecebimentoInfo.Status_pr = Me.Status_pr
            objPedidosRecebimentoInfo.NumProduto_pr = Me.NumProduto_pr
            objPedidosRecebimentoInfo.Referencia_pr = Me.Referencia_pr
            objPedidosRecebimentoInfo.Modalidade_pr = Me.Modalidade_pr
            objPedidosRecebimentoInfo.MaxParcelamento_pr = Me.MaxParcelamento_pr
            objPedidosRecebimentoInfo.Adquirente_pr = Me.Adquirente_pr
            ' DataCad_pr is copied without a NULL test, so round-tripping an info through this
            ' method and AddNew(info) keeps it as a plain value.
            objPedidosRecebimentoInfo.DataCad_pr = Me.DataCad_pr
            objPedidosRecebimentoInfo.UsrCad_pr = Me.UsrCad_pr
            If Not Me.IsColumnNull(ColumnNames.DataCancel_pr) Then
                objPedidosRecebimentoInfo.DataCancel_pr = Me.DataCancel_pr
            End If
            ' UsrCancel_pr is copied only when not NULL, matching the NULL-preserving branch for
            ' this column in AddNew(info).
            If Not Me.IsColumnNull(ColumnNames.UsrCancel_pr) Then
                objPedidosRecebimentoInfo.UsrCancel_pr = Me.UsrCancel_pr
            End If
            objPedidosRecebimentoInfo.NumEst_pr = Me.NumEst_pr
            If Not Me.IsColumnNull(ColumnNames.ValorDesc_pr) Then
                objPedidosRecebimentoInfo.ValorDesc_pr = Me.ValorDesc_pr
            End If
            ' The Boolean columns are copied without a NULL test, so the info always receives
            ' whatever GetBoolean returns for the current row.
            objPedidosRecebimentoInfo.PartePac_pr = Me.PartePac_pr
            objPedidosRecebimentoInfo.Antecipacao_pr = Me.Antecipacao_pr
            objPedidosRecebimentoInfo.Origem_pr = Me.Origem_pr
            If Not Me.IsColumnNull(ColumnNames.ValorTot_pr) Then
                objPedidosRecebimentoInfo.ValorTot_pr = Me.ValorTot_pr
            End If
        End If
        ' The info is returned even when no row was current. Callers can't tell that case apart
        ' from the info's contents unless its default values differ from real data.
        Return objPedidosRecebimentoInfo
    End Function

End Class
