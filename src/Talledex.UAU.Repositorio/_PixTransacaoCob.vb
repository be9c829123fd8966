' Maps the PixTransacaoCob table onto an abstract entity derived from SqlClientEntity, so
' subclasses get row loading and typed column access without writing SQL. The constructor fixes
' QuerySource first, and both load methods build their SQL text from it and hand it, with any
' parameters, to the base LoadFromSql. Each typed property resolves its column through GetField
' and then reads or writes the current row with the base GetX/SetX helper for that .NET type. The
' s_ properties sit on top of the typed ones, turning an empty string into a database null and a
' null column into an empty string.
Imports System.Collections.Specialized

Partial Public MustInherit Class _PixTransacaoCob
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity. Every property passes its own member of it to GetField
    ''' along with the column name, so each column lookup goes through this shared object.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource must be set here, before any load call, because LoadAll and LoadByPrimaryKey
    ''' both read it when composing their SELECT text. A subclass that changes QuerySource after
    ''' construction sends both queries to the new source.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PixTransacaoCob"
    End Sub

#Region "AddNew Method"

    ''' <summary>
    ''' Adds nothing beyond the base AddNew. It exists as a point a subclass can override, for
    ''' example to seed column defaults on the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "LoadAll Method"

    ''' <summary>
    ''' Returns the Boolean result of the base LoadFromSql for an unfiltered SELECT over the whole
    ''' table. The query has no WHERE clause, so every row is loaded.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Left as Nothing because the query declares no parameters. LoadFromSql receives Nothing
        ' rather than an empty dictionary.
        Dim parameters As ListDictionary = Nothing

        ' The table name is concatenated straight from QuerySource and sent as plain command text,
        ' adCmdText, not as a stored procedure.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "LoadByPrimaryKey Method"

    ''' <summary>
    ''' Loads the single row whose primary key equals Id_Ptc. The SQL text is built in three stages:
    ''' parameter declarations, then the SELECT ending in "WHERE ", then the predicate from
    ''' GetWherePrimaryKey appended in the final call.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_Ptc As Long) As Boolean

        ' ListDictionary comes from System.Collections.Specialized. It maps the parameter key
        ' defined in Parameters to the value being searched for, and both the declaration helper
        ' and LoadFromSql receive it.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim whereClause As String = ""

        ' The key here must be the same parameter that GetWherePrimaryKey refers to in its
        ' predicate, or the WHERE text will name a parameter the declarations never created.
        parameters.Add(_PixTransacaoCob.Parameters.Id_Ptc, Id_Ptc)


        ' CriaDeclaracaoParametros builds the text that declares the parameters from the
        ' dictionary. That text must come before the SELECT, which is why sqlText starts with it
        ' and the query is appended afterwards.
        Dim sqlText As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point whereClause is still the empty string, so the text ends with "WHERE "
        ' followed by nothing. The predicate is supplied only by the concatenation in the return
        ' statement.
        sqlText &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereClause

        ' The primary-key predicate is fetched only after the SELECT text is built. Deleting this
        ' line, or the "+ whereClause" below, would send a query ending in a bare WHERE.
        whereClause = Me.GetWherePrimaryKey()


        Return MyBase.LoadFromSql(sqlText + whereClause, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Lazily creates one PixTransacaoCobColumnNames per entity and returns that same instance on
    ''' every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As PixTransacaoCobColumnNames
        ' The first call creates the object and later calls reuse it, so callers sharing the
        ' result see a single shared instance.
        If (Me._columnNamesCom Is Nothing) Then
            Me._columnNamesCom = New PixTransacaoCobColumnNames()
        End If

        Return Me._columnNamesCom
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until that method is first called.
    ''' </summary>
    Private _columnNamesCom As PixTransacaoCobColumnNames

#End Region

#Region "Properties"

    ''' <summary>
    ''' Every typed property follows this pattern: GetField locates the column from the MyFields
    ''' member and its name, and the base helper matching the .NET type (GetLong/SetLong here)
    ''' converts to and from the row value. All of them are Overridable, and the s_ setters assign
    ''' through them, so an override also runs when a value is set as text.
    ''' </summary>
    Public Overridable Property Id_Ptc As Long
        Get
            ' The name passed to GetField must match the column name exactly, including case such
            ' as the lowercase "_ptc" suffix on several columns, because the string is the only
            ' link between the property and the column.
            Return MyBase.GetLong(MyBase.GetField(fields.Id_Ptc, "Id_Ptc"))
        End Get
        Set(ByVal Value As Long)
            ' Writes to the current row held by the base entity. Nothing reaches the database
            ' until the base class persists the row.
            MyBase.SetLong(MyBase.GetField(fields.Id_Ptc, "Id_Ptc"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as Id_Ptc but with the String helpers. To store a database null rather than
    ''' text, use s_Txid_Ptc with an empty string.
    ''' </summary>
    Public Overridable Property Txid_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Txid_Ptc, "Txid_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Txid_Ptc, "Txid_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property NumRevisao_Ptc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumRevisao_Ptc, "NumRevisao_Ptc"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumRevisao_Ptc, "NumRevisao_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property EmpresaPixEmissor_ptc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaPixEmissor_ptc, "EmpresaPixEmissor_ptc"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaPixEmissor_ptc, "EmpresaPixEmissor_ptc"), Value)
        End Set
    End Property


    Public Overridable Property BancoPixEmissor_ptc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.BancoPixEmissor_ptc, "BancoPixEmissor_ptc"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.BancoPixEmissor_ptc, "BancoPixEmissor_ptc"), Value)
        End Set
    End Property


    Public Overridable Property ContaPixEmissor_ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaPixEmissor_ptc, "ContaPixEmissor_ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaPixEmissor_ptc, "ContaPixEmissor_ptc"), Value)
        End Set
    End Property


    Public Overridable Property ChavePixEmissor_ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChavePixEmissor_ptc, "ChavePixEmissor_ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChavePixEmissor_ptc, "ChavePixEmissor_ptc"), Value)
        End Set
    End Property


    Public Overridable Property UsrCad_ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ptc, "UsrCad_ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ptc, "UsrCad_ptc"), Value)
        End Set
    End Property


    ''' <summary>
    ''' DateTime columns use GetDateTime/SetDateTime. The text form, s_DataCriacao_ptc, goes through
    ''' GetDateTimeAsString and SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property DataCriacao_ptc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCriacao_ptc, "DataCriacao_ptc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCriacao_ptc, "DataCriacao_ptc"), Value)
        End Set
    End Property


    Public Overridable Property StatusPixCob_Ptc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.StatusPixCob_Ptc, "StatusPixCob_Ptc"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.StatusPixCob_Ptc, "StatusPixCob_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property UrlPayloadLocation_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UrlPayloadLocation_Ptc, "UrlPayloadLocation_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UrlPayloadLocation_Ptc, "UrlPayloadLocation_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property JsonRegistro_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.JsonRegistro_Ptc, "JsonRegistro_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.JsonRegistro_Ptc, "JsonRegistro_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property Endtoendid_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Endtoendid_Ptc, "Endtoendid_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Endtoendid_Ptc, "Endtoendid_Ptc"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Declared as Double, so the value is read and written with GetDouble/SetDouble.
    ''' ValorTotalCob_Ptc is declared the same way.
    ''' </summary>
    Public Overridable Property ValorPago_Ptc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorPago_Ptc, "ValorPago_Ptc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorPago_Ptc, "ValorPago_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property DataHoraPagamento_Ptc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataHoraPagamento_Ptc, "DataHoraPagamento_Ptc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataHoraPagamento_Ptc, "DataHoraPagamento_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property InfoPagador_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.InfoPagador_Ptc, "InfoPagador_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.InfoPagador_Ptc, "InfoPagador_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property CpfCnpjPagador_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CpfCnpjPagador_Ptc, "CpfCnpjPagador_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CpfCnpjPagador_Ptc, "CpfCnpjPagador_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property NomePagador_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NomePagador_Ptc, "NomePagador_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NomePagador_Ptc, "NomePagador_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property DataCancelamento_Ptc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCancelamento_Ptc, "DataCancelamento_Ptc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCancelamento_Ptc, "DataCancelamento_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property UsrCancelamento_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCancelamento_Ptc, "UsrCancelamento_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCancelamento_Ptc, "UsrCancelamento_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property DataVencimento_Ptc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVencimento_Ptc, "DataVencimento_Ptc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVencimento_Ptc, "DataVencimento_Ptc"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Declared as Long and handled with GetLong/SetLong, like Id_Ptc, whereas ClienteVen_Ptc and
    ''' NumPadraoCob_Ptc use the Integer helpers.
    ''' </summary>
    Public Overridable Property ExpiracaoSegundos_Ptc As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.ExpiracaoSegundos_Ptc, "ExpiracaoSegundos_Ptc"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.ExpiracaoSegundos_Ptc, "ExpiracaoSegundos_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property ClienteVen_Ptc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.ClienteVen_Ptc, "ClienteVen_Ptc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.ClienteVen_Ptc, "ClienteVen_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property DataCriacaoShort_Ptc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCriacaoShort_Ptc, "DataCriacaoShort_Ptc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCriacaoShort_Ptc, "DataCriacaoShort_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property QRCodeBase64_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.QRCodeBase64_Ptc, "QRCodeBase64_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.QRCodeBase64_Ptc, "QRCodeBase64_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property ValorTotalCob_Ptc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTotalCob_Ptc, "ValorTotalCob_Ptc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTotalCob_Ptc, "ValorTotalCob_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property NumPadraoCob_Ptc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPadraoCob_Ptc, "NumPadraoCob_Ptc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPadraoCob_Ptc, "NumPadraoCob_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property DescricaoInfoAdicionais_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescricaoInfoAdicionais_Ptc, "DescricaoInfoAdicionais_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescricaoInfoAdicionais_Ptc, "DescricaoInfoAdicionais_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property PixCopiaCola_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.PixCopiaCola_Ptc, "PixCopiaCola_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PixCopiaCola_Ptc, "PixCopiaCola_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property JsonRetornoPagamento_Ptc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.JsonRetornoPagamento_Ptc, "JsonRetornoPagamento_Ptc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.JsonRetornoPagamento_Ptc, "JsonRetornoPagamento_Ptc"), Value)
        End Set
    End Property


    Public Overridable Property DataCalculo_Ptc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCalculo_Ptc, "DataCalculo_Ptc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCalculo_Ptc, "DataCalculo_Ptc"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Boolean column read and written through GetBoolean/SetBoolean. It has no s_ text counterpart
    ''' in this file.
    ''' </summary>
    Public Overridable Property TipoTransacao_Ptc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoTransacao_Ptc, "TipoTransacao_Ptc"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.TipoTransacao_Ptc, "TipoTransacao_Ptc"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Text view of Id_Ptc. Reading a null column gives String.Empty; otherwise the base helper
    ''' formats the Long. Writing String.Empty or Nothing clears the column to null; any other text
    ''' is passed to SetLongAsString and stored through Id_Ptc.
    ''' </summary>
    Public Overridable Property s_Id_Ptc As String
        Get
            ' The null check goes by column name, before GetField is consulted, so a null Long is
            ' never read through GetLongAsString.
            If Me.IsColumnNull("Id_Ptc") Then
                Return String.Empty
            Else

                ' Reached only when the column holds a value, so the formatting helper never sees
                ' a null column.
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_Ptc, "Id_Ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            ' Under VB string comparison, Nothing equals String.Empty, so assigning Nothing here
            ' also sets the column to null rather than calling SetLongAsString.
            If String.Empty = value Then
                Me.SetColumnNull("Id_Ptc")
            Else

                ' The result of SetLongAsString goes through the Overridable Id_Ptc setter, not
                ' straight to the field, so any subclass logic on Id_Ptc runs for text input as
                ' well.
                Me.Id_Ptc = MyBase.SetLongAsString(value)

            End If
        End Set
    End Property

    ''' <summary>
    ''' For a String column the s_ wrapper still differs from Txid_Ptc: here an empty string is
    ''' stored as a database null, and reading a null back gives "".
    ''' </summary>
    Public Overridable Property s_Txid_Ptc As String
        Get
            If Me.IsColumnNull("Txid_Ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.Txid_Ptc, "Txid_Ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            ' Example: s_Txid_Ptc = "" calls SetColumnNull("Txid_Ptc"). A later read of s_Txid_Ptc
            ' finds the null and returns String.Empty.
            If String.Empty = value Then
                Me.SetColumnNull("Txid_Ptc")
            Else

                Me.Txid_Ptc = MyBase.SetStringAsString(value)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the Short column NumRevisao_Ptc. Example: assigning "3" passes "3" to
    ''' SetShortAsString and stores the result through NumRevisao_Ptc; assigning "" makes the column
    ''' null.
    ''' </summary>
    Public Overridable Property s_NumRevisao_Ptc As String
        Get
            If Me.IsColumnNull("NumRevisao_Ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumRevisao_Ptc, "NumRevisao_Ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumRevisao_Ptc")
            Else

                ' Whether text that is not a valid Short, such as "abc", fails or is coerced is
                ' decided by SetShortAsString in the base class, not here.
                Me.NumRevisao_Ptc = MyBase.SetShortAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaPixEmissor_ptc As String
        Get
            If Me.IsColumnNull("EmpresaPixEmissor_ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaPixEmissor_ptc, "EmpresaPixEmissor_ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("EmpresaPixEmissor_ptc")
            Else

                Me.EmpresaPixEmissor_ptc = MyBase.SetShortAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property s_BancoPixEmissor_ptc As String
        Get
            If Me.IsColumnNull("BancoPixEmissor_ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetShortAsString(MyBase.GetField(fields.BancoPixEmissor_ptc, "BancoPixEmissor_ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("BancoPixEmissor_ptc")
            Else

                Me.BancoPixEmissor_ptc = MyBase.SetShortAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property s_ContaPixEmissor_ptc As String
        Get
            If Me.IsColumnNull("ContaPixEmissor_ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaPixEmissor_ptc, "ContaPixEmissor_ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ContaPixEmissor_ptc")
            Else

                Me.ContaPixEmissor_ptc = MyBase.SetStringAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property s_ChavePixEmissor_ptc As String
        Get
            If Me.IsColumnNull("ChavePixEmissor_ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChavePixEmissor_ptc, "ChavePixEmissor_ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ChavePixEmissor_ptc")
            Else

                Me.ChavePixEmissor_ptc = MyBase.SetStringAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ptc As String
        Get
            If Me.IsColumnNull("UsrCad_ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ptc, "UsrCad_ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_ptc")
            Else

                Me.UsrCad_ptc = MyBase.SetStringAsString(value)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates round-trip as text through GetDateTimeAsString and SetDateTimeAsString, so the text
    ''' format is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataCriacao_ptc As String
        Get
            If Me.IsColumnNull("DataCriacao_ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCriacao_ptc, "DataCriacao_ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCriacao_ptc")
            Else

                ' A non-empty value goes through SetDateTimeAsString first. Only an exactly empty
                ' string, or Nothing, makes the column null; whitespace-only text is passed on to
                ' the helper.
                Me.DataCriacao_ptc = MyBase.SetDateTimeAsString(value)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as the other s_ properties. This is the last column in this file that has
    ''' a text counterpart.
    ''' </summary>
    Public Overridable Property s_StatusPixCob_Ptc As String
        Get
            If Me.IsColumnNull("StatusPixCob_Ptc") Then
                Return String.Empty
            Else

                Return MyBase.GetShortAsString(MyBase.GetField(fields.StatusPixCob_Ptc, "StatusPixCob_Ptc"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("StatusPixCob_Ptc")
            Else

                ' Assigns through StatusPixCob_Ptc so that the Short conversion and any subclass
                ' override of that property are applied.
                Me.StatusPixCob_Ptc = MyBase.SetShortAsString(value)

            End If
        End Set
    End Property


#End Region

End Class
