' Maps the Pessoas table onto a SqlClientEntity. LoadAll and LoadByPrimaryKey fill the entity with
' rows, and the typed and s_ text properties read and write the columns of the current row.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build the commands the base class runs.
' The nested Parameters, ColumnNames and MyFields types give, per column, the typed parameter, the
' exact column name and the field slot that the accessors, commands and clause builders draw on.
' Where, Aggregate and Joins each create their clause object on first read and hand conditions to
' the entity's Query, where where and aggregate entries stay until the matching reset flushes
' them. The info-object methods copy a PessoasInfo into or out of the current row, send Insert and
' Alter to the base class after ValidaDados, and remove a deleted key from the loaded rows as well
' as from the table.
Imports System.Text
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Data-access entity for the Pessoas table. Every load, command and join condition built here
''' uses QuerySource as the table name. Each column appears in the Parameters, ColumnNames,
''' PessoasColumnNames, MyFields, typed, string, where, aggregate and join sections, so a column
''' that is added or renamed has to be changed in all of them together.
''' </summary>
Public MustInherit Class _Pessoas
    Inherits SqlClientEntity

    ''' <summary>
    ''' This is the only constructor of this MustInherit class, so every derived instance runs it.
    ''' QuerySource is therefore in place before any load, command or clause builder reads it.
    ''' </summary>
    Public Sub New()
        ' The table name goes into LoadAll as is and into square brackets everywhere else.
        ' TearOffJoinParameter writes "Pessoas" as a literal, so a change here has to be made
        ' there as well.
        Me.QuerySource = "Pessoas"
    End Sub

