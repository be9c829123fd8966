' Manages database access through the UAUADODB library: it finds connection settings, opens
' connections and keeps one shared connection in CacheConnectionString._cnuau, read through the
' Cnuau property. Connection settings come from the UauBD.ini file, from the app settings'
' connection string, or from the caches CacheStringConexao and StringConexaoUAU, and once a cache
' is filled it wins over every other source. The main path is OPENSqlConnection or
' OPENSqlConnectionADONET, then GetConnectionStringUAU, then BuscaConnStringUauBD or
' BuscaConnStringAppSettings, then CarregarStringConexao and BuscaCaminhoUAUBD. A separate group
' maps SqlDbType, System.Type and DataTypeEnum to SQL type names, which are used to write
' DECLARE/SET text for "?" parameters. The module also fills DataTables from ADO recordsets.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Reflection
Imports Talledex.UAU.Helpers.Sistema
Imports System.Text
Imports System.Data.SqlClient
Imports System.Configuration

Namespace UAU.DAL
Public Module UAUADODBUtil

#Region "[PROPRIEDADES]"

    ''' <summary>
    ''' Only read in this module: when it is non-empty and the shared connection is open,
    ''' OPENSqlConnection builds a new connection from the shared connection's credentials instead
    ''' of from the configuration.
    ''' </summary>
    Public SenhaRoleUAU As String = ""

    ''' <summary>
    ''' Conexão sql
    ''' </summary>
    Private _cnuau As Connection

#End Region

