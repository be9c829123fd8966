' Maps the AplicacaoProdInsumo table onto an ADO recordset entity. Typed properties read and write
' the current row through the base class, and the s_ properties give the same values as text, with
' an empty string standing for null. Insert, Alter and AddNew first check the required values of
' an AplicacaoProdInsumoInfo in ValidaDadosNotNull and then hand the info to the base class. The
' overridden command builders produce the INSERT and UPDATE from the 28 parameters appended by
' CreateParameters, and the DELETE from the key parameter alone. The Where, Aggregate and Joins
' builders keep one cached condition per column on the entity's Query, while their TearOff objects
' add one on every read. GetInfoData goes the other way and copies the current row into a fresh
' info object.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the AplicacaoProdInsumo table. It is MustInherit, so only a derived class
''' can be created. It keeps the current row's values, builds the INSERT, UPDATE and DELETE
''' commands, and exposes the Where, Aggregate and Joins builders used to shape queries. Every
''' column appears in six places: the typed property, the s_ string property, Parameters,
''' ColumnNames, AplicacaoProdInsumoColumnNames and CreateParameters. There are also the Where,
''' Aggregate and Join entries. Adding or renaming a column means touching all of them.
''' </summary>
Public MustInherit Class _AplicacaoProdInsumo : Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table for LoadAll, every generated command and every registered
    ''' where condition. It is set here, before any of them can run.
    ''' </summary>
    Public Sub New()
        ' Each SQL text in this class puts this value after FROM, INTO or DELETE FROM, and every
        ' Where condition is registered under it. It must therefore be a bare table name with no
        ' brackets or schema decoration of its own, because several builders add their own
        ' brackets around it.
        Me.QuerySource = "AplicacaoProdInsumo"
    End Sub