#Region "Predefined SQL Functions"

    ''' <summary>
    ''' Forwards to the base AddNew unchanged. The overload that takes a PessoasInfo calls
    ''' MyBase.AddNew directly, which goes to the base class and skips both this override and any
    ''' override a derived class adds.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row. No parameters are needed, so parameters stays Nothing. Returns whatever
    ''' LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Passing Nothing rather than an empty ListDictionary means the call carries no parameter
        ' collection. The SELECT below has no placeholders that would need one.
        Dim parameters As ListDictionary = Nothing

        ' With the constructor's value the text sent is exactly SELECT * FROM Pessoas, with no
        ' WHERE clause, so the whole table is loaded into the entity. The Boolean from LoadFromSql
        ' is returned as is.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function

    ''' <summary>
    ''' Loads the row whose key equals cod_pes. The text sent is the parameter declarations from
    ''' CriaDeclaracaoParametros, then the SELECT, then the key predicate from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal cod_pes As Integer) As Boolean

        ' One dictionary serves both calls below. CriaDeclaracaoParametros reads it to write the
        ' declarations, and the same object goes to LoadFromSql with the value, so the declared
        ' parameter and the bound value come from the same entry.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""

        ' This is the one parameter that both the declarations and the key predicate refer to.
        ' GetPrimaryKeyFields lists Cod_pes as the only key column, so one value is enough.
        parameters.Add(_Pessoas.Parameters.Cod_pes, cod_pes)

        ' Built from the dictionary before any SELECT text exists, so the declarations stand at
        ' the very start of the batch, ahead of the query that refers to them.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' where is still empty here, so this line ends in "WHERE ". The predicate is appended
        ' when the call below joins strSQL and where. Moving the assignment above this line
        ' would put the predicate into the text twice.
        strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

        where = MyBase.GetWherePrimaryKey()

        ' For a key of 42 the batch is the declaration text, then SELECT * FROM [Pessoas] WHERE ,
        ' then the predicate from GetWherePrimaryKey. The value 42 is not concatenated into the
        ' text; it travels in the parameters dictionary.
        Return MyBase.LoadFromSql(strSQL + where, parameters)

    End Function


    ''' <summary>
    ''' Adiciona uma coleção  de informações de colunas disponíveis para esta entidade
    ''' </summary>
    ''' <returns>Classe PessoasColumnNames</returns>
    Public Function ColumnNamesCOM() As PessoasColumnNames

        ' Created on first use and kept for the life of this entity, so every caller gets the
        ' same instance.
        If _columnNamesCOM Is Nothing Then
            ' PessoasColumnNames has no fields, so the one shared instance exposes only constant
            ' strings, and no caller can change what another caller reads.
            _columnNamesCOM = New PessoasColumnNames()
        End If
        Return _columnNamesCOM

    End Function

    ''' <summary>
    ''' Nothing until ColumnNamesCOM first runs, and nothing in this class sets it back to Nothing
    ''' afterwards.
    ''' </summary>
    Private _columnNamesCOM As PessoasColumnNames

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Parameter definitions, one per column. Each name is "@" followed by the exact column
    ''' name, because GetInsertCommand builds its column list by removing the "@". The third
    ''' argument is the size: the declared length for VarChar columns and 0 for fixed-size
    ''' types.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Every read calls CriaADODBAParameter again instead of returning a stored parameter.
        ''' Each command and each where, aggregate or join condition therefore gets the result
        ''' of its own call.
        ''' </summary>
        Public Shared ReadOnly Property Cod_pes As UAUADODB.Parameter
            Get
                ' Int needs no size, hence 0. This parameter serves LoadByPrimaryKey,
                ' GetDeleteCommand and the first slot of CreateParameters, so renaming "@Cod_pes"
                ' also changes the key column name that GetInsertCommand derives from it.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_pes", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Second in CreateParameters, so [Nome_pes] is the second column of the insert list and
        ''' binds to the second "?". Its size of 150 is the same width NomeFant_Pes declares.
        ''' </summary>
        Public Shared ReadOnly Property Nome_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Nome_pes", SqlDbType.VarChar, 150)
            End Get
        End Property

        ''' <summary>
        ''' Third in CreateParameters. Its value reaches the row through the Byte property Tipo_pes
        ''' or through the text property s_Tipo_pes.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_pes As UAUADODB.Parameter
            Get
                ' TinyInt columns pair with the Byte properties below, whose range is 0 to
                ' 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Fourth in CreateParameters, between Tipo_pes and Dtcad_pes, so it binds to the fourth
        ''' "?" of the insert.
        ''' </summary>
        Public Shared ReadOnly Property Cpf_pes As UAUADODB.Parameter
            Get
                ' The size is the length declared on the parameter. A change to the column's
                ' width needs the same change here.
                Return UAUADODBUtil.CriaADODBAParameter("@Cpf_pes", SqlDbType.VarChar, 14)
            End Get
        End Property

        ''' <summary>
        ''' First of four DateTime parameters, with Dtnasc_pes, DataAlt_pes and DataCadPortal_pes.
        ''' All four declare size 0 and pair with DateTime properties whose text form goes through
        ''' GetDateTimeAsString and SetDateTimeAsString.
        ''' </summary>
        Public Shared ReadOnly Property Dtcad_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dtcad_pes", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Sixth in CreateParameters; a DateTime with no size, like Dtcad_pes before it.
        ''' </summary>
        Public Shared ReadOnly Property Dtnasc_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dtnasc_pes", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' A TinyInt paired with the Byte property IntExt_pes; seventh in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property IntExt_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExt_pes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Declares 8 characters, the same width UsrAlt_pes and CNAE_pes declare; eighth in
        ''' CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pes", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' Ninth in CreateParameters, directly after UsrCad_pes and with the same 8-character size.
        ''' </summary>
        Public Shared ReadOnly Property UsrAlt_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_pes", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt and tenth in CreateParameters; pairs with the Byte property Status_pes and the
        ''' text property s_Status_pes.
        ''' </summary>
        Public Shared ReadOnly Property Status_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_pes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Eleventh in CreateParameters, declaring 50 characters.
        ''' </summary>
        Public Shared ReadOnly Property Tratamento_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tratamento_pes", SqlDbType.VarChar, 50)
            End Get
        End Property

        ''' <summary>
        ''' At 400 characters this is the widest VarChar among these parameters; twelfth in
        ''' CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property Email_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Email_pes", SqlDbType.VarChar, 400)
            End Get
        End Property

        ''' <summary>
        ''' Declares 255 characters; thirteenth in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property EndWWW_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EndWWW_pes", SqlDbType.VarChar, 255)
            End Get
        End Property

        ''' <summary>
        ''' The name keeps the capital P of the column, so GetInsertCommand writes [Matricula_Pes]
        ''' with the same casing ColumnNames uses. Fourteenth in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property Matricula_Pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Matricula_Pes", SqlDbType.VarChar, 15)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt, fifteenth in CreateParameters. AddNew and GetInfoData copy AtInat_pes without
        ''' testing for NULL, the only Byte column they handle that way.
        ''' </summary>
        Public Shared ReadOnly Property AtInat_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_pes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime, sixteenth in CreateParameters, directly after AtInat_pes.
        ''' </summary>
        Public Shared ReadOnly Property DataAlt_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_pes", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Capital P as in ColumnNames.NomeFant_Pes. It declares 150 characters like Nome_pes and
        ''' sits seventeenth in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property NomeFant_Pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomeFant_Pes", SqlDbType.VarChar, 150)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt, eighteenth in CreateParameters, paired with the Byte property Anexos_pes.
        ''' </summary>
        Public Shared ReadOnly Property Anexos_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_pes", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Declares 30 characters, as Inscrest_pes and Login_pes do; nineteenth in
        ''' CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property InscrMunic_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InscrMunic_pes", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' Twentieth in CreateParameters. The lower-case e of Inscrest is the spelling used
        ''' throughout this class, and it must stay identical in ColumnNames, the GetField literals
        ''' and the join key.
        ''' </summary>
        Public Shared ReadOnly Property Inscrest_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Inscrest_pes", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' Twenty-first in CreateParameters, with 30 characters.
        ''' </summary>
        Public Shared ReadOnly Property Login_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Login_pes", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' Twenty-second in CreateParameters, declaring 15 characters, the same width Matricula_Pes
        ''' declares.
        ''' </summary>
        Public Shared ReadOnly Property Senha_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Senha_pes", SqlDbType.VarChar, 15)
            End Get
        End Property

        ''' <summary>
        ''' Twenty-third in CreateParameters, declaring 8 characters.
        ''' </summary>
        Public Shared ReadOnly Property CNAE_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CNAE_pes", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' Twenty-fourth in CreateParameters and the last DateTime in that order.
        ''' </summary>
        Public Shared ReadOnly Property DataCadPortal_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCadPortal_pes", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Twenty-fifth in CreateParameters and the first of the two Bit parameters.
        ''' </summary>
        Public Shared ReadOnly Property CadastradoPrefeituraGyn_pes As UAUADODB.Parameter
            Get
                ' Bit columns pair with the Boolean properties below.
                Return UAUADODBUtil.CriaADODBAParameter("@CadastradoPrefeituraGyn_pes", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Bit, twenty-sixth in CreateParameters. Like CadastradoPrefeituraGyn_pes, it is copied by
        ''' AddNew and GetInfoData without a NULL test.
        ''' </summary>
        Public Shared ReadOnly Property HabilitadoRiscoSacado_pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HabilitadoRiscoSacado_pes", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Capital P as in ColumnNames.CEI_Pes. It declares 12 characters and sits twenty-seventh
        ''' in CreateParameters.
        ''' </summary>
        Public Shared ReadOnly Property CEI_Pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CEI_Pes", SqlDbType.VarChar, 12)
            End Get
        End Property

        ''' <summary>
        ''' Twenty-eighth in CreateParameters, directly before BloqueioLgpd_Pes.
        ''' </summary>
        Public Shared ReadOnly Property IntegradoEDI_pes As UAUADODB.Parameter
            Get
                ' IntegradoEDI_pes and BloqueioLgpd_Pes are Int and pair with Integer
                ' properties, not Byte.
                Return UAUADODBUtil.CriaADODBAParameter("@IntegradoEDI_pes", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Last in CreateParameters, so [BloqueioLgpd_Pes] ends the insert column list and binds to
        ''' the twenty-ninth "?".
        ''' </summary>
        Public Shared ReadOnly Property BloqueioLgpd_Pes As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BloqueioLgpd_Pes", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Extrai as informações das colunas disponíveis para esta entidade
    ''' </summary>
    <ComClass()>
    Public Class PessoasColumnNames

        ''' <summary>
        ''' ColumnNames holds only Const members, which are shared and so are not part of a COM
        ''' class interface. These instance properties return the same strings and are reached
        ''' through ColumnNamesCOM.
        ''' </summary>
        Public ReadOnly Property Cod_pes As String
            Get
                ' The Const value is compiled into this getter, so a change in ColumnNames reaches
                ' COM callers once this class is rebuilt, with no change needed on their side.
                Return ColumnNames.Cod_pes
            End Get
        End Property

        Public ReadOnly Property Nome_pes As String
            Get
                Return ColumnNames.Nome_pes
            End Get
        End Property

        Public ReadOnly Property Tipo_pes As String
            Get
                Return ColumnNames.Tipo_pes
            End Get
        End Property

        Public ReadOnly Property Cpf_pes As String
            Get
                Return ColumnNames.Cpf_pes
            End Get
        End Property

        Public ReadOnly Property Dtcad_pes As String
            Get
                Return ColumnNames.Dtcad_pes
            End Get
        End Property

        Public ReadOnly Property Dtnasc_pes As String
            Get
                Return ColumnNames.Dtnasc_pes
            End Get
        End Property

        Public ReadOnly Property IntExt_pes As String
            Get
                Return ColumnNames.IntExt_pes
            End Get
        End Property

        Public ReadOnly Property UsrCad_pes As String
            Get
                Return ColumnNames.UsrCad_pes
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pes As String
            Get
                Return ColumnNames.UsrAlt_pes
            End Get
        End Property

        Public ReadOnly Property Status_pes As String
            Get
                Return ColumnNames.Status_pes
            End Get
        End Property

        Public ReadOnly Property Tratamento_pes As String
            Get
                Return ColumnNames.Tratamento_pes
            End Get
        End Property

        Public ReadOnly Property Email_pes As String
            Get
                Return ColumnNames.Email_pes
            End Get
        End Property

        Public ReadOnly Property EndWWW_pes As String
            Get
                Return ColumnNames.EndWWW_pes
            End Get
        End Property

        Public ReadOnly Property Matricula_Pes As String
            Get
                Return ColumnNames.Matricula_Pes
            End Get
        End Property

        Public ReadOnly Property AtInat_pes As String
            Get
                Return ColumnNames.AtInat_pes
            End Get
        End Property

        Public ReadOnly Property DataAlt_pes As String
            Get
                Return ColumnNames.DataAlt_pes
            End Get
        End Property

        Public ReadOnly Property NomeFant_Pes As String
            Get
                Return ColumnNames.NomeFant_Pes
            End Get
        End Property

        Public ReadOnly Property Anexos_pes As String
            Get
                Return ColumnNames.Anexos_pes
            End Get
        End Property

        Public ReadOnly Property InscrMunic_pes As String
            Get
                Return ColumnNames.InscrMunic_pes
            End Get
        End Property

        Public ReadOnly Property Inscrest_pes As String
            Get
                Return ColumnNames.Inscrest_pes
            End Get
        End Property

        Public ReadOnly Property Login_pes As String
            Get
                Return ColumnNames.Login_pes
            End Get
        End Property

        Public ReadOnly Property Senha_pes As String
            Get
                Return ColumnNames.Senha_pes
            End Get
        End Property

        Public ReadOnly Property CNAE_pes As String
            Get
                Return ColumnNames.CNAE_pes
            End Get
        End Property

        Public ReadOnly Property DataCadPortal_pes As String
            Get
                Return ColumnNames.DataCadPortal_pes
            End Get
        End Property

        Public ReadOnly Property CadastradoPrefeituraGyn_pes As String
            Get
                Return ColumnNames.CadastradoPrefeituraGyn_pes
            End Get
        End Property

        Public ReadOnly Property HabilitadoRiscoSacado_pes As String
            Get
                Return ColumnNames.HabilitadoRiscoSacado_pes
            End Get
        End Property

        Public ReadOnly Property CEI_Pes As String
            Get
                Return ColumnNames.CEI_Pes
            End Get
        End Property

        Public ReadOnly Property IntegradoEDI_pes As String
            Get
                Return ColumnNames.IntegradoEDI_pes
            End Get
        End Property

        ''' <summary>
        ''' Last of the 29 properties. A column added to ColumnNames needs a matching property here
        ''' before COM callers can read its name.
        ''' </summary>
        Public ReadOnly Property BloqueioLgpd_Pes As String
            Get
                Return ColumnNames.BloqueioLgpd_Pes
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Column names exactly as they appear in the table. These strings are the names passed to
    ''' IsColumnNull and SetColumnNull, and they are also the literal keys the
    ''' TearOffJoinParameter lookups search for.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' The same text appears as a literal in GetPrimaryKeyFields, in the GetField calls of
        ''' s_Cod_pes and Cod_pes, and as the key that TearOffJoinParameter.Cod_pes checks. A rename
        ''' has to reach all of those literals as well as this constant.
        ''' </summary>
        Public Const Cod_pes As String = "Cod_pes"
        ''' <summary>
        ''' Because these strings are Const, they are copied at compile time into any assembly that
        ''' reads them. Code outside this project therefore keeps the old text until it is rebuilt.
        ''' </summary>
        Public Const Nome_pes As String = "Nome_pes"
        Public Const Tipo_pes As String = "Tipo_pes"
        Public Const Cpf_pes As String = "Cpf_pes"
        Public Const Dtcad_pes As String = "Dtcad_pes"
        Public Const Dtnasc_pes As String = "Dtnasc_pes"
        Public Const IntExt_pes As String = "IntExt_pes"
        Public Const UsrCad_pes As String = "UsrCad_pes"
        Public Const UsrAlt_pes As String = "UsrAlt_pes"
        Public Const Status_pes As String = "Status_pes"
        Public Const Tratamento_pes As String = "Tratamento_pes"
        Public Const Email_pes As String = "Email_pes"
        Public Const EndWWW_pes As String = "EndWWW_pes"
        ''' <summary>
        ''' The suffix is _Pes here but _pes on most columns, and every literal copy of this name in
        ''' the class keeps the same casing.
        ''' </summary>
        Public Const Matricula_Pes As String = "Matricula_Pes"
        Public Const AtInat_pes As String = "AtInat_pes"
        Public Const DataAlt_pes As String = "DataAlt_pes"
        ''' <summary>
        ''' Capital-P suffix, like Matricula_Pes, CEI_Pes and BloqueioLgpd_Pes.
        ''' </summary>
        Public Const NomeFant_Pes As String = "NomeFant_Pes"
        Public Const Anexos_pes As String = "Anexos_pes"
        Public Const InscrMunic_pes As String = "InscrMunic_pes"
        Public Const Inscrest_pes As String = "Inscrest_pes"
        Public Const Login_pes As String = "Login_pes"
        Public Const Senha_pes As String = "Senha_pes"
        Public Const CNAE_pes As String = "CNAE_pes"
        Public Const DataCadPortal_pes As String = "DataCadPortal_pes"
        Public Const CadastradoPrefeituraGyn_pes As String = "CadastradoPrefeituraGyn_pes"
        Public Const HabilitadoRiscoSacado_pes As String = "HabilitadoRiscoSacado_pes"
        Public Const CEI_Pes As String = "CEI_Pes"
        Public Const IntegradoEDI_pes As String = "IntegradoEDI_pes"
        ''' <summary>
        ''' Last constant, matching the last parameter CreateParameters appends and the last field
        ''' slot in MyFields.
        ''' </summary>
        Public Const BloqueioLgpd_Pes As String = "BloqueioLgpd_Pes"

    End Class

#End Region

#Region "StringPropertyNames"

    ''' <summary>
    ''' Text form of Cod_pes. A NULL column reads as String.Empty. Writing String.Empty or
    ''' Nothing sets the column to NULL, because VB's = treats Nothing as an empty string, so
    ''' NULL reads as "" and "" writes back as NULL. Any other text is converted by
    ''' SetIntegerAsString before it reaches the typed property.
    ''' </summary>
    Public Overridable Property s_Cod_pes As String
        Get
            ' IsColumnNull is tested before GetField is read, so GetIntegerAsString is reached
            ' only for a non-NULL value.
            Return If(Me.IsColumnNull(ColumnNames.Cod_pes), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes")))
        End Get
        Set
            ' On the key column, an empty string leaves the row with a NULL key.
            If String.Empty = value Then
                ' Uses the same ColumnNames constant the getter tests, so a NULL set here reads
                ' back as String.Empty.
                Me.SetColumnNull(ColumnNames.Cod_pes)
            Else
                ' Goes through the Overridable Cod_pes property rather than SetInteger directly,
                ' so a derived class that overrides Cod_pes also sees writes made as text.
                Me.Cod_pes = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the exact empty string becomes NULL. A single space is not equal to String.Empty, so "
    ''' " is passed through SetStringAsString and written as text.
    ''' </summary>
    Public Overridable Property s_Nome_pes As String
        Get
            ' Text columns written through the s_ accessors never receive an empty string: ""
            ' is turned into NULL instead.
            Return If(Me.IsColumnNull(ColumnNames.Nome_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Nome_pes)
            Else
                ' The converted text goes through the Nome_pes setter, which calls SetString on
                ' the same slot and name the getter reads.
                Me.Nome_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt column. The getter formats with GetByteAsString, and the setter parses with
    ''' SetByteAsString before the Byte property Tipo_pes stores the value.
    ''' </summary>
    Public Overridable Property s_Tipo_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Tipo_pes), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_pes, "Tipo_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_pes)
            Else
                ' Writing "7" sends "7" to SetByteAsString, and the Byte it returns is stored by
                ' the Tipo_pes setter on the field slot the getter reads.
                Me.Tipo_pes = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL rule as the other text columns. The parameter for this column declares 14
    ''' characters.
    ''' </summary>
    Public Overridable Property s_Cpf_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Cpf_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cpf_pes, "Cpf_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Cpf_pes)
            Else
                ' Text other than String.Empty passes through SetStringAsString, then the Cpf_pes
                ' setter and SetString.
                Me.Cpf_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Dtcad_pes As String
        Get
            ' Date columns are formatted by GetDateTimeAsString and parsed by
            ' SetDateTimeAsString, so text written here must be in a form SetDateTimeAsString
            ' accepts.
            Return If(Me.IsColumnNull(ColumnNames.Dtcad_pes), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dtcad_pes, "Dtcad_pes")))
        End Get
        Set
            ' A NULL date reads back as String.Empty rather than as a formatted default DateTime,
            ' because the getter tests IsColumnNull before GetDateTimeAsString runs.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Dtcad_pes)
            Else
                ' The DateTime returned by SetDateTimeAsString is stored through the Dtcad_pes
                ' property, so an override of that property also sees this write.
                Me.Dtcad_pes = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same field slot and name as the DateTime property Dtnasc_pes, so a write through
    ''' either one goes to the same column the other reads.
    ''' </summary>
    Public Overridable Property s_Dtnasc_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Dtnasc_pes), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dtnasc_pes, "Dtnasc_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Dtnasc_pes)
            Else
                Me.Dtnasc_pes = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column handled like s_Tipo_pes. The parsed value is stored through the IntExt_pes
    ''' property.
    ''' </summary>
    Public Overridable Property s_IntExt_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.IntExt_pes), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.IntExt_pes, "IntExt_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.IntExt_pes)
            Else
                ' Text such as "1" goes through SetByteAsString, and the resulting Byte goes
                ' through the IntExt_pes setter.
                Me.IntExt_pes = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through SetStringAsString and then UsrCad_pes. The column's parameter declares 8
    ''' characters.
    ''' </summary>
    Public Overridable Property s_UsrCad_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.UsrCad_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_pes, "UsrCad_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_pes)
            Else
                Me.UsrCad_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same handling as s_UsrCad_pes, on its own column and field slot.
    ''' </summary>
    Public Overridable Property s_UsrAlt_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.UsrAlt_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_pes, "UsrAlt_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_pes)
            Else
                Me.UsrAlt_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt text round trip through GetByteAsString on read and SetByteAsString on write.
    ''' </summary>
    Public Overridable Property s_Status_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Status_pes), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_pes, "Status_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_pes)
            Else
                ' A value such as "2" is parsed to a Byte and stored through the Status_pes
                ' setter; String.Empty takes the branch above instead.
                Me.Status_pes = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String.Empty or Nothing clears Tratamento_pes to NULL instead of storing an empty string.
    ''' </summary>
    Public Overridable Property s_Tratamento_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Tratamento_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tratamento_pes, "Tratamento_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tratamento_pes)
            Else
                Me.Tratamento_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads through GetStringAsString only when the column is not NULL. The parameter allows 400
    ''' characters.
    ''' </summary>
    Public Overridable Property s_Email_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Email_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Email_pes, "Email_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Email_pes)
            Else
                Me.Email_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; NULL and String.Empty map onto each other as they do for the other text
    ''' columns.
    ''' </summary>
    Public Overridable Property s_EndWWW_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.EndWWW_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.EndWWW_pes, "EndWWW_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.EndWWW_pes)
            Else
                Me.EndWWW_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The literal "Matricula_Pes" given to GetField keeps the capital P of
    ''' ColumnNames.Matricula_Pes.
    ''' </summary>
    Public Overridable Property s_Matricula_Pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Matricula_Pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Matricula_Pes, "Matricula_Pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Matricula_Pes)
            Else
                Me.Matricula_Pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This setter can put NULL into AtInat_pes, while AddNew copies the column without a NULL test
    ''' and GetInfoData reads it without one.
    ''' </summary>
    Public Overridable Property s_AtInat_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.AtInat_pes), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_pes, "AtInat_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.AtInat_pes)
            Else
                ' Parsed with SetByteAsString and stored through the AtInat_pes setter, the same
                ' property AddNew writes.
                Me.AtInat_pes = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime text round trip; the parsed value reaches the row through the DataAlt_pes property.
    ''' </summary>
    Public Overridable Property s_DataAlt_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.DataAlt_pes), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_pes, "DataAlt_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_pes)
            Else
                Me.DataAlt_pes = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column whose capital-P name NomeFant_Pes appears the same in the constant and in the
    ''' literal.
    ''' </summary>
    Public Overridable Property s_NomeFant_Pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.NomeFant_Pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.NomeFant_Pes, "NomeFant_Pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NomeFant_Pes)
            Else
                Me.NomeFant_Pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt column, converted with the Byte helpers as s_Status_pes is.
    ''' </summary>
    Public Overridable Property s_Anexos_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Anexos_pes), String.Empty, MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_pes, "Anexos_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_pes)
            Else
                ' Text such as "3" becomes a Byte through SetByteAsString and is stored through
                ' the Anexos_pes setter.
                Me.Anexos_pes = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; the parameter declares 30 characters.
    ''' </summary>
    Public Overridable Property s_InscrMunic_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.InscrMunic_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.InscrMunic_pes, "InscrMunic_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.InscrMunic_pes)
            Else
                Me.InscrMunic_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column spelled Inscrest_pes alike in the constant, the literal and the field slot.
    ''' </summary>
    Public Overridable Property s_Inscrest_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Inscrest_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Inscrest_pes, "Inscrest_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Inscrest_pes)
            Else
                Me.Inscrest_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; String.Empty stores NULL rather than an empty string.
    ''' </summary>
    Public Overridable Property s_Login_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Login_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Login_pes, "Login_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Login_pes)
            Else
                Me.Login_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column converted with SetStringAsString; String.Empty writes NULL.
    ''' </summary>
    Public Overridable Property s_Senha_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.Senha_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Senha_pes, "Senha_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Senha_pes)
            Else
                Me.Senha_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column; the parameter declares 8 characters.
    ''' </summary>
    Public Overridable Property s_CNAE_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.CNAE_pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.CNAE_pes, "CNAE_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CNAE_pes)
            Else
                Me.CNAE_pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last DateTime column in CreateParameters order; parsing goes through
    ''' SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCadPortal_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.DataCadPortal_pes), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCadPortal_pes, "DataCadPortal_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCadPortal_pes)
            Else
                Me.DataCadPortal_pes = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CadastradoPrefeituraGyn_pes As String
        Get
            ' Boolean columns are converted by GetBooleanAsString and SetBooleanAsString.
            Return If(Me.IsColumnNull(ColumnNames.CadastradoPrefeituraGyn_pes), String.Empty, MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.CadastradoPrefeituraGyn_pes, "CadastradoPrefeituraGyn_pes")))
        End Get
        Set
            ' The Boolean property has no NULL value of its own, so of this pair only the s_
            ' setter can leave the bit NULL.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CadastradoPrefeituraGyn_pes)
            Else
                ' Text other than String.Empty is turned into a Boolean by SetBooleanAsString and
                ' stored through the CadastradoPrefeituraGyn_pes setter.
                Me.CadastradoPrefeituraGyn_pes = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit column converted with the Boolean helpers, as s_CadastradoPrefeituraGyn_pes is.
    ''' </summary>
    Public Overridable Property s_HabilitadoRiscoSacado_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.HabilitadoRiscoSacado_pes), String.Empty, MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.HabilitadoRiscoSacado_pes, "HabilitadoRiscoSacado_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.HabilitadoRiscoSacado_pes)
            Else
                Me.HabilitadoRiscoSacado_pes = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with the capital-P name CEI_Pes.
    ''' </summary>
    Public Overridable Property s_CEI_Pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.CEI_Pes), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.CEI_Pes, "CEI_Pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CEI_Pes)
            Else
                Me.CEI_Pes = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int column, so conversion uses GetIntegerAsString and SetIntegerAsString rather than the
    ''' Byte helpers the TinyInt columns use.
    ''' </summary>
    Public Overridable Property s_IntegradoEDI_pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.IntegradoEDI_pes), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.IntegradoEDI_pes, "IntegradoEDI_pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.IntegradoEDI_pes)
            Else
                ' Text such as "10" becomes an Integer through SetIntegerAsString and is stored
                ' through the IntegradoEDI_pes setter.
                Me.IntegradoEDI_pes = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int column handled like s_IntegradoEDI_pes; the last of the s_ properties.
    ''' </summary>
    Public Overridable Property s_BloqueioLgpd_Pes As String
        Get
            Return If(Me.IsColumnNull(ColumnNames.BloqueioLgpd_Pes), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.BloqueioLgpd_Pes, "BloqueioLgpd_Pes")))
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.BloqueioLgpd_Pes)
            Else
                ' The same Integer path as s_Cod_pes and s_IntegradoEDI_pes, ending in the
                ' BloqueioLgpd_Pes setter.
                Me.BloqueioLgpd_Pes = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity and shared by all callers. Conditions added through it build up
    ''' on this entity's query until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Me is passed, so conditions added through the clause go to this entity's Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Where is first read. WhereClauseReset empties the clause, but this object is
    ''' kept and reused.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created once per entity. Aggregate parameters build up on this entity's query until
    ''' AggregateClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Same lazy creation as Where, with Me as the entity whose Query receives the
            ' parameters.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    ''' <summary>
    ''' Nothing until Aggregate is first read; AggregateClauseReset keeps the object.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Commands"
    ''' <summary>
    ''' Builds INSERT INTO [Pessoas] ([Cod_pes],[Nome_pes],...) VALUES (?,?,...), with one
    ''' column and one "?" for every parameter CreateParameters appended. The placeholders are
    ''' positional, so values are matched to columns by the order of cmd.Parameters. The key is
    ''' inserted like any other column, so Cod_pes has to be set on the row beforehand.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command per call; nothing is kept between calls to this method.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()

        ' adCmdText, so the text set below is sent as SQL rather than as a table or procedure
        ' name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be in place before the loop, because the loop reads them to
        ' build both lists.
        CreateParameters(cmd)

        ' With the first two parameters, columns becomes "[Cod_pes],[Nome_pes]," and values
        ' becomes "?,?,". The trailing comma is cut off below.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' For "@Cod_pes" this step and the next two append [Cod_pes],. The brackets let SQL
            ' Server accept names that would otherwise need quoting.
            columns.Append("[")
            ' Replace removes every "@", so "@Nome_pes" becomes "Nome_pes". No column name
            ' contains "@", so only the prefix is removed.
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            ' One positional "?" per parameter, so the count of placeholders equals the count of
            ' columns: 29 of each for this table.
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the last comma. CreateParameters always appends 29
        ' parameters, so neither builder is empty here. An empty builder would give a length
        ' of -1 and throw ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The UPDATE text comes from GetSQLUpdate, which receives the full parameter list in
    ''' CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Built fresh on each call, like the insert command.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The same 29 parameters as the insert, in the same order.
        CreateParameters(cmd)
        ' GetSQLUpdate reads cmd.Parameters, so CreateParameters has to run before this line.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Deletes by key alone. The command carries only the Cod_pes parameter,
    ''' CriaDeclaracaoParametros puts its declaration in front of the DELETE, and
    ''' GetWherePrimaryKey supplies the predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' Fresh command per call, like the other two commands.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key parameter is appended, while insert and update take all 29.
        cmd.Parameters.Append(Parameters.Cod_pes)
        ' This line assigns rather than appends, so the declarations come first in the text.
        ' The DELETE is added after them on the next line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' After the declarations the text reads DELETE FROM [Pessoas] WHERE followed by the
        ' predicate from GetWherePrimaryKey, the same call LoadByPrimaryKey appends.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter per column, key first. The order decides the insert column list,
    ''' the positions of its "?" placeholders and the list GetSQLUpdate receives, so reordering
    ''' or adding a line changes all three.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Position 1, so GetInsertCommand writes [Cod_pes] first and binds the first "?" to it.
        cmd.Parameters.Append(Parameters.Cod_pes)
        cmd.Parameters.Append(Parameters.Nome_pes)
        cmd.Parameters.Append(Parameters.Tipo_pes)
        cmd.Parameters.Append(Parameters.Cpf_pes)
        cmd.Parameters.Append(Parameters.Dtcad_pes)
        cmd.Parameters.Append(Parameters.Dtnasc_pes)
        cmd.Parameters.Append(Parameters.IntExt_pes)
        cmd.Parameters.Append(Parameters.UsrCad_pes)
        cmd.Parameters.Append(Parameters.UsrAlt_pes)
        cmd.Parameters.Append(Parameters.Status_pes)
        cmd.Parameters.Append(Parameters.Tratamento_pes)
        cmd.Parameters.Append(Parameters.Email_pes)
        cmd.Parameters.Append(Parameters.EndWWW_pes)
        cmd.Parameters.Append(Parameters.Matricula_Pes)
        cmd.Parameters.Append(Parameters.AtInat_pes)
        cmd.Parameters.Append(Parameters.DataAlt_pes)
        cmd.Parameters.Append(Parameters.NomeFant_Pes)
        cmd.Parameters.Append(Parameters.Anexos_pes)
        cmd.Parameters.Append(Parameters.InscrMunic_pes)
        cmd.Parameters.Append(Parameters.Inscrest_pes)
        cmd.Parameters.Append(Parameters.Login_pes)
        cmd.Parameters.Append(Parameters.Senha_pes)
        cmd.Parameters.Append(Parameters.CNAE_pes)
        cmd.Parameters.Append(Parameters.DataCadPortal_pes)
        cmd.Parameters.Append(Parameters.CadastradoPrefeituraGyn_pes)
        cmd.Parameters.Append(Parameters.HabilitadoRiscoSacado_pes)
        cmd.Parameters.Append(Parameters.CEI_Pes)
        cmd.Parameters.Append(Parameters.IntegradoEDI_pes)
        ' Position 29 and the last column of the insert list.
        cmd.Parameters.Append(Parameters.BloqueioLgpd_Pes)
    End Sub

    ''' <summary>
    ''' Cod_pes is the only key column. LoadByPrimaryKey and GetDeleteCommand bind only Cod_pes,
    ''' so adding a key column here needs matching parameters in both.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is returned on each call, so a caller that changes the array does not change
        ' the key list the next caller gets.
        Return New String() {"Cod_pes"}
    End Function
