' Maps one table's rows to an entity that reads and writes each nullable column as text, builds
' its insert, update and delete commands, moves its row cursor and checks required fields. Each s_
' property stores a null column as String.Empty and turns String.Empty back into null, converting
' other values through the base class's type-specific string helpers. CreateParameters supplies
' one shared, ordered parameter list to both the insert and the update command. The insert
' command's SQL is built from that list, and the new identity comes back in the Id_Ptc output
' parameter. Where, Aggregate and Joins are created on first access and reused after that.
#Region "Usings"
Imports System.Data
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Text
#End Region
Partial Public MustInherit Class _PixTransacaoCob
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Propriedades da Classe"

#Region "Private Variables"
#End Region

    #Region "Propriedades para trabalhar com null"
    ''' <summary>
    ''' Every s_ property works the same way. The getter checks IsColumnNull by column name first,
    ''' so a null column reads as String.Empty and is never converted. Otherwise it fetches the
    ''' field by both the fields member and the name and formats it as text. As a result, a stored
    ''' empty value and a null both read back as "".
    ''' </summary>
    Public Overridable Property s_UrlPayloadLocation_Ptc As String
       Get
           If Me.IsColumnNull("UrlPayloadLocation_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.UrlPayloadLocation_Ptc, "UrlPayloadLocation_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           ' Under VB string equality, Nothing compares equal to String.Empty, so assigning either
           ' "" or Nothing nulls the column. Any other text goes through the conversion helper
           ' into the typed property.
           If String.Empty = Value Then
               Me.SetColumnNull("UrlPayloadLocation_Ptc")
           Else
               Me.UrlPayloadLocation_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_JsonRegistro_Ptc As String
       Get
           If Me.IsColumnNull("JsonRegistro_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.JsonRegistro_Ptc, "JsonRegistro_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("JsonRegistro_Ptc")
           Else
               Me.JsonRegistro_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_Endtoendid_Ptc As String
       Get
           If Me.IsColumnNull("Endtoendid_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.Endtoendid_Ptc, "Endtoendid_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("Endtoendid_Ptc")
           Else
               Me.Endtoendid_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    ''' <summary>
    ''' Unlike the text columns above, this one goes through the Double helpers. Any non-empty
    ''' string assigned here must therefore be something SetDoubleAsString can convert.
    ''' </summary>
    Public Overridable Property s_ValorPago_Ptc As String
       Get
           If Me.IsColumnNull("ValorPago_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.ValorPago_Ptc, "ValorPago_Ptc")
               Return Me.GetDoubleAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("ValorPago_Ptc")
           Else
               Me.ValorPago_Ptc = Me.SetDoubleAsString(Value)
           End If
       End Set
   End Property
    ''' <summary>
    ''' Date columns use the DateTime helpers both ways, so the text the getter returns is whatever
    ''' GetDateTimeAsString produces, not the raw stored value.
    ''' </summary>
    Public Overridable Property s_DataHoraPagamento_Ptc As String
       Get
           If Me.IsColumnNull("DataHoraPagamento_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.DataHoraPagamento_Ptc, "DataHoraPagamento_Ptc")
               Return Me.GetDateTimeAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("DataHoraPagamento_Ptc")
           Else
               Me.DataHoraPagamento_Ptc = Me.SetDateTimeAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_InfoPagador_Ptc As String
       Get
           If Me.IsColumnNull("InfoPagador_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.InfoPagador_Ptc, "InfoPagador_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("InfoPagador_Ptc")
           Else
               Me.InfoPagador_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_CpfCnpjPagador_Ptc As String
       Get
           If Me.IsColumnNull("CpfCnpjPagador_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.CpfCnpjPagador_Ptc, "CpfCnpjPagador_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("CpfCnpjPagador_Ptc")
           Else
               Me.CpfCnpjPagador_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_NomePagador_Ptc As String
       Get
           If Me.IsColumnNull("NomePagador_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.NomePagador_Ptc, "NomePagador_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("NomePagador_Ptc")
           Else
               Me.NomePagador_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_DataCancelamento_Ptc As String
       Get
           If Me.IsColumnNull("DataCancelamento_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.DataCancelamento_Ptc, "DataCancelamento_Ptc")
               Return Me.GetDateTimeAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("DataCancelamento_Ptc")
           Else
               Me.DataCancelamento_Ptc = Me.SetDateTimeAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_UsrCancelamento_Ptc As String
       Get
           If Me.IsColumnNull("UsrCancelamento_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.UsrCancelamento_Ptc, "UsrCancelamento_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("UsrCancelamento_Ptc")
           Else
               Me.UsrCancelamento_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_DataVencimento_Ptc As String
       Get
           If Me.IsColumnNull("DataVencimento_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.DataVencimento_Ptc, "DataVencimento_Ptc")
               Return Me.GetDateTimeAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("DataVencimento_Ptc")
           Else
               Me.DataVencimento_Ptc = Me.SetDateTimeAsString(Value)
           End If
       End Set
   End Property
    ''' <summary>
    ''' This column converts through the Long helpers, so non-empty input must be text that
    ''' SetLongAsString accepts.
    ''' </summary>
    Public Overridable Property s_ExpiracaoSegundos_Ptc As String
       Get
           If Me.IsColumnNull("ExpiracaoSegundos_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.ExpiracaoSegundos_Ptc, "ExpiracaoSegundos_Ptc")
               Return Me.GetLongAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("ExpiracaoSegundos_Ptc")
           Else
               Me.ExpiracaoSegundos_Ptc = Me.SetLongAsString(Value)
           End If
       End Set
   End Property
    ''' <summary>
    ''' This column converts through the Integer helpers. The same rule about convertible input
    ''' applies.
    ''' </summary>
    Public Overridable Property s_ClienteVen_Ptc As String
       Get
           If Me.IsColumnNull("ClienteVen_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.ClienteVen_Ptc, "ClienteVen_Ptc")
               Return Me.GetIntegerAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("ClienteVen_Ptc")
           Else
               Me.ClienteVen_Ptc = Me.SetIntegerAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_DataCriacaoShort_Ptc As String
       Get
           If Me.IsColumnNull("DataCriacaoShort_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.DataCriacaoShort_Ptc, "DataCriacaoShort_Ptc")
               Return Me.GetDateTimeAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("DataCriacaoShort_Ptc")
           Else
               Me.DataCriacaoShort_Ptc = Me.SetDateTimeAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_QRCodeBase64_Ptc As String
       Get
           If Me.IsColumnNull("QRCodeBase64_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.QRCodeBase64_Ptc, "QRCodeBase64_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("QRCodeBase64_Ptc")
           Else
               Me.QRCodeBase64_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    ''' <summary>
    ''' Like ValorPago, this column converts through the Double helpers.
    ''' </summary>
    Public Overridable Property s_ValorTotalCob_Ptc As String
       Get
           If Me.IsColumnNull("ValorTotalCob_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.ValorTotalCob_Ptc, "ValorTotalCob_Ptc")
               Return Me.GetDoubleAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("ValorTotalCob_Ptc")
           Else
               Me.ValorTotalCob_Ptc = Me.SetDoubleAsString(Value)
           End If
       End Set
   End Property
    ''' <summary>
    ''' Like ClienteVen, this column converts through the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumPadraoCob_Ptc As String
       Get
           If Me.IsColumnNull("NumPadraoCob_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.NumPadraoCob_Ptc, "NumPadraoCob_Ptc")
               Return Me.GetIntegerAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("NumPadraoCob_Ptc")
           Else
               Me.NumPadraoCob_Ptc = Me.SetIntegerAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_DescricaoInfoAdicionais_Ptc As String
       Get
           If Me.IsColumnNull("DescricaoInfoAdicionais_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.DescricaoInfoAdicionais_Ptc, "DescricaoInfoAdicionais_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("DescricaoInfoAdicionais_Ptc")
           Else
               Me.DescricaoInfoAdicionais_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_PixCopiaCola_Ptc As String
       Get
           If Me.IsColumnNull("PixCopiaCola_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.PixCopiaCola_Ptc, "PixCopiaCola_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("PixCopiaCola_Ptc")
           Else
               Me.PixCopiaCola_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_JsonRetornoPagamento_Ptc As String
       Get
           If Me.IsColumnNull("JsonRetornoPagamento_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.JsonRetornoPagamento_Ptc, "JsonRetornoPagamento_Ptc")
               Return Me.GetStringAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("JsonRetornoPagamento_Ptc")
           Else
               Me.JsonRetornoPagamento_Ptc = Me.SetStringAsString(Value)
           End If
       End Set
   End Property
    Public Overridable Property s_DataCalculo_Ptc As String
       Get
           If Me.IsColumnNull("DataCalculo_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.DataCalculo_Ptc, "DataCalculo_Ptc")
               Return Me.GetDateTimeAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("DataCalculo_Ptc")
           Else
               Me.DataCalculo_Ptc = Me.SetDateTimeAsString(Value)
           End If
       End Set
   End Property
    ''' <summary>
    ''' This is the only column here that converts through the Boolean helpers. Both reads and
    ''' writes depend on the text form GetBooleanAsString and SetBooleanAsString use.
    ''' </summary>
    Public Overridable Property s_TipoTransacao_Ptc As String
       Get
           If Me.IsColumnNull("TipoTransacao_Ptc") Then
               Return String.Empty
           Else
               Dim field As UAUADODB.Field = Me.GetField(fields.TipoTransacao_Ptc, "TipoTransacao_Ptc")
               Return Me.GetBooleanAsString(field)
           End If
       End Get
       Set(Value As String)
           If String.Empty = Value Then
               Me.SetColumnNull("TipoTransacao_Ptc")
           Else
               Me.TipoTransacao_Ptc = Me.SetBooleanAsString(Value)
           End If
       End Set
   End Property
    #End Region

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' The clause is created once and cached in _whereClause. Every access then returns the same
    ''' object bound to this entity, so conditions added through it build up across calls.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' This uses the same lazy caching as Where, so every access shares one AggregateClause
    ''' instance for this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Persistence"

   ''' <summary>
   ''' The column list and the ? placeholders come from the same parameter list CreateParameters
   ''' fills, so they stay in step. ADO binds ? markers by position, which makes the order of that
   ''' list significant.
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As UAUADODB.Command
       Dim cmd As New UAUADODB.Command
    Dim sColumns As New StringBuilder
    Dim sValues As New StringBuilder
    cmd.CommandType = CommandTypeEnum.adCmdText
    Me.CreateParameters(cmd)
       For Each param As UAUADODB.Parameter In cmd.Parameters
           ' Id_Ptc is left out of the column and value lists so the identity column is not
           ' inserted. Its parameter still stays in the collection, in last place.
           If param.Name <> Parameters.Id_Ptc.Name Then
               sColumns.Append("[")
               ' Any "@" is removed from the parameter name to form the bracketed column name, so
               ' a parameter named "@Txid_Ptc" becomes [Txid_Ptc].
               sColumns.Append(param.Name.Replace("@", ""))
               sColumns.Append("],")
               sValues.Append("?,")
           End If
       Next
       Dim p As New UAUADODB.Parameter
       ' The key parameter is switched to output so that, after execution, it holds the value
       ' SCOPE_IDENTITY returns.
       cmd.Parameters.Item(Parameters.Id_Ptc.Name).Direction = ParameterDirectionEnum.adParamOutput
       ' ToString(0, Length - 1) trims the trailing comma from each list. With the 31 non-key
       ' parameters, that gives 31 columns and 31 ? markers. A final ? follows for SELECT, which
       ' binds to Id_Ptc only because Id_Ptc is appended last.
       cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sColumns.ToString(0, (sColumns.Length - 1)), sValues.ToString(0, (sValues.Length - 1)), "?"})
       Return cmd
   End Function

   ''' <summary>
   ''' The update reuses the same full parameter set, Id_Ptc included. The SQL text comes from
   ''' GetSQLUpdate, built from that collection, so it must agree with the order in
   ''' CreateParameters.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
       Dim cmd As New UAUADODB.Command
       cmd.CommandType = CommandTypeEnum.adCmdText
       Me.CreateParameters(cmd)
       cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
       Return cmd
   End Function

   ''' <summary>
   ''' The delete needs only the key, so Id_Ptc is its one parameter. Its text is the output of
   ''' CriaDeclaracaoParametros for that parameter, followed by a DELETE restricted by
   ''' GetWherePrimaryKey.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
       Dim StrSQL As New StringBuilder
       Dim cmd As New UAUADODB.Command
       cmd.CommandType = CommandTypeEnum.adCmdText
       cmd.Parameters.Append(Parameters.Id_Ptc)
       cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
       cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
       Return cmd
   End Function

   ''' <summary>
   ''' The append order here sets the positional binding for both insert and update. A new column's
   ''' parameter must go before Id_Ptc, because the insert relies on the key being the last
   ''' parameter.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
       cmd.Parameters.Append(Parameters.Txid_Ptc)
       cmd.Parameters.Append(Parameters.NumRevisao_Ptc)
       cmd.Parameters.Append(Parameters.EmpresaPixEmissor_ptc)
       cmd.Parameters.Append(Parameters.BancoPixEmissor_ptc)
       cmd.Parameters.Append(Parameters.ContaPixEmissor_ptc)
       cmd.Parameters.Append(Parameters.ChavePixEmissor_ptc)
       cmd.Parameters.Append(Parameters.UsrCad_ptc)
       cmd.Parameters.Append(Parameters.DataCriacao_ptc)
       cmd.Parameters.Append(Parameters.StatusPixCob_Ptc)
       cmd.Parameters.Append(Parameters.UrlPayloadLocation_Ptc)
       cmd.Parameters.Append(Parameters.JsonRegistro_Ptc)
       cmd.Parameters.Append(Parameters.Endtoendid_Ptc)
       cmd.Parameters.Append(Parameters.ValorPago_Ptc)
       cmd.Parameters.Append(Parameters.DataHoraPagamento_Ptc)
       cmd.Parameters.Append(Parameters.InfoPagador_Ptc)
       cmd.Parameters.Append(Parameters.CpfCnpjPagador_Ptc)
       cmd.Parameters.Append(Parameters.NomePagador_Ptc)
       cmd.Parameters.Append(Parameters.DataCancelamento_Ptc)
       cmd.Parameters.Append(Parameters.UsrCancelamento_Ptc)
       cmd.Parameters.Append(Parameters.DataVencimento_Ptc)
       cmd.Parameters.Append(Parameters.ExpiracaoSegundos_Ptc)
       cmd.Parameters.Append(Parameters.ClienteVen_Ptc)
       cmd.Parameters.Append(Parameters.DataCriacaoShort_Ptc)
       cmd.Parameters.Append(Parameters.QRCodeBase64_Ptc)
       cmd.Parameters.Append(Parameters.ValorTotalCob_Ptc)
       cmd.Parameters.Append(Parameters.NumPadraoCob_Ptc)
       cmd.Parameters.Append(Parameters.DescricaoInfoAdicionais_Ptc)
       cmd.Parameters.Append(Parameters.PixCopiaCola_Ptc)
       cmd.Parameters.Append(Parameters.JsonRetornoPagamento_Ptc)
       cmd.Parameters.Append(Parameters.DataCalculo_Ptc)
       cmd.Parameters.Append(Parameters.TipoTransacao_Ptc)
       ' The key must stay last: the trailing SELECT ? = SCOPE_IDENTITY() placeholder in the
       ' insert binds to the final parameter.
       cmd.Parameters.Append(Parameters.Id_Ptc)
   End Sub

   ''' <summary>
   ''' The key and identity are the same single column, Id_Ptc, which is also the column
   ''' GetInsertCommand leaves out and reads back.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
       Return New String() {"Id_Ptc"}
   End Function

   ''' <summary>
   ''' The column named here must match Parameters.Id_Ptc, which the insert marks as output to
   ''' receive the generated value.
   ''' </summary>
   Protected Overrides Function GetIdentityField() As String
       Return "Id_Ptc"
   End Function
#End Region

#Region "Fill Registry"
   ''' <summary>
   ''' This positions the cursor on the zero-based row Index by rewinding and then stepping forward,
   ''' so each call costs up to RowCount - 1 moves whatever the current row is.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)
       ' When Index is at or past the end, MoveNext is called RowCount - 1 times. With RowCount 5
       ' and Index 9, that is four moves starting from the first row.
       If Index >= MyBase.RowCount Then
           Rewind()
           ' With RowCount 0, an Index of 0 takes this branch. The range 0 To -2 is empty, so only
           ' Rewind runs.
           For ndx As Integer = 0 To MyBase.RowCount - 2
               MoveNext()
           Next
       ElseIf Index <= 0 Then
           ' Zero and negative indexes both land on the first row, with no exception.
           Rewind()
       Else
           Rewind()
           ' Index 3 runs MoveNext for ndx 0, 1 and 2, which leaves the cursor on the fourth row.
           For ndx As Integer = 0 To Index - 1
               MoveNext()
           Next
       End If
   End Sub

#End Region

#Region "Region Joins"
   ''' <summary>
   ''' The proxy is created and handed to Query.SetJoins only on first access. Later calls return
   ''' that same registered instance, so joins added through it reach the query.
   ''' </summary>
   Public ReadOnly Property Joins() As JoinsProxy
       Get
           If _joins Is Nothing Then
               _joins = New JoinsProxy
               MyBase.Query.SetJoins(_joins)
           End If
           Return _joins
       End Get
   End Property

#End Region

#Region "Region Validação"

   ''' <summary>
   ''' Validation currently runs only the required-field check. The bare Throw rethrows its
   ''' exception with the original stack trace.
   ''' </summary>
   Private Sub ValidaDados(objPixTransacaoCobInfo As PixTransacaoCobInfo)
       Try
           ValidaDadosNotNull(objPixTransacaoCobInfo)

       Catch ex As Exception
           Throw
       End Try

   End Sub

   Private Sub ValidaDELETE(ByVal Id_Ptc As Long)

   End Sub

   ''' <summary>
   ''' Missing fields are collected into one comma-terminated list rather than failing at the first
   ''' one. For example, if Txid_Ptc and UsrCad_ptc are Nothing, the list is "Txid_Ptc,UsrCad_ptc,".
   ''' Reference-typed fields count as missing when they are Nothing.
   ''' </summary>
   Private Sub ValidaDadosNotNull(objPixTransacaoCobInfo As PixTransacaoCobInfo)
       Dim sDadosNotNull As String = ""
       Try
           If objPixTransacaoCobInfo.Txid_Ptc Is Nothing Then sDadosNotNull += "Txid_Ptc,"
           If objPixTransacaoCobInfo.ContaPixEmissor_ptc Is Nothing Then sDadosNotNull += "ContaPixEmissor_ptc,"
           If objPixTransacaoCobInfo.ChavePixEmissor_ptc Is Nothing Then sDadosNotNull += "ChavePixEmissor_ptc,"
           If objPixTransacaoCobInfo.UsrCad_ptc Is Nothing Then sDadosNotNull += "UsrCad_ptc,"
           ' The date fields are not checked for Nothing. Each is compared with the literal shown,
           ' under VB's conversion rules for comparing a value with a string, and counts as
           ' missing when they are equal.
           If objPixTransacaoCobInfo.DataCriacao_ptc = "#12:00:00 AM#" Then sDadosNotNull += "DataCriacao_ptc,"
           If objPixTransacaoCobInfo.JsonRegistro_Ptc Is Nothing Then sDadosNotNull += "JsonRegistro_Ptc,"
           If objPixTransacaoCobInfo.DataVencimento_Ptc = "#12:00:00 AM#" Then sDadosNotNull += "DataVencimento_Ptc,"
           If objPixTransacaoCobInfo.DataCriacaoShort_Ptc = "#12:00:00 AM#" Then sDadosNotNull += "DataCriacaoShort_Ptc,"
           If objPixTransacaoCobInfo.DataCalculo_Ptc = "#12:00:00 AM#" Then sDadosNotNull += "DataCalculo_Ptc,"

           ' The check throws only after every field has been checked. The exception carries the
           ' whole list, trailing comma included, as its second argument.
           If sDadosNotNull <> "" Then
               Throw New ExceptionValoresInvalidos("", sDadosNotNull)
           End If
       Catch ex As Exception
           Throw
       End Try
   End Sub
#End Region

End Class
