' Maps the ContratoVendaMedicao table onto an entity whose current row is read and written through
' typed properties and through s_ text properties that turn null into an empty string. LoadAll and
' LoadByPrimaryKey fill the set. The base class runs the INSERT, UPDATE and DELETE commands built
' here from the shared Parameters definitions. AddNew, Insert and Alter validate a
' ContratoVendaMedicaoInfo before it reaches the row or the base class, Delete also removes the
' row from the loaded set, and GetInfoData copies the current row back out. Where, Aggregate and
' Joins are created on first use and register conditions on the base Query, where they stay until
' a reset flushes them.
#Region "Usings..."

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL

#End Region

''' <summary>
''' Data-access base for the ContratoVendaMedicao table. It is MustInherit, so it is only used
''' through a derived class. The typed and s_ properties read and write the entity's current
''' row. Where, Aggregate and Joins collect conditions that are kept on the entity's Query.
''' </summary>
Public MustInherit Class _ContratoVendaMedicao
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Construtores"
    ''' <summary>
    ''' Runs for every derived entity before any other member here can be used. The where tear-offs
    ''' register their conditions under QuerySource, so they also depend on this value.
    ''' </summary>
    Public Sub New()
        ' Every statement this class builds (load, insert, update and delete) takes its table
        ' name from QuerySource, so changing it here retargets all of them.
        Me.QuerySource = "ContratoVendaMedicao"
    End Sub
#End Region

    ''' <summary>
    ''' Plain pass-through to the base AddNew. The overload that takes a
    ''' ContratoVendaMedicaoInfo validates its input and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Adds a row through the base class with no validation and no copying, unlike the overload
        ' that takes an info object. The columns of the new row are then set through the typed or
        ' s_ properties.
        MyBase.AddNew()

    End Sub
    ''' <summary>
    ''' Loads every row with no filter. The parameter list is Nothing because the statement has
    ''' no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim [paramArray] As System.Collections.Specialized.ListDictionary = Nothing

        ' QuerySource is concatenated here without square brackets, while LoadByPrimaryKey and the
        ' INSERT and DELETE commands wrap it in [ ]. The Boolean result comes straight from
        ' LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * " & "FROM " & Me.QuerySource, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose four-column key (Empresa_cvm, NumContrato_cvm, Num_cvm, Obra_cvm)
    ''' matches the arguments. Obra_cvm goes out as VarChar of size 5, as declared in
    ''' Parameters.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cvm As Short, ByVal NumContrato_cvm As Int32, ByVal Num_cvm As Int32, ByVal Obra_cvm As String) As Boolean

        ' ListDictionary enumerates its entries in insertion order, so the order of the Add calls
        ' below decides the order of the declared parameters.
        Dim [paramArray] As System.Collections.Specialized.ListDictionary
        [paramArray] = New System.Collections.Specialized.ListDictionary
        ' Stays empty until after the SELECT text is built; see the steps below.
        Dim PKWhere As String = ""

        ' Each key is the Parameter returned by a call to the matching Parameters getter, and each
        ' value is the raw argument; for example, an Empresa_cvm of 1 is stored as the Short 1.
        [paramArray].Add(Parameters.Empresa_cvm, Empresa_cvm)


        ' Obra_cvm goes in second. This matches the first four appends of CreateParameters and
        ' GetDeleteCommand, not the argument order of this method.
        [paramArray].Add(Parameters.Obra_cvm, Obra_cvm)


        ' NumContrato_cvm is the third entry, so the order so far is Empresa_cvm, Obra_cvm,
        ' NumContrato_cvm.
        [paramArray].Add(Parameters.NumContrato_cvm, NumContrato_cvm)


        ' Num_cvm is the last of the four key entries. No non-key column is added, so the lookup
        ' binds only key values.
        [paramArray].Add(Parameters.Num_cvm, Num_cvm)


        ' The statement starts with the text CriaDeclaracaoParametros returns for the four key
        ' values, and the SELECT is appended after it. The values travel in paramArray and are
        ' not pasted into the SQL text here.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])
        ' PKWhere is still "" at this point, so this text ends right after " WHERE " with no
        ' condition yet. The key condition is computed on the next step and enters the
        ' statement only when it is appended in the LoadFromSql call.
        sql += "SELECT" & " * FROM" & " [" & Me.QuerySource & "]" _
         & " WHERE " & PKWhere

        ' This assignment must stay before the LoadFromSql call below, because it is the only
        ' place the key condition reaches the SQL. Without it the statement would end in a
        ' bare WHERE.
        PKWhere = Me.GetWherePrimaryKey()

        ' For a key such as (1, 1500, 2, "A1"), the four values reach the server through
        ' paramArray, and the text carries only the declaration, the SELECT and the key condition.
        ' The Boolean result is whatever LoadFromSql returns.
        Return MyBase.LoadFromSql(sql & PKWhere, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called. No other member of this class assigns
    ''' it.
    ''' </summary>
    Private mm As ContratoVendaMedicaoColumnNames
    ''' <summary>
    ''' Created on the first call and reused afterwards, so COM callers always get the same
    ''' ContratoVendaMedicaoColumnNames instance for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContratoVendaMedicaoColumnNames
        If mm Is Nothing Then
            mm = New ContratoVendaMedicaoColumnNames
        End If
        Return mm
    End Function

    ''' <summary>
    ''' One Field slot per column, all starting as Nothing. Each typed property passes its slot
    ''' to GetField together with the column name.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' The .NET types of the typed properties follow the SqlDbType declared in Parameters:
    ''' SmallInt is Short, Int is Int32, TinyInt is Byte, DateTime is DateTime, and VarChar or
    ''' NText is String.
    ''' </summary>
    Public Overridable Property Empresa_cvm() As Short
        Get
            ' Reads the SmallInt key column through GetShort. AddNew and GetInfoData copy this
            ' column with no null check, so a null here is not passed on as a null.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cvm, "Empresa_cvm"))
        End Get
        Set(ByVal Value As Short)
            ' Any Short fits a SmallInt column. The s_Empresa_cvm setter also ends up here after
            ' it converts its text.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cvm, "Empresa_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Part of the key, sent as VarChar with size 5.
    ''' </summary>
    Public Overridable Property Obra_cvm() As String
        Get
            ' Read through GetString. ValidaDadosNotNull rejects an info object whose Obra_cvm is
            ' Nothing, but this getter does no checking of its own.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_cvm, "Obra_cvm"))
        End Get
        Set(ByVal Value As String)
            ' The size limit of 5 is declared on the parameter in Parameters, not in this setter's
            ' code.
            MyBase.SetString(MyBase.GetField(fields.Obra_cvm, "Obra_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 key column. Together with Empresa_cvm, Num_cvm and Obra_cvm it identifies a row, so
    ''' setting it on a loaded row changes the key that row carries.
    ''' </summary>
    Public Overridable Property NumContrato_cvm() As Int32
        Get
            ' Read through GetInteger, the same helper that Num_cvm and NumMedicao_cvm use for
            ' their Int columns.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumContrato_cvm, "NumContrato_cvm"))
        End Get
        Set(ByVal Value As Int32)
            ' Called by AddNew and by s_NumContrato_cvm; for example, assigning "42" to
            ' s_NumContrato_cvm ends here with the Int32 42.
            MyBase.SetInteger(MyBase.GetField(fields.NumContrato_cvm, "NumContrato_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Fourth key parameter appended to every command, and last in the list returned by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Property Num_cvm() As Int32
        Get
            ' Read through GetInteger, like NumContrato_cvm.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_cvm, "Num_cvm"))
        End Get
        Set(ByVal Value As Int32)
            ' The only range limit is the Int32 type of Value itself.
            MyBase.SetInteger(MyBase.GetField(fields.Num_cvm, "Num_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable VarChar(5) column. AddNew copies a null from the info object as a null here, and
    ''' GetInfoData leaves the info member unset when this column is null.
    ''' </summary>
    Public Overridable Property CodTipCon_cvm() As String
        Get
            ' Returns what GetString gives even for a null column. s_CodTipCon_cvm tests
            ' IsColumnNull first and returns an empty string in that case.
            Return MyBase.GetString(MyBase.GetField(fields.CodTipCon_cvm, "CodTipCon_cvm"))
        End Get
        Set(ByVal Value As String)
            ' Assigning "" here goes to SetString, while assigning "" to s_CodTipCon_cvm calls
            ' SetColumnNull.
            MyBase.SetString(MyBase.GetField(fields.CodTipCon_cvm, "CodTipCon_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column that AddNew and GetInfoData treat as nullable, unlike the two Int32 key
    ''' columns.
    ''' </summary>
    Public Overridable Property NumMedicao_cvm() As Int32
        Get
            ' A null column is still read through GetInteger. Callers that need to tell null from
            ' a number use s_NumMedicao_cvm or IsColumnNull.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMedicao_cvm, "NumMedicao_cvm"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumMedicao_cvm, "NumMedicao_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' SmallInt column held as Short. It is the only SmallInt column that AddNew and GetInfoData
    ''' check for null; Empresa_cvm is a key column and is copied directly.
    ''' </summary>
    Public Overridable Property Parte_cvm() As Short
        Get
            ' Read through GetShort, like Empresa_cvm.
            Return MyBase.GetShort(MyBase.GetField(fields.Parte_cvm, "Parte_cvm"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Parte_cvm, "Parte_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Sent as VarChar with size 50.
    ''' </summary>
    Public Overridable Property NumProcesso_cvm() As String
        Get
            ' Nullable in AddNew and GetInfoData. The size of 50 belongs to the parameter
            ' definition, not to this getter.
            Return MyBase.GetString(MyBase.GetField(fields.NumProcesso_cvm, "NumProcesso_cvm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumProcesso_cvm, "NumProcesso_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required date: ValidaDadosNotNull rejects the info object when this member still holds the
    ''' midnight value, and AddNew and GetInfoData copy it with no null check.
    ''' </summary>
    Public Overridable Property DataMedicao_cvm() As DateTime
        Get
            ' Read through GetDateTime. The s_ form returns text built by GetDateTimeAsString
            ' instead.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataMedicao_cvm, "DataMedicao_cvm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataMedicao_cvm, "DataMedicao_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same rules as DataMedicao_cvm: required by validation and copied directly in both
    ''' directions.
    ''' </summary>
    Public Overridable Property DataRecebimento_cvm() As DateTime
        Get
            ' Read through GetDateTime, like the other date columns.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRecebimento_cvm, "DataRecebimento_cvm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataRecebimento_cvm, "DataRecebimento_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required date, validated and copied like DataMedicao_cvm.
    ''' </summary>
    Public Overridable Property DataIni_cvm() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataIni_cvm, "DataIni_cvm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataIni_cvm, "DataIni_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required date. No code in this class compares it with any other date column.
    ''' </summary>
    Public Overridable Property DataFim_cvm() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_cvm, "DataFim_cvm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFim_cvm, "DataFim_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt column, so it holds 0 to 255.
    ''' </summary>
    Public Overridable Property Status_cvm() As Byte
        Get
            ' Held as Byte. The getter and setter do no checks beyond that type.
            Return MyBase.GetByte(MyBase.GetField(fields.Status_cvm, "Status_cvm"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_cvm, "Status_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Sent as NText, the only unbounded text column here.
    ''' </summary>
    Public Overridable Property Obs_cvm() As String
        Get
            ' Nullable: AddNew and GetInfoData test it with IsColumnNull before copying it.
            Return MyBase.GetString(MyBase.GetField(fields.Obs_cvm, "Obs_cvm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_cvm, "Obs_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required date, validated and copied like DataMedicao_cvm.
    ''' </summary>
    Public Overridable Property DataCad_cvm() As DateTime
        Get
            ' Read through GetDateTime; a null column still goes through this call, and
            ' GetInfoData reads this column with no IsColumnNull test.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cvm, "DataCad_cvm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cvm, "DataCad_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Sent as VarChar with size 8, and required by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property UsrCad_cvm() As String
        Get
            ' AddNew and GetInfoData copy this column with no null check.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cvm, "UsrCad_cvm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cvm, "UsrCad_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Sent as VarChar with size 8. It may be null: AddNew and GetInfoData check it for null
    ''' before copying.
    ''' </summary>
    Public Overridable Property UsrAprov_cvm() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_cvm, "UsrAprov_cvm"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAprov_cvm, "UsrAprov_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only date column that ValidaDadosNotNull does not require.
    ''' </summary>
    Public Overridable Property DataAprov_cvm() As DateTime
        Get
            ' Read through GetDateTime. For a null column, s_DataAprov_cvm returns an empty string
            ' instead.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_cvm, "DataAprov_cvm"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_cvm, "DataAprov_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt held as Byte. It is the 19th of the 20 parameters in CreateParameters.
    ''' </summary>
    Public Overridable Property UtilizarCodServicoFiscal_cvm() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.UtilizarCodServicoFiscal_cvm, "UtilizarCodServicoFiscal_cvm"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.UtilizarCodServicoFiscal_cvm, "UtilizarCodServicoFiscal_cvm"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt held as Byte. As the 20th and last parameter in CreateParameters, its value fills
    ''' the final "?" of the INSERT.
    ''' </summary>
    Public Overridable Property MunicipioPorAcomp_cvm() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.MunicipioPorAcomp_cvm, "MunicipioPorAcomp_cvm"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.MunicipioPorAcomp_cvm, "MunicipioPorAcomp_cvm"), Value)
        End Set
    End Property


    ' ------------------------ metodos de proridades ---------------------------'
    Public Overridable Property s_Empresa_cvm() As String
        Get

            ' Text views of the columns: a null column reads as "", and assigning "" writes
            ' null instead of a value. For a string column, a stored "" reads back as "" and
            ' becomes null if it is written back.
            If IsColumnNull("Empresa_cvm") = True Then
                ' IsColumnNull looks at the stored value, so a null Empresa_cvm reads as "" here
                ' but goes through GetShort when read through Empresa_cvm.
                Return String.Empty

            Else
                ' GetShortAsString produces the text of the stored Short, so a stored 12 reads
                ' back as the digits 12.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cvm, "Empresa_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic a Nothing string compares equal to "", so assigning Nothing also
            ' writes null.
            If String.Empty = Value Then
                ' Puts null into a key column, not 0.
                SetColumnNull("Empresa_cvm")
            Else
                ' Any other text goes through SetShortAsString and then the typed property. It
                ' has to convert to a Short in the range -32768 to 32767; for example, "12"
                ' stores 12.
                Me.Empresa_cvm = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String column, so both directions use the StringAsString helpers rather than a numeric or
    ''' date conversion.
    ''' </summary>
    Public Overridable Property s_Obra_cvm() As String
        Get

            If IsColumnNull("Obra_cvm") = True Then
                Return String.Empty

            Else
                ' A stored "" is not null, so it reaches this branch and comes back as "".
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cvm, "Obra_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Assigning "" here puts null into a key column rather than an empty string.
                SetColumnNull("Obra_cvm")
            Else
                ' Any other text, for example "A1", passes through SetStringAsString and then the
                ' typed Obra_cvm setter.
                Me.Obra_cvm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumContrato_cvm() As String
        Get

            If IsColumnNull("NumContrato_cvm") = True Then
                Return String.Empty

            Else
                ' GetIntegerAsString gives the text of the stored Int32; for example, a stored
                ' 1500 reads back as "1500".
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumContrato_cvm, "NumContrato_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Puts null into a key column, not 0.
                SetColumnNull("NumContrato_cvm")
            Else
                ' The text must convert to an Int32; for example, "1500" stores 1500.
                Me.NumContrato_cvm = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the fourth key column. Its setter converts through SetIntegerAsString, like
    ''' s_NumContrato_cvm.
    ''' </summary>
    Public Overridable Property s_Num_cvm() As String
        Get

            If IsColumnNull("Num_cvm") = True Then
                Return String.Empty

            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cvm, "Num_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Puts null into a key column, not 0.
                SetColumnNull("Num_cvm")
            Else
                ' For example, "2" stores 2. Text that is not an Int32 is handled by
                ' SetIntegerAsString before the typed setter runs.
                Me.Num_cvm = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodTipCon_cvm() As String
        Get

            If IsColumnNull("CodTipCon_cvm") = True Then
                Return String.Empty

            Else
                ' Returns the stored code as text; a stored "" comes back as "" because it is not
                ' null.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTipCon_cvm, "CodTipCon_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Writes null. This matches how AddNew treats a null CodTipCon_cvm on the info
                ' object.
                SetColumnNull("CodTipCon_cvm")
            Else
                ' Any non-empty text, for example "T1", goes through SetStringAsString into the
                ' typed setter. The parameter definition limits it to 5 characters.
                Me.CodTipCon_cvm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMedicao_cvm() As String
        Get

            If IsColumnNull("NumMedicao_cvm") = True Then
                Return String.Empty

            Else
                ' Integer text of a nullable column. "" here means null, never 0, because 0 reads
                ' back as "0".
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMedicao_cvm, "NumMedicao_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("NumMedicao_cvm")
            Else
                ' For example, "3" stores 3 through SetIntegerAsString and the Int32 property.
                Me.NumMedicao_cvm = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Parte_cvm() As String
        Get

            If IsColumnNull("Parte_cvm") = True Then
                Return String.Empty

            Else
                ' Short text of a nullable column. A stored -5 reads back as "-5".
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Parte_cvm, "Parte_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Parte_cvm")
            Else
                ' For example, "-5" stores -5, which lies inside the Short range of -32768 to
                ' 32767.
                Me.Parte_cvm = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProcesso_cvm() As String
        Get

            If IsColumnNull("NumProcesso_cvm") = True Then
                Return String.Empty

            Else
                ' A stored process number comes back unchanged as text; null comes back as "".
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NumProcesso_cvm, "NumProcesso_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Writes null, the state that AddNew and GetInfoData already treat as an empty
                ' NumProcesso_cvm.
                SetColumnNull("NumProcesso_cvm")
            Else
                ' Non-empty text goes in as it is. The parameter definition limits it to 50
                ' characters.
                Me.NumProcesso_cvm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataMedicao_cvm() As String
        Get

            If IsColumnNull("DataMedicao_cvm") = True Then
                Return String.Empty

            Else
                ' GetDateTimeAsString decides the text format of the date. Code that parses this
                ' text must match that format.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataMedicao_cvm, "DataMedicao_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Writes null even though ValidaDadosNotNull requires this date. That validation
                ' runs only in AddNew, Insert and Alter, not on assignments here.
                SetColumnNull("DataMedicao_cvm")
            Else
                ' The text is converted by SetDateTimeAsString before it is stored as a
                ' DateTime.
                Me.DataMedicao_cvm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRecebimento_cvm() As String
        Get

            If IsColumnNull("DataRecebimento_cvm") = True Then
                Return String.Empty

            Else
                ' Same conversion as s_DataMedicao_cvm, through GetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRecebimento_cvm, "DataRecebimento_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataRecebimento_cvm")
            Else
                ' The text must be something SetDateTimeAsString can turn into a DateTime before
                ' the typed setter stores it.
                Me.DataRecebimento_cvm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataIni_cvm() As String
        Get

            If IsColumnNull("DataIni_cvm") = True Then
                Return String.Empty

            Else
                ' Text of a required date column, built by GetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIni_cvm, "DataIni_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataIni_cvm")
            Else
                ' Converted by SetDateTimeAsString, like the other date columns.
                Me.DataIni_cvm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFim_cvm() As String
        Get

            If IsColumnNull("DataFim_cvm") = True Then
                Return String.Empty

            Else
                ' Text of a required date column, built by GetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_cvm, "DataFim_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' DataFim_cvm is required by ValidaDadosNotNull, yet this setter can still write
                ' null, because validation runs only in AddNew, Insert and Alter.
                SetColumnNull("DataFim_cvm")
            Else
                ' Converted by SetDateTimeAsString, like the other date columns.
                Me.DataFim_cvm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_cvm() As String
        Get

            If IsColumnNull("Status_cvm") = True Then
                Return String.Empty

            Else
                ' GetByteAsString gives the text of the stored Byte; a stored 7 reads back as "7".
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_cvm, "Status_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Status_cvm")
            Else
                ' The text must convert to a Byte in the range 0 to 255.
                Me.Status_cvm = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_cvm() As String
        Get

            If IsColumnNull("Obs_cvm") = True Then
                Return String.Empty

            Else
                ' An NText value of any length is returned whole as text.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_cvm, "Obs_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Obs_cvm")
            Else
                ' Non-empty text is stored through SetStringAsString. Only "" or Nothing turns
                ' into null.
                Me.Obs_cvm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_cvm() As String
        Get

            If IsColumnNull("DataCad_cvm") = True Then
                Return String.Empty

            Else
                ' Text of the required creation date, built by GetDateTimeAsString.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cvm, "DataCad_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Writes null into a date that ValidaDadosNotNull requires on the info object. No
                ' validation runs on this path.
                SetColumnNull("DataCad_cvm")
            Else
                Me.DataCad_cvm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cvm() As String
        Get

            If IsColumnNull("UsrCad_cvm") = True Then
                Return String.Empty

            Else
                ' Returns the stored user text. UsrCad_cvm is required on the info object but can
                ' still be null in a row changed through this property.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cvm, "UsrCad_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Writes null into a column that validation requires on the info object, because
                ' this setter does not validate.
                SetColumnNull("UsrCad_cvm")
            Else
                ' Non-empty text is stored as it is. The parameter definition limits it to 8
                ' characters.
                Me.UsrCad_cvm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAprov_cvm() As String
        Get

            If IsColumnNull("UsrAprov_cvm") = True Then
                Return String.Empty

            Else
                ' A null UsrAprov_cvm reads as "", the same value AddNew and GetInfoData treat as
                ' an empty approval user.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_cvm, "UsrAprov_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrAprov_cvm")
            Else
                ' Non-empty text is stored through SetStringAsString. The parameter definition
                ' limits it to 8 characters.
                Me.UsrAprov_cvm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAprov_cvm() As String
        Get

            If IsColumnNull("DataAprov_cvm") = True Then
                Return String.Empty

            Else
                ' Date text of the one date column that validation does not require.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_cvm, "DataAprov_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                ' Writes null. This is the normal empty state for this column, since
                ' ValidaDadosNotNull does not check it.
                SetColumnNull("DataAprov_cvm")
            Else
                Me.DataAprov_cvm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UtilizarCodServicoFiscal_cvm() As String
        Get

            If IsColumnNull("UtilizarCodServicoFiscal_cvm") = True Then
                Return String.Empty

            Else
                ' Byte text; a stored 1 reads back as "1".
                Return MyBase.GetByteAsString(MyBase.GetField(fields.UtilizarCodServicoFiscal_cvm, "UtilizarCodServicoFiscal_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UtilizarCodServicoFiscal_cvm")
            Else
                ' For example, "1" stores 1. Text outside 0 to 255 cannot be held by the Byte
                ' property.
                Me.UtilizarCodServicoFiscal_cvm = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_MunicipioPorAcomp_cvm() As String
        Get

            If IsColumnNull("MunicipioPorAcomp_cvm") = True Then
                Return String.Empty

            Else
                ' Byte text; a stored 0 reads back as "0", not "", because only a null reads as
                ' "".
                Return MyBase.GetByteAsString(MyBase.GetField(fields.MunicipioPorAcomp_cvm, "MunicipioPorAcomp_cvm"))

            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("MunicipioPorAcomp_cvm")
            Else
                ' For example, "0" stores 0 through SetByteAsString and the Byte property.
                Me.MunicipioPorAcomp_cvm = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ' ------------------------ metodos de Repeating ---------------------------'

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on the first read and kept for the life of the entity. Its cached conditions
    ''' stay until WhereClauseReset clears them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Me is passed so that the clause can reach this entity's Query and QuerySource when
            ' it registers conditions.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created on the first read and kept for the life of the entity. Cached aggregates stay
    ''' until AggregateClauseReset clears them.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Built with Me, like WhereClause, so aggregates are registered on this entity's
                ' Query.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the INSERT for every column, taking the column list and parameters from
    ''' CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A new command is built on every call. Nothing is cached between inserts.
        Dim cmd As Command

        ' A fresh command holds no parameters, so the loop below sees exactly the 20 that
        ' CreateParameters appends.
        cmd = New CommandClass

        '   C - SQL String usada no comando INSERT --
        Dim fieldList, fieldValues As StringBuilder
        ' Both builders are filled in one pass: fieldList gets the bracketed column names and
        ' fieldValues gets one "?" per column.
        fieldList = New StringBuilder
        fieldValues = New StringBuilder

        ' adCmdText marks the command text as a plain SQL statement.
        cmd.CommandType = CommandTypeEnum.adCmdText


        ' Definindo os Parametros de entrada do INSERT 
        '---------------------------------------------------------
        CreateParameters(cmd)

        ' Criando o SQL
        '--------------
        For Each param As Parameter In cmd.Parameters
            ' The column name is taken from the parameter name with "@" removed, so
            ' "@Empresa_cvm" becomes "[Empresa_cvm]". Parameter names must therefore match the
            ' column names exactly.
            fieldList.Append("[" & param.Name.Replace("@", "") & "],")
            ' The "?" markers are positional. The n-th marker is bound to the n-th parameter,
            ' so the column list and the values stay aligned only because both come from this
            ' one loop.
            fieldValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. With the 20
        ' parameters from CreateParameters this gives 20 bracketed column names and 20 "?"
        ' markers. An empty parameter list would make the length -1 and throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldList.ToString(0, fieldList.Length - 1), fieldValues.ToString(0, fieldValues.Length - 1))

        ' This method only sets each parameter's name, type, size and order. It assigns no values.
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set as the INSERT. The base GetSQLUpdate builds the statement
    ''' text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command

        ' A new command per call, as in GetInsertCommand.
        cmd = New CommandClass

        ' A text command, like the INSERT and the DELETE.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Definindo os Parametros de entrada do UPDATE 
        '---------------------------------------------------------
        CreateParameters(cmd)

        ' GetSQLUpdate receives all 20 parameters, the four key columns included. The text it
        ' builds from them is decided in the base class.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are attached, so the delete matches on the key alone and
    ''' ignores every other column.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command
        Dim sqlString As New StringBuilder

        ' Starts empty, so the four appends below are its only parameters.
        cmd = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Key parameters go in the order Empresa_cvm, Obra_cvm, NumContrato_cvm, Num_cvm, as in
        ' LoadByPrimaryKey and CreateParameters.
        cmd.Parameters.Append(Parameters.Empresa_cvm)


        cmd.Parameters.Append(Parameters.Obra_cvm)


        cmd.Parameters.Append(Parameters.NumContrato_cvm)


        ' GetPrimaryKeyFields lists the key as Empresa_cvm, NumContrato_cvm, Num_cvm, Obra_cvm.
        ' The parameter order here and that list differ in where Obra_cvm sits.
        cmd.Parameters.Append(Parameters.Num_cvm)


        ' The command text begins with the declaration built from the four parameters just
        ' appended. The DELETE and its key condition follow it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The command is prefixed with the declaration text before the DELETE is appended, the
        ' same layout LoadByPrimaryKey builds from its ListDictionary.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" _
         & " WHERE " & MyBase.GetWherePrimaryKey()


        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends is the column order of the INSERT and the position of each
    ''' "?" marker. The four key columns come first. A new column has to be added here as well
    ''' as in Parameters, ColumnNames, ContratoVendaMedicaoColumnNames, MyFields and the typed
    ''' properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' Shared by the INSERT and the UPDATE, so both statements carry the same 20 parameters in
        ' the same order.
        cmd.Parameters.Append(Parameters.Empresa_cvm)


        cmd.Parameters.Append(Parameters.Obra_cvm)


        cmd.Parameters.Append(Parameters.NumContrato_cvm)


        cmd.Parameters.Append(Parameters.Num_cvm)


        ' CodTipCon_cvm starts the non-key columns at position 5.
        cmd.Parameters.Append(Parameters.CodTipCon_cvm)


        cmd.Parameters.Append(Parameters.NumMedicao_cvm)


        cmd.Parameters.Append(Parameters.Parte_cvm)


        cmd.Parameters.Append(Parameters.NumProcesso_cvm)


        ' DataMedicao_cvm is position 9, so its value fills the ninth "?" of the INSERT.
        cmd.Parameters.Append(Parameters.DataMedicao_cvm)


        cmd.Parameters.Append(Parameters.DataRecebimento_cvm)


        cmd.Parameters.Append(Parameters.DataIni_cvm)


        cmd.Parameters.Append(Parameters.DataFim_cvm)


        ' Status_cvm is position 13, the first of the three TinyInt parameters.
        cmd.Parameters.Append(Parameters.Status_cvm)


        ' Obs_cvm is position 14.
        cmd.Parameters.Append(Parameters.Obs_cvm)


        cmd.Parameters.Append(Parameters.DataCad_cvm)


        cmd.Parameters.Append(Parameters.UsrCad_cvm)


        ' UsrAprov_cvm and DataAprov_cvm, positions 17 and 18, are the nullable pair that AddNew
        ' copies only when they are not null.
        cmd.Parameters.Append(Parameters.UsrAprov_cvm)


        cmd.Parameters.Append(Parameters.DataAprov_cvm)


        cmd.Parameters.Append(Parameters.UtilizarCodServicoFiscal_cvm)


        ' The 20th and last append. Its marker is the final "?" of the INSERT.
        cmd.Parameters.Append(Parameters.MunicipioPorAcomp_cvm)


    End Sub

    ''' <summary>
    ''' The composite key. A row is identified only by all four values together, and the delete
    ''' and key lookups in this class use this set.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These names carry no "@", while the names in Parameters do. The INSERT loop strips "@"
        ' to reach the same names.
        Return New String() {"Empresa_cvm", "NumContrato_cvm", "Num_cvm", "Obra_cvm"}
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index. It always rewinds and steps forward,
    ''' so the number of moves grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        ' An Index at or past RowCount makes RowCount - 1 MoveNext calls from the rewound
        ' start. For example, RowCount 3 with Index 7 makes 2 calls, which leaves the cursor
        ' on the last row. With no rows the loop does not run at all.
        If Index >= Me.RowCount Then
            ' Rewinding first makes the count of MoveNext calls start from the first row.
            Me.Rewind()
            ' A local Int32 declared with Dim starts at 0, so the loop runs for i = 0 through
            ' RowCount - 2.
            Dim i As Int32
            While i <= Me.RowCount - 2
                Me.MoveNext()
                i = i + 1
            End While
            ' Without this exit, the last branch would rewind and call MoveNext Index times, which
            ' for Index >= RowCount moves past the last row.
            Exit Sub

        End If

        ' Zero or a negative Index stops at the rewound position.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub

        End If

        ' Index n makes n MoveNext calls. For example, Index 2 in a set of 5 rows lands on the
        ' third row.
        Me.Rewind()
        ' iCount also starts at 0, so the loop body runs Index times, for iCount = 0 through Index
        ' - 1.
        Dim iCount As Int32
        While iCount <= Index - 1
            Me.MoveNext()
            iCount = iCount + 1
        End While

    End Sub


    ' ------------------------ metodos de joins ---------------------------'


    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created on the first read and registered with Query at that moment. Later reads return
    ''' the same proxy, so it is registered only once.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                ' JoinsProxy inherits DynamicQuery.ListJoinsParameter, so the object passed to
                ' SetJoins is the same list that Joins returns.
                _joins = New JoinsProxy

                ' Registration happens only inside this If, which runs once per entity.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single entry point for the checks run by AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContratoVendaMedicaoInfo As ContratoVendaMedicaoInfo)
        Try
            ' All checks live in ValidaDadosNotNull, so a rule added there applies to AddNew,
            ' Insert and Alter at once.
            Me.ValidaDadosNotNull(objContratoVendaMedicaoInfo)
        Catch ex As Exception
            ' Throw on its own rethrows with the original stack, so the exception reaches the
            ' caller unchanged; the same holds for the other Catch blocks in this class.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_cvm As Short, ByVal NumContrato_cvm As Int32, ByVal Num_cvm As Int32, ByVal Obra_cvm As String)

    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so the caller sees all of them in
    ''' one exception. The required set is Obra_cvm, UsrCad_cvm and the dates DataMedicao_cvm,
    ''' DataRecebimento_cvm, DataIni_cvm, DataFim_cvm and DataCad_cvm.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objContratoVendaMedicaoInfo As ContratoVendaMedicaoInfo)
        ' Stays empty when every required member is set. Otherwise it ends up as a list of names,
        ' each followed by a comma.
        Dim ex As String = ""

        ' A Nothing argument makes the first member access throw NullReferenceException, which
        ' this Try passes up unchanged.
        Try

            ' For the string fields only Nothing counts as missing; an empty string passes
            ' this check.
            If objContratoVendaMedicaoInfo.Obra_cvm Is Nothing Then
                ' Obra_cvm is tested first, so it leads the list when it is missing.
                ex += "Obra_cvm,"
            End If

            ' A date still equal to this midnight value counts as not filled in. DataAprov_cvm
            ' is not checked, so it may stay empty.
            If objContratoVendaMedicaoInfo.DataMedicao_cvm = CDate("#12:00:00 AM#") Then
                ' Dates are tested in the order DataMedicao_cvm, DataRecebimento_cvm, DataIni_cvm,
                ' DataFim_cvm, DataCad_cvm, and they appear in the message in that order.
                ex += "DataMedicao_cvm,"
            End If

            If objContratoVendaMedicaoInfo.DataRecebimento_cvm = CDate("#12:00:00 AM#") Then
                ex += "DataRecebimento_cvm,"
            End If

            If objContratoVendaMedicaoInfo.DataIni_cvm = CDate("#12:00:00 AM#") Then
                ex += "DataIni_cvm,"
            End If

            If objContratoVendaMedicaoInfo.DataFim_cvm = CDate("#12:00:00 AM#") Then
                ex += "DataFim_cvm,"
            End If

            If objContratoVendaMedicaoInfo.DataCad_cvm = CDate("#12:00:00 AM#") Then
                ex += "DataCad_cvm,"
            End If

            If objContratoVendaMedicaoInfo.UsrCad_cvm Is Nothing Then
                ' UsrCad_cvm is tested last. With every required member missing the list is
                ' "Obra_cvm,DataMedicao_cvm,DataRecebimento_cvm,DataIni_cvm,DataFim_cvm,DataCad_cvm,UsrCad_cvm,".
                ex += "UsrCad_cvm,"
            End If


            ' The list keeps its trailing comma. For example, a missing Obra_cvm and
            ' UsrCad_cvm give "Obra_cvm,UsrCad_cvm,".
            If ex <> "" Then
                ' The first argument is empty, and the field list travels as the second
                ' argument.
                Throw New ExceptionValoresInvalidos("", ex)
            End If
        Catch exc As Exception
            ' This Catch also receives the ExceptionValoresInvalidos thrown just above and
            ' rethrows it unchanged.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Fills a row from the info object after validation. When rows are loaded and one already
    ''' has the same key, that row is overwritten in place. Otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratoVendaMedicaoInfo As ContratoVendaMedicaoInfo)
        Try

            ' A rejected info object throws here, before any row is searched or added, so RowCount
            ' and the cursor stay as they were.
            Me.ValidaDados(objContratoVendaMedicaoInfo)


            ' Searching first keeps a second in-memory row with a duplicate key from being
            ' added.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey receives the whole info object. When it finds the key, the
                ' assignments below overwrite that row in place.
                Me.FindByPrimaryKey(objContratoVendaMedicaoInfo)

                ' EOF after the search means no loaded row has this key.
                If Me.DefaultView.EOF Then
                    ' The base AddNew is called directly, so an override of the parameterless
                    ' AddNew in a derived class is not run from here.
                    MyBase.AddNew()
                End If

            Else

                ' With no rows loaded there is nothing to match against, so a new row is
                ' always added.
                MyBase.AddNew()

            End If


            ' The key columns and the fields required by ValidaDadosNotNull are copied without
            ' a null check.
            Me.Empresa_cvm = objContratoVendaMedicaoInfo.Empresa_cvm

            ' Obra_cvm passed validation as long as it was not Nothing, so an empty string is
            ' copied as it is.
            Me.Obra_cvm = objContratoVendaMedicaoInfo.Obra_cvm

            Me.NumContrato_cvm = objContratoVendaMedicaoInfo.NumContrato_cvm

            Me.Num_cvm = objContratoVendaMedicaoInfo.Num_cvm

            ' Nullable columns: a null in the info object becomes a null in this row,
            ' otherwise the value is copied. The same pattern follows for NumMedicao_cvm,
            ' Parte_cvm, NumProcesso_cvm, Obs_cvm, UsrAprov_cvm and DataAprov_cvm.
            If objContratoVendaMedicaoInfo.IsColumnNull(objContratoVendaMedicaoInfo.ColumnNames.CodTipCon_cvm) Then
                ' The null test and the SetColumnNull call both use the name from the info
                ' object's ColumnNames.
                Me.SetColumnNull(objContratoVendaMedicaoInfo.ColumnNames.CodTipCon_cvm)
            Else
                Me.CodTipCon_cvm = objContratoVendaMedicaoInfo.CodTipCon_cvm
            End If

            If objContratoVendaMedicaoInfo.IsColumnNull(objContratoVendaMedicaoInfo.ColumnNames.NumMedicao_cvm) Then
                Me.SetColumnNull(objContratoVendaMedicaoInfo.ColumnNames.NumMedicao_cvm)
            Else
                Me.NumMedicao_cvm = objContratoVendaMedicaoInfo.NumMedicao_cvm
            End If

            If objContratoVendaMedicaoInfo.IsColumnNull(objContratoVendaMedicaoInfo.ColumnNames.Parte_cvm) Then
                Me.SetColumnNull(objContratoVendaMedicaoInfo.ColumnNames.Parte_cvm)
            Else
                Me.Parte_cvm = objContratoVendaMedicaoInfo.Parte_cvm
            End If

            If objContratoVendaMedicaoInfo.IsColumnNull(objContratoVendaMedicaoInfo.ColumnNames.NumProcesso_cvm) Then
                Me.SetColumnNull(objContratoVendaMedicaoInfo.ColumnNames.NumProcesso_cvm)
            Else
                Me.NumProcesso_cvm = objContratoVendaMedicaoInfo.NumProcesso_cvm
            End If

            ' Required dates are copied as they are, because validation has already turned away
            ' the midnight value.
            Me.DataMedicao_cvm = objContratoVendaMedicaoInfo.DataMedicao_cvm

            Me.DataRecebimento_cvm = objContratoVendaMedicaoInfo.DataRecebimento_cvm

            Me.DataIni_cvm = objContratoVendaMedicaoInfo.DataIni_cvm

            Me.DataFim_cvm = objContratoVendaMedicaoInfo.DataFim_cvm

            ' Status_cvm is copied as a Byte with no null check, so a null in the info object
            ' is not carried over as null.
            Me.Status_cvm = objContratoVendaMedicaoInfo.Status_cvm

            If objContratoVendaMedicaoInfo.IsColumnNull(objContratoVendaMedicaoInfo.ColumnNames.Obs_cvm) Then
                Me.SetColumnNull(objContratoVendaMedicaoInfo.ColumnNames.Obs_cvm)
            Else
                Me.Obs_cvm = objContratoVendaMedicaoInfo.Obs_cvm
            End If

            ' DataCad_cvm and UsrCad_cvm are required and are copied directly.
            Me.DataCad_cvm = objContratoVendaMedicaoInfo.DataCad_cvm

            Me.UsrCad_cvm = objContratoVendaMedicaoInfo.UsrCad_cvm

            If objContratoVendaMedicaoInfo.IsColumnNull(objContratoVendaMedicaoInfo.ColumnNames.UsrAprov_cvm) Then
                Me.SetColumnNull(objContratoVendaMedicaoInfo.ColumnNames.UsrAprov_cvm)
            Else
                Me.UsrAprov_cvm = objContratoVendaMedicaoInfo.UsrAprov_cvm
            End If

            If objContratoVendaMedicaoInfo.IsColumnNull(objContratoVendaMedicaoInfo.ColumnNames.DataAprov_cvm) Then
                Me.SetColumnNull(objContratoVendaMedicaoInfo.ColumnNames.DataAprov_cvm)
            Else
                Me.DataAprov_cvm = objContratoVendaMedicaoInfo.DataAprov_cvm
            End If

            ' The two TinyInt flags are copied with no null check, like Status_cvm.
            Me.UtilizarCodServicoFiscal_cvm = objContratoVendaMedicaoInfo.UtilizarCodServicoFiscal_cvm

            ' The last column written. By now all 20 columns have been set, either with a value or
            ' with a null.
            Me.MunicipioPorAcomp_cvm = objContratoVendaMedicaoInfo.MunicipioPorAcomp_cvm

        Catch exc As Exception
            ' Rethrows as is. A failure part-way through leaves the row with only the columns
            ' written before it.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so a failed check throws before the base Insert
    ''' is called.
    ''' </summary>
    Public Sub Insert(ByVal objContratoVendaMedicaoInfo As ContratoVendaMedicaoInfo)
        Try

            ' Uses the same ValidaDados as AddNew, so the required set is the same on both paths.
            Me.ValidaDados(objContratoVendaMedicaoInfo)

            ' The info object goes to the base Insert unchanged. Nothing in this method copies it
            ' into the current row.
            MyBase.Insert(objContratoVendaMedicaoInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objContratoVendaMedicaoInfo As ContratoVendaMedicaoInfo)
        Try

            ' An invalid object throws here, so the base Alter is never reached.
            Me.ValidaDados(objContratoVendaMedicaoInfo)

            ' The info object goes to the base Alter unchanged.
            MyBase.Alter(objContratoVendaMedicaoInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the four key values and passes it to the other
    ''' overload. The non-key fields play no part in a delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_cvm As Short, ByVal NumContrato_cvm As Int32, ByVal Num_cvm As Int32, ByVal Obra_cvm As String)
        Try

            Me.ValidaDELETE(Empresa_cvm, NumContrato_cvm, Num_cvm, Obra_cvm)

            ' Only the four key members are assigned below. Every other member keeps its default.
            Dim objContratoVendaMedicaoInfo As ContratoVendaMedicaoInfo = New ContratoVendaMedicaoInfo

            objContratoVendaMedicaoInfo.Empresa_cvm = Empresa_cvm

            objContratoVendaMedicaoInfo.Obra_cvm = Obra_cvm

            objContratoVendaMedicaoInfo.NumContrato_cvm = NumContrato_cvm

            objContratoVendaMedicaoInfo.Num_cvm = Num_cvm

            ' Me.Delete binds to the info overload because the argument is a
            ' ContratoVendaMedicaoInfo, so the local cleanup there also runs for this path.
            Me.Delete(objContratoVendaMedicaoInfo)
        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the row with the same key from the loaded
    ''' set. This way the in-memory rows no longer show the deleted row.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objContratoVendaMedicaoInfo As ContratoVendaMedicaoInfo)
        Dim busObj As New ContratoVendaMedicao


        Try

            Me.ValidaDELETE(objContratoVendaMedicaoInfo.Empresa_cvm, objContratoVendaMedicaoInfo.NumContrato_cvm, objContratoVendaMedicaoInfo.Num_cvm, objContratoVendaMedicaoInfo.Obra_cvm)

            ' The base Delete runs before any local lookup. If it throws, the loaded set, cursor
            ' and filter are left as they were.
            MyBase.Delete(objContratoVendaMedicaoInfo)


            ' Se a deleção apagou tudo, então nada mais eh executado...
            If Me.RowCount = 0 Then
                ' RowCount is read after the base Delete, so this also covers a set that was
                ' already empty before the call.
                Exit Sub
            End If

            ' FindByPrimaryKey below moves the cursor and may change the filter, so both are
            ' saved here and restored at the end.
            Me.ArmazenarPosicaoEFiltro()

            ' A fresh info object carries only the key, so the search matches on the four key
            ' columns and nothing else.
            Dim infoProcurada As New ContratoVendaMedicaoInfo

            ' Copies the four key members from the caller's object into the search object. Non-key
            ' members of the caller's object are not copied.
            infoProcurada.Empresa_cvm = objContratoVendaMedicaoInfo.Empresa_cvm

            infoProcurada.Obra_cvm = objContratoVendaMedicaoInfo.Obra_cvm

            infoProcurada.NumContrato_cvm = objContratoVendaMedicaoInfo.NumContrato_cvm

            infoProcurada.Num_cvm = objContratoVendaMedicaoInfo.Num_cvm

            ' The EOF test that follows is how a miss is detected.
            Me.FindByPrimaryKey(infoProcurada)

            ' If no loaded row has this key, nothing is removed locally.
            If Not (Me.DefaultView.EOF) Then
                ' adAffectCurrent limits the delete to the row that FindByPrimaryKey landed on.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                ' AcceptChanges is limited to the current row, so other pending changes in the
                ' set are not affected.
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Puts the cursor and filter back as they were before the search.
            Me.RestaurarPosicaoFiltro()

        Catch exc As Exception
            ' A failure between ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro skips the
            ' restore, because the rethrow leaves at once.
            Throw
        End Try
    End Sub


    ' ------------------------ metodos de Return da informacao ---------------------------'
    Public Function GetInfoData() As ContratoVendaMedicaoInfo
        ' Copies the current row into a new info object.
        Dim objContratoVendaMedicaoInfo As ContratoVendaMedicaoInfo = New ContratoVendaMedicaoInfo

        ' Only a set at EOF or BOF, meaning it has no current row, returns the info object untouched.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The four key columns are read through the typed getters with no IsColumnNull test.
            objContratoVendaMedicaoInfo.Empresa_cvm = Me.Empresa_cvm
            objContratoVendaMedicaoInfo.Obra_cvm = Me.Obra_cvm
            objContratoVendaMedicaoInfo.NumContrato_cvm = Me.NumContrato_cvm
            objContratoVendaMedicaoInfo.Num_cvm = Me.Num_cvm


            ' A null column leaves the matching info member unassigned. The same applies to
            ' the other nullable columns below.
            If Not IsColumnNull("CodTipCon_cvm") Then
                objContratoVendaMedicaoInfo.CodTipCon_cvm = Me.CodTipCon_cvm
            End If


            If Not IsColumnNull("NumMedicao_cvm") Then
                objContratoVendaMedicaoInfo.NumMedicao_cvm = Me.NumMedicao_cvm
            End If


            If Not IsColumnNull("Parte_cvm") Then
                objContratoVendaMedicaoInfo.Parte_cvm = Me.Parte_cvm
            End If


            If Not IsColumnNull("NumProcesso_cvm") Then
                objContratoVendaMedicaoInfo.NumProcesso_cvm = Me.NumProcesso_cvm
            End If

            ' The date columns and Status_cvm are read through the typed getters without a
            ' null check.
            objContratoVendaMedicaoInfo.DataMedicao_cvm = Me.DataMedicao_cvm
            objContratoVendaMedicaoInfo.DataRecebimento_cvm = Me.DataRecebimento_cvm
            objContratoVendaMedicaoInfo.DataIni_cvm = Me.DataIni_cvm
            objContratoVendaMedicaoInfo.DataFim_cvm = Me.DataFim_cvm
            objContratoVendaMedicaoInfo.Status_cvm = Me.Status_cvm


            If Not IsColumnNull("Obs_cvm") Then
                objContratoVendaMedicaoInfo.Obs_cvm = Me.Obs_cvm
            End If

            objContratoVendaMedicaoInfo.DataCad_cvm = Me.DataCad_cvm
            ' UsrCad_cvm is read directly, unlike UsrAprov_cvm, which is tested for null first.
            objContratoVendaMedicaoInfo.UsrCad_cvm = Me.UsrCad_cvm


            If Not IsColumnNull("UsrAprov_cvm") Then
                objContratoVendaMedicaoInfo.UsrAprov_cvm = Me.UsrAprov_cvm
            End If


            If Not IsColumnNull("DataAprov_cvm") Then
                objContratoVendaMedicaoInfo.DataAprov_cvm = Me.DataAprov_cvm
            End If

            ' The two flags are copied without a null check, like Status_cvm.
            objContratoVendaMedicaoInfo.UtilizarCodServicoFiscal_cvm = Me.UtilizarCodServicoFiscal_cvm
            objContratoVendaMedicaoInfo.MunicipioPorAcomp_cvm = Me.MunicipioPorAcomp_cvm

        End If

        ' Returned in every case. After EOF or BOF it holds only what the ContratoVendaMedicaoInfo
        ' constructor set, so the caller checks the view, not Nothing, to tell the two cases
        ' apart.
        Return objContratoVendaMedicaoInfo
    End Function

#Region "WhereClause"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter with the name, SQL type and size. For VarChar
    ''' and NText the size is the maximum length, and fixed-width types pass 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again. No result is cached in this class.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_cvm() As UAUADODB.Parameter
            Get
                ' SmallInt with size 0. It is used in LoadByPrimaryKey, the DELETE,
                ' CreateParameters and the where, aggregate and join tear-offs.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cvm", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Obra_cvm() As UAUADODB.Parameter
            Get
                ' Obra_cvm is part of the key and is limited to 5 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cvm", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property NumContrato_cvm() As UAUADODB.Parameter
            Get
                ' Int key parameter, appended third in every key list.
                Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_cvm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Num_cvm() As UAUADODB.Parameter
            Get
                ' Int key parameter, appended fourth in every key list.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_cvm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property CodTipCon_cvm() As UAUADODB.Parameter
            Get
                ' Same VarChar size of 5 as Obra_cvm, but not part of the key.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTipCon_cvm", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property


        Public Shared ReadOnly Property NumMedicao_cvm() As UAUADODB.Parameter
            Get
                ' Int, non-key. It reaches commands only through CreateParameters and through the
                ' tear-offs.
                Return UAUADODBUtil.CriaADODBAParameter("@NumMedicao_cvm", System.Data.SqlDbType.Int, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Parte_cvm() As UAUADODB.Parameter
            Get
                ' SmallInt like Empresa_cvm, but non-key.
                Return UAUADODBUtil.CriaADODBAParameter("@Parte_cvm", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property NumProcesso_cvm() As UAUADODB.Parameter
            Get
                ' VarChar 50, the widest bounded text parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcesso_cvm", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property


        Public Shared ReadOnly Property DataMedicao_cvm() As UAUADODB.Parameter
            Get
                ' DateTime parameters pass size 0, like the numeric ones.
                Return UAUADODBUtil.CriaADODBAParameter("@DataMedicao_cvm", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property DataRecebimento_cvm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataRecebimento_cvm", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property DataIni_cvm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataIni_cvm", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property DataFim_cvm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_cvm", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Status_cvm() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, the same type used by the last two parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_cvm", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property Obs_cvm() As UAUADODB.Parameter
            Get
                ' 1073741823 is 2^30 - 1, the largest length of an ntext value in characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_cvm", System.Data.SqlDbType.NText, 1073741823)
            End Get
        End Property


        Public Shared ReadOnly Property DataCad_cvm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cvm", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property UsrCad_cvm() As UAUADODB.Parameter
            Get
                ' VarChar 8, the same definition as UsrAprov_cvm.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cvm", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property


        Public Shared ReadOnly Property UsrAprov_cvm() As UAUADODB.Parameter
            Get
                ' VarChar 8 like UsrCad_cvm, but AddNew copies this one only when it is not null.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_cvm", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property


        Public Shared ReadOnly Property DataAprov_cvm() As UAUADODB.Parameter
            Get
                ' The only DateTime parameter whose column ValidaDadosNotNull does not check.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_cvm", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property UtilizarCodServicoFiscal_cvm() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, like Status_cvm.
                Return UAUADODBUtil.CriaADODBAParameter("@UtilizarCodServicoFiscal_cvm", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property MunicipioPorAcomp_cvm() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0. It is the last parameter that CreateParameters appends.
                Return UAUADODBUtil.CriaADODBAParameter("@MunicipioPorAcomp_cvm", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' COM-visible copy of the column names. Its strings must match the constants in
    ''' ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class ContratoVendaMedicaoColumnNames

        ''' <summary>
        ''' Each property returns fixed text and holds no state, so every instance gives the same
        ''' answers.
        ''' </summary>
        Public ReadOnly Property Empresa_cvm() As [String]
            Get
                Return "Empresa_cvm"
            End Get
        End Property

        Public ReadOnly Property Obra_cvm() As [String]
            Get
                Return "Obra_cvm"
            End Get
        End Property

        Public ReadOnly Property NumContrato_cvm() As [String]
            Get
                Return "NumContrato_cvm"
            End Get
        End Property

        Public ReadOnly Property Num_cvm() As [String]
            Get
                Return "Num_cvm"
            End Get
        End Property

        Public ReadOnly Property CodTipCon_cvm() As [String]
            Get
                Return "CodTipCon_cvm"
            End Get
        End Property

        Public ReadOnly Property NumMedicao_cvm() As [String]
            Get
                Return "NumMedicao_cvm"
            End Get
        End Property

        Public ReadOnly Property Parte_cvm() As [String]
            Get
                Return "Parte_cvm"
            End Get
        End Property

        Public ReadOnly Property NumProcesso_cvm() As [String]
            Get
                Return "NumProcesso_cvm"
            End Get
        End Property

        Public ReadOnly Property DataMedicao_cvm() As [String]
            Get
                Return "DataMedicao_cvm"
            End Get
        End Property

        Public ReadOnly Property DataRecebimento_cvm() As [String]
            Get
                Return "DataRecebimento_cvm"
            End Get
        End Property

        Public ReadOnly Property DataIni_cvm() As [String]
            Get
                Return "DataIni_cvm"
            End Get
        End Property

        Public ReadOnly Property DataFim_cvm() As [String]
            Get
                Return "DataFim_cvm"
            End Get
        End Property

        Public ReadOnly Property Status_cvm() As [String]
            Get
                Return "Status_cvm"
            End Get
        End Property

        Public ReadOnly Property Obs_cvm() As [String]
            Get
                Return "Obs_cvm"
            End Get
        End Property

        Public ReadOnly Property DataCad_cvm() As [String]
            Get
                Return "DataCad_cvm"
            End Get
        End Property

        Public ReadOnly Property UsrCad_cvm() As [String]
            Get
                Return "UsrCad_cvm"
            End Get
        End Property

        Public ReadOnly Property UsrAprov_cvm() As [String]
            Get
                Return "UsrAprov_cvm"
            End Get
        End Property

        Public ReadOnly Property DataAprov_cvm() As [String]
            Get
                Return "DataAprov_cvm"
            End Get
        End Property

        Public ReadOnly Property UtilizarCodServicoFiscal_cvm() As [String]
            Get
                Return "UtilizarCodServicoFiscal_cvm"
            End Get
        End Property

        Public ReadOnly Property MunicipioPorAcomp_cvm() As [String]
            Get
                ' Last of the 20 names. The list matches ColumnNames one for one.
                Return "MunicipioPorAcomp_cvm"
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Column-name constants used as keys by the where, aggregate and join helpers, and by the
    ''' null checks in AddNew.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Const strings are compiled into each place that uses them, including the where,
        ''' aggregate and join tear-offs.
        ''' </summary>
        Public Const Empresa_cvm As String = "Empresa_cvm"
        Public Const Obra_cvm As String = "Obra_cvm"
        Public Const NumContrato_cvm As String = "NumContrato_cvm"
        Public Const Num_cvm As String = "Num_cvm"
        Public Const CodTipCon_cvm As String = "CodTipCon_cvm"
        Public Const NumMedicao_cvm As String = "NumMedicao_cvm"
        Public Const Parte_cvm As String = "Parte_cvm"
        Public Const NumProcesso_cvm As String = "NumProcesso_cvm"
        Public Const DataMedicao_cvm As String = "DataMedicao_cvm"
        Public Const DataRecebimento_cvm As String = "DataRecebimento_cvm"
        Public Const DataIni_cvm As String = "DataIni_cvm"
        Public Const DataFim_cvm As String = "DataFim_cvm"
        Public Const Status_cvm As String = "Status_cvm"
        Public Const Obs_cvm As String = "Obs_cvm"
        Public Const DataCad_cvm As String = "DataCad_cvm"
        Public Const UsrCad_cvm As String = "UsrCad_cvm"
        Public Const UsrAprov_cvm As String = "UsrAprov_cvm"
        Public Const DataAprov_cvm As String = "DataAprov_cvm"
        Public Const UtilizarCodServicoFiscal_cvm As String = "UtilizarCodServicoFiscal_cvm"
        Public Const MunicipioPorAcomp_cvm As String = "MunicipioPorAcomp_cvm"

        ''' <summary>
        ''' The class declares only constants, so an instance carries no data.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Holds the Field slots passed to GetField, one per column.
    ''' </summary>
    Private Class MyFields

        Private _Empresa_cvm As Field
        Private _Obra_cvm As Field
        Private _NumContrato_cvm As Field
        Private _Num_cvm As Field
        Private _CodTipCon_cvm As Field
        Private _NumMedicao_cvm As Field
        Private _Parte_cvm As Field
        Private _NumProcesso_cvm As Field
        Private _DataMedicao_cvm As Field
        Private _DataRecebimento_cvm As Field
        Private _DataIni_cvm As Field
        Private _DataFim_cvm As Field
        Private _Status_cvm As Field
        Private _Obs_cvm As Field
        Private _DataCad_cvm As Field
        Private _UsrCad_cvm As Field
        Private _UsrAprov_cvm As Field
        Private _DataAprov_cvm As Field
        Private _UtilizarCodServicoFiscal_cvm As Field
        Private _MunicipioPorAcomp_cvm As Field


        ''' <summary>
        ''' Plain get and set with no logic. Whatever was last set is handed back unchanged.
        ''' </summary>
        Public Property Empresa_cvm() As Field
            Get
                Return _Empresa_cvm
            End Get
            Set(ByVal Value As Field)
                _Empresa_cvm = Value
            End Set
        End Property

        Public Property Obra_cvm() As Field
            Get
                Return _Obra_cvm
            End Get
            Set(ByVal Value As Field)
                _Obra_cvm = Value
            End Set
        End Property

        Public Property NumContrato_cvm() As Field
            Get
                Return _NumContrato_cvm
            End Get
            Set(ByVal Value As Field)
                _NumContrato_cvm = Value
            End Set
        End Property

        Public Property Num_cvm() As Field
            Get
                Return _Num_cvm
            End Get
            Set(ByVal Value As Field)
                _Num_cvm = Value
            End Set
        End Property

        Public Property CodTipCon_cvm() As Field
            Get
                Return _CodTipCon_cvm
            End Get
            Set(ByVal Value As Field)
                _CodTipCon_cvm = Value
            End Set
        End Property

        Public Property NumMedicao_cvm() As Field
            Get
                Return _NumMedicao_cvm
            End Get
            Set(ByVal Value As Field)
                _NumMedicao_cvm = Value
            End Set
        End Property

        Public Property Parte_cvm() As Field
            Get
                Return _Parte_cvm
            End Get
            Set(ByVal Value As Field)
                _Parte_cvm = Value
            End Set
        End Property

        Public Property NumProcesso_cvm() As Field
            Get
                Return _NumProcesso_cvm
            End Get
            Set(ByVal Value As Field)
                _NumProcesso_cvm = Value
            End Set
        End Property

        Public Property DataMedicao_cvm() As Field
            Get
                Return _DataMedicao_cvm
            End Get
            Set(ByVal Value As Field)
                _DataMedicao_cvm = Value
            End Set
        End Property

        Public Property DataRecebimento_cvm() As Field
            Get
                Return _DataRecebimento_cvm
            End Get
            Set(ByVal Value As Field)
                _DataRecebimento_cvm = Value
            End Set
        End Property

        Public Property DataIni_cvm() As Field
            Get
                Return _DataIni_cvm
            End Get
            Set(ByVal Value As Field)
                _DataIni_cvm = Value
            End Set
        End Property

        Public Property DataFim_cvm() As Field
            Get
                Return _DataFim_cvm
            End Get
            Set(ByVal Value As Field)
                _DataFim_cvm = Value
            End Set
        End Property

        Public Property Status_cvm() As Field
            Get
                Return _Status_cvm
            End Get
            Set(ByVal Value As Field)
                _Status_cvm = Value
            End Set
        End Property

        Public Property Obs_cvm() As Field
            Get
                Return _Obs_cvm
            End Get
            Set(ByVal Value As Field)
                _Obs_cvm = Value
            End Set
        End Property

        Public Property DataCad_cvm() As Field
            Get
                Return _DataCad_cvm
            End Get
            Set(ByVal Value As Field)
                _DataCad_cvm = Value
            End Set
        End Property

        Public Property UsrCad_cvm() As Field
            Get
                Return _UsrCad_cvm
            End Get
            Set(ByVal Value As Field)
                _UsrCad_cvm = Value
            End Set
        End Property

        Public Property UsrAprov_cvm() As Field
            Get
                Return _UsrAprov_cvm
            End Get
            Set(ByVal Value As Field)
                _UsrAprov_cvm = Value
            End Set
        End Property

        Public Property DataAprov_cvm() As Field
            Get
                Return _DataAprov_cvm
            End Get
            Set(ByVal Value As Field)
                _DataAprov_cvm = Value
            End Set
        End Property

        Public Property UtilizarCodServicoFiscal_cvm() As Field
            Get
                Return _UtilizarCodServicoFiscal_cvm
            End Get
            Set(ByVal Value As Field)
                _UtilizarCodServicoFiscal_cvm = Value
            End Set
        End Property

        Public Property MunicipioPorAcomp_cvm() As Field
            Get
                Return _MunicipioPorAcomp_cvm
            End Get
            Set(ByVal Value As Field)
                _MunicipioPorAcomp_cvm = Value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Per-entity holder of typed where conditions, one cached WhereParameter per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Receives the entity so that the TearOff properties can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property [TearOff]() As TearOffWhereParameter
            Get
                ' Created once per WhereClause and shared by every cached property below.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every read of a property here creates a new WhereParameter and registers it with the
        ''' Query. Reading the same column twice therefore adds two conditions, for example a
        ''' lower and an upper bound on DataMedicao_cvm.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the WhereClause and reaches the entity through its private _entity field,
            ''' which a nested class is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_cvm() As WhereParameter
                Get
                    ' The WhereParameter takes its column name from ColumnNames and its type and
                    ' size from Parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cvm, Parameters.Empresa_cvm)
                    ' The condition is registered under the entity's QuerySource, so it
                    ' applies to ContratoVendaMedicao and not to a joined table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cvm, Parameters.Obra_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContrato_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContrato_cvm, Parameters.NumContrato_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cvm, Parameters.Num_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTipCon_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipCon_cvm, Parameters.CodTipCon_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMedicao_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMedicao_cvm, Parameters.NumMedicao_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Parte_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Parte_cvm, Parameters.Parte_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcesso_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProcesso_cvm, Parameters.NumProcesso_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataMedicao_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataMedicao_cvm, Parameters.DataMedicao_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRecebimento_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRecebimento_cvm, Parameters.DataRecebimento_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIni_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIni_cvm, Parameters.DataIni_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_cvm, Parameters.DataFim_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_cvm, Parameters.Status_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_cvm, Parameters.Obs_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cvm, Parameters.DataCad_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cvm, Parameters.UsrCad_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_cvm, Parameters.UsrAprov_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_cvm, Parameters.DataAprov_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizarCodServicoFiscal_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarCodServicoFiscal_cvm, Parameters.UtilizarCodServicoFiscal_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MunicipioPorAcomp_cvm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MunicipioPorAcomp_cvm, Parameters.MunicipioPorAcomp_cvm)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached properties: the first read registers the condition through TearOff, and later
        ''' reads return that same object without adding another. The cache lasts until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_cvm() As WhereParameter
            Get
                If _Empresa_cvm_W Is Nothing Then
                    _Empresa_cvm_W = TearOff.Empresa_cvm
                End If
                Return _Empresa_cvm_W
            End Get
        End Property

        Public ReadOnly Property Obra_cvm() As WhereParameter
            Get
                If _Obra_cvm_W Is Nothing Then
                    _Obra_cvm_W = TearOff.Obra_cvm
                End If
                Return _Obra_cvm_W
            End Get
        End Property

        Public ReadOnly Property NumContrato_cvm() As WhereParameter
            Get
                If _NumContrato_cvm_W Is Nothing Then
                    _NumContrato_cvm_W = TearOff.NumContrato_cvm
                End If
                Return _NumContrato_cvm_W
            End Get
        End Property

        Public ReadOnly Property Num_cvm() As WhereParameter
            Get
                If _Num_cvm_W Is Nothing Then
                    _Num_cvm_W = TearOff.Num_cvm
                End If
                Return _Num_cvm_W
            End Get
        End Property

        Public ReadOnly Property CodTipCon_cvm() As WhereParameter
            Get
                If _CodTipCon_cvm_W Is Nothing Then
                    _CodTipCon_cvm_W = TearOff.CodTipCon_cvm
                End If
                Return _CodTipCon_cvm_W
            End Get
        End Property

        Public ReadOnly Property NumMedicao_cvm() As WhereParameter
            Get
                If _NumMedicao_cvm_W Is Nothing Then
                    _NumMedicao_cvm_W = TearOff.NumMedicao_cvm
                End If
                Return _NumMedicao_cvm_W
            End Get
        End Property

        Public ReadOnly Property Parte_cvm() As WhereParameter
            Get
                If _Parte_cvm_W Is Nothing Then
                    _Parte_cvm_W = TearOff.Parte_cvm
                End If
                Return _Parte_cvm_W
            End Get
        End Property

        Public ReadOnly Property NumProcesso_cvm() As WhereParameter
            Get
                If _NumProcesso_cvm_W Is Nothing Then
                    _NumProcesso_cvm_W = TearOff.NumProcesso_cvm
                End If
                Return _NumProcesso_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataMedicao_cvm() As WhereParameter
            Get
                If _DataMedicao_cvm_W Is Nothing Then
                    _DataMedicao_cvm_W = TearOff.DataMedicao_cvm
                End If
                Return _DataMedicao_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataRecebimento_cvm() As WhereParameter
            Get
                If _DataRecebimento_cvm_W Is Nothing Then
                    _DataRecebimento_cvm_W = TearOff.DataRecebimento_cvm
                End If
                Return _DataRecebimento_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataIni_cvm() As WhereParameter
            Get
                If _DataIni_cvm_W Is Nothing Then
                    _DataIni_cvm_W = TearOff.DataIni_cvm
                End If
                Return _DataIni_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataFim_cvm() As WhereParameter
            Get
                If _DataFim_cvm_W Is Nothing Then
                    _DataFim_cvm_W = TearOff.DataFim_cvm
                End If
                Return _DataFim_cvm_W
            End Get
        End Property

        Public ReadOnly Property Status_cvm() As WhereParameter
            Get
                If _Status_cvm_W Is Nothing Then
                    _Status_cvm_W = TearOff.Status_cvm
                End If
                Return _Status_cvm_W
            End Get
        End Property

        Public ReadOnly Property Obs_cvm() As WhereParameter
            Get
                If _Obs_cvm_W Is Nothing Then
                    _Obs_cvm_W = TearOff.Obs_cvm
                End If
                Return _Obs_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cvm() As WhereParameter
            Get
                If _DataCad_cvm_W Is Nothing Then
                    _DataCad_cvm_W = TearOff.DataCad_cvm
                End If
                Return _DataCad_cvm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cvm() As WhereParameter
            Get
                If _UsrCad_cvm_W Is Nothing Then
                    _UsrCad_cvm_W = TearOff.UsrCad_cvm
                End If
                Return _UsrCad_cvm_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_cvm() As WhereParameter
            Get
                If _UsrAprov_cvm_W Is Nothing Then
                    _UsrAprov_cvm_W = TearOff.UsrAprov_cvm
                End If
                Return _UsrAprov_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_cvm() As WhereParameter
            Get
                If _DataAprov_cvm_W Is Nothing Then
                    _DataAprov_cvm_W = TearOff.DataAprov_cvm
                End If
                Return _DataAprov_cvm_W
            End Get
        End Property

        Public ReadOnly Property UtilizarCodServicoFiscal_cvm() As WhereParameter
            Get
                If _UtilizarCodServicoFiscal_cvm_W Is Nothing Then
                    _UtilizarCodServicoFiscal_cvm_W = TearOff.UtilizarCodServicoFiscal_cvm
                End If
                Return _UtilizarCodServicoFiscal_cvm_W
            End Get
        End Property

        Public ReadOnly Property MunicipioPorAcomp_cvm() As WhereParameter
            Get
                If _MunicipioPorAcomp_cvm_W Is Nothing Then
                    _MunicipioPorAcomp_cvm_W = TearOff.MunicipioPorAcomp_cvm
                End If
                Return _MunicipioPorAcomp_cvm_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column, each Nothing until its property is first read.
        ''' </summary>
        Private _Empresa_cvm_W As WhereParameter = Nothing
        Private _Obra_cvm_W As WhereParameter = Nothing
        Private _NumContrato_cvm_W As WhereParameter = Nothing
        Private _Num_cvm_W As WhereParameter = Nothing
        Private _CodTipCon_cvm_W As WhereParameter = Nothing
        Private _NumMedicao_cvm_W As WhereParameter = Nothing
        Private _Parte_cvm_W As WhereParameter = Nothing
        Private _NumProcesso_cvm_W As WhereParameter = Nothing
        Private _DataMedicao_cvm_W As WhereParameter = Nothing
        Private _DataRecebimento_cvm_W As WhereParameter = Nothing
        Private _DataIni_cvm_W As WhereParameter = Nothing
        Private _DataFim_cvm_W As WhereParameter = Nothing
        Private _Status_cvm_W As WhereParameter = Nothing
        Private _Obs_cvm_W As WhereParameter = Nothing
        Private _DataCad_cvm_W As WhereParameter = Nothing
        Private _UsrCad_cvm_W As WhereParameter = Nothing
        Private _UsrAprov_cvm_W As WhereParameter = Nothing
        Private _DataAprov_cvm_W As WhereParameter = Nothing
        Private _UtilizarCodServicoFiscal_cvm_W As WhereParameter = Nothing
        Private _MunicipioPorAcomp_cvm_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached WhereParameters and flushes the Query's where list in one step.
        ''' Clearing only one side would leave the cache handing back parameters the Query no
        ''' longer holds, or leave Query conditions the cache no longer knows about.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cvm_W = Nothing
            _Obra_cvm_W = Nothing
            _NumContrato_cvm_W = Nothing
            _Num_cvm_W = Nothing
            _CodTipCon_cvm_W = Nothing
            _NumMedicao_cvm_W = Nothing
            _Parte_cvm_W = Nothing
            _NumProcesso_cvm_W = Nothing
            _DataMedicao_cvm_W = Nothing
            _DataRecebimento_cvm_W = Nothing
            _DataIni_cvm_W = Nothing
            _DataFim_cvm_W = Nothing
            _Status_cvm_W = Nothing
            _Obs_cvm_W = Nothing
            _DataCad_cvm_W = Nothing
            _UsrCad_cvm_W = Nothing
            _UsrAprov_cvm_W = Nothing
            _DataAprov_cvm_W = Nothing
            _UtilizarCodServicoFiscal_cvm_W = Nothing
            _MunicipioPorAcomp_cvm_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once in the constructor and read by the tear-off through the WhereClause.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Per-entity holder of typed aggregates, one cached AggregateParameter per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Receives the entity so that the tear-off can reach its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
            Get
                ' Created once per AggregateClause and shared by every cached property.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Like the where tear-off, every read creates and registers a new AggregateParameter,
        ''' so the same column can be aggregated more than once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the AggregateClause so that each property can reach the entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_cvm() As AggregateParameter
                Get
                    ' AddAggregateParameter takes no table name, unlike AddWhereParemeter, which
                    ' is given QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cvm, Parameters.Empresa_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cvm, Parameters.Obra_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContrato_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContrato_cvm, Parameters.NumContrato_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cvm, Parameters.Num_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTipCon_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTipCon_cvm, Parameters.CodTipCon_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMedicao_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMedicao_cvm, Parameters.NumMedicao_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Parte_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parte_cvm, Parameters.Parte_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcesso_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProcesso_cvm, Parameters.NumProcesso_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataMedicao_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataMedicao_cvm, Parameters.DataMedicao_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRecebimento_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRecebimento_cvm, Parameters.DataRecebimento_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIni_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIni_cvm, Parameters.DataIni_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_cvm, Parameters.DataFim_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_cvm, Parameters.Status_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_cvm, Parameters.Obs_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cvm, Parameters.DataCad_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cvm, Parameters.UsrCad_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_cvm, Parameters.UsrAprov_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_cvm, Parameters.DataAprov_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizarCodServicoFiscal_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizarCodServicoFiscal_cvm, Parameters.UtilizarCodServicoFiscal_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MunicipioPorAcomp_cvm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MunicipioPorAcomp_cvm, Parameters.MunicipioPorAcomp_cvm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only by the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers the aggregate through TearOff, and later reads reuse it
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_cvm() As AggregateParameter
            Get
                If _Empresa_cvm_W Is Nothing Then
                    _Empresa_cvm_W = TearOff.Empresa_cvm
                End If
                Return _Empresa_cvm_W
            End Get
        End Property

        Public ReadOnly Property Obra_cvm() As AggregateParameter
            Get
                If _Obra_cvm_W Is Nothing Then
                    _Obra_cvm_W = TearOff.Obra_cvm
                End If
                Return _Obra_cvm_W
            End Get
        End Property

        Public ReadOnly Property NumContrato_cvm() As AggregateParameter
            Get
                If _NumContrato_cvm_W Is Nothing Then
                    _NumContrato_cvm_W = TearOff.NumContrato_cvm
                End If
                Return _NumContrato_cvm_W
            End Get
        End Property

        Public ReadOnly Property Num_cvm() As AggregateParameter
            Get
                If _Num_cvm_W Is Nothing Then
                    _Num_cvm_W = TearOff.Num_cvm
                End If
                Return _Num_cvm_W
            End Get
        End Property

        Public ReadOnly Property CodTipCon_cvm() As AggregateParameter
            Get
                If _CodTipCon_cvm_W Is Nothing Then
                    _CodTipCon_cvm_W = TearOff.CodTipCon_cvm
                End If
                Return _CodTipCon_cvm_W
            End Get
        End Property

        Public ReadOnly Property NumMedicao_cvm() As AggregateParameter
            Get
                If _NumMedicao_cvm_W Is Nothing Then
                    _NumMedicao_cvm_W = TearOff.NumMedicao_cvm
                End If
                Return _NumMedicao_cvm_W
            End Get
        End Property

        Public ReadOnly Property Parte_cvm() As AggregateParameter
            Get
                If _Parte_cvm_W Is Nothing Then
                    _Parte_cvm_W = TearOff.Parte_cvm
                End If
                Return _Parte_cvm_W
            End Get
        End Property

        Public ReadOnly Property NumProcesso_cvm() As AggregateParameter
            Get
                If _NumProcesso_cvm_W Is Nothing Then
                    _NumProcesso_cvm_W = TearOff.NumProcesso_cvm
                End If
                Return _NumProcesso_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataMedicao_cvm() As AggregateParameter
            Get
                If _DataMedicao_cvm_W Is Nothing Then
                    _DataMedicao_cvm_W = TearOff.DataMedicao_cvm
                End If
                Return _DataMedicao_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataRecebimento_cvm() As AggregateParameter
            Get
                If _DataRecebimento_cvm_W Is Nothing Then
                    _DataRecebimento_cvm_W = TearOff.DataRecebimento_cvm
                End If
                Return _DataRecebimento_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataIni_cvm() As AggregateParameter
            Get
                If _DataIni_cvm_W Is Nothing Then
                    _DataIni_cvm_W = TearOff.DataIni_cvm
                End If
                Return _DataIni_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataFim_cvm() As AggregateParameter
            Get
                If _DataFim_cvm_W Is Nothing Then
                    _DataFim_cvm_W = TearOff.DataFim_cvm
                End If
                Return _DataFim_cvm_W
            End Get
        End Property

        Public ReadOnly Property Status_cvm() As AggregateParameter
            Get
                If _Status_cvm_W Is Nothing Then
                    _Status_cvm_W = TearOff.Status_cvm
                End If
                Return _Status_cvm_W
            End Get
        End Property

        Public ReadOnly Property Obs_cvm() As AggregateParameter
            Get
                If _Obs_cvm_W Is Nothing Then
                    _Obs_cvm_W = TearOff.Obs_cvm
                End If
                Return _Obs_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cvm() As AggregateParameter
            Get
                If _DataCad_cvm_W Is Nothing Then
                    _DataCad_cvm_W = TearOff.DataCad_cvm
                End If
                Return _DataCad_cvm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cvm() As AggregateParameter
            Get
                If _UsrCad_cvm_W Is Nothing Then
                    _UsrCad_cvm_W = TearOff.UsrCad_cvm
                End If
                Return _UsrCad_cvm_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_cvm() As AggregateParameter
            Get
                If _UsrAprov_cvm_W Is Nothing Then
                    _UsrAprov_cvm_W = TearOff.UsrAprov_cvm
                End If
                Return _UsrAprov_cvm_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_cvm() As AggregateParameter
            Get
                If _DataAprov_cvm_W Is Nothing Then
                    _DataAprov_cvm_W = TearOff.DataAprov_cvm
                End If
                Return _DataAprov_cvm_W
            End Get
        End Property

        Public ReadOnly Property UtilizarCodServicoFiscal_cvm() As AggregateParameter
            Get
                If _UtilizarCodServicoFiscal_cvm_W Is Nothing Then
                    _UtilizarCodServicoFiscal_cvm_W = TearOff.UtilizarCodServicoFiscal_cvm
                End If
                Return _UtilizarCodServicoFiscal_cvm_W
            End Get
        End Property

        Public ReadOnly Property MunicipioPorAcomp_cvm() As AggregateParameter
            Get
                If _MunicipioPorAcomp_cvm_W Is Nothing Then
                    _MunicipioPorAcomp_cvm_W = TearOff.MunicipioPorAcomp_cvm
                End If
                Return _MunicipioPorAcomp_cvm_W
            End Get
        End Property


        ''' <summary>
        ''' One cache field per column, each Nothing until its property is first read.
        ''' </summary>
        Private _Empresa_cvm_W As AggregateParameter = Nothing
        Private _Obra_cvm_W As AggregateParameter = Nothing
        Private _NumContrato_cvm_W As AggregateParameter = Nothing
        Private _Num_cvm_W As AggregateParameter = Nothing
        Private _CodTipCon_cvm_W As AggregateParameter = Nothing
        Private _NumMedicao_cvm_W As AggregateParameter = Nothing
        Private _Parte_cvm_W As AggregateParameter = Nothing
        Private _NumProcesso_cvm_W As AggregateParameter = Nothing
        Private _DataMedicao_cvm_W As AggregateParameter = Nothing
        Private _DataRecebimento_cvm_W As AggregateParameter = Nothing
        Private _DataIni_cvm_W As AggregateParameter = Nothing
        Private _DataFim_cvm_W As AggregateParameter = Nothing
        Private _Status_cvm_W As AggregateParameter = Nothing
        Private _Obs_cvm_W As AggregateParameter = Nothing
        Private _DataCad_cvm_W As AggregateParameter = Nothing
        Private _UsrCad_cvm_W As AggregateParameter = Nothing
        Private _UsrAprov_cvm_W As AggregateParameter = Nothing
        Private _DataAprov_cvm_W As AggregateParameter = Nothing
        Private _UtilizarCodServicoFiscal_cvm_W As AggregateParameter = Nothing
        Private _MunicipioPorAcomp_cvm_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same pairing as WhereClauseReset: the cached AggregateParameters and the Query's
        ''' aggregate list are cleared together so they stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_cvm_W = Nothing
            _Obra_cvm_W = Nothing
            _NumContrato_cvm_W = Nothing
            _Num_cvm_W = Nothing
            _CodTipCon_cvm_W = Nothing
            _NumMedicao_cvm_W = Nothing
            _Parte_cvm_W = Nothing
            _NumProcesso_cvm_W = Nothing
            _DataMedicao_cvm_W = Nothing
            _DataRecebimento_cvm_W = Nothing
            _DataIni_cvm_W = Nothing
            _DataFim_cvm_W = Nothing
            _Status_cvm_W = Nothing
            _Obs_cvm_W = Nothing
            _DataCad_cvm_W = Nothing
            _UsrCad_cvm_W = Nothing
            _UsrAprov_cvm_W = Nothing
            _DataAprov_cvm_W = Nothing
            _UtilizarCodServicoFiscal_cvm_W = Nothing
            _MunicipioPorAcomp_cvm_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Set once in the constructor and used by AggregateClauseReset and the tear-off.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Conditions on this table's columns are stored in that
    ''' JoinParameter, keyed by name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is kept for the life of this JoinClause, and every condition this
        ''' class adds goes into it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this JoinClause, so its
                    ' conditions go straight into that JoinParameter.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties look up an existing
        ''' condition by column name before creating one. A column therefore gets at most one
        ''' join condition per JoinParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cvm() As JoinCondition
                Get
                    ' Holds either the stored condition for the column or the one just created.
                    Dim where As JoinCondition
                    ' The lookup key is the bare column name, for example "Empresa_cvm".
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cvm) Then
                        ' Returning the stored condition keeps a second read from adding a
                        ' duplicate under the same key.
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_cvm)
                    Else
                        ' A new condition compares with Equal and is tagged with the table
                        ' name "ContratoVendaMedicao".
                        where = New JoinCondition(ColumnNames.Empresa_cvm, Parameters.Empresa_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obra_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_cvm, Parameters.Obra_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContrato_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContrato_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumContrato_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.NumContrato_cvm, Parameters.NumContrato_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.Num_cvm, Parameters.Num_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTipCon_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTipCon_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodTipCon_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.CodTipCon_cvm, Parameters.CodTipCon_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMedicao_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMedicao_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumMedicao_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.NumMedicao_cvm, Parameters.NumMedicao_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Parte_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Parte_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.Parte_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.Parte_cvm, Parameters.Parte_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcesso_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProcesso_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumProcesso_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.NumProcesso_cvm, Parameters.NumProcesso_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataMedicao_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataMedicao_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataMedicao_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.DataMedicao_cvm, Parameters.DataMedicao_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRecebimento_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataRecebimento_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataRecebimento_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.DataRecebimento_cvm, Parameters.DataRecebimento_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIni_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataIni_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataIni_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.DataIni_cvm, Parameters.DataIni_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFim_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataFim_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.DataFim_cvm, Parameters.DataFim_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.Status_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.Status_cvm, Parameters.Status_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obs_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.Obs_cvm, Parameters.Obs_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_cvm, Parameters.DataCad_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_cvm, Parameters.UsrCad_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAprov_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAprov_cvm, Parameters.UsrAprov_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataAprov_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.DataAprov_cvm, Parameters.DataAprov_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizarCodServicoFiscal_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UtilizarCodServicoFiscal_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.UtilizarCodServicoFiscal_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.UtilizarCodServicoFiscal_cvm, Parameters.UtilizarCodServicoFiscal_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property MunicipioPorAcomp_cvm() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MunicipioPorAcomp_cvm) Then
                        where = Me._clause.JoinConditions(ColumnNames.MunicipioPorAcomp_cvm)
                    Else
                        where = New JoinCondition(ColumnNames.MunicipioPorAcomp_cvm, Parameters.MunicipioPorAcomp_cvm, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoVendaMedicao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
        ''' <summary>
        ''' Adds a column of the joined table to the query result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passes ColumnName on unchanged to the wrapped JoinParameter.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Undoes AddResultColumn by clearing the joined table's result columns on the wrapped
            ' JoinParameter.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition from the wrapped JoinParameter. The cached _J fields of this
        ''' instance are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared first, then each cached _J field, so later property reads
            ' create new conditions instead of returning removed ones.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_cvm_J = Nothing
            Me._Obra_cvm_J = Nothing
            Me._NumContrato_cvm_J = Nothing
            Me._Num_cvm_J = Nothing
            Me._CodTipCon_cvm_J = Nothing
            Me._NumMedicao_cvm_J = Nothing
            Me._Parte_cvm_J = Nothing
            Me._NumProcesso_cvm_J = Nothing
            Me._DataMedicao_cvm_J = Nothing
            Me._DataRecebimento_cvm_J = Nothing
            Me._DataIni_cvm_J = Nothing
            Me._DataFim_cvm_J = Nothing
            Me._Status_cvm_J = Nothing
            Me._Obs_cvm_J = Nothing
            Me._DataCad_cvm_J = Nothing
            Me._UsrCad_cvm_J = Nothing
            Me._UsrAprov_cvm_J = Nothing
            Me._DataAprov_cvm_J = Nothing
            Me._UtilizarCodServicoFiscal_cvm_J = Nothing
            Me._MunicipioPorAcomp_cvm_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition keyed by column name. With no FromJoinClause the
        ''' key is the bare column, and with one it is qualified by that clause's alias. A
        ''' second call with the same key returns the condition created by the first.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As ContratoVendaMedicao.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim ResultJoinCondo As JoinCondition
            Dim JoinKeyName As String

            ' With Nothing, the key is the bare column name, the same text that the tear-off
            ' properties pass to ContainsKey.
            If (FromJoinClause Is Nothing) Then
                ' For example, "@Obra_cvm" becomes "Obra_cvm".
                JoinKeyName = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, alias "cv" and parameter "@Obra_cvm" give "[cv].[Obra_cvm]".
                ' The same column joined from two aliases therefore yields two separate
                ' conditions.
                JoinKeyName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition with the same key is returned as it is.
            If (Me._joinparameter.JoinConditions.ContainsKey(JoinKeyName)) Then
                ResultJoinCondo = Me._joinparameter.JoinConditions.Item(JoinKeyName)

            Else
                ' A condition created here has Nothing as its table tag, unlike the tear-off
                ' conditions tagged "ContratoVendaMedicao".
                ResultJoinCondo = New JoinCondition(JoinKeyName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored on the wrapped JoinParameter, where the next call with the same key looks
                ' first.
                Me._joinparameter.AddJoinCondition(ResultJoinCondo)
            End If

            ' Operand applies only to a newly created condition. An existing one is returned with
            ' whatever operand it already had.
            Return ResultJoinCondo
        End Function

        ''' <summary>
        ''' This cache belongs to one JoinClause instance. JoinsProxy.Item builds a new
        ''' JoinClause on every call, so the cache is fresh each time, but the condition itself
        ''' stays in the JoinParameter and is found again by key.
        ''' </summary>
        Public ReadOnly Property Empresa_cvm() As JoinCondition
            Get
                If Me._Empresa_cvm_J Is Nothing Then
                    Me._Empresa_cvm_J = TearOff.Empresa_cvm
                End If

                Return Me._Empresa_cvm_J
            End Get
        End Property

        Public ReadOnly Property Obra_cvm() As JoinCondition
            Get
                If Me._Obra_cvm_J Is Nothing Then
                    Me._Obra_cvm_J = TearOff.Obra_cvm
                End If

                Return Me._Obra_cvm_J
            End Get
        End Property

        Public ReadOnly Property NumContrato_cvm() As JoinCondition
            Get
                If Me._NumContrato_cvm_J Is Nothing Then
                    Me._NumContrato_cvm_J = TearOff.NumContrato_cvm
                End If

                Return Me._NumContrato_cvm_J
            End Get
        End Property

        Public ReadOnly Property Num_cvm() As JoinCondition
            Get
                If Me._Num_cvm_J Is Nothing Then
                    Me._Num_cvm_J = TearOff.Num_cvm
                End If

                Return Me._Num_cvm_J
            End Get
        End Property

        Public ReadOnly Property CodTipCon_cvm() As JoinCondition
            Get
                If Me._CodTipCon_cvm_J Is Nothing Then
                    Me._CodTipCon_cvm_J = TearOff.CodTipCon_cvm
                End If

                Return Me._CodTipCon_cvm_J
            End Get
        End Property

        Public ReadOnly Property NumMedicao_cvm() As JoinCondition
            Get
                If Me._NumMedicao_cvm_J Is Nothing Then
                    Me._NumMedicao_cvm_J = TearOff.NumMedicao_cvm
                End If

                Return Me._NumMedicao_cvm_J
            End Get
        End Property

        Public ReadOnly Property Parte_cvm() As JoinCondition
            Get
                If Me._Parte_cvm_J Is Nothing Then
                    Me._Parte_cvm_J = TearOff.Parte_cvm
                End If

                Return Me._Parte_cvm_J
            End Get
        End Property

        Public ReadOnly Property NumProcesso_cvm() As JoinCondition
            Get
                If Me._NumProcesso_cvm_J Is Nothing Then
                    Me._NumProcesso_cvm_J = TearOff.NumProcesso_cvm
                End If

                Return Me._NumProcesso_cvm_J
            End Get
        End Property

        Public ReadOnly Property DataMedicao_cvm() As JoinCondition
            Get
                If Me._DataMedicao_cvm_J Is Nothing Then
                    Me._DataMedicao_cvm_J = TearOff.DataMedicao_cvm
                End If

                Return Me._DataMedicao_cvm_J
            End Get
        End Property

        Public ReadOnly Property DataRecebimento_cvm() As JoinCondition
            Get
                If Me._DataRecebimento_cvm_J Is Nothing Then
                    Me._DataRecebimento_cvm_J = TearOff.DataRecebimento_cvm
                End If

                Return Me._DataRecebimento_cvm_J
            End Get
        End Property

        Public ReadOnly Property DataIni_cvm() As JoinCondition
            Get
                If Me._DataIni_cvm_J Is Nothing Then
                    Me._DataIni_cvm_J = TearOff.DataIni_cvm
                End If

                Return Me._DataIni_cvm_J
            End Get
        End Property

        Public ReadOnly Property DataFim_cvm() As JoinCondition
            Get
                If Me._DataFim_cvm_J Is Nothing Then
                    Me._DataFim_cvm_J = TearOff.DataFim_cvm
                End If

                Return Me._DataFim_cvm_J
            End Get
        End Property

        Public ReadOnly Property Status_cvm() As JoinCondition
            Get
                If Me._Status_cvm_J Is Nothing Then
                    Me._Status_cvm_J = TearOff.Status_cvm
                End If

                Return Me._Status_cvm_J
            End Get
        End Property

        Public ReadOnly Property Obs_cvm() As JoinCondition
            Get
                If Me._Obs_cvm_J Is Nothing Then
                    Me._Obs_cvm_J = TearOff.Obs_cvm
                End If

                Return Me._Obs_cvm_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cvm() As JoinCondition
            Get
                If Me._DataCad_cvm_J Is Nothing Then
                    Me._DataCad_cvm_J = TearOff.DataCad_cvm
                End If

                Return Me._DataCad_cvm_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cvm() As JoinCondition
            Get
                If Me._UsrCad_cvm_J Is Nothing Then
                    Me._UsrCad_cvm_J = TearOff.UsrCad_cvm
                End If

                Return Me._UsrCad_cvm_J
            End Get
        End Property

        Public ReadOnly Property UsrAprov_cvm() As JoinCondition
            Get
                If Me._UsrAprov_cvm_J Is Nothing Then
                    Me._UsrAprov_cvm_J = TearOff.UsrAprov_cvm
                End If

                Return Me._UsrAprov_cvm_J
            End Get
        End Property

        Public ReadOnly Property DataAprov_cvm() As JoinCondition
            Get
                If Me._DataAprov_cvm_J Is Nothing Then
                    Me._DataAprov_cvm_J = TearOff.DataAprov_cvm
                End If

                Return Me._DataAprov_cvm_J
            End Get
        End Property

        Public ReadOnly Property UtilizarCodServicoFiscal_cvm() As JoinCondition
            Get
                If Me._UtilizarCodServicoFiscal_cvm_J Is Nothing Then
                    Me._UtilizarCodServicoFiscal_cvm_J = TearOff.UtilizarCodServicoFiscal_cvm
                End If

                Return Me._UtilizarCodServicoFiscal_cvm_J
            End Get
        End Property

        Public ReadOnly Property MunicipioPorAcomp_cvm() As JoinCondition
            Get
                If Me._MunicipioPorAcomp_cvm_J Is Nothing Then
                    Me._MunicipioPorAcomp_cvm_J = TearOff.MunicipioPorAcomp_cvm
                End If

                Return Me._MunicipioPorAcomp_cvm_J
            End Get
        End Property


        ''' <summary>
        ''' Per-instance caches. ClearJoinConditions resets them together with the dictionary.
        ''' </summary>
        Private _Empresa_cvm_J As JoinCondition = Nothing
        Private _Obra_cvm_J As JoinCondition = Nothing
        Private _NumContrato_cvm_J As JoinCondition = Nothing
        Private _Num_cvm_J As JoinCondition = Nothing
        Private _CodTipCon_cvm_J As JoinCondition = Nothing
        Private _NumMedicao_cvm_J As JoinCondition = Nothing
        Private _Parte_cvm_J As JoinCondition = Nothing
        Private _NumProcesso_cvm_J As JoinCondition = Nothing
        Private _DataMedicao_cvm_J As JoinCondition = Nothing
        Private _DataRecebimento_cvm_J As JoinCondition = Nothing
        Private _DataIni_cvm_J As JoinCondition = Nothing
        Private _DataFim_cvm_J As JoinCondition = Nothing
        Private _Status_cvm_J As JoinCondition = Nothing
        Private _Obs_cvm_J As JoinCondition = Nothing
        Private _DataCad_cvm_J As JoinCondition = Nothing
        Private _UsrCad_cvm_J As JoinCondition = Nothing
        Private _UsrAprov_cvm_J As JoinCondition = Nothing
        Private _DataAprov_cvm_J As JoinCondition = Nothing
        Private _UtilizarCodServicoFiscal_cvm_J As JoinCondition = Nothing
        Private _MunicipioPorAcomp_cvm_J As JoinCondition = Nothing
        ''' <summary>
        ''' The single JoinParameter that this clause reads and writes.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Typed view of the join list that the Joins property hands to the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that has not been joined. Otherwise it returns a new
        ''' JoinClause wrapping the stored JoinParameter on every call.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As ContratoVendaMedicao.JoinClause
            Get
                ' Contains is tested first, so an unknown alias returns Nothing instead of
                ' reaching MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on each call means the _J caches never outlive one lookup. For
                    ' example, Joins("cv").Obra_cvm read twice still yields one condition, found
                    ' by key the second time.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

End Class
