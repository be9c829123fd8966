' Maps the VendaCarteiraEvento table onto the recordset held by the SqlClientEntity base class.
' Typed properties read and write the current row's columns. The s_ properties give a string view
' of the same columns, in which an empty string stands for NULL. Insert, Alter, AddNew and Delete
' validate an info object and then hand it to the base class, which asks this class for its
' insert, update and delete commands. Where, Aggregate and Joins expose per-column builders that
' add conditions to the base Query object. The nested Parameters class supplies the ADO parameter
' definitions used by the commands, the builders and the join conditions.
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so only a derived class can be created. All loading, saving and cursor
''' movement below goes through members of SqlClientEntity.
''' </summary>
MustInherit Public Class _VendaCarteiraEvento
    Inherits UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource names the table. LoadAll, LoadByPrimaryKey, the three command builders and
        ' every Where registration read it, so it has to be set before any of them runs, which the
        ' constructor ensures.
        Me.QuerySource = "VendaCarteiraEvento"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' Selects every row and column of the table with no filter. The Boolean result comes
        ' straight from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    Public Overridable Function LoadByPrimaryKey( _
    ByVal Id_vce As Int32) As Boolean

        Dim parametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim cnditnls As String = ""

        parametros.Add(_VendaCarteiraEvento.Parameters.Id_vce, Id_vce)

        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + cnditnls
        ' cnditnls receives the key condition only after sqlAccess has been built, so the
        ' condition reaches the statement solely through the concatenation in the return line.
        ' Keep that concatenation if this code is reordered.
        cnditnls = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlAccess + cnditnls, parametros)

    End Function

    ''' <summary>
    ''' Holds the single VendaCarteiraEventoColumnNames instance that ColumnNamesCOM creates on its
    ''' first call and returns on every later call.
    ''' </summary>
    Private aut As VendaCarteiraEventoColumnNames

    ''' <summary>
    ''' Gives COM clients the column names. ColumnNames is marked ComVisible(False), while
    ''' VendaCarteiraEventoColumnNames is a ComClass that exposes instance properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendaCarteiraEventoColumnNames

        If aut Is Nothing Then aut = New VendaCarteiraEventoColumnNames

        Return aut

    End Function
#Region "Ler Columnas"
    ''' <summary>
    ''' Provides one UAUADODB.Field slot per column. Each typed property passes its slot, together
    ''' with the column name, to GetField. The single MyFields instance lives as long as the entity.
    ''' </summary>
    Private Class MyFields
        Public Property Id_vce() As UAUADODB.Field
        Public Property TipoRegistro_vce() As UAUADODB.Field
        Public Property DataGeracao_vce() As UAUADODB.Field
        Public Property UsuarioGeracao_vce() As UAUADODB.Field
        Public Property DataRetorno_vce() As UAUADODB.Field
        Public Property UsuarioProcessamentoRetorno_vce() As UAUADODB.Field
        Public Property ArquivoRemessa_vce() As UAUADODB.Field
        Public Property ArquivoRetorno_vce() As UAUADODB.Field
        Public Property StatusProcessamento_vce() As UAUADODB.Field
        Public Property Idvc_vce() As UAUADODB.Field
    End Class

    Private fields As New MyFields()
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' Every typed accessor reads or writes through GetField under its column name, so the value
    ''' always belongs to whichever row the recordset cursor is on. These getters make no NULL check
    ''' of their own. The s_ properties and IsColumnNull are the members here that handle NULL.
    ''' </summary>
    Public Overridable Property [Id_vce]() As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.Id_vce, "Id_vce"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(fields.Id_vce, "Id_vce"), Value)
        End Set
    End Property

    Public Overridable Property [TipoRegistro_vce]() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.TipoRegistro_vce, "TipoRegistro_vce"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(fields.TipoRegistro_vce, "TipoRegistro_vce"), Value)
        End Set
    End Property

    Public Overridable Property [DataGeracao_vce]() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataGeracao_vce, "DataGeracao_vce"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataGeracao_vce, "DataGeracao_vce"), Value)
        End Set
    End Property

    Public Overridable Property [UsuarioGeracao_vce]() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.UsuarioGeracao_vce, "UsuarioGeracao_vce"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(fields.UsuarioGeracao_vce, "UsuarioGeracao_vce"), Value)
        End Set
    End Property

    Public Overridable Property [DataRetorno_vce]() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataRetorno_vce, "DataRetorno_vce"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataRetorno_vce, "DataRetorno_vce"), Value)
        End Set
    End Property

    Public Overridable Property [UsuarioProcessamentoRetorno_vce]() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.UsuarioProcessamentoRetorno_vce, "UsuarioProcessamentoRetorno_vce"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(fields.UsuarioProcessamentoRetorno_vce, "UsuarioProcessamentoRetorno_vce"), Value)
        End Set
    End Property

    Public Overridable Property [ArquivoRemessa_vce]() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.ArquivoRemessa_vce, "ArquivoRemessa_vce"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(fields.ArquivoRemessa_vce, "ArquivoRemessa_vce"), Value)
        End Set
    End Property

    Public Overridable Property [ArquivoRetorno_vce]() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.ArquivoRetorno_vce, "ArquivoRetorno_vce"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(fields.ArquivoRetorno_vce, "ArquivoRetorno_vce"), Value)
        End Set
    End Property

    Public Overridable Property [StatusProcessamento_vce]() As System.String
        Get
            Return Me.GetString(Me.GetField(fields.StatusProcessamento_vce, "StatusProcessamento_vce"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(fields.StatusProcessamento_vce, "StatusProcessamento_vce"), Value)
        End Set
    End Property

    Public Overridable Property [Idvc_vce]() As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.Idvc_vce, "Idvc_vce"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(fields.Idvc_vce, "Idvc_vce"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Gives a string view of each column. A NULL column reads as an empty string, and assigning an
    ''' empty string calls SetColumnNull instead of storing a value. Any other string is converted
    ''' by the matching SetXAsString method and written through the typed property above. So
    ''' s_Id_vce = "42" ends in the Id_vce setter, while s_Id_vce = "" sets Id_vce to NULL.
    ''' </summary>
    Public Overridable Property [s_Id_vce]() As String
        Get
            If Me.IsColumnNull("Id_vce") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.Id_vce, "Id_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Id_vce")
            Else
                Me.Id_vce = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, assigning "" to an s_ property stores NULL, never an empty string. To
    ''' store an empty string, write to the typed property TipoRegistro_vce instead.
    ''' </summary>
    Public Overridable Property [s_TipoRegistro_vce]() As String
        Get
            If Me.IsColumnNull("TipoRegistro_vce") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.TipoRegistro_vce, "TipoRegistro_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("TipoRegistro_vce")
            Else
                Me.TipoRegistro_vce = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates pass through GetDateTimeAsString and SetDateTimeAsString in both directions. The text
    ''' format therefore depends entirely on those base methods, not on this property.
    ''' </summary>
    Public Overridable Property [s_DataGeracao_vce]() As String
        Get
            If Me.IsColumnNull("DataGeracao_vce") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataGeracao_vce, "DataGeracao_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataGeracao_vce")
            Else
                Me.DataGeracao_vce = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_UsuarioGeracao_vce]() As String
        Get
            If Me.IsColumnNull("UsuarioGeracao_vce") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.UsuarioGeracao_vce, "UsuarioGeracao_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsuarioGeracao_vce")
            Else
                Me.UsuarioGeracao_vce = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_DataRetorno_vce]() As String
        Get
            If Me.IsColumnNull("DataRetorno_vce") Then
                Return String.Empty
            End If
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataRetorno_vce, "DataRetorno_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataRetorno_vce")
            Else
                Me.DataRetorno_vce = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_UsuarioProcessamentoRetorno_vce]() As String
        Get
            If Me.IsColumnNull("UsuarioProcessamentoRetorno_vce") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.UsuarioProcessamentoRetorno_vce, "UsuarioProcessamentoRetorno_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsuarioProcessamentoRetorno_vce")
            Else
                Me.UsuarioProcessamentoRetorno_vce = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_ArquivoRemessa_vce]() As String
        Get
            If Me.IsColumnNull("ArquivoRemessa_vce") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.ArquivoRemessa_vce, "ArquivoRemessa_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ArquivoRemessa_vce")
            Else
                Me.ArquivoRemessa_vce = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_ArquivoRetorno_vce]() As String
        Get
            If Me.IsColumnNull("ArquivoRetorno_vce") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.ArquivoRetorno_vce, "ArquivoRetorno_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ArquivoRetorno_vce")
            Else
                Me.ArquivoRetorno_vce = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_StatusProcessamento_vce]() As String
        Get
            If Me.IsColumnNull("StatusProcessamento_vce") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.StatusProcessamento_vce, "StatusProcessamento_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("StatusProcessamento_vce")
            Else
                Me.StatusProcessamento_vce = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Idvc_vce]() As String
        Get
            If Me.IsColumnNull("Idvc_vce") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.Idvc_vce, "Idvc_vce"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Idvc_vce")
            Else
                Me.Idvc_vce = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds filters on the entity's Query, each created with the Equal operand. Each column
    ''' property caches the WhereParameter from its first access, so reading Where.DataGeracao_vce
    ''' twice registers one condition. Each read of TearOff.DataGeracao_vce creates and registers a
    ''' new condition, so TearOff is the way to put two conditions on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and shared by all the cached column properties below.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new WhereParameter, adds it to the entity Query under QuerySource
            ''' and returns it. Nothing is cached at this level, so every read adds another
            ''' condition.
            ''' </summary>
            Public ReadOnly Property [Id_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_vce, Parameters.Id_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [TipoRegistro_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRegistro_vce, Parameters.TipoRegistro_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataGeracao_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGeracao_vce, Parameters.DataGeracao_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsuarioGeracao_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioGeracao_vce, Parameters.UsuarioGeracao_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataRetorno_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRetorno_vce, Parameters.DataRetorno_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsuarioProcessamentoRetorno_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsuarioProcessamentoRetorno_vce, Parameters.UsuarioProcessamentoRetorno_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ArquivoRemessa_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoRemessa_vce, Parameters.ArquivoRemessa_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ArquivoRetorno_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoRetorno_vce, Parameters.ArquivoRetorno_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [StatusProcessamento_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusProcessamento_vce, Parameters.StatusProcessamento_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Idvc_vce]() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Idvc_vce, Parameters.Idvc_vce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and stores the result in _Id_vce_W. Later reads
        ''' return that same object without touching the Query again, until WhereClauseReset clears
        ''' the field.
        ''' </summary>
        Public ReadOnly Property [Id_vce]() As WhereParameter 
            Get
                If _Id_vce_W Is Nothing Then
                    _Id_vce_W = TearOff.Id_vce
                End If
                Return _Id_vce_W
            End Get
        End Property

        Public ReadOnly Property [TipoRegistro_vce]() As WhereParameter 
            Get
                If _TipoRegistro_vce_W Is Nothing Then
                    _TipoRegistro_vce_W = TearOff.TipoRegistro_vce
                End If
                Return _TipoRegistro_vce_W
            End Get
        End Property

        Public ReadOnly Property [DataGeracao_vce]() As WhereParameter 
            Get
                If _DataGeracao_vce_W Is Nothing Then
                    _DataGeracao_vce_W = TearOff.DataGeracao_vce
                End If
                Return _DataGeracao_vce_W
            End Get
        End Property

        Public ReadOnly Property [UsuarioGeracao_vce]() As WhereParameter 
            Get
                If _UsuarioGeracao_vce_W Is Nothing Then
                    _UsuarioGeracao_vce_W = TearOff.UsuarioGeracao_vce
                End If
                Return _UsuarioGeracao_vce_W
            End Get
        End Property

        Public ReadOnly Property [DataRetorno_vce]() As WhereParameter 
            Get
                If _DataRetorno_vce_W Is Nothing Then
                    _DataRetorno_vce_W = TearOff.DataRetorno_vce
                End If
                Return _DataRetorno_vce_W
            End Get
        End Property

        Public ReadOnly Property [UsuarioProcessamentoRetorno_vce]() As WhereParameter 
            Get
                If _UsuarioProcessamentoRetorno_vce_W Is Nothing Then
                    _UsuarioProcessamentoRetorno_vce_W = TearOff.UsuarioProcessamentoRetorno_vce
                End If
                Return _UsuarioProcessamentoRetorno_vce_W
            End Get
        End Property

        Public ReadOnly Property [ArquivoRemessa_vce]() As WhereParameter 
            Get
                If _ArquivoRemessa_vce_W Is Nothing Then
                    _ArquivoRemessa_vce_W = TearOff.ArquivoRemessa_vce
                End If
                Return _ArquivoRemessa_vce_W
            End Get
        End Property

        Public ReadOnly Property [ArquivoRetorno_vce]() As WhereParameter 
            Get
                If _ArquivoRetorno_vce_W Is Nothing Then
                    _ArquivoRetorno_vce_W = TearOff.ArquivoRetorno_vce
                End If
                Return _ArquivoRetorno_vce_W
            End Get
        End Property

        Public ReadOnly Property [StatusProcessamento_vce]() As WhereParameter 
            Get
                If _StatusProcessamento_vce_W Is Nothing Then
                    _StatusProcessamento_vce_W = TearOff.StatusProcessamento_vce
                End If
                Return _StatusProcessamento_vce_W
            End Get
        End Property

        Public ReadOnly Property [Idvc_vce]() As WhereParameter 
            Get
                If _Idvc_vce_W Is Nothing Then
                    _Idvc_vce_W = TearOff.Idvc_vce
                End If
                Return _Idvc_vce_W
            End Get
        End Property

        Private _Id_vce_W As WhereParameter = Nothing
        Private _TipoRegistro_vce_W As WhereParameter = Nothing
        Private _DataGeracao_vce_W As WhereParameter = Nothing
        Private _UsuarioGeracao_vce_W As WhereParameter = Nothing
        Private _DataRetorno_vce_W As WhereParameter = Nothing
        Private _UsuarioProcessamentoRetorno_vce_W As WhereParameter = Nothing
        Private _ArquivoRemessa_vce_W As WhereParameter = Nothing
        Private _ArquivoRetorno_vce_W As WhereParameter = Nothing
        Private _StatusProcessamento_vce_W As WhereParameter = Nothing
        Private _Idvc_vce_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the Query's where list in one call. Clearing only the
        ''' cache would leave the old conditions in the Query. Flushing only the Query would leave
        ''' the properties returning cached parameters that are no longer registered, and a later
        ''' read would not add them back.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Id_vce_W = Nothing
            _TipoRegistro_vce_W = Nothing
            _DataGeracao_vce_W = Nothing
            _UsuarioGeracao_vce_W = Nothing
            _DataRetorno_vce_W = Nothing
            _UsuarioProcessamentoRetorno_vce_W = Nothing
            _ArquivoRemessa_vce_W = Nothing
            _ArquivoRetorno_vce_W = Nothing
            _StatusProcessamento_vce_W = Nothing
            _Idvc_vce_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime, so the caches inside WhereClause
    ''' carry over from one query to the next until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region	

    ''' <summary>
    ''' Builds the INSERT from the same parameter list that the update uses. The loop leaves out
    ''' Id_vce, so the nine remaining parameters yield nine bracketed columns and nine ?
    ''' placeholders, such as "[TipoRegistro_vce],...,[Idvc_vce]" and "?,...,?". ToString(0, Length
    ''' - 1) cuts the trailing comma, which requires at least one non-key parameter in the list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        Dim strColunas As New Text.StringBuilder
        Dim strParam As New Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim Param As UAUADODB.Parameter

        For Each Param In cmd.Parameters

            ' Parameters are compared by name, so the key is recognised by "@Id_vce" whatever its
            ' position in the collection.
            If Param.Name() <> _VendaCarteiraEvento.Parameters.Id_vce.Name Then

                ' Replace strips the @, so the parameter "@TipoRegistro_vce" becomes the column
                ' "[TipoRegistro_vce]".
                strColunas.Append("[" + Param.Name.Replace("@", "") + "],")

                strParam.Append("?,")

            End If

        Next

        Dim max As UAUADODB.Parameter = New UAUADODB.ParameterClass()

        ' Id_vce becomes an output parameter. ADO matches ? placeholders to parameters by
        ' position, and CreateParameters appends Id_vce tenth and last, so it binds to the final ?
        ' in the SCOPE_IDENTITY select. Moving it earlier in CreateParameters would misalign the
        ' VALUES list.
        cmd.Parameters(_VendaCarteiraEvento.Parameters.Id_vce.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' With QuerySource VendaCarteiraEvento, the text reads INSERT INTO [VendaCarteiraEvento]
        ' (nine columns) VALUES (nine ?) SELECT ? = SCOPE_IDENTITY(). In SQL Server,
        ' SCOPE_IDENTITY returns the last identity value inserted in the same scope.
        cmd.CommandText = [String].Format( _
            "INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
            " SELECT {3} = SCOPE_IDENTITY() " + " ", _
                                    Me.QuerySource, _
                                    strColunas.ToString(0, strColunas.Length - 1), _
                                    strParam.ToString(0, strParam.Length - 1), "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all ten parameters in CreateParameters order. The base method GetSQLUpdate then
    ''' derives the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Uses only the key parameter. The declaration prefix from CriaDeclaracaoParametros comes
    ''' first, followed by DELETE FROM [VendaCarteiraEvento] WHERE and the condition from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strWhere As New Text.StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.Id_vce)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Shared by the insert and update builders. Order matters: the nine data columns come first
    ''' and Id_vce comes last, because the insert text binds placeholders by position. Adding a
    ''' column means adding it here as well as to Parameters, ColumnNames, MyFields and the property
    ''' sets.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.TipoRegistro_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.DataGeracao_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.UsuarioGeracao_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.DataRetorno_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.UsuarioProcessamentoRetorno_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.ArquivoRemessa_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.ArquivoRetorno_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.StatusProcessamento_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.Idvc_vce)
        cmd.Parameters.Append(_VendaCarteiraEvento.Parameters.Id_vce)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Id_vce alone forms the key. GetIdentityField names it as the identity column too, which
        ' matches the insert leaving it out of the column list.
        Return New String() {"Id_vce"}

    End Function

    Protected Overrides Function GetIdentityField() As String

        Return "Id_vce"

    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so the cost grows
    ''' with Index. An index at or past RowCount leaves the cursor on the last row. Zero or a
    ''' negative index leaves it on the first row. With 3 rows, Item(2) rewinds and steps twice to
    ''' the third row, and Item(5) steps twice and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With RowCount 0, every Index lands in this branch. Rewind runs, and the loop from 0 To
        ' -2 executes no times.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Integer = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If

    End Sub

#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter held in Joins. Unlike the where builders, the TearOff join
    ''' properties first look the column name up in JoinConditions. Repeated reads therefore return
    ''' the existing JoinCondition instead of adding another one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the bare column name "Id_vce". A new condition uses the Equal operand and
            ''' names VendaCarteiraEvento as its table, and it is added through AddJoinCondition.
            ''' The ContainsKey lookup above expects to find it under the same name on later reads.
            ''' </summary>
            Public ReadOnly Property [Id_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("Id_vce") Then

                        where = _clause.JoinConditions("Id_vce")

                    Else

                        where = New JoinCondition("Id_vce", _VendaCarteiraEvento.Parameters.Id_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [TipoRegistro_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("TipoRegistro_vce") Then

                        where = _clause.JoinConditions("TipoRegistro_vce")

                    Else

                        where = New JoinCondition("TipoRegistro_vce", _VendaCarteiraEvento.Parameters.TipoRegistro_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataGeracao_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("DataGeracao_vce") Then

                        where = _clause.JoinConditions("DataGeracao_vce")

                    Else

                        where = New JoinCondition("DataGeracao_vce", _VendaCarteiraEvento.Parameters.DataGeracao_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsuarioGeracao_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("UsuarioGeracao_vce") Then

                        where = _clause.JoinConditions("UsuarioGeracao_vce")

                    Else

                        where = New JoinCondition("UsuarioGeracao_vce", _VendaCarteiraEvento.Parameters.UsuarioGeracao_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataRetorno_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("DataRetorno_vce") Then

                        where = _clause.JoinConditions("DataRetorno_vce")

                    Else

                        where = New JoinCondition("DataRetorno_vce", _VendaCarteiraEvento.Parameters.DataRetorno_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsuarioProcessamentoRetorno_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("UsuarioProcessamentoRetorno_vce") Then

                        where = _clause.JoinConditions("UsuarioProcessamentoRetorno_vce")

                    Else

                        where = New JoinCondition("UsuarioProcessamentoRetorno_vce", _VendaCarteiraEvento.Parameters.UsuarioProcessamentoRetorno_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [ArquivoRemessa_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("ArquivoRemessa_vce") Then

                        where = _clause.JoinConditions("ArquivoRemessa_vce")

                    Else

                        where = New JoinCondition("ArquivoRemessa_vce", _VendaCarteiraEvento.Parameters.ArquivoRemessa_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [ArquivoRetorno_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("ArquivoRetorno_vce") Then

                        where = _clause.JoinConditions("ArquivoRetorno_vce")

                    Else

                        where = New JoinCondition("ArquivoRetorno_vce", _VendaCarteiraEvento.Parameters.ArquivoRetorno_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [StatusProcessamento_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("StatusProcessamento_vce") Then

                        where = _clause.JoinConditions("StatusProcessamento_vce")

                    Else

                        where = New JoinCondition("StatusProcessamento_vce", _VendaCarteiraEvento.Parameters.StatusProcessamento_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Public ReadOnly Property [Idvc_vce]() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing

                    If _clause.JoinConditions.ContainsKey("Idvc_vce") Then

                        where = _clause.JoinConditions("Idvc_vce")

                    Else

                        where = New JoinCondition("Idvc_vce", _VendaCarteiraEvento.Parameters.Idvc_vce, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraEvento")
                        _clause.AddJoinCondition(where)

                    End If


                    Return where
                End Get
            End Property

            Private _clause as Global.Talledex.UAU.DAL.JoinParameter
        End Class
    
        ''' <summary>
        ''' Adds a column of the joined table to the result set through the JoinParameter.
        ''' ClearResultColumn removes all such columns at once.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As string)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and the cached _J fields together. A cached
        ''' condition that is no longer in JoinConditions would otherwise be returned without being
        ''' added again.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Id_vce_J = Nothing
            Me._TipoRegistro_vce_J = Nothing
            Me._DataGeracao_vce_J = Nothing
            Me._UsuarioGeracao_vce_J = Nothing
            Me._DataRetorno_vce_J = Nothing
            Me._UsuarioProcessamentoRetorno_vce_J = Nothing
            Me._ArquivoRemessa_vce_J = Nothing
            Me._ArquivoRetorno_vce_J = Nothing
            Me._StatusProcessamento_vce_J = Nothing
            Me._Idvc_vce_J = Nothing

        End Sub

        ''' <summary>
        ''' Builds the condition key from the parameter name without its @. With no FromJoinClause,
        ''' the key is the bare column, such as "Idvc_vce", which is the same key the TearOff
        ''' properties use. With a clause whose alias is "vc", the key is "[vc].[Idvc_vce]". An
        ''' existing entry under that key is returned unchanged, so the Operand argument applies
        ''' only when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim join_condition as Global.Talledex.UAU.DAL.JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then

                ColumnName = ColumnParameter.Name.Replace("@", "")

            Else

                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If

            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then

                join_condition = _joinparameter.JoinConditions.Item(ColumnName)

            Else

                join_condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join_condition)

            End If

            Return join_condition

        End Function

        ''' <summary>
        ''' The cache lives in each JoinClause instance. JoinsProxy.Item builds a new JoinClause on
        ''' every call, so this field does not carry across Joins(alias) reads. The TearOff lookup
        ''' still returns the condition that is already registered.
        ''' </summary>
        Public ReadOnly Property [Id_vce]() As JoinCondition 
            Get
                If _Id_vce_J Is Nothing Then
                    _Id_vce_J = TearOff.Id_vce
                End If
                Return _Id_vce_J
            End Get
        End Property

        Public ReadOnly Property [TipoRegistro_vce]() As JoinCondition 
            Get
                If _TipoRegistro_vce_J Is Nothing Then
                    _TipoRegistro_vce_J = TearOff.TipoRegistro_vce
                End If
                Return _TipoRegistro_vce_J
            End Get
        End Property

        Public ReadOnly Property [DataGeracao_vce]() As JoinCondition 
            Get
                If _DataGeracao_vce_J Is Nothing Then
                    _DataGeracao_vce_J = TearOff.DataGeracao_vce
                End If
                Return _DataGeracao_vce_J
            End Get
        End Property

        Public ReadOnly Property [UsuarioGeracao_vce]() As JoinCondition 
            Get
                If _UsuarioGeracao_vce_J Is Nothing Then
                    _UsuarioGeracao_vce_J = TearOff.UsuarioGeracao_vce
                End If
                Return _UsuarioGeracao_vce_J
            End Get
        End Property

        Public ReadOnly Property [DataRetorno_vce]() As JoinCondition 
            Get
                If _DataRetorno_vce_J Is Nothing Then
                    _DataRetorno_vce_J = TearOff.DataRetorno_vce
                End If
                Return _DataRetorno_vce_J
            End Get
        End Property

        Public ReadOnly Property [UsuarioProcessamentoRetorno_vce]() As JoinCondition 
            Get
                If _UsuarioProcessamentoRetorno_vce_J Is Nothing Then
                    _UsuarioProcessamentoRetorno_vce_J = TearOff.UsuarioProcessamentoRetorno_vce
                End If
                Return _UsuarioProcessamentoRetorno_vce_J
            End Get
        End Property

        Public ReadOnly Property [ArquivoRemessa_vce]() As JoinCondition 
            Get
                If _ArquivoRemessa_vce_J Is Nothing Then
                    _ArquivoRemessa_vce_J = TearOff.ArquivoRemessa_vce
                End If
                Return _ArquivoRemessa_vce_J
            End Get
        End Property

        Public ReadOnly Property [ArquivoRetorno_vce]() As JoinCondition 
            Get
                If _ArquivoRetorno_vce_J Is Nothing Then
                    _ArquivoRetorno_vce_J = TearOff.ArquivoRetorno_vce
                End If
                Return _ArquivoRetorno_vce_J
            End Get
        End Property

        Public ReadOnly Property [StatusProcessamento_vce]() As JoinCondition 
            Get
                If _StatusProcessamento_vce_J Is Nothing Then
                    _StatusProcessamento_vce_J = TearOff.StatusProcessamento_vce
                End If
                Return _StatusProcessamento_vce_J
            End Get
        End Property

        Public ReadOnly Property [Idvc_vce]() As JoinCondition 
            Get
                If _Idvc_vce_J Is Nothing Then
                    _Idvc_vce_J = TearOff.Idvc_vce
                End If
                Return _Idvc_vce_J
            End Get
        End Property

        Private _Id_vce_J As JoinCondition = Nothing
        Private _TipoRegistro_vce_J As JoinCondition = Nothing
        Private _DataGeracao_vce_J As JoinCondition = Nothing
        Private _UsuarioGeracao_vce_J As JoinCondition = Nothing
        Private _DataRetorno_vce_J As JoinCondition = Nothing
        Private _UsuarioProcessamentoRetorno_vce_J As JoinCondition = Nothing
        Private _ArquivoRemessa_vce_J As JoinCondition = Nothing
        Private _ArquivoRetorno_vce_J As JoinCondition = Nothing
        Private _StatusProcessamento_vce_J As JoinCondition = Nothing
        Private _Idvc_vce_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter   
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
            Get

                ' Item returns a fresh JoinClause around the base entry for the alias, or Nothing
                ' when the alias is absent. Callers need to check for Nothing before reading
                ' columns.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause( MyBase.Item(JoinedAlias) )
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

    private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' SetJoins is called only when the proxy is first created. Every later read returns
            ' that same instance.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
                Return _joins
            Else
                Return _joins
            End If

        End Get
    End Property
#End Region  

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause, but adds AggregateParameter entries through
    ''' AddAggregateParameter. The column properties register once until AggregateClauseReset runs.
    ''' Each TearOff read adds another aggregate, for example a second aggregate over
    ''' DataGeracao_vce.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property [Id_vce]() As AggregateParameter
                Get
                    ' Each read creates and registers a new AggregateParameter. Unlike the where
                    ' builder, no QuerySource is passed with it.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_vce, Parameters.Id_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [TipoRegistro_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRegistro_vce, Parameters.TipoRegistro_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataGeracao_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataGeracao_vce, Parameters.DataGeracao_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsuarioGeracao_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioGeracao_vce, Parameters.UsuarioGeracao_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataRetorno_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRetorno_vce, Parameters.DataRetorno_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsuarioProcessamentoRetorno_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioProcessamentoRetorno_vce, Parameters.UsuarioProcessamentoRetorno_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ArquivoRemessa_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoRemessa_vce, Parameters.ArquivoRemessa_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [ArquivoRetorno_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoRetorno_vce, Parameters.ArquivoRetorno_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [StatusProcessamento_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusProcessamento_vce, Parameters.StatusProcessamento_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Idvc_vce]() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Idvc_vce, Parameters.Idvc_vce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers through TearOff. Later reads return the cached parameter until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property [Id_vce]() As AggregateParameter 
            Get
                If _Id_vce_W Is Nothing Then
                    _Id_vce_W = TearOff.Id_vce
                End If
                Return _Id_vce_W
            End Get
        End Property

        Public ReadOnly Property [TipoRegistro_vce]() As AggregateParameter 
            Get
                If _TipoRegistro_vce_W Is Nothing Then
                    _TipoRegistro_vce_W = TearOff.TipoRegistro_vce
                End If
                Return _TipoRegistro_vce_W
            End Get
        End Property

        Public ReadOnly Property [DataGeracao_vce]() As AggregateParameter 
            Get
                If _DataGeracao_vce_W Is Nothing Then
                    _DataGeracao_vce_W = TearOff.DataGeracao_vce
                End If
                Return _DataGeracao_vce_W
            End Get
        End Property

        Public ReadOnly Property [UsuarioGeracao_vce]() As AggregateParameter 
            Get
                If _UsuarioGeracao_vce_W Is Nothing Then
                    _UsuarioGeracao_vce_W = TearOff.UsuarioGeracao_vce
                End If
                Return _UsuarioGeracao_vce_W
            End Get
        End Property

        Public ReadOnly Property [DataRetorno_vce]() As AggregateParameter 
            Get
                If _DataRetorno_vce_W Is Nothing Then
                    _DataRetorno_vce_W = TearOff.DataRetorno_vce
                End If
                Return _DataRetorno_vce_W
            End Get
        End Property

        Public ReadOnly Property [UsuarioProcessamentoRetorno_vce]() As AggregateParameter 
            Get
                If _UsuarioProcessamentoRetorno_vce_W Is Nothing Then
                    _UsuarioProcessamentoRetorno_vce_W = TearOff.UsuarioProcessamentoRetorno_vce
                End If
                Return _UsuarioProcessamentoRetorno_vce_W
            End Get
        End Property

        Public ReadOnly Property [ArquivoRemessa_vce]() As AggregateParameter 
            Get
                If _ArquivoRemessa_vce_W Is Nothing Then
                    _ArquivoRemessa_vce_W = TearOff.ArquivoRemessa_vce
                End If
                Return _ArquivoRemessa_vce_W
            End Get
        End Property

        Public ReadOnly Property [ArquivoRetorno_vce]() As AggregateParameter 
            Get
                If _ArquivoRetorno_vce_W Is Nothing Then
                    _ArquivoRetorno_vce_W = TearOff.ArquivoRetorno_vce
                End If
                Return _ArquivoRetorno_vce_W
            End Get
        End Property

        Public ReadOnly Property [StatusProcessamento_vce]() As AggregateParameter 
            Get
                If _StatusProcessamento_vce_W Is Nothing Then
                    _StatusProcessamento_vce_W = TearOff.StatusProcessamento_vce
                End If
                Return _StatusProcessamento_vce_W
            End Get
        End Property

        Public ReadOnly Property [Idvc_vce]() As AggregateParameter 
            Get
                If _Idvc_vce_W Is Nothing Then
                    _Idvc_vce_W = TearOff.Idvc_vce
                End If
                Return _Idvc_vce_W
            End Get
        End Property

        Private _Id_vce_W As AggregateParameter = Nothing
        Private _TipoRegistro_vce_W As AggregateParameter = Nothing
        Private _DataGeracao_vce_W As AggregateParameter = Nothing
        Private _UsuarioGeracao_vce_W As AggregateParameter = Nothing
        Private _DataRetorno_vce_W As AggregateParameter = Nothing
        Private _UsuarioProcessamentoRetorno_vce_W As AggregateParameter = Nothing
        Private _ArquivoRemessa_vce_W As AggregateParameter = Nothing
        Private _ArquivoRetorno_vce_W As AggregateParameter = Nothing
        Private _StatusProcessamento_vce_W As AggregateParameter = Nothing
        Private _Idvc_vce_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes the Query's aggregate list in one
        ''' call, so the next property read creates and registers a new parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Id_vce_W = Nothing
        _TipoRegistro_vce_W = Nothing
        _DataGeracao_vce_W = Nothing
        _UsuarioGeracao_vce_W = Nothing
        _DataRetorno_vce_W = Nothing
        _UsuarioProcessamentoRetorno_vce_W = Nothing
        _ArquivoRemessa_vce_W = Nothing
        _ArquivoRetorno_vce_W = Nothing
        _StatusProcessamento_vce_W = Nothing
        _Idvc_vce_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property [Aggregate]() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region	

    ''' <summary>
    ''' Runs before AddNew, Insert and Alter touch the recordset or the base class. An info object
    ''' that fails here therefore adds no row and reaches no base insert or update.
    ''' </summary>
    Private Sub ValidaDados(objVendaCarteiraEventoInfo As VendaCarteiraEventoInfo)

        Try

            ValidaDadosNotNull(objVendaCarteiraEventoInfo)

        Catch ex As Exception

            ' A bare Throw rethrows the same exception with its original stack trace. The same
            ' pattern appears in each method below.
            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(Id_vce As Int32)

    End Sub

    ''' <summary>
    ''' Collects the names of four required columns that are missing into one comma-terminated list.
    ''' It then throws a single ExceptionValoresInvalidos carrying that list, so the caller sees
    ''' every missing column at once. For example, a null TipoRegistro_vce and a null
    ''' ArquivoRemessa_vce give "TipoRegistro_vce,ArquivoRemessa_vce,". The remaining columns are
    ''' not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objVendaCarteiraEventoInfo As  VendaCarteiraEventoInfo)

        Dim StrColunasNull As String = ""

        Try
            If objVendaCarteiraEventoInfo.TipoRegistro_vce Is Nothing Then
                StrColunasNull += "TipoRegistro_vce,"
            End If
            ' The date is compared with the value CDate builds from a midnight literal, and an
            ' equal date counts as missing.
            If objVendaCarteiraEventoInfo.DataGeracao_vce = Cdate("#12:00:00 AM#") Then
                StrColunasNull += "DataGeracao_vce,"
            End If
            If objVendaCarteiraEventoInfo.UsuarioGeracao_vce Is Nothing Then
                StrColunasNull += "UsuarioGeracao_vce,"
            End If
            If objVendaCarteiraEventoInfo.ArquivoRemessa_vce Is Nothing Then
                StrColunasNull += "ArquivoRemessa_vce,"
            End If

            ' Throws only when at least one name was collected. The first argument passed to the
            ' exception is an empty string.
            If StrColunasNull <> "" Then
                Throw New ExceptionValoresInvalidos("", StrColunasNull)
            End If


        Catch ex As Exception

            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Adds or overwrites a row in the loaded recordset. When rows are loaded, FindByPrimaryKey is
    ''' followed by an EOF check: at EOF a new row is added, and otherwise the assignments below
    ''' overwrite the row the cursor is on. Id_vce itself is never copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(objVendaCarteiraEventoInfo As  VendaCarteiraEventoInfo)


        Try
            'Validando os dados   
            Me.ValidaDados(objVendaCarteiraEventoInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objVendaCarteiraEventoInfo)
                If DefaultView.EOF Then MyBase.AddNew()
            Else
                ' With nothing loaded there is nothing to match, so a new row is always added.
                MyBase.AddNew()
            End If

            ' Required columns are copied directly. The nullable columns check IsColumnNull on the
            ' info object, so NULL in the info stays NULL in the row instead of passing through a
            ' typed setter.
            Me.TipoRegistro_vce = objVendaCarteiraEventoInfo.TipoRegistro_vce
            Me.DataGeracao_vce = objVendaCarteiraEventoInfo.DataGeracao_vce
            Me.UsuarioGeracao_vce = objVendaCarteiraEventoInfo.UsuarioGeracao_vce
            If objVendaCarteiraEventoInfo.IsColumnNull(objVendaCarteiraEventoInfo.ColumnNames().DataRetorno_vce) Then
                Me.SetColumnNull(objVendaCarteiraEventoInfo.ColumnNames().DataRetorno_vce)
            Else
                Me.DataRetorno_vce = objVendaCarteiraEventoInfo.DataRetorno_vce
            End If
            If objVendaCarteiraEventoInfo.IsColumnNull(objVendaCarteiraEventoInfo.ColumnNames().UsuarioProcessamentoRetorno_vce) Then
                Me.SetColumnNull(objVendaCarteiraEventoInfo.ColumnNames().UsuarioProcessamentoRetorno_vce)
            Else
                Me.UsuarioProcessamentoRetorno_vce = objVendaCarteiraEventoInfo.UsuarioProcessamentoRetorno_vce
            End If
            Me.ArquivoRemessa_vce = objVendaCarteiraEventoInfo.ArquivoRemessa_vce
            If objVendaCarteiraEventoInfo.IsColumnNull(objVendaCarteiraEventoInfo.ColumnNames().ArquivoRetorno_vce) Then
                Me.SetColumnNull(objVendaCarteiraEventoInfo.ColumnNames().ArquivoRetorno_vce)
            Else
                Me.ArquivoRetorno_vce = objVendaCarteiraEventoInfo.ArquivoRetorno_vce
            End If
            If objVendaCarteiraEventoInfo.IsColumnNull(objVendaCarteiraEventoInfo.ColumnNames().StatusProcessamento_vce) Then
                Me.SetColumnNull(objVendaCarteiraEventoInfo.ColumnNames().StatusProcessamento_vce)
            Else
                Me.StatusProcessamento_vce = objVendaCarteiraEventoInfo.StatusProcessamento_vce
            End If
            ' Idvc_vce is copied without a NULL check, like the required columns.
            Me.Idvc_vce = objVendaCarteiraEventoInfo.Idvc_vce

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Returns whatever Id_vce the info object holds after MyBase.Insert. The generated identity
    ''' reaches the caller only if the base class writes it back into the info object.
    ''' </summary>
    Public Function Insert(objVendaCarteiraEventoInfo As VendaCarteiraEventoInfo) As Integer


        Try
            'Validando os dados   
            Me.ValidaDados(objVendaCarteiraEventoInfo)

            MyBase.Insert(objVendaCarteiraEventoInfo)

            Return objVendaCarteiraEventoInfo.Id_vce

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Validates the same four required columns as Insert, then leaves the update to MyBase.Alter.
    ''' </summary>
    Public Sub Alter(objVendaCarteiraEventoInfo As  VendaCarteiraEventoInfo)


        Try
            'Validando os dados   
            Me.ValidaDados(objVendaCarteiraEventoInfo)

            MyBase.Alter(objVendaCarteiraEventoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the key and passes it to the other overload, which
    ''' removes the row from the database and from the loaded recordset.
    ''' </summary>
    Public Sub Delete(Id_vce As Int32)


        Try
            'Validando os dados   
            Me.ValidaDELETE(Id_vce)

            Dim objVendaCarteiraEventoInfo As New VendaCarteiraEventoInfo
            objVendaCarteiraEventoInfo.Id_vce = Id_vce
            Me.Delete(objVendaCarteiraEventoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then mirrors the removal in the loaded recordset.
    ''' Position and filter are saved before FindByPrimaryKey repositions the cursor. The matching
    ''' row is deleted from DefaultView and accepted, and the saved position and filter are then
    ''' restored.
    ''' </summary>
    Public Sub Delete(objVendaCarteiraEventoInfo As  VendaCarteiraEventoInfo)

        Dim ObjX As New VendaCarteiraEvento

        Try

            Me.ValidaDELETE(objVendaCarteiraEventoInfo.Id_vce)

            MyBase.Delete(objVendaCarteiraEventoInfo)

            If Me.RowCount <> 0 Then

                Me.ArmazenarPosicaoEFiltro()

                Dim objVendaCarteiraEventoInfoDelete As New VendaCarteiraEventoInfo
                objVendaCarteiraEventoInfoDelete.Id_vce = objVendaCarteiraEventoInfo.Id_vce
                ' The search uses a fresh info object that carries only Id_vce, so no other field
                ' affects the match.
                Me.FindByPrimaryKey(objVendaCarteiraEventoInfoDelete)

                ' When no loaded row matches, as when the deleted row was never loaded, the
                ' in-memory recordset is left unchanged.
                If Not DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Function GetInfoData() As VendaCarteiraEventoInfo

        Dim objVendaCarteiraEventoInfo As New VendaCarteiraEventoInfo

        ' The info object stays empty when the cursor is at BOF or EOF, that is, when there
        ' is no current row. Nullable columns holding NULL keep the info object's defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' Id_vce, TipoRegistro_vce, DataGeracao_vce, UsuarioGeracao_vce, ArquivoRemessa_vce
            ' and Idvc_vce are read without a NULL check. The non-key ones are the same columns
            ' that AddNew copies without a check.
            objVendaCarteiraEventoInfo.Id_vce = Me.Id_vce
            objVendaCarteiraEventoInfo.TipoRegistro_vce = Me.TipoRegistro_vce
            objVendaCarteiraEventoInfo.DataGeracao_vce = Me.DataGeracao_vce
            objVendaCarteiraEventoInfo.UsuarioGeracao_vce = Me.UsuarioGeracao_vce
            If Not MyBase.IsColumnNull("DataRetorno_vce") Then
                objVendaCarteiraEventoInfo.DataRetorno_vce = Me.DataRetorno_vce
            End If
            If Not MyBase.IsColumnNull("UsuarioProcessamentoRetorno_vce") Then
                objVendaCarteiraEventoInfo.UsuarioProcessamentoRetorno_vce = Me.UsuarioProcessamentoRetorno_vce
            End If
            objVendaCarteiraEventoInfo.ArquivoRemessa_vce = Me.ArquivoRemessa_vce
            If Not MyBase.IsColumnNull("ArquivoRetorno_vce") Then
                objVendaCarteiraEventoInfo.ArquivoRetorno_vce = Me.ArquivoRetorno_vce
            End If
            If Not MyBase.IsColumnNull("StatusProcessamento_vce") Then
                objVendaCarteiraEventoInfo.StatusProcessamento_vce = Me.StatusProcessamento_vce
            End If
            objVendaCarteiraEventoInfo.Idvc_vce = Me.Idvc_vce
        End If

        Return objVendaCarteiraEventoInfo

    End Function	

#Region "Parametros e Colunas"
    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every access and caches nothing. Sizes
    ''' follow the column types: 1, 8 and 20 for the VarChar columns, Integer.MaxValue for the two
    ''' Text columns, and 0 for the Int and DateTime columns. These parameters feed the commands,
    ''' the where and aggregate builders and the join conditions alike, so a change here affects all
    ''' of them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property [Id_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_vce", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [TipoRegistro_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoRegistro_vce", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property [DataGeracao_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataGeracao_vce", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [UsuarioGeracao_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioGeracao_vce", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property [DataRetorno_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno_vce", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [UsuarioProcessamentoRetorno_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsuarioProcessamentoRetorno_vce", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property [ArquivoRemessa_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ArquivoRemessa_vce", SqlDbType.Text, Integer.MaxValue)
            End Get
        End Property

        Public Shared ReadOnly Property [ArquivoRetorno_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ArquivoRetorno_vce", SqlDbType.Text, Integer.MaxValue)
            End Get
        End Property

        Public Shared ReadOnly Property [StatusProcessamento_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusProcessamento_vce", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property [Idvc_vce]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Idvc_vce", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the same names as ColumnNames through instance properties on a ComClass, for COM
    ''' clients reached through ColumnNamesCOM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class VendaCarteiraEventoColumnNames

        Public ReadOnly Property [Id_vce]() As String
            Get
                Return "Id_vce"
            End Get
        End Property

        Public ReadOnly Property [TipoRegistro_vce]() As String
            Get
                Return "TipoRegistro_vce"
            End Get
        End Property

        Public ReadOnly Property [DataGeracao_vce]() As String
            Get
                Return "DataGeracao_vce"
            End Get
        End Property

        Public ReadOnly Property [UsuarioGeracao_vce]() As String
            Get
                Return "UsuarioGeracao_vce"
            End Get
        End Property

        Public ReadOnly Property [DataRetorno_vce]() As String
            Get
                Return "DataRetorno_vce"
            End Get
        End Property

        Public ReadOnly Property [UsuarioProcessamentoRetorno_vce]() As String
            Get
                Return "UsuarioProcessamentoRetorno_vce"
            End Get
        End Property

        Public ReadOnly Property [ArquivoRemessa_vce]() As String
            Get
                Return "ArquivoRemessa_vce"
            End Get
        End Property

        Public ReadOnly Property [ArquivoRetorno_vce]() As String
            Get
                Return "ArquivoRetorno_vce"
            End Get
        End Property

        Public ReadOnly Property [StatusProcessamento_vce]() As String
            Get
                Return "StatusProcessamento_vce"
            End Get
        End Property

        Public ReadOnly Property [Idvc_vce]() As String
            Get
                Return "Idvc_vce"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants for .NET callers. The strings must match the column names used in the
    ''' property bodies, and the parameter names with the @ removed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Id_vce As String = "Id_vce"
        Public Const TipoRegistro_vce As String = "TipoRegistro_vce"
        Public Const DataGeracao_vce As String = "DataGeracao_vce"
        Public Const UsuarioGeracao_vce As String = "UsuarioGeracao_vce"
        Public Const DataRetorno_vce As String = "DataRetorno_vce"
        Public Const UsuarioProcessamentoRetorno_vce As String = "UsuarioProcessamentoRetorno_vce"
        Public Const ArquivoRemessa_vce As String = "ArquivoRemessa_vce"
        Public Const ArquivoRetorno_vce As String = "ArquivoRetorno_vce"
        Public Const StatusProcessamento_vce As String = "StatusProcessamento_vce"
        Public Const Idvc_vce As String = "Idvc_vce"

    End Class
#End Region
End Class
