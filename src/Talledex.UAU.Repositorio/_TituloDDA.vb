' Maps the TituloDDA table onto an entity class built on SqlClientEntity. Typed and string
' accessors read and write the current row through GetField, and nested builders add where,
' aggregate and join conditions to the entity's Query. Every statement is built from QuerySource
' and from the factories in Parameters. The insert and update commands depend on CreateParameters
' appending those parameters in one fixed order, with Id_tdda last. The AddNew, Insert, Alter and
' Delete overloads that take an info object run the ValidaDados or ValidaDELETE hooks before
' calling the base class, and GetInfoData copies the current row back out. The info class with the
' same fifteen columns keeps one null flag per column in an array indexed by GetOrdinal.
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports System.Data
Imports System.Text
Imports UAUADODB


#Region "TituloDDA"
''' <summary>
''' Encapsulates the 'TituloDDA' table
''' </summary>
Public MustInherit Class _TituloDDA
    Inherits SqlClientEntity

#Region "Initialize"

    ''' <summary>
    ''' The class is MustInherit, so this runs when a concrete subclass is created. LoadAll,
    ''' LoadByPrimaryKey, the insert and delete commands and the where tearoffs all read
    ''' Me.QuerySource, so each of them depends on this assignment having run first.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table in every statement, where condition and aggregate this
        ' class builds, so changing it retargets all of them.
        Me.QuerySource = "TituloDDA"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class. It copies no values and does not run ValidaDados;
    ''' the overload that takes an info object does both.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row with no filter. parms is Nothing because the statement has no markers.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' A Nothing dictionary is enough here because the statement below contains no "?" marker
        ' that would need a value.
        Dim parms As ListDictionary = Nothing
        ' No CriaDeclaracaoParametros prefix is added, because there is nothing to declare. The
        ' table name is concatenated without brackets, unlike the key lookup below. The Boolean is
        ' whatever LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads only the row whose Id_tdda equals the argument and returns LoadFromSql's result
    ''' unchanged. The text is built in this order: the CriaDeclaracaoParametros prefix, the
    ''' SELECT, then the key condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_tdda As Int32) As Boolean

        ' A ListDictionary keyed by the Parameter object. The same instance is used twice below:
        ' once to build the prefix and once as the values for LoadFromSql.
        Dim arrWherePart As New ListDictionary()
        Dim strSqlCommand As String = ""
        Dim strWherePart As String

        ' The key is the Parameter object and the value is the Id to match. The same
        ' dictionary goes to LoadFromSql, which is how the value reaches that parameter.
        arrWherePart.Add(_TituloDDA.Parameters.Id_tdda, Id_tdda)

        ' The key was added to the dictionary before this call, so whatever prefix is built here
        ' can see the Id_tdda parameter. Reversing the two steps would build the prefix from an
        ' empty dictionary.
        strSqlCommand = UAUADODBUtil.CriaDeclaracaoParametros(arrWherePart)

        ' The table name is bracketed and the text ends with " WHERE ", so the key condition can
        ' be appended as it stands. For QuerySource "TituloDDA" the text now ends with "SELECT *
        ' FROM [TituloDDA] WHERE ".
        strSqlCommand += "SELECT * FROM [" + Me.QuerySource + "] WHERE "

        ' GetWherePrimaryKey is inherited. The key columns it works from come from
        ' GetPrimaryKeyFields below, which names only Id_tdda.
        strWherePart = Me.GetWherePrimaryKey

        strSqlCommand += strWherePart


        ' arrWherePart goes in as the parameter values, so the Id passed to this method reaches
        ' the statement together with its text.
        Return MyBase.LoadFromSql(strSqlCommand, arrWherePart, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "ColumnNames"


    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call to that method and
    ''' then holds one wrapper for the life of this entity.
    ''' </summary>
    Dim atd As TituloDDAColumnNames

    ''' <summary>
    ''' Creates the wrapper on the first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As TituloDDAColumnNames
        ' On later calls the field is already set, so every caller of ColumnNamesCOM on this
        ' entity gets the same wrapper object.
        If atd Is Nothing Then
            atd = New TituloDDAColumnNames
        End If
        Return atd
    End Function

    ''' <summary>
    ''' COM-visible instance wrapper with the same names as ColumnNames, since COM clients
    ''' cannot reach shared constants.
    ''' </summary>
    <ComClass()> _
    Public Class TituloDDAColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant instead of its own literal, so
        ''' the COM names cannot drift from the names the builders use. A new column needs a
        ''' constant in ColumnNames and a property here.
        ''' </summary>
        Public ReadOnly Property Id_tdda() As String
            Get
                Return ColumnNames.Id_tdda
            End Get
        End Property

        ''' <summary>
        ''' Returns the same text as the constant; the wrapper adds no prefix or brackets.
        ''' </summary>
        Public ReadOnly Property IdDda_tdda() As String
            Get
                Return ColumnNames.IdDda_tdda
            End Get
        End Property

        Public ReadOnly Property CpfCnpj_tdda() As String
            Get
                Return ColumnNames.CpfCnpj_tdda
            End Get
        End Property

        Public ReadOnly Property CodPes_tdda() As String
            Get
                Return ColumnNames.CodPes_tdda
            End Get
        End Property

        ''' <summary>
        ''' Status_tdda is a SmallInt column on the database side, but the name returned here is the
        ''' same plain string as for every other column.
        ''' </summary>
        Public ReadOnly Property Status_tdda() As String
            Get
                Return ColumnNames.Status_tdda
            End Get
        End Property

        Public ReadOnly Property Valor_tdda() As String
            Get
                Return ColumnNames.Valor_tdda
            End Get
        End Property

        Public ReadOnly Property DtVencimento_tdda() As String
            Get
                Return ColumnNames.DtVencimento_tdda
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_tdda() As String
            Get
                Return ColumnNames.CodigoBarra_tdda
            End Get
        End Property

        Public ReadOnly Property NossoNumero_tdda() As String
            Get
                Return ColumnNames.NossoNumero_tdda
            End Get
        End Property

        Public ReadOnly Property Mensagem_tdda() As String
            Get
                Return ColumnNames.Mensagem_tdda
            End Get
        End Property

        Public ReadOnly Property Mensagem2_tdda() As String
            Get
                Return ColumnNames.Mensagem2_tdda
            End Get
        End Property

        Public ReadOnly Property CodigoProtesto_tdda() As String
            Get
                Return ColumnNames.CodigoProtesto_tdda
            End Get
        End Property

        Public ReadOnly Property DiasProtesto_tdda() As String
            Get
                Return ColumnNames.DiasProtesto_tdda
            End Get
        End Property

        Public ReadOnly Property DtLimitePgto_tdda() As String
            Get
                Return ColumnNames.DtLimitePgto_tdda
            End Get
        End Property

        ''' <summary>
        ''' Last of fifteen properties, one for each constant in ColumnNames.
        ''' </summary>
        Public ReadOnly Property NomeFornecedor_tdda() As String
            Get
                Return ColumnNames.NomeFornecedor_tdda
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the database column names. GetField, the where, aggregate and join
    ''' builders, and the key overrides all find columns by these strings. A rename must also
    ''' change the literals in GetPrimaryKeyFields, GetIdentityField and GetInfoData, and the
    ''' names in TituloDDAInfo.GetOrdinal.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' The key and identity column. GetPrimaryKeyFields and GetIdentityField both name it, and
        ''' it is the only column the INSERT leaves out of its column list.
        ''' </summary>
        Public Const Id_tdda As String = "Id_tdda"
        ''' <summary>
        ''' Each constant's value equals its own name, so ColumnNames.X and "X" are interchangeable.
        ''' The literals elsewhere in this class depend on that.
        ''' </summary>
        Public Const IdDda_tdda As String = "IdDda_tdda"
        Public Const CpfCnpj_tdda As String = "CpfCnpj_tdda"
        Public Const CodPes_tdda As String = "CodPes_tdda"
        Public Const Status_tdda As String = "Status_tdda"
        Public Const Valor_tdda As String = "Valor_tdda"
        Public Const DtVencimento_tdda As String = "DtVencimento_tdda"
        Public Const CodigoBarra_tdda As String = "CodigoBarra_tdda"
        Public Const NossoNumero_tdda As String = "NossoNumero_tdda"
        Public Const Mensagem_tdda As String = "Mensagem_tdda"
        Public Const Mensagem2_tdda As String = "Mensagem2_tdda"
        Public Const CodigoProtesto_tdda As String = "CodigoProtesto_tdda"
        Public Const DiasProtesto_tdda As String = "DiasProtesto_tdda"
        Public Const DtLimitePgto_tdda As String = "DtLimitePgto_tdda"
        ''' <summary>
        ''' The order of these constants has no effect on binding. The order that pairs values with
        ''' "?" markers is the Append order in CreateParameters.
        ''' </summary>
        Public Const NomeFornecedor_tdda As String = "NomeFornecedor_tdda"

    End Class

#End Region

#Region "Properties"


    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, so code that needs one parameter
    ''' object across several steps must keep the returned reference. Each name is "@" followed
    ''' by the exact column name; the insert and join code strip the "@" to recover the column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters


        ''' <summary>
        ''' The integer and date parameters pass 0 as the size; only the VarChar ones carry a
        ''' length. Each read builds a new Parameter, so two reads of Id_tdda give two distinct
        ''' objects with the same name.
        ''' </summary>
        Public Shared ReadOnly Property Id_tdda() As UAUADODB.Parameter
            Get
                ' The name "@Id_tdda" is what GetInsertCommand compares against to leave the
                ' identity out of the column list, and what it uses to look the parameter up in
                ' the command.
                Return UAUADODBUtil.CriaADODBAParameter("@Id_tdda", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int, like Id_tdda and CodPes_tdda, and paired with the Int32 property IdDda_tdda.
        ''' </summary>
        Public Shared ReadOnly Property IdDda_tdda() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IdDda_tdda", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CpfCnpj_tdda() As UAUADODB.Parameter
            Get
                ' VarChar lengths: CpfCnpj 20, CodigoBarra 54, NossoNumero 30, both Mensagem
                ' columns 100, CodigoProtesto 15, NomeFornecedor 150.
                Return UAUADODBUtil.CriaADODBAParameter("@CpfCnpj_tdda", SqlDbType.VarChar, 20)
            End Get
        End Property

        ''' <summary>
        ''' Int with size 0, paired with the Int32 property CodPes_tdda.
        ''' </summary>
        Public Shared ReadOnly Property CodPes_tdda() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_tdda", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_tdda() As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767, the same range as the Int16 property.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_tdda", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_tdda() As UAUADODB.Parameter
            Get
                ' Declared with the ADO adDouble type and 18, 2, unlike the SqlDbType used for
                ' the other columns. The property side is Double.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_tdda", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with size 0. It is one of the two date columns, both mapped to DateTime
        ''' properties.
        ''' </summary>
        Public Shared ReadOnly Property DtVencimento_tdda() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtVencimento_tdda", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoBarra_tdda() As UAUADODB.Parameter
            Get
                ' 54 is the declared length for this column. Nothing on the property side trims or
                ' checks a value against it.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoBarra_tdda", SqlDbType.VarChar, 54)
            End Get
        End Property

        Public Shared ReadOnly Property NossoNumero_tdda() As UAUADODB.Parameter
            Get
                ' VarChar 30 for NossoNumero_tdda.
                Return UAUADODBUtil.CriaADODBAParameter("@NossoNumero_tdda", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Mensagem_tdda() As UAUADODB.Parameter
            Get
                ' Mensagem_tdda and Mensagem2_tdda share the length 100.
                Return UAUADODBUtil.CriaADODBAParameter("@Mensagem_tdda", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Mensagem2_tdda() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Mensagem2_tdda", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoProtesto_tdda() As UAUADODB.Parameter
            Get
                ' VarChar 15 for CodigoProtesto_tdda.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoProtesto_tdda", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property DiasProtesto_tdda() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255, the same range as the Byte property.
                Return UAUADODBUtil.CriaADODBAParameter("@DiasProtesto_tdda", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtLimitePgto_tdda() As UAUADODB.Parameter
            Get
                ' DateTime with size 0, the same declaration as DtVencimento_tdda.
                Return UAUADODBUtil.CriaADODBAParameter("@DtLimitePgto_tdda", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NomeFornecedor_tdda() As UAUADODB.Parameter
            Get
                ' 150 is the largest length among these parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@NomeFornecedor_tdda", SqlDbType.VarChar, 150)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One Field slot per column, passed to GetField together with the column name on every
    ''' read and write.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Every slot starts as Nothing when MyFields is created. The slot and the column name are
        ''' what each typed accessor passes to GetField.
        ''' </summary>
        Public Property Id_tdda As UAUADODB.Field
        Public Property IdDda_tdda As UAUADODB.Field
        Public Property CpfCnpj_tdda As UAUADODB.Field
        Public Property CodPes_tdda As UAUADODB.Field
        Public Property Status_tdda As UAUADODB.Field
        Public Property Valor_tdda As UAUADODB.Field
        Public Property DtVencimento_tdda As UAUADODB.Field
        Public Property CodigoBarra_tdda As UAUADODB.Field
        Public Property NossoNumero_tdda As UAUADODB.Field
        Public Property Mensagem_tdda As UAUADODB.Field
        Public Property Mensagem2_tdda As UAUADODB.Field
        Public Property CodigoProtesto_tdda As UAUADODB.Field
        Public Property DiasProtesto_tdda As UAUADODB.Field
        Public Property DtLimitePgto_tdda As UAUADODB.Field
        Public Property NomeFornecedor_tdda As UAUADODB.Field
    End Class
    ''' <summary>
    ''' One MyFields per entity instance, created together with it, so two entities never share
    ''' field slots.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Typed accessors for the current row. Each goes through GetField with the cached slot and
    ''' the column name, which must match the database column.
    ''' </summary>
    Public Overridable Property Id_tdda As Int32
        Get
            ' Reads the current row, so the value depends on where the cursor stands. Item,
            ' FindByPrimaryKey and the Rewind inside Item all move it.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Id_tdda, ColumnNames.Id_tdda))
        End Get
        Set
            ' Writes into the current row of the loaded set. The parameter built from
            ' Parameters.Id_tdda is what carries this column in the insert and delete commands.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Id_tdda, ColumnNames.Id_tdda), Value)
        End Set
    End Property
    Public Overridable Property IdDda_tdda As Int32
        Get
            ' IdDda_tdda uses the same integer pair as the key but is a plain data column. It is
            ' sent in the INSERT, and AddNew copies it without checking the info's null flag.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.IdDda_tdda, ColumnNames.IdDda_tdda))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.IdDda_tdda, ColumnNames.IdDda_tdda), Value)
        End Set
    End Property
    Public Overridable Property CpfCnpj_tdda As [String]
        Get
            ' String columns go through GetString and SetString. The VarChar length declared in
            ' Parameters (20 for this column) is not applied on this side.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CpfCnpj_tdda, ColumnNames.CpfCnpj_tdda))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CpfCnpj_tdda, ColumnNames.CpfCnpj_tdda), Value)
        End Set
    End Property
    Public Overridable Property CodPes_tdda As Int32
        Get
            ' Integer accessor for CodPes_tdda; AddNew and GetInfoData move it to and from the
            ' info only when its null flag allows.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_tdda, ColumnNames.CodPes_tdda))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_tdda, ColumnNames.CodPes_tdda), Value)
        End Set
    End Property
    Public Overridable Property Status_tdda As Int16
        Get
            ' Int16 here pairs with the SmallInt parameter, so this property holds only -32768 to
            ' 32767.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Status_tdda, ColumnNames.Status_tdda))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.Status_tdda, ColumnNames.Status_tdda), Value)
        End Set
    End Property
    Public Overridable Property Valor_tdda As [Double]
        Get
            ' Double here pairs with the parameter declared as adDouble with 18, 2.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_tdda, ColumnNames.Valor_tdda))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_tdda, ColumnNames.Valor_tdda), Value)
        End Set
    End Property
    Public Overridable Property DtVencimento_tdda As DateTime
        Get
            ' Both date columns use the GetDateTime and SetDateTime pair.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtVencimento_tdda, ColumnNames.DtVencimento_tdda))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtVencimento_tdda, ColumnNames.DtVencimento_tdda), Value)
        End Set
    End Property
    Public Overridable Property CodigoBarra_tdda As [String]
        Get
            ' Read through GetString; its parameter declares VarChar 54.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoBarra_tdda, ColumnNames.CodigoBarra_tdda))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CodigoBarra_tdda, ColumnNames.CodigoBarra_tdda), Value)
        End Set
    End Property
    Public Overridable Property NossoNumero_tdda As [String]
        Get
            ' Same string pair as the other VarChar columns; the parameter length here is 30.
            Return MyBase.GetString(MyBase.GetField(Me.fields.NossoNumero_tdda, ColumnNames.NossoNumero_tdda))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.NossoNumero_tdda, ColumnNames.NossoNumero_tdda), Value)
        End Set
    End Property
    Public Overridable Property Mensagem_tdda As [String]
        Get
            ' Mensagem_tdda and Mensagem2_tdda are separate columns with separate field slots,
            ' though both are declared VarChar 100.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Mensagem_tdda, ColumnNames.Mensagem_tdda))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Mensagem_tdda, ColumnNames.Mensagem_tdda), Value)
        End Set
    End Property
    Public Overridable Property Mensagem2_tdda As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Mensagem2_tdda, ColumnNames.Mensagem2_tdda))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Mensagem2_tdda, ColumnNames.Mensagem2_tdda), Value)
        End Set
    End Property
    Public Overridable Property CodigoProtesto_tdda As [String]
        Get
            ' String accessor for CodigoProtesto_tdda, whose parameter is VarChar 15.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoProtesto_tdda, ColumnNames.CodigoProtesto_tdda))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CodigoProtesto_tdda, ColumnNames.CodigoProtesto_tdda), Value)
        End Set
    End Property
    Public Overridable Property DiasProtesto_tdda As [Byte]
        Get
            ' Byte pairs with the TinyInt parameter, so the property holds only 0 to 255.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.DiasProtesto_tdda, ColumnNames.DiasProtesto_tdda))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.DiasProtesto_tdda, ColumnNames.DiasProtesto_tdda), Value)
        End Set
    End Property
    Public Overridable Property DtLimitePgto_tdda As DateTime
        Get
            ' Date accessor for DtLimitePgto_tdda, the second DateTime column.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtLimitePgto_tdda, ColumnNames.DtLimitePgto_tdda))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtLimitePgto_tdda, ColumnNames.DtLimitePgto_tdda), Value)
        End Set
    End Property
    Public Overridable Property NomeFornecedor_tdda As [String]
        Get
            ' String accessor for NomeFornecedor_tdda, whose parameter is VarChar 150.
            Return MyBase.GetString(MyBase.GetField(Me.fields.NomeFornecedor_tdda, ColumnNames.NomeFornecedor_tdda))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.NomeFornecedor_tdda, ColumnNames.NomeFornecedor_tdda), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ accessors map NULL to String.Empty in both directions: a NULL column reads as "",
    ''' and assigning "" stores NULL.
    ''' </summary>
    Public Overridable Property s_Id_tdda As [String]
        Get
            ' The null test runs before GetField, so a NULL column never reaches
            ' GetIntegerAsString.
            If (Me.IsColumnNull(ColumnNames.Id_tdda)) Then
                Return [String].Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Id_tdda, ColumnNames.Id_tdda))
            End If
        End Get
        Set
            ' In VB, comparing a string with = treats Nothing as equal to String.Empty, so
            ' assigning Nothing also stores NULL. A string of spaces is not empty and goes on to
            ' SetIntegerAsString.
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Id_tdda)
            Else
                ' The text is converted by SetIntegerAsString and then stored through the typed
                ' property, so the write takes the same path as a direct Id_tdda assignment.
                Me.Id_tdda = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_IdDda_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.IdDda_tdda)) Then
                Return [String].Empty
            Else
                ' Same pattern as s_Id_tdda, for IdDda_tdda.
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.IdDda_tdda, ColumnNames.IdDda_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.IdDda_tdda)
            Else
                ' Non-empty text is converted and stored through the Int32 property IdDda_tdda.
                Me.IdDda_tdda = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For string columns this means an empty string cannot be stored through the s_ accessor;
    ''' "" always becomes NULL.
    ''' </summary>
    Public Overridable Property s_CpfCnpj_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.CpfCnpj_tdda)) Then
                Return [String].Empty
            Else
                ' For a non-null column the text comes from GetStringAsString on the current row.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CpfCnpj_tdda, ColumnNames.CpfCnpj_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CpfCnpj_tdda)
            Else
                ' Any non-empty text is stored through CpfCnpj_tdda; no length check against the
                ' 20 in Parameters happens here.
                Me.CpfCnpj_tdda = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodPes_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.CodPes_tdda)) Then
                Return [String].Empty
            Else
                ' Integer text for CodPes_tdda is produced by GetIntegerAsString, as for the key.
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_tdda, ColumnNames.CodPes_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CodPes_tdda)
            Else
                ' Non-empty text is converted and stored through the Int32 property CodPes_tdda.
                Me.CodPes_tdda = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Status_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.Status_tdda)) Then
                Return [String].Empty
            Else
                ' The Int16 value is formatted by GetShortAsString.
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Status_tdda, ColumnNames.Status_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Status_tdda)
            Else
                ' The converted value is assigned to the Int16 property, so it has to fit -32768
                ' to 32767.
                Me.Status_tdda = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Valor_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.Valor_tdda)) Then
                Return [String].Empty
            Else
                ' The text form of the Double comes from GetDoubleAsString.
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_tdda, ColumnNames.Valor_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Valor_tdda)
            Else
                ' Converted by SetDoubleAsString and stored through the Double property
                ' Valor_tdda.
                Me.Valor_tdda = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DtVencimento_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.DtVencimento_tdda)) Then
                Return [String].Empty
            Else
                ' The text form of the date comes from GetDateTimeAsString; a NULL date reads as
                ' "" before that call is reached.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtVencimento_tdda, ColumnNames.DtVencimento_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.DtVencimento_tdda)
            Else
                ' Converted by SetDateTimeAsString and stored through the DateTime property.
                Me.DtVencimento_tdda = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodigoBarra_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.CodigoBarra_tdda)) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoBarra_tdda, ColumnNames.CodigoBarra_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CodigoBarra_tdda)
            Else
                ' The same empty-means-NULL rule as CpfCnpj_tdda: a blank barcode string is stored
                ' as NULL, not as "".
                Me.CodigoBarra_tdda = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NossoNumero_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.NossoNumero_tdda)) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NossoNumero_tdda, ColumnNames.NossoNumero_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.NossoNumero_tdda)
            Else
                ' Non-empty text is stored through NossoNumero_tdda unchanged.
                Me.NossoNumero_tdda = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Mensagem_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.Mensagem_tdda)) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Mensagem_tdda, ColumnNames.Mensagem_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Mensagem_tdda)
            Else
                ' Same string pattern for Mensagem_tdda; "" or Nothing stores NULL.
                Me.Mensagem_tdda = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Mensagem2_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.Mensagem2_tdda)) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Mensagem2_tdda, ColumnNames.Mensagem2_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Mensagem2_tdda)
            Else
                ' Same string pattern for Mensagem2_tdda.
                Me.Mensagem2_tdda = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodigoProtesto_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.CodigoProtesto_tdda)) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoProtesto_tdda, ColumnNames.CodigoProtesto_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CodigoProtesto_tdda)
            Else
                ' Same string pattern for CodigoProtesto_tdda.
                Me.CodigoProtesto_tdda = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DiasProtesto_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.DiasProtesto_tdda)) Then
                Return [String].Empty
            Else
                ' Byte text comes from GetByteAsString.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.DiasProtesto_tdda, ColumnNames.DiasProtesto_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.DiasProtesto_tdda)
            Else
                ' The converted value goes to the Byte property, so it has to fit 0 to 255.
                Me.DiasProtesto_tdda = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DtLimitePgto_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.DtLimitePgto_tdda)) Then
                Return [String].Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtLimitePgto_tdda, ColumnNames.DtLimitePgto_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.DtLimitePgto_tdda)
            Else
                ' Same date pattern as s_DtVencimento_tdda.
                Me.DtLimitePgto_tdda = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NomeFornecedor_tdda As [String]
        Get
            If (Me.IsColumnNull(ColumnNames.NomeFornecedor_tdda)) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NomeFornecedor_tdda, ColumnNames.NomeFornecedor_tdda))
            End If
        End Get
        Set
            If ([String].Empty = Value) Then
                Me.SetColumnNull(ColumnNames.NomeFornecedor_tdda)
            Else
                ' Last s_ accessor. There is one for each of the fifteen columns, and all follow
                ' the same NULL-to-"" rule.
                Me.NomeFornecedor_tdda = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each column property registers one equality condition on the entity's query the first
    ''' time it is read. After that it returns the same WhereParameter, so reading it again does
    ''' not add a second condition. Use TearOff to test one column against a second value.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so every tearoff can reach its Query and its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One TearOffWhereParameter per WhereClause. It holds only a reference back to
                ' this clause, so keeping a single instance changes nothing about what it
                ' registers.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Id_tdda() As WhereParameter
            Get
                ' Example: reading Where.Id_tdda twice gives one registered condition, while
                ' reading Where.TearOff.Id_tdda twice gives two, because only this property stores
                ' the result.
                If _Id_tdda_W Is Nothing Then
                    _Id_tdda_W = TearOff.Id_tdda
                End If
                Return _Id_tdda_W
            End Get
        End Property

        Public ReadOnly Property IdDda_tdda() As WhereParameter
            Get
                If _IdDda_tdda_W Is Nothing Then
                    ' The field is filled through TearOff, so the cached condition is the same
                    ' object that was registered on the query.
                    _IdDda_tdda_W = TearOff.IdDda_tdda
                End If
                Return _IdDda_tdda_W
            End Get
        End Property

        Public ReadOnly Property CpfCnpj_tdda() As WhereParameter
            Get
                If _CpfCnpj_tdda_W Is Nothing Then
                    _CpfCnpj_tdda_W = TearOff.CpfCnpj_tdda
                End If
                Return _CpfCnpj_tdda_W
            End Get
        End Property

        Public ReadOnly Property CodPes_tdda() As WhereParameter
            Get
                If _CodPes_tdda_W Is Nothing Then
                    _CodPes_tdda_W = TearOff.CodPes_tdda
                End If
                Return _CodPes_tdda_W
            End Get
        End Property

        Public ReadOnly Property Status_tdda() As WhereParameter
            Get
                If _Status_tdda_W Is Nothing Then
                    _Status_tdda_W = TearOff.Status_tdda
                End If
                Return _Status_tdda_W
            End Get
        End Property

        Public ReadOnly Property Valor_tdda() As WhereParameter
            Get
                If _Valor_tdda_W Is Nothing Then
                    ' Valor_tdda follows the same cache-on-first-read rule; its condition carries
                    ' the adDouble parameter from Parameters.
                    _Valor_tdda_W = TearOff.Valor_tdda
                End If
                Return _Valor_tdda_W
            End Get
        End Property

        Public ReadOnly Property DtVencimento_tdda() As WhereParameter
            Get
                If _DtVencimento_tdda_W Is Nothing Then
                    _DtVencimento_tdda_W = TearOff.DtVencimento_tdda
                End If
                Return _DtVencimento_tdda_W
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_tdda() As WhereParameter
            Get
                If _CodigoBarra_tdda_W Is Nothing Then
                    _CodigoBarra_tdda_W = TearOff.CodigoBarra_tdda
                End If
                Return _CodigoBarra_tdda_W
            End Get
        End Property

        Public ReadOnly Property NossoNumero_tdda() As WhereParameter
            Get
                If _NossoNumero_tdda_W Is Nothing Then
                    _NossoNumero_tdda_W = TearOff.NossoNumero_tdda
                End If
                Return _NossoNumero_tdda_W
            End Get
        End Property

        Public ReadOnly Property Mensagem_tdda() As WhereParameter
            Get
                If _Mensagem_tdda_W Is Nothing Then
                    _Mensagem_tdda_W = TearOff.Mensagem_tdda
                End If
                Return _Mensagem_tdda_W
            End Get
        End Property

        Public ReadOnly Property Mensagem2_tdda() As WhereParameter
            Get
                If _Mensagem2_tdda_W Is Nothing Then
                    _Mensagem2_tdda_W = TearOff.Mensagem2_tdda
                End If
                Return _Mensagem2_tdda_W
            End Get
        End Property

        Public ReadOnly Property CodigoProtesto_tdda() As WhereParameter
            Get
                If _CodigoProtesto_tdda_W Is Nothing Then
                    _CodigoProtesto_tdda_W = TearOff.CodigoProtesto_tdda
                End If
                Return _CodigoProtesto_tdda_W
            End Get
        End Property

        Public ReadOnly Property DiasProtesto_tdda() As WhereParameter
            Get
                If _DiasProtesto_tdda_W Is Nothing Then
                    _DiasProtesto_tdda_W = TearOff.DiasProtesto_tdda
                End If
                Return _DiasProtesto_tdda_W
            End Get
        End Property

        Public ReadOnly Property DtLimitePgto_tdda() As WhereParameter
            Get
                If _DtLimitePgto_tdda_W Is Nothing Then
                    _DtLimitePgto_tdda_W = TearOff.DtLimitePgto_tdda
                End If
                Return _DtLimitePgto_tdda_W
            End Get
        End Property

        Public ReadOnly Property NomeFornecedor_tdda() As WhereParameter
            Get
                If _NomeFornecedor_tdda_W Is Nothing Then
                    _NomeFornecedor_tdda_W = TearOff.NomeFornecedor_tdda
                End If
                ' Fifteen cached properties in all, one per column, each with its own field below.
                Return _NomeFornecedor_tdda_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached parameters and flushes the query's list together. Clearing only
        ''' the cache would leave conditions applied with no property to reach them. Flushing
        ''' only the query would leave properties returning parameters the query no longer
        ''' holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Setting each field to Nothing makes the next read of that property register a new
            ' condition.
            _Id_tdda_W = Nothing
            _IdDda_tdda_W = Nothing
            _CpfCnpj_tdda_W = Nothing
            _CodPes_tdda_W = Nothing
            _Status_tdda_W = Nothing
            _Valor_tdda_W = Nothing
            _DtVencimento_tdda_W = Nothing
            _CodigoBarra_tdda_W = Nothing
            _NossoNumero_tdda_W = Nothing
            _Mensagem_tdda_W = Nothing
            _Mensagem2_tdda_W = Nothing
            _CodigoProtesto_tdda_W = Nothing
            _DiasProtesto_tdda_W = Nothing
            _DtLimitePgto_tdda_W = Nothing
            _NomeFornecedor_tdda_W = Nothing
            ' The flush goes through the entity's Query, so it also removes conditions added by
            ' direct TearOff reads, which no field here caches.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One field per column. Nothing means no condition has been registered through that
        ''' property since construction or the last reset.
        ''' </summary>
        Private _Id_tdda_W As WhereParameter = Nothing
        Private _IdDda_tdda_W As WhereParameter = Nothing
        Private _CpfCnpj_tdda_W As WhereParameter = Nothing
        Private _CodPes_tdda_W As WhereParameter = Nothing
        Private _Status_tdda_W As WhereParameter = Nothing
        Private _Valor_tdda_W As WhereParameter = Nothing
        Private _DtVencimento_tdda_W As WhereParameter = Nothing
        Private _CodigoBarra_tdda_W As WhereParameter = Nothing
        Private _NossoNumero_tdda_W As WhereParameter = Nothing
        Private _Mensagem_tdda_W As WhereParameter = Nothing
        Private _Mensagem2_tdda_W As WhereParameter = Nothing
        Private _CodigoProtesto_tdda_W As WhereParameter = Nothing
        Private _DiasProtesto_tdda_W As WhereParameter = Nothing
        Private _DtLimitePgto_tdda_W As WhereParameter = Nothing
        Private _NomeFornecedor_tdda_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set once by the constructor and read by every tearoff through _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tearoff stores the clause rather than the entity and reaches the entity through
            ''' it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read creates and registers a new WhereParameter, so each read adds one
            ''' more condition to the query.
            ''' </summary>
            Public ReadOnly Property Id_tdda() As WhereParameter
                Get
                    ' The column name comes from the constant, and the parameter is a new object
                    ' from the Parameters factory, so two conditions on the same column never
                    ' share one parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_tdda, Parameters.Id_tdda, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource, which ties it to
                    ' this entity's table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned object is the caller's handle to the registered condition; its
                    ' operand starts as Equal.
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdDda_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdDda_tdda, Parameters.IdDda_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CpfCnpj_tdda() As WhereParameter
                Get
                    ' Same steps as Id_tdda: a new equality condition is built and registered on
                    ' every read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CpfCnpj_tdda, Parameters.CpfCnpj_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_tdda, Parameters.CodPes_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_tdda, Parameters.Status_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_tdda() As WhereParameter
                Get
                    ' The Valor_tdda condition carries a parameter declared as adDouble with 18,
                    ' 2.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_tdda, Parameters.Valor_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVencimento_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtVencimento_tdda, Parameters.DtVencimento_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoBarra_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoBarra_tdda, Parameters.CodigoBarra_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NossoNumero_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NossoNumero_tdda, Parameters.NossoNumero_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mensagem_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem_tdda, Parameters.Mensagem_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mensagem2_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem2_tdda, Parameters.Mensagem2_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoProtesto_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoProtesto_tdda, Parameters.CodigoProtesto_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasProtesto_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasProtesto_tdda, Parameters.DiasProtesto_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtLimitePgto_tdda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtLimitePgto_tdda, Parameters.DtLimitePgto_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeFornecedor_tdda() As WhereParameter
                Get
                    ' Last of fifteen tearoff properties, each registering one equality condition
                    ' on its own column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeFornecedor_tdda, Parameters.NomeFornecedor_tdda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Reference to the owning WhereClause, set once in the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class

    End Class

    ''' <summary>
    ''' Created on first read, one per entity, so conditions accumulate on this entity's query
    ''' until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Created with Me as the entity, so each entity instance gets its own clause and its
            ' own caches.
            If _whereClause Is Nothing Then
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
    ''' Same caching as WhereClause: one AggregateParameter per column until reset, and each
    ''' TearOff read adds another.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Like WhereClause, the entity is kept so tearoffs can reach its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' One tearoff per clause, holding only the back reference.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Id_tdda() As AggregateParameter
            Get
                ' Example: Aggregate.Id_tdda read twice registers one aggregate;
                ' Aggregate.TearOff.Id_tdda read twice registers two.
                If _Id_tdda_W Is Nothing Then
                    _Id_tdda_W = TearOff.Id_tdda
                End If
                Return _Id_tdda_W
            End Get
        End Property

        Public ReadOnly Property IdDda_tdda() As AggregateParameter
            Get
                If _IdDda_tdda_W Is Nothing Then
                    _IdDda_tdda_W = TearOff.IdDda_tdda
                End If
                Return _IdDda_tdda_W
            End Get
        End Property

        Public ReadOnly Property CpfCnpj_tdda() As AggregateParameter
            Get
                If _CpfCnpj_tdda_W Is Nothing Then
                    _CpfCnpj_tdda_W = TearOff.CpfCnpj_tdda
                End If
                Return _CpfCnpj_tdda_W
            End Get
        End Property

        Public ReadOnly Property CodPes_tdda() As AggregateParameter
            Get
                If _CodPes_tdda_W Is Nothing Then
                    _CodPes_tdda_W = TearOff.CodPes_tdda
                End If
                Return _CodPes_tdda_W
            End Get
        End Property

        Public ReadOnly Property Status_tdda() As AggregateParameter
            Get
                If _Status_tdda_W Is Nothing Then
                    _Status_tdda_W = TearOff.Status_tdda
                End If
                Return _Status_tdda_W
            End Get
        End Property

        Public ReadOnly Property Valor_tdda() As AggregateParameter
            Get
                If _Valor_tdda_W Is Nothing Then
                    _Valor_tdda_W = TearOff.Valor_tdda
                End If
                Return _Valor_tdda_W
            End Get
        End Property

        Public ReadOnly Property DtVencimento_tdda() As AggregateParameter
            Get
                If _DtVencimento_tdda_W Is Nothing Then
                    _DtVencimento_tdda_W = TearOff.DtVencimento_tdda
                End If
                Return _DtVencimento_tdda_W
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_tdda() As AggregateParameter
            Get
                If _CodigoBarra_tdda_W Is Nothing Then
                    _CodigoBarra_tdda_W = TearOff.CodigoBarra_tdda
                End If
                Return _CodigoBarra_tdda_W
            End Get
        End Property

        Public ReadOnly Property NossoNumero_tdda() As AggregateParameter
            Get
                If _NossoNumero_tdda_W Is Nothing Then
                    _NossoNumero_tdda_W = TearOff.NossoNumero_tdda
                End If
                Return _NossoNumero_tdda_W
            End Get
        End Property

        Public ReadOnly Property Mensagem_tdda() As AggregateParameter
            Get
                If _Mensagem_tdda_W Is Nothing Then
                    _Mensagem_tdda_W = TearOff.Mensagem_tdda
                End If
                Return _Mensagem_tdda_W
            End Get
        End Property

        Public ReadOnly Property Mensagem2_tdda() As AggregateParameter
            Get
                If _Mensagem2_tdda_W Is Nothing Then
                    _Mensagem2_tdda_W = TearOff.Mensagem2_tdda
                End If
                Return _Mensagem2_tdda_W
            End Get
        End Property

        Public ReadOnly Property CodigoProtesto_tdda() As AggregateParameter
            Get
                If _CodigoProtesto_tdda_W Is Nothing Then
                    _CodigoProtesto_tdda_W = TearOff.CodigoProtesto_tdda
                End If
                Return _CodigoProtesto_tdda_W
            End Get
        End Property

        Public ReadOnly Property DiasProtesto_tdda() As AggregateParameter
            Get
                If _DiasProtesto_tdda_W Is Nothing Then
                    _DiasProtesto_tdda_W = TearOff.DiasProtesto_tdda
                End If
                Return _DiasProtesto_tdda_W
            End Get
        End Property

        Public ReadOnly Property DtLimitePgto_tdda() As AggregateParameter
            Get
                If _DtLimitePgto_tdda_W Is Nothing Then
                    _DtLimitePgto_tdda_W = TearOff.DtLimitePgto_tdda
                End If
                Return _DtLimitePgto_tdda_W
            End Get
        End Property

        Public ReadOnly Property NomeFornecedor_tdda() As AggregateParameter
            Get
                If _NomeFornecedor_tdda_W Is Nothing Then
                    _NomeFornecedor_tdda_W = TearOff.NomeFornecedor_tdda
                End If
                ' Fifteen cached aggregate properties, one per column.
                Return _NomeFornecedor_tdda_W
            End Get
        End Property


        ''' <summary>
        ''' The caches and the query's aggregate list are cleared together for the same reason
        ''' as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Clearing the fields makes the next property read register a fresh aggregate.
            _Id_tdda_W = Nothing
            _IdDda_tdda_W = Nothing
            _CpfCnpj_tdda_W = Nothing
            _CodPes_tdda_W = Nothing
            _Status_tdda_W = Nothing
            _Valor_tdda_W = Nothing
            _DtVencimento_tdda_W = Nothing
            _CodigoBarra_tdda_W = Nothing
            _NossoNumero_tdda_W = Nothing
            _Mensagem_tdda_W = Nothing
            _Mensagem2_tdda_W = Nothing
            _CodigoProtesto_tdda_W = Nothing
            _DiasProtesto_tdda_W = Nothing
            _DtLimitePgto_tdda_W = Nothing
            _NomeFornecedor_tdda_W = Nothing
            ' The flush goes through the entity's Query, so aggregates registered by TearOff reads
            ' are removed as well.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One field per column; Nothing means no aggregate has been registered through that
        ''' property since construction or the last reset.
        ''' </summary>
        Private _Id_tdda_W As AggregateParameter = Nothing
        Private _IdDda_tdda_W As AggregateParameter = Nothing
        Private _CpfCnpj_tdda_W As AggregateParameter = Nothing
        Private _CodPes_tdda_W As AggregateParameter = Nothing
        Private _Status_tdda_W As AggregateParameter = Nothing
        Private _Valor_tdda_W As AggregateParameter = Nothing
        Private _DtVencimento_tdda_W As AggregateParameter = Nothing
        Private _CodigoBarra_tdda_W As AggregateParameter = Nothing
        Private _NossoNumero_tdda_W As AggregateParameter = Nothing
        Private _Mensagem_tdda_W As AggregateParameter = Nothing
        Private _Mensagem2_tdda_W As AggregateParameter = Nothing
        Private _CodigoProtesto_tdda_W As AggregateParameter = Nothing
        Private _DiasProtesto_tdda_W As AggregateParameter = Nothing
        Private _DtLimitePgto_tdda_W As AggregateParameter = Nothing
        Private _NomeFornecedor_tdda_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Id_tdda() As AggregateParameter
                Get
                    ' Unlike a where condition, an AggregateParameter takes no operand, and
                    ' AddAggregateParameter is given no table name. The local is called where but
                    ' holds an aggregate.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_tdda, Parameters.Id_tdda)
                    ' Each read adds one more aggregate to the entity's query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdDda_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdDda_tdda, Parameters.IdDda_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CpfCnpj_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CpfCnpj_tdda, Parameters.CpfCnpj_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_tdda, Parameters.CodPes_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_tdda, Parameters.Status_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_tdda, Parameters.Valor_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVencimento_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtVencimento_tdda, Parameters.DtVencimento_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoBarra_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoBarra_tdda, Parameters.CodigoBarra_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NossoNumero_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NossoNumero_tdda, Parameters.NossoNumero_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mensagem_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_tdda, Parameters.Mensagem_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Mensagem2_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem2_tdda, Parameters.Mensagem2_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoProtesto_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoProtesto_tdda, Parameters.CodigoProtesto_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasProtesto_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasProtesto_tdda, Parameters.DiasProtesto_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtLimitePgto_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtLimitePgto_tdda, Parameters.DtLimitePgto_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeFornecedor_tdda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeFornecedor_tdda, Parameters.NomeFornecedor_tdda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Reference to the owning AggregateClause, set once by the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

    End Class

    ''' <summary>
    ''' Created on first read, one per entity, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Created with Me as the entity, so aggregates collect on this entity's query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every lookup, so the _J
    ''' caches last only as long as that wrapper. Repeated conditions are still avoided because
    ''' TearOffJoinParameter checks JoinConditions before adding one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter comes from the JoinsProxy list. This wrapper reads and changes that
        ''' object directly, so every change is visible to later wrappers for the same alias.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tearoff receives the JoinParameter, not this clause, so its lookups in
                    ' JoinConditions see conditions added through any wrapper.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are stored on the JoinParameter, so they outlast this wrapper.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears only the result-column list; join conditions are left in place.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' The shared JoinConditions are cleared first, then this wrapper's caches. Clearing
            ' only the caches would leave the old conditions attached to the join, and the
            ' tearoffs would keep returning them.
            Me._joinparameter.JoinConditions.Clear()
            Me._Id_tdda_J = Nothing
            Me._IdDda_tdda_J = Nothing
            Me._CpfCnpj_tdda_J = Nothing
            Me._CodPes_tdda_J = Nothing
            Me._Status_tdda_J = Nothing
            Me._Valor_tdda_J = Nothing
            Me._DtVencimento_tdda_J = Nothing
            Me._CodigoBarra_tdda_J = Nothing
            Me._NossoNumero_tdda_J = Nothing
            Me._Mensagem_tdda_J = Nothing
            Me._Mensagem2_tdda_J = Nothing
            Me._CodigoProtesto_tdda_J = Nothing
            Me._DiasProtesto_tdda_J = Nothing
            Me._DtLimitePgto_tdda_J = Nothing
            Me._NomeFornecedor_tdda_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition keyed by column text. An existing key returns the stored
        ''' condition unchanged, and Operand is then ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim strColumnName As String
            ' With no FromJoinClause the key is the bare column: "@CodPes_tdda" becomes
            ' "CodPes_tdda". That is the same key the tearoff properties use, so
            ' AddJoinCondition(Nothing, Parameters.CodPes_tdda) and CodPes_tdda meet the same
            ' condition.
            If FromJoinClause Is Nothing Then
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose JoinedAlias is "p", the key becomes
                ' "[p].[CodPes_tdda]", so it never collides with the bare key for the same column.
                strColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) Then
                condition = Me._joinparameter.JoinConditions(strColumnName)
            Else
                ' Unlike the tearoff properties, the last argument here is Nothing rather than
                ' "TituloDDA", and the operand comes from the caller instead of being fixed to
                ' Equal.
                condition = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        Public ReadOnly Property Id_tdda() As JoinCondition
            Get
                If _Id_tdda_J Is Nothing Then
                    ' Cached only on this wrapper. JoinsProxy hands out a new wrapper per lookup,
                    ' so the next Joins(alias) starts with an empty cache, but the tearoff finds
                    ' the stored condition by key.
                    _Id_tdda_J = TearOff.Id_tdda
                End If
                Return _Id_tdda_J
            End Get
        End Property

        Public ReadOnly Property IdDda_tdda() As JoinCondition
            Get
                If _IdDda_tdda_J Is Nothing Then
                    _IdDda_tdda_J = TearOff.IdDda_tdda
                End If
                Return _IdDda_tdda_J
            End Get
        End Property

        Public ReadOnly Property CpfCnpj_tdda() As JoinCondition
            Get
                If _CpfCnpj_tdda_J Is Nothing Then
                    _CpfCnpj_tdda_J = TearOff.CpfCnpj_tdda
                End If
                Return _CpfCnpj_tdda_J
            End Get
        End Property

        Public ReadOnly Property CodPes_tdda() As JoinCondition
            Get
                If _CodPes_tdda_J Is Nothing Then
                    _CodPes_tdda_J = TearOff.CodPes_tdda
                End If
                Return _CodPes_tdda_J
            End Get
        End Property

        Public ReadOnly Property Status_tdda() As JoinCondition
            Get
                If _Status_tdda_J Is Nothing Then
                    _Status_tdda_J = TearOff.Status_tdda
                End If
                Return _Status_tdda_J
            End Get
        End Property

        Public ReadOnly Property Valor_tdda() As JoinCondition
            Get
                If _Valor_tdda_J Is Nothing Then
                    _Valor_tdda_J = TearOff.Valor_tdda
                End If
                Return _Valor_tdda_J
            End Get
        End Property

        Public ReadOnly Property DtVencimento_tdda() As JoinCondition
            Get
                If _DtVencimento_tdda_J Is Nothing Then
                    _DtVencimento_tdda_J = TearOff.DtVencimento_tdda
                End If
                Return _DtVencimento_tdda_J
            End Get
        End Property

        Public ReadOnly Property CodigoBarra_tdda() As JoinCondition
            Get
                If _CodigoBarra_tdda_J Is Nothing Then
                    _CodigoBarra_tdda_J = TearOff.CodigoBarra_tdda
                End If
                Return _CodigoBarra_tdda_J
            End Get
        End Property

        Public ReadOnly Property NossoNumero_tdda() As JoinCondition
            Get
                If _NossoNumero_tdda_J Is Nothing Then
                    _NossoNumero_tdda_J = TearOff.NossoNumero_tdda
                End If
                Return _NossoNumero_tdda_J
            End Get
        End Property

        Public ReadOnly Property Mensagem_tdda() As JoinCondition
            Get
                If _Mensagem_tdda_J Is Nothing Then
                    _Mensagem_tdda_J = TearOff.Mensagem_tdda
                End If
                Return _Mensagem_tdda_J
            End Get
        End Property

        Public ReadOnly Property Mensagem2_tdda() As JoinCondition
            Get
                If _Mensagem2_tdda_J Is Nothing Then
                    _Mensagem2_tdda_J = TearOff.Mensagem2_tdda
                End If
                Return _Mensagem2_tdda_J
            End Get
        End Property

        Public ReadOnly Property CodigoProtesto_tdda() As JoinCondition
            Get
                If _CodigoProtesto_tdda_J Is Nothing Then
                    _CodigoProtesto_tdda_J = TearOff.CodigoProtesto_tdda
                End If
                Return _CodigoProtesto_tdda_J
            End Get
        End Property

        Public ReadOnly Property DiasProtesto_tdda() As JoinCondition
            Get
                If _DiasProtesto_tdda_J Is Nothing Then
                    _DiasProtesto_tdda_J = TearOff.DiasProtesto_tdda
                End If
                Return _DiasProtesto_tdda_J
            End Get
        End Property

        Public ReadOnly Property DtLimitePgto_tdda() As JoinCondition
            Get
                If _DtLimitePgto_tdda_J Is Nothing Then
                    _DtLimitePgto_tdda_J = TearOff.DtLimitePgto_tdda
                End If
                Return _DtLimitePgto_tdda_J
            End Get
        End Property

        Public ReadOnly Property NomeFornecedor_tdda() As JoinCondition
            Get
                If _NomeFornecedor_tdda_J Is Nothing Then
                    _NomeFornecedor_tdda_J = TearOff.NomeFornecedor_tdda
                End If
                Return _NomeFornecedor_tdda_J
            End Get
        End Property

        ''' <summary>
        ''' One field per column. They reset to Nothing with each new wrapper and in
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Id_tdda_J As JoinCondition = Nothing
        Private _IdDda_tdda_J As JoinCondition = Nothing
        Private _CpfCnpj_tdda_J As JoinCondition = Nothing
        Private _CodPes_tdda_J As JoinCondition = Nothing
        Private _Status_tdda_J As JoinCondition = Nothing
        Private _Valor_tdda_J As JoinCondition = Nothing
        Private _DtVencimento_tdda_J As JoinCondition = Nothing
        Private _CodigoBarra_tdda_J As JoinCondition = Nothing
        Private _NossoNumero_tdda_J As JoinCondition = Nothing
        Private _Mensagem_tdda_J As JoinCondition = Nothing
        Private _Mensagem2_tdda_J As JoinCondition = Nothing
        Private _CodigoProtesto_tdda_J As JoinCondition = Nothing
        Private _DiasProtesto_tdda_J As JoinCondition = Nothing
        Private _DtLimitePgto_tdda_J As JoinCondition = Nothing
        Private _NomeFornecedor_tdda_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped JoinParameter. Conditions and result columns live on it, not here.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Named clause, but it holds the JoinParameter itself.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Keyed by the bare column name. The first read adds an equality condition tagged
            ''' "TituloDDA", and later reads, from any wrapper, return that same condition.
            ''' </summary>
            Public ReadOnly Property Id_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' The key is the bare column name, the same text AddJoinCondition builds when
                    ' FromJoinClause is Nothing.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Id_tdda)
                    Else
                        ' The equality operand is fixed here; a caller that needs another operand
                        ' has to go through AddJoinCondition before this property is first read
                        ' for the column.
                        condition = New JoinCondition(ColumnNames.Id_tdda, Parameters.Id_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property IdDda_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdDda_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.IdDda_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.IdDda_tdda, Parameters.IdDda_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CpfCnpj_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CpfCnpj_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CpfCnpj_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.CpfCnpj_tdda, Parameters.CpfCnpj_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodPes_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodPes_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.CodPes_tdda, Parameters.CodPes_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Status_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Status_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.Status_tdda, Parameters.Status_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Valor_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Valor_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.Valor_tdda, Parameters.Valor_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DtVencimento_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtVencimento_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.DtVencimento_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.DtVencimento_tdda, Parameters.DtVencimento_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodigoBarra_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoBarra_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodigoBarra_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.CodigoBarra_tdda, Parameters.CodigoBarra_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NossoNumero_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NossoNumero_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.NossoNumero_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.NossoNumero_tdda, Parameters.NossoNumero_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Mensagem_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mensagem_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Mensagem_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.Mensagem_tdda, Parameters.Mensagem_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Mensagem2_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mensagem2_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Mensagem2_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.Mensagem2_tdda, Parameters.Mensagem2_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodigoProtesto_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoProtesto_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodigoProtesto_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.CodigoProtesto_tdda, Parameters.CodigoProtesto_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DiasProtesto_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DiasProtesto_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.DiasProtesto_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.DiasProtesto_tdda, Parameters.DiasProtesto_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property DtLimitePgto_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtLimitePgto_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.DtLimitePgto_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.DtLimitePgto_tdda, Parameters.DtLimitePgto_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property NomeFornecedor_tdda() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NomeFornecedor_tdda) Then
                        condition = Me._clause.JoinConditions(ColumnNames.NomeFornecedor_tdda)
                    Else
                        condition = New JoinCondition(ColumnNames.NomeFornecedor_tdda, Parameters.NomeFornecedor_tdda, "", WhereParameter.Operand.Equal, False, Nothing, "TituloDDA")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions every property here reads and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Shadows the base indexer so a lookup by alias returns a JoinClause wrapper instead of the
    ''' raw JoinParameter. Other list members are inherited unchanged.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before
        ''' use. A known alias gets a fresh JoinClause on each read.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The membership test runs first so that an unknown alias yields Nothing instead
                ' of reaching MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on every lookup, so state that lives only on JoinClause, such
                    ' as its _J caches, is not carried from one lookup to the next.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Builds the INSERT as positional text. Every parameter from CreateParameters except
    ''' Id_tdda becomes a bracketed column name and one "?" marker, in the same order. That
    ''' keeps the fourteen column names and fourteen markers paired one to one. Reordering the
    ''' loop, or skipping a different parameter, would send values into the wrong columns.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command per call, so the parameters CreateParameters appends belong to this
        ' command alone.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        ' Two builders filled in step inside the loop: one with the column names, one with the "?"
        ' markers.
        Dim strSQLCommand As StringBuilder = New StringBuilder
        Dim strSQLParams As StringBuilder = New StringBuilder
        ' Plain text with positional markers, not a stored procedure.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameters are appended before the loop because the loop builds the column list from
        ' them.
        Me.CreateParameters(cmd)

        ' Walks the fifteen parameters in Append order, so the first column written is IdDda_tdda
        ' and the last is NomeFornecedor_tdda.
        For Each Item As Parameter In cmd.Parameters

            ' Compared by name rather than by reference, because each read of
            ' Parameters.Id_tdda calls the factory again.
            If Not Item.Name = Parameters.Id_tdda.Name Then
                ' For "@CpfCnpj_tdda" these four appends add "[CpfCnpj_tdda]," to the columns and
                ' "?," to the markers.
                strSQLCommand.Append("[")
                strSQLCommand.Append(Item.Name.Replace("@", ""))
                strSQLCommand.Append("],")
                strSQLParams.Append("?,")
            End If
        Next
        ' Id_tdda is left out of the column list and made an output parameter because the
        ' table assigns it. SCOPE_IDENTITY() returns the identity generated in this scope, not
        ' one created by a trigger, and the trailing SELECT writes it into that parameter. For
        ' this table the text reads "INSERT INTO [TituloDDA]
        ' ([IdDda_tdda],...,[NomeFornecedor_tdda]) VALUES (?,...,?) SELECT ? =
        ' SCOPE_IDENTITY()".
        Dim ParameterRetorno As New Parameter()
        ' ---------------------------------
        ' Create Ado.Net Parameter for identity
        ' column. ----- this is used as a placeholder
        ' -------------------------------------

        cmd.Parameters(Parameters.Id_tdda.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ---------------------------------
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
        " SELECT {3} = SCOPE_IDENTITY() " & _
        " ", Me.QuerySource, strSQLCommand.ToString(0, strSQLCommand.Length - 1), strSQLParams.ToString(0, strSQLParams.Length - 1), "?")

        ' ToString(0, Length - 1) drops the trailing comma the loop leaves after the last
        ' column and the last marker. This needs at least one non-identity parameter, and
        ' CreateParameters always supplies fourteen.
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same CreateParameters order as the insert. The column list and the SET and WHERE
    ''' text come from the base class's GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A new command per call, so its parameter collection holds only what CreateParameters
        ' appends.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Create the SET command
        Me.CreateParameters(cmd)
        ' GetSQLUpdate receives the same collection, with the fourteen data columns first and
        ' Id_tdda last.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        ' Returned with all fifteen parameters, including the key.
        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by primary key only. The command carries just the Id_tdda parameter, so the
    ''' condition from GetWherePrimaryKey can refer to no other column.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strWhere As StringBuilder = New StringBuilder

        ' A new command per call.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, while the insert and update commands carry all
        ' fifteen.
        cmd.Parameters.Append(Parameters.Id_tdda)
        ' CriaDeclaracaoParametros builds its text from the parameters already on the command,
        ' so the Append above must run first. The DELETE is then added after that text in the
        ' same batch.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' For QuerySource "TituloDDA" this appends "DELETE FROM [TituloDDA] WHERE " followed by
        ' the key condition.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order that the insert and update commands
    ''' share. This order is the order of the "?" markers in the generated text, so a new column
    ''' must be added here and in the matching Parameters property.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' IdDda_tdda is appended first, so it binds to the first "?" in the insert's VALUES list.
        cmd.Parameters.Append(Parameters.IdDda_tdda)
        cmd.Parameters.Append(Parameters.CpfCnpj_tdda)
        cmd.Parameters.Append(Parameters.CodPes_tdda)
        cmd.Parameters.Append(Parameters.Status_tdda)
        cmd.Parameters.Append(Parameters.Valor_tdda)
        cmd.Parameters.Append(Parameters.DtVencimento_tdda)
        cmd.Parameters.Append(Parameters.CodigoBarra_tdda)
        cmd.Parameters.Append(Parameters.NossoNumero_tdda)
        cmd.Parameters.Append(Parameters.Mensagem_tdda)
        cmd.Parameters.Append(Parameters.Mensagem2_tdda)
        cmd.Parameters.Append(Parameters.CodigoProtesto_tdda)
        cmd.Parameters.Append(Parameters.DiasProtesto_tdda)
        cmd.Parameters.Append(Parameters.DtLimitePgto_tdda)
        ' NomeFornecedor_tdda is the last data column, matching the last name in the insert's
        ' column list.
        cmd.Parameters.Append(Parameters.NomeFornecedor_tdda)
        ' Id_tdda must stay the last parameter appended. The insert text ends with a fifteenth
        ' "?" in "SELECT ? = SCOPE_IDENTITY()", and "?" markers in command text bind by
        ' position. That final marker therefore takes the last parameter in the collection.
        ' Moving this line would write the new identity into another column's parameter.
        cmd.Parameters.Append(Parameters.Id_tdda)

    End Sub

    ''' <summary>
    ''' The literal must equal ColumnNames.Id_tdda, because the key condition used by load and
    ''' delete is built from it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' One element, so the key is the single column Id_tdda.
        Return New String() {"Id_tdda"}
    End Function

    ''' <summary>
    ''' Names the column that GetInsertCommand handles as generated, though that method refers to
    ''' Parameters.Id_tdda directly rather than calling this. Both have to change together.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Id_tdda"
    End Function

    ''' <summary>
    ''' Moves to the zero-based row Index by rewinding and stepping forward, so the cost grows
    ''' with Index. Index 0 or below stays on the first row. Index 2 makes two MoveNext calls
    ''' and ends on the third row. An Index at or above RowCount steps RowCount - 1 times, to
    ''' the last row: with RowCount 3 and Index 5, two MoveNext calls are made.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' The upper test runs first. With RowCount 0, Index 0 takes this branch rather than the
        ' Index <= 0 one; both end with just a Rewind.
        If Index >= Me.RowCount Then
            Rewind()
            ' In VB a For loop includes both bounds, so 0 To RowCount - 2 makes RowCount - 1
            ' passes. With RowCount 0 or 1 the bound is below 0 and the body does not run.
            Dim brag As Integer = Me.RowCount - 2
            For i = 0 To brag
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes end here on the first row instead of raising an error.
            Rewind()
        Else
            Rewind()
            ' 0 To Index - 1 makes Index passes: Index 1 gives one MoveNext, ending on the second
            ' row.
            Dim brag As Integer = Index - 1
            For i = 0 To brag
                Me.MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins once. Later reads return the same
    ''' list, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The list is created once per entity.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins runs only when the list is created, so the query keeps the same list
                ' object that later reads return.
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#Region "Métodos acrescidos"

    ''' <summary>
    ''' Shared by AddNew, Insert and Alter, so a check added to ValidaDadosNotNull applies to
    ''' all three. The catch only rethrows, so the original exception and its stack reach the
    ''' caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTituloDDAInfo As TituloDDAInfo)
        ' All data checks go through this one method; AddNew, Insert and Alter each call it before
        ' touching the row or the database.
        Try
            ValidaDadosNotNull(objTituloDDAInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Called by both Delete overloads before anything is deleted. A check placed here blocks
    ''' both the database delete and the local row removal.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Id_tdda As Int32)

    End Sub

    ''' <summary>
    ''' ExceptionValoresInvalidos is thrown only when strMsg holds text at the test.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTituloDDAInfo As TituloDDAInfo)

        Dim strMsg As String = ""
        Try
            If strMsg <> "" Then
                ' The exception gets an empty first argument and the collected message as the
                ' second.
                Throw New ExceptionValoresInvalidos("", strMsg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Copies an info object into the loaded set. With rows loaded, the info is first looked up
    ''' by primary key. When found, the assignments below overwrite that row instead of adding
    ''' one, so two calls with the same key leave one row. With nothing loaded a new row is
    ''' always added. Id_tdda is never copied. IdDda_tdda is copied without checking its null
    ''' flag, so an unassigned value arrives as 0. Every other column follows the info's null
    ''' flag.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTituloDDAInfo As TituloDDAInfo)
        ' Any exception, from validation or from a setter, is rethrown unchanged by the catch
        ' below.
        Try
            ' Runs the same checks as Insert and Alter before any row is touched, so a failing
            ' check leaves the set unchanged.
            ValidaDados(objTituloDDAInfo)
            ' The key lookup happens only when rows are loaded; with an empty set there is nothing
            ' to match.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the current row, and EOF afterwards means no match.
                ' MyBase.AddNew makes the new row current. Either way the assignments below go
                ' to the current row.
                Me.FindByPrimaryKey(objTituloDDAInfo)
                ' After FindByPrimaryKey, EOF means no row has this key, so a blank row is added
                ' and made current.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty set always gets a new row, with no key lookup.
                MyBase.AddNew()
            End If
            ' A propriedade IdentidadeUnica_tdda não deve ser passada
            Me.IdDda_tdda = objTituloDDAInfo.IdDda_tdda
            ' A propriedade CpfCnpj_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().CpfCnpj_tdda) Then
                ' On a row found by key, a null in the info clears that column, so the old value
                ' does not survive the copy.
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().CpfCnpj_tdda)
            Else
                ' The string is assigned as given; no length check against the 20 declared in
                ' Parameters happens here.
                Me.CpfCnpj_tdda = objTituloDDAInfo.CpfCnpj_tdda
            End If
            ' A propriedade CodPes_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().CodPes_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().CodPes_tdda)
            Else
                ' The same flag-then-copy rule as CpfCnpj_tdda, here for an Int32.
                Me.CodPes_tdda = objTituloDDAInfo.CodPes_tdda
            End If
            ' A propriedade Status_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().Status_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().Status_tdda)
            Else
                ' An Int16 copied straight across, so no range conversion happens.
                Me.Status_tdda = objTituloDDAInfo.Status_tdda
            End If
            ' A propriedade Valor_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().Valor_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().Valor_tdda)
            Else
                ' Double copied straight across.
                Me.Valor_tdda = objTituloDDAInfo.Valor_tdda
            End If
            ' A propriedade DtVencimento_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().DtVencimento_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().DtVencimento_tdda)
            Else
                ' A date is copied only when its flag is clear, so a DateTime.MinValue left in an
                ' info flagged null never reaches the row.
                Me.DtVencimento_tdda = objTituloDDAInfo.DtVencimento_tdda
            End If
            ' A propriedade CodigoBarra_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().CodigoBarra_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().CodigoBarra_tdda)
            Else
                Me.CodigoBarra_tdda = objTituloDDAInfo.CodigoBarra_tdda
            End If
            ' A propriedade NossoNumero_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().NossoNumero_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().NossoNumero_tdda)
            Else
                Me.NossoNumero_tdda = objTituloDDAInfo.NossoNumero_tdda
            End If
            ' A propriedade Mensagem_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().Mensagem_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().Mensagem_tdda)
            Else
                Me.Mensagem_tdda = objTituloDDAInfo.Mensagem_tdda
            End If
            ' A propriedade Mensagem2_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().Mensagem2_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().Mensagem2_tdda)
            Else
                Me.Mensagem2_tdda = objTituloDDAInfo.Mensagem2_tdda
            End If
            ' A propriedade CodigoProtesto_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().CodigoProtesto_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().CodigoProtesto_tdda)
            Else
                Me.CodigoProtesto_tdda = objTituloDDAInfo.CodigoProtesto_tdda
            End If
            ' A propriedade DiasProtesto_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().DiasProtesto_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().DiasProtesto_tdda)
            Else
                ' Byte copied straight across.
                Me.DiasProtesto_tdda = objTituloDDAInfo.DiasProtesto_tdda
            End If
            ' A propriedade DtLimitePgto_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().DtLimitePgto_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().DtLimitePgto_tdda)
            Else
                Me.DtLimitePgto_tdda = objTituloDDAInfo.DtLimitePgto_tdda
            End If
            ' A propriedade NomeFornecedor_tdda não é identidade única
            ' então pode ser nula ou não no array
            If objTituloDDAInfo.IsColumnNull(objTituloDDAInfo.ColumnNames().NomeFornecedor_tdda) Then
                Me.SetColumnNull(objTituloDDAInfo.ColumnNames().NomeFornecedor_tdda)
            Else
                ' The last of the thirteen flag-checked copies; Id_tdda and IdDda_tdda are the two
                ' columns handled without a flag.
                Me.NomeFornecedor_tdda = objTituloDDAInfo.NomeFornecedor_tdda
            End If
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The returned key is read from the info after MyBase.Insert. It is whatever Id_tdda holds
    ''' on that object once the base insert returns.
    ''' </summary>
    Public Function Insert(ByVal objTituloDDAInfo As TituloDDAInfo) As Int32
        Try
            ' A validation failure throws before the base insert, so nothing is written.
            ValidaDados(objTituloDDAInfo)
            ' The base insert gets the info object itself, and the next line reads Id_tdda back
            ' from that same object.
            MyBase.Insert(objTituloDDAInfo)
            Return objTituloDDAInfo.Id_tdda
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same validation as Insert, then the base update with the info. Nothing is returned, unlike
    ''' Insert.
    ''' </summary>
    Public Sub Alter(ByVal objTituloDDAInfo As TituloDDAInfo)
        Try
            ValidaDados(objTituloDDAInfo)
            ' Unlike AddNew, this does not touch the loaded rows here; any change to them happens
            ' inside the base class.
            MyBase.Alter(objTituloDDAInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an info that holds only Id_tdda; every other property stays at its default. The
    ''' overload below, and any check in ValidaDELETE, can therefore rely on nothing but the
    ''' key.
    ''' </summary>
    Public Sub Delete(ByVal Id_tdda As Int32)
        Try
            ' ValidaDELETE runs here and again inside the overload called below, so it sees this
            ' key twice for one delete.
            ValidaDELETE(Id_tdda)
            Dim objTituloDDA As TituloDDAInfo = New TituloDDAInfo()
            objTituloDDA.Id_tdda = Id_tdda
            ' Goes through the info overload, so the database delete and the local row removal
            ' both happen on this path.
            Me.Delete(objTituloDDA)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then removes the same row from the loaded set so the two
    ''' agree. The local removal runs only when rows are loaded, and only if the key is found
    ''' among them.
    ''' </summary>
    Public Sub Delete(ByVal objTituloDDAInfo As TituloDDAInfo)
        Dim objTituloDDA As TituloDDA = New TituloDDA()
        Try
            ' Only the key is passed to the hook, so checks placed there cannot depend on other
            ' fields of the info.
            ValidaDELETE(objTituloDDAInfo.Id_tdda)
            ' The database delete comes before any local lookup. If it throws, the catch rethrows
            ' and the loaded rows are left as they were.
            MyBase.Delete(objTituloDDAInfo)
            ' With nothing loaded there is no local row to remove, so only the database delete
            ' takes place.
            If Me.RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro below puts them back, so these two calls must stay
                ' paired around the lookup.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only the key, so the lookup depends on no other field of
                ' the caller's object.
                Dim objTituloDDAInfo1 As TituloDDAInfo = New TituloDDAInfo()
                objTituloDDAInfo1.Id_tdda = objTituloDDAInfo.Id_tdda
                Me.FindByPrimaryKey(objTituloDDAInfo1)
                ' EOF after the lookup means the key is not among the loaded rows, and the local
                ' removal is skipped.
                If Not Me.DefaultView.EOF Then
                    ' Both calls are limited to the current row, the one FindByPrimaryKey
                    ' positioned on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the caller's position and filter come
                ' back in both cases.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. Fields are read only when there is a current
    ''' row, that is, when the view is at neither BOF nor EOF. Otherwise every property of the
    ''' result is at its default. For a null column, the info property keeps its default
    ''' (Nothing, 0 or DateTime.MinValue) and the info's own null flag is not set.
    ''' IsColumnNull on the result therefore reports False for that column.
    ''' </summary>
    Public Function GetInfoData() As TituloDDAInfo
        ' A new info on each call, so changes to the result never reach the row.
        Dim objTituloDDAInfo As TituloDDAInfo = New TituloDDAInfo()
        ' Both BOF and EOF are checked because either one means there is no current row to read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key is copied without a null check; a key column is expected to hold a value.
            objTituloDDAInfo.Id_tdda = Me.Id_tdda
            ' Copied without a null check, like the key and like AddNew's assignment the other
            ' way.
            objTituloDDAInfo.IdDda_tdda = Me.IdDda_tdda
            ' A propriedade CpfCnpj_tdda pode ser nula?
            If Not Me.IsColumnNull("CpfCnpj_tdda") Then
                objTituloDDAInfo.CpfCnpj_tdda = Me.CpfCnpj_tdda
            End If
            ' A propriedade CodPes_tdda pode ser nula?
            If Not Me.IsColumnNull("CodPes_tdda") Then
                objTituloDDAInfo.CodPes_tdda = Me.CodPes_tdda
            End If
            ' A propriedade Status_tdda pode ser nula?
            If Not Me.IsColumnNull("Status_tdda") Then
                objTituloDDAInfo.Status_tdda = Me.Status_tdda
            End If
            ' A propriedade Valor_tdda pode ser nula?
            If Not Me.IsColumnNull("Valor_tdda") Then
                objTituloDDAInfo.Valor_tdda = Me.Valor_tdda
            End If
            ' A propriedade DtVencimento_tdda pode ser nula?
            If Not Me.IsColumnNull("DtVencimento_tdda") Then
                objTituloDDAInfo.DtVencimento_tdda = Me.DtVencimento_tdda
            End If
            ' A propriedade CodigoBarra_tdda pode ser nula?
            If Not Me.IsColumnNull("CodigoBarra_tdda") Then
                objTituloDDAInfo.CodigoBarra_tdda = Me.CodigoBarra_tdda
            End If
            ' A propriedade NossoNumero_tdda pode ser nula?
            If Not Me.IsColumnNull("NossoNumero_tdda") Then
                objTituloDDAInfo.NossoNumero_tdda = Me.NossoNumero_tdda
            End If
            ' A propriedade Mensagem_tdda pode ser nula?
            If Not Me.IsColumnNull("Mensagem_tdda") Then
                objTituloDDAInfo.Mensagem_tdda = Me.Mensagem_tdda
            End If
            ' A propriedade Mensagem2_tdda pode ser nula?
            If Not Me.IsColumnNull("Mensagem2_tdda") Then
                objTituloDDAInfo.Mensagem2_tdda = Me.Mensagem2_tdda
            End If
            ' A propriedade CodigoProtesto_tdda pode ser nula?
            If Not Me.IsColumnNull("CodigoProtesto_tdda") Then
                objTituloDDAInfo.CodigoProtesto_tdda = Me.CodigoProtesto_tdda
            End If
            ' A propriedade DiasProtesto_tdda pode ser nula?
            If Not Me.IsColumnNull("DiasProtesto_tdda") Then
                objTituloDDAInfo.DiasProtesto_tdda = Me.DiasProtesto_tdda
            End If
            ' A propriedade DtLimitePgto_tdda pode ser nula?
            If Not Me.IsColumnNull("DtLimitePgto_tdda") Then
                objTituloDDAInfo.DtLimitePgto_tdda = Me.DtLimitePgto_tdda
            End If
            ' A propriedade NomeFornecedor_tdda pode ser nula?
            If Not Me.IsColumnNull("NomeFornecedor_tdda") Then
                objTituloDDAInfo.NomeFornecedor_tdda = Me.NomeFornecedor_tdda
            End If
        End If
        ' The result is returned even when no row was current; in that case every field holds its
        ' default.
        Return objTituloDDAInfo

    End Function

End Class

#End Region


#Region "TituloDDAInfo"
#If False Then
''' <summary>
''' Auxiliar wrapper to TituloDDA
''' </summary>
<ComVisible(False)> _
Public Class TituloDDAInfo
    Implements Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Auto-properties start at 0, Nothing or DateTime.MinValue; whether a column is null is
    ''' tracked only in _columnNulls.
    ''' </summary>
    Public Overridable Property Id_tdda As Int32

    ''' <summary>
    ''' No backing field or null flag handling: the typed setters only store the value.
    ''' </summary>
    Public Overridable Property IdDda_tdda As Int32

    ''' <summary>
    ''' Nothing until assigned. The s_ getter reads this through ToString.
    ''' </summary>
    Public Overridable Property CpfCnpj_tdda As [String]

    Public Overridable Property CodPes_tdda As Int32

    ''' <summary>
    ''' Holds -32768 to 32767, the SmallInt range of the matching entity property.
    ''' </summary>
    Public Overridable Property Status_tdda As Int16

    ''' <summary>
    ''' Double, the same type as the entity's Valor_tdda.
    ''' </summary>
    Public Overridable Property Valor_tdda As [Double]

    ''' <summary>
    ''' DateTime.MinValue until assigned.
    ''' </summary>
    Public Overridable Property DtVencimento_tdda As DateTime

    Public Overridable Property CodigoBarra_tdda As [String]

    Public Overridable Property NossoNumero_tdda As [String]

    Public Overridable Property Mensagem_tdda As [String]

    Public Overridable Property Mensagem2_tdda As [String]

    Public Overridable Property CodigoProtesto_tdda As [String]

    ''' <summary>
    ''' Holds 0 to 255, the TinyInt range of the matching entity property.
    ''' </summary>
    Public Overridable Property DiasProtesto_tdda As [Byte]

    Public Overridable Property DtLimitePgto_tdda As DateTime

    ''' <summary>
    ''' The last of the fifteen typed properties; the order here matches the GetOrdinal indexes 0 to
    ''' 14.
    ''' </summary>
    Public Overridable Property NomeFornecedor_tdda As [String]


    ''' <summary>
    ''' The flag is cleared before parsing. If Int32.Parse throws FormatException on non-numeric
    ''' text, or OverflowException outside -2147483648 to 2147483647, the column is left marked
    ''' as set with its old value.
    ''' </summary>
    Public Overridable Property s_Id_tdda As [String]
        Get
            ' The flag wins over the value: a flagged column reads as "" even if the typed
            ' property holds a number.
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.Id_tdda))) Then
                Return [String].Empty
            Else
                ' Int32.ToString uses the current culture's number format.
                Return Me.Id_tdda.ToString()
            End If
        End Get
        Set
            ' In VB, Nothing compared with String.Empty by = is True, so assigning Nothing also
            ' flags the column as null.
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Id_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Id_tdda)) = False
                ' Example: "42" stores 42 with the flag clear; "4x" clears the flag and then
                ' throws FormatException, leaving the old value.
                Me.Id_tdda = Int32.Parse(Value)
            End If
        End Set

    End Property

    Public Overridable Property s_IdDda_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.IdDda_tdda))) Then
                Return [String].Empty
            Else
                Return Me.IdDda_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.IdDda_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.IdDda_tdda)) = False
                ' Same parse rule as s_Id_tdda, into IdDda_tdda.
                Me.IdDda_tdda = Int32.Parse(Value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' For string columns, a flag that is False on a property never assigned leaves the value
    ''' Nothing. The getter's ToString then throws NullReferenceException.
    ''' </summary>
    Public Overridable Property s_CpfCnpj_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.CpfCnpj_tdda))) Then
                Return [String].Empty
            Else
                ' A string column flagged as set but never assigned makes ToString throw here.
                Return Me.CpfCnpj_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.CpfCnpj_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.CpfCnpj_tdda)) = False
                ' String columns store the text as given, with no parse and no length check.
                Me.CpfCnpj_tdda = Value
            End If
        End Set

    End Property

    Public Overridable Property s_CodPes_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodPes_tdda))) Then
                Return [String].Empty
            Else
                Return Me.CodPes_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodPes_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodPes_tdda)) = False
                ' Int32.Parse, with the same range and failure cases as s_Id_tdda.
                Me.CodPes_tdda = Int32.Parse(Value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Int16.Parse accepts -32768 to 32767 and throws OverflowException outside that range.
    ''' </summary>
    Public Overridable Property s_Status_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.Status_tdda))) Then
                Return [String].Empty
            Else
                Return Me.Status_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Status_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Status_tdda)) = False
                ' Example: "40000" clears the flag and then throws OverflowException, leaving
                ' Status_tdda at its earlier value.
                Me.Status_tdda = Int16.Parse(Value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Double.Parse and ToString use the current culture. "1,5" reads as 1.5 under a
    ''' comma-decimal culture and as 15 under en-US, so the text round-trips only within one
    ''' culture.
    ''' </summary>
    Public Overridable Property s_Valor_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.Valor_tdda))) Then
                Return [String].Empty
            Else
                Return Me.Valor_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Valor_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Valor_tdda)) = False
                ' Double.Parse throws FormatException for text it cannot read, after the flag is
                ' already cleared.
                Me.Valor_tdda = Double.Parse(Value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' DateTime.Parse and ToString use the current culture, so the order of day and month in
    ''' the text follows it.
    ''' </summary>
    Public Overridable Property s_DtVencimento_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.DtVencimento_tdda))) Then
                Return [String].Empty
            Else
                Return Me.DtVencimento_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.DtVencimento_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.DtVencimento_tdda)) = False
                ' DateTime.Parse throws FormatException for text it cannot read, again after the
                ' flag has been cleared.
                Me.DtVencimento_tdda = DateTime.Parse(Value)
            End If
        End Set

    End Property

    Public Overridable Property s_CodigoBarra_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodigoBarra_tdda))) Then
                Return [String].Empty
            Else
                Return Me.CodigoBarra_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodigoBarra_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodigoBarra_tdda)) = False
                ' Stored unchanged, with no length check.
                Me.CodigoBarra_tdda = Value
            End If
        End Set

    End Property

    Public Overridable Property s_NossoNumero_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.NossoNumero_tdda))) Then
                Return [String].Empty
            Else
                Return Me.NossoNumero_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.NossoNumero_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.NossoNumero_tdda)) = False
                ' Stored unchanged.
                Me.NossoNumero_tdda = Value
            End If
        End Set

    End Property

    Public Overridable Property s_Mensagem_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.Mensagem_tdda))) Then
                Return [String].Empty
            Else
                Return Me.Mensagem_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Mensagem_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Mensagem_tdda)) = False
                ' Stored unchanged.
                Me.Mensagem_tdda = Value
            End If
        End Set

    End Property

    Public Overridable Property s_Mensagem2_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.Mensagem2_tdda))) Then
                Return [String].Empty
            Else
                Return Me.Mensagem2_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Mensagem2_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.Mensagem2_tdda)) = False
                ' Stored unchanged.
                Me.Mensagem2_tdda = Value
            End If
        End Set

    End Property

    Public Overridable Property s_CodigoProtesto_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodigoProtesto_tdda))) Then
                Return [String].Empty
            Else
                Return Me.CodigoProtesto_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodigoProtesto_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.CodigoProtesto_tdda)) = False
                ' Stored unchanged.
                Me.CodigoProtesto_tdda = Value
            End If
        End Set

    End Property

    ''' <summary>
    ''' Byte.Parse accepts 0 to 255; "300" throws OverflowException after the flag has already
    ''' been cleared.
    ''' </summary>
    Public Overridable Property s_DiasProtesto_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.DiasProtesto_tdda))) Then
                Return [String].Empty
            Else
                Return Me.DiasProtesto_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.DiasProtesto_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.DiasProtesto_tdda)) = False
                ' Example: "30" stores 30; "-1" also throws OverflowException, since Byte has no
                ' negative values.
                Me.DiasProtesto_tdda = Byte.Parse(Value)
            End If
        End Set

    End Property

    Public Overridable Property s_DtLimitePgto_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.DtLimitePgto_tdda))) Then
                Return [String].Empty
            Else
                Return Me.DtLimitePgto_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.DtLimitePgto_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.DtLimitePgto_tdda)) = False
                ' Same parse and culture rules as s_DtVencimento_tdda.
                Me.DtLimitePgto_tdda = DateTime.Parse(Value)
            End If
        End Set

    End Property

    Public Overridable Property s_NomeFornecedor_tdda As [String]
        Get
            If (Me._columnNulls(Me.GetOrdinal(MyColumnNames.NomeFornecedor_tdda))) Then
                Return [String].Empty
            Else
                Return Me.NomeFornecedor_tdda.ToString()
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.NomeFornecedor_tdda)) = True
            Else
                Me._columnNulls(Me.GetOrdinal(MyColumnNames.NomeFornecedor_tdda)) = False
                ' Stored unchanged, like the other string columns.
                Me.NomeFornecedor_tdda = Value
            End If
        End Set

    End Property


    ''' <summary>
    ''' The same fifteen names as the entity's ColumnNames and as the GetOrdinal cases. A column
    ''' added to one of the three lists has to be added to the other two.
    ''' </summary>
    Public Class MyColumnNames

        Public Const Id_tdda As String = "Id_tdda"

        Public Const IdDda_tdda As String = "IdDda_tdda"

        Public Const CpfCnpj_tdda As String = "CpfCnpj_tdda"

        Public Const CodPes_tdda As String = "CodPes_tdda"

        Public Const Status_tdda As String = "Status_tdda"

        Public Const Valor_tdda As String = "Valor_tdda"

        Public Const DtVencimento_tdda As String = "DtVencimento_tdda"

        Public Const CodigoBarra_tdda As String = "CodigoBarra_tdda"

        Public Const NossoNumero_tdda As String = "NossoNumero_tdda"

        Public Const Mensagem_tdda As String = "Mensagem_tdda"

        Public Const Mensagem2_tdda As String = "Mensagem2_tdda"

        Public Const CodigoProtesto_tdda As String = "CodigoProtesto_tdda"

        Public Const DiasProtesto_tdda As String = "DiasProtesto_tdda"

        Public Const DtLimitePgto_tdda As String = "DtLimitePgto_tdda"

        Public Const NomeFornecedor_tdda As String = "NomeFornecedor_tdda"

    End Class


    ''' <summary>
    ''' Fifteen flags, indices 0 to 14, one per column in GetOrdinal order. A new info starts
    ''' with every flag False, so every column counts as set until SetColumnNull or an s_ setter
    ''' given "" marks it. The typed property setters do not touch these flags. Assigning a
    ''' value after SetColumnNull still leaves the column flagged as null.
    ''' </summary>
    Private _columnNulls(14) As Boolean

    ''' <summary>
    ''' The name must be one GetOrdinal knows, or the array access throws.
    ''' </summary>
    Public Sub SetColumnNull(ByVal columnName As String) Implements Info.SetColumnNull
        ' The flag is set only. The typed value stays as it was, and the s_ getter will report ""
        ' regardless of it.
        Me._columnNulls(Me.GetOrdinal(columnName)) = True
    End Sub

    Public Function IsColumnNull(ByVal columnName As String) As Boolean Implements Info.IsColumnNull
        ' An unknown name throws IndexOutOfRangeException from the array access instead of
        ' returning False.
        Return Me._columnNulls(Me.GetOrdinal(columnName))
    End Function

    ''' <summary>
    ''' Maps a column name to its flag index. An unknown name returns -1, and the array access
    ''' in the caller then throws IndexOutOfRangeException.
    ''' </summary>
    Private Function GetOrdinal(ByVal NomeColuna As String) As Integer

        ' String cases follow the project's Option Compare setting. Under the default Binary
        ' setting "id_tdda" does not match and falls through to Case Else.
        Select Case NomeColuna

            Case "Id_tdda"
                ' Index 0 is the key. The indexes run 0 to 14 in constant order, matching the
                ' upper bound of _columnNulls.
                Return (0)

            Case "IdDda_tdda"
                Return (1)

            Case "CpfCnpj_tdda"
                Return (2)

            Case "CodPes_tdda"
                Return (3)

            Case "Status_tdda"
                Return (4)

            Case "Valor_tdda"
                Return (5)

            Case "DtVencimento_tdda"
                Return (6)

            Case "CodigoBarra_tdda"
                Return (7)

            Case "NossoNumero_tdda"
                Return (8)

            Case "Mensagem_tdda"
                Return (9)

            Case "Mensagem2_tdda"
                Return (10)

            Case "CodigoProtesto_tdda"
                Return (11)

            Case "DiasProtesto_tdda"
                Return (12)

            Case "DtLimitePgto_tdda"
                Return (13)

            Case "NomeFornecedor_tdda"
                Return (14)

            Case Else
                ' -1 is not a valid index into _columnNulls, so the callers' array access throws
                ' rather than reading a wrong flag.
                Return -1
        End Select

    End Function

    ''' <summary>
    ''' Returns a new MyColumnNames on each call; it holds only constants.
    ''' </summary>
    Public Function ColumnNames() As MyColumnNames
        ' An instance method rather than a shared one, so callers write info.ColumnNames().X, as
        ' AddNew does.
        Return New MyColumnNames()
    End Function

End Class
#End If

#End Region
