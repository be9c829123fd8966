' Maps rows of the RelatorioParametro table onto the recordset held by the SqlClientEntity base.
' Each of the twelve columns is exposed as a typed property and as an s_ string property that
' treats an empty string as NULL. Rows are loaded by handing SQL text and parameters to
' LoadFromSql, and the insert, update and delete overrides build their ADO commands from the
' shared Parameters factories. The nested Where, Aggregate and Joins helpers add conditions to the
' base Query and cache one object per column until reset. The Info-based methods validate input
' before calling the base methods, and Delete also removes the matching loaded row.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text

''' <summary>
''' Entity for the RelatorioParametro table. It must be inherited before use and relies on the
''' SqlClientEntity base for loading, key lookup and saving.
''' </summary>
Public MustInherit Class _RelatorioParametro
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name used in every statement this class builds, in both LoadAll
    ''' and the bracketed forms.
    ''' </summary>
    Public Sub New()
        ' This is set in the constructor so it is in place before any load, command or where
        ' condition reads it. The where tear-off also passes it to AddWhereParemeter with every
        ' condition it registers.
        Me.QuerySource = "RelatorioParametro"
    End Sub

#Region "AddNew Methods"

    ''' <summary>
    ''' This only delegates. The overload that takes an Info object calls MyBase.AddNew directly, so
    ''' code added to this override would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

#End Region

#Region "LoadAll Methods"

    ''' <summary>
    ''' Nothing is passed for the parameters and CriaDeclaracaoParametros is not called, so this
    ''' statement has no declaration prefix, unlike LoadByPrimaryKey and the delete command.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Loads every row with no parameters. The table name is not bracketed here, unlike the
        ' other statements.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "LoadByPrimaryKey Methods"

    ''' <summary>
    ''' The arguments follow the column order of GetPrimaryKeyFields (IntExtCons, IntExtEstrut,
    ''' NumCons, NumEcg, NumEtc, Parametro), but they are added to parms in a different order. The
    ''' Byte and Int32 argument types match the TinyInt and Int parameters, and Parametro_relp goes
    ''' to the VarChar(130) parameter.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal IntExtCons_relp As Byte, ByVal IntExtEstrut_relp As Byte, ByVal NumCons_relp As Int32, ByVal NumEcg_relp As Int32, ByVal NumEtc_relp As Int32, ByVal Parametro_relp As String) As Boolean
        ' A new dictionary is built on each call, so no value from an earlier lookup can carry
        ' over into this one.
        Dim parms As New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' ListDictionary keeps insertion order. The keys are the Parameter objects and the
        ' values are the caller's key values. Byte arguments go with the TinyInt parameters (0
        ' to 255) and Int32 arguments with the Int ones.
        parms.Add(_RelatorioParametro.Parameters.NumEtc_relp, NumEtc_relp)
        ' This order (NumEtc, NumCons, NumEcg, Parametro, IntExtCons, IntExtEstrut) is the same
        ' one GetDeleteCommand uses when it appends its six key parameters.
        parms.Add(_RelatorioParametro.Parameters.NumCons_relp, NumCons_relp)
        parms.Add(_RelatorioParametro.Parameters.NumEcg_relp, NumEcg_relp)
        parms.Add(_RelatorioParametro.Parameters.Parametro_relp, Parametro_relp)
        parms.Add(_RelatorioParametro.Parameters.IntExtCons_relp, IntExtCons_relp)
        parms.Add(_RelatorioParametro.Parameters.IntExtEstrut_relp, IntExtEstrut_relp)

        ' Despite its name, hasParameters holds the text returned for parms, and that text is
        ' placed ahead of the SELECT.
        Dim hasParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' At this point wherePrimaryKey is still empty, so the text ends with "WHERE " and the
        ' key condition is appended only in the LoadFromSql call. Assigning wherePrimaryKey
        ' before this line would put the condition into the text twice.
        Dim sql As String = hasParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        ' The condition comes from the base class and is built from the columns that
        ' GetPrimaryKeyFields returns. It has to line up with the six values added to parms
        ' above.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The returned Boolean is whatever LoadFromSql reports. The declaration prefix from
        ' CriaDeclaracaoParametros comes first, then the SELECT, then the key condition.
        Return MyBase.LoadFromSql(sql & wherePrimaryKey, parms, CommandTypeEnum.adCmdText)
    End Function

#End Region


#Region "s_ColumnNames()"

    ''' <summary>
    ''' This is the backing field for ColumnNamesCOM. It is Nothing until the first call and is
    ''' never reset afterwards.
    ''' </summary>
    Dim apm As RelatorioParametroColumnNames

    ''' <summary>
    ''' One column-name object is created on first use and reused on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As RelatorioParametroColumnNames

        ' Because of the Nothing check, the first call allocates the object and every later call
        ' returns that same instance.
        If apm Is Nothing Then
            apm = New RelatorioParametroColumnNames()
        End If
        ' In Visual Basic, assigning to the function name sets the return value, just as a Return
        ' statement would.
        ColumnNamesCOM = apm
    End Function

#End Region


#Region "Properties"

    ''' <summary>
    ''' Each typed property passes two things to GetField: its slot in the private fields object and
    ''' its column name. The result goes to GetInteger or SetInteger. Integer here pairs with the
    ''' Int parameter of the same column.
    ''' </summary>
    Public Overridable Property NumEtc_relp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_relp, ColumnNames.NumEtc_relp))
        End Get

        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEtc_relp, ColumnNames.NumEtc_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' This follows the same pattern as NumEtc_relp. It is a key column, so AddNew copies into it
    ''' the value used for the key search.
    ''' </summary>
    Public Overridable Property NumCons_relp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCons_relp, ColumnNames.NumCons_relp))
        End Get

        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCons_relp, ColumnNames.NumCons_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' This follows the same Integer pattern. NumEcg_relp is one of the six columns listed by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Property NumEcg_relp As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEcg_relp, ColumnNames.NumEcg_relp))
        End Get

        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEcg_relp, ColumnNames.NumEcg_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' Text columns read and write through GetString and SetString. Parametro_relp is the only text
    ''' column among the six key columns.
    ''' </summary>
    Public Overridable Property Parametro_relp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Parametro_relp, ColumnNames.Parametro_relp))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Parametro_relp, ColumnNames.Parametro_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte properties pair with TinyInt parameters, so by their type the values they can carry are
    ''' limited to 0 to 255.
    ''' </summary>
    Public Overridable Property Tipo_relp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_relp, ColumnNames.Tipo_relp))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_relp, ColumnNames.Tipo_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' Descr_relp is one of the three columns that ValidaDadosNotNull requires to be non-Nothing
    ''' before an insert, an alter or an AddNew.
    ''' </summary>
    Public Overridable Property Descr_relp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_relp, ColumnNames.Descr_relp))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_relp, ColumnNames.Descr_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorDef_relp pairs with the NText parameter, while the other two text columns use VarChar.
    ''' It is also checked for Nothing by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property ValorDef_relp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ValorDef_relp, ColumnNames.ValorDef_relp))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.ValorDef_relp, ColumnNames.ValorDef_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' IntExtCons_relp is a Byte key column. Both AddNew and Delete copy it from the Info object
    ''' along with the other five key columns.
    ''' </summary>
    Public Overridable Property IntExtCons_relp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtCons_relp, ColumnNames.IntExtCons_relp))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtCons_relp, ColumnNames.IntExtCons_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' This is the second Byte key column. It follows the same GetByte and SetByte pattern.
    ''' </summary>
    Public Overridable Property IntExtEstrut_relp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_relp, ColumnNames.IntExtEstrut_relp))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtEstrut_relp, ColumnNames.IntExtEstrut_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' ConsParam_relp is a non-key Byte column. It is copied by AddNew and GetInfoData but is not
    ''' checked by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property ConsParam_relp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ConsParam_relp, ColumnNames.ConsParam_relp))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ConsParam_relp, ColumnNames.ConsParam_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' Restrito_relp uses the same Byte pattern and has no validation.
    ''' </summary>
    Public Overridable Property Restrito_relp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Restrito_relp, ColumnNames.Restrito_relp))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Restrito_relp, ColumnNames.Restrito_relp), value)
        End Set
    End Property

    ''' <summary>
    ''' This is the only Boolean column, and it pairs with the Bit parameter.
    ''' </summary>
    Public Overridable Property MultiSelecao_relp As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.MultiSelecao_relp, ColumnNames.MultiSelecao_relp))
        End Get

        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.MultiSelecao_relp, ColumnNames.MultiSelecao_relp), value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column. NULL reads as an empty string.
    ''' </summary>
    Public Overridable Property s_NumEtc_relp As String
        Get
            ' The NULL test uses only the column name and runs before GetField. Because the getter
            ' returns early, a NULL value never reaches GetIntegerAsString.
            If MyBase.IsColumnNull(ColumnNames.NumEtc_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEtc_relp, ColumnNames.NumEtc_relp))
        End Get

        Set(ByVal value As String)
            ' Writing an empty string stores NULL. For the string columns this means an empty
            ' string and NULL cannot be told apart through the s_ properties.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumEtc_relp)
            Else
                ' Non-empty text goes through the typed property, so it is stored the same way
                ' as a direct assignment.
                Me.NumEtc_relp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rules as s_NumEtc_relp. NULL reads as an empty string and an empty string writes NULL.
    ''' Any other text is converted by SetIntegerAsString and then assigned through NumCons_relp.
    ''' </summary>
    Public Overridable Property s_NumCons_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCons_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCons_relp, ColumnNames.NumCons_relp))
        End Get

        Set(ByVal value As String)
            ' In Visual Basic the comparison String.Empty = value is also True when value is
            ' Nothing, so assigning Nothing here stores NULL too.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumCons_relp)
            Else
                Me.NumCons_relp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the third Integer key column.
    ''' </summary>
    Public Overridable Property s_NumEcg_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumEcg_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEcg_relp, ColumnNames.NumEcg_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumEcg_relp)
            Else
                Me.NumEcg_relp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a key column. Writing an empty string here stores NULL in one of the six columns
    ''' that GetPrimaryKeyFields lists.
    ''' </summary>
    Public Overridable Property s_Parametro_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Parametro_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Parametro_relp, ColumnNames.Parametro_relp))
        End Get

        Set(ByVal value As String)
            ' Non-empty text passes through SetStringAsString before it reaches the typed
            ' Parametro_relp setter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Parametro_relp)
            Else
                Me.Parametro_relp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the Byte columns, turning the text into a Byte is left to SetByteAsString, before the
    ''' typed setter runs.
    ''' </summary>
    Public Overridable Property s_Tipo_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_relp, ColumnNames.Tipo_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_relp)
            Else
                Me.Tipo_relp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The NULL and empty-string rules are the same as for the other text s_ properties.
    ''' </summary>
    Public Overridable Property s_Descr_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descr_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_relp, ColumnNames.Descr_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Descr_relp)
            Else
                Me.Descr_relp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same rules apply to the NText column.
    ''' </summary>
    Public Overridable Property s_ValorDef_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorDef_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ValorDef_relp, ColumnNames.ValorDef_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ValorDef_relp)
            Else
                Me.ValorDef_relp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the Byte key column read through GetByteAsString. The empty-string handling is the
    ''' same.
    ''' </summary>
    Public Overridable Property s_IntExtCons_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IntExtCons_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtCons_relp, ColumnNames.IntExtCons_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.IntExtCons_relp)
            Else
                Me.IntExtCons_relp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same as s_IntExtCons_relp, for the second Byte key column.
    ''' </summary>
    Public Overridable Property s_IntExtEstrut_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IntExtEstrut_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_relp, ColumnNames.IntExtEstrut_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.IntExtEstrut_relp)
            Else
                Me.IntExtEstrut_relp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte pattern, for a non-key column.
    ''' </summary>
    Public Overridable Property s_ConsParam_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ConsParam_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.ConsParam_relp, ColumnNames.ConsParam_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ConsParam_relp)
            Else
                Me.ConsParam_relp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Byte pattern, for Restrito_relp.
    ''' </summary>
    Public Overridable Property s_Restrito_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Restrito_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Restrito_relp, ColumnNames.Restrito_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Restrito_relp)
            Else
                Me.Restrito_relp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Turning text into a Boolean and back is left to SetBooleanAsString and GetBooleanAsString.
    ''' The NULL and empty-string rules match the other s_ properties.
    ''' </summary>
    Public Overridable Property s_MultiSelecao_relp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.MultiSelecao_relp) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MultiSelecao_relp, ColumnNames.MultiSelecao_relp))
        End Get

        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.MultiSelecao_relp)
            Else
                Me.MultiSelecao_relp = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"

    ''' <summary>
    ''' WhereClause holds only the owning entity and a lazily created tear-off. It is marked
    ''' ComVisible(False), so COM clients of the entity do not see these where helpers.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies both the Query that conditions are added to and the QuerySource that
        ''' is passed along with each condition.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off is created on first use and reused, so every cached column property
                ' below goes through the same tear-off object.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' TearOffWhereParameter keeps only a back-reference to its WhereClause. It reaches the
        ''' entity through the clause's private _entity field, which a nested class is allowed to
        ''' read.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read builds a new WhereParameter with Equal and adds it to the entity's
            ''' query. Two reads therefore add two conditions.
            ''' </summary>
            Public ReadOnly Property NumEtc_relp() As WhereParameter
                Get
                    ' Each condition gets a freshly created Parameter from the Parameters class,
                    ' so no two conditions share a Parameter object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_relp, Parameters.NumEtc_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object just registered with the query is the one returned, so a value
                    ' set on it afterwards applies to the condition already in the query.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCons_relp() As WhereParameter
                Get
                    ' Same pattern as NumEtc_relp. Reading this property more than once registers
                    ' more than one Equal condition on NumCons_relp.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCons_relp, Parameters.NumCons_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEcg_relp() As WhereParameter
                Get
                    ' Same build, register and return steps as the other columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEcg_relp, Parameters.NumEcg_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Parametro_relp() As WhereParameter
                Get
                    ' The text condition uses the VarChar(130) parameter from Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Parametro_relp, Parameters.Parametro_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_relp() As WhereParameter
                Get
                    ' Same steps, with the TinyInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_relp, Parameters.Tipo_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_relp() As WhereParameter
                Get
                    ' Same steps, with the VarChar(250) parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_relp, Parameters.Descr_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDef_relp() As WhereParameter
                Get
                    ' Same steps, with the NText parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDef_relp, Parameters.ValorDef_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtCons_relp() As WhereParameter
                Get
                    ' Same steps, for a Byte key column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_relp, Parameters.IntExtCons_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_relp() As WhereParameter
                Get
                    ' Same steps, for the second Byte key column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_relp, Parameters.IntExtEstrut_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConsParam_relp() As WhereParameter
                Get
                    ' Same steps, with a TinyInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsParam_relp, Parameters.ConsParam_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Restrito_relp() As WhereParameter
                Get
                    ' Same steps, with a TinyInt parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Restrito_relp, Parameters.Restrito_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultiSelecao_relp() As WhereParameter
                Get
                    ' Same steps, with the Bit parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MultiSelecao_relp, Parameters.MultiSelecao_relp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This back-reference is set once by the constructor and never replaced.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read creates and registers one WhereParameter for this column, and later
        ''' reads return the same object. Reading TearOff.NumEtc_relp directly instead registers
        ''' another condition on every read.
        ''' </summary>
        Public ReadOnly Property NumEtc_relp() As WhereParameter
            Get
                If _NumEtc_relp_W Is Nothing Then
                    _NumEtc_relp_W = TearOff.NumEtc_relp
                End If
                Return _NumEtc_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as NumEtc_relp. The field stays set until WhereClauseReset clears it, so
        ''' repeated reads do not add conditions.
        ''' </summary>
        Public ReadOnly Property NumCons_relp() As WhereParameter
            Get
                If _NumCons_relp_W Is Nothing Then
                    _NumCons_relp_W = TearOff.NumCons_relp
                End If
                Return _NumCons_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property NumEcg_relp() As WhereParameter
            Get
                If _NumEcg_relp_W Is Nothing Then
                    _NumEcg_relp_W = TearOff.NumEcg_relp
                End If
                Return _NumEcg_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule, for the text key column.
        ''' </summary>
        Public ReadOnly Property Parametro_relp() As WhereParameter
            Get
                If _Parametro_relp_W Is Nothing Then
                    _Parametro_relp_W = TearOff.Parametro_relp
                End If
                Return _Parametro_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property Tipo_relp() As WhereParameter
            Get
                If _Tipo_relp_W Is Nothing Then
                    _Tipo_relp_W = TearOff.Tipo_relp
                End If
                Return _Tipo_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property Descr_relp() As WhereParameter
            Get
                If _Descr_relp_W Is Nothing Then
                    _Descr_relp_W = TearOff.Descr_relp
                End If
                Return _Descr_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property ValorDef_relp() As WhereParameter
            Get
                If _ValorDef_relp_W Is Nothing Then
                    _ValorDef_relp_W = TearOff.ValorDef_relp
                End If
                Return _ValorDef_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property IntExtCons_relp() As WhereParameter
            Get
                If _IntExtCons_relp_W Is Nothing Then
                    _IntExtCons_relp_W = TearOff.IntExtCons_relp
                End If
                Return _IntExtCons_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property IntExtEstrut_relp() As WhereParameter
            Get
                If _IntExtEstrut_relp_W Is Nothing Then
                    _IntExtEstrut_relp_W = TearOff.IntExtEstrut_relp
                End If
                Return _IntExtEstrut_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property ConsParam_relp() As WhereParameter
            Get
                If _ConsParam_relp_W Is Nothing Then
                    _ConsParam_relp_W = TearOff.ConsParam_relp
                End If
                Return _ConsParam_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property Restrito_relp() As WhereParameter
            Get
                If _Restrito_relp_W Is Nothing Then
                    _Restrito_relp_W = TearOff.Restrito_relp
                End If
                Return _Restrito_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule, for the Bit column.
        ''' </summary>
        Public ReadOnly Property MultiSelecao_relp() As WhereParameter
            Get
                If _MultiSelecao_relp_W Is Nothing Then
                    _MultiSelecao_relp_W = TearOff.MultiSelecao_relp
                End If
                Return _MultiSelecao_relp_W
            End Get
        End Property

        ''' <summary>
        ''' The cached fields and the query's parameter list are cleared together. If only the
        ''' query were flushed, the properties below would keep returning parameters that are no
        ''' longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Once all twelve slots are cleared, the next read of any cached property goes back to
            ' the tear-off and registers a new condition.
            _NumEtc_relp_W = Nothing
            _NumCons_relp_W = Nothing
            _NumEcg_relp_W = Nothing
            _Parametro_relp_W = Nothing
            _Tipo_relp_W = Nothing
            _Descr_relp_W = Nothing
            _ValorDef_relp_W = Nothing
            _IntExtCons_relp_W = Nothing
            _IntExtEstrut_relp_W = Nothing
            _ConsParam_relp_W = Nothing
            _Restrito_relp_W = Nothing
            _MultiSelecao_relp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' There is one cache slot per column. Nothing means no condition has been registered
        ''' through the cached property since the clause was created or last reset.
        ''' </summary>
        Private _NumEtc_relp_W As WhereParameter = Nothing
        Private _NumCons_relp_W As WhereParameter = Nothing
        Private _NumEcg_relp_W As WhereParameter = Nothing
        Private _Parametro_relp_W As WhereParameter = Nothing
        Private _Tipo_relp_W As WhereParameter = Nothing
        Private _Descr_relp_W As WhereParameter = Nothing
        Private _ValorDef_relp_W As WhereParameter = Nothing
        Private _IntExtCons_relp_W As WhereParameter = Nothing
        Private _IntExtEstrut_relp_W As WhereParameter = Nothing
        Private _ConsParam_relp_W As WhereParameter = Nothing
        Private _Restrito_relp_W As WhereParameter = Nothing
        Private _MultiSelecao_relp_W As WhereParameter = Nothing

        ''' <summary>
        ''' The owning entity, fixed when the clause is constructed.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' One WhereClause per entity, created on first read, so its cached conditions persist
    ''' between calls.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' The clause is created on first read and never replaced afterwards. To start a new
            ' set of cached conditions, call WhereClauseReset on it.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' AggregateClause mirrors WhereClause for aggregates. Its parameters go to the query through
    ''' AddAggregateParameter, with no table name and no operand, unlike where conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created lazily and shared by all the cached aggregate properties below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Like the where tear-off, every read registers another AggregateParameter with
            ''' the query.
            ''' </summary>
            Public ReadOnly Property NumEtc_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_relp, Parameters.NumEtc_relp)
                    ' The parameter is registered inside the getter, so merely reading this
                    ' property changes the query's aggregate list.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCons_relp() As AggregateParameter
                Get
                    ' Same steps as NumEtc_relp. Each read creates and registers a new
                    ' AggregateParameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_relp, Parameters.NumCons_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEcg_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEcg_relp, Parameters.NumEcg_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Parametro_relp() As AggregateParameter
                Get
                    ' Same steps, for the text key column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parametro_relp, Parameters.Parametro_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_relp, Parameters.Tipo_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_relp, Parameters.Descr_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDef_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDef_relp, Parameters.ValorDef_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtCons_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_relp, Parameters.IntExtCons_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_relp, Parameters.IntExtEstrut_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ConsParam_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConsParam_relp, Parameters.ConsParam_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Restrito_relp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Restrito_relp, Parameters.Restrito_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultiSelecao_relp() As AggregateParameter
                Get
                    ' Same steps, for the Bit column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MultiSelecao_relp, Parameters.MultiSelecao_relp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning clause. It is set in the constructor and used to reach
            ''' the entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached after the first read, so one aggregate per column is registered until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumEtc_relp() As AggregateParameter
            Get
                If _NumEtc_relp_W Is Nothing Then
                    _NumEtc_relp_W = TearOff.NumEtc_relp
                End If
                Return _NumEtc_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule as NumEtc_relp above.
        ''' </summary>
        Public ReadOnly Property NumCons_relp() As AggregateParameter
            Get
                If _NumCons_relp_W Is Nothing Then
                    _NumCons_relp_W = TearOff.NumCons_relp
                End If
                Return _NumCons_relp_W
            End Get
        End Property

        Public ReadOnly Property NumEcg_relp() As AggregateParameter
            Get
                If _NumEcg_relp_W Is Nothing Then
                    _NumEcg_relp_W = TearOff.NumEcg_relp
                End If
                Return _NumEcg_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule.
        ''' </summary>
        Public ReadOnly Property Parametro_relp() As AggregateParameter
            Get
                If _Parametro_relp_W Is Nothing Then
                    _Parametro_relp_W = TearOff.Parametro_relp
                End If
                Return _Parametro_relp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_relp() As AggregateParameter
            Get
                If _Tipo_relp_W Is Nothing Then
                    _Tipo_relp_W = TearOff.Tipo_relp
                End If
                Return _Tipo_relp_W
            End Get
        End Property

        Public ReadOnly Property Descr_relp() As AggregateParameter
            Get
                If _Descr_relp_W Is Nothing Then
                    _Descr_relp_W = TearOff.Descr_relp
                End If
                Return _Descr_relp_W
            End Get
        End Property

        Public ReadOnly Property ValorDef_relp() As AggregateParameter
            Get
                If _ValorDef_relp_W Is Nothing Then
                    _ValorDef_relp_W = TearOff.ValorDef_relp
                End If
                Return _ValorDef_relp_W
            End Get
        End Property

        Public ReadOnly Property IntExtCons_relp() As AggregateParameter
            Get
                If _IntExtCons_relp_W Is Nothing Then
                    _IntExtCons_relp_W = TearOff.IntExtCons_relp
                End If
                Return _IntExtCons_relp_W
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_relp() As AggregateParameter
            Get
                If _IntExtEstrut_relp_W Is Nothing Then
                    _IntExtEstrut_relp_W = TearOff.IntExtEstrut_relp
                End If
                Return _IntExtEstrut_relp_W
            End Get
        End Property

        Public ReadOnly Property ConsParam_relp() As AggregateParameter
            Get
                If _ConsParam_relp_W Is Nothing Then
                    _ConsParam_relp_W = TearOff.ConsParam_relp
                End If
                Return _ConsParam_relp_W
            End Get
        End Property

        Public ReadOnly Property Restrito_relp() As AggregateParameter
            Get
                If _Restrito_relp_W Is Nothing Then
                    _Restrito_relp_W = TearOff.Restrito_relp
                End If
                Return _Restrito_relp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule, for the Bit column.
        ''' </summary>
        Public ReadOnly Property MultiSelecao_relp() As AggregateParameter
            Get
                If _MultiSelecao_relp_W Is Nothing Then
                    _MultiSelecao_relp_W = TearOff.MultiSelecao_relp
                End If
                Return _MultiSelecao_relp_W
            End Get
        End Property

        ''' <summary>
        ''' The cached fields are cleared along with the query's aggregate list, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumEtc_relp_W = Nothing
            _NumCons_relp_W = Nothing
            _NumEcg_relp_W = Nothing
            _Parametro_relp_W = Nothing
            _Tipo_relp_W = Nothing
            _Descr_relp_W = Nothing
            _ValorDef_relp_W = Nothing
            _IntExtCons_relp_W = Nothing
            _IntExtEstrut_relp_W = Nothing
            _ConsParam_relp_W = Nothing
            _Restrito_relp_W = Nothing
            _MultiSelecao_relp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Nothing means no aggregate has been registered for that column through the cached
        ''' properties since the last AggregateClauseReset.
        ''' </summary>
        Private _NumEtc_relp_W As AggregateParameter = Nothing
        Private _NumCons_relp_W As AggregateParameter = Nothing
        Private _NumEcg_relp_W As AggregateParameter = Nothing
        Private _Parametro_relp_W As AggregateParameter = Nothing
        Private _Tipo_relp_W As AggregateParameter = Nothing
        Private _Descr_relp_W As AggregateParameter = Nothing
        Private _ValorDef_relp_W As AggregateParameter = Nothing
        Private _IntExtCons_relp_W As AggregateParameter = Nothing
        Private _IntExtEstrut_relp_W As AggregateParameter = Nothing
        Private _ConsParam_relp_W As AggregateParameter = Nothing
        Private _Restrito_relp_W As AggregateParameter = Nothing
        Private _MultiSelecao_relp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Created on first read and kept, in the same way as Where. Calling AggregateClauseReset on it
    ''' clears both its cache and the query's aggregates.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Insert, Update, Delete"

    ''' <summary>
    ''' The INSERT is built from the twelve parameters that CreateParameters appends, so it always
    ''' lists all twelve columns, including the six key columns.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new ADO command is created on each call. Because Parameters creates a new Parameter on
        ' every read, this command shares no Parameter objects with other commands.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim parteColumns As New StringBuilder()
        Dim partePars As New StringBuilder()

        ' This is a plain text command, matching the adCmdText used by LoadAll and
        ' LoadByPrimaryKey.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The column list and the "?" list are both derived from this parameter order. The
        ' placeholders are positional, so columns and values match only because both come from
        ' the same loop.
        CreateParameters(cmd)

        ' Each parameter name becomes a bracketed column by dropping "@". For example,
        ' "@NumEtc_relp" gives "[NumEtc_relp]". Every parameter adds exactly one "?".
        For Each parm As UAUADODB.Parameter In cmd.Parameters
            parteColumns.Append("[")
            parteColumns.Append(parm.Name.Replace("@", ""))
            parteColumns.Append("],")
            partePars.Append("?,")
        Next

        ' Length - 1 cuts the trailing comma from each list. CreateParameters always appends
        ' twelve parameters, so neither builder is ever empty here. The result is twelve
        ' columns and twelve "?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
          Me.QuerySource, parteColumns.ToString(0, parteColumns.Length -
          1), partePars.ToString(0, partePars.Length - 1))

        ' The parameters are appended but no values are set. The text reads INSERT INTO
        ' [RelatorioParametro] ([NumEtc_relp],[NumCons_relp],...,[MultiSelecao_relp]) VALUES
        ' (?,?,...,?), with twelve entries in each list.
        Return cmd

    End Function


    ''' <summary>
    ''' Uses the same twelve parameters as insert. The base class builds the statement text from
    ''' them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' The update text comes entirely from GetSQLUpdate, which receives the same ordered
        ' collection that CreateParameters fills. Any change to CreateParameters changes what it
        ' receives.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Unlike insert, the delete command gets a declaration prefix from CriaDeclaracaoParametros,
    ''' and its WHERE text comes from GetWherePrimaryKey instead of positional markers.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim parms As New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the six composite-key parameters are appended, the same six columns that
        ' GetPrimaryKeyFields lists.
        cmd.Parameters.Append(Parameters.NumEtc_relp)

        ' The key parameters are appended in the same order that LoadByPrimaryKey adds its values
        ' to parms, not in the order GetPrimaryKeyFields returns.
        cmd.Parameters.Append(Parameters.NumCons_relp)

        cmd.Parameters.Append(Parameters.NumEcg_relp)

        cmd.Parameters.Append(Parameters.Parametro_relp)

        cmd.Parameters.Append(Parameters.IntExtCons_relp)

        cmd.Parameters.Append(Parameters.IntExtEstrut_relp)

        ' The text is assigned first so that the DELETE statement can be appended after the
        ' parameter declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        ' The WHERE text comes from the base class's primary-key condition. If no key columns
        ' were present, the statement would end in a bare "WHERE ".
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        ' The command carries the six key parameters without values.
        Return cmd

    End Function


    ''' <summary>
    ''' Appends all twelve columns in a fixed order. Insert and update both depend on this
    ''' order, so a new column must be added here as well as in Parameters and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The key columns are not grouped together: Tipo_relp, Descr_relp and ValorDef_relp sit
        ' between Parametro_relp and IntExtCons_relp.
        cmd.Parameters.Append(Parameters.NumEtc_relp)
        cmd.Parameters.Append(Parameters.NumCons_relp)
        cmd.Parameters.Append(Parameters.NumEcg_relp)
        cmd.Parameters.Append(Parameters.Parametro_relp)
        cmd.Parameters.Append(Parameters.Tipo_relp)
        cmd.Parameters.Append(Parameters.Descr_relp)
        cmd.Parameters.Append(Parameters.ValorDef_relp)
        cmd.Parameters.Append(Parameters.IntExtCons_relp)
        cmd.Parameters.Append(Parameters.IntExtEstrut_relp)
        cmd.Parameters.Append(Parameters.ConsParam_relp)
        cmd.Parameters.Append(Parameters.Restrito_relp)
        cmd.Parameters.Append(Parameters.MultiSelecao_relp)


    End Sub

    ''' <summary>
    ''' A new array is built on each call, so a caller that changes the returned array does not
    ''' affect later calls.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' These six columns form the composite key. LoadByPrimaryKey, Delete and the key
        ' searches all take the same six values.
        Dim pkFields As String() = New String() {ColumnNames.IntExtCons_relp, ColumnNames.IntExtEstrut_relp, ColumnNames.NumCons_relp, ColumnNames.NumEcg_relp, ColumnNames.NumEtc_relp, ColumnNames.Parametro_relp}
        Return pkFields

    End Function

#End Region

    ''' <summary>
    ''' Item moves the recordset cursor to a zero-based row instead of returning a row, and callers
    ''' read the typed properties afterwards. With RowCount 0 the first branch runs, Rewind is
    ''' called, and the loop from 0 to -2 does not execute.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount rewinds and then moves RowCount - 1 times, which leaves
        ' the cursor on the last row. For example, with 5 rows and Index 7 there are four
        ' MoveNext calls from the first row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times. With one row loaded it runs zero times, and the
            ' cursor stays on that row after Rewind.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Zero and negative indexes both land on the first row.
            If Index <= 0 Then
                Me.Rewind()
            Else
                ' The cursor is moved from the start each time, so reaching Index 3 takes
                ' three MoveNext calls and ends on the fourth row. This is zero-based, and the
                ' cost grows with the index.
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub


#Region "Join Proxies"

    ''' <summary>
    ''' JoinClause wraps one JoinParameter from the query's join list and exposes one join condition
    ''' per column. Unlike the where and aggregate clauses, it holds the join parameter and not the
    ''' entity.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub


        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself, so both layers read and
                    ' write the same JoinConditions dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' This wrapper keeps no copy of the columns. They are recorded only through the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Only the result columns are cleared. The cached _J fields and the join conditions are
        ''' left untouched.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary is cleared first and then every cached _J field, so later reads create
        ''' fresh conditions instead of returning objects that are no longer in the dictionary. The
        ''' method is Protected, so only a derived class can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumEtc_relp_J = Nothing
            _NumCons_relp_J = Nothing
            _NumEcg_relp_J = Nothing
            _Parametro_relp_J = Nothing
            _Tipo_relp_J = Nothing
            _Descr_relp_J = Nothing
            _ValorDef_relp_J = Nothing
            _IntExtCons_relp_J = Nothing
            _IntExtEstrut_relp_J = Nothing
            _ConsParam_relp_J = Nothing
            _Restrito_relp_J = Nothing
            _MultiSelecao_relp_J = Nothing
        End Sub


        ''' <summary>
        ''' This adds a condition for any column given by its Parameter. The origin column is
        ''' written either as a bare name or, when another join is named, as that join's alias and
        ''' column in brackets.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim OrigColumn As String

            ' With no origin join, the bare column name is used. The tear-off checks for keys in
            ' the same form, so each path can return a condition the other one created.
            If FromJoinClause Is Nothing Then
                OrigColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, Parameters.NumEtc_relp with no origin gives NumEtc_relp, and with
                ' an origin join whose alias is A it gives [A].[NumEtc_relp].
                OrigColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' When the same origin column is asked for again, the existing condition is
            ' returned, so each origin column has at most one condition in this join.
            If _joinparameter.JoinConditions.ContainsKey(OrigColumn) Then
                ' Operand is applied only when the condition is new. An existing condition is
                ' returned unchanged, even if a different operand was asked for.
                jc = _joinparameter.JoinConditions(OrigColumn)
            Else
                ' The last argument is Nothing here, where the tear-off passes
                ' "RelatorioParametro".
                jc = New JoinCondition(OrigColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function


        ''' <summary>
        ''' Each wrapper has its own cache. Because the tear-off finds existing conditions by key, a
        ''' second wrapper for the same alias still gets the JoinCondition object already in the
        ''' dictionary.
        ''' </summary>
        Public ReadOnly Property NumEtc_relp() As JoinCondition
            Get
                If _NumEtc_relp_J Is Nothing Then
                    _NumEtc_relp_J = TearOff.NumEtc_relp
                End If
                Return _NumEtc_relp_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching as NumEtc_relp. ClearJoinConditions resets the slot.
        ''' </summary>
        Public ReadOnly Property NumCons_relp() As JoinCondition
            Get
                If _NumCons_relp_J Is Nothing Then
                    _NumCons_relp_J = TearOff.NumCons_relp
                End If
                Return _NumCons_relp_J
            End Get
        End Property

        Public ReadOnly Property NumEcg_relp() As JoinCondition
            Get
                If _NumEcg_relp_J Is Nothing Then
                    _NumEcg_relp_J = TearOff.NumEcg_relp
                End If
                Return _NumEcg_relp_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule, for the text key column.
        ''' </summary>
        Public ReadOnly Property Parametro_relp() As JoinCondition
            Get
                If _Parametro_relp_J Is Nothing Then
                    _Parametro_relp_J = TearOff.Parametro_relp
                End If
                Return _Parametro_relp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_relp() As JoinCondition
            Get
                If _Tipo_relp_J Is Nothing Then
                    _Tipo_relp_J = TearOff.Tipo_relp
                End If
                Return _Tipo_relp_J
            End Get
        End Property

        Public ReadOnly Property Descr_relp() As JoinCondition
            Get
                If _Descr_relp_J Is Nothing Then
                    _Descr_relp_J = TearOff.Descr_relp
                End If
                Return _Descr_relp_J
            End Get
        End Property

        Public ReadOnly Property ValorDef_relp() As JoinCondition
            Get
                If _ValorDef_relp_J Is Nothing Then
                    _ValorDef_relp_J = TearOff.ValorDef_relp
                End If
                Return _ValorDef_relp_J
            End Get
        End Property

        Public ReadOnly Property IntExtCons_relp() As JoinCondition
            Get
                If _IntExtCons_relp_J Is Nothing Then
                    _IntExtCons_relp_J = TearOff.IntExtCons_relp
                End If
                Return _IntExtCons_relp_J
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_relp() As JoinCondition
            Get
                If _IntExtEstrut_relp_J Is Nothing Then
                    _IntExtEstrut_relp_J = TearOff.IntExtEstrut_relp
                End If
                Return _IntExtEstrut_relp_J
            End Get
        End Property

        Public ReadOnly Property ConsParam_relp() As JoinCondition
            Get
                If _ConsParam_relp_J Is Nothing Then
                    _ConsParam_relp_J = TearOff.ConsParam_relp
                End If
                Return _ConsParam_relp_J
            End Get
        End Property

        Public ReadOnly Property Restrito_relp() As JoinCondition
            Get
                If _Restrito_relp_J Is Nothing Then
                    _Restrito_relp_J = TearOff.Restrito_relp
                End If
                Return _Restrito_relp_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching rule, for the Bit column.
        ''' </summary>
        Public ReadOnly Property MultiSelecao_relp() As JoinCondition
            Get
                If _MultiSelecao_relp_J Is Nothing Then
                    _MultiSelecao_relp_J = TearOff.MultiSelecao_relp
                End If
                Return _MultiSelecao_relp_J
            End Get
        End Property



        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, reading a property here adds at most one
        ''' condition per column, because an existing condition is looked up first.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumEtc_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    ' Conditions are keyed by the bare column name. A second read returns the
                    ' existing condition instead of adding a duplicate.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumEtc_relp)
                    Else
                        ' New conditions start with Equal and the "RelatorioParametro" source
                        ' name.
                        jc = New JoinCondition(ColumnNames.NumEtc_relp, Parameters.NumEtc_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumCons_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    ' Same lookup-then-add steps as NumEtc_relp.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCons_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumCons_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.NumCons_relp, Parameters.NumCons_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumEcg_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumEcg_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.NumEcg_relp, Parameters.NumEcg_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property Parametro_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    ' Same steps, keyed by the bare name Parametro_relp.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Parametro_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Parametro_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.Parametro_relp, Parameters.Parametro_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property Tipo_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Tipo_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.Tipo_relp, Parameters.Tipo_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property Descr_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Descr_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.Descr_relp, Parameters.Descr_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property ValorDef_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDef_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.ValorDef_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.ValorDef_relp, Parameters.ValorDef_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property IntExtCons_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.IntExtCons_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.IntExtCons_relp, Parameters.IntExtCons_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.IntExtEstrut_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.IntExtEstrut_relp, Parameters.IntExtEstrut_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property ConsParam_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ConsParam_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.ConsParam_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.ConsParam_relp, Parameters.ConsParam_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property Restrito_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Restrito_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Restrito_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.Restrito_relp, Parameters.Restrito_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            Public ReadOnly Property MultiSelecao_relp() As JoinCondition
                Get
                    Dim jc As JoinCondition


                    ' Same steps, for the Bit column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MultiSelecao_relp) Then
                        jc = Me._clause.JoinConditions(ColumnNames.MultiSelecao_relp)
                    Else
                        jc = New JoinCondition(ColumnNames.MultiSelecao_relp, Parameters.MultiSelecao_relp, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioParametro")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary all twelve properties read and
            ''' update.
            ''' </summary>
            Private _clause As JoinParameter
        End Class


        ''' <summary>
        ''' These caches belong to each wrapper, and ClearJoinConditions resets all twelve.
        ''' </summary>
        Private _NumEtc_relp_J As JoinCondition = Nothing
        Private _NumCons_relp_J As JoinCondition = Nothing
        Private _NumEcg_relp_J As JoinCondition = Nothing
        Private _Parametro_relp_J As JoinCondition = Nothing
        Private _Tipo_relp_J As JoinCondition = Nothing
        Private _Descr_relp_J As JoinCondition = Nothing
        Private _ValorDef_relp_J As JoinCondition = Nothing
        Private _IntExtCons_relp_J As JoinCondition = Nothing
        Private _IntExtEstrut_relp_J As JoinCondition = Nothing
        Private _ConsParam_relp_J As JoinCondition = Nothing
        Private _Restrito_relp_J As JoinCondition = Nothing
        Private _MultiSelecao_relp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class


    ''' <summary>
    ''' JoinsProxy extends the base join list with one addition: a string indexer that wraps each
    ''' entry in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' A new JoinClause wrapper is returned on every lookup, so its cached _J fields last
        ''' only as long as the caller holds it. Conditions added through it are kept in the
        ''' underlying JoinParameter. An unknown alias gives Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get

                ' Contains is checked first, so MyBase.Item is never called with an alias the list
                ' does not hold.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The proxy is created and handed to the query once, on the first read. Later reads return
    ''' the same list, so joins added earlier remain part of the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins receives the proxy object itself, so joins added to it later are seen
                ' by the query without another call.
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#End Region

#Region "Localizadores"

    ''' <summary>
    ''' fields holds one Field slot per column for GetField. It is created with the entity and never
    ''' replaced, so every typed property and s_ property uses the same slots.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Each of these three stays Nothing until its property is first read, and then it holds the
    ''' same object for the life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Parameters"

    ''' <summary>
    ''' These factories feed insert, update, delete and every where, aggregate and join helper. A
    ''' change to a type or size here reaches all of them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' The creator is called on every read, so no Parameter is cached here. Each command
        ''' that appends a parameter gets it from a fresh call.
        ''' </summary>
        Public Shared ReadOnly Property NumEtc_relp As UAUADODB.Parameter
            Get
                ' A size of 0 is passed for the fixed-width types (Int, TinyInt, Bit). Only
                ' the character types carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_relp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCons_relp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCons_relp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEcg_relp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEcg_relp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Parametro_relp As UAUADODB.Parameter
            Get
                ' VarChar length 130. Values longer than this do not fit the parameter as
                ' declared.
                Return UAUADODBUtil.CriaADODBAParameter("@Parametro_relp", SqlDbType.VarChar, 130)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_relp As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte property Tipo_relp.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_relp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_relp As UAUADODB.Parameter
            Get
                ' VarChar length 250 for the description column.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_relp", SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDef_relp As UAUADODB.Parameter
            Get
                ' 1073741823 is 2^30 - 1, the largest character count an SQL Server ntext
                ' value can hold.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDef_relp", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property IntExtCons_relp As UAUADODB.Parameter
            Get
                ' This key column appears in the insert, delete and where commands through this
                ' factory.
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_relp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntExtEstrut_relp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_relp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ConsParam_relp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ConsParam_relp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Restrito_relp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Restrito_relp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MultiSelecao_relp As UAUADODB.Parameter
            Get
                ' The Bit parameter pairs with the Boolean MultiSelecao_relp property.
                Return UAUADODBUtil.CriaADODBAParameter("@MultiSelecao_relp", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' These are compile-time constants. The same twelve strings are repeated in
    ''' RelatorioParametroColumnNames, so the two lists must be edited together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' These names must match the parameter names without "@" and the table's columns,
        ''' because insert derives its column list from the parameter names.
        ''' </summary>
        Public Const NumEtc_relp As String = "NumEtc_relp"
        Public Const NumCons_relp As String = "NumCons_relp"
        Public Const NumEcg_relp As String = "NumEcg_relp"
        ''' <summary>
        ''' The only text column in the composite key.
        ''' </summary>
        Public Const Parametro_relp As String = "Parametro_relp"
        Public Const Tipo_relp As String = "Tipo_relp"
        Public Const Descr_relp As String = "Descr_relp"
        Public Const ValorDef_relp As String = "ValorDef_relp"
        Public Const IntExtCons_relp As String = "IntExtCons_relp"
        Public Const IntExtEstrut_relp As String = "IntExtEstrut_relp"
        Public Const ConsParam_relp As String = "ConsParam_relp"
        Public Const Restrito_relp As String = "Restrito_relp"
        Public Const MultiSelecao_relp As String = "MultiSelecao_relp"

    End Class


    ''' <summary>
    ''' This class is exposed to COM, while the nested classes marked ComVisible(False) are not.
    ''' COM clients get the column names through ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class RelatorioParametroColumnNames


        ''' <summary>
        ''' Each property returns its own literal that matches the ColumnNames constant, instead of
        ''' referring to the constant.
        ''' </summary>
        Public ReadOnly Property NumEtc_relp As String
            Get
                Return "NumEtc_relp"
            End Get
        End Property


        Public ReadOnly Property NumCons_relp As String
            Get
                Return "NumCons_relp"
            End Get
        End Property


        Public ReadOnly Property NumEcg_relp As String
            Get
                Return "NumEcg_relp"
            End Get
        End Property


        Public ReadOnly Property Parametro_relp As String
            Get
                Return "Parametro_relp"
            End Get
        End Property


        Public ReadOnly Property Tipo_relp As String
            Get
                Return "Tipo_relp"
            End Get
        End Property


        Public ReadOnly Property Descr_relp As String
            Get
                Return "Descr_relp"
            End Get
        End Property


        Public ReadOnly Property ValorDef_relp As String
            Get
                Return "ValorDef_relp"
            End Get
        End Property


        Public ReadOnly Property IntExtCons_relp As String
            Get
                Return "IntExtCons_relp"
            End Get
        End Property


        Public ReadOnly Property IntExtEstrut_relp As String
            Get
                Return "IntExtEstrut_relp"
            End Get
        End Property


        Public ReadOnly Property ConsParam_relp As String
            Get
                Return "ConsParam_relp"
            End Get
        End Property


        Public ReadOnly Property Restrito_relp As String
            Get
                Return "Restrito_relp"
            End Get
        End Property


        Public ReadOnly Property MultiSelecao_relp As String
            Get
                Return "MultiSelecao_relp"
            End Get
        End Property

    End Class

#End Region

#Region "MyFields"

    ''' <summary>
    ''' Twelve auto-properties of type UAUADODB.Field, one per column. This class only stores them,
    ''' and each typed property hands its slot to GetField together with the column name.
    ''' </summary>
    Private Class MyFields

        Public Property NumEtc_relp As UAUADODB.Field


        Public Property NumCons_relp As UAUADODB.Field


        Public Property NumEcg_relp As UAUADODB.Field


        Public Property Parametro_relp As UAUADODB.Field


        Public Property Tipo_relp As UAUADODB.Field


        Public Property Descr_relp As UAUADODB.Field


        Public Property ValorDef_relp As UAUADODB.Field


        Public Property IntExtCons_relp As UAUADODB.Field


        Public Property IntExtEstrut_relp As UAUADODB.Field


        Public Property ConsParam_relp As UAUADODB.Field


        Public Property Restrito_relp As UAUADODB.Field


        Public Property MultiSelecao_relp As UAUADODB.Field

    End Class

#End Region

#Region "Insert From Info"

    ''' <summary>
    ''' Only the not-null check runs. Any failure comes back to the caller as
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDados(objRelatorioParametroInfo As RelatorioParametroInfo)

        Try

            ' The Info object is passed straight through. If it is Nothing, reading its first
            ' property in ValidaDadosNotNull throws NullReferenceException, which is rethrown
            ' unchanged.
            ValidaDadosNotNull(objRelatorioParametroInfo)

        Catch ex As Exception

            ' A bare Throw rethrows the same exception and keeps its stack trace.
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(IntExtCons_relp As Byte, IntExtEstrut_relp As Byte, NumCons_relp As Int32, NumEcg_relp As Int32, NumEtc_relp As Int32, Parametro_relp As String)

    End Sub

    Private Sub ValidaDadosNotNull(objRelatorioParametroInfo As RelatorioParametroInfo)

        ' Collects the names of every required column found to be Nothing, each followed by a
        ' comma.
        Dim columsNotNull As String = ""

        Try

            ' Only Nothing is rejected. An empty string passes this check.
            If objRelatorioParametroInfo.Parametro_relp Is Nothing Then
                columsNotNull += "Parametro_relp,"
            End If
            If objRelatorioParametroInfo.Descr_relp Is Nothing Then
                columsNotNull += "Descr_relp,"
            End If
            If objRelatorioParametroInfo.ValorDef_relp Is Nothing Then
                columsNotNull += "ValorDef_relp,"
            End If
            ' Every missing column is collected before a single throw. For example, if both
            ' description and default value are Nothing, the list is
            ' "Descr_relp,ValorDef_relp," with its trailing comma.
            If columsNotNull <> "" Then
                ' This is thrown inside the Try, so the Catch below rethrows it unchanged with the
                ' collected column list.
                Throw New ExceptionValoresInvalidos("", columsNotNull)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Picks a row first, either a new one or the loaded row with the same key, then copies the
    ''' Info values into whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(objRelatorioParametroInfo As RelatorioParametroInfo)

        Try

            ' Validation comes first, so when a checked column is Nothing, the current row and the
            ' row count are left unchanged.
            ValidaDados(objRelatorioParametroInfo)

            ' With rows already loaded, a row is added only when the key is not found. When it
            ' is found, the assignments below overwrite the row the search left current, so a
            ' repeated key updates that row instead of adding a second one.
            If Me.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objRelatorioParametroInfo)

                ' For example, with three rows loaded and a new key, EOF is True and a fourth row
                ' is added. With an existing key, EOF is False and the count stays at three.
                If Me.DefaultView.EOF = True Then

                    MyBase.AddNew()
                End If

            Else

                ' An empty set never searches and always gets a new row.
                MyBase.AddNew()
            End If


            ' All twelve columns are copied, including the six key columns, after the current
            ' row has been chosen.
            NumEtc_relp = objRelatorioParametroInfo.NumEtc_relp
            NumCons_relp = objRelatorioParametroInfo.NumCons_relp
            NumEcg_relp = objRelatorioParametroInfo.NumEcg_relp
            Parametro_relp = objRelatorioParametroInfo.Parametro_relp
            Tipo_relp = objRelatorioParametroInfo.Tipo_relp
            Descr_relp = objRelatorioParametroInfo.Descr_relp
            ValorDef_relp = objRelatorioParametroInfo.ValorDef_relp
            IntExtCons_relp = objRelatorioParametroInfo.IntExtCons_relp
            IntExtEstrut_relp = objRelatorioParametroInfo.IntExtEstrut_relp
            ConsParam_relp = objRelatorioParametroInfo.ConsParam_relp
            Restrito_relp = objRelatorioParametroInfo.Restrito_relp
            MultiSelecao_relp = objRelatorioParametroInfo.MultiSelecao_relp

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' The Info object is validated before the base insert, so a Nothing string column stops
    ''' the insert before the database is reached.
    ''' </summary>
    Public Sub Insert(objRelatorioParametroInfo As RelatorioParametroInfo)

        Try

            ValidaDados(objRelatorioParametroInfo)


            ' The base receives the Info object itself. Unlike AddNew, no local row is chosen or
            ' filled here first.
            MyBase.Insert(objRelatorioParametroInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validated in the same way before the base update.
    ''' </summary>
    Public Sub Alter(objRelatorioParametroInfo As RelatorioParametroInfo)

        Try

            ValidaDados(objRelatorioParametroInfo)

            ' As in Insert, the Info object goes straight to the base after validation, with no
            ' key search or local row change in this class.
            MyBase.Alter(objRelatorioParametroInfo)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Packs the six key values into a new Info object and hands it to the Info overload, so both
    ''' delete paths share the base call and the removal of the local row.
    ''' </summary>
    Public Sub Delete(IntExtCons_relp As Byte,
                      IntExtEstrut_relp As Byte,
                      NumCons_relp As Int32,
                      NumEcg_relp As Int32,
                      NumEtc_relp As Int32,
                      Parametro_relp As String)

        Try

            ValidaDELETE(IntExtCons_relp,
                         IntExtEstrut_relp,
                         NumCons_relp,
                         NumEcg_relp,
                         NumEtc_relp,
                         Parametro_relp)

            ' Only the key fields are set. The other overload reads nothing else.
            Dim objRelatorioParametroInfo As RelatorioParametroInfo
            ' The non-key members of this Info keep their defaults. That includes Descr_relp and
            ' ValorDef_relp, which is allowed because the delete path never calls ValidaDados.
            objRelatorioParametroInfo = New RelatorioParametroInfo()

            objRelatorioParametroInfo.NumEtc_relp = NumEtc_relp
            objRelatorioParametroInfo.NumCons_relp = NumCons_relp
            objRelatorioParametroInfo.NumEcg_relp = NumEcg_relp
            objRelatorioParametroInfo.Parametro_relp = Parametro_relp
            objRelatorioParametroInfo.IntExtCons_relp = IntExtCons_relp
            objRelatorioParametroInfo.IntExtEstrut_relp = IntExtEstrut_relp

            ' This calls the Info overload on the same entity, so the local row removal happens in
            ' this object's loaded rows.
            Delete(objRelatorioParametroInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Sub Delete(objRelatorioParametroInfo As RelatorioParametroInfo)

        Dim teste As New RelatorioParametro

        Try

            ValidaDELETE(objRelatorioParametroInfo.IntExtCons_relp,
                         objRelatorioParametroInfo.IntExtEstrut_relp,
                         objRelatorioParametroInfo.NumCons_relp,
                         objRelatorioParametroInfo.NumEcg_relp,
                         objRelatorioParametroInfo.NumEtc_relp,
                         objRelatorioParametroInfo.Parametro_relp)

            ' The database delete runs first. The steps below only keep the loaded rows in
            ' step with it.
            MyBase.Delete(objRelatorioParametroInfo)

            ' With no rows loaded there is nothing to remove locally, so the position save and the
            ' key search are both skipped.
            If Me.RowCount <> 0 Then


                ' The position and filter are saved because the key search below moves the
                ' cursor. They are restored whether or not the row is found.
                MyBase.ArmazenarPosicaoEFiltro()


                ' Only the six key fields are copied, since the search uses nothing else.
                Dim barsPesquisaBinaria As New RelatorioParametroInfo() With {
                        .NumEtc_relp = objRelatorioParametroInfo.NumEtc_relp,
                         .NumCons_relp = objRelatorioParametroInfo.NumCons_relp,
                         .NumEcg_relp = objRelatorioParametroInfo.NumEcg_relp,
                         .Parametro_relp = objRelatorioParametroInfo.Parametro_relp,
                         .IntExtCons_relp = objRelatorioParametroInfo.IntExtCons_relp,
                         .IntExtEstrut_relp = objRelatorioParametroInfo.IntExtEstrut_relp
                        }


                MyBase.FindByPrimaryKey(barsPesquisaBinaria)


                ' The row is removed from the view and accepted only when it is present
                ' locally. A key that was never loaded leaves the view unchanged.
                If Me.DefaultView.EOF = False Then

                    ' adAffectCurrent limits both the view delete and the AcceptChanges call to
                    ' the single row the key search left current.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' This runs after the If, so the saved position is always put back after a
                ' search.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object. Use Item, FindByPrimaryKey or a load first to
    ''' choose the row.
    ''' </summary>
    Public Function GetInfoData() As RelatorioParametroInfo
        Dim objRelatorioParametroInfo As RelatorioParametroInfo
        objRelatorioParametroInfo = New RelatorioParametroInfo()

        ' The copy is skipped when the view is at BOF or EOF, which ADO reports when there is
        ' no current row. In that case the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The typed getters are used, so NULL columns are converted by GetInteger, GetString
            ' and the other base getters, not by the s_ rules.
            objRelatorioParametroInfo.NumEtc_relp = NumEtc_relp
            objRelatorioParametroInfo.NumCons_relp = NumCons_relp
            objRelatorioParametroInfo.NumEcg_relp = NumEcg_relp
            objRelatorioParametroInfo.Parametro_relp = Parametro_relp
            objRelatorioParametroInfo.Tipo_relp = Tipo_relp
            objRelatorioParametroInfo.Descr_relp = Descr_relp
            objRelatorioParametroInfo.ValorDef_relp = ValorDef_relp
            objRelatorioParametroInfo.IntExtCons_relp = IntExtCons_relp
            objRelatorioParametroInfo.IntExtEstrut_relp = IntExtEstrut_relp
            objRelatorioParametroInfo.ConsParam_relp = ConsParam_relp
            objRelatorioParametroInfo.Restrito_relp = Restrito_relp
            objRelatorioParametroInfo.MultiSelecao_relp = MultiSelecao_relp

        End If

        ' A new object is returned on every call, so changing it does not change the loaded row.
        Return objRelatorioParametroInfo

    End Function

#End Region

End Class