#Region "[FUNÇÕES]"

    ''' <summary>
    ''' Returns True when no shared connection is stored, when it is not open, or when a trivial
    ''' query on it fails. Each call that gets past the first check makes a round trip to the
    ''' server.
    ''' </summary>
    Public Function IsCnUauNothing() As Boolean
        'testa conexão
        Dim resultado As Boolean

        If (CacheConnectionString._cnuau Is Nothing) Then
            resultado = True
        Else
            Try
                If (Cnuau.State = ObjectStateEnum.adStateOpen) Then
                    ' A connection can report adStateOpen after the server side has dropped it, so
                    ' a real statement is run. Any exception it raises lands in the Catch and is
                    ' reported as True.
                    Cnuau.Execute("SELECT 1 + 1")
                    resultado = False
                Else
                    resultado = True
                End If
            Catch
                resultado = True
            End Try
        End If

        Return resultado
    End Function

#End Region

#Region "[PROPRIEDADES]"

    ''' <summary>
    ''' The getter returns Nothing when nothing is stored. The setter replaces the shared connection
    ''' without locking and without closing the previous one.
    ''' </summary>
    Public Property Cnuau As Connection
        Get
            Dim conexao As Connection
            If (CacheConnectionString._cnuau IsNot Nothing) Then
                ' The lock is taken on the connection object itself, not on the field, and the
                ' null check happens before the lock.
                SyncLock CacheConnectionString._cnuau
                    conexao = CacheConnectionString._cnuau
                End SyncLock
            Else
                conexao = Nothing
            End If
            Return conexao
        End Get
        Set(value As Connection)
            CacheConnectionString._cnuau = value
        End Set
    End Property

#End Region

#Region "[FUNÇÕES]"

    ''' <summary>
    ''' Size and Precision both take Precisao. For example, Precisao 18 and Escala 2 give Size 18,
    ''' Precision 18 and NumericScale 2, which CriaDeclaracaoSqlParameter writes as NUMERIC(18,2)
    ''' when the type is adNumeric or adDecimal.
    ''' </summary>
    Public Function CriaADODBAParameter(ByVal Nome As String, _
                                        ByVal Tipo As DataTypeEnum, _
                                        ByVal Precisao As Integer, _
                                        ByVal Escala As Short) _
                                        As UAUADODB.Parameter

        Dim prm As New UAUADODB.Parameter
        prm.Name = Nome
        prm.Type = Tipo
        prm.Size = Precisao
        prm.Precision = Precisao
        prm.NumericScale = Escala

        Return prm

    End Function

    ''' <summary>
    ''' Cria um objeto ADODB.Parameter preenchido
    ''' </summary>
    ''' <param name="Nome">Nome do Parametro</param>
    ''' <param name="Tipo">Tipo</param>
    ''' <param name="Tamanho">caracteres para colunas char varchar ou precição para decimal.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriaADODBAParameter(ByVal Nome As String, _
                                        ByVal Tipo As Data.SqlDbType, _
                                        Optional ByVal Tamanho As Integer = 0) _
                                        As UAUADODB.Parameter

        Dim prm As New UAUADODB.Parameter
        prm.Name = Nome
        ' The mapping throws for SqlDbType values it does not list, so this overload throws too.
        ' Precision stays 0, and CriaDeclaracaoSqlParameter later falls back to Size:
        ' SqlDbType.Decimal with Tamanho 10 becomes adDecimal and is declared NUMERIC(10,0).
        prm.Type = ADONETSqlDbType_TO_ADODBDataTypeEnum(Tipo)
        prm.Size = Tamanho

        Return prm
    End Function


    ''' <summary>
    ''' Para comando do tipo SQL com parametros é necessário substituir a ? pelo Name do parametro e usar esta função para cria os DECLARES dos parametros
    ''' </summary>
    ''' <param name="PArams"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriaDeclaracaoParametros(ByVal PArams As UAUADODB.Parameters) As String
        ' Each parameter's DECLARE/SET pair is joined with ";" in collection order. Since every
        ' pair ends in "?", the placeholders appear in the same order as the parameters, which
        ' matches ADO's positional binding. An empty collection gives "".
        Dim Dec As String = ""
        Try
            For Each prm As UAUADODB.Parameter In PArams
                Dec += CriaDeclaracaoSqlParameter(prm) & ";"
            Next

            Return Dec
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Para comando do tipo SQL com parametros é necessário substituir a ? pelo Name do parametro e usar esta função para cria os DECLARES dos parametros
    ''' </summary>
    ''' <param name="Cmd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriaDeclaracaoParametros(ByVal Cmd As UAUADODB.Command) As String
        Return CriaDeclaracaoParametros(Cmd.Parameters)
    End Function

    ''' <summary>
    ''' Each entry may hold the Parameter in its key or its value, and the key is checked first. Any
    ''' entry with neither makes the whole call throw, so no partial text is returned. The
    ''' dictionary's own enumeration order decides the order of the "?" placeholders.
    ''' </summary>
    Public Function CriaDeclaracaoParametros(ByVal ListaParams As IDictionary) As String
        Dim Dec As String = ""
        Try

            For Each obj As Object In ListaParams
                Dim prText As DictionaryEntry = CType(obj, DictionaryEntry)

                If TypeOf prText.Key Is ParameterClass Then
                    Dec += CriaDeclaracaoSqlParameter(prText.Key) & ";"
                ElseIf TypeOf prText.Value Is ParameterClass Then
                    Dec += CriaDeclaracaoSqlParameter(prText.Value) & ";"
                Else
                    Throw New Exception("O objeto IDictionary passado como parametro não possui todos os itens preenchidos com um objeto UAUADODB.Parameter.")
                End If
            Next
            Return Dec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Para comando do tipo SQL com parametros é necessário igualar a ? pelo Name do parametro e usar esta função para cria os DECLARES dos parametros
    ''' </summary>
    ''' <param name="Param"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriaDeclaracaoSqlParameter(ByVal Param As UAUADODB.Parameter) As String
        Try
            ' Param.Name is used verbatim, so it must already carry the "@" that T-SQL variables
            ' need. For example, a parameter "@nome" of type adVarChar with Size 50 gives "DECLARE
            ' @nome VARCHAR(50);Set @nome =?".
            Dim Dec As String = "DECLARE " & Param.Name
            ' Types that AdodbDAtaTypeTOSQLType does not list give "", which leaves the
            ' declaration without a type.
            Dec &= " " & AdodbDAtaTypeTOSQLType(Param.Type).Trim

            Select Case Param.Type
                Case DataTypeEnum.adChar, DataTypeEnum.adVarChar
                    ' Size is written as the length as it stands, with no check of its range.
                    Dec &= "(" & Param.Size & ")"

                Case DataTypeEnum.adBinary
                    ' A Size of 0 leaves plain BINARY, which SQL Server treats as length 1.
                    If Param.Size > 0 Then Dec &= "(" & Param.Size & ")"

                Case DataTypeEnum.adNumeric, DataTypeEnum.adDecimal
                    ' This writes back into the caller's Parameter object. A numeric parameter
                    ' with Precision 0, Size 12 and NumericScale 2 ends with Precision 12 and is
                    ' declared NUMERIC(12,2).
                    If (Param.Precision = 0) Then Param.Precision = Param.Size
                    Dec &= "(" & Param.Precision & "," & Param.NumericScale & ")"

            End Select

            ' Dec always starts with "DECLARE" at this point, so the Set clause is appended in
            ' every case.
            If Dec <> "" Then Dec &= ";Set " & Param.Name & " =?"

            Return Dec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Mapeia o System.Data.SqlDbType e um System.Data.SqlTypes para ADODB.DataTypeEnum
    ''' </summary>
    ''' <param name="TipoOrigem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NetSQlDbTypeTOAdodbSqlType(ByVal TipoOrigem As Data.SqlDbType) As DataTypeEnum
        ' The match is on the enum member's name text, not on its value. Decimal maps to
        ' adCurrency here, while ADONETSqlDbType_TO_ADODBDataTypeEnum maps it to adDecimal.
        ' Unlisted names such as NVarChar, Money or UniqueIdentifier fall through to adVarChar
        ' instead of throwing.
        Select Case System.Enum.GetName(TipoOrigem.GetType, TipoOrigem)
            Case "Bit"
                Return DataTypeEnum.adBoolean
            Case "TinyInt"
                Return DataTypeEnum.adUnsignedTinyInt
            Case "Char"
                Return DataTypeEnum.adChar
            Case "DateTime"
                Return DataTypeEnum.adDate
            Case "Decimal"
                Return DataTypeEnum.adCurrency
            Case "Float"
                Return DataTypeEnum.adDouble
            Case "SmallInt"
                Return DataTypeEnum.adSmallInt
            Case "Int"
                Return DataTypeEnum.adInteger
            Case "BigInt"
                Return DataTypeEnum.adBigInt
            Case "System.Data.SqlTypes.SByte"
                Return DataTypeEnum.adTinyInt
            Case "Real"
                Return DataTypeEnum.adSingle
            Case "System.Data.SqlTypes.UInt16"
                Return DataTypeEnum.adUnsignedSmallInt
            Case "System.Data.SqlTypes.Uint32"
                Return DataTypeEnum.adUnsignedInt
            Case "System.Data.SqlTypes.Uint64"
                Return DataTypeEnum.adUnsignedBigInt
            Case "Text"
                Return DataTypeEnum.adLongVarChar
            Case "VarChar"
                Return DataTypeEnum.adVarChar
            Case Else
                Return DataTypeEnum.adVarChar  'nvarchar
        End Select
    End Function


    ''' <summary>
    ''' Transforma os tipos do framework .net em tipos aceitos pelo AdoDB
    ''' </summary>
    ''' <param name="TipoOrigem">Propriedade Value.GetType</param>
    ''' <returns>DataTypeEnum</returns>
    ''' <remarks></remarks>
    Public Function SystemTypeToAdoDBType(ByVal TipoOrigem As System.Type) As DataTypeEnum

        ' The match is on the runtime type's FullName. A Nullable type has a FullName starting
        ' with "System.Nullable`1" and so falls through to adVarChar. A Decimal value becomes
        ' adCurrency, which the declaration builder writes as MONEY, and a Byte becomes
        ' adUnsignedTinyInt, which it writes as SMALLINT.
        Select Case TipoOrigem.FullName
            Case "System.Boolean"
                Return DataTypeEnum.adBoolean
            Case "System.Byte"
                Return DataTypeEnum.adUnsignedTinyInt
            Case "System.Char"
                Return DataTypeEnum.adChar
            Case "System.DateTime"
                Return DataTypeEnum.adDate
            Case "System.Decimal"
                Return DataTypeEnum.adCurrency
            Case "System.Double"
                Return DataTypeEnum.adDouble
            Case "System.Int16"
                Return DataTypeEnum.adSmallInt
            Case "System.Int32", "System.Data.SqlTypes.SqlInt32"
                Return DataTypeEnum.adInteger
            Case "System.Int64"
                Return DataTypeEnum.adBigInt
            Case "System.SByte"
                Return DataTypeEnum.adTinyInt
            Case "System.Single"
                Return DataTypeEnum.adSingle
            Case "System.UInt16"
                Return DataTypeEnum.adUnsignedSmallInt
            Case "System.UInt32"
                Return DataTypeEnum.adUnsignedInt
            Case "System.UInt64"
                Return DataTypeEnum.adUnsignedBigInt
            Case "System.Data.SqlTypes.Text"
                Return DataTypeEnum.adLongVarChar

            Case "System.String"
                Return DataTypeEnum.adVarChar

            Case Else
                Return DataTypeEnum.adVarChar  'nvarchar
        End Select
    End Function

    ''' <summary>
    ''' The conversion is chosen by TipoOrigem, not by the value's own type. CInt rounds to even, so
    ''' 2.5 gives 2 and 3.5 gives 4. Text that is not numeric throws InvalidCastException. Every
    ''' other type is returned unchanged.
    ''' </summary>
    Public Function SystemTypeToAdoDBTypeCompatible(ByVal TipoOrigem As System.Type, ByVal value As Object) As Object

        Select Case TipoOrigem.FullName

            Case "System.Int32" ' int
                value = CInt(value)
                Return value

            Case "System.Int64" ' bigint
                value = CLng(value)
                Return value

            Case Else
                Return value
        End Select

    End Function

    ''' <summary>
    ''' esse tipo de parametro pode ser usado com SQLParameter
    ''' </summary>
    ''' <param name="TipoOrigem"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ADONETSqlDbType_TO_ADODBDataTypeEnum(ByVal TipoOrigem As Data.SqlDbType) As DataTypeEnum

        ' The match is on the enum value. NChar and NVarChar map to the non-Unicode adChar and
        ' adVarChar, so their declarations read CHAR and VARCHAR. NText becomes adVarWChar,
        ' written as NTEXT, and Image becomes adVarBinary, written as VARBINARY(MAX). Any other
        ' value, for example UniqueIdentifier or Real, throws.
        Select Case TipoOrigem
            Case Data.SqlDbType.Bit
                Return DataTypeEnum.adBoolean
            Case Data.SqlDbType.TinyInt
                Return DataTypeEnum.adTinyInt
            Case Data.SqlDbType.NChar, Data.SqlDbType.Char
                Return DataTypeEnum.adChar
            Case Data.SqlDbType.DateTime
                Return DataTypeEnum.adDBTimeStamp
            Case Data.SqlDbType.Money
                Return DataTypeEnum.adCurrency
            Case Data.SqlDbType.Decimal
                Return DataTypeEnum.adDecimal
            Case Data.SqlDbType.Float
                Return DataTypeEnum.adDouble
            Case Data.SqlDbType.SmallInt
                Return DataTypeEnum.adSmallInt
            Case Data.SqlDbType.Int
                Return DataTypeEnum.adInteger
            Case Data.SqlDbType.BigInt
                Return DataTypeEnum.adBigInt
            Case Data.SqlDbType.NText
                Return DataTypeEnum.adVarWChar 'ntext
            Case Data.SqlDbType.NVarChar, Data.SqlDbType.VarChar
                Return DataTypeEnum.adVarChar 'nvarchar
            Case Data.SqlDbType.Binary
                Return DataTypeEnum.adBinary

            Case Data.SqlDbType.Image, Data.SqlDbType.VarBinary
                Return DataTypeEnum.adVarBinary

            Case Data.SqlDbType.Text
                Return DataTypeEnum.adLongVarChar
            Case Else
                Throw New Exception("tipo não mapeado")
        End Select
    End Function

    ''' <summary>
    ''' Esse valores podem ser usados na criação da declaração de parametros
    ''' </summary>
    ''' <param name="Tipo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AdodbDAtaTypeTOSQLType(ByVal Tipo As DataTypeEnum) As String
        ' Returns "" for every type not listed, for example adVarNumeric, adDBTime or
        ' adUnsignedInt. adSingle and adDouble both become FLOAT. The (MAX) types carry their
        ' length in the name because CriaDeclaracaoSqlParameter adds a length only for char,
        ' varchar, binary and numeric types.
        Dim DecParam As String = ""

        Select Case Tipo
            Case DataTypeEnum.adBigInt
                DecParam = "BIGINT"
            Case DataTypeEnum.adBinary
                DecParam = "BINARY"
            Case DataTypeEnum.adBoolean
                DecParam = "BIT"
            Case DataTypeEnum.adChar
                DecParam = "CHAR"
            Case DataTypeEnum.adCurrency
                DecParam = "MONEY"
            Case DataTypeEnum.adDBTimeStamp, DataTypeEnum.adDate, DataTypeEnum.adDBDate
                DecParam = "DATETIME"
            Case DataTypeEnum.adDouble
                DecParam = "FLOAT"
            Case DataTypeEnum.adGUID
                DecParam = "uniqueidentifier"
            Case DataTypeEnum.adInteger
                DecParam = "INT" 'adInteger     3       4 bytes
            Case DataTypeEnum.adLongVarBinary
                DecParam = "IMAGE"
            Case DataTypeEnum.adNumeric, DataTypeEnum.adDecimal
                DecParam = "NUMERIC"
            Case DataTypeEnum.adSingle
                DecParam = "FLOAT"
            Case DataTypeEnum.adSmallInt, DataTypeEnum.adUnsignedTinyInt
                DecParam = "SMALLINT"
            Case DataTypeEnum.adTinyInt
                DecParam = "TINYINT"
            Case DataTypeEnum.adVarChar
                DecParam = "VARCHAR"

            Case DataTypeEnum.adLongVarWChar, DataTypeEnum.adVarWChar
                DecParam = "NTEXT"

            Case DataTypeEnum.adWChar
                DecParam = "NCHAR"

            Case DataTypeEnum.adLongVarChar
                DecParam = "VARCHAR(MAX)"
            Case DataTypeEnum.adVarBinary
                DecParam = "VARBINARY(MAX)"

        End Select
        Return DecParam
    End Function

    ''' <summary>
    ''' Obtem a variável de conexão com o banco de dados.
    ''' Retorna uma conexao existente, ou cria uma nova conexão.
    ''' Também aplica parametros de conexao antes de retornar.
    ''' </summary>
    ''' <param name="cn"></param>
    ''' <param name="UAUSVR">Caso True, obtem conexão a partir do UAUSVR.EXE</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OPENSqlConnection(ByVal cn As Connection, Optional ByVal UAUSVR As Boolean = False, Optional novaConexao As Boolean = False) As Connection
        Try
            Dim ConnStr As String = ""

            ' There are three paths. If the shared connection is open and no new one is asked for,
            ' it is returned and cn is ignored. If it is open and SenhaRoleUAU is set, cn is built
            ' from its properties. Otherwise a connection string comes from
            ' GetConnectionStringUAU. cn is passed ByVal, so callers must use the return value.
            If ((Not Cnuau Is Nothing) AndAlso Cnuau.State = ObjectStateEnum.adStateOpen AndAlso novaConexao = False) Then
                cn = Cnuau
            Else
                Dim SenhaRole As String = ""
                ' This path is reached when novaConexao is True, or when the shared connection is
                ' open while the first condition failed. It copies server, catalog, user and
                ' password from the shared connection.
                If (Not Cnuau Is Nothing) AndAlso (Cnuau.State = ObjectStateEnum.adStateOpen) AndAlso SenhaRoleUAU <> "" Then
                    cn.Provider = "sqloledb"
                    cn.Properties("Data Source").Value = Cnuau.Properties("Data Source").Value
                    cn.Properties("Initial Catalog").Value = Cnuau.Properties("Initial Catalog").Value
                    cn.Properties("User ID").Value = Cnuau.Properties("User ID").Value
                    cn.Properties("Password").Value = Cnuau.Properties("Password").Value
                    ' A value of -2 turns off OLE DB session pooling for this connection, so
                    ' closing it ends the session.
                    cn.Properties("OLE DB Services").Value = -2

                    SenhaRole = SenhaRoleUAU
                Else
                    ' Gera a string de connection
                    ConnStr = GetConnectionStringUAU(SenhaRole, UAUSVR)
                    ' The string is assigned only to a closed connection, because an open one
                    ' keeps its own. cn must not be Nothing, since it is dereferenced right after
                    ' this block.
                    If (Not cn Is Nothing) Then
                        If (cn.State = ObjectStateEnum.adStateClosed) Then
                            cn.ConnectionString = ConnStr
                        End If
                    End If

                End If

                ' Recordsets opened through this connection default to client-side cursors.
                cn.CursorLocation = CursorLocationEnum.adUseClient

                ' Only a connection opened here gets the language and date-format settings. A
                ' connection that was already open is left with the session settings it had.
                If cn.State = UAUADODB.ObjectStateEnum.adStateClosed Then
                    Try
                        cn.Open()
                    Catch ex As System.ApplicationException
                        ' Only ApplicationException gets this message prefix. Other exception
                        ' types reach the outer Catch and are rethrown as they are.
                        Throw New Exception("Erro de conexão com o banco de dados!" & vbCrLf & ex.Message, ex)
                    End Try

                    ' Specify that the client calls for us in US English to avoid date format and number format conflicts between the client and SQL Server
                    Try
                        cn.Execute("SET LANGUAGE us_english ;SET DATEFORMAT mdy")
                    Catch ex As System.Exception
                        Throw ex
                    End Try
                End If
            End If

            ' The 210-second command timeout is applied on every path, including to the shared
            ' connection when it is returned.
            cn.CommandTimeout = 210
            Return cn

        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Always builds and opens a new connection from the given settings, and never reads or writes
    ''' the shared connection or the string caches.
    ''' </summary>
    Public Function OPENSqlConnection(stringUau As StringConnectionUau) As Connection
        Try
            Dim cn As New UAUADODB.Connection
            Dim ConnStr As String = ""
            Dim RoleSenha As String = stringUau.senhaBdUau

            Dim criptografia As New Utils.Criptografia

            ' These are the same two fixed keys that every DES decryption in this module uses.
            Dim KeyStd As String = "@(%JFU$&"
            Dim KeyUau As String = "Bo(#&%^$"
            Dim senha As String = RoleSenha

            ' An empty password and the fixed fallback password both end as the fallback. Any
            ' other value is decrypted, and a failed decryption also falls back to the fixed
            ' value.
            If (RoleSenha.Trim <> "") Then
                If (RoleSenha <> "123") Then
                    Try
                        senha = criptografia.DesCriptografaDES(RoleSenha, KeyStd, KeyUau)
                    Catch ex As System.Exception
                        senha = "123"
                    End Try
                End If
            Else
                senha = "123"
            End If

            ' An empty user name is replaced with the default user, and the change is written into
            ' stringUau itself.
            If (stringUau.usuarioBdUau.Trim.Equals("")) Then
                stringUau.usuarioBdUau = "usruau"
            End If

            cn.Provider = "sqloledb"
            cn.Properties("Data Source").Value = stringUau.servidorBdUau
            cn.Properties("Initial Catalog").Value = stringUau.nomeBdUau
            cn.Properties("User ID").Value = stringUau.usuarioBdUau
            cn.Properties("Password").Value = senha
            cn.Properties("OLE DB Services").Value = -2

            cn.CursorLocation = CursorLocationEnum.adUseClient

            ' cn was created a few lines above and is still closed, so this block always runs on
            ' this path.
            If cn.State = UAUADODB.ObjectStateEnum.adStateClosed Then
                Try
                    cn.Open()
                Catch ex As System.ApplicationException
                    Throw New Exception("Erro de conexão com o banco de dados!" & vbCrLf & ex.Message, ex)
                End Try

                ' Specify that the client calls for us in US English to avoid date format and number format conflicts between the client and SQL Server
                Try
                    cn.Execute("SET LANGUAGE us_english ;SET DATEFORMAT mdy")
                Catch ex As System.Exception
                    Throw ex
                End Try
            End If

            cn.CommandTimeout = 210
            Return cn

        Catch ex As System.Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Uma Provider=sqloledb; é sempre adicionada a conexao
    ''' </summary>
    ''' <param name="SenhaRole">A propriedade SenhaRole é utilizada quando é usad o uauSvr para não exeder a quantidade de objetos no ROT. No caso de codigo legado a senha virá do proprio DESKTOP</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetConnectionStringUAU(ByRef SenhaRole As String, Optional ByVal bolUAUSVR As Boolean = False, Optional ByVal usaPoolDeConexao As Boolean = False) As String
        ' When CacheStringConexao is non-empty it is returned at once, and SenhaRole is then left
        ' as the caller passed it. The app setting is compared with the enum's numeric values, so
        ' a setting of "1" selects the UauBD.ini path and "2" selects the UAUSvr path.
        Try
            If CacheConnectionString.CacheStringConexao <> "" Then Return CacheConnectionString.CacheStringConexao

            Dim passwordRole As String = ""
            Dim connectString As String = ConfigurationManager.AppSettings(BusinessEntity.connStringUtilizar)
            Dim connStringTmp As String = String.Empty

            UAUInfra.UAULogger.LogTrace("Conexao do UAU.Dal", "UAUBD INFORMAÇÃO", String.Format("Usa UauSvr:{0}", bolUAUSVR))
            If connectString = connStringUtilizar.UAUBD Then
                connStringTmp = BuscaConnStringUauBD(passwordRole, connStringUtilizar.UAUBD, usaPoolDeConexao)

            ElseIf (connectString = connStringUtilizar.UAUSVR Or bolUAUSVR) Then
                ' Reached when bolUAUSVR is True while the setting is "0". In that case the
                ' app-settings connection string is used even though the UAUSvr route was
                ' requested.
                If (String.IsNullOrEmpty(connectString) = False AndAlso connectString = connStringUtilizar.AppSetting) Then
                    connStringTmp = BuscaConnStringAppSettings(passwordRole)
                Else
                    connStringTmp = BuscaConnStringUauBD(passwordRole, connStringUtilizar.UAUSVR, usaPoolDeConexao)
                End If
            Else
                ' This branch covers a setting of "0", "3" or any other value that is neither
                ' UAUBD nor UAUSVR, when bolUAUSVR is False.
                connStringTmp = BuscaConnStringAppSettings(passwordRole)

                If (String.IsNullOrEmpty(connStringTmp.Trim)) Then
                    ' The recursion runs with bolUAUSVR and pooling both True. With setting "0" it
                    ' reaches the app settings again, gets "" again, and the check below throws.
                    ' With any other value it reads UauBD.ini through the UAUSvr path and, because
                    ' pooling is True, adds no OLE DB Services clause.
                    connStringTmp = GetConnectionStringUAU(passwordRole, True, True)

                    ' In this module, only this fallback fills CacheStringConexao. The other
                    ' branches leave it empty, so they rebuild the string on every call.
                    CacheConnectionString.CacheStringConexao = connStringTmp

                    If (String.IsNullOrEmpty(connStringTmp.Trim)) Then
                        Throw New Exception("Perda de conexão com o Banco de Dados, nenhuma informação de conexão do banco de dados no arquivo .config.")
                    End If
                End If
            End If
            ' SenhaRole receives the role password that the chosen builder decrypted or set to its
            ' fallback.
            SenhaRole = passwordRole

            Return connStringTmp
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the configured connection string with its password segment decrypted, plus a User ID
    ''' and Provider segment when they are missing. The role password from the UauRolePass setting
    ''' comes back through StringSenhaRole. When the connection-string setting is missing, "" is
    ''' returned before StringSenhaRole is touched.
    ''' </summary>
    Private Function BuscaConnStringAppSettings(ByRef StringSenhaRole As String, Optional ByVal descriptografarSenha As Boolean = True) As String
        Dim connStringTmp As String = ""
        Try
            Dim ConnectString As String = ConfigurationManager.AppSettings(BusinessEntity.DefaultConnectionStringConfig)
            Dim passwordRole As String = If(ConfigurationManager.AppSettings(BusinessEntity.UauRolePass), "")

            Dim criptografia As New Utils.Criptografia

            Dim KeyStd As String = "@(%JFU$&"
            Dim KeyUau As String = "Bo(#&%^$"

            Dim userIdExiste As Boolean = False
            Dim providerExiste As Boolean = False

            If (String.IsNullOrEmpty(ConnectString)) Then
                Return ""
            End If
            ' Each ";" segment is copied in order. Only the password segment is rewritten, while
            ' the user id and provider segments are just noted as present.
            For Each columnConnString As String In ConnectString.Split(";")
                Dim columnConnStringLower As String = columnConnString.ToLower

                If (columnConnStringLower.Contains("password=")) Then

                    ' The contains check ignores case and position, but the slice assumes the
                    ' segment starts with the nine characters of the key. For example,
                    ' "Password=abc" yields "abc".
                    Dim passwordRoleOnFile As String = columnConnString.Substring("Password=".Length)

                    ' An empty password and the fixed fallback are kept as they are. When
                    ' descriptografarSenha is False, as BuscarConfigConexaoWebConfig passes, the
                    ' text stays encrypted. A failed decryption replaces the password with the
                    ' fixed fallback.
                    If (passwordRoleOnFile <> "" AndAlso passwordRoleOnFile <> "123") Then

                        Try
                            If descriptografarSenha Then

                                passwordRoleOnFile = criptografia.DesCriptografaDES(passwordRoleOnFile, KeyStd, KeyUau)

                            End If

                        Catch ex As System.Exception
                            passwordRoleOnFile = "123"
                        End Try


                    End If

                    ' The key is rewritten in lowercase whatever case it had in the setting.
                    columnConnString = "password=" & passwordRoleOnFile

                ElseIf (columnConnStringLower.Contains("user id=")) Then
                    userIdExiste = True
                ElseIf (columnConnStringLower.Contains("provider=")) Then
                    providerExiste = True
                End If

                ' A trailing ";" in the setting leaves an empty last segment, which still gets its
                ' own ";". For example, "Data Source=s;Password=x;" becomes "Data
                ' Source=s;password=x;;" at this point.
                connStringTmp &= columnConnString & ";"
            Next

            If Microsoft.VisualBasic.Right(connStringTmp, 2) = ";;" Then

                ' The test looks only at the end of the string, but Replace collapses every ";;"
                ' in it.
                connStringTmp = connStringTmp.Replace(";;", ";")

            End If


            ' The role password comes from its own setting, separate from the connection string.
            ' An empty setting gives the fixed role fallback. When the setting holds that fallback
            ' itself, StringSenhaRole is left as the caller passed it.
            If (passwordRole.Trim <> "") Then

                If (passwordRole <> "senha") Then

                    Try
                        StringSenhaRole = criptografia.DesCriptografaDES(passwordRole, KeyStd, KeyUau)

                    Catch ex As System.Exception
                        StringSenhaRole = "senha"
                    End Try

                End If

            Else
                StringSenhaRole = "senha"
            End If

            ' The defaults are appended at the end. "Data Source=s;Initial
            ' Catalog=db;Password=enc" becomes "Data Source=s;Initial
            ' Catalog=db;password=<decrypted>;User ID=<default user>;Provider=SqlOleDb;".
            If (userIdExiste = False) Then
                connStringTmp &= "User ID=usruau;"
            End If

            If (providerExiste = False) Then
                connStringTmp &= "Provider=SqlOleDb;"
            End If

            Return connStringTmp


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Parses the app-settings connection string into a StringConnectionUau and leaves its password
    ''' still encrypted, because decryption is turned off in the call below. caminhoDll receives the
    ''' decrypted role password that BuscaConnStringAppSettings hands back, and it becomes
    ''' roleBdUau.
    ''' </summary>
    Public Function BuscarConfigConexaoWebConfig() As StringConnectionUau
        Try
            Dim info As New StringConnectionUau


            Dim caminhoDll As String = ""
            Dim ConnectString As String = BuscaConnStringAppSettings(caminhoDll, False)


            If String.IsNullOrEmpty(ConnectString) Then
                Throw New Exception("Não existe a configuração no WebConfig." & vbNewLine &
                 "- Certifique-se que existe uma UAUConnection no WebConfig." & vbNewLine &
                              "- Verifique se o usuário utilizado no IIS possui permissão de leitura do WebConfig.")
            End If
            For Each columnConnString As String In ConnectString.Split(";")

                ' Splitting on "=" and joining the rest again keeps values that contain "=":
                ' "Password=ab=c" gives "ab=c". Provider and maxpool keep only the text between
                ' the first and second "=".
                Dim conInfo As List(Of String) = columnConnString.Split("=").ToList

                ' Keys are trimmed and lowercased before they are matched.
                ' BuscaConnStringAppSettings has already appended User ID and Provider when they
                ' were missing, so those two fields are always filled. The empty segment after a
                ' trailing ";" falls into Case Else.
                Select Case conInfo(0).Trim.ToLower
                    Case "password"
                        conInfo.RemoveAt(0)
                        info.senhaBdUau = String.Join("=", conInfo.ToArray)
                    Case "user id"
                        conInfo.RemoveAt(0)
                        info.usuarioBdUau = String.Join("=", conInfo.ToArray)
                    Case "provider"
                        info.providerSqlServer = conInfo(1)
                    Case "data source"
                        conInfo.RemoveAt(0)
                        info.servidorBdUau = String.Join("=", conInfo.ToArray)
                    Case "initial catalog"
                        conInfo.RemoveAt(0)
                        info.nomeBdUau = String.Join("=", conInfo.ToArray)
                    Case "maxpool"
                        info.maxpool = conInfo(1)
                    Case Else
                        Continue For
                End Select
            Next

            If caminhoDll <> "" Then
                info.roleBdUau = caminhoDll
            End If

            Dim caminho As String = String.Empty
            ' An empty caminhoUauBd marks that these values came from the config and not from an
            ' ini file.
            info.caminhoUauBd = caminho
            If (info.servidorBdUau.Trim = "") Then
                Throw New Exception("Nome do Servidor está vazio no UauBD.ini")
            End If

            If (info.nomeBdUau.Trim = "") Then
                Throw New Exception("Nome do Banco de Dados está vazio no UauBD.ini")
            End If

            ' An empty provider defaults to SqlOleDB.
            If (info.providerSqlServer.Trim = "") Then
                info.providerSqlServer = "SqlOleDB"
            End If

            Return info
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' UAUBD reads the folder from the UauBDPath setting, and UAUSVR asks the ini helper using the
    ''' executing assembly's folder. AppSetting and NaoInformado return "". The alias names in
    ''' connStringUtilizar behave exactly like the member that shares their value.
    ''' </summary>
    Public Function BuscaCaminhoUAUBD(ByVal localCaminhoUAUBD As connStringUtilizar) As String
        Try
            Dim caminho As String = String.Empty
            Dim assem As Reflection.Assembly = Nothing
            If (localCaminhoUAUBD = connStringUtilizar.UAUBD) Then

                caminho = ConfigurationManager.AppSettings(BusinessEntity.UauBDPath)

            ElseIf (localCaminhoUAUBD = connStringUtilizar.UAUSVR) Then
                Dim manipula As New Utils.GerArquivosIni

                assem = Reflection.Assembly.GetExecutingAssembly()

                ' Cuts from the last backslash to the end: "C:\app\bin\X.dll" gives "C:\app\bin".
                Dim caminhoDll As String = assem.Location.Remove(assem.Location.LastIndexOf("\"), assem.Location.Length - assem.Location.LastIndexOf("\"))
                caminho = manipula.LErCaminhoDoUAUSvr(caminhoDll)

            End If

            If String.IsNullOrWhiteSpace(caminho) Then
                Dim msgErro As New StringBuilder
                msgErro.AppendLine("O caminho do arquivo do uau ficou vazio")
                msgErro.AppendLine(String.Format("Tipo = {0}", localCaminhoUAUBD.ToString))
                msgErro.AppendLine(String.Format("UAUBDPath = {0}", ConfigurationManager.AppSettings(BusinessEntity.UauBDPath)))

                If (assem IsNot Nothing) Then
                    msgErro.AppendLine(String.Format("Assembly local = {0}", assem.Location.Remove(assem.Location.LastIndexOf("\"), assem.Location.Length - assem.Location.LastIndexOf("\"))))
                End If
            End If

            Return caminho
        Catch ex As Exception
            ' Any failure is rethrown with this method's name before its message. The original
            ' exception is not attached as the inner exception.
            Throw New Exception("BuscaCaminhoUAUBD: " + ex.Message)
        End Try

    End Function


    ''' <summary>
    ''' Builds an OLE DB connection string from UauBD.ini values, decrypting the database password
    ''' and the role password with the fixed keys. The decrypted role password is returned through
    ''' StringSenhaRole.
    ''' </summary>
    Private Function BuscaConnStringUauBD(ByRef StringSenhaRole As String, Optional ByVal LocalCaminhoUAUBD As connStringUtilizar = connStringUtilizar.UAUBD,
                                          Optional ByVal usaPoolDeConexao As Boolean = False) As String
        Try

            Dim myDataSource, myInitialCatalog, myProvider, myPassword, passwordRole, myUsername, maxpool, caminhoUauBd As String

            ' LocalCaminhoUAUBD matters only on the first load. Once StringConexaoCache is filled,
            ' the cached settings come back whatever source is asked for.
            Dim info As StringConnectionUau = CarregarStringConexao(LocalCaminhoUAUBD)

            myDataSource = info.servidorBdUau
            myInitialCatalog = info.nomeBdUau
            myProvider = info.providerSqlServer
            myPassword = info.senhaBdUau
            passwordRole = info.roleBdUau
            myUsername = info.usuarioBdUau
            maxpool = info.maxpool
            caminhoUauBd = info.caminhoUauBd


            Dim criptografia As New Utils.Criptografia
            Dim KeyStd As String = "@(%JFU$&"
            Dim KeyUau As String = "Bo(#&%^$"

            ' Verifica se a senha é diferente de vazio
            If (myPassword.Trim <> "") Then

                ' The rules match the other builders: an empty password or the fixed fallback
                ' gives the fallback, anything else is decrypted, and a failed decryption gives
                ' the fallback.
                If (myPassword <> "123") Then

                    Try
                        myPassword = criptografia.DesCriptografaDES(myPassword, KeyStd, KeyUau)

                    Catch ex As System.Exception
                        myPassword = "123"
                    End Try

                End If

            Else
                myPassword = "123"
            End If

            ' Verifica se a senha é diferente de vazio
            If (passwordRole.Trim <> "") Then

                If (passwordRole <> "senha") Then
                    Try
                        StringSenhaRole = criptografia.DesCriptografaDES(passwordRole, KeyStd, KeyUau)
                    Catch ex As System.Exception
                        StringSenhaRole = "senha"
                    End Try
                Else
                    StringSenhaRole = "senha"
                End If
            Else
                StringSenhaRole = "senha"
            End If

            ' An empty user name falls back to the default user.
            If (myUsername.Trim.Equals("")) Then
                myUsername = "usruau"
            End If


            ' For example, it builds "data source=srv;initial catalog=db;user
            ' id=u;Password=p;provider=SqlOleDB;". OPENSqlConnectionADONET later reads only the
            ' first four keys of this string.
            Dim connectionString As String = _
                "data source=" & myDataSource & ";" &
                "initial catalog=" & myInitialCatalog & ";" &
                "user id=" & myUsername & ";" &
                "Password=" & myPassword & ";" & _
                "provider=" & myProvider & ";"

            'Só irá fazer uso de OLE DB Services, quando usaPoolDeConexao for False
            If (String.IsNullOrEmpty(maxpool)) Then
                ' When maxpool is set, "Max Pool Size=50;" (for maxpool "50") is appended instead,
                ' and OLE DB Services is never added whatever usaPoolDeConexao says.
                If Not (usaPoolDeConexao) Then
                    connectionString &= "OLE DB Services = -2;"
                End If
            Else
                connectionString &= "Max Pool Size=" & maxpool & ";"
            End If

            Return connectionString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finaliza com as conexões com banco de dados
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FecharConexaoBancoDeDados()

        ' Errors from Close are swallowed. The shared connection is cleared either way, so the
        ' next OPENSqlConnection builds a new one. The string caches are not cleared.
        Try
            If Not Cnuau Is Nothing Then
                Cnuau.Close()
            End If
        Catch
            Cnuau = Nothing
        Finally
            Cnuau = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' Obtem a variável de conexão com o banco de dados.
    ''' Retorna uma conexao existente, ou cria uma nova conexão.
    ''' Também aplica parametros de conexao antes de retornar em modo ADODotNet (não é obsoleto)
    ''' </summary>
    ''' <param name="cn"></param>
    ''' <param name="UAUSVR">Caso True, obtem conexão a partir do UAUSVR.EXE</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OPENSqlConnectionADONET(ByVal cn As SqlConnection, Optional ByVal UAUSVR As Boolean = False) As SqlConnection

        ' Returns cn after pointing it at the shared ADO connection's server and credentials when
        ' that connection is open, or else at the settings from GetConnectionStringUAU. Pooling is
        ' turned off, and a connection opened here gets us_english and mdy. An open cn is returned
        ' without changes.
        Try
            Dim ConnStr As String = ""
            Dim passRole As String = String.Empty
            Dim arConnStr As String()

            Dim cnString As SqlConnectionStringBuilder = New SqlConnectionStringBuilder

            If ((Not Cnuau Is Nothing) AndAlso Cnuau.State = ObjectStateEnum.adStateOpen) Then
                'Atribui a conexão criada no ASP para a Conexão que será aberta
                'Dessa forma pode ser realizadas transações
                cnString.DataSource = Cnuau.Properties("Data Source").Value
                cnString.InitialCatalog = Cnuau.Properties("Initial Catalog").Value
                cnString.UserID = Cnuau.Properties("User ID").Value
                cnString.Password = Cnuau.Properties("Password").Value
            Else

                ' Pooling True means BuscaConnStringUauBD adds no OLE DB Services clause, although
                ' a cached string is returned as it was stored.
                ConnStr = GetConnectionStringUAU(passRole, UAUSVR, True)

                arConnStr = ConnStr.Split(";")
                For Each connectionValue As String In arConnStr
                    ' Keys are lowercased but not trimmed. Values keep only the text between the
                    ' first and second "=", except the password, which keeps everything after the
                    ' first "=". Segments such as provider and "OLE DB Services" are
                    ' ignored, because SqlClient does not accept them.
                    Select Case connectionValue.Split("=")(0).ToLower
                        Case "data source"
                            cnString.DataSource = connectionValue.Split("=")(1)
                        Case "initial catalog"
                            cnString.InitialCatalog = connectionValue.Split("=")(1)
                        Case "user id"
                            cnString.UserID = connectionValue.Split("=")(1)
                        Case "password"
                            cnString.Password = connectionValue.Substring(connectionValue.IndexOf("=") + 1)
                    End Select
                Next

            End If

            ' With pooling off, each Open creates a physical session and each Close ends it.
            cnString.Pooling = False

            SyncLock cn
                ' The copy gets a 210-second connect timeout. In the ADO methods, 210 seconds is
                ' the command timeout instead.
                Dim cnStringTmp As SqlConnectionStringBuilder = New SqlConnectionStringBuilder(cnString.ToString)

                SyncLock cnStringTmp
                    cnStringTmp.ConnectTimeout = 210
                    ' SqlConnection does not allow ConnectionString to be changed while it is
                    ' open, so an open cn keeps its existing string.
                    If cn.State = ConnectionState.Closed Then
                        cn.ConnectionString = cnStringTmp.ToString
                    End If

                    If cn.State = ConnectionState.Closed Then
                        Try
                            cn.Open()
                        Catch ex As System.ApplicationException
                            ' SqlException does not derive from ApplicationException, so failures
                            ' from Open go to the outer Catch, which logs them and rethrows them.
                            Throw New Exception("Erro de conexão com o banco de dados!" & vbCrLf & cnStringTmp.DataSource & vbCrLf & ex.Message, ex)
                        End Try

                        'Tenta definir Language e DateFormat
                        Try
                            ' Both SET statements run on the same session, so they last as long as
                            ' this physical connection.
                            Dim com As SqlCommand = New SqlCommand

                            SyncLock com
                                com.Connection = cn
                                com.CommandText = "SET LANGUAGE us_english"
                                com.ExecuteNonQuery()

                                com.CommandText = "SET DATEFORMAT mdy"
                                com.ExecuteNonQuery()


                            End SyncLock

                        Catch ex As System.Exception
                            Throw ex
                        End Try
                    End If

                    Return cn

                End SyncLock

            End SyncLock

        Catch ex As System.Exception
            ' The error is logged, and Throw without an argument keeps its original stack trace.
            UAUInfra.UAULogger.LogError(ex, "UAU CONNECTION")
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gets the sql connection.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Function CarregarStringConexao(Optional ByVal LocalCaminhoUAUBD As connStringUtilizar = connStringUtilizar.NaoInformado) As StringConnectionUau

        ' Cached settings are returned first, whatever the argument. Otherwise NaoInformado is
        ' resolved from the app setting: "1" means UAUBD, "0" means AppSetting and any other value
        ' means UAUSVR. Then the settings are read from UauBD.ini or, for AppSetting, from the
        ' config's connection string.
        Try
            Dim Info As New StringConnectionUau
            If StringConexaoCache(Info) Then
                Return Info
            End If

            If LocalCaminhoUAUBD = connStringUtilizar.NaoInformado Then
                Dim connectString As String = ConfigurationManager.AppSettings(BusinessEntity.connStringUtilizar)
                If connectString = connStringUtilizar.UAUBD Then
                    LocalCaminhoUAUBD = connStringUtilizar.UAUBD
                ElseIf connectString = connStringUtilizar.AppSetting Then
                    LocalCaminhoUAUBD = connStringUtilizar.AppSetting
                Else
                    LocalCaminhoUAUBD = connStringUtilizar.UAUSVR
                End If
            End If

            Dim manipula As New Utils.GerArquivosIni
            Dim caminhoUauBd As String = BuscaCaminhoUAUBD(LocalCaminhoUAUBD)

            ' BuscaCaminhoUAUBD always returns "" for AppSetting, so only the UAUBD and UAUSVR
            ' sources can fail here.
            If caminhoUauBd = "" AndAlso LocalCaminhoUAUBD <> connStringUtilizar.AppSetting Then
                Throw New Exception("Caminho do arquivo UauBD.ini não existe ou a configuração WebConfig." & vbNewLine &
                 "- Certifique-se que o caminho do UauBD.ini está correto no arquivo de configuração ou que existe uma UAUConnection no WebConfig." & vbNewLine &
                              "- Verifique se o usuário local possui permissão de leitura e escrita no diretório." & vbNewLine &
                              String.Format("- Tipo de busca realizada = {0}", LocalCaminhoUAUBD))
            End If

            'Caso não tenha informação no caminho do UAUBD, já que não existe o MVC você só pode localizar a string de conexão no WebConfig
            If caminhoUauBd = "" AndAlso LocalCaminhoUAUBD = connStringUtilizar.AppSetting Then
                Info = BuscarConfigConexaoWebConfig()
                If (Info.providerSqlServer.Trim = "") Then
                    Info.providerSqlServer = "SqlOleDB"
                End If
            Else

                ' The existence check uses the full file path, but the ini reader is given the
                ' folder.
                Dim caminhoCompleto As String = System.IO.Path.Combine(caminhoUauBd, "UauBD.ini")

                If System.IO.File.Exists(caminhoCompleto) Then
                    Info.servidorBdUau = manipula.LerChaveUAUBDINi(caminhoUauBd, Utils.GerArquivosIni.UAUBDChave.DataSource)
                    Info.nomeBdUau = manipula.LerChaveUAUBDINi(caminhoUauBd, Utils.GerArquivosIni.UAUBDChave.Catalog)
                    Info.providerSqlServer = manipula.LerChaveUAUBDINi(caminhoUauBd, Utils.GerArquivosIni.UAUBDChave.Provider)
                    ' The database password is read from the Usr key, and the user name from the
                    ' Usuario key.
                    Info.senhaBdUau = manipula.LerChaveUAUBDINi(caminhoUauBd, Utils.GerArquivosIni.UAUBDChave.Usr)
                    Info.roleBdUau = manipula.LerChaveUAUBDINi(caminhoUauBd, Utils.GerArquivosIni.UAUBDChave.Role)
                    Info.usuarioBdUau = manipula.LerChaveUAUBDINi(caminhoUauBd, Utils.GerArquivosIni.UAUBDChave.Usuario)
                    Info.maxpool = manipula.LerChaveUAUBDINi(caminhoUauBd, Utils.GerArquivosIni.UAUBDChave.MaxPool)

                    Info.caminhoUauBd = caminhoUauBd
                    If (Info.servidorBdUau.Trim = "") Then
                        Throw New Exception("Nome do Servidor está vazio no UauBD.ini")
                    End If

                    If (Info.nomeBdUau.Trim = "") Then
                        Throw New Exception("Nome do Banco de Dados está vazio no UauBD.ini")
                    End If

                    If (Info.providerSqlServer.Trim = "") Then
                        Info.providerSqlServer = "SqlOleDB"
                    End If
                Else
                    Throw New Exception(String.Format("Caminho do arquivo UauBD.ini [ {0} ] não existe ou a configuração WebConfig.", caminhoCompleto) & vbNewLine &
                                        "- Certifique-se que o caminho do UauBD.ini está correto no arquivo de configuração ou que existe uma UAUConnection no WebConfig." & vbNewLine &
                                        "- Verifique se o usuário local possui permissão de leitura e escrita no diretório." & vbNewLine &
                                        String.Format("- Tipo de busca realizada = {0}", LocalCaminhoUAUBD))
                End If
            End If

            ' Settings are cached only after a successful load, so a failed load is tried again on
            ' the next call.
            StringConexaoCache(Info, True)
            Return Info
        Catch ex As Exception
            UAUInfra.UAULogger.LogError(ex, "UAUBD ERROR")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works as a cache in two directions. With preencher True it writes the eight fields of info
    ''' into CacheConnectionString.StringConexaoUAU. Otherwise it fills info from that string and
    ''' returns whether the string was present. Both branches must keep the same field order.
    ''' </summary>
    Private Function StringConexaoCache(ByRef info As StringConnectionUau, Optional ByVal preencher As Boolean = False) As Boolean
        Try
            If IsNothing(info) Then
                info = New StringConnectionUau
            End If

            If preencher Then
                Dim strString As New StringBuilder
                With info
                    strString.Append(.caminhoUauBd)
                    strString.Append(String.Format(";{0}", .maxpool))
                    strString.Append(String.Format(";{0}", .nomeBdUau))
                    strString.Append(String.Format(";{0}", .providerSqlServer))
                    strString.Append(String.Format(";{0}", .roleBdUau))
                    strString.Append(String.Format(";{0}", .senhaBdUau))
                    strString.Append(String.Format(";{0}", .servidorBdUau))
                    strString.Append(String.Format(";{0}", .usuarioBdUau))
                End With

                CacheConnectionString.StringConexaoUAU = strString.ToString
                Return True
            End If

            ' An empty cache returns False, and the caller then loads from the source.
            If String.IsNullOrEmpty(CacheConnectionString.StringConexaoUAU) Then
                Return False
            End If

            Dim arrString As String() = CacheConnectionString.StringConexaoUAU.Split(";")

            ' Fields are assigned by position. Segments past the eighth are ignored, and fields
            ' missing at the end keep the values info already had.
            For i As Integer = 0 To arrString.Length - 1
                Select Case i
                    Case 0
                        info.caminhoUauBd = arrString(i)
                    Case 1
                        info.maxpool = arrString(i)
                    Case 2
                        info.nomeBdUau = arrString(i)
                    Case 3
                        info.providerSqlServer = arrString(i)
                    Case 4
                        info.roleBdUau = arrString(i)
                    Case 5
                        info.senhaBdUau = arrString(i)
                    Case 6
                        info.servidorBdUau = arrString(i)
                    Case 7
                        info.usuarioBdUau = arrString(i)
                End Select
            Next

            Return True
        Catch ex As Exception
            UAUInfra.UAULogger.LogError(ex, "UAUBD ERROR")
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Several names share one value, and comparisons are made by value. So PrincipalWebServer acts
    ''' as UAUSVR, API as AppSetting, and Padrao and Usuario as NaoInformado. ToString on a shared
    ''' value, as the error messages use it, may print any of the names that share it.
    ''' </summary>
    Public Enum connStringUtilizar As Integer
        AppSetting = 0
        UAUBD = 1
        UAUSVR = 2
        NaoInformado = 3
        ' Other names callers give: the path set beside the connection string (UauBDPath), and
        ' the path of the main web server's UAUSvr.
        ConnectionString = 1
        parcelas = 1
        InfoUAU = 1
        INFOUAU_ADM = 1
        ConnStringVSFiltro = 1
        UAUAPI = 1
        PrincipalWebServer = 2
        ' The API's own web config (as its global filter opens it), the UauBD.ini that lists the
        ' UAU databases, and the source the connStringUtilizar app setting picks (the default).
        API = 0
        UAUBANCOS = 1
        Padrao = 3
        Usuario = 3
    End Enum


    ''' <summary>
    ''' Fills the table from the recordset as OleDbDataAdapter.Fill does with an ADO recordset: a
    ''' column per field (when the table has none yet) and a row per record from the current one to
    ''' the end. OleDb reaches an ADO recordset through COM, which this platform lacks (Mono answers
    ''' NotImplementedException), so the fields are read here.
    ''' </summary>
    Public Sub PreencherComRecordset(ByVal tabela As DataTable, ByVal recordset As Object)
        ' Columns are created only when the table has none. An existing column set must contain
        ' every field name, because the row indexer throws on an unknown name. Reading starts at
        ' the recordset's current record and leaves the recordset at EOF.
        Dim rs As UAUADODB.Recordset = CType(recordset, UAUADODB.Recordset)
        If tabela.Columns.Count = 0 Then
            For i As Integer = 0 To rs.Fields.Count - 1
                tabela.Columns.Add(rs.Fields(i).Name, TipoDoCampoAdo(rs.Fields(i).Type))
            Next
        End If
        Do While Not rs.EOF
            Dim linha As DataRow = tabela.NewRow()
            For i As Integer = 0 To rs.Fields.Count - 1
                Dim valor As Object = rs.Fields(i).Value
                ' Nothing from the field is stored as DBNull.Value.
                linha(rs.Fields(i).Name) = If(valor Is Nothing, DBNull.Value, valor)
            Next
            tabela.Rows.Add(linha)
            rs.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Fills the table of the data set named nomeTabela (added when missing), as
    ''' OleDbDataAdapter.Fill(dataSet, recordset, srcTable) does.
    ''' </summary>
    Public Sub PreencherComRecordset(ByVal dados As DataSet, ByVal recordset As Object, ByVal nomeTabela As String)
        ' If returns the existing table when there is one and creates it only when it is missing.
        ' Rows are appended to any data the table already holds.
        PreencherComRecordset(If(dados.Tables(nomeTabela), dados.Tables.Add(nomeTabela)), recordset)
    End Sub

    ''' <summary>The .NET type OleDb gives a field of this ADO type.</summary>
    Private Function TipoDoCampoAdo(ByVal tipo As UAUADODB.DataTypeEnum) As Type
        ' Unsigned types go to the next wider signed type: adUnsignedSmallInt becomes Integer and
        ' adUnsignedInt becomes Long. adUnsignedBigInt, the character types and every unlisted
        ' type become String.
        Select Case tipo
            Case DataTypeEnum.adTinyInt, DataTypeEnum.adUnsignedTinyInt : Return GetType(Byte)
            Case DataTypeEnum.adSmallInt : Return GetType(Short)
            Case DataTypeEnum.adInteger, DataTypeEnum.adUnsignedSmallInt : Return GetType(Integer)
            Case DataTypeEnum.adBigInt, DataTypeEnum.adUnsignedInt : Return GetType(Long)
            Case DataTypeEnum.adSingle : Return GetType(Single)
            Case DataTypeEnum.adDouble : Return GetType(Double)
            Case DataTypeEnum.adCurrency, DataTypeEnum.adDecimal, DataTypeEnum.adNumeric, DataTypeEnum.adVarNumeric : Return GetType(Decimal)
            Case DataTypeEnum.adBoolean : Return GetType(Boolean)
            Case DataTypeEnum.adDate, DataTypeEnum.adDBDate, DataTypeEnum.adDBTime, DataTypeEnum.adDBTimeStamp : Return GetType(DateTime)
            Case DataTypeEnum.adGUID : Return GetType(Guid)
            Case DataTypeEnum.adBinary, DataTypeEnum.adVarBinary, DataTypeEnum.adLongVarBinary : Return GetType(Byte())
            Case DataTypeEnum.adVariant : Return GetType(Object)
            Case Else : Return GetType(String)
        End Select
    End Function

End Module
End Namespace