#End Region

#Region "Fields Collection"
    ''' <summary>
    ''' One Field slot per column. Every typed accessor passes its slot to GetField together
    ''' with the column's name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Auto-implemented and Nothing until written. MyFields is Private, so only code inside
        ''' _Pessoas reaches these slots.
        ''' </summary>
        Public Property Cod_pes As UAUADODB.Field
        Public Property Nome_pes As UAUADODB.Field
        Public Property Tipo_pes As UAUADODB.Field
        Public Property Cpf_pes As UAUADODB.Field
        Public Property Dtcad_pes As UAUADODB.Field
        Public Property Dtnasc_pes As UAUADODB.Field
        Public Property IntExt_pes As UAUADODB.Field
        Public Property UsrCad_pes As UAUADODB.Field
        Public Property UsrAlt_pes As UAUADODB.Field
        Public Property Status_pes As UAUADODB.Field
        Public Property Tratamento_pes As UAUADODB.Field
        Public Property Email_pes As UAUADODB.Field
        Public Property EndWWW_pes As UAUADODB.Field
        Public Property Matricula_Pes As UAUADODB.Field
        Public Property AtInat_pes As UAUADODB.Field
        Public Property DataAlt_pes As UAUADODB.Field
        Public Property NomeFant_Pes As UAUADODB.Field
        Public Property Anexos_pes As UAUADODB.Field
        Public Property InscrMunic_pes As UAUADODB.Field
        Public Property Inscrest_pes As UAUADODB.Field
        Public Property Login_pes As UAUADODB.Field
        Public Property Senha_pes As UAUADODB.Field
        Public Property CNAE_pes As UAUADODB.Field
        Public Property DataCadPortal_pes As UAUADODB.Field
        Public Property CadastradoPrefeituraGyn_pes As UAUADODB.Field
        Public Property HabilitadoRiscoSacado_pes As UAUADODB.Field
        Public Property CEI_Pes As UAUADODB.Field
        Public Property IntegradoEDI_pes As UAUADODB.Field
        ''' <summary>
        ''' Last slot. A new column needs its own slot here as well as a typed property that passes
        ''' it to GetField.
        ''' </summary>
        Public Property BloqueioLgpd_Pes As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Each entity instance has its own set of slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' The typed accessors read and write the current row, and the getters do not check for
    ''' NULL. Callers that may meet a NULL column check IsColumnNull first, as the s_ accessors
    ''' and GetInfoData do.
    ''' </summary>
    Public Overridable Property Cod_pes As Integer
        Get
            ' No NULL test here. The name passed with the slot must match the ColumnNames
            ' constant, so that IsColumnNull and SetColumnNull address the same column this getter
            ' reads.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes"))
        End Get
        Set
            ' AddNew(info) and s_Cod_pes both write the key through this setter.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Cod_pes, "Cod_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' GetInfoData reads Nome_pes only after IsColumnNull returns False.
    ''' </summary>
    Public Overridable Property Nome_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes"))
        End Get
        Set
            ' s_Nome_pes and AddNew(info) both write through here, with converted or copied text.
            MyBase.SetString(MyBase.GetField(Me.fields.Nome_pes, "Nome_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, matching the TinyInt parameter. AddNew(info) writes it only when the info object's
    ''' column is not NULL.
    ''' </summary>
    Public Overridable Property Tipo_pes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_pes, "Tipo_pes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_pes, "Tipo_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for the Cpf_pes column, whose parameter declares 14 characters.
    ''' </summary>
    Public Overridable Property Cpf_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Cpf_pes, "Cpf_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Cpf_pes, "Cpf_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime property; s_Dtcad_pes parses into it through SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property Dtcad_pes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dtcad_pes, "Dtcad_pes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Dtcad_pes, "Dtcad_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Read by GetInfoData only when the column is not NULL.
    ''' </summary>
    Public Overridable Property Dtnasc_pes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dtnasc_pes, "Dtnasc_pes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Dtnasc_pes, "Dtnasc_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte property paired with s_IntExt_pes.
    ''' </summary>
    Public Overridable Property IntExt_pes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IntExt_pes, "IntExt_pes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.IntExt_pes, "IntExt_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for UsrCad_pes. When the info column is NULL, AddNew(info) sets this column
    ''' NULL instead of calling the setter.
    ''' </summary>
    Public Overridable Property UsrCad_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_pes, "UsrCad_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_pes, "UsrCad_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for UsrAlt_pes, whose parameter declares 8 characters.
    ''' </summary>
    Public Overridable Property UsrAlt_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_pes, "UsrAlt_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_pes, "UsrAlt_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte property for the TinyInt column Status_pes.
    ''' </summary>
    Public Overridable Property Status_pes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_pes, "Status_pes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_pes, "Status_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property written by s_Tratamento_pes after SetStringAsString.
    ''' </summary>
    Public Overridable Property Tratamento_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Tratamento_pes, "Tratamento_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Tratamento_pes, "Tratamento_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for Email_pes, whose parameter declares 400 characters.
    ''' </summary>
    Public Overridable Property Email_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Email_pes, "Email_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Email_pes, "Email_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for EndWWW_pes, whose parameter declares 255 characters.
    ''' </summary>
    Public Overridable Property EndWWW_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.EndWWW_pes, "EndWWW_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.EndWWW_pes, "EndWWW_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Capital P in the property, the slot and the literal, matching ColumnNames.Matricula_Pes.
    ''' </summary>
    Public Overridable Property Matricula_Pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Matricula_Pes, "Matricula_Pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Matricula_Pes, "Matricula_Pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Copied to and from PessoasInfo without a NULL test, unlike the other Byte properties;
    ''' GetInfoData reads it without calling IsColumnNull.
    ''' </summary>
    Public Overridable Property AtInat_pes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_pes, "AtInat_pes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_pes, "AtInat_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime property for DataAlt_pes.
    ''' </summary>
    Public Overridable Property DataAlt_pes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_pes, "DataAlt_pes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_pes, "DataAlt_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property with the capital-P name NomeFant_Pes.
    ''' </summary>
    Public Overridable Property NomeFant_Pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NomeFant_Pes, "NomeFant_Pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.NomeFant_Pes, "NomeFant_Pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte property for Anexos_pes.
    ''' </summary>
    Public Overridable Property Anexos_pes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_pes, "Anexos_pes"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_pes, "Anexos_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for InscrMunic_pes, whose parameter declares 30 characters.
    ''' </summary>
    Public Overridable Property InscrMunic_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InscrMunic_pes, "InscrMunic_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.InscrMunic_pes, "InscrMunic_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for Inscrest_pes.
    ''' </summary>
    Public Overridable Property Inscrest_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Inscrest_pes, "Inscrest_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Inscrest_pes, "Inscrest_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for Login_pes.
    ''' </summary>
    Public Overridable Property Login_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Login_pes, "Login_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Login_pes, "Login_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for Senha_pes, whose parameter declares 15 characters.
    ''' </summary>
    Public Overridable Property Senha_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Senha_pes, "Senha_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Senha_pes, "Senha_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property for CNAE_pes, whose parameter declares 8 characters.
    ''' </summary>
    Public Overridable Property CNAE_pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CNAE_pes, "CNAE_pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CNAE_pes, "CNAE_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime property; GetInfoData copies it only when it is not NULL.
    ''' </summary>
    Public Overridable Property DataCadPortal_pes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCadPortal_pes, "DataCadPortal_pes"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCadPortal_pes, "DataCadPortal_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean property for a Bit column. AddNew(info) and GetInfoData copy it with no NULL test.
    ''' </summary>
    Public Overridable Property CadastradoPrefeituraGyn_pes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CadastradoPrefeituraGyn_pes, "CadastradoPrefeituraGyn_pes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.CadastradoPrefeituraGyn_pes, "CadastradoPrefeituraGyn_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean, handled exactly like CadastradoPrefeituraGyn_pes in AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property HabilitadoRiscoSacado_pes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.HabilitadoRiscoSacado_pes, "HabilitadoRiscoSacado_pes"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.HabilitadoRiscoSacado_pes, "HabilitadoRiscoSacado_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' String property with the capital-P name CEI_Pes.
    ''' </summary>
    Public Overridable Property CEI_Pes As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CEI_Pes, "CEI_Pes"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CEI_Pes, "CEI_Pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer property for an Int column, copied by AddNew(info) only when the info column is not
    ''' NULL.
    ''' </summary>
    Public Overridable Property IntegradoEDI_pes As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.IntegradoEDI_pes, "IntegradoEDI_pes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.IntegradoEDI_pes, "IntegradoEDI_pes"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer property and the last typed accessor, matching the last parameter in
    ''' CreateParameters.
    ''' </summary>
    Public Overridable Property BloqueioLgpd_Pes As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.BloqueioLgpd_Pes, "BloqueioLgpd_Pes"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.BloqueioLgpd_Pes, "BloqueioLgpd_Pes"), value)
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached condition per column for the entity's Where property, while
    ''' TearOffWhereParameter creates and registers new ones. The first condition read for a column
    ''' through this class is the one it keeps returning until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity whose Query receives the conditions. The Where property passes this
        ''' _Pessoas instance.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Stored for the tear-off, which adds conditions to this entity's Query, and for
            ' WhereClauseReset, which flushes them.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' Built with Me, so the tear-off reaches the entity through this clause's
                    ' _entity field.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read creates an Equal condition on Cod_pes through TearOff, which adds it
        ''' to the query. Later reads return that same object, so reading this property several
        ''' times still adds only one condition. To add a second condition on the same column,
        ''' use TearOff.Cod_pes directly.
        ''' </summary>
        Public ReadOnly Property Cod_pes() As WhereParameter
            Get
                If Me._Cod_pes_W Is Nothing Then
                    ' Reading TearOff.Cod_pes registers the condition as a side effect, so this
                    ' one assignment both adds the condition to the query and caches it.
                    Me._Cod_pes_W = TearOff.Cod_pes
                End If
                Return Me._Cod_pes_W
            End Get
        End Property

        Public ReadOnly Property Nome_pes() As WhereParameter
            Get
                If Me._Nome_pes_W Is Nothing Then
                    ' Same pattern for Nome_pes: the first read adds an Equal condition and stores
                    ' it, and later reads return the stored one.
                    Me._Nome_pes_W = TearOff.Nome_pes
                End If
                Return Me._Nome_pes_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pes() As WhereParameter
            Get
                If Me._Tipo_pes_W Is Nothing Then
                    ' The cached condition carries the TinyInt parameter of Tipo_pes.
                    Me._Tipo_pes_W = TearOff.Tipo_pes
                End If
                Return Me._Tipo_pes_W
            End Get
        End Property

        Public ReadOnly Property Cpf_pes() As WhereParameter
            Get
                If Me._Cpf_pes_W Is Nothing Then
                    Me._Cpf_pes_W = TearOff.Cpf_pes
                End If
                Return Me._Cpf_pes_W
            End Get
        End Property

        Public ReadOnly Property Dtcad_pes() As WhereParameter
            Get
                If Me._Dtcad_pes_W Is Nothing Then
                    ' The cached condition carries the DateTime parameter of Dtcad_pes.
                    Me._Dtcad_pes_W = TearOff.Dtcad_pes
                End If
                Return Me._Dtcad_pes_W
            End Get
        End Property

        Public ReadOnly Property Dtnasc_pes() As WhereParameter
            Get
                If Me._Dtnasc_pes_W Is Nothing Then
                    Me._Dtnasc_pes_W = TearOff.Dtnasc_pes
                End If
                Return Me._Dtnasc_pes_W
            End Get
        End Property

        Public ReadOnly Property IntExt_pes() As WhereParameter
            Get
                If Me._IntExt_pes_W Is Nothing Then
                    Me._IntExt_pes_W = TearOff.IntExt_pes
                End If
                Return Me._IntExt_pes_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pes() As WhereParameter
            Get
                If Me._UsrCad_pes_W Is Nothing Then
                    Me._UsrCad_pes_W = TearOff.UsrCad_pes
                End If
                Return Me._UsrCad_pes_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pes() As WhereParameter
            Get
                If Me._UsrAlt_pes_W Is Nothing Then
                    Me._UsrAlt_pes_W = TearOff.UsrAlt_pes
                End If
                Return Me._UsrAlt_pes_W
            End Get
        End Property

        Public ReadOnly Property Status_pes() As WhereParameter
            Get
                If Me._Status_pes_W Is Nothing Then
                    Me._Status_pes_W = TearOff.Status_pes
                End If
                Return Me._Status_pes_W
            End Get
        End Property

        Public ReadOnly Property Tratamento_pes() As WhereParameter
            Get
                If Me._Tratamento_pes_W Is Nothing Then
                    Me._Tratamento_pes_W = TearOff.Tratamento_pes
                End If
                Return Me._Tratamento_pes_W
            End Get
        End Property

        Public ReadOnly Property Email_pes() As WhereParameter
            Get
                If Me._Email_pes_W Is Nothing Then
                    Me._Email_pes_W = TearOff.Email_pes
                End If
                Return Me._Email_pes_W
            End Get
        End Property

        Public ReadOnly Property EndWWW_pes() As WhereParameter
            Get
                If Me._EndWWW_pes_W Is Nothing Then
                    Me._EndWWW_pes_W = TearOff.EndWWW_pes
                End If
                Return Me._EndWWW_pes_W
            End Get
        End Property

        Public ReadOnly Property Matricula_Pes() As WhereParameter
            Get
                If Me._Matricula_Pes_W Is Nothing Then
                    Me._Matricula_Pes_W = TearOff.Matricula_Pes
                End If
                Return Me._Matricula_Pes_W
            End Get
        End Property

        Public ReadOnly Property AtInat_pes() As WhereParameter
            Get
                If Me._AtInat_pes_W Is Nothing Then
                    Me._AtInat_pes_W = TearOff.AtInat_pes
                End If
                Return Me._AtInat_pes_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_pes() As WhereParameter
            Get
                If Me._DataAlt_pes_W Is Nothing Then
                    Me._DataAlt_pes_W = TearOff.DataAlt_pes
                End If
                Return Me._DataAlt_pes_W
            End Get
        End Property

        Public ReadOnly Property NomeFant_Pes() As WhereParameter
            Get
                If Me._NomeFant_Pes_W Is Nothing Then
                    Me._NomeFant_Pes_W = TearOff.NomeFant_Pes
                End If
                Return Me._NomeFant_Pes_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pes() As WhereParameter
            Get
                If Me._Anexos_pes_W Is Nothing Then
                    Me._Anexos_pes_W = TearOff.Anexos_pes
                End If
                Return Me._Anexos_pes_W
            End Get
        End Property

        Public ReadOnly Property InscrMunic_pes() As WhereParameter
            Get
                If Me._InscrMunic_pes_W Is Nothing Then
                    Me._InscrMunic_pes_W = TearOff.InscrMunic_pes
                End If
                Return Me._InscrMunic_pes_W
            End Get
        End Property

        Public ReadOnly Property Inscrest_pes() As WhereParameter
            Get
                If Me._Inscrest_pes_W Is Nothing Then
                    Me._Inscrest_pes_W = TearOff.Inscrest_pes
                End If
                Return Me._Inscrest_pes_W
            End Get
        End Property

        Public ReadOnly Property Login_pes() As WhereParameter
            Get
                If Me._Login_pes_W Is Nothing Then
                    Me._Login_pes_W = TearOff.Login_pes
                End If
                Return Me._Login_pes_W
            End Get
        End Property

        Public ReadOnly Property Senha_pes() As WhereParameter
            Get
                If Me._Senha_pes_W Is Nothing Then
                    Me._Senha_pes_W = TearOff.Senha_pes
                End If
                Return Me._Senha_pes_W
            End Get
        End Property

        Public ReadOnly Property CNAE_pes() As WhereParameter
            Get
                If Me._CNAE_pes_W Is Nothing Then
                    Me._CNAE_pes_W = TearOff.CNAE_pes
                End If
                Return Me._CNAE_pes_W
            End Get
        End Property

        Public ReadOnly Property DataCadPortal_pes() As WhereParameter
            Get
                If Me._DataCadPortal_pes_W Is Nothing Then
                    Me._DataCadPortal_pes_W = TearOff.DataCadPortal_pes
                End If
                Return Me._DataCadPortal_pes_W
            End Get
        End Property

        Public ReadOnly Property CadastradoPrefeituraGyn_pes() As WhereParameter
            Get
                If Me._CadastradoPrefeituraGyn_pes_W Is Nothing Then
                    ' The cached condition carries the Bit parameter of
                    ' CadastradoPrefeituraGyn_pes.
                    Me._CadastradoPrefeituraGyn_pes_W = TearOff.CadastradoPrefeituraGyn_pes
                End If
                Return Me._CadastradoPrefeituraGyn_pes_W
            End Get
        End Property

        Public ReadOnly Property HabilitadoRiscoSacado_pes() As WhereParameter
            Get
                If Me._HabilitadoRiscoSacado_pes_W Is Nothing Then
                    Me._HabilitadoRiscoSacado_pes_W = TearOff.HabilitadoRiscoSacado_pes
                End If
                Return Me._HabilitadoRiscoSacado_pes_W
            End Get
        End Property

        Public ReadOnly Property CEI_Pes() As WhereParameter
            Get
                If Me._CEI_Pes_W Is Nothing Then
                    Me._CEI_Pes_W = TearOff.CEI_Pes
                End If
                Return Me._CEI_Pes_W
            End Get
        End Property

        Public ReadOnly Property IntegradoEDI_pes() As WhereParameter
            Get
                If Me._IntegradoEDI_pes_W Is Nothing Then
                    ' The cached condition carries the Int parameter of IntegradoEDI_pes.
                    Me._IntegradoEDI_pes_W = TearOff.IntegradoEDI_pes
                End If
                Return Me._IntegradoEDI_pes_W
            End Get
        End Property

        Public ReadOnly Property BloqueioLgpd_Pes() As WhereParameter
            Get
                If Me._BloqueioLgpd_Pes_W Is Nothing Then
                    Me._BloqueioLgpd_Pes_W = TearOff.BloqueioLgpd_Pes
                End If
                ' Last cached property. A column added to the class needs one of these, a field
                ' below and a line in WhereClauseReset.
                Return Me._BloqueioLgpd_Pes_W
            End Get
        End Property

        ''' <summary>
        ''' Every property here builds a new WhereParameter, Equal by default, and registers it
        ''' with the query under QuerySource each time it is read. Nothing is cached, so two
        ''' reads add two conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the WhereClause so the properties can reach its entity's query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' The clause is kept rather than the entity, so each property reaches the entity
                ' through the clause's _entity field when it runs.
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_pes() As WhereParameter
                Get
                    ' The column name places the condition in the SQL, and the parameter
                    ' carries the column's type and size.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pes, Parameters.Cod_pes, WhereParameter.Operand.Equal)
                    ' _entity is Private to WhereClause, and VB lets a nested class read it.
                    ' QuerySource is read when the property runs and registered together with the
                    ' condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returned so the caller can configure the condition it has just registered.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_pes() As WhereParameter
                Get
                    ' The parameter comes from Parameters.Nome_pes, so the condition carries
                    ' VarChar and 150.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_pes, Parameters.Nome_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pes() As WhereParameter
                Get
                    ' Carries the TinyInt parameter of Tipo_pes.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_pes, Parameters.Tipo_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cpf_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cpf_pes, Parameters.Cpf_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtcad_pes() As WhereParameter
                Get
                    ' Carries the DateTime parameter of Dtcad_pes.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtcad_pes, Parameters.Dtcad_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtnasc_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtnasc_pes, Parameters.Dtnasc_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExt_pes, Parameters.IntExt_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pes, Parameters.UsrCad_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_pes, Parameters.UsrAlt_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_pes, Parameters.Status_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tratamento_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tratamento_pes, Parameters.Tratamento_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Email_pes, Parameters.Email_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndWWW_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EndWWW_pes, Parameters.EndWWW_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Matricula_Pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Matricula_Pes, Parameters.Matricula_Pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_pes, Parameters.AtInat_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_pes, Parameters.DataAlt_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeFant_Pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeFant_Pes, Parameters.NomeFant_Pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_pes, Parameters.Anexos_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InscrMunic_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InscrMunic_pes, Parameters.InscrMunic_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Inscrest_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Inscrest_pes, Parameters.Inscrest_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Login_pes, Parameters.Login_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Senha_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Senha_pes, Parameters.Senha_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CNAE_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CNAE_pes, Parameters.CNAE_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadPortal_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCadPortal_pes, Parameters.DataCadPortal_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CadastradoPrefeituraGyn_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CadastradoPrefeituraGyn_pes, Parameters.CadastradoPrefeituraGyn_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HabilitadoRiscoSacado_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HabilitadoRiscoSacado_pes, Parameters.HabilitadoRiscoSacado_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEI_Pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CEI_Pes, Parameters.CEI_Pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntegradoEDI_pes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntegradoEDI_pes, Parameters.IntegradoEDI_pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BloqueioLgpd_Pes() As WhereParameter
                Get
                    ' Last tear-off property, built the same way as the 28 before it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BloqueioLgpd_Pes, Parameters.BloqueioLgpd_Pes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and read by each property here.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Clears the cached conditions and flushes them from the query, and both steps are
        ''' needed. Flushing alone would leave the properties returning conditions that are no
        ''' longer in the query. Clearing alone would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The 29 cached fields are cleared here. A new column needs its own line, or its old
            ' condition would still be returned after the reset.
            Me._Cod_pes_W = Nothing
            Me._Nome_pes_W = Nothing
            Me._Tipo_pes_W = Nothing
            Me._Cpf_pes_W = Nothing
            Me._Dtcad_pes_W = Nothing
            Me._Dtnasc_pes_W = Nothing
            Me._IntExt_pes_W = Nothing
            Me._UsrCad_pes_W = Nothing
            Me._UsrAlt_pes_W = Nothing
            Me._Status_pes_W = Nothing
            Me._Tratamento_pes_W = Nothing
            Me._Email_pes_W = Nothing
            Me._EndWWW_pes_W = Nothing
            Me._Matricula_Pes_W = Nothing
            Me._AtInat_pes_W = Nothing
            Me._DataAlt_pes_W = Nothing
            Me._NomeFant_Pes_W = Nothing
            Me._Anexos_pes_W = Nothing
            Me._InscrMunic_pes_W = Nothing
            Me._Inscrest_pes_W = Nothing
            Me._Login_pes_W = Nothing
            Me._Senha_pes_W = Nothing
            Me._CNAE_pes_W = Nothing
            Me._DataCadPortal_pes_W = Nothing
            Me._CadastradoPrefeituraGyn_pes_W = Nothing
            Me._HabilitadoRiscoSacado_pes_W = Nothing
            Me._CEI_Pes_W = Nothing
            Me._IntegradoEDI_pes_W = Nothing
            Me._BloqueioLgpd_Pes_W = Nothing

            ' Runs after the cache is emptied, so the query and the cached fields are left empty
            ' together.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Dim at class level declares a Private field. Each of these holds the condition its
        ''' property first created, or Nothing.
        ''' </summary>
        Dim _Cod_pes_W As WhereParameter = Nothing
        Dim _Nome_pes_W As WhereParameter = Nothing
        Dim _Tipo_pes_W As WhereParameter = Nothing
        Dim _Cpf_pes_W As WhereParameter = Nothing
        Dim _Dtcad_pes_W As WhereParameter = Nothing
        Dim _Dtnasc_pes_W As WhereParameter = Nothing
        Dim _IntExt_pes_W As WhereParameter = Nothing
        Dim _UsrCad_pes_W As WhereParameter = Nothing
        Dim _UsrAlt_pes_W As WhereParameter = Nothing
        Dim _Status_pes_W As WhereParameter = Nothing
        Dim _Tratamento_pes_W As WhereParameter = Nothing
        Dim _Email_pes_W As WhereParameter = Nothing
        Dim _EndWWW_pes_W As WhereParameter = Nothing
        Dim _Matricula_Pes_W As WhereParameter = Nothing
        Dim _AtInat_pes_W As WhereParameter = Nothing
        Dim _DataAlt_pes_W As WhereParameter = Nothing
        Dim _NomeFant_Pes_W As WhereParameter = Nothing
        Dim _Anexos_pes_W As WhereParameter = Nothing
        Dim _InscrMunic_pes_W As WhereParameter = Nothing
        Dim _Inscrest_pes_W As WhereParameter = Nothing
        Dim _Login_pes_W As WhereParameter = Nothing
        Dim _Senha_pes_W As WhereParameter = Nothing
        Dim _CNAE_pes_W As WhereParameter = Nothing
        Dim _DataCadPortal_pes_W As WhereParameter = Nothing
        Dim _CadastradoPrefeituraGyn_pes_W As WhereParameter = Nothing
        Dim _HabilitadoRiscoSacado_pes_W As WhereParameter = Nothing
        Dim _CEI_Pes_W As WhereParameter = Nothing
        Dim _IntegradoEDI_pes_W As WhereParameter = Nothing
        Dim _BloqueioLgpd_Pes_W As WhereParameter = Nothing
        ''' <summary>
        ''' The entity handed in by the Where property; its Query receives the conditions.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Parameters"

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters, with cached properties over a tear-off that
    ''' creates and registers a new AggregateParameter on each read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity whose Query receives the aggregate parameters. The Aggregate
        ''' property passes this _Pessoas instance.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Stored for the tear-off and for AggregateClauseReset.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' Built with Me, so the tear-off reaches _entity through this clause.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate parameter for Cod_pes through TearOff and
        ''' caches it. Later reads return the cached one without adding another.
        ''' </summary>
        Public ReadOnly Property Cod_pes() As AggregateParameter
            Get
                If Me._Cod_pes_W Is Nothing Then
                    ' The first read registers the Cod_pes aggregate parameter through the
                    ' tear-off and stores it here.
                    Me._Cod_pes_W = TearOff.Cod_pes
                End If
                Return Me._Cod_pes_W
            End Get
        End Property

        Public ReadOnly Property Nome_pes() As AggregateParameter
            Get
                If Me._Nome_pes_W Is Nothing Then
                    Me._Nome_pes_W = TearOff.Nome_pes
                End If
                Return Me._Nome_pes_W
            End Get
        End Property

        Public ReadOnly Property Tipo_pes() As AggregateParameter
            Get
                If Me._Tipo_pes_W Is Nothing Then
                    Me._Tipo_pes_W = TearOff.Tipo_pes
                End If
                Return Me._Tipo_pes_W
            End Get
        End Property

        Public ReadOnly Property Cpf_pes() As AggregateParameter
            Get
                If Me._Cpf_pes_W Is Nothing Then
                    Me._Cpf_pes_W = TearOff.Cpf_pes
                End If
                Return Me._Cpf_pes_W
            End Get
        End Property

        Public ReadOnly Property Dtcad_pes() As AggregateParameter
            Get
                If Me._Dtcad_pes_W Is Nothing Then
                    Me._Dtcad_pes_W = TearOff.Dtcad_pes
                End If
                Return Me._Dtcad_pes_W
            End Get
        End Property

        Public ReadOnly Property Dtnasc_pes() As AggregateParameter
            Get
                If Me._Dtnasc_pes_W Is Nothing Then
                    Me._Dtnasc_pes_W = TearOff.Dtnasc_pes
                End If
                Return Me._Dtnasc_pes_W
            End Get
        End Property

        Public ReadOnly Property IntExt_pes() As AggregateParameter
            Get
                If Me._IntExt_pes_W Is Nothing Then
                    Me._IntExt_pes_W = TearOff.IntExt_pes
                End If
                Return Me._IntExt_pes_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pes() As AggregateParameter
            Get
                If Me._UsrCad_pes_W Is Nothing Then
                    Me._UsrCad_pes_W = TearOff.UsrCad_pes
                End If
                Return Me._UsrCad_pes_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_pes() As AggregateParameter
            Get
                If Me._UsrAlt_pes_W Is Nothing Then
                    Me._UsrAlt_pes_W = TearOff.UsrAlt_pes
                End If
                Return Me._UsrAlt_pes_W
            End Get
        End Property

        Public ReadOnly Property Status_pes() As AggregateParameter
            Get
                If Me._Status_pes_W Is Nothing Then
                    Me._Status_pes_W = TearOff.Status_pes
                End If
                Return Me._Status_pes_W
            End Get
        End Property

        Public ReadOnly Property Tratamento_pes() As AggregateParameter
            Get
                If Me._Tratamento_pes_W Is Nothing Then
                    Me._Tratamento_pes_W = TearOff.Tratamento_pes
                End If
                Return Me._Tratamento_pes_W
            End Get
        End Property

        Public ReadOnly Property Email_pes() As AggregateParameter
            Get
                If Me._Email_pes_W Is Nothing Then
                    Me._Email_pes_W = TearOff.Email_pes
                End If
                Return Me._Email_pes_W
            End Get
        End Property

        Public ReadOnly Property EndWWW_pes() As AggregateParameter
            Get
                If Me._EndWWW_pes_W Is Nothing Then
                    Me._EndWWW_pes_W = TearOff.EndWWW_pes
                End If
                Return Me._EndWWW_pes_W
            End Get
        End Property

        Public ReadOnly Property Matricula_Pes() As AggregateParameter
            Get
                If Me._Matricula_Pes_W Is Nothing Then
                    Me._Matricula_Pes_W = TearOff.Matricula_Pes
                End If
                Return Me._Matricula_Pes_W
            End Get
        End Property

        Public ReadOnly Property AtInat_pes() As AggregateParameter
            Get
                If Me._AtInat_pes_W Is Nothing Then
                    Me._AtInat_pes_W = TearOff.AtInat_pes
                End If
                Return Me._AtInat_pes_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_pes() As AggregateParameter
            Get
                If Me._DataAlt_pes_W Is Nothing Then
                    Me._DataAlt_pes_W = TearOff.DataAlt_pes
                End If
                Return Me._DataAlt_pes_W
            End Get
        End Property

        Public ReadOnly Property NomeFant_Pes() As AggregateParameter
            Get
                If Me._NomeFant_Pes_W Is Nothing Then
                    Me._NomeFant_Pes_W = TearOff.NomeFant_Pes
                End If
                Return Me._NomeFant_Pes_W
            End Get
        End Property

        Public ReadOnly Property Anexos_pes() As AggregateParameter
            Get
                If Me._Anexos_pes_W Is Nothing Then
                    Me._Anexos_pes_W = TearOff.Anexos_pes
                End If
                Return Me._Anexos_pes_W
            End Get
        End Property

        Public ReadOnly Property InscrMunic_pes() As AggregateParameter
            Get
                If Me._InscrMunic_pes_W Is Nothing Then
                    Me._InscrMunic_pes_W = TearOff.InscrMunic_pes
                End If
                Return Me._InscrMunic_pes_W
            End Get
        End Property

        Public ReadOnly Property Inscrest_pes() As AggregateParameter
            Get
                If Me._Inscrest_pes_W Is Nothing Then
                    Me._Inscrest_pes_W = TearOff.Inscrest_pes
                End If
                Return Me._Inscrest_pes_W
            End Get
        End Property

        Public ReadOnly Property Login_pes() As AggregateParameter
            Get
                If Me._Login_pes_W Is Nothing Then
                    Me._Login_pes_W = TearOff.Login_pes
                End If
                Return Me._Login_pes_W
            End Get
        End Property

        Public ReadOnly Property Senha_pes() As AggregateParameter
            Get
                If Me._Senha_pes_W Is Nothing Then
                    Me._Senha_pes_W = TearOff.Senha_pes
                End If
                Return Me._Senha_pes_W
            End Get
        End Property

        Public ReadOnly Property CNAE_pes() As AggregateParameter
            Get
                If Me._CNAE_pes_W Is Nothing Then
                    Me._CNAE_pes_W = TearOff.CNAE_pes
                End If
                Return Me._CNAE_pes_W
            End Get
        End Property

        Public ReadOnly Property DataCadPortal_pes() As AggregateParameter
            Get
                If Me._DataCadPortal_pes_W Is Nothing Then
                    Me._DataCadPortal_pes_W = TearOff.DataCadPortal_pes
                End If
                Return Me._DataCadPortal_pes_W
            End Get
        End Property

        Public ReadOnly Property CadastradoPrefeituraGyn_pes() As AggregateParameter
            Get
                If Me._CadastradoPrefeituraGyn_pes_W Is Nothing Then
                    Me._CadastradoPrefeituraGyn_pes_W = TearOff.CadastradoPrefeituraGyn_pes
                End If
                Return Me._CadastradoPrefeituraGyn_pes_W
            End Get
        End Property

        Public ReadOnly Property HabilitadoRiscoSacado_pes() As AggregateParameter
            Get
                If Me._HabilitadoRiscoSacado_pes_W Is Nothing Then
                    Me._HabilitadoRiscoSacado_pes_W = TearOff.HabilitadoRiscoSacado_pes
                End If
                Return Me._HabilitadoRiscoSacado_pes_W
            End Get
        End Property

        Public ReadOnly Property CEI_Pes() As AggregateParameter
            Get
                If Me._CEI_Pes_W Is Nothing Then
                    Me._CEI_Pes_W = TearOff.CEI_Pes
                End If
                Return Me._CEI_Pes_W
            End Get
        End Property

        Public ReadOnly Property IntegradoEDI_pes() As AggregateParameter
            Get
                If Me._IntegradoEDI_pes_W Is Nothing Then
                    Me._IntegradoEDI_pes_W = TearOff.IntegradoEDI_pes
                End If
                Return Me._IntegradoEDI_pes_W
            End Get
        End Property

        Public ReadOnly Property BloqueioLgpd_Pes() As AggregateParameter
            Get
                If Me._BloqueioLgpd_Pes_W Is Nothing Then
                    Me._BloqueioLgpd_Pes_W = TearOff.BloqueioLgpd_Pes
                End If
                ' Last cached property. New columns need a property, a field and a reset line
                ' here.
                Return Me._BloqueioLgpd_Pes_W
            End Get
        End Property

        ''' <summary>
        ''' Every property here builds and registers a new AggregateParameter each time it is
        ''' read, so nothing is cached at this level. Unlike the where tear-off, no table name
        ''' is passed to AddAggregateParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the clause, through which each property reaches the entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_pes() As AggregateParameter
                Get
                    ' Built from the column name and its typed parameter. No operand is given,
                    ' unlike the WhereParameter constructor in the where tear-off.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pes, Parameters.Cod_pes)
                    ' Adds the parameter to the query on every read of this property.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_pes, Parameters.Nome_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_pes, Parameters.Tipo_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cpf_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cpf_pes, Parameters.Cpf_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtcad_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dtcad_pes, Parameters.Dtcad_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtnasc_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dtnasc_pes, Parameters.Dtnasc_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExt_pes, Parameters.IntExt_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pes, Parameters.UsrCad_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_pes, Parameters.UsrAlt_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_pes, Parameters.Status_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tratamento_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tratamento_pes, Parameters.Tratamento_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Email_pes, Parameters.Email_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EndWWW_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EndWWW_pes, Parameters.EndWWW_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Matricula_Pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Matricula_Pes, Parameters.Matricula_Pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_pes, Parameters.AtInat_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_pes, Parameters.DataAlt_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeFant_Pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeFant_Pes, Parameters.NomeFant_Pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_pes, Parameters.Anexos_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InscrMunic_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InscrMunic_pes, Parameters.InscrMunic_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Inscrest_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Inscrest_pes, Parameters.Inscrest_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Login_pes, Parameters.Login_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Senha_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Senha_pes, Parameters.Senha_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CNAE_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CNAE_pes, Parameters.CNAE_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadPortal_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCadPortal_pes, Parameters.DataCadPortal_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CadastradoPrefeituraGyn_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CadastradoPrefeituraGyn_pes, Parameters.CadastradoPrefeituraGyn_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HabilitadoRiscoSacado_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HabilitadoRiscoSacado_pes, Parameters.HabilitadoRiscoSacado_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEI_Pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CEI_Pes, Parameters.CEI_Pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntegradoEDI_pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntegradoEDI_pes, Parameters.IntegradoEDI_pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BloqueioLgpd_Pes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BloqueioLgpd_Pes, Parameters.BloqueioLgpd_Pes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the query. Both steps
        ''' are needed for the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' The 29 cached fields are cleared before the flush, as in WhereClauseReset.
            Me._Cod_pes_W = Nothing
            Me._Nome_pes_W = Nothing
            Me._Tipo_pes_W = Nothing
            Me._Cpf_pes_W = Nothing
            Me._Dtcad_pes_W = Nothing
            Me._Dtnasc_pes_W = Nothing
            Me._IntExt_pes_W = Nothing
            Me._UsrCad_pes_W = Nothing
            Me._UsrAlt_pes_W = Nothing
            Me._Status_pes_W = Nothing
            Me._Tratamento_pes_W = Nothing
            Me._Email_pes_W = Nothing
            Me._EndWWW_pes_W = Nothing
            Me._Matricula_Pes_W = Nothing
            Me._AtInat_pes_W = Nothing
            Me._DataAlt_pes_W = Nothing
            Me._NomeFant_Pes_W = Nothing
            Me._Anexos_pes_W = Nothing
            Me._InscrMunic_pes_W = Nothing
            Me._Inscrest_pes_W = Nothing
            Me._Login_pes_W = Nothing
            Me._Senha_pes_W = Nothing
            Me._CNAE_pes_W = Nothing
            Me._DataCadPortal_pes_W = Nothing
            Me._CadastradoPrefeituraGyn_pes_W = Nothing
            Me._HabilitadoRiscoSacado_pes_W = Nothing
            Me._CEI_Pes_W = Nothing
            Me._IntegradoEDI_pes_W = Nothing
            Me._BloqueioLgpd_Pes_W = Nothing

            ' Empties the query's aggregate parameters once the cache is cleared.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Private fields, one per column, Nothing until the matching property is read.
        ''' </summary>
        Dim _Cod_pes_W As AggregateParameter = Nothing
        Dim _Nome_pes_W As AggregateParameter = Nothing
        Dim _Tipo_pes_W As AggregateParameter = Nothing
        Dim _Cpf_pes_W As AggregateParameter = Nothing
        Dim _Dtcad_pes_W As AggregateParameter = Nothing
        Dim _Dtnasc_pes_W As AggregateParameter = Nothing
        Dim _IntExt_pes_W As AggregateParameter = Nothing
        Dim _UsrCad_pes_W As AggregateParameter = Nothing
        Dim _UsrAlt_pes_W As AggregateParameter = Nothing
        Dim _Status_pes_W As AggregateParameter = Nothing
        Dim _Tratamento_pes_W As AggregateParameter = Nothing
        Dim _Email_pes_W As AggregateParameter = Nothing
        Dim _EndWWW_pes_W As AggregateParameter = Nothing
        Dim _Matricula_Pes_W As AggregateParameter = Nothing
        Dim _AtInat_pes_W As AggregateParameter = Nothing
        Dim _DataAlt_pes_W As AggregateParameter = Nothing
        Dim _NomeFant_Pes_W As AggregateParameter = Nothing
        Dim _Anexos_pes_W As AggregateParameter = Nothing
        Dim _InscrMunic_pes_W As AggregateParameter = Nothing
        Dim _Inscrest_pes_W As AggregateParameter = Nothing
        Dim _Login_pes_W As AggregateParameter = Nothing
        Dim _Senha_pes_W As AggregateParameter = Nothing
        Dim _CNAE_pes_W As AggregateParameter = Nothing
        Dim _DataCadPortal_pes_W As AggregateParameter = Nothing
        Dim _CadastradoPrefeituraGyn_pes_W As AggregateParameter = Nothing
        Dim _HabilitadoRiscoSacado_pes_W As AggregateParameter = Nothing
        Dim _CEI_Pes_W As AggregateParameter = Nothing
        Dim _IntegradoEDI_pes_W As AggregateParameter = Nothing
        Dim _BloqueioLgpd_Pes_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The entity passed in by the Aggregate property.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Joins"

    ''' <summary>
    ''' Wraps one JoinParameter, found by its alias through Joins. Conditions are kept in the
    ''' JoinParameter's JoinConditions, keyed by column text, so asking for the same column
    ''' twice returns the existing condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' JoinsProxy.Item builds a new JoinClause on every call, so the cached _..._J fields
        ''' last only as long as the caller keeps this instance. Duplicate conditions are still
        ''' avoided through the JoinConditions lookup.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' The JoinParameter holds the conditions and result columns, and this wrapper holds
            ' only its own cached fields.
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built on the JoinParameter, not on this JoinClause.
                    ' Every JoinClause for the same alias therefore reaches the same
                    ' conditions.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passes the name through to the JoinParameter, so the result column belongs to the
            ' join rather than to this wrapper.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the JoinParameter's result columns and leaves its conditions as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and sets the cached _..._J fields in
        ''' this instance back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The list cleared here belongs to the JoinParameter and is shared by each JoinClause
            ' built for the alias. The cached fields reset below belong to this instance alone.
            _joinparameter.JoinConditions.Clear()
            _Cod_pes_J = Nothing
            _Nome_pes_J = Nothing
            _Tipo_pes_J = Nothing
            _Cpf_pes_J = Nothing
            _Dtcad_pes_J = Nothing
            _Dtnasc_pes_J = Nothing
            _IntExt_pes_J = Nothing
            _UsrCad_pes_J = Nothing
            _UsrAlt_pes_J = Nothing
            _Status_pes_J = Nothing
            _Tratamento_pes_J = Nothing
            _Email_pes_J = Nothing
            _EndWWW_pes_J = Nothing
            _Matricula_Pes_J = Nothing
            _AtInat_pes_J = Nothing
            _DataAlt_pes_J = Nothing
            _NomeFant_Pes_J = Nothing
            _Anexos_pes_J = Nothing
            _InscrMunic_pes_J = Nothing
            _Inscrest_pes_J = Nothing
            _Login_pes_J = Nothing
            _Senha_pes_J = Nothing
            _CNAE_pes_J = Nothing
            _DataCadPortal_pes_J = Nothing
            _CadastradoPrefeituraGyn_pes_J = Nothing
            _HabilitadoRiscoSacado_pes_J = Nothing
            _CEI_Pes_J = Nothing
            _IntegradoEDI_pes_J = Nothing
            _BloqueioLgpd_Pes_J = Nothing
        End Sub

        ''' <summary>
        ''' Operand defaults to Equal. ColumnParameter supplies both the column name, taken from its
        ''' Name without the "@", and the parameter stored on a new condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _Pessoas.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim columnName As String

            ' Without a FromJoinClause the key is the bare column name.
            If FromJoinClause Is Nothing Then
                ' "@Cod_pes" gives "Cod_pes", the same text the tear-off's Cod_pes property looks
                ' up.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose alias is U and Parameters.Cod_pes, the key becomes
                ' [U].[Cod_pes]. That text never equals a bare-name key, so a prefixed condition
                ' and an unprefixed condition on the same column are kept apart.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim condition As JoinCondition

            ' A condition already stored under this text is returned unchanged, and the
            ' Operand passed in is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                ' An existing condition is returned as stored.
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' No table is named here (Nothing), unlike the tear-off conditions, which name
                ' "Pessoas".
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Added to the JoinParameter, so later calls with the same column text find it
                ' through ContainsKey.
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. The first read goes through TearOff.
        ''' </summary>
        Public ReadOnly Property Cod_pes As JoinCondition
            Get
                If Me._Cod_pes_J Is Nothing Then
                    ' TearOff.Cod_pes either finds the condition stored under "Cod_pes" or creates
                    ' and adds one. This field then caches it for this JoinClause.
                    Me._Cod_pes_J = TearOff.Cod_pes
                End If
                Return Me._Cod_pes_J
            End Get
        End Property

        ''' <summary>
        ''' Reset to Nothing by ClearJoinConditions.
        ''' </summary>
        Private _Cod_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Nome_pes As JoinCondition
            Get
                If Me._Nome_pes_J Is Nothing Then
                    ' Same pattern for Nome_pes, found or added under the key "Nome_pes".
                    Me._Nome_pes_J = TearOff.Nome_pes
                End If
                Return Me._Nome_pes_J
            End Get
        End Property

        Private _Nome_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Tipo_pes As JoinCondition
            Get
                If Me._Tipo_pes_J Is Nothing Then
                    Me._Tipo_pes_J = TearOff.Tipo_pes
                End If
                Return Me._Tipo_pes_J
            End Get
        End Property

        Private _Tipo_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Cpf_pes As JoinCondition
            Get
                If Me._Cpf_pes_J Is Nothing Then
                    Me._Cpf_pes_J = TearOff.Cpf_pes
                End If
                Return Me._Cpf_pes_J
            End Get
        End Property

        Private _Cpf_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Dtcad_pes As JoinCondition
            Get
                If Me._Dtcad_pes_J Is Nothing Then
                    Me._Dtcad_pes_J = TearOff.Dtcad_pes
                End If
                Return Me._Dtcad_pes_J
            End Get
        End Property

        Private _Dtcad_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Dtnasc_pes As JoinCondition
            Get
                If Me._Dtnasc_pes_J Is Nothing Then
                    Me._Dtnasc_pes_J = TearOff.Dtnasc_pes
                End If
                Return Me._Dtnasc_pes_J
            End Get
        End Property

        Private _Dtnasc_pes_J As JoinCondition = Nothing

        Public ReadOnly Property IntExt_pes As JoinCondition
            Get
                If Me._IntExt_pes_J Is Nothing Then
                    Me._IntExt_pes_J = TearOff.IntExt_pes
                End If
                Return Me._IntExt_pes_J
            End Get
        End Property

        Private _IntExt_pes_J As JoinCondition = Nothing

        Public ReadOnly Property UsrCad_pes As JoinCondition
            Get
                If Me._UsrCad_pes_J Is Nothing Then
                    Me._UsrCad_pes_J = TearOff.UsrCad_pes
                End If
                Return Me._UsrCad_pes_J
            End Get
        End Property

        Private _UsrCad_pes_J As JoinCondition = Nothing

        Public ReadOnly Property UsrAlt_pes As JoinCondition
            Get
                If Me._UsrAlt_pes_J Is Nothing Then
                    Me._UsrAlt_pes_J = TearOff.UsrAlt_pes
                End If
                Return Me._UsrAlt_pes_J
            End Get
        End Property

        Private _UsrAlt_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Status_pes As JoinCondition
            Get
                If Me._Status_pes_J Is Nothing Then
                    Me._Status_pes_J = TearOff.Status_pes
                End If
                Return Me._Status_pes_J
            End Get
        End Property

        Private _Status_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Tratamento_pes As JoinCondition
            Get
                If Me._Tratamento_pes_J Is Nothing Then
                    Me._Tratamento_pes_J = TearOff.Tratamento_pes
                End If
                Return Me._Tratamento_pes_J
            End Get
        End Property

        Private _Tratamento_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Email_pes As JoinCondition
            Get
                If Me._Email_pes_J Is Nothing Then
                    Me._Email_pes_J = TearOff.Email_pes
                End If
                Return Me._Email_pes_J
            End Get
        End Property

        Private _Email_pes_J As JoinCondition = Nothing

        Public ReadOnly Property EndWWW_pes As JoinCondition
            Get
                If Me._EndWWW_pes_J Is Nothing Then
                    Me._EndWWW_pes_J = TearOff.EndWWW_pes
                End If
                Return Me._EndWWW_pes_J
            End Get
        End Property

        Private _EndWWW_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Matricula_Pes As JoinCondition
            Get
                If Me._Matricula_Pes_J Is Nothing Then
                    Me._Matricula_Pes_J = TearOff.Matricula_Pes
                End If
                Return Me._Matricula_Pes_J
            End Get
        End Property

        Private _Matricula_Pes_J As JoinCondition = Nothing

        Public ReadOnly Property AtInat_pes As JoinCondition
            Get
                If Me._AtInat_pes_J Is Nothing Then
                    Me._AtInat_pes_J = TearOff.AtInat_pes
                End If
                Return Me._AtInat_pes_J
            End Get
        End Property

        Private _AtInat_pes_J As JoinCondition = Nothing

        Public ReadOnly Property DataAlt_pes As JoinCondition
            Get
                If Me._DataAlt_pes_J Is Nothing Then
                    Me._DataAlt_pes_J = TearOff.DataAlt_pes
                End If
                Return Me._DataAlt_pes_J
            End Get
        End Property

        Private _DataAlt_pes_J As JoinCondition = Nothing

        Public ReadOnly Property NomeFant_Pes As JoinCondition
            Get
                If Me._NomeFant_Pes_J Is Nothing Then
                    Me._NomeFant_Pes_J = TearOff.NomeFant_Pes
                End If
                Return Me._NomeFant_Pes_J
            End Get
        End Property

        Private _NomeFant_Pes_J As JoinCondition = Nothing

        Public ReadOnly Property Anexos_pes As JoinCondition
            Get
                If Me._Anexos_pes_J Is Nothing Then
                    Me._Anexos_pes_J = TearOff.Anexos_pes
                End If
                Return Me._Anexos_pes_J
            End Get
        End Property

        Private _Anexos_pes_J As JoinCondition = Nothing

        Public ReadOnly Property InscrMunic_pes As JoinCondition
            Get
                If Me._InscrMunic_pes_J Is Nothing Then
                    Me._InscrMunic_pes_J = TearOff.InscrMunic_pes
                End If
                Return Me._InscrMunic_pes_J
            End Get
        End Property

        Private _InscrMunic_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Inscrest_pes As JoinCondition
            Get
                If Me._Inscrest_pes_J Is Nothing Then
                    Me._Inscrest_pes_J = TearOff.Inscrest_pes
                End If
                Return Me._Inscrest_pes_J
            End Get
        End Property

        Private _Inscrest_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Login_pes As JoinCondition
            Get
                If Me._Login_pes_J Is Nothing Then
                    Me._Login_pes_J = TearOff.Login_pes
                End If
                Return Me._Login_pes_J
            End Get
        End Property

        Private _Login_pes_J As JoinCondition = Nothing

        Public ReadOnly Property Senha_pes As JoinCondition
            Get
                If Me._Senha_pes_J Is Nothing Then
                    Me._Senha_pes_J = TearOff.Senha_pes
                End If
                Return Me._Senha_pes_J
            End Get
        End Property

        Private _Senha_pes_J As JoinCondition = Nothing

        Public ReadOnly Property CNAE_pes As JoinCondition
            Get
                If Me._CNAE_pes_J Is Nothing Then
                    Me._CNAE_pes_J = TearOff.CNAE_pes
                End If
                Return Me._CNAE_pes_J
            End Get
        End Property

        Private _CNAE_pes_J As JoinCondition = Nothing

        Public ReadOnly Property DataCadPortal_pes As JoinCondition
            Get
                If Me._DataCadPortal_pes_J Is Nothing Then
                    Me._DataCadPortal_pes_J = TearOff.DataCadPortal_pes
                End If
                Return Me._DataCadPortal_pes_J
            End Get
        End Property

        Private _DataCadPortal_pes_J As JoinCondition = Nothing

        Public ReadOnly Property CadastradoPrefeituraGyn_pes As JoinCondition
            Get
                If Me._CadastradoPrefeituraGyn_pes_J Is Nothing Then
                    Me._CadastradoPrefeituraGyn_pes_J = TearOff.CadastradoPrefeituraGyn_pes
                End If
                Return Me._CadastradoPrefeituraGyn_pes_J
            End Get
        End Property

        Private _CadastradoPrefeituraGyn_pes_J As JoinCondition = Nothing

        Public ReadOnly Property HabilitadoRiscoSacado_pes As JoinCondition
            Get
                If Me._HabilitadoRiscoSacado_pes_J Is Nothing Then
                    Me._HabilitadoRiscoSacado_pes_J = TearOff.HabilitadoRiscoSacado_pes
                End If
                Return Me._HabilitadoRiscoSacado_pes_J
            End Get
        End Property

        Private _HabilitadoRiscoSacado_pes_J As JoinCondition = Nothing

        Public ReadOnly Property CEI_Pes As JoinCondition
            Get
                If Me._CEI_Pes_J Is Nothing Then
                    Me._CEI_Pes_J = TearOff.CEI_Pes
                End If
                Return Me._CEI_Pes_J
            End Get
        End Property

        Private _CEI_Pes_J As JoinCondition = Nothing

        Public ReadOnly Property IntegradoEDI_pes As JoinCondition
            Get
                If Me._IntegradoEDI_pes_J Is Nothing Then
                    Me._IntegradoEDI_pes_J = TearOff.IntegradoEDI_pes
                End If
                Return Me._IntegradoEDI_pes_J
            End Get
        End Property

        Private _IntegradoEDI_pes_J As JoinCondition = Nothing

        Public ReadOnly Property BloqueioLgpd_Pes As JoinCondition
            Get
                If Me._BloqueioLgpd_Pes_J Is Nothing Then
                    Me._BloqueioLgpd_Pes_J = TearOff.BloqueioLgpd_Pes
                End If
                Return Me._BloqueioLgpd_Pes_J
            End Get
        End Property

        ''' <summary>
        ''' Last cached field; ClearJoinConditions resets it with the others.
        ''' </summary>
        Private _BloqueioLgpd_Pes_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once by the constructor to the object JoinsProxy.Item found for the alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition stored under the bare column name. If there is
        ''' none, it creates an Equal condition on that column of "Pessoas" and adds it. The
        ''' literal key must equal the ColumnNames constant used to create the condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' The parameter is named clause, but it holds the JoinParameter itself, whose
            ''' JoinConditions each property searches.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key checked is the bare column name. AddJoinCondition looks up the
                    ' same text when FromJoinClause is Nothing, so both routes find a
                    ' condition the other already added for this column.
                    If _clause.JoinConditions.ContainsKey("Cod_pes") Then
                        ' A stored condition is returned unchanged, whether this property or
                        ' AddJoinCondition created it.
                        where = _clause.JoinConditions("Cod_pes")
                    Else
                        ' The empty string, Equal, False, Nothing and "Pessoas" are passed by each
                        ' property in this class; only the column constant and the parameter
                        ' differ.
                        where = New JoinCondition(_Pessoas.ColumnNames.Cod_pes, Parameters.Cod_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        ' Once it is added, the next read of this property, from any JoinClause on
                        ' the same JoinParameter, takes the ContainsKey branch.
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key "Nome_pes" has to equal ColumnNames.Nome_pes, so the lookup finds
                    ' what the branch below adds.
                    If _clause.JoinConditions.ContainsKey("Nome_pes") Then
                        where = _clause.JoinConditions("Nome_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Nome_pes, Parameters.Nome_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_pes") Then
                        where = _clause.JoinConditions("Tipo_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Tipo_pes, Parameters.Tipo_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Cpf_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Cpf_pes") Then
                        where = _clause.JoinConditions("Cpf_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Cpf_pes, Parameters.Cpf_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtcad_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Dtcad_pes") Then
                        where = _clause.JoinConditions("Dtcad_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Dtcad_pes, Parameters.Dtcad_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Dtnasc_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Dtnasc_pes") Then
                        where = _clause.JoinConditions("Dtnasc_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Dtnasc_pes, Parameters.Dtnasc_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("IntExt_pes") Then
                        where = _clause.JoinConditions("IntExt_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.IntExt_pes, Parameters.IntExt_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_pes") Then
                        where = _clause.JoinConditions("UsrCad_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.UsrCad_pes, Parameters.UsrCad_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAlt_pes") Then
                        where = _clause.JoinConditions("UsrAlt_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.UsrAlt_pes, Parameters.UsrAlt_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Status_pes") Then
                        where = _clause.JoinConditions("Status_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Status_pes, Parameters.Status_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tratamento_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tratamento_pes") Then
                        where = _clause.JoinConditions("Tratamento_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Tratamento_pes, Parameters.Tratamento_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Email_pes") Then
                        where = _clause.JoinConditions("Email_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Email_pes, Parameters.Email_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EndWWW_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("EndWWW_pes") Then
                        where = _clause.JoinConditions("EndWWW_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.EndWWW_pes, Parameters.EndWWW_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Matricula_Pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key keeps the capital P, "Matricula_Pes", matching the constant used in
                    ' the branch below.
                    If _clause.JoinConditions.ContainsKey("Matricula_Pes") Then
                        where = _clause.JoinConditions("Matricula_Pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Matricula_Pes, Parameters.Matricula_Pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AtInat_pes") Then
                        where = _clause.JoinConditions("AtInat_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.AtInat_pes, Parameters.AtInat_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_pes") Then
                        where = _clause.JoinConditions("DataAlt_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.DataAlt_pes, Parameters.DataAlt_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeFant_Pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NomeFant_Pes") Then
                        where = _clause.JoinConditions("NomeFant_Pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.NomeFant_Pes, Parameters.NomeFant_Pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Anexos_pes") Then
                        where = _clause.JoinConditions("Anexos_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Anexos_pes, Parameters.Anexos_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property InscrMunic_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("InscrMunic_pes") Then
                        where = _clause.JoinConditions("InscrMunic_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.InscrMunic_pes, Parameters.InscrMunic_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Inscrest_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Inscrest_pes") Then
                        where = _clause.JoinConditions("Inscrest_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Inscrest_pes, Parameters.Inscrest_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Login_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Login_pes") Then
                        where = _clause.JoinConditions("Login_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Login_pes, Parameters.Login_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Senha_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Senha_pes") Then
                        where = _clause.JoinConditions("Senha_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.Senha_pes, Parameters.Senha_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CNAE_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CNAE_pes") Then
                        where = _clause.JoinConditions("CNAE_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.CNAE_pes, Parameters.CNAE_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadPortal_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCadPortal_pes") Then
                        where = _clause.JoinConditions("DataCadPortal_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.DataCadPortal_pes, Parameters.DataCadPortal_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CadastradoPrefeituraGyn_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CadastradoPrefeituraGyn_pes") Then
                        where = _clause.JoinConditions("CadastradoPrefeituraGyn_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.CadastradoPrefeituraGyn_pes, Parameters.CadastradoPrefeituraGyn_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property HabilitadoRiscoSacado_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("HabilitadoRiscoSacado_pes") Then
                        where = _clause.JoinConditions("HabilitadoRiscoSacado_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.HabilitadoRiscoSacado_pes, Parameters.HabilitadoRiscoSacado_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CEI_Pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CEI_Pes") Then
                        where = _clause.JoinConditions("CEI_Pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.CEI_Pes, Parameters.CEI_Pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IntegradoEDI_pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("IntegradoEDI_pes") Then
                        where = _clause.JoinConditions("IntegradoEDI_pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.IntegradoEDI_pes, Parameters.IntegradoEDI_pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property BloqueioLgpd_Pes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Last property; its key literal matches ColumnNames.BloqueioLgpd_Pes.
                    If _clause.JoinConditions.ContainsKey("BloqueioLgpd_Pes") Then
                        where = _clause.JoinConditions("BloqueioLgpd_Pes")
                    Else
                        where = New JoinCondition(_Pessoas.ColumnNames.BloqueioLgpd_Pes, Parameters.BloqueioLgpd_Pes, "", WhereParameter.Operand.Equal, False, Nothing, "Pessoas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Tables joined to Pessoas, by the name Joins.Add and Joins(alias) take: their QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClasses
        Public Const UnidadeDepositario As String = "UnidadeDepositario"
        Public Const UnidadeProprietario As String = "UnidadeProprietario"
        Public Const PropostaItens As String = "PropostaItens"
        Public Const ItensVenda As String = "ItensVenda"
    End Class

    ''' <summary>
    ''' Joins kept by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' Default lets callers write Joins(alias). The result is a new JoinClause each time,
        ''' or Nothing for an alias that is not in the list, so check it before use.
        ''' </summary>
        Default Overloads Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is tested first, so MyBase.Item runs only for an alias the list holds.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on each call, around whatever MyBase.Item returns for the
                    ' alias.
                    Return (New JoinClause(MyBase.Item(JoinedAlias)))
                Else
                    ' An unknown alias yields Nothing rather than an exception.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created on first use and handed to Query.SetJoins once. The same list object is returned
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' Created once per entity and reused after that.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins is called only here, when the list is first created.
                Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Custom Load By Methods"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each
    ''' call costs up to RowCount moves. An Index of 0 or below gives the first row, and an
    ''' Index at or past RowCount steps to the last row. With 5 rows, Index 2 makes two
    ''' MoveNext calls and lands on the third row, while Index 7 makes four and leaves the
    ''' cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Every branch rewinds first, so the position reached does not depend on where the
        ' cursor was before.
        If Index >= (MyBase.RowCount) Then
            ' With no rows loaded, any Index of 0 or more comes here, and the loop below makes no
            ' moves.
            MyBase.Rewind()
            ' RowCount - 1 moves from the first row leave the cursor on the last row.
            For i As Integer = 0 To ((MyBase.RowCount) - 2)
                ' With RowCount 5 the loop runs for i from 0 to 3, four moves from the first row
                ' to the fifth. With RowCount 1 the upper bound is -1 and the loop does not run.
                MyBase.MoveNext()
            Next i
        ElseIf Index <= 0 Then
            ' Covers Index 0 and negative values, leaving the cursor on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            ' The bound Index - 1 gives exactly Index moves. Index 1 makes one move and lands on
            ' the second row.
            For i As Integer = 0 To ((Index) - 1)
                MyBase.MoveNext()
            Next i
        End If
    End Sub

#End Region

#Region "Custom Add Methods"

    ''' <summary>
    ''' Every AddNew, Insert and Alter that takes an info object runs this before touching the
    ''' row or the table.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPessoasInfo As PessoasInfo)
        Try
            ' An exception from ValidaDadosNotNull reaches the AddNew, Insert or Alter that called
            ' ValidaDados.
            ValidaDadosNotNull(objPessoasInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace intact.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal cod_pes As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objPessoasInfo As PessoasInfo)
        Dim sNull As String = ""

        Try
            If sNull <> "" Then
                Throw New ExceptionValoresInvalidos("", sNull)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Atribui informações ao DataTable referente à tabela
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPessoasInfo As Repositorio.PessoasInfo)

        ' Copies objPessoasInfo into the loaded rows. If a row with the same key is loaded, it
        ' is overwritten; otherwise a new row is added.
        Try
            ' Validation runs before any row is added or the cursor is moved, so a failure leaves
            ' the loaded rows untouched.
            ValidaDados(objPessoasInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight
            ' away.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, and EOF afterwards means the key is not
                ' among the loaded rows. When the key is found, the assignments below
                ' overwrite that row in place instead of adding a second row with the same
                ' key.
                MyBase.FindByPrimaryKey(objPessoasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is copied without a null check, as are AtInat_pes,
            ' CadastradoPrefeituraGyn_pes and HabilitadoRiscoSacado_pes further down. The info
            ' object must hold values for these four.
            Me.Cod_pes = objPessoasInfo.Cod_pes

            ' For every other column, a NULL in the info object becomes a NULL in the row, so
            ' clearing a column in the info object clears it here too. The name given to
            ' SetColumnNull comes from the info object's ColumnNames(), which must return the
            ' same strings as this class.
            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Nome_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Nome_pes)
            Else
                ' The columns are copied in the same order CreateParameters appends them, which
                ' makes it easier to check that none is left out.
                Me.Nome_pes = objPessoasInfo.Nome_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Tipo_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Tipo_pes)
            Else
                ' The Byte is copied as is when the info column is not NULL.
                Me.Tipo_pes = objPessoasInfo.Tipo_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Cpf_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Cpf_pes)
            Else
                Me.Cpf_pes = objPessoasInfo.Cpf_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Dtcad_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Dtcad_pes)
            Else
                ' The DateTime is copied as is when the info column is not NULL.
                Me.Dtcad_pes = objPessoasInfo.Dtcad_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Dtnasc_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Dtnasc_pes)
            Else
                Me.Dtnasc_pes = objPessoasInfo.Dtnasc_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().IntExt_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().IntExt_pes)
            Else
                Me.IntExt_pes = objPessoasInfo.IntExt_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().UsrCad_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().UsrCad_pes)
            Else
                Me.UsrCad_pes = objPessoasInfo.UsrCad_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().UsrAlt_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().UsrAlt_pes)
            Else
                Me.UsrAlt_pes = objPessoasInfo.UsrAlt_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Status_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Status_pes)
            Else
                Me.Status_pes = objPessoasInfo.Status_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Tratamento_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Tratamento_pes)
            Else
                Me.Tratamento_pes = objPessoasInfo.Tratamento_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Email_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Email_pes)
            Else
                Me.Email_pes = objPessoasInfo.Email_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().EndWWW_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().EndWWW_pes)
            Else
                Me.EndWWW_pes = objPessoasInfo.EndWWW_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Matricula_Pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Matricula_Pes)
            Else
                Me.Matricula_Pes = objPessoasInfo.Matricula_Pes
            End If

            Me.AtInat_pes = objPessoasInfo.AtInat_pes

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().DataAlt_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().DataAlt_pes)
            Else
                Me.DataAlt_pes = objPessoasInfo.DataAlt_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().NomeFant_Pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().NomeFant_Pes)
            Else
                Me.NomeFant_Pes = objPessoasInfo.NomeFant_Pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Anexos_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Anexos_pes)
            Else
                Me.Anexos_pes = objPessoasInfo.Anexos_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().InscrMunic_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().InscrMunic_pes)
            Else
                Me.InscrMunic_pes = objPessoasInfo.InscrMunic_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Inscrest_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Inscrest_pes)
            Else
                Me.Inscrest_pes = objPessoasInfo.Inscrest_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Login_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Login_pes)
            Else
                Me.Login_pes = objPessoasInfo.Login_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().Senha_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().Senha_pes)
            Else
                Me.Senha_pes = objPessoasInfo.Senha_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().CNAE_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().CNAE_pes)
            Else
                Me.CNAE_pes = objPessoasInfo.CNAE_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().DataCadPortal_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().DataCadPortal_pes)
            Else
                Me.DataCadPortal_pes = objPessoasInfo.DataCadPortal_pes
            End If

            Me.CadastradoPrefeituraGyn_pes = objPessoasInfo.CadastradoPrefeituraGyn_pes

            Me.HabilitadoRiscoSacado_pes = objPessoasInfo.HabilitadoRiscoSacado_pes

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().CEI_Pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().CEI_Pes)
            Else
                Me.CEI_Pes = objPessoasInfo.CEI_Pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().IntegradoEDI_pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().IntegradoEDI_pes)
            Else
                Me.IntegradoEDI_pes = objPessoasInfo.IntegradoEDI_pes
            End If

            If objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames().BloqueioLgpd_Pes) Then
                Me.SetColumnNull(objPessoasInfo.ColumnNames().BloqueioLgpd_Pes)
            Else
                ' After this last copy, each of the 29 columns of the current row comes from
                ' objPessoasInfo, either as a value or as NULL.
                Me.BloqueioLgpd_Pes = objPessoasInfo.BloqueioLgpd_Pes
            End If

        Catch ex As Exception
            ' The catch rethrows, so a failure part way through leaves in the row the columns
            ' already copied.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Insere informações do datatable na tabela
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPessoasInfo As Repositorio.PessoasInfo)

        Try
            ' MyBase.Insert is never reached when ValidaDados throws.
            ValidaDados(objPessoasInfo)
            ' The info object is passed to the base Insert directly; this method does not look at
            ' the loaded rows.
            MyBase.Insert(objPessoasInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Altera informações do datatable na tabela
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPessoasInfo As Repositorio.PessoasInfo)

        Try
            ' As with Insert, validation runs before MyBase.Alter is reached.
            ValidaDados(objPessoasInfo)
            ' As in Insert, the info object goes to MyBase.Alter after validation.
            MyBase.Alter(objPessoasInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deleta informações do Banco de dados
    ''' </summary>
    Public Overloads Sub Delete(ByVal cod_pes As Integer)

        ' Builds an info object holding only the key and passes it to the other overload.
        ' Deletes match on Cod_pes alone, so no other field is needed.
        Try

            ValidaDELETE(cod_pes)

            ' A new PessoasInfo, on which only Cod_pes is set.
            Dim objPessoasInfo As New PessoasInfo

            objPessoasInfo.Cod_pes = cod_pes

            ' The argument is a PessoasInfo, so overload resolution calls the other Delete, not
            ' this one.
            Delete(objPessoasInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deleta informações do Banco de dados
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPessoasInfo As Repositorio.PessoasInfo)
        Dim objPessoas As New Repositorio.Pessoas

        Try

            ValidaDELETE(objPessoasInfo.Cod_pes)

            ' The delete is issued first. The loaded rows are adjusted afterwards, and only if
            ' there are any.
            MyBase.Delete(objPessoasInfo)
            ' When rows are loaded, the deleted row is also removed from them so the loaded
            ' rows no longer contain it. FindByPrimaryKey moves the cursor, so the position
            ' and filter are saved before the search and restored at the end.
            If MyBase.RowCount <> 0 Then
                'Recupera a Posição Atual e o Filtro utilizado
                MyBase.ArmazenarPosicaoEFiltro()
                'Atualiza a Table objPessoas com a informação excluída.
                Dim objPessoasInfoDelete As New PessoasInfo()

                ' Only the key is set, because FindByPrimaryKey needs nothing else.
                objPessoasInfoDelete.Cod_pes = objPessoasInfo.Cod_pes

                ' objPessoasInfoDelete carries only the key that was just deleted from the table.
                MyBase.FindByPrimaryKey(objPessoasInfoDelete)

                ' A key that is not among the loaded rows leaves them unchanged.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the AcceptChanges to the row
                    ' FindByPrimaryKey landed on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Both this call and the Delete above use adAffectCurrent, so they act on the
                    ' same row.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                'Retorna para a Posição Atual e o Filtro utilizado
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Copies the current row into a new PessoasInfo. Data is read only when the view is at
    ''' neither BOF nor EOF, that is, when there is a current row. Otherwise the object comes
    ''' back with nothing assigned.
    ''' </summary>
    Public Function GetInfoData() As Repositorio.PessoasInfo
        ' Created before the test, so the caller receives an object even when the view has no
        ' current row.
        Dim objPessoasInfo As New PessoasInfo

        ' The condition fails when BOF or EOF is true.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The key, AtInat_pes and the two Boolean columns are copied without a null check.
            ' Every other column is copied only when it is not NULL.
            objPessoasInfo.Cod_pes = Me.Cod_pes

            ' For a NULL column the info field is left unassigned.
            If Not Me.IsColumnNull(ColumnNames.Nome_pes) Then
                ' The typed getter runs only after IsColumnNull returns False.
                objPessoasInfo.Nome_pes = Me.Nome_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Tipo_pes) Then
                objPessoasInfo.Tipo_pes = Me.Tipo_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Cpf_pes) Then
                objPessoasInfo.Cpf_pes = Me.Cpf_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Dtcad_pes) Then
                objPessoasInfo.Dtcad_pes = Me.Dtcad_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Dtnasc_pes) Then
                objPessoasInfo.Dtnasc_pes = Me.Dtnasc_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.IntExt_pes) Then
                objPessoasInfo.IntExt_pes = Me.IntExt_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.UsrCad_pes) Then
                objPessoasInfo.UsrCad_pes = Me.UsrCad_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.UsrAlt_pes) Then
                objPessoasInfo.UsrAlt_pes = Me.UsrAlt_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Status_pes) Then
                objPessoasInfo.Status_pes = Me.Status_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Tratamento_pes) Then
                objPessoasInfo.Tratamento_pes = Me.Tratamento_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Email_pes) Then
                objPessoasInfo.Email_pes = Me.Email_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.EndWWW_pes) Then
                objPessoasInfo.EndWWW_pes = Me.EndWWW_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Matricula_Pes) Then
                objPessoasInfo.Matricula_Pes = Me.Matricula_Pes
            End If

            ' AtInat_pes is read with no NULL test, as in AddNew.
            objPessoasInfo.AtInat_pes = Me.AtInat_pes

            If Not Me.IsColumnNull(ColumnNames.DataAlt_pes) Then
                objPessoasInfo.DataAlt_pes = Me.DataAlt_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.NomeFant_Pes) Then
                objPessoasInfo.NomeFant_Pes = Me.NomeFant_Pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Anexos_pes) Then
                objPessoasInfo.Anexos_pes = Me.Anexos_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.InscrMunic_pes) Then
                objPessoasInfo.InscrMunic_pes = Me.InscrMunic_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Inscrest_pes) Then
                objPessoasInfo.Inscrest_pes = Me.Inscrest_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Login_pes) Then
                objPessoasInfo.Login_pes = Me.Login_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.Senha_pes) Then
                objPessoasInfo.Senha_pes = Me.Senha_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.CNAE_pes) Then
                objPessoasInfo.CNAE_pes = Me.CNAE_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.DataCadPortal_pes) Then
                objPessoasInfo.DataCadPortal_pes = Me.DataCadPortal_pes
            End If

            ' Both Boolean columns are copied without a NULL test.
            objPessoasInfo.CadastradoPrefeituraGyn_pes = Me.CadastradoPrefeituraGyn_pes

            objPessoasInfo.HabilitadoRiscoSacado_pes = Me.HabilitadoRiscoSacado_pes

            If Not Me.IsColumnNull(ColumnNames.CEI_Pes) Then
                objPessoasInfo.CEI_Pes = Me.CEI_Pes
            End If

            If Not Me.IsColumnNull(ColumnNames.IntegradoEDI_pes) Then
                objPessoasInfo.IntegradoEDI_pes = Me.IntegradoEDI_pes
            End If

            If Not Me.IsColumnNull(ColumnNames.BloqueioLgpd_Pes) Then
                ' This is the last column. The info object now holds each non-NULL column of the
                ' current row, plus the four columns copied without a test.
                objPessoasInfo.BloqueioLgpd_Pes = Me.BloqueioLgpd_Pes
            End If

        End If

        ' Always returns an object, never Nothing, even when there is no row to read.
        Return objPessoasInfo
    End Function
#End Region

End Class