#Region " Métodos AddNew / LoadAll / LoadBByPrimaryKey "
    ''' <summary>
    ''' Parameterless form used by the base class and by the info overload below. It only forwards,
    ''' so it creates an empty row with no validation and no values copied.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' No columns are set here. A row added this way stays empty until the caller assigns the
        ' typed or s_ properties.
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row with no filter and no parameters, which is why a null parameter list is
    ''' passed.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The ListDictionary variable is declared only so that LoadFromSql receives an explicit
        ' Nothing in the parameter position.
        Dim parameters As ListDictionary = Nothing

        ' Here the table name follows FROM without brackets. LoadByPrimaryKey and the insert,
        ' update and delete commands wrap it in brackets. adCmdText tells ADO that the string is
        ' SQL text rather than a table or procedure name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose Num_api matches. The value is passed as a parameter rather
    ''' than joined into the SQL text. Returns the result of LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_api As Short) As Boolean

        ' Holds the name and value pairs that are declared and bound for this query. The only
        ' entry is the key parameter paired with the Num_api argument.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Starts empty because the key condition is only known after the base class builds it from
        ' GetPrimaryKeyFields.
        Dim wherePrimaryKey As String = ""

        ' The parameter must be added before CriaDeclaracaoParametros reads the collection.
        ' Otherwise the declaration text would not include it.
        parameters.Add(_AplicacaoProdInsumo.Parameters.Num_api, Num_api)
        ' The declaration text is built from the dictionary as it stands now, with the single key
        ' entry. The SELECT is then appended to it in the following steps.
        Dim strCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point wherePrimaryKey is still empty, so this line leaves the text ending in
        ' " WHERE ". The real condition is appended two lines later. The declaration text from
        ' CriaDeclaracaoParametros comes first.
        strCommand = strCommand & "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " + wherePrimaryKey

        ' The key condition comes from the base class and is built from GetPrimaryKeyFields,
        ' which names only Num_api.
        wherePrimaryKey = MyBase.GetWherePrimaryKey
        ' Worked example: the finished text is the parameter declarations, then "SELECT * FROM
        ' [AplicacaoProdInsumo] WHERE ", then whatever GetWherePrimaryKey returned for the Num_api
        ' column.
        strCommand = strCommand & wherePrimaryKey

        ' The same dictionary that produced the declarations is passed along, so the value
        ' supplied for the key is the Num_api given to this call. The Boolean result comes
        ' straight from LoadFromSql, with no extra check on how many rows arrived.
        Return MyBase.LoadFromSql(strCommand, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Created on first call and then reused for the life of the entity.
    ''' </summary>
    Private _columnNamesCOM As AplicacaoProdInsumoColumnNames
    ''' <summary>
    ''' Returns the COM-visible holder of column names. COM clients cannot read the Const members of
    ''' ColumnNames, so this gives them the same names as properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As AplicacaoProdInsumoColumnNames

        ' Nothing only before the first call. Afterwards the stored instance is returned, so
        ' repeated calls on one entity hand back one object.
        If Me._columnNamesCOM Is Nothing Then
            Me._columnNamesCOM = New AplicacaoProdInsumoColumnNames
        End If

        ' The holder has no state of its own, only fixed strings, so sharing one instance across
        ' callers changes nothing they read.
        Return Me._columnNamesCOM
    End Function

#End Region

#Region " Propriedades "
    ''' <summary>
    ''' The primary key, a Short matched to the SmallInt parameter, so values run from -32768 to
    ''' 32767. The key lookup, delete and local search all use this value.
    ''' </summary>
    Public Overridable Property Num_api As Int16
        Get
            ' The field slot and its column name go to GetField together, and GetShort reads the
            ' result as a Short. To tell a null key apart from a value, use IsColumnNull or
            ' s_Num_api, which returns "" for null.
            Return MyBase.GetShort(MyBase.GetField(fields.Num_api, ColumnNames.Num_api))
        End Get
        Set(value As Int16)
            ' The setter writes only the current row through SetShort. Changing the key on a
            ' loaded row changes the value that FindByPrimaryKey and GetWherePrimaryKey work from
            ' afterwards.
            MyBase.SetShort(MyBase.GetField(fields.Num_api, ColumnNames.Num_api), value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte matched to a TinyInt parameter, so 0 to 255. AddNew always copies it, with no
    ''' null test.
    ''' </summary>
    Public Overridable Property Tipo_api As Byte
        Get
            ' GetByte returns the TinyInt as a Byte, so the property range 0 to 255 is the same as
            ' the parameter range. A null column is handled by the base getter, and s_Tipo_api
            ' shows it as "".
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_api, ColumnNames.Tipo_api))
        End Get
        Set(value As Byte)
            ' Written without a null test in AddNew, so after AddNew this column always holds the
            ' info's value.
            MyBase.SetByte(MyBase.GetField(fields.Tipo_api, ColumnNames.Tipo_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Required. ValidaDadosNotNull rejects an info whose Descr_api is Nothing. The parameter
    ''' carries up to 100 characters.
    ''' </summary>
    Public Overridable Property Descr_api As String
        Get
            ' Returned as stored. The 100-character limit appears only in the parameter
            ' definition, and this property checks no length.
            Return MyBase.GetString(MyBase.GetField(fields.Descr_api, ColumnNames.Descr_api))
        End Get
        Set(value As String)
            ' Setting Nothing here goes to SetString as is. Only s_Descr_api turns an empty string
            ' into a database null, and ValidaDadosNotNull checks the info rather than this
            ' property.
            MyBase.SetString(MyBase.GetField(fields.Descr_api, ColumnNames.Descr_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable. AddNew and GetInfoData test it for null before copying. The parameter carries
    ''' up to 3 characters.
    ''' </summary>
    Public Overridable Property SufixoCFOP_api As String
        Get
            ' No length check here either. The 3-character limit is on the parameter only. AddNew
            ' sets the column to null, rather than calling this setter, when the info has no
            ' value.
            Return MyBase.GetString(MyBase.GetField(fields.SufixoCFOP_api, ColumnNames.SufixoCFOP_api))
        End Get
        Set(value As String)
            ' Writing through this setter never produces a null. For a null column, use
            ' SetColumnNull or write "" to s_SufixoCFOP_api.
            MyBase.SetString(MyBase.GetField(fields.SufixoCFOP_api, ColumnNames.SufixoCFOP_api), value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte, not a Boolean, matched to TinyInt, so 0 to 255. AddNew always copies it.
    ''' </summary>
    Public Overridable Property IpiIncideICMS_api As Byte
        Get
            ' Returned as a Byte rather than a Boolean, so compare it with a number. Nothing in
            ' this class limits it to 0 and 1.
            Return MyBase.GetByte(MyBase.GetField(fields.IpiIncideICMS_api, ColumnNames.IpiIncideICMS_api))
        End Get
        Set(value As Byte)
            ' Any Byte value from 0 to 255 is accepted here without a range check.
            MyBase.SetByte(MyBase.GetField(fields.IpiIncideICMS_api, ColumnNames.IpiIncideICMS_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable integer. AddNew and GetInfoData test it for null before copying.
    ''' </summary>
    Public Overridable Property NumSTIcms_api As Integer
        Get
            ' An Integer matched to the Int parameter, so any 32-bit signed value fits. What this
            ' getter gives for a null column depends on GetInteger, which is why AddNew and
            ' GetInfoData test IsColumnNull before using it.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSTIcms_api, ColumnNames.NumSTIcms_api))
        End Get
        Set(value As Integer)
            ' Writing a value always makes the column non-null. Only SetColumnNull, or "" through
            ' s_NumSTIcms_api, clears it.
            MyBase.SetInteger(MyBase.GetField(fields.NumSTIcms_api, ColumnNames.NumSTIcms_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable integer, handled like NumSTIcms_api.
    ''' </summary>
    Public Overridable Property NumSTIpi_api As Integer
        Get
            ' Read through GetInteger. Test a possibly null column with IsColumnNull, or read
            ' s_NumSTIpi_api, which gives "" for null.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSTIpi_api, ColumnNames.NumSTIpi_api))
        End Get
        Set(value As Integer)
            ' Stored the same way as NumSTIcms_api, through its own slot and column name.
            MyBase.SetInteger(MyBase.GetField(fields.NumSTIpi_api, ColumnNames.NumSTIpi_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean matched to a Bit parameter. AddNew always copies it.
    ''' </summary>
    Public Overridable Property CreditaIPI_api As Boolean
        Get
            ' GetBoolean maps the Bit column to True or False. A null Bit is left to the base
            ' getter, and s_CreditaIPI_api is the way to see it as "".
            Return MyBase.GetBoolean(MyBase.GetField(fields.CreditaIPI_api, ColumnNames.CreditaIPI_api))
        End Get
        Set(value As Boolean)
            ' Copied by AddNew with no null test, so the row always receives True or False from
            ' the info.
            MyBase.SetBoolean(MyBase.GetField(fields.CreditaIPI_api, ColumnNames.CreditaIPI_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean matched to a Bit parameter. AddNew always copies it.
    ''' </summary>
    Public Overridable Property DebitaIPI_api As Boolean
        Get
            ' Independent of CreditaIPI_api. Each has its own slot, parameter and column, and no
            ' rule in this class links the two.
            Return MyBase.GetBoolean(MyBase.GetField(fields.DebitaIPI_api, ColumnNames.DebitaIPI_api))
        End Get
        Set(value As Boolean)
            ' Like CreditaIPI_api, AddNew always assigns it and GetInfoData always reads it.
            MyBase.SetBoolean(MyBase.GetField(fields.DebitaIPI_api, ColumnNames.DebitaIPI_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable text. The parameter carries up to 10 characters.
    ''' </summary>
    Public Overridable Property CodNatOper_api As String
        Get
            ' The 10-character parameter size is the only width rule for this column in the class.
            ' AddNew assigns it only when the info holds a value.
            Return MyBase.GetString(MyBase.GetField(fields.CodNatOper_api, ColumnNames.CodNatOper_api))
        End Get
        Set(value As String)
            ' A null in the info reaches the row through SetColumnNull in AddNew, never through
            ' this setter.
            MyBase.SetString(MyBase.GetField(fields.CodNatOper_api, ColumnNames.CodNatOper_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable text. The parameter carries up to 2 characters.
    ''' </summary>
    Public Overridable Property NaturezaCredito_api As String
        Get
            ' Text of at most 2 characters in the parameter. GetInfoData reads it only when the
            ' column is not null.
            Return MyBase.GetString(MyBase.GetField(fields.NaturezaCredito_api, ColumnNames.NaturezaCredito_api))
        End Get
        Set(value As String)
            ' No length check here. A longer string is held until the parameter's 2-character size
            ' applies.
            MyBase.SetString(MyBase.GetField(fields.NaturezaCredito_api, ColumnNames.NaturezaCredito_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable text. The parameter carries up to 3 characters.
    ''' </summary>
    Public Overridable Property TipoCredito_api As String
        Get
            ' At most 3 characters in the parameter. Nullable, so both AddNew and GetInfoData
            ' guard it with a null test.
            Return MyBase.GetString(MyBase.GetField(fields.TipoCredito_api, ColumnNames.TipoCredito_api))
        End Get
        Set(value As String)
            ' Assigned only when the caller's info has a value. Otherwise AddNew clears the
            ' column.
            MyBase.SetString(MyBase.GetField(fields.TipoCredito_api, ColumnNames.TipoCredito_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable Byte matched to TinyInt, 0 to 255.
    ''' </summary>
    Public Overridable Property ModalidadeBaseICMS_api As Byte
        Get
            ' Read with GetByte. Because the column is nullable, AddNew and GetInfoData test for
            ' null before using this getter.
            Return MyBase.GetByte(MyBase.GetField(fields.ModalidadeBaseICMS_api, ColumnNames.ModalidadeBaseICMS_api))
        End Get
        Set(value As Byte)
            ' Accepts 0 to 255 with no further check.
            MyBase.SetByte(MyBase.GetField(fields.ModalidadeBaseICMS_api, ColumnNames.ModalidadeBaseICMS_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable Byte matched to TinyInt, 0 to 255.
    ''' </summary>
    Public Overridable Property ModalidadeBaseICMSST_api As Byte
        Get
            ' Stored as a Byte with its own slot, separate from ModalidadeBaseICMS_api. Null
            ' handling is the same test-first pattern.
            Return MyBase.GetByte(MyBase.GetField(fields.ModalidadeBaseICMSST_api, ColumnNames.ModalidadeBaseICMSST_api))
        End Get
        Set(value As Byte)
            ' Writing any Byte makes the column non-null.
            MyBase.SetByte(MyBase.GetField(fields.ModalidadeBaseICMSST_api, ColumnNames.ModalidadeBaseICMSST_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable Byte matched to TinyInt, 0 to 255.
    ''' </summary>
    Public Overridable Property MotivoDesoneracaoICMS_api As Byte
        Get
            ' Byte from 0 to 255, nullable, read only after IsColumnNull confirms a value is
            ' present.
            Return MyBase.GetByte(MyBase.GetField(fields.MotivoDesoneracaoICMS_api, ColumnNames.MotivoDesoneracaoICMS_api))
        End Get
        Set(value As Byte)
            ' Cleared to null by AddNew whenever the info's column is null.
            MyBase.SetByte(MyBase.GetField(fields.MotivoDesoneracaoICMS_api, ColumnNames.MotivoDesoneracaoICMS_api), value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte matched to TinyInt. AddNew always copies it, with no null test.
    ''' </summary>
    Public Overridable Property AtInat_api As Byte
        Get
            ' Copied by AddNew and GetInfoData with no null test, so after AddNew the row always
            ' holds the info's value for this column.
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_api, ColumnNames.AtInat_api))
        End Get
        Set(value As Byte)
            ' A Byte, so it holds 0 to 255. No code here treats it as a two-state flag.
            MyBase.SetByte(MyBase.GetField(fields.AtInat_api, ColumnNames.AtInat_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Required. ValidaDadosNotNull rejects Nothing. The parameter carries up to 8 characters.
    ''' </summary>
    Public Overridable Property UsrCad_api As String
        Get
            ' The 8-character limit is only in the parameter. ValidaDadosNotNull checks the info
            ' passed to Insert, Alter and AddNew, so a row changed directly through this setter is
            ' not validated.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_api, ColumnNames.UsrCad_api))
        End Get
        Set(value As String)
            ' Nothing written here is not turned into a database null. s_UsrCad_api does that for
            ' "".
            MyBase.SetString(MyBase.GetField(fields.UsrCad_api, ColumnNames.UsrCad_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Required. ValidaDadosNotNull checks it together with Descr_api and UsrCad_api.
    ''' </summary>
    Public Overridable Property DataCad_api As DateTime
        Get
            ' A .NET DateTime goes through SetDateTime. The SQL Server datetime column covers a
            ' narrower range than DateTime, and DateTime.MinValue, year 1, falls below it.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_api, ColumnNames.DataCad_api))
        End Get
        Set(value As DateTime)
            ' AddNew always assigns this column from the info once validation has passed.
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_api, ColumnNames.DataCad_api), value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte matched to TinyInt. AddNew always copies it.
    ''' </summary>
    Public Overridable Property UsoPara_api As Byte
        Get
            ' Copied without a null test by AddNew and GetInfoData, like AtInat_api.
            Return MyBase.GetByte(MyBase.GetField(fields.UsoPara_api, ColumnNames.UsoPara_api))
        End Get
        Set(value As Byte)
            ' Any Byte is accepted. No set of allowed values is enforced in this class.
            MyBase.SetByte(MyBase.GetField(fields.UsoPara_api, ColumnNames.UsoPara_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable Byte matched to TinyInt, 0 to 255.
    ''' </summary>
    Public Overridable Property OrigemProduto_api As Byte
        Get
            ' Nullable Byte. AddNew writes it only when the info holds a value and otherwise
            ' clears the column.
            Return MyBase.GetByte(MyBase.GetField(fields.OrigemProduto_api, ColumnNames.OrigemProduto_api))
        End Get
        Set(value As Byte)
            ' Writing here always stores a value. Null comes only from SetColumnNull or "" through
            ' s_OrigemProduto_api.
            MyBase.SetByte(MyBase.GetField(fields.OrigemProduto_api, ColumnNames.OrigemProduto_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable integer.
    ''' </summary>
    Public Overridable Property NumCSOSN_api As Integer
        Get
            ' Integer matched to Int. GetInfoData copies it only when the column is not null.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCSOSN_api, ColumnNames.NumCSOSN_api))
        End Get
        Set(value As Integer)
            ' Guarded by a null test in AddNew, like the other nullable integers.
            MyBase.SetInteger(MyBase.GetField(fields.NumCSOSN_api, ColumnNames.NumCSOSN_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean matched to a Bit parameter. AddNew always copies it.
    ''' </summary>
    Public Overridable Property CreditaICMS_api As Boolean
        Get
            ' Bit column read as Boolean. AddNew and GetInfoData copy it without a null test.
            Return MyBase.GetBoolean(MyBase.GetField(fields.CreditaICMS_api, ColumnNames.CreditaICMS_api))
        End Get
        Set(value As Boolean)
            ' Always assigned by AddNew, so the row holds True or False after that call.
            MyBase.SetBoolean(MyBase.GetField(fields.CreditaICMS_api, ColumnNames.CreditaICMS_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable integer.
    ''' </summary>
    Public Overridable Property NumSTCBSIBS_api As Integer
        Get
            ' Integer, nullable, copied only when present in both directions.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSTCBSIBS_api, ColumnNames.NumSTCBSIBS_api))
        End Get
        Set(value As Integer)
            ' Stored through its own slot. The Reg variant below is a separate column with the
            ' same handling.
            MyBase.SetInteger(MyBase.GetField(fields.NumSTCBSIBS_api, ColumnNames.NumSTCBSIBS_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable integer.
    ''' </summary>
    Public Overridable Property NumClassTrib_api As Integer
        Get
            ' Integer, nullable, guarded by IsColumnNull in AddNew and GetInfoData.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumClassTrib_api, ColumnNames.NumClassTrib_api))
        End Get
        Set(value As Integer)
            ' No range check beyond what Integer itself allows.
            MyBase.SetInteger(MyBase.GetField(fields.NumClassTrib_api, ColumnNames.NumClassTrib_api), value)
        End Set
    End Property
    ''' <summary>
    ''' A Double whose parameter carries precision 18 and scale 15. AddNew and GetInfoData copy
    ''' it with no null test.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_api As Double
        Get
            ' Stored as a Double, so decimal fractions are binary approximations. A value such as
            ' 0.1 reads back as the nearest Double, not an exact decimal.
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcentReducaoCBS_api, ColumnNames.PorcentReducaoCBS_api))
        End Get
        Set(value As Double)
            ' Written by AddNew without a null test, so the info's value always reaches the row.
            MyBase.SetDouble(MyBase.GetField(fields.PorcentReducaoCBS_api, ColumnNames.PorcentReducaoCBS_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Same as PorcentReducaoCBS_api: Double, precision 18, scale 15, copied with no null test.
    ''' </summary>
    Public Overridable Property PorcentReducaoIBS_api As Double
        Get
            ' Same storage as the CBS percentage. The two are set and read independently, and no
            ' rule here relates one to the other.
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcentReducaoIBS_api, ColumnNames.PorcentReducaoIBS_api))
        End Get
        Set(value As Double)
            ' Like PorcentReducaoCBS_api, AddNew copies it unconditionally.
            MyBase.SetDouble(MyBase.GetField(fields.PorcentReducaoIBS_api, ColumnNames.PorcentReducaoIBS_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable integer.
    ''' </summary>
    Public Overridable Property NumSTCBSIBSReg_api As Integer
        Get
            ' Integer, nullable, handled like NumSTCBSIBS_api but in its own column.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSTCBSIBSReg_api, ColumnNames.NumSTCBSIBSReg_api))
        End Get
        Set(value As Integer)
            ' Cleared rather than assigned by AddNew when the info's column is null.
            MyBase.SetInteger(MyBase.GetField(fields.NumSTCBSIBSReg_api, ColumnNames.NumSTCBSIBSReg_api), value)
        End Set
    End Property
    ''' <summary>
    ''' Nullable integer.
    ''' </summary>
    Public Overridable Property NumClassTribReg_api As Integer
        Get
            ' Integer, nullable, the Reg counterpart of NumClassTrib_api.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumClassTribReg_api, ColumnNames.NumClassTribReg_api))
        End Get
        Set(value As Integer)
            ' Copied only when the info holds a value.
            MyBase.SetInteger(MyBase.GetField(fields.NumClassTribReg_api, ColumnNames.NumClassTribReg_api), value)
        End Set
    End Property

#Region " Propriedades Readonly "

#Region " String "

    ''' <summary>
    ''' The s_ properties map a database null to an empty string and back. Reading a null column
    ''' gives "". Writing "" sets the column to null. Any other text is converted by the base
    ''' class and stored through the typed property. In Visual Basic Nothing compares equal to
    ''' "", so writing Nothing also sets null.
    ''' </summary>
    Public Overridable Property s_Num_api As String
        Get
            ' IsColumnNull takes the column name, not the field slot, so the ColumnNames constant
            ' has to match the recordset column exactly.
            If (MyBase.IsColumnNull(ColumnNames.Num_api)) Then
                Return String.Empty
            Else
                ' Only reached when the column holds a value, so the conversion never sees a
                ' null.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_api, ColumnNames.Num_api))
            End If
        End Get
        Set(value As String)
            ' Only "" and Nothing take this branch. A string of spaces is not equal to "" and goes
            ' on to the conversion.
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Num_api)
            Else
                ' Text outside the Short range, -32768 to 32767, cannot fit the key. How the
                ' base conversion reacts to it decides the outcome.
                Me.Num_api = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of Tipo_api. A read gives "" for null, or the Byte as text from GetByteAsString. A
    ''' write of "" stores null, and any other text is passed to SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Tipo_api As String
        Get
            ' Checked before the conversion, so GetByteAsString never sees a null column.
            If (MyBase.IsColumnNull(ColumnNames.Tipo_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_api, ColumnNames.Tipo_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Tipo_api)
            Else
                ' Assigning through Me.Tipo_api rather than SetByte means an override of Tipo_api
                ' in a derived class also sees text writes.
                Me.Tipo_api = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the required Descr_api. Writing "" here stores null in the row even though
    ''' ValidaDadosNotNull rejects an info whose Descr_api is Nothing.
    ''' </summary>
    Public Overridable Property s_Descr_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.Descr_api)) Then
                Return String.Empty
            Else
                ' For a string column the conversion only passes the text through the base class.
                ' There is no number or date format involved.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_api, ColumnNames.Descr_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Descr_api)
            Else
                ' Stored through the Overridable Descr_api property, so derived logic on that
                ' property runs for text writes too.
                Me.Descr_api = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of SufixoCFOP_api. "" maps to null in both directions, so an empty suffix and a
    ''' missing one cannot be told apart through this property.
    ''' </summary>
    Public Overridable Property s_SufixoCFOP_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.SufixoCFOP_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.SufixoCFOP_api, ColumnNames.SufixoCFOP_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.SufixoCFOP_api)
            Else
                ' Non-empty text goes through SetStringAsString and then the typed setter. The
                ' 3-character limit still applies only in the parameter.
                Me.SufixoCFOP_api = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the Byte IpiIncideICMS_api. A read gives "" for null or the number as text, and
    ''' a write converts the text with SetByteAsString.
    ''' </summary>
    Public Overridable Property s_IpiIncideICMS_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.IpiIncideICMS_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IpiIncideICMS_api, ColumnNames.IpiIncideICMS_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.IpiIncideICMS_api)
            Else
                ' How text that is not a number from 0 to 255 is handled is decided by
                ' SetByteAsString in the base class.
                Me.IpiIncideICMS_api = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the nullable NumSTIcms_api. It is the simplest way to tell null, shown as "",
    ''' apart from a stored number.
    ''' </summary>
    Public Overridable Property s_NumSTIcms_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.NumSTIcms_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTIcms_api, ColumnNames.NumSTIcms_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumSTIcms_api)
            Else
                ' The text is converted with SetIntegerAsString, and the Integer result then goes
                ' through the Overridable typed property.
                Me.NumSTIcms_api = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern for NumSTIpi_api: "" in, null stored; null stored, "" out.
    ''' </summary>
    Public Overridable Property s_NumSTIpi_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.NumSTIpi_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTIpi_api, ColumnNames.NumSTIpi_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumSTIpi_api)
            Else
                ' Text outside the Integer range is left to the base conversion to handle.
                Me.NumSTIpi_api = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The boolean text is converted by the base class. An empty string still means null, not
    ''' False.
    ''' </summary>
    Public Overridable Property s_CreditaIPI_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.CreditaIPI_api)) Then
                Return String.Empty
            Else
                ' The text for True and False comes from GetBooleanAsString in the base class.
                ' This property adds no wording of its own.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CreditaIPI_api, ColumnNames.CreditaIPI_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.CreditaIPI_api)
            Else
                ' The Boolean parsed by SetBooleanAsString is stored through the typed
                ' CreditaIPI_api setter.
                Me.CreditaIPI_api = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of DebitaIPI_api, with the same three outcomes as s_CreditaIPI_api: null, True or
    ''' False.
    ''' </summary>
    Public Overridable Property s_DebitaIPI_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.DebitaIPI_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DebitaIPI_api, ColumnNames.DebitaIPI_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.DebitaIPI_api)
            Else
                ' Any text other than "" goes to SetBooleanAsString. Which spellings it accepts is
                ' up to the base class.
                Me.DebitaIPI_api = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of CodNatOper_api. "" and null are the same thing here.
    ''' </summary>
    Public Overridable Property s_CodNatOper_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.CodNatOper_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodNatOper_api, ColumnNames.CodNatOper_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.CodNatOper_api)
            Else
                ' Passed through SetStringAsString and then the typed setter. The 10-character
                ' limit is only in the parameter.
                Me.CodNatOper_api = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of NaturezaCredito_api. An empty string always means a null column.
    ''' </summary>
    Public Overridable Property s_NaturezaCredito_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.NaturezaCredito_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NaturezaCredito_api, ColumnNames.NaturezaCredito_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NaturezaCredito_api)
            Else
                ' No length check here. The parameter carries at most 2 characters.
                Me.NaturezaCredito_api = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of TipoCredito_api, following the same null-to-"" mapping.
    ''' </summary>
    Public Overridable Property s_TipoCredito_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.TipoCredito_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoCredito_api, ColumnNames.TipoCredito_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.TipoCredito_api)
            Else
                ' Stored through the Overridable typed property after the string conversion.
                Me.TipoCredito_api = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the Byte ModalidadeBaseICMS_api. "" stands for null because the column is
    ''' nullable.
    ''' </summary>
    Public Overridable Property s_ModalidadeBaseICMS_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.ModalidadeBaseICMS_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ModalidadeBaseICMS_api, ColumnNames.ModalidadeBaseICMS_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ModalidadeBaseICMS_api)
            Else
                ' Text goes through SetByteAsString, so its valid range is the Byte range 0 to
                ' 255.
                Me.ModalidadeBaseICMS_api = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of ModalidadeBaseICMSST_api, separate from the base-modality column above.
    ''' </summary>
    Public Overridable Property s_ModalidadeBaseICMSST_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.ModalidadeBaseICMSST_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ModalidadeBaseICMSST_api, ColumnNames.ModalidadeBaseICMSST_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ModalidadeBaseICMSST_api)
            Else
                ' Converted with SetByteAsString and written through the typed setter.
                Me.ModalidadeBaseICMSST_api = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the nullable Byte MotivoDesoneracaoICMS_api.
    ''' </summary>
    Public Overridable Property s_MotivoDesoneracaoICMS_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.MotivoDesoneracaoICMS_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.MotivoDesoneracaoICMS_api, ColumnNames.MotivoDesoneracaoICMS_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.MotivoDesoneracaoICMS_api)
            Else
                ' Non-empty text becomes a Byte through the base conversion and lands in the typed
                ' property.
                Me.MotivoDesoneracaoICMS_api = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of AtInat_api. Writing "" stores null here even though AddNew always assigns this
    ''' column from the info.
    ''' </summary>
    Public Overridable Property s_AtInat_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.AtInat_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_api, ColumnNames.AtInat_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.AtInat_api)
            Else
                ' Same Byte conversion as the other TinyInt columns.
                Me.AtInat_api = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the required UsrCad_api. Writing "" clears it, and only the info-based
    ''' validation would object to that.
    ''' </summary>
    Public Overridable Property s_UsrCad_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.UsrCad_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_api, ColumnNames.UsrCad_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_api)
            Else
                ' Text is passed on through SetStringAsString. The 8-character limit is only in
                ' the parameter.
                Me.UsrCad_api = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' An empty string stores null, not a default date.
    ''' </summary>
    Public Overridable Property s_DataCad_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.DataCad_api)) Then
                Return String.Empty
            Else
                ' The date's text form comes from GetDateTimeAsString, so its format is set by the
                ' base class rather than here.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_api, ColumnNames.DataCad_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.DataCad_api)
            Else
                ' The parsed DateTime must still fall within the SQL Server datetime range for the
                ' later command to store it.
                Me.DataCad_api = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of UsoPara_api, a Byte that AddNew always assigns.
    ''' </summary>
    Public Overridable Property s_UsoPara_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.UsoPara_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.UsoPara_api, ColumnNames.UsoPara_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.UsoPara_api)
            Else
                ' Converted with SetByteAsString, range 0 to 255.
                Me.UsoPara_api = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the nullable OrigemProduto_api.
    ''' </summary>
    Public Overridable Property s_OrigemProduto_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.OrigemProduto_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.OrigemProduto_api, ColumnNames.OrigemProduto_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.OrigemProduto_api)
            Else
                ' Stored through the typed setter once the base class has converted the text to a
                ' Byte.
                Me.OrigemProduto_api = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the nullable Integer NumCSOSN_api.
    ''' </summary>
    Public Overridable Property s_NumCSOSN_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.NumCSOSN_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCSOSN_api, ColumnNames.NumCSOSN_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumCSOSN_api)
            Else
                ' Converted with SetIntegerAsString and then written through the typed property.
                Me.NumCSOSN_api = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the Bit column CreditaICMS_api. "" means null, not False.
    ''' </summary>
    Public Overridable Property s_CreditaICMS_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.CreditaICMS_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CreditaICMS_api, ColumnNames.CreditaICMS_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.CreditaICMS_api)
            Else
                ' The Boolean from SetBooleanAsString is written through the typed setter.
                Me.CreditaICMS_api = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of NumSTCBSIBS_api, an Integer that may be null.
    ''' </summary>
    Public Overridable Property s_NumSTCBSIBS_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.NumSTCBSIBS_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTCBSIBS_api, ColumnNames.NumSTCBSIBS_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumSTCBSIBS_api)
            Else
                ' Integer conversion by the base class, then the typed setter.
                Me.NumSTCBSIBS_api = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of NumClassTrib_api, nullable Integer.
    ''' </summary>
    Public Overridable Property s_NumClassTrib_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.NumClassTrib_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumClassTrib_api, ColumnNames.NumClassTrib_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumClassTrib_api)
            Else
                ' Same conversion path as the other Integer columns.
                Me.NumClassTrib_api = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The text is converted to a Double by the base class. "" stores null rather than zero.
    ''' </summary>
    Public Overridable Property s_PorcentReducaoCBS_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.PorcentReducaoCBS_api)) Then
                Return String.Empty
            Else
                ' The Double's text comes from GetDoubleAsString, so decimal separator and digit
                ' count follow the base class.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcentReducaoCBS_api, ColumnNames.PorcentReducaoCBS_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.PorcentReducaoCBS_api)
            Else
                ' Converted with SetDoubleAsString. The parameter's precision 18 and scale 15
                ' apply only when a command is built.
                Me.PorcentReducaoCBS_api = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of PorcentReducaoIBS_api, with the same Double handling as the CBS percentage.
    ''' </summary>
    Public Overridable Property s_PorcentReducaoIBS_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.PorcentReducaoIBS_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcentReducaoIBS_api, ColumnNames.PorcentReducaoIBS_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.PorcentReducaoIBS_api)
            Else
                ' "" stores null. Any other text is converted to a Double by the base class.
                Me.PorcentReducaoIBS_api = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of the nullable Integer NumSTCBSIBSReg_api.
    ''' </summary>
    Public Overridable Property s_NumSTCBSIBSReg_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.NumSTCBSIBSReg_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSTCBSIBSReg_api, ColumnNames.NumSTCBSIBSReg_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumSTCBSIBSReg_api)
            Else
                ' Integer conversion, then the typed setter.
                Me.NumSTCBSIBSReg_api = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of NumClassTribReg_api, the last column in the table's order.
    ''' </summary>
    Public Overridable Property s_NumClassTribReg_api As String
        Get
            If (MyBase.IsColumnNull(ColumnNames.NumClassTribReg_api)) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumClassTribReg_api, ColumnNames.NumClassTribReg_api))
            End If
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumClassTribReg_api)
            Else
                ' Converted like the other Integer columns and stored through the typed property.
                Me.NumClassTribReg_api = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


#End Region

#End Region

#End Region

#Region " Parameters "

    ''' <summary>
    ''' Each property calls the factory on every read, so every command that appends one gets
    ''' the result of its own call. Name, type and size must match the column. The name without
    ''' "@" becomes the column name in the INSERT.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        ''' <summary>
        ''' The key parameter. Its name without "@" is [Num_api], the first column of the INSERT,
        ''' and it is the only parameter GetDeleteCommand appends.
        ''' </summary>
        Public Shared ReadOnly Property Num_api As UAUADODB.Parameter
            Get
                ' Size 0 is passed for fixed-size types, whose length comes from the type
                ' itself.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_api", SqlDbType.SmallInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' TinyInt with size 0, the fixed-size case, paired with the Byte property Tipo_api.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_api As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_api", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' VarChar for Descr_api. Changing the table's column width means changing this size to
        ''' match.
        ''' </summary>
        Public Shared ReadOnly Property Descr_api As UAUADODB.Parameter
            Get
                ' The size is the longest text the parameter carries. Keep it equal to the
                ' column width.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_api", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property SufixoCFOP_api As UAUADODB.Parameter
            Get
                ' Carries up to 3 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@SufixoCFOP_api", SqlDbType.VarChar, 3)
            End Get
        End Property
        ''' <summary>
        ''' TinyInt with size 0. The property is a Byte, not a Boolean, and this type matches that.
        ''' </summary>
        Public Shared ReadOnly Property IpiIncideICMS_api As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IpiIncideICMS_api", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' Int with size 0, matching the Integer property.
        ''' </summary>
        Public Shared ReadOnly Property NumSTIcms_api As UAUADODB.Parameter
            Get
                ' Used by the INSERT, UPDATE, Where and Aggregate builders for NumSTIcms_api.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTIcms_api", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumSTIpi_api As UAUADODB.Parameter
            Get
                ' Int for NumSTIpi_api, built the same way as NumSTIcms_api.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTIpi_api", SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' Bit parameter paired with the Boolean CreditaIPI_api.
        ''' </summary>
        Public Shared ReadOnly Property CreditaIPI_api As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CreditaIPI_api", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DebitaIPI_api As UAUADODB.Parameter
            Get
                ' Bit with size 0, the same as CreditaIPI_api.
                Return UAUADODBUtil.CriaADODBAParameter("@DebitaIPI_api", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodNatOper_api As UAUADODB.Parameter
            Get
                ' Carries up to 10 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodNatOper_api", SqlDbType.VarChar, 10)
            End Get
        End Property
        ''' <summary>
        ''' VarChar of 2. A longer value than the size cannot be carried by this parameter.
        ''' </summary>
        Public Shared ReadOnly Property NaturezaCredito_api As UAUADODB.Parameter
            Get
                ' Carries up to 2 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@NaturezaCredito_api", SqlDbType.VarChar, 2)
            End Get
        End Property
        Public Shared ReadOnly Property TipoCredito_api As UAUADODB.Parameter
            Get
                ' Carries up to 3 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCredito_api", SqlDbType.VarChar, 3)
            End Get
        End Property
        ''' <summary>
        ''' TinyInt for ModalidadeBaseICMS_api, paired with a Byte property.
        ''' </summary>
        Public Shared ReadOnly Property ModalidadeBaseICMS_api As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ModalidadeBaseICMS_api", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ModalidadeBaseICMSST_api As UAUADODB.Parameter
            Get
                ' TinyInt for ModalidadeBaseICMSST_api.
                Return UAUADODBUtil.CriaADODBAParameter("@ModalidadeBaseICMSST_api", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MotivoDesoneracaoICMS_api As UAUADODB.Parameter
            Get
                ' TinyInt for MotivoDesoneracaoICMS_api.
                Return UAUADODBUtil.CriaADODBAParameter("@MotivoDesoneracaoICMS_api", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_api As UAUADODB.Parameter
            Get
                ' TinyInt for AtInat_api.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_api", SqlDbType.TinyInt, 0)
            End Get
        End Property
        ''' <summary>
        ''' VarChar of 8 for the required UsrCad_api.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_api As UAUADODB.Parameter
            Get
                ' Carries up to 8 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_api", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_api As UAUADODB.Parameter
            Get
                ' Used for the required DataCad_api. A value outside the SQL Server datetime
                ' range cannot be stored.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_api", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsoPara_api As UAUADODB.Parameter
            Get
                ' TinyInt for UsoPara_api.
                Return UAUADODBUtil.CriaADODBAParameter("@UsoPara_api", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property OrigemProduto_api As UAUADODB.Parameter
            Get
                ' TinyInt for OrigemProduto_api.
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemProduto_api", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCSOSN_api As UAUADODB.Parameter
            Get
                ' Int for NumCSOSN_api.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCSOSN_api", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CreditaICMS_api As UAUADODB.Parameter
            Get
                ' Bit for CreditaICMS_api.
                Return UAUADODBUtil.CriaADODBAParameter("@CreditaICMS_api", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumSTCBSIBS_api As UAUADODB.Parameter
            Get
                ' Int for NumSTCBSIBS_api.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBSIBS_api", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumClassTrib_api As UAUADODB.Parameter
            Get
                ' Int for NumClassTrib_api.
                Return UAUADODBUtil.CriaADODBAParameter("@NumClassTrib_api", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcentReducaoCBS_api As UAUADODB.Parameter
            Get
                ' Unlike the others, this one uses the ADO type adDouble directly, with
                ' precision 18 and scale 15.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoCBS_api", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property PorcentReducaoIBS_api As UAUADODB.Parameter
            Get
                ' Same type, precision and scale as PorcentReducaoCBS_api.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcentReducaoIBS_api", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property NumSTCBSIBSReg_api As UAUADODB.Parameter
            Get
                ' Int for NumSTCBSIBSReg_api.
                Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBSIBSReg_api", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumClassTribReg_api As UAUADODB.Parameter
            Get
                ' The last parameter. CreateParameters appends it 28th, so it fills the last
                ' column and the last '?' of the INSERT.
                Return UAUADODBUtil.CriaADODBAParameter("@NumClassTribReg_api", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' Constant column names for .NET callers. Each value must match the table column, the
    ''' property name and the parameter name without "@".
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' These constants are the keys passed to IsColumnNull, SetColumnNull, GetField and the
        ''' join dictionary lookups, so a typo here breaks all of them for that column.
        ''' </summary>
        Public Const Num_api As String = "Num_api"
        Public Const Tipo_api As String = "Tipo_api"
        Public Const Descr_api As String = "Descr_api"
        Public Const SufixoCFOP_api As String = "SufixoCFOP_api"
        Public Const IpiIncideICMS_api As String = "IpiIncideICMS_api"
        Public Const NumSTIcms_api As String = "NumSTIcms_api"
        Public Const NumSTIpi_api As String = "NumSTIpi_api"
        Public Const CreditaIPI_api As String = "CreditaIPI_api"
        Public Const DebitaIPI_api As String = "DebitaIPI_api"
        Public Const CodNatOper_api As String = "CodNatOper_api"
        Public Const NaturezaCredito_api As String = "NaturezaCredito_api"
        Public Const TipoCredito_api As String = "TipoCredito_api"
        Public Const ModalidadeBaseICMS_api As String = "ModalidadeBaseICMS_api"
        Public Const ModalidadeBaseICMSST_api As String = "ModalidadeBaseICMSST_api"
        Public Const MotivoDesoneracaoICMS_api As String = "MotivoDesoneracaoICMS_api"
        Public Const AtInat_api As String = "AtInat_api"
        Public Const UsrCad_api As String = "UsrCad_api"
        Public Const DataCad_api As String = "DataCad_api"
        Public Const UsoPara_api As String = "UsoPara_api"
        Public Const OrigemProduto_api As String = "OrigemProduto_api"
        Public Const NumCSOSN_api As String = "NumCSOSN_api"
        Public Const CreditaICMS_api As String = "CreditaICMS_api"
        Public Const NumSTCBSIBS_api As String = "NumSTCBSIBS_api"
        Public Const NumClassTrib_api As String = "NumClassTrib_api"
        Public Const PorcentReducaoCBS_api As String = "PorcentReducaoCBS_api"
        Public Const PorcentReducaoIBS_api As String = "PorcentReducaoIBS_api"
        Public Const NumSTCBSIBSReg_api As String = "NumSTCBSIBSReg_api"
        ''' <summary>
        ''' The 28th name, the same count as the parameters appended by CreateParameters and the
        ''' slots in MyFields.
        ''' </summary>
        Public Const NumClassTribReg_api As String = "NumClassTribReg_api"

    End Class

    ''' <summary>
    ''' The same names again, as properties. COM clients see properties of a ComClass but not
    ''' its Const members. Keep this list identical to ColumnNames.
    ''' </summary>
    <ComClass()>
    Public Class AplicacaoProdInsumoColumnNames
        ''' <summary>
        ''' Returns a literal rather than ColumnNames.Num_api, so this list and ColumnNames have to
        ''' be edited together to stay the same.
        ''' </summary>
        Public ReadOnly Property Num_api As String
            Get
                Return "Num_api"
            End Get
        End Property

        ''' <summary>
        ''' Each property below follows the same rule: the literal must equal the matching constant
        ''' in ColumnNames.
        ''' </summary>
        Public ReadOnly Property Tipo_api As String
            Get
                Return "Tipo_api"
            End Get
        End Property

        Public ReadOnly Property Descr_api As String
            Get
                Return "Descr_api"
            End Get
        End Property

        Public ReadOnly Property SufixoCFOP_api As String
            Get
                Return "SufixoCFOP_api"
            End Get
        End Property

        Public ReadOnly Property IpiIncideICMS_api As String
            Get
                Return "IpiIncideICMS_api"
            End Get
        End Property

        Public ReadOnly Property NumSTIcms_api As String
            Get
                Return "NumSTIcms_api"
            End Get
        End Property

        Public ReadOnly Property NumSTIpi_api As String
            Get
                Return "NumSTIpi_api"
            End Get
        End Property

        Public ReadOnly Property CreditaIPI_api As String
            Get
                Return "CreditaIPI_api"
            End Get
        End Property

        Public ReadOnly Property DebitaIPI_api As String
            Get
                Return "DebitaIPI_api"
            End Get
        End Property

        Public ReadOnly Property CodNatOper_api As String
            Get
                Return "CodNatOper_api"
            End Get
        End Property

        Public ReadOnly Property NaturezaCredito_api As String
            Get
                Return "NaturezaCredito_api"
            End Get
        End Property

        Public ReadOnly Property TipoCredito_api As String
            Get
                Return "TipoCredito_api"
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMS_api As String
            Get
                Return "ModalidadeBaseICMS_api"
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMSST_api As String
            Get
                Return "ModalidadeBaseICMSST_api"
            End Get
        End Property

        Public ReadOnly Property MotivoDesoneracaoICMS_api As String
            Get
                Return "MotivoDesoneracaoICMS_api"
            End Get
        End Property

        Public ReadOnly Property AtInat_api As String
            Get
                Return "AtInat_api"
            End Get
        End Property

        Public ReadOnly Property UsrCad_api As String
            Get
                Return "UsrCad_api"
            End Get
        End Property

        Public ReadOnly Property DataCad_api As String
            Get
                Return "DataCad_api"
            End Get
        End Property

        Public ReadOnly Property UsoPara_api As String
            Get
                Return "UsoPara_api"
            End Get
        End Property

        Public ReadOnly Property OrigemProduto_api As String
            Get
                Return "OrigemProduto_api"
            End Get
        End Property

        Public ReadOnly Property NumCSOSN_api As String
            Get
                Return "NumCSOSN_api"
            End Get
        End Property

        Public ReadOnly Property CreditaICMS_api As String
            Get
                Return "CreditaICMS_api"
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBS_api As String
            Get
                Return "NumSTCBSIBS_api"
            End Get
        End Property

        Public ReadOnly Property NumClassTrib_api As String
            Get
                Return "NumClassTrib_api"
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoCBS_api As String
            Get
                Return "PorcentReducaoCBS_api"
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_api As String
            Get
                Return "PorcentReducaoIBS_api"
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBSReg_api As String
            Get
                Return "NumSTCBSIBSReg_api"
            End Get
        End Property

        ''' <summary>
        ''' Last of the 28 COM-visible names, in the same order as ColumnNames.
        ''' </summary>
        Public ReadOnly Property NumClassTribReg_api As String
            Get
                Return "NumClassTribReg_api"
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' One slot per column, handed to GetField with that column's name by each typed property.
    ''' </summary>
    Private fields As New MyFields()

#Region " MyFields "
    ''' <summary>
    ''' Holds one Field slot per column. The set of slots must match ColumnNames, because each
    ''' property passes its own slot and name together.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Auto-implemented, so every slot starts as Nothing. Each typed property passes its slot
        ''' to GetField together with its column name.
        ''' </summary>
        Public Property Num_api As Field
        Public Property Tipo_api As Field
        Public Property Descr_api As Field
        Public Property SufixoCFOP_api As Field
        Public Property IpiIncideICMS_api As Field
        Public Property NumSTIcms_api As Field
        Public Property NumSTIpi_api As Field
        Public Property CreditaIPI_api As Field
        Public Property DebitaIPI_api As Field
        Public Property CodNatOper_api As Field
        Public Property NaturezaCredito_api As Field
        Public Property TipoCredito_api As Field
        Public Property ModalidadeBaseICMS_api As Field
        Public Property ModalidadeBaseICMSST_api As Field
        Public Property MotivoDesoneracaoICMS_api As Field
        Public Property AtInat_api As Field
        Public Property UsrCad_api As Field
        Public Property DataCad_api As Field
        Public Property UsoPara_api As Field
        Public Property OrigemProduto_api As Field
        Public Property NumCSOSN_api As Field
        Public Property CreditaICMS_api As Field
        Public Property NumSTCBSIBS_api As Field
        Public Property NumClassTrib_api As Field
        Public Property PorcentReducaoCBS_api As Field
        Public Property PorcentReducaoIBS_api As Field
        Public Property NumSTCBSIBSReg_api As Field
        ''' <summary>
        ''' The last slot. The count has to match ColumnNames and the typed properties.
        ''' </summary>
        Public Property NumClassTribReg_api As Field


    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for this table. Each column property creates its condition on
    ''' first access and returns the same one afterwards, so reading it twice does not add two
    ''' conditions.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' One cache per column. Nothing means no condition has been registered for that column
        ''' since the clause was created or last reset.
        ''' </summary>
        Private _Num_api_W As WhereParameter = Nothing
        Private _Tipo_api_W As WhereParameter = Nothing
        Private _Descr_api_W As WhereParameter = Nothing
        Private _SufixoCFOP_api_W As WhereParameter = Nothing
        Private _IpiIncideICMS_api_W As WhereParameter = Nothing
        Private _NumSTIcms_api_W As WhereParameter = Nothing
        Private _NumSTIpi_api_W As WhereParameter = Nothing
        Private _CreditaIPI_api_W As WhereParameter = Nothing
        Private _DebitaIPI_api_W As WhereParameter = Nothing
        Private _CodNatOper_api_W As WhereParameter = Nothing
        Private _NaturezaCredito_api_W As WhereParameter = Nothing
        Private _TipoCredito_api_W As WhereParameter = Nothing
        Private _ModalidadeBaseICMS_api_W As WhereParameter = Nothing
        Private _ModalidadeBaseICMSST_api_W As WhereParameter = Nothing
        Private _MotivoDesoneracaoICMS_api_W As WhereParameter = Nothing
        Private _AtInat_api_W As WhereParameter = Nothing
        Private _UsrCad_api_W As WhereParameter = Nothing
        Private _DataCad_api_W As WhereParameter = Nothing
        Private _UsoPara_api_W As WhereParameter = Nothing
        Private _OrigemProduto_api_W As WhereParameter = Nothing
        Private _NumCSOSN_api_W As WhereParameter = Nothing
        Private _CreditaICMS_api_W As WhereParameter = Nothing
        Private _NumSTCBSIBS_api_W As WhereParameter = Nothing
        Private _NumClassTrib_api_W As WhereParameter = Nothing
        Private _PorcentReducaoCBS_api_W As WhereParameter = Nothing
        Private _PorcentReducaoIBS_api_W As WhereParameter = Nothing
        Private _NumSTCBSIBSReg_api_W As WhereParameter = Nothing
        Private _NumClassTribReg_api_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the cached fields would leave the old
        ''' conditions inside the query. Flushing only the query would leave cached objects
        ''' behind, and the properties below would return them without registering them again,
        ''' so a later filter would silently be missing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_api_W = Nothing
            _Tipo_api_W = Nothing
            _Descr_api_W = Nothing
            _SufixoCFOP_api_W = Nothing
            _IpiIncideICMS_api_W = Nothing
            _NumSTIcms_api_W = Nothing
            _NumSTIpi_api_W = Nothing
            _CreditaIPI_api_W = Nothing
            _DebitaIPI_api_W = Nothing
            _CodNatOper_api_W = Nothing
            _NaturezaCredito_api_W = Nothing
            _TipoCredito_api_W = Nothing
            _ModalidadeBaseICMS_api_W = Nothing
            _ModalidadeBaseICMSST_api_W = Nothing
            _MotivoDesoneracaoICMS_api_W = Nothing
            _AtInat_api_W = Nothing
            _UsrCad_api_W = Nothing
            _DataCad_api_W = Nothing
            _UsoPara_api_W = Nothing
            _OrigemProduto_api_W = Nothing
            _NumCSOSN_api_W = Nothing
            _CreditaICMS_api_W = Nothing
            _NumSTCBSIBS_api_W = Nothing
            _NumClassTrib_api_W = Nothing
            _PorcentReducaoCBS_api_W = Nothing
            _PorcentReducaoIBS_api_W = Nothing
            _NumSTCBSIBSReg_api_W = Nothing
            _NumClassTribReg_api_W = Nothing

            ' This runs after the fields are cleared. Any property read after the reset
            ' therefore goes through TearOff again and adds a fresh condition to the emptied
            ' query.
            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity is kept so that every condition can reach its Query and QuerySource. In this
        ''' class the clause is created only by the entity's Where property.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' Shared by all column properties of this clause and created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property read here creates a new condition and adds it to the query. Use it
        ''' when one column needs two conditions, such as both ends of a range. The cached
        ''' properties on WhereClause allow only one condition per column.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The nested class keeps its parent clause and reaches the entity through the clause's
            ''' private _entity field, which a nested class is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_api() As WhereParameter
                Get
                    ' The default operand is Equal. The condition is registered under the
                    ' entity's QuerySource, so it applies to this table.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_api, Parameters.Num_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_api() As WhereParameter
                Get
                    ' The Tipo_api condition carries the TinyInt parameter, so the compared value
                    ' is sent as a TinyInt.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_api, Parameters.Tipo_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_api() As WhereParameter
                Get
                    ' The Descr_api condition uses the VarChar(100) parameter, so the compared
                    ' text has the same width limit as the column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_api, Parameters.Descr_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SufixoCFOP_api() As WhereParameter
                Get
                    ' Uses the VarChar(3) parameter of SufixoCFOP_api.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SufixoCFOP_api, Parameters.SufixoCFOP_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IpiIncideICMS_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IpiIncideICMS_api, Parameters.IpiIncideICMS_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTIcms_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTIcms_api, Parameters.NumSTIcms_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTIpi_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTIpi_api, Parameters.NumSTIpi_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditaIPI_api() As WhereParameter
                Get
                    ' The Bit parameter means this condition compares against True or False.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CreditaIPI_api, Parameters.CreditaIPI_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitaIPI_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DebitaIPI_api, Parameters.DebitaIPI_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNatOper_api() As WhereParameter
                Get
                    ' Uses the VarChar(10) parameter of CodNatOper_api.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNatOper_api, Parameters.CodNatOper_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaturezaCredito_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NaturezaCredito_api, Parameters.NaturezaCredito_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCredito_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCredito_api, Parameters.TipoCredito_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadeBaseICMS_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ModalidadeBaseICMS_api, Parameters.ModalidadeBaseICMS_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadeBaseICMSST_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ModalidadeBaseICMSST_api, Parameters.ModalidadeBaseICMSST_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoDesoneracaoICMS_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MotivoDesoneracaoICMS_api, Parameters.MotivoDesoneracaoICMS_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_api, Parameters.AtInat_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_api() As WhereParameter
                Get
                    ' Uses the VarChar(8) parameter, the same one the INSERT uses for UsrCad_api.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_api, Parameters.UsrCad_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_api() As WhereParameter
                Get
                    ' Uses the DateTime parameter. A compared value outside the SQL Server
                    ' datetime range cannot be sent.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_api, Parameters.DataCad_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoPara_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsoPara_api, Parameters.UsoPara_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemProduto_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemProduto_api, Parameters.OrigemProduto_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCSOSN_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCSOSN_api, Parameters.NumCSOSN_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditaICMS_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CreditaICMS_api, Parameters.CreditaICMS_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCBSIBS_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTCBSIBS_api, Parameters.NumSTCBSIBS_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumClassTrib_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumClassTrib_api, Parameters.NumClassTrib_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoCBS_api() As WhereParameter
                Get
                    ' Uses the adDouble parameter with precision 18 and scale 15, so the
                    ' comparison is between floating-point values.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentReducaoCBS_api, Parameters.PorcentReducaoCBS_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoIBS_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcentReducaoIBS_api, Parameters.PorcentReducaoIBS_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCBSIBSReg_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTCBSIBSReg_api, Parameters.NumSTCBSIBSReg_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumClassTribReg_api() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumClassTribReg_api, Parameters.NumClassTribReg_api, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The parent clause. Through it each property reaches the entity's Query and
            ''' QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class


        ''' <summary>
        ''' Reads after the first one return the cached condition and do not touch the query
        ''' again. After WhereClauseReset the cache is empty and the next read registers a new
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Num_api() As WhereParameter
            Get
                If _Num_api_W Is Nothing Then
                    _Num_api_W = TearOff.Num_api
                End If
                Return _Num_api_W
            End Get
        End Property

        Public ReadOnly Property Tipo_api() As WhereParameter
            Get
                ' Example: reading Where.Tipo_api twice registers one condition. Reading
                ' Where.TearOff.Tipo_api twice registers two.
                If _Tipo_api_W Is Nothing Then
                    _Tipo_api_W = TearOff.Tipo_api
                End If
                Return _Tipo_api_W
            End Get
        End Property

        Public ReadOnly Property Descr_api() As WhereParameter
            Get
                ' The first read registers the Descr_api condition with the query. Later reads
                ' return that same object until WhereClauseReset.
                If _Descr_api_W Is Nothing Then
                    _Descr_api_W = TearOff.Descr_api
                End If
                Return _Descr_api_W
            End Get
        End Property

        Public ReadOnly Property SufixoCFOP_api() As WhereParameter
            Get
                If _SufixoCFOP_api_W Is Nothing Then
                    _SufixoCFOP_api_W = TearOff.SufixoCFOP_api
                End If
                Return _SufixoCFOP_api_W
            End Get
        End Property

        Public ReadOnly Property IpiIncideICMS_api() As WhereParameter
            Get
                If _IpiIncideICMS_api_W Is Nothing Then
                    _IpiIncideICMS_api_W = TearOff.IpiIncideICMS_api
                End If
                Return _IpiIncideICMS_api_W
            End Get
        End Property

        Public ReadOnly Property NumSTIcms_api() As WhereParameter
            Get
                If _NumSTIcms_api_W Is Nothing Then
                    _NumSTIcms_api_W = TearOff.NumSTIcms_api
                End If
                Return _NumSTIcms_api_W
            End Get
        End Property

        Public ReadOnly Property NumSTIpi_api() As WhereParameter
            Get
                If _NumSTIpi_api_W Is Nothing Then
                    _NumSTIpi_api_W = TearOff.NumSTIpi_api
                End If
                Return _NumSTIpi_api_W
            End Get
        End Property

        Public ReadOnly Property CreditaIPI_api() As WhereParameter
            Get
                If _CreditaIPI_api_W Is Nothing Then
                    _CreditaIPI_api_W = TearOff.CreditaIPI_api
                End If
                Return _CreditaIPI_api_W
            End Get
        End Property

        Public ReadOnly Property DebitaIPI_api() As WhereParameter
            Get
                If _DebitaIPI_api_W Is Nothing Then
                    _DebitaIPI_api_W = TearOff.DebitaIPI_api
                End If
                Return _DebitaIPI_api_W
            End Get
        End Property

        Public ReadOnly Property CodNatOper_api() As WhereParameter
            Get
                If _CodNatOper_api_W Is Nothing Then
                    ' Cached like every other column. Two different values for CodNatOper_api need
                    ' TearOff.
                    _CodNatOper_api_W = TearOff.CodNatOper_api
                End If
                Return _CodNatOper_api_W
            End Get
        End Property

        Public ReadOnly Property NaturezaCredito_api() As WhereParameter
            Get
                If _NaturezaCredito_api_W Is Nothing Then
                    _NaturezaCredito_api_W = TearOff.NaturezaCredito_api
                End If
                Return _NaturezaCredito_api_W
            End Get
        End Property

        Public ReadOnly Property TipoCredito_api() As WhereParameter
            Get
                If _TipoCredito_api_W Is Nothing Then
                    _TipoCredito_api_W = TearOff.TipoCredito_api
                End If
                Return _TipoCredito_api_W
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMS_api() As WhereParameter
            Get
                If _ModalidadeBaseICMS_api_W Is Nothing Then
                    _ModalidadeBaseICMS_api_W = TearOff.ModalidadeBaseICMS_api
                End If
                Return _ModalidadeBaseICMS_api_W
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMSST_api() As WhereParameter
            Get
                If _ModalidadeBaseICMSST_api_W Is Nothing Then
                    _ModalidadeBaseICMSST_api_W = TearOff.ModalidadeBaseICMSST_api
                End If
                Return _ModalidadeBaseICMSST_api_W
            End Get
        End Property

        Public ReadOnly Property MotivoDesoneracaoICMS_api() As WhereParameter
            Get
                If _MotivoDesoneracaoICMS_api_W Is Nothing Then
                    _MotivoDesoneracaoICMS_api_W = TearOff.MotivoDesoneracaoICMS_api
                End If
                Return _MotivoDesoneracaoICMS_api_W
            End Get
        End Property

        Public ReadOnly Property AtInat_api() As WhereParameter
            Get
                If _AtInat_api_W Is Nothing Then
                    _AtInat_api_W = TearOff.AtInat_api
                End If
                Return _AtInat_api_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_api() As WhereParameter
            Get
                If _UsrCad_api_W Is Nothing Then
                    _UsrCad_api_W = TearOff.UsrCad_api
                End If
                Return _UsrCad_api_W
            End Get
        End Property

        Public ReadOnly Property DataCad_api() As WhereParameter
            Get
                If _DataCad_api_W Is Nothing Then
                    ' A date range on DataCad_api needs two conditions, so it has to go through
                    ' TearOff.DataCad_api twice. This cached property gives only one.
                    _DataCad_api_W = TearOff.DataCad_api
                End If
                Return _DataCad_api_W
            End Get
        End Property

        Public ReadOnly Property UsoPara_api() As WhereParameter
            Get
                If _UsoPara_api_W Is Nothing Then
                    _UsoPara_api_W = TearOff.UsoPara_api
                End If
                Return _UsoPara_api_W
            End Get
        End Property

        Public ReadOnly Property OrigemProduto_api() As WhereParameter
            Get
                If _OrigemProduto_api_W Is Nothing Then
                    _OrigemProduto_api_W = TearOff.OrigemProduto_api
                End If
                Return _OrigemProduto_api_W
            End Get
        End Property

        Public ReadOnly Property NumCSOSN_api() As WhereParameter
            Get
                If _NumCSOSN_api_W Is Nothing Then
                    _NumCSOSN_api_W = TearOff.NumCSOSN_api
                End If
                Return _NumCSOSN_api_W
            End Get
        End Property

        Public ReadOnly Property CreditaICMS_api() As WhereParameter
            Get
                If _CreditaICMS_api_W Is Nothing Then
                    _CreditaICMS_api_W = TearOff.CreditaICMS_api
                End If
                Return _CreditaICMS_api_W
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBS_api() As WhereParameter
            Get
                If _NumSTCBSIBS_api_W Is Nothing Then
                    _NumSTCBSIBS_api_W = TearOff.NumSTCBSIBS_api
                End If
                Return _NumSTCBSIBS_api_W
            End Get
        End Property

        Public ReadOnly Property NumClassTrib_api() As WhereParameter
            Get
                If _NumClassTrib_api_W Is Nothing Then
                    _NumClassTrib_api_W = TearOff.NumClassTrib_api
                End If
                Return _NumClassTrib_api_W
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoCBS_api() As WhereParameter
            Get
                ' Caching means a second read here cannot add an upper bound for
                ' PorcentReducaoCBS_api. TearOff is needed for that.
                If _PorcentReducaoCBS_api_W Is Nothing Then
                    _PorcentReducaoCBS_api_W = TearOff.PorcentReducaoCBS_api
                End If
                Return _PorcentReducaoCBS_api_W
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_api() As WhereParameter
            Get
                If _PorcentReducaoIBS_api_W Is Nothing Then
                    _PorcentReducaoIBS_api_W = TearOff.PorcentReducaoIBS_api
                End If
                Return _PorcentReducaoIBS_api_W
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBSReg_api() As WhereParameter
            Get
                If _NumSTCBSIBSReg_api_W Is Nothing Then
                    _NumSTCBSIBSReg_api_W = TearOff.NumSTCBSIBSReg_api
                End If
                Return _NumSTCBSIBSReg_api_W
            End Get
        End Property

        Public ReadOnly Property NumClassTribReg_api() As WhereParameter
            Get
                If _NumClassTribReg_api_W Is Nothing Then
                    ' The last cached Where column. Like the others, it registers only on the
                    ' first read after creation or reset.
                    _NumClassTribReg_api_W = TearOff.NumClassTribReg_api
                End If
                Return _NumClassTribReg_api_W
            End Get
        End Property

        ''' <summary>
        ''' Created by the TearOff property on first use and shared by every cached column property
        ''' of this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The entity whose Query receives every condition built by this clause.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' One WhereClause per entity, created on first access. Its conditions go to this entity's
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Only the first read creates the clause, so conditions added through Where accumulate
            ' on one object for the life of the entity.
            If _whereClause Is Nothing Then
                ' The clause is tied to Me, so its conditions land on this entity's Query. Another
                ' entity gets its own clause.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, for aggregate expressions. The cached properties give one
    ''' aggregate per column, and TearOff adds a new one on every read.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' One cached aggregate per column. Nothing means none has been registered since creation
        ''' or the last AggregateClauseReset.
        ''' </summary>
        Private _Num_api_W As AggregateParameter = Nothing
        Private _Tipo_api_W As AggregateParameter = Nothing
        Private _Descr_api_W As AggregateParameter = Nothing
        Private _SufixoCFOP_api_W As AggregateParameter = Nothing
        Private _IpiIncideICMS_api_W As AggregateParameter = Nothing
        Private _NumSTIcms_api_W As AggregateParameter = Nothing
        Private _NumSTIpi_api_W As AggregateParameter = Nothing
        Private _CreditaIPI_api_W As AggregateParameter = Nothing
        Private _DebitaIPI_api_W As AggregateParameter = Nothing
        Private _CodNatOper_api_W As AggregateParameter = Nothing
        Private _NaturezaCredito_api_W As AggregateParameter = Nothing
        Private _TipoCredito_api_W As AggregateParameter = Nothing
        Private _ModalidadeBaseICMS_api_W As AggregateParameter = Nothing
        Private _ModalidadeBaseICMSST_api_W As AggregateParameter = Nothing
        Private _MotivoDesoneracaoICMS_api_W As AggregateParameter = Nothing
        Private _AtInat_api_W As AggregateParameter = Nothing
        Private _UsrCad_api_W As AggregateParameter = Nothing
        Private _DataCad_api_W As AggregateParameter = Nothing
        Private _UsoPara_api_W As AggregateParameter = Nothing
        Private _OrigemProduto_api_W As AggregateParameter = Nothing
        Private _NumCSOSN_api_W As AggregateParameter = Nothing
        Private _CreditaICMS_api_W As AggregateParameter = Nothing
        Private _NumSTCBSIBS_api_W As AggregateParameter = Nothing
        Private _NumClassTrib_api_W As AggregateParameter = Nothing
        Private _PorcentReducaoCBS_api_W As AggregateParameter = Nothing
        Private _PorcentReducaoIBS_api_W As AggregateParameter = Nothing
        Private _NumSTCBSIBSReg_api_W As AggregateParameter = Nothing
        Private _NumClassTribReg_api_W As AggregateParameter = Nothing


        ''' <summary>
        ''' This follows the same rule as WhereClauseReset. The cached aggregate parameters and
        ''' the query's aggregate list must be cleared together, or the next access returns an
        ''' object the query no longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_api_W = Nothing
            _Tipo_api_W = Nothing
            _Descr_api_W = Nothing
            _SufixoCFOP_api_W = Nothing
            _IpiIncideICMS_api_W = Nothing
            _NumSTIcms_api_W = Nothing
            _NumSTIpi_api_W = Nothing
            _CreditaIPI_api_W = Nothing
            _DebitaIPI_api_W = Nothing
            _CodNatOper_api_W = Nothing
            _NaturezaCredito_api_W = Nothing
            _TipoCredito_api_W = Nothing
            _ModalidadeBaseICMS_api_W = Nothing
            _ModalidadeBaseICMSST_api_W = Nothing
            _MotivoDesoneracaoICMS_api_W = Nothing
            _AtInat_api_W = Nothing
            _UsrCad_api_W = Nothing
            _DataCad_api_W = Nothing
            _UsoPara_api_W = Nothing
            _OrigemProduto_api_W = Nothing
            _NumCSOSN_api_W = Nothing
            _CreditaICMS_api_W = Nothing
            _NumSTCBSIBS_api_W = Nothing
            _NumClassTrib_api_W = Nothing
            _PorcentReducaoCBS_api_W = Nothing
            _PorcentReducaoIBS_api_W = Nothing
            _NumSTCBSIBSReg_api_W = Nothing
            _NumClassTribReg_api_W = Nothing


            ' Runs after the local fields are cleared, so the next property read registers a
            ' new aggregate with the query.
            _entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Keeps the entity so aggregates can be added to its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and reused by every cached aggregate property.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each read creates a new aggregate parameter and adds it to the query, even when the
        ''' same column was already added.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the parent clause, whose entity receives each new aggregate.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_api() As AggregateParameter
                Get
                    ' Unlike the Where tear-off, no QuerySource is passed when the aggregate
                    ' is added.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_api, Parameters.Num_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_api() As AggregateParameter
                Get
                    ' Each read builds a new aggregate for Tipo_api with its TinyInt parameter and
                    ' adds it to the query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_api, Parameters.Tipo_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_api() As AggregateParameter
                Get
                    ' The aggregate for Descr_api carries the VarChar(100) parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_api, Parameters.Descr_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SufixoCFOP_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SufixoCFOP_api, Parameters.SufixoCFOP_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IpiIncideICMS_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IpiIncideICMS_api, Parameters.IpiIncideICMS_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTIcms_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTIcms_api, Parameters.NumSTIcms_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTIpi_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTIpi_api, Parameters.NumSTIpi_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditaIPI_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CreditaIPI_api, Parameters.CreditaIPI_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitaIPI_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DebitaIPI_api, Parameters.DebitaIPI_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNatOper_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNatOper_api, Parameters.CodNatOper_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaturezaCredito_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaCredito_api, Parameters.NaturezaCredito_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCredito_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCredito_api, Parameters.TipoCredito_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadeBaseICMS_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ModalidadeBaseICMS_api, Parameters.ModalidadeBaseICMS_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadeBaseICMSST_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ModalidadeBaseICMSST_api, Parameters.ModalidadeBaseICMSST_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoDesoneracaoICMS_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MotivoDesoneracaoICMS_api, Parameters.MotivoDesoneracaoICMS_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_api, Parameters.AtInat_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_api, Parameters.UsrCad_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_api() As AggregateParameter
                Get
                    ' Uses the DateTime parameter for DataCad_api.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_api, Parameters.DataCad_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoPara_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsoPara_api, Parameters.UsoPara_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemProduto_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrigemProduto_api, Parameters.OrigemProduto_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCSOSN_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCSOSN_api, Parameters.NumCSOSN_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditaICMS_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CreditaICMS_api, Parameters.CreditaICMS_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCBSIBS_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTCBSIBS_api, Parameters.NumSTCBSIBS_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumClassTrib_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumClassTrib_api, Parameters.NumClassTrib_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoCBS_api() As AggregateParameter
                Get
                    ' Uses the adDouble parameter with precision 18 and scale 15.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentReducaoCBS_api, Parameters.PorcentReducaoCBS_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoIBS_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentReducaoIBS_api, Parameters.PorcentReducaoIBS_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCBSIBSReg_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTCBSIBSReg_api, Parameters.NumSTCBSIBSReg_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumClassTribReg_api() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumClassTribReg_api, Parameters.NumClassTribReg_api)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The parent clause, reached by every property to find the entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class


        ''' <summary>
        ''' The first read registers an aggregate with the query. Later reads return that same
        ''' object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_api() As AggregateParameter
            Get
                ' Example: Aggregate.Num_api read twice adds one aggregate.
                ' Aggregate.TearOff.Num_api read twice adds two.
                If _Num_api_W Is Nothing Then
                    _Num_api_W = TearOff.Num_api
                End If
                Return _Num_api_W
            End Get
        End Property

        Public ReadOnly Property Tipo_api() As AggregateParameter
            Get
                If _Tipo_api_W Is Nothing Then
                    ' Cached. A second aggregate on Tipo_api needs the TearOff form.
                    _Tipo_api_W = TearOff.Tipo_api
                End If
                Return _Tipo_api_W
            End Get
        End Property

        Public ReadOnly Property Descr_api() As AggregateParameter
            Get
                If _Descr_api_W Is Nothing Then
                    _Descr_api_W = TearOff.Descr_api
                End If
                Return _Descr_api_W
            End Get
        End Property

        Public ReadOnly Property SufixoCFOP_api() As AggregateParameter
            Get
                If _SufixoCFOP_api_W Is Nothing Then
                    _SufixoCFOP_api_W = TearOff.SufixoCFOP_api
                End If
                Return _SufixoCFOP_api_W
            End Get
        End Property

        Public ReadOnly Property IpiIncideICMS_api() As AggregateParameter
            Get
                If _IpiIncideICMS_api_W Is Nothing Then
                    _IpiIncideICMS_api_W = TearOff.IpiIncideICMS_api
                End If
                Return _IpiIncideICMS_api_W
            End Get
        End Property

        Public ReadOnly Property NumSTIcms_api() As AggregateParameter
            Get
                If _NumSTIcms_api_W Is Nothing Then
                    _NumSTIcms_api_W = TearOff.NumSTIcms_api
                End If
                Return _NumSTIcms_api_W
            End Get
        End Property

        Public ReadOnly Property NumSTIpi_api() As AggregateParameter
            Get
                If _NumSTIpi_api_W Is Nothing Then
                    _NumSTIpi_api_W = TearOff.NumSTIpi_api
                End If
                Return _NumSTIpi_api_W
            End Get
        End Property

        Public ReadOnly Property CreditaIPI_api() As AggregateParameter
            Get
                If _CreditaIPI_api_W Is Nothing Then
                    _CreditaIPI_api_W = TearOff.CreditaIPI_api
                End If
                Return _CreditaIPI_api_W
            End Get
        End Property

        Public ReadOnly Property DebitaIPI_api() As AggregateParameter
            Get
                If _DebitaIPI_api_W Is Nothing Then
                    _DebitaIPI_api_W = TearOff.DebitaIPI_api
                End If
                Return _DebitaIPI_api_W
            End Get
        End Property

        Public ReadOnly Property CodNatOper_api() As AggregateParameter
            Get
                If _CodNatOper_api_W Is Nothing Then
                    _CodNatOper_api_W = TearOff.CodNatOper_api
                End If
                Return _CodNatOper_api_W
            End Get
        End Property

        Public ReadOnly Property NaturezaCredito_api() As AggregateParameter
            Get
                If _NaturezaCredito_api_W Is Nothing Then
                    _NaturezaCredito_api_W = TearOff.NaturezaCredito_api
                End If
                Return _NaturezaCredito_api_W
            End Get
        End Property

        Public ReadOnly Property TipoCredito_api() As AggregateParameter
            Get
                If _TipoCredito_api_W Is Nothing Then
                    _TipoCredito_api_W = TearOff.TipoCredito_api
                End If
                Return _TipoCredito_api_W
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMS_api() As AggregateParameter
            Get
                If _ModalidadeBaseICMS_api_W Is Nothing Then
                    _ModalidadeBaseICMS_api_W = TearOff.ModalidadeBaseICMS_api
                End If
                Return _ModalidadeBaseICMS_api_W
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMSST_api() As AggregateParameter
            Get
                If _ModalidadeBaseICMSST_api_W Is Nothing Then
                    _ModalidadeBaseICMSST_api_W = TearOff.ModalidadeBaseICMSST_api
                End If
                Return _ModalidadeBaseICMSST_api_W
            End Get
        End Property

        Public ReadOnly Property MotivoDesoneracaoICMS_api() As AggregateParameter
            Get
                If _MotivoDesoneracaoICMS_api_W Is Nothing Then
                    _MotivoDesoneracaoICMS_api_W = TearOff.MotivoDesoneracaoICMS_api
                End If
                Return _MotivoDesoneracaoICMS_api_W
            End Get
        End Property

        Public ReadOnly Property AtInat_api() As AggregateParameter
            Get
                If _AtInat_api_W Is Nothing Then
                    _AtInat_api_W = TearOff.AtInat_api
                End If
                Return _AtInat_api_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_api() As AggregateParameter
            Get
                If _UsrCad_api_W Is Nothing Then
                    _UsrCad_api_W = TearOff.UsrCad_api
                End If
                Return _UsrCad_api_W
            End Get
        End Property

        Public ReadOnly Property DataCad_api() As AggregateParameter
            Get
                If _DataCad_api_W Is Nothing Then
                    ' One aggregate per column through this property. Use TearOff when the same
                    ' column needs two aggregate expressions.
                    _DataCad_api_W = TearOff.DataCad_api
                End If
                Return _DataCad_api_W
            End Get
        End Property

        Public ReadOnly Property UsoPara_api() As AggregateParameter
            Get
                If _UsoPara_api_W Is Nothing Then
                    _UsoPara_api_W = TearOff.UsoPara_api
                End If
                Return _UsoPara_api_W
            End Get
        End Property

        Public ReadOnly Property OrigemProduto_api() As AggregateParameter
            Get
                If _OrigemProduto_api_W Is Nothing Then
                    _OrigemProduto_api_W = TearOff.OrigemProduto_api
                End If
                Return _OrigemProduto_api_W
            End Get
        End Property

        Public ReadOnly Property NumCSOSN_api() As AggregateParameter
            Get
                If _NumCSOSN_api_W Is Nothing Then
                    _NumCSOSN_api_W = TearOff.NumCSOSN_api
                End If
                Return _NumCSOSN_api_W
            End Get
        End Property

        Public ReadOnly Property CreditaICMS_api() As AggregateParameter
            Get
                If _CreditaICMS_api_W Is Nothing Then
                    _CreditaICMS_api_W = TearOff.CreditaICMS_api
                End If
                Return _CreditaICMS_api_W
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBS_api() As AggregateParameter
            Get
                If _NumSTCBSIBS_api_W Is Nothing Then
                    _NumSTCBSIBS_api_W = TearOff.NumSTCBSIBS_api
                End If
                Return _NumSTCBSIBS_api_W
            End Get
        End Property

        Public ReadOnly Property NumClassTrib_api() As AggregateParameter
            Get
                If _NumClassTrib_api_W Is Nothing Then
                    _NumClassTrib_api_W = TearOff.NumClassTrib_api
                End If
                Return _NumClassTrib_api_W
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoCBS_api() As AggregateParameter
            Get
                If _PorcentReducaoCBS_api_W Is Nothing Then
                    _PorcentReducaoCBS_api_W = TearOff.PorcentReducaoCBS_api
                End If
                Return _PorcentReducaoCBS_api_W
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_api() As AggregateParameter
            Get
                If _PorcentReducaoIBS_api_W Is Nothing Then
                    _PorcentReducaoIBS_api_W = TearOff.PorcentReducaoIBS_api
                End If
                Return _PorcentReducaoIBS_api_W
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBSReg_api() As AggregateParameter
            Get
                If _NumSTCBSIBSReg_api_W Is Nothing Then
                    _NumSTCBSIBSReg_api_W = TearOff.NumSTCBSIBSReg_api
                End If
                Return _NumSTCBSIBSReg_api_W
            End Get
        End Property

        Public ReadOnly Property NumClassTribReg_api() As AggregateParameter
            Get
                If _NumClassTribReg_api_W Is Nothing Then
                    ' The last cached aggregate. It registers on the first read after creation or
                    ' reset.
                    _NumClassTribReg_api_W = TearOff.NumClassTribReg_api
                End If
                Return _NumClassTribReg_api_W
            End Get
        End Property

        ''' <summary>
        ''' Created on first use by the TearOff property.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' The entity whose Query collects the aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' One AggregateClause for the life of the entity, so aggregates accumulate until
            ' AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    ''' <summary>
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region " Insert / Update / Delete Methods "
    ''' <summary>
    ''' Builds a parameterised INSERT of every column, with the column list taken from the
    ''' parameter names.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new Command is built on every call, so parameters from an earlier insert are never
        ' reused.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim strCampos As StringBuilder = New StringBuilder()
        Dim strParametros As StringBuilder = New StringBuilder()

        ' adCmdText because the text built below is a plain INSERT statement, not a procedure
        ' name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends the 28 parameters in their fixed order, and the loop below reads them back in
        ' that same order.
        CreateParameters(cmd)

        ' Each column name is the parameter name with its "@" removed, so "@Num_api" becomes
        ' [Num_api]. A parameter whose name differs from its column name would insert into the
        ' wrong column or fail.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            strCampos.Append("[")
            strCampos.Append(p.Name.Replace("@", ""))
            strCampos.Append("],")
            ' One '?' per parameter, so each '?' lines up with the column appended just before it.
            strParametros.Append("?,")
        Next

        ' The column list and the value list come from the same parameter collection, so they
        ' are always the same length and in the same order. ADO binds the '?' markers by
        ' position, not by name, so the Nth '?' takes the Nth appended parameter. ToString(0,
        ' Length - 1) drops the trailing comma. With two parameters the text is
        ' "[Num_api],[Tipo_api]" and "?,?". CreateParameters always appends 28 parameters, so
        ' neither builder is empty when it is trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strParametros.ToString(0, strParametros.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same 28 parameters as the insert. The base class builds the UPDATE text from
    ''' that collection, so the order in CreateParameters also governs the update.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' GetSQLUpdate receives the whole collection, Num_api included. How it splits the key from
        ' the updated columns is decided by the base class.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Sends only the key. The row to delete is chosen by Num_api alone, whatever the other
    ''' fields of the row hold.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim where As New StringBuilder

        ' A separate Command from the insert and update builders, holding only the key parameter.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only Num_api is appended, matching GetPrimaryKeyFields. A second key column would need
        ' its parameter here as well.
        cmd.Parameters.Append(Parameters.Num_api)

        ' The parameter declaration is placed ahead of the DELETE, in the same way
        ' LoadByPrimaryKey places it ahead of its SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Example: the text becomes the declarations, then "DELETE FROM [AplicacaoProdInsumo]
        ' WHERE ", then the key condition from GetWherePrimaryKey.
        cmd.CommandText = cmd.CommandText & "DELETE FROM " _
            & "[" & Me.QuerySource & "]" & " WHERE " & MyBase.GetWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' The append order here is the INSERT column order and the order of the positional values.
    ''' Moving a line moves both together, so the command stays consistent. Num_api is included,
    ''' so an insert writes the key value the caller put in the row rather than one made by the
    ''' table.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Example: @Num_api comes first, so the INSERT column list starts with [Num_api] and its
        ' first '?' takes the key value.
        cmd.Parameters.Append(Parameters.Num_api)
        cmd.Parameters.Append(Parameters.Tipo_api)
        cmd.Parameters.Append(Parameters.Descr_api)
        cmd.Parameters.Append(Parameters.SufixoCFOP_api)
        cmd.Parameters.Append(Parameters.IpiIncideICMS_api)
        cmd.Parameters.Append(Parameters.NumSTIcms_api)
        cmd.Parameters.Append(Parameters.NumSTIpi_api)
        cmd.Parameters.Append(Parameters.CreditaIPI_api)
        cmd.Parameters.Append(Parameters.DebitaIPI_api)
        cmd.Parameters.Append(Parameters.CodNatOper_api)
        cmd.Parameters.Append(Parameters.NaturezaCredito_api)
        cmd.Parameters.Append(Parameters.TipoCredito_api)
        cmd.Parameters.Append(Parameters.ModalidadeBaseICMS_api)
        cmd.Parameters.Append(Parameters.ModalidadeBaseICMSST_api)
        cmd.Parameters.Append(Parameters.MotivoDesoneracaoICMS_api)
        cmd.Parameters.Append(Parameters.AtInat_api)
        cmd.Parameters.Append(Parameters.UsrCad_api)
        cmd.Parameters.Append(Parameters.DataCad_api)
        cmd.Parameters.Append(Parameters.UsoPara_api)
        cmd.Parameters.Append(Parameters.OrigemProduto_api)
        cmd.Parameters.Append(Parameters.NumCSOSN_api)
        cmd.Parameters.Append(Parameters.CreditaICMS_api)
        cmd.Parameters.Append(Parameters.NumSTCBSIBS_api)
        cmd.Parameters.Append(Parameters.NumClassTrib_api)
        cmd.Parameters.Append(Parameters.PorcentReducaoCBS_api)
        cmd.Parameters.Append(Parameters.PorcentReducaoIBS_api)
        cmd.Parameters.Append(Parameters.NumSTCBSIBSReg_api)
        ' The 28th append. Removing a line here also removes that column from the INSERT and from
        ' the collection given to GetSQLUpdate.
        cmd.Parameters.Append(Parameters.NumClassTribReg_api)


    End Sub
#End Region

    ''' <summary>
    ''' The key is the single column Num_api. LoadByPrimaryKey, GetDeleteCommand and the key
    ''' searches in AddNew and Delete all address a row by this one value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A one-element array. Adding a key column means adding its name here and its parameter to
        ' GetDeleteCommand and LoadByPrimaryKey.
        Return New String() {_AplicacaoProdInsumo.ColumnNames.Num_api}
    End Function
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With 5
    ''' rows, Index 3 rewinds and calls MoveNext 3 times, which lands on the fourth row. Index 0
    ''' or any negative value stays on the first row. Index 5 or more steps 4 times and leaves
    ''' the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Out-of-range indexes are not rejected. The cursor ends on the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 1 the bound is -1 and the loop does not run, leaving the only row
            ' current. With RowCount 0 and any Index of 0 or more, this branch runs and the bound
            ' is -2.
            For index1 As Integer = 0 To Me.RowCount - 2 Step 1
                Me.MoveNext()
            Next
            Return
        End If
        ' Catches 0 and negative values, so the loop below never runs with a negative bound.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If
        ' Rewinding first makes the result independent of where the cursor was before the call.
        Me.Rewind()
        ' Example: Index 1 gives one MoveNext, landing on the second row. Index 2 gives two.
        For index1 As Integer = 0 To (Index - 1) Step 1
            Me.MoveNext()
        Next
    End Sub

#Region " Join Methods & Class "

    ''' <summary>
    ''' Created on first access and registered with the query once, at that moment. Later joins
    ''' added through this same list are seen by the query without another SetJoins call.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until Joins is first read, so a query that never uses joins never calls
    ''' SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter of the query and exposes one JoinCondition per column. The
    ''' cached _J fields belong to this wrapper only, but every condition they hold also lives
    ''' in the shared JoinParameter dictionary.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The query's join entry that this wrapper reads and writes. Several wrappers returned by
        ''' JoinsProxy.Item can point to the same one.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created on the first TearOff read. It wraps the same JoinParameter, so its lookups see
        ''' conditions made by any wrapper.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Caches for this wrapper only. A new JoinClause from the proxy starts with every one of
        ''' them Nothing.
        ''' </summary>
        Private _Num_api_J As JoinCondition = Nothing
        Private _Tipo_api_J As JoinCondition = Nothing
        Private _Descr_api_J As JoinCondition = Nothing
        Private _SufixoCFOP_api_J As JoinCondition = Nothing
        Private _IpiIncideICMS_api_J As JoinCondition = Nothing
        Private _NumSTIcms_api_J As JoinCondition = Nothing
        Private _NumSTIpi_api_J As JoinCondition = Nothing
        Private _CreditaIPI_api_J As JoinCondition = Nothing
        Private _DebitaIPI_api_J As JoinCondition = Nothing
        Private _CodNatOper_api_J As JoinCondition = Nothing
        Private _NaturezaCredito_api_J As JoinCondition = Nothing
        Private _TipoCredito_api_J As JoinCondition = Nothing
        Private _ModalidadeBaseICMS_api_J As JoinCondition = Nothing
        Private _ModalidadeBaseICMSST_api_J As JoinCondition = Nothing
        Private _MotivoDesoneracaoICMS_api_J As JoinCondition = Nothing
        Private _AtInat_api_J As JoinCondition = Nothing
        Private _UsrCad_api_J As JoinCondition = Nothing
        Private _DataCad_api_J As JoinCondition = Nothing
        Private _UsoPara_api_J As JoinCondition = Nothing
        Private _OrigemProduto_api_J As JoinCondition = Nothing
        Private _NumCSOSN_api_J As JoinCondition = Nothing
        Private _CreditaICMS_api_J As JoinCondition = Nothing
        Private _NumSTCBSIBS_api_J As JoinCondition = Nothing
        Private _NumClassTrib_api_J As JoinCondition = Nothing
        Private _PorcentReducaoCBS_api_J As JoinCondition = Nothing
        Private _PorcentReducaoIBS_api_J As JoinCondition = Nothing
        Private _NumSTCBSIBSReg_api_J As JoinCondition = Nothing
        Private _NumClassTribReg_api_J As JoinCondition = Nothing


        ''' <summary>
        ''' The column is added to the joined table's result columns, not to this table's.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed through as given. No check is made that the column exists in the
            ' joined table.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns taken from the joined table. Join conditions stay in
        ''' place.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Only the result-column list of the joined table is cleared. The condition dictionary
            ' and the _J caches are left as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only a derived clause can call it. The shared dictionary is cleared first
        ''' and the caches after, so this wrapper ends with both empty. Other wrappers over the same
        ''' JoinParameter keep their own cached references.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_api_J = Nothing
            _Tipo_api_J = Nothing
            _Descr_api_J = Nothing
            _SufixoCFOP_api_J = Nothing
            _IpiIncideICMS_api_J = Nothing
            _NumSTIcms_api_J = Nothing
            _NumSTIpi_api_J = Nothing
            _CreditaIPI_api_J = Nothing
            _DebitaIPI_api_J = Nothing
            _CodNatOper_api_J = Nothing
            _NaturezaCredito_api_J = Nothing
            _TipoCredito_api_J = Nothing
            _ModalidadeBaseICMS_api_J = Nothing
            _ModalidadeBaseICMSST_api_J = Nothing
            _MotivoDesoneracaoICMS_api_J = Nothing
            _AtInat_api_J = Nothing
            _UsrCad_api_J = Nothing
            _DataCad_api_J = Nothing
            _UsoPara_api_J = Nothing
            _OrigemProduto_api_J = Nothing
            _NumCSOSN_api_J = Nothing
            _CreditaICMS_api_J = Nothing
            _NumSTCBSIBS_api_J = Nothing
            _NumClassTrib_api_J = Nothing
            _PorcentReducaoCBS_api_J = Nothing
            _PorcentReducaoIBS_api_J = Nothing
            _NumSTCBSIBSReg_api_J = Nothing
            _NumClassTribReg_api_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for a column, creating it only on the first request.
        ''' Later calls with the same column and source get the same object back, so one column
        ''' never adds two conditions.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim JC As JoinCondition
            Dim ColumnName As String

            ' Without a source clause the bare column name is used, such as "Num_api". With
            ' one, the name is qualified by that clause's alias, so alias A and parameter
            ' "@Num_api" give "[A].[Num_api]". The two forms are different keys, so a bare
            ' condition and a qualified one on the same column can coexist.
            If (FromJoinClause Is Nothing) Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup uses the same text the condition is stored under. A bare name here
            ' matches the entry TearOff creates for that column.
            If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                JC = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' The new condition gets an empty third argument and Nothing for the last two. The
                ' TearOff version passes the table name as its last argument instead.
                JC = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The lookup above finds this condition on the next call only if AddJoinCondition
                ' stores it under ColumnName.
                _joinparameter.AddJoinCondition(JC)
            End If

            Return JC

        End Function

        ''' <summary>
        ''' The wrapper keeps no copy of the conditions. It works directly on the given
        ''' JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Unlike the Where and Aggregate tear-offs, this one looks up the existing dictionary
        ''' entry first. Repeated reads of a column therefore return the same condition instead
        ''' of adding another.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property returns the join condition for one column of this table. It reuses the
        ''' entry already stored under the bare column name, or creates and stores one tagged
        ''' with the table name.
        ''' </summary>
        <Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter itself, while the Where and Aggregate tear-offs take their
            ''' parent clause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The dictionary key is the bare column name, so a condition made here and
                    ' one made by AddJoinCondition without a source clause are the same entry.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Num_api)
                    Else
                        where = New JoinCondition(ColumnNames.Num_api, _AplicacaoProdInsumo.Parameters.Num_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looked up under the bare name "Tipo_api". A condition made by
                    ' AddJoinCondition without a source clause is the same entry.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Tipo_api)
                    Else
                        ' Created with the TinyInt parameter, the Equal operand and this table's
                        ' name as the last argument.
                        where = New JoinCondition(ColumnNames.Tipo_api, _AplicacaoProdInsumo.Parameters.Tipo_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Descr_api)
                    Else
                        ' Created with the VarChar(100) parameter of Descr_api.
                        where = New JoinCondition(ColumnNames.Descr_api, _AplicacaoProdInsumo.Parameters.Descr_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property SufixoCFOP_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.SufixoCFOP_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.SufixoCFOP_api)
                    Else
                        where = New JoinCondition(ColumnNames.SufixoCFOP_api, _AplicacaoProdInsumo.Parameters.SufixoCFOP_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IpiIncideICMS_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IpiIncideICMS_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.IpiIncideICMS_api)
                    Else
                        where = New JoinCondition(ColumnNames.IpiIncideICMS_api, _AplicacaoProdInsumo.Parameters.IpiIncideICMS_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTIcms_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumSTIcms_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumSTIcms_api)
                    Else
                        where = New JoinCondition(ColumnNames.NumSTIcms_api, _AplicacaoProdInsumo.Parameters.NumSTIcms_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTIpi_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumSTIpi_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumSTIpi_api)
                    Else
                        where = New JoinCondition(ColumnNames.NumSTIpi_api, _AplicacaoProdInsumo.Parameters.NumSTIpi_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditaIPI_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CreditaIPI_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.CreditaIPI_api)
                    Else
                        where = New JoinCondition(ColumnNames.CreditaIPI_api, _AplicacaoProdInsumo.Parameters.CreditaIPI_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitaIPI_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DebitaIPI_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DebitaIPI_api)
                    Else
                        where = New JoinCondition(ColumnNames.DebitaIPI_api, _AplicacaoProdInsumo.Parameters.DebitaIPI_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNatOper_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodNatOper_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.CodNatOper_api)
                    Else
                        where = New JoinCondition(ColumnNames.CodNatOper_api, _AplicacaoProdInsumo.Parameters.CodNatOper_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaturezaCredito_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NaturezaCredito_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NaturezaCredito_api)
                    Else
                        where = New JoinCondition(ColumnNames.NaturezaCredito_api, _AplicacaoProdInsumo.Parameters.NaturezaCredito_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCredito_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCredito_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.TipoCredito_api)
                    Else
                        where = New JoinCondition(ColumnNames.TipoCredito_api, _AplicacaoProdInsumo.Parameters.TipoCredito_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadeBaseICMS_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ModalidadeBaseICMS_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.ModalidadeBaseICMS_api)
                    Else
                        where = New JoinCondition(ColumnNames.ModalidadeBaseICMS_api, _AplicacaoProdInsumo.Parameters.ModalidadeBaseICMS_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadeBaseICMSST_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ModalidadeBaseICMSST_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.ModalidadeBaseICMSST_api)
                    Else
                        where = New JoinCondition(ColumnNames.ModalidadeBaseICMSST_api, _AplicacaoProdInsumo.Parameters.ModalidadeBaseICMSST_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoDesoneracaoICMS_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MotivoDesoneracaoICMS_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.MotivoDesoneracaoICMS_api)
                    Else
                        where = New JoinCondition(ColumnNames.MotivoDesoneracaoICMS_api, _AplicacaoProdInsumo.Parameters.MotivoDesoneracaoICMS_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.AtInat_api)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_api, _AplicacaoProdInsumo.Parameters.AtInat_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UsrCad_api)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_api, _AplicacaoProdInsumo.Parameters.UsrCad_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataCad_api)
                    Else
                        ' Created with the DateTime parameter of DataCad_api.
                        where = New JoinCondition(ColumnNames.DataCad_api, _AplicacaoProdInsumo.Parameters.DataCad_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoPara_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsoPara_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UsoPara_api)
                    Else
                        where = New JoinCondition(ColumnNames.UsoPara_api, _AplicacaoProdInsumo.Parameters.UsoPara_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemProduto_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.OrigemProduto_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.OrigemProduto_api)
                    Else
                        where = New JoinCondition(ColumnNames.OrigemProduto_api, _AplicacaoProdInsumo.Parameters.OrigemProduto_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCSOSN_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCSOSN_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumCSOSN_api)
                    Else
                        where = New JoinCondition(ColumnNames.NumCSOSN_api, _AplicacaoProdInsumo.Parameters.NumCSOSN_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditaICMS_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CreditaICMS_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.CreditaICMS_api)
                    Else
                        where = New JoinCondition(ColumnNames.CreditaICMS_api, _AplicacaoProdInsumo.Parameters.CreditaICMS_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCBSIBS_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumSTCBSIBS_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumSTCBSIBS_api)
                    Else
                        where = New JoinCondition(ColumnNames.NumSTCBSIBS_api, _AplicacaoProdInsumo.Parameters.NumSTCBSIBS_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumClassTrib_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumClassTrib_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumClassTrib_api)
                    Else
                        where = New JoinCondition(ColumnNames.NumClassTrib_api, _AplicacaoProdInsumo.Parameters.NumClassTrib_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoCBS_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcentReducaoCBS_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.PorcentReducaoCBS_api)
                    Else
                        ' Created with the adDouble parameter, precision 18 and scale 15.
                        where = New JoinCondition(ColumnNames.PorcentReducaoCBS_api, _AplicacaoProdInsumo.Parameters.PorcentReducaoCBS_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentReducaoIBS_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcentReducaoIBS_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.PorcentReducaoIBS_api)
                    Else
                        where = New JoinCondition(ColumnNames.PorcentReducaoIBS_api, _AplicacaoProdInsumo.Parameters.PorcentReducaoIBS_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCBSIBSReg_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumSTCBSIBSReg_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumSTCBSIBSReg_api)
                    Else
                        where = New JoinCondition(ColumnNames.NumSTCBSIBSReg_api, _AplicacaoProdInsumo.Parameters.NumSTCBSIBSReg_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumClassTribReg_api() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumClassTribReg_api) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumClassTribReg_api)
                    Else
                        where = New JoinCondition(ColumnNames.NumClassTribReg_api, _AplicacaoProdInsumo.Parameters.NumClassTribReg_api, "", WhereParameter.Operand.Equal, False, Nothing, "AplicacaoProdInsumo")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The join entry whose dictionary every property here reads and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Cached per wrapper. Because TearOff checks the shared dictionary first, a fresh
        ''' wrapper's first read returns the condition an earlier wrapper created.
        ''' </summary>
        Public ReadOnly Property Num_api() As JoinCondition
            Get
                If _Num_api_J Is Nothing Then
                    _Num_api_J = TearOff.Num_api
                End If
                Return _Num_api_J
            End Get
        End Property

        Public ReadOnly Property Tipo_api() As JoinCondition
            Get
                If _Tipo_api_J Is Nothing Then
                    ' First read per wrapper goes to TearOff, which reuses any stored Tipo_api
                    ' condition before creating one.
                    _Tipo_api_J = TearOff.Tipo_api
                End If
                Return _Tipo_api_J
            End Get
        End Property

        Public ReadOnly Property Descr_api() As JoinCondition
            Get
                If _Descr_api_J Is Nothing Then
                    _Descr_api_J = TearOff.Descr_api
                End If
                Return _Descr_api_J
            End Get
        End Property

        Public ReadOnly Property SufixoCFOP_api() As JoinCondition
            Get
                If _SufixoCFOP_api_J Is Nothing Then
                    _SufixoCFOP_api_J = TearOff.SufixoCFOP_api
                End If
                Return _SufixoCFOP_api_J
            End Get
        End Property

        Public ReadOnly Property IpiIncideICMS_api() As JoinCondition
            Get
                If _IpiIncideICMS_api_J Is Nothing Then
                    _IpiIncideICMS_api_J = TearOff.IpiIncideICMS_api
                End If
                Return _IpiIncideICMS_api_J
            End Get
        End Property

        Public ReadOnly Property NumSTIcms_api() As JoinCondition
            Get
                If _NumSTIcms_api_J Is Nothing Then
                    _NumSTIcms_api_J = TearOff.NumSTIcms_api
                End If
                Return _NumSTIcms_api_J
            End Get
        End Property

        Public ReadOnly Property NumSTIpi_api() As JoinCondition
            Get
                If _NumSTIpi_api_J Is Nothing Then
                    _NumSTIpi_api_J = TearOff.NumSTIpi_api
                End If
                Return _NumSTIpi_api_J
            End Get
        End Property

        Public ReadOnly Property CreditaIPI_api() As JoinCondition
            Get
                If _CreditaIPI_api_J Is Nothing Then
                    _CreditaIPI_api_J = TearOff.CreditaIPI_api
                End If
                Return _CreditaIPI_api_J
            End Get
        End Property

        Public ReadOnly Property DebitaIPI_api() As JoinCondition
            Get
                If _DebitaIPI_api_J Is Nothing Then
                    _DebitaIPI_api_J = TearOff.DebitaIPI_api
                End If
                Return _DebitaIPI_api_J
            End Get
        End Property

        Public ReadOnly Property CodNatOper_api() As JoinCondition
            Get
                If _CodNatOper_api_J Is Nothing Then
                    _CodNatOper_api_J = TearOff.CodNatOper_api
                End If
                Return _CodNatOper_api_J
            End Get
        End Property

        Public ReadOnly Property NaturezaCredito_api() As JoinCondition
            Get
                If _NaturezaCredito_api_J Is Nothing Then
                    _NaturezaCredito_api_J = TearOff.NaturezaCredito_api
                End If
                Return _NaturezaCredito_api_J
            End Get
        End Property

        Public ReadOnly Property TipoCredito_api() As JoinCondition
            Get
                If _TipoCredito_api_J Is Nothing Then
                    _TipoCredito_api_J = TearOff.TipoCredito_api
                End If
                Return _TipoCredito_api_J
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMS_api() As JoinCondition
            Get
                If _ModalidadeBaseICMS_api_J Is Nothing Then
                    _ModalidadeBaseICMS_api_J = TearOff.ModalidadeBaseICMS_api
                End If
                Return _ModalidadeBaseICMS_api_J
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMSST_api() As JoinCondition
            Get
                If _ModalidadeBaseICMSST_api_J Is Nothing Then
                    _ModalidadeBaseICMSST_api_J = TearOff.ModalidadeBaseICMSST_api
                End If
                Return _ModalidadeBaseICMSST_api_J
            End Get
        End Property

        Public ReadOnly Property MotivoDesoneracaoICMS_api() As JoinCondition
            Get
                If _MotivoDesoneracaoICMS_api_J Is Nothing Then
                    _MotivoDesoneracaoICMS_api_J = TearOff.MotivoDesoneracaoICMS_api
                End If
                Return _MotivoDesoneracaoICMS_api_J
            End Get
        End Property

        Public ReadOnly Property AtInat_api() As JoinCondition
            Get
                If _AtInat_api_J Is Nothing Then
                    _AtInat_api_J = TearOff.AtInat_api
                End If
                Return _AtInat_api_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_api() As JoinCondition
            Get
                If _UsrCad_api_J Is Nothing Then
                    _UsrCad_api_J = TearOff.UsrCad_api
                End If
                Return _UsrCad_api_J
            End Get
        End Property

        Public ReadOnly Property DataCad_api() As JoinCondition
            Get
                If _DataCad_api_J Is Nothing Then
                    _DataCad_api_J = TearOff.DataCad_api
                End If
                Return _DataCad_api_J
            End Get
        End Property

        Public ReadOnly Property UsoPara_api() As JoinCondition
            Get
                If _UsoPara_api_J Is Nothing Then
                    _UsoPara_api_J = TearOff.UsoPara_api
                End If
                Return _UsoPara_api_J
            End Get
        End Property

        Public ReadOnly Property OrigemProduto_api() As JoinCondition
            Get
                If _OrigemProduto_api_J Is Nothing Then
                    _OrigemProduto_api_J = TearOff.OrigemProduto_api
                End If
                Return _OrigemProduto_api_J
            End Get
        End Property

        Public ReadOnly Property NumCSOSN_api() As JoinCondition
            Get
                If _NumCSOSN_api_J Is Nothing Then
                    _NumCSOSN_api_J = TearOff.NumCSOSN_api
                End If
                Return _NumCSOSN_api_J
            End Get
        End Property

        Public ReadOnly Property CreditaICMS_api() As JoinCondition
            Get
                If _CreditaICMS_api_J Is Nothing Then
                    _CreditaICMS_api_J = TearOff.CreditaICMS_api
                End If
                Return _CreditaICMS_api_J
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBS_api() As JoinCondition
            Get
                If _NumSTCBSIBS_api_J Is Nothing Then
                    _NumSTCBSIBS_api_J = TearOff.NumSTCBSIBS_api
                End If
                Return _NumSTCBSIBS_api_J
            End Get
        End Property

        Public ReadOnly Property NumClassTrib_api() As JoinCondition
            Get
                If _NumClassTrib_api_J Is Nothing Then
                    _NumClassTrib_api_J = TearOff.NumClassTrib_api
                End If
                Return _NumClassTrib_api_J
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoCBS_api() As JoinCondition
            Get
                If _PorcentReducaoCBS_api_J Is Nothing Then
                    _PorcentReducaoCBS_api_J = TearOff.PorcentReducaoCBS_api
                End If
                Return _PorcentReducaoCBS_api_J
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_api() As JoinCondition
            Get
                If _PorcentReducaoIBS_api_J Is Nothing Then
                    _PorcentReducaoIBS_api_J = TearOff.PorcentReducaoIBS_api
                End If
                Return _PorcentReducaoIBS_api_J
            End Get
        End Property

        Public ReadOnly Property NumSTCBSIBSReg_api() As JoinCondition
            Get
                If _NumSTCBSIBSReg_api_J Is Nothing Then
                    _NumSTCBSIBSReg_api_J = TearOff.NumSTCBSIBSReg_api
                End If
                Return _NumSTCBSIBSReg_api_J
            End Get
        End Property

        Public ReadOnly Property NumClassTribReg_api() As JoinCondition
            Get
                If _NumClassTribReg_api_J Is Nothing Then
                    ' The last cached join column. The cache is cleared only by
                    ' ClearJoinConditions on this same wrapper.
                    _NumClassTribReg_api_J = TearOff.NumClassTribReg_api
                End If
                Return _NumClassTribReg_api_J
            End Get
        End Property


    End Class
    ''' <summary>
    ''' The join list for this entity, indexed by the alias of the joined table.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before
        ''' use. Each read builds a new JoinClause over the same JoinParameter, so cached fields
        ''' are not shared between reads. The conditions still are, because TearOff looks them
        ''' up in the shared dictionary.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first so that an unknown alias gives Nothing rather than
                ' reaching the base indexer.
                If Me.Contains(JoinedAlias) Then
                    ' A wrapper is built on each read. Keep the returned JoinClause when several
                    ' columns should share its caches.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class
#End Region


    ''' <summary>
    ''' The only check is for required values. Insert, Alter and AddNew all call this first, so
    ''' a rule added here applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAplicacaoProdInsumoInfo As AplicacaoProdInsumoInfo)
        ' The bare Throw below rethrows the original exception, so callers receive the
        ' ExceptionValoresInvalidos from ValidaDadosNotNull as it was raised.
        Try
            Me.ValidaDadosNotNull(objAplicacaoProdInsumoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Num_api As Int16)

    End Sub
    ''' <summary>
    ''' Collects every failing column before throwing, so one exception reports them all.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAplicacaoProdInsumoInfo As AplicacaoProdInsumoInfo)
        ' Collects the names of failing columns, each followed by a comma.
        Dim ERRO As String = ""
        Try
            ' If the info itself is Nothing, this first member access raises a
            ' NullReferenceException before any column is checked, and the Catch below rethrows
            ' it.
            If objAplicacaoProdInsumoInfo.Descr_api Is Nothing Then
                ERRO &= "Descr_api,"
            End If
            If objAplicacaoProdInsumoInfo.UsrCad_api Is Nothing Then
                ' A separate If for each column, so a failure here does not stop the DataCad_api
                ' check from running.
                ERRO &= "UsrCad_api,"
            End If
            ' DataCad_api is reported when its value equals this literal.
            If objAplicacaoProdInsumoInfo.DataCad_api = "#12:00:00 AM#" Then
                ERRO &= "DataCad_api,"
            End If
            ' With Descr_api and UsrCad_api both missing, the list reads
            ' "Descr_api,UsrCad_api,". The trailing comma is kept. Nothing is thrown when
            ' every check passes.
            If ERRO <> "" Then
                ' The first argument is empty and the second carries the list, such as
                ' "UsrCad_api," when only UsrCad_api is missing.
                Throw New ExceptionValoresInvalidos("", ERRO)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region " AddNew / Insert / Update / Delete "
    ''' <summary>
    ''' Puts the info's values into the entity's row without writing to the database. If the key
    ''' is already among the loaded rows, that row is reused and overwritten instead of a
    ''' duplicate row being added. Validation runs first, so a missing Descr_api, UsrCad_api or
    ''' DataCad_api stops the call before any row is touched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAplicacaoProdInsumoInfo As AplicacaoProdInsumoInfo)
        Try
            ' Throws before any cursor move, so on failure the recordset position is as the caller
            ' left it.
            Me.ValidaDados(objAplicacaoProdInsumoInfo)
            ' Only searches when rows are loaded. With an empty set there is nothing to match,
            ' so a new row is always added.
            If Not MyBase.RowCount = 0 Then
                ' The search gets the caller's full info. Delete, by contrast, builds a key-only
                ' info for its search.
                MyBase.FindByPrimaryKey(objAplicacaoProdInsumoInfo)
                ' EOF after the search means the key was not found among the loaded rows.
                ' Otherwise the cursor is on the matching row and the assignments below
                ' overwrite it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' The key is compared only with rows already loaded, never with the table itself.
                MyBase.AddNew()
            End If
            ' Columns assigned directly, with no null check, are always copied from the info.
            ' These are Num_api, Tipo_api, Descr_api, IpiIncideICMS_api, CreditaIPI_api,
            ' DebitaIPI_api, AtInat_api, UsrCad_api, DataCad_api, UsoPara_api, CreditaICMS_api
            ' and both PorcentReducao columns. The other columns are copied only when the info
            ' holds a value and are set to null otherwise.
            Me.Num_api = objAplicacaoProdInsumoInfo.Num_api
            Me.Tipo_api = objAplicacaoProdInsumoInfo.Tipo_api
            ' Descr_api has passed validation, so it is not Nothing here.
            Me.Descr_api = objAplicacaoProdInsumoInfo.Descr_api
            ' The null test is made on the info object, not on the entity. A null in the info
            ' therefore clears any value the reused row held before.
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.SufixoCFOP_api) Then
                ' SetColumnNull is given the info's column name, which must equal the entity's
                ' constant for the right column to be cleared.
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.SufixoCFOP_api)
            Else
                Me.SufixoCFOP_api = objAplicacaoProdInsumoInfo.SufixoCFOP_api
            End If
            Me.IpiIncideICMS_api = objAplicacaoProdInsumoInfo.IpiIncideICMS_api
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumSTIcms_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumSTIcms_api)
            Else
                Me.NumSTIcms_api = objAplicacaoProdInsumoInfo.NumSTIcms_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumSTIpi_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumSTIpi_api)
            Else
                Me.NumSTIpi_api = objAplicacaoProdInsumoInfo.NumSTIpi_api
            End If
            Me.CreditaIPI_api = objAplicacaoProdInsumoInfo.CreditaIPI_api
            Me.DebitaIPI_api = objAplicacaoProdInsumoInfo.DebitaIPI_api
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.CodNatOper_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.CodNatOper_api)
            Else
                Me.CodNatOper_api = objAplicacaoProdInsumoInfo.CodNatOper_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NaturezaCredito_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NaturezaCredito_api)
            Else
                Me.NaturezaCredito_api = objAplicacaoProdInsumoInfo.NaturezaCredito_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.TipoCredito_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.TipoCredito_api)
            Else
                Me.TipoCredito_api = objAplicacaoProdInsumoInfo.TipoCredito_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.ModalidadeBaseICMS_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.ModalidadeBaseICMS_api)
            Else
                Me.ModalidadeBaseICMS_api = objAplicacaoProdInsumoInfo.ModalidadeBaseICMS_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.ModalidadeBaseICMSST_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.ModalidadeBaseICMSST_api)
            Else
                Me.ModalidadeBaseICMSST_api = objAplicacaoProdInsumoInfo.ModalidadeBaseICMSST_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.MotivoDesoneracaoICMS_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.MotivoDesoneracaoICMS_api)
            Else
                Me.MotivoDesoneracaoICMS_api = objAplicacaoProdInsumoInfo.MotivoDesoneracaoICMS_api
            End If
            Me.AtInat_api = objAplicacaoProdInsumoInfo.AtInat_api
            ' UsrCad_api and DataCad_api have both passed ValidaDadosNotNull before these
            ' assignments.
            Me.UsrCad_api = objAplicacaoProdInsumoInfo.UsrCad_api
            Me.DataCad_api = objAplicacaoProdInsumoInfo.DataCad_api
            Me.UsoPara_api = objAplicacaoProdInsumoInfo.UsoPara_api
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.OrigemProduto_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.OrigemProduto_api)
            Else
                Me.OrigemProduto_api = objAplicacaoProdInsumoInfo.OrigemProduto_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumCSOSN_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumCSOSN_api)
            Else
                Me.NumCSOSN_api = objAplicacaoProdInsumoInfo.NumCSOSN_api
            End If
            Me.CreditaICMS_api = objAplicacaoProdInsumoInfo.CreditaICMS_api
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumSTCBSIBS_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumSTCBSIBS_api)
            Else
                Me.NumSTCBSIBS_api = objAplicacaoProdInsumoInfo.NumSTCBSIBS_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumClassTrib_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumClassTrib_api)
            Else
                Me.NumClassTrib_api = objAplicacaoProdInsumoInfo.NumClassTrib_api
            End If
            ' Both reduction percentages are copied with no null test, so the row always gets
            ' the info's value, even if the info left it unset.
            Me.PorcentReducaoCBS_api = objAplicacaoProdInsumoInfo.PorcentReducaoCBS_api
            Me.PorcentReducaoIBS_api = objAplicacaoProdInsumoInfo.PorcentReducaoIBS_api
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumSTCBSIBSReg_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumSTCBSIBSReg_api)
            Else
                Me.NumSTCBSIBSReg_api = objAplicacaoProdInsumoInfo.NumSTCBSIBSReg_api
            End If
            If objAplicacaoProdInsumoInfo.IsColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumClassTribReg_api) Then
                MyBase.SetColumnNull(objAplicacaoProdInsumoInfo.ColumnNames.NumClassTribReg_api)
            Else
                Me.NumClassTribReg_api = objAplicacaoProdInsumoInfo.NumClassTribReg_api
            End If


        Catch ex As Exception
            ' Rethrown unchanged. If the failure comes after MyBase.AddNew, the partly filled row
            ' stays in the recordset, because nothing here removes it.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a missing required value stops the call
    ''' before anything is sent to the table.
    ''' </summary>
    Public Sub Insert(ByVal objAplicacaoProdInsumoInfo As AplicacaoProdInsumoInfo)
        Try
            Me.ValidaDados(objAplicacaoProdInsumoInfo)
            ' The info goes on as it was passed in. Validation only reads it.
            MyBase.Insert(objAplicacaoProdInsumoInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so
            ' callers see the failure from the validation or the base class unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validated in the same way as Insert before the base update runs.
    ''' </summary>
    Public Sub Alter(ByVal objAplicacaoProdInsumoInfo As AplicacaoProdInsumoInfo)
        Try
            ' The same three required values are checked as for Insert and AddNew.
            Me.ValidaDados(objAplicacaoProdInsumoInfo)
            MyBase.Alter(objAplicacaoProdInsumoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that holds only the key and passes it to the info overload. That overload
    ''' does both the database delete and the local removal.
    ''' </summary>
    Public Sub Delete(ByVal Num_api As Int16)
        Try
            Me.ValidaDELETE(Num_api)
            ' A fresh info holding only the key. Its other fields keep the values of a new
            ' AplicacaoProdInsumoInfo.
            Dim info As New AplicacaoProdInsumoInfo
            info.Num_api = Num_api
            ' Calls the info overload, which runs ValidaDELETE a second time for the same key.
            Me.Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first. Then, if rows are loaded, it removes the same key from
    ''' the local recordset so the in-memory list matches the table. When nothing is loaded,
    ''' only the database delete happens.
    ''' </summary>
    Public Sub Delete(ByVal objAplicacaoProdInsumoInfo As AplicacaoProdInsumoInfo)
        Dim objAplicacaoProdInsumo As New AplicacaoProdInsumo
        Try
            Me.ValidaDELETE(objAplicacaoProdInsumoInfo.Num_api)
            ' The database delete runs before the local search, so if it throws, the local
            ' recordset is left untouched.
            MyBase.Delete(objAplicacaoProdInsumoInfo)
            If Not MyBase.RowCount = 0 Then
                ' The key search can change the current position and filter. They are saved
                ' here and restored below, so the caller's cursor is where it was before the
                ' delete.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key is used for the search, so the other
                ' fields of the caller's info play no part in finding the row.
                Dim Key As New AplicacaoProdInsumoInfo
                Key.Num_api = objAplicacaoProdInsumoInfo.Num_api
                ' FindByPrimaryKey moves the cursor, which is why the position and filter were
                ' saved just before.
                MyBase.FindByPrimaryKey(Key)
                ' If the key is not among the loaded rows, nothing is removed locally. The
                ' database delete above has already run either way.
                If Not Me.DefaultView.EOF Then
                    ' Only the current row is removed and accepted, so other pending changes
                    ' in the recordset are left as they were.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restored even when no local row matched, because the search above has
                ' already run.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " GetInfoData "
    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where BOF or EOF is set,
    ''' nothing is copied and every field keeps the value a new AplicacaoProdInsumoInfo starts with.
    ''' </summary>
    Public Function GetInfoData() As AplicacaoProdInsumoInfo
        Dim ApisInfo As New AplicacaoProdInsumoInfo
        ' A row is read only when the cursor is at neither end, which rules out the empty set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Num_api, Tipo_api and Descr_api are copied without null tests, so those columns are
            ' read through the typed getters whatever they hold.
            ApisInfo.Num_api = Me.Num_api
            ApisInfo.Tipo_api = Me.Tipo_api
            ApisInfo.Descr_api = Me.Descr_api
            ' For a nullable column that is null in the row, the info field is not assigned.
            ' It keeps the default of a new info, so the info cannot show the difference
            ' between null and that default unless the caller checks it another way.
            If Not MyBase.IsColumnNull(ColumnNames.SufixoCFOP_api) Then
                ApisInfo.SufixoCFOP_api = Me.SufixoCFOP_api
            End If
            ApisInfo.IpiIncideICMS_api = Me.IpiIncideICMS_api
            If Not MyBase.IsColumnNull(ColumnNames.NumSTIcms_api) Then
                ApisInfo.NumSTIcms_api = Me.NumSTIcms_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NumSTIpi_api) Then
                ApisInfo.NumSTIpi_api = Me.NumSTIpi_api
            End If
            ApisInfo.CreditaIPI_api = Me.CreditaIPI_api
            ApisInfo.DebitaIPI_api = Me.DebitaIPI_api
            If Not MyBase.IsColumnNull(ColumnNames.CodNatOper_api) Then
                ApisInfo.CodNatOper_api = Me.CodNatOper_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NaturezaCredito_api) Then
                ApisInfo.NaturezaCredito_api = Me.NaturezaCredito_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.TipoCredito_api) Then
                ApisInfo.TipoCredito_api = Me.TipoCredito_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ModalidadeBaseICMS_api) Then
                ApisInfo.ModalidadeBaseICMS_api = Me.ModalidadeBaseICMS_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ModalidadeBaseICMSST_api) Then
                ApisInfo.ModalidadeBaseICMSST_api = Me.ModalidadeBaseICMSST_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.MotivoDesoneracaoICMS_api) Then
                ApisInfo.MotivoDesoneracaoICMS_api = Me.MotivoDesoneracaoICMS_api
            End If
            ApisInfo.AtInat_api = Me.AtInat_api
            ' UsrCad_api and DataCad_api are the required columns, and they are copied without a
            ' null test.
            ApisInfo.UsrCad_api = Me.UsrCad_api
            ApisInfo.DataCad_api = Me.DataCad_api
            ApisInfo.UsoPara_api = Me.UsoPara_api
            If Not MyBase.IsColumnNull(ColumnNames.OrigemProduto_api) Then
                ApisInfo.OrigemProduto_api = Me.OrigemProduto_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NumCSOSN_api) Then
                ApisInfo.NumCSOSN_api = Me.NumCSOSN_api
            End If
            ApisInfo.CreditaICMS_api = Me.CreditaICMS_api
            If Not MyBase.IsColumnNull(ColumnNames.NumSTCBSIBS_api) Then
                ApisInfo.NumSTCBSIBS_api = Me.NumSTCBSIBS_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NumClassTrib_api) Then
                ApisInfo.NumClassTrib_api = Me.NumClassTrib_api
            End If
            ' The reduction percentages are read with no null test, unlike the nullable
            ' integer and text columns above.
            ApisInfo.PorcentReducaoCBS_api = Me.PorcentReducaoCBS_api
            ApisInfo.PorcentReducaoIBS_api = Me.PorcentReducaoIBS_api
            If Not MyBase.IsColumnNull(ColumnNames.NumSTCBSIBSReg_api) Then
                ApisInfo.NumSTCBSIBSReg_api = Me.NumSTCBSIBSReg_api
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NumClassTribReg_api) Then
                ApisInfo.NumClassTribReg_api = Me.NumClassTribReg_api
            End If
        End If
        ' A new object on every call. The entity keeps no reference to it, so changing the info
        ' leaves the row unchanged.
        Return ApisInfo
    End Function
#End Region


End Class
