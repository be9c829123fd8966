' Maps the CadastroEmpreendimento table onto a SqlClientEntity, with typed and string-view
' properties for the seventeen columns of the current row. The nested Parameters and ColumnNames
' classes give each column its ADO parameter and its name, and everything else builds on them: the
' insert, update and delete commands, and the WhereClause, AggregateClause and JoinClause builders
' that register conditions on the entity's Query. Rows arrive through LoadAll or LoadByPrimaryKey.
' AddNew with an info, Insert and Alter validate the info before writing, and GetInfoData copies
' the current row back out. QuerySource, set in the constructor, names the table in every
' generated statement.
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so it is used through an inheriting class. Row storage, the current-row
''' cursor (Rewind, MoveNext, RowCount), the Query object and the base Insert, Alter and Delete come
''' from SqlClientEntity. This class adds the column mapping, the SQL text and the validation around
''' writes.
''' </summary>
Public MustInherit Class _CadastroEmpreendimento
    Inherits SqlClientEntity
    Public Sub New()
        ' QuerySource names the table used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' texts, and the WHERE registrations. It is set in the constructor so that all of
        ' these see it before any query is built.
        Me.QuerySource = "CadastroEmpreendimento"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class. Unlike the AddNew overload further down that takes
    ''' an info object, it runs no validation and does not look for a loaded row with the same key.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' Asks LoadFromSql for every row of the table with no filter. The SELECT text is fixed and
    ''' does not include any condition registered through Where, Aggregate or Joins.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        ' Passes a Nothing parameter list because the text has no parameters. The table name
        ' is not bracketed here, unlike in the other generated statements.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Filters on both key columns, the same pair GetPrimaryKeyFields returns. Emp_Empree is a
    ''' Short, so it always carries a value. A Nothing Num_Empree is added to the parameter list as
    ''' it is, because nothing here runs ValidaDados the way the info-based writes do.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Emp_Empree As Short, ByVal Num_Empree As String) As Boolean
        ' Keys are the parameter objects from Parameters, and values are the key values. The same
        ' dictionary feeds both the declaration text and LoadFromSql, so the declared parameters
        ' and the values bound to them come from one source.
        Dim lstParametros As ListDictionary = New ListDictionary()
        Dim strWhereCondicao As String = ""
        ' The key values go in as Num_Empree then Emp_Empree, the same order GetDeleteCommand
        ' appends the two key parameters.
        lstParametros.Add(_CadastroEmpreendimento.Parameters.Num_Empree, Num_Empree)
        lstParametros.Add(_CadastroEmpreendimento.Parameters.Emp_Empree, Emp_Empree)

        ' The declaration text built from lstParametros goes in front of the SELECT.
        ' Declarations and query are sent together as one adCmdText command.
        Dim parametros As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' strWhereCondicao is still empty at this point, so the text ends in "WHERE ". The key
        ' condition is supplied only by the GetWherePrimaryKey result that is appended in the
        ' LoadFromSql call below.
        parametros = parametros + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhereCondicao

        ' GetWherePrimaryKey belongs to the base class. GetDeleteCommand appends the same call, so
        ' the load and the delete select rows by one shared condition text.
        strWhereCondicao = GetWherePrimaryKey()

        ' Returns whatever LoadFromSql reports. No exception is raised here when no row
        ' matches the key.
        Return Me.LoadFromSql(parametros + strWhereCondicao, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until that method is first called.
    ''' </summary>
    Private et As CadastroEmpreendimentoColumnNames
    ''' <summary>
    ''' Created on first call and kept for the life of the entity. Repeated calls return the
    ''' same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As CadastroEmpreendimentoColumnNames
        If et Is Nothing Then
            et = New CadastroEmpreendimentoColumnNames()
        End If
        Return et
    End Function

#Region "  CadastroEmpreendimento Properties "
    ''' <summary>
    ''' One Field slot per column for this entity. Each slot is passed to GetField together with
    ''' the column name.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Typed getters and setters. The s_ properties further down give a string view of the same
    ''' columns in which null maps to String.Empty.
    ''' </summary>
    Public Overridable Property Num_Empree() As String
        Get
            ' The value goes through two steps. GetField receives this column's slot in fields
            ' together with the column name, and GetString turns what it returns into a String.
            ' The setter uses the same slot and name with SetString, so reads and writes of a
            ' column always meet in one place. The other typed properties repeat this pattern with
            ' a type-specific getter and setter.
            Return Me.GetString(Me.GetField(fields.Num_Empree, ColumnNames.Num_Empree))
        End Get
        Set(value As String)
            ' Num_Empree is one half of the key, so assigning it changes the key value held by the
            ' current row.
            Me.SetString(Me.GetField(fields.Num_Empree, ColumnNames.Num_Empree), value)
        End Set
    End Property
    ''' <summary>
    ''' Each string property here hands the value to SetString as given. No length check is made
    ''' against the column widths declared in Parameters.
    ''' </summary>
    Public Overridable Property NomePre_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.NomePre_Empree, ColumnNames.NomePre_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.NomePre_Empree, ColumnNames.NomePre_Empree), value)
        End Set
    End Property
    Public Overridable Property Descricao_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.Descricao_Empree, ColumnNames.Descricao_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.Descricao_Empree, ColumnNames.Descricao_Empree), value)
        End Set
    End Property
    Public Overridable Property Obs_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.Obs_Empree, ColumnNames.Obs_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.Obs_Empree, ColumnNames.Obs_Empree), value)
        End Set
    End Property
    Public Overridable Property Status_Empree() As String
        Get
            ' Status_Empree is plain text on this side. The class places no limit on which values
            ' it may hold.
            Return Me.GetString(Me.GetField(fields.Status_Empree, ColumnNames.Status_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.Status_Empree, ColumnNames.Status_Empree), value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime matches the DateTime parameter. The other date columns (DtAnalise, DtCad,
    ''' DtAlt) follow the same pattern.
    ''' </summary>
    Public Overridable Property DtEmpreendimento_Empree() As DateTime
        Get
            ' GetDateTime reads the slot as a DateTime, and a DateTime cannot be Nothing. Code
            ' that must tell a missing date apart should test IsColumnNull, or use
            ' s_DtEmpreendimento_Empree, which returns String.Empty for null.
            Return Me.GetDateTime(Me.GetField(fields.DtEmpreendimento_Empree, ColumnNames.DtEmpreendimento_Empree))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DtEmpreendimento_Empree, ColumnNames.DtEmpreendimento_Empree), value)
        End Set
    End Property
    Public Overridable Property Resp_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.Resp_Empree, ColumnNames.Resp_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.Resp_Empree, ColumnNames.Resp_Empree), value)
        End Set
    End Property
    Public Overridable Property DtAnalise_Empree() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DtAnalise_Empree, ColumnNames.DtAnalise_Empree))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DtAnalise_Empree, ColumnNames.DtAnalise_Empree), value)
        End Set
    End Property
    Public Overridable Property Tipo_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.Tipo_Empree, ColumnNames.Tipo_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.Tipo_Empree, ColumnNames.Tipo_Empree), value)
        End Set
    End Property
    Public Overridable Property UsrCad_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCad_Empree, ColumnNames.UsrCad_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.UsrCad_Empree, ColumnNames.UsrCad_Empree), value)
        End Set
    End Property
    Public Overridable Property DtCad_Empree() As DateTime
        Get
            ' DtCad_Empree is filled from the caller's info or from the loaded row. Nothing in
            ' this class sets it automatically.
            Return Me.GetDateTime(Me.GetField(fields.DtCad_Empree, ColumnNames.DtCad_Empree))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DtCad_Empree, ColumnNames.DtCad_Empree), value)
        End Set
    End Property
    Public Overridable Property UsrAlt_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrAlt_Empree, ColumnNames.UsrAlt_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.UsrAlt_Empree, ColumnNames.UsrAlt_Empree), value)
        End Set
    End Property
    Public Overridable Property DtAlt_Empree() As DateTime
        Get
            ' As with DtCad_Empree, nothing here stamps this date. The value comes only from the
            ' caller or from the loaded row.
            Return Me.GetDateTime(Me.GetField(fields.DtAlt_Empree, ColumnNames.DtAlt_Empree))
        End Get
        Set(value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DtAlt_Empree, ColumnNames.DtAlt_Empree), value)
        End Set
    End Property
    ''' <summary>
    ''' Short matches the SmallInt parameter. This is one half of the primary key, together with
    ''' Num_Empree.
    ''' </summary>
    Public Overridable Property Emp_Empree() As Short
        Get
            ' GetShort reads the numeric half of the key. Together with Num_Empree it forms the
            ' pair that GetPrimaryKeyFields lists and that the key-based Delete sets on its info.
            Return Me.GetShort(Me.GetField(fields.Emp_Empree, ColumnNames.Emp_Empree))
        End Get
        Set(value As Short)
            Me.SetShort(Me.GetField(fields.Emp_Empree, ColumnNames.Emp_Empree), value)
        End Set
    End Property
    ''' <summary>
    ''' Byte covers 0 to 255, the same range as the TinyInt parameter.
    ''' </summary>
    Public Overridable Property Anexos_Empree() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexos_Empree, ColumnNames.Anexos_Empree))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_Empree, ColumnNames.Anexos_Empree), value)
        End Set
    End Property
    Public Overridable Property UsrAprov_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrAprov_Empree, ColumnNames.UsrAprov_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.UsrAprov_Empree, ColumnNames.UsrAprov_Empree), value)
        End Set
    End Property
    Public Overridable Property CodTerr_Empree() As String
        Get
            Return Me.GetString(Me.GetField(fields.CodTerr_Empree, ColumnNames.CodTerr_Empree))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.CodTerr_Empree, ColumnNames.CodTerr_Empree), value)
        End Set
    End Property


#End Region

#Region "  CadastroEmpreendimento String Properties "
    ''' <summary>
    ''' Null reads as String.Empty, and String.Empty writes null. Through these s_ properties,
    ''' an empty value and a null column cannot be told apart.
    ''' </summary>
    Public Overridable Property s_Num_Empree() As String
        Get
            ' The null test comes before GetField, so reading a null column through this property
            ' never touches the field slot.
            If Me.IsColumnNull(ColumnNames.Num_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.Num_Empree, ColumnNames.Num_Empree))
        End Get
        Set(value As String)
            ' In VB, = treats Nothing as equal to String.Empty, so assigning Nothing also sets
            ' the column to null.
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_Empree)
            Else
                ' SetStringAsString converts the text, and the result goes through the typed
                ' Num_Empree property. The write therefore reaches the same slot and SetString
                ' call as a direct assignment. Because the Overridable typed property is the one
                ' called, an inheriting class that overrides Num_Empree also sees writes made
                ' here.
                Me.Num_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NomePre_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.NomePre_Empree) Then Return String.Empty
            ' Same null-first test as s_Num_Empree. A value that is present is read through
            ' GetStringAsString on the NomePre_Empree slot.
            Return Me.GetStringAsString(Me.GetField(fields.NomePre_Empree, ColumnNames.NomePre_Empree))
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing and String.Empty as equal, so both clear the
            ' column. A string of spaces is not empty, so it goes on to SetStringAsString.
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.NomePre_Empree)
            Else
                Me.NomePre_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Descricao_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.Descricao_Empree, ColumnNames.Descricao_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_Empree)
            Else
                Me.Descricao_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Obs_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obs_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.Obs_Empree, ColumnNames.Obs_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Obs_Empree)
            Else
                Me.Obs_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Status_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.Status_Empree, ColumnNames.Status_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_Empree)
            Else
                Me.Status_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' An empty string clears the date. Any other text goes through SetDateTimeAsString before
    ''' it reaches the typed setter.
    ''' </summary>
    Public Overridable Property s_DtEmpreendimento_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtEmpreendimento_Empree) Then Return String.Empty
            ' Text read here and written back through the setter passes through
            ' GetDateTimeAsString and SetDateTimeAsString. A round trip therefore depends on those
            ' two agreeing on a format.
            Return Me.GetDateTimeAsString(Me.GetField(fields.DtEmpreendimento_Empree, ColumnNames.DtEmpreendimento_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.DtEmpreendimento_Empree)
            Else
                ' SetDateTimeAsString must turn the text into a DateTime. How it reads the text,
                ' and what happens with text that is not a date, is decided there and not here.
                Me.DtEmpreendimento_Empree = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Resp_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.Resp_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.Resp_Empree, ColumnNames.Resp_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Resp_Empree)
            Else
                Me.Resp_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DtAnalise_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtAnalise_Empree) Then Return String.Empty
            Return Me.GetDateTimeAsString(Me.GetField(fields.DtAnalise_Empree, ColumnNames.DtAnalise_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.DtAnalise_Empree)
            Else
                Me.DtAnalise_Empree = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Tipo_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.Tipo_Empree, ColumnNames.Tipo_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_Empree)
            Else
                Me.Tipo_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.UsrCad_Empree, ColumnNames.UsrCad_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_Empree)
            Else
                Me.UsrCad_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DtCad_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtCad_Empree) Then Return String.Empty
            ' Returns String.Empty for a null creation date, so callers of this view see no
            ' DateTime default for a missing value.
            Return Me.GetDateTimeAsString(Me.GetField(fields.DtCad_Empree, ColumnNames.DtCad_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.DtCad_Empree)
            Else
                Me.DtCad_Empree = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAlt_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_Empree, ColumnNames.UsrAlt_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_Empree)
            Else
                Me.UsrAlt_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DtAlt_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.DtAlt_Empree) Then Return String.Empty
            Return Me.GetDateTimeAsString(Me.GetField(fields.DtAlt_Empree, ColumnNames.DtAlt_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.DtAlt_Empree)
            Else
                Me.DtAlt_Empree = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Emp_Empree is a key column. Assigning an empty string here writes null into the key.
    ''' </summary>
    Public Overridable Property s_Emp_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.Emp_Empree) Then Return String.Empty
            ' GetShortAsString formats the SmallInt key as text. In the other direction, text
            ' outside the Short range of -32768 to 32767 cannot become a Short.
            Return Me.GetShortAsString(Me.GetField(fields.Emp_Empree, ColumnNames.Emp_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Emp_Empree)
            Else
                ' The converted value goes through the typed Emp_Empree setter, which is the same
                ' path AddNew uses to write the key.
                Me.Emp_Empree = Me.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Any text assigned here must become a Byte, so it must fall within 0 to 255.
    ''' </summary>
    Public Overridable Property s_Anexos_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_Empree) Then Return String.Empty
            Return Me.GetByteAsString(Me.GetField(fields.Anexos_Empree, ColumnNames.Anexos_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_Empree)
            Else
                ' SetByteAsString converts the text before the typed Anexos_Empree setter stores
                ' it, so the text must name a whole number that fits a Byte.
                Me.Anexos_Empree = Me.SetByteAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAprov_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAprov_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.UsrAprov_Empree, ColumnNames.UsrAprov_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAprov_Empree)
            Else
                Me.UsrAprov_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodTerr_Empree() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodTerr_Empree) Then Return String.Empty
            Return Me.GetStringAsString(Me.GetField(fields.CodTerr_Empree, ColumnNames.CodTerr_Empree))
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.CodTerr_Empree)
            Else
                Me.CodTerr_Empree = Me.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "  CadastroEmpreendimento Parameters "
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of holding a shared
    ''' instance. Names are "@" plus the column name, and sizes are the declared column widths.
    ''' DateTime, SmallInt and TinyInt are passed size 0.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Num_Empree() As UAUADODB.Parameter
            Get
                ' Key column. It is 50 characters wide, like Status_Empree and Resp_Empree.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Empree", SqlDbType.VarChar, 50)
            End Get
        End Property
        ''' <summary>
        ''' NomePre_Empree is the only 150-character column. The others are 8, 20, 50 or 255
        ''' characters wide, or sizeless for dates and numbers.
        ''' </summary>
        Public Shared ReadOnly Property NomePre_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NomePre_Empree", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_Empree() As UAUADODB.Parameter
            Get
                ' Descricao_Empree, Obs_Empree and Tipo_Empree are the three 255-character
                ' columns, the widest in the table.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Empree", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property Obs_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_Empree", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property Status_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_Empree", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property DtEmpreendimento_Empree() As UAUADODB.Parameter
            Get
                ' One of four DateTime parameters, together with DtAnalise_Empree, DtCad_Empree
                ' and DtAlt_Empree. All four are declared with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DtEmpreendimento_Empree", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Resp_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Resp_Empree", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property DtAnalise_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAnalise_Empree", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Empree", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_Empree() As UAUADODB.Parameter
            Get
                ' The three user columns (UsrCad_Empree, UsrAlt_Empree and UsrAprov_Empree)
                ' are each 8 characters wide.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Empree", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DtCad_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtCad_Empree", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Empree", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DtAlt_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_Empree", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Emp_Empree() As UAUADODB.Parameter
            Get
                ' The only SmallInt parameter. GetDeleteCommand also appends it on its own,
                ' together with Num_Empree.
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_Empree", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Empree", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAprov_Empree() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_Empree", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property CodTerr_Empree() As UAUADODB.Parameter
            Get
                ' CodTerr_Empree is 20 characters wide.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTerr_Empree", SqlDbType.VarChar, 20)
            End Get
        End Property

    End Class
#End Region

#Region "CadastroEmpreendimento ColumnNames"
    ''' <summary>
    ''' These constants must equal both the table's column names and the Parameters names
    ''' without "@". The insert text, the join keys and the WHERE conditions all depend on that
    ''' match.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Key column. This same constant is the dictionary key under which TearOffJoinParameter
        ''' stores the Num_Empree join condition.
        ''' </summary>
        Public Const Num_Empree As String = "Num_Empree"
        Public Const NomePre_Empree As String = "NomePre_Empree"
        Public Const Descricao_Empree As String = "Descricao_Empree"
        Public Const Obs_Empree As String = "Obs_Empree"
        Public Const Status_Empree As String = "Status_Empree"
        Public Const DtEmpreendimento_Empree As String = "DtEmpreendimento_Empree"
        Public Const Resp_Empree As String = "Resp_Empree"
        Public Const DtAnalise_Empree As String = "DtAnalise_Empree"
        Public Const Tipo_Empree As String = "Tipo_Empree"
        Public Const UsrCad_Empree As String = "UsrCad_Empree"
        Public Const DtCad_Empree As String = "DtCad_Empree"
        Public Const UsrAlt_Empree As String = "UsrAlt_Empree"
        Public Const DtAlt_Empree As String = "DtAlt_Empree"
        ''' <summary>
        ''' Key column, listed first by GetPrimaryKeyFields.
        ''' </summary>
        Public Const Emp_Empree As String = "Emp_Empree"
        Public Const Anexos_Empree As String = "Anexos_Empree"
        Public Const UsrAprov_Empree As String = "UsrAprov_Empree"
        Public Const CodTerr_Empree As String = "CodTerr_Empree"
    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames, which is hidden from COM. Each property returns the
    ''' matching constant.
    ''' </summary>
    <ComClass()>
    Public Class CadastroEmpreendimentoColumnNames
        ''' <summary>
        ''' Each property reads the constant on every call instead of storing a copy, so the COM
        ''' view always returns the same text as ColumnNames.
        ''' </summary>
        Public ReadOnly Property Num_Empree() As String
            Get
                Return ColumnNames.Num_Empree
            End Get
        End Property
        Public ReadOnly Property NomePre_Empree() As String
            Get
                Return ColumnNames.NomePre_Empree
            End Get
        End Property
        Public ReadOnly Property Descricao_Empree() As String
            Get
                Return ColumnNames.Descricao_Empree
            End Get
        End Property
        Public ReadOnly Property Obs_Empree() As String
            Get
                Return ColumnNames.Obs_Empree
            End Get
        End Property
        Public ReadOnly Property Status_Empree() As String
            Get
                Return ColumnNames.Status_Empree
            End Get
        End Property
        Public ReadOnly Property DtEmpreendimento_Empree() As String
            Get
                Return ColumnNames.DtEmpreendimento_Empree
            End Get
        End Property
        Public ReadOnly Property Resp_Empree() As String
            Get
                Return ColumnNames.Resp_Empree
            End Get
        End Property
        Public ReadOnly Property DtAnalise_Empree() As String
            Get
                Return ColumnNames.DtAnalise_Empree
            End Get
        End Property
        Public ReadOnly Property Tipo_Empree() As String
            Get
                Return ColumnNames.Tipo_Empree
            End Get
        End Property
        Public ReadOnly Property UsrCad_Empree() As String
            Get
                Return ColumnNames.UsrCad_Empree
            End Get
        End Property
        Public ReadOnly Property DtCad_Empree() As String
            Get
                Return ColumnNames.DtCad_Empree
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Empree() As String
            Get
                Return ColumnNames.UsrAlt_Empree
            End Get
        End Property
        Public ReadOnly Property DtAlt_Empree() As String
            Get
                Return ColumnNames.DtAlt_Empree
            End Get
        End Property
        Public ReadOnly Property Emp_Empree() As String
            Get
                Return ColumnNames.Emp_Empree
            End Get
        End Property
        Public ReadOnly Property Anexos_Empree() As String
            Get
                Return ColumnNames.Anexos_Empree
            End Get
        End Property
        Public ReadOnly Property UsrAprov_Empree() As String
            Get
                Return ColumnNames.UsrAprov_Empree
            End Get
        End Property
        Public ReadOnly Property CodTerr_Empree() As String
            Get
                Return ColumnNames.CodTerr_Empree
            End Get
        End Property

    End Class
#End Region
#Region "CadastroEmpreendimento MyFields"
    ''' <summary>
    ''' One UAUADODB.Field slot per column, filled and read through GetField. It is private, so
    ''' only the typed properties use it.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Auto-properties that start as Nothing. Each typed read and write hands the slot to
        ''' GetField together with the matching ColumnNames value.
        ''' </summary>
        Public Property Num_Empree() As UAUADODB.Field
        Public Property NomePre_Empree() As UAUADODB.Field
        Public Property Descricao_Empree() As UAUADODB.Field
        Public Property Obs_Empree() As UAUADODB.Field
        Public Property Status_Empree() As UAUADODB.Field
        Public Property DtEmpreendimento_Empree() As UAUADODB.Field
        Public Property Resp_Empree() As UAUADODB.Field
        Public Property DtAnalise_Empree() As UAUADODB.Field
        Public Property Tipo_Empree() As UAUADODB.Field
        Public Property UsrCad_Empree() As UAUADODB.Field
        Public Property DtCad_Empree() As UAUADODB.Field
        Public Property UsrAlt_Empree() As UAUADODB.Field
        Public Property DtAlt_Empree() As UAUADODB.Field
        Public Property Emp_Empree() As UAUADODB.Field
        Public Property Anexos_Empree() As UAUADODB.Field
        Public Property UsrAprov_Empree() As UAUADODB.Field
        Public Property CodTerr_Empree() As UAUADODB.Field
    End Class
#End Region
#Region "CadastroEmpreendimento WhereClause"
    ''' <summary>
    ''' Builds WHERE conditions on this entity's Query. A column property such as
    ''' Where.Status_Empree caches the condition it registers, so reading it twice still adds one
    ''' condition. Where.TearOff.Status_Empree adds a new one on every read. WhereClauseReset clears
    ''' the caches and the Query's conditions together.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Where passes Me here, so the stored entity is the one whose Query and QuerySource the
        ''' tear-off uses.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause and then reused. It keeps no cache of its
        ''' own, so reusing it saves only the allocation.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_Empree() As WhereParameter
            Get
                If _Num_Empree_W Is Nothing Then
                    ' Only the first read goes through TearOff, and TearOff is what registers
                    ' the condition with the query.
                    _Num_Empree_W = TearOff.Num_Empree
                End If
                Return _Num_Empree_W
            End Get
        End Property
        Public ReadOnly Property NomePre_Empree() As WhereParameter
            Get
                If _NomePre_Empree_W Is Nothing Then
                    ' The cache at work: reading Where.NomePre_Empree three times registers one
                    ' condition and returns the same object each time, until WhereClauseReset sets
                    ' this field back to Nothing.
                    _NomePre_Empree_W = TearOff.NomePre_Empree
                End If
                Return _NomePre_Empree_W
            End Get
        End Property
        Public ReadOnly Property Descricao_Empree() As WhereParameter
            Get
                If _Descricao_Empree_W Is Nothing Then
                    _Descricao_Empree_W = TearOff.Descricao_Empree
                End If
                Return _Descricao_Empree_W
            End Get
        End Property
        Public ReadOnly Property Obs_Empree() As WhereParameter
            Get
                If _Obs_Empree_W Is Nothing Then
                    _Obs_Empree_W = TearOff.Obs_Empree
                End If
                Return _Obs_Empree_W
            End Get
        End Property
        Public ReadOnly Property Status_Empree() As WhereParameter
            Get
                If _Status_Empree_W Is Nothing Then
                    _Status_Empree_W = TearOff.Status_Empree
                End If
                Return _Status_Empree_W
            End Get
        End Property
        Public ReadOnly Property DtEmpreendimento_Empree() As WhereParameter
            Get
                If _DtEmpreendimento_Empree_W Is Nothing Then
                    _DtEmpreendimento_Empree_W = TearOff.DtEmpreendimento_Empree
                End If
                Return _DtEmpreendimento_Empree_W
            End Get
        End Property
        Public ReadOnly Property Resp_Empree() As WhereParameter
            Get
                If _Resp_Empree_W Is Nothing Then
                    _Resp_Empree_W = TearOff.Resp_Empree
                End If
                Return _Resp_Empree_W
            End Get
        End Property
        Public ReadOnly Property DtAnalise_Empree() As WhereParameter
            Get
                If _DtAnalise_Empree_W Is Nothing Then
                    _DtAnalise_Empree_W = TearOff.DtAnalise_Empree
                End If
                Return _DtAnalise_Empree_W
            End Get
        End Property
        Public ReadOnly Property Tipo_Empree() As WhereParameter
            Get
                If _Tipo_Empree_W Is Nothing Then
                    _Tipo_Empree_W = TearOff.Tipo_Empree
                End If
                Return _Tipo_Empree_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_Empree() As WhereParameter
            Get
                If _UsrCad_Empree_W Is Nothing Then
                    _UsrCad_Empree_W = TearOff.UsrCad_Empree
                End If
                Return _UsrCad_Empree_W
            End Get
        End Property
        Public ReadOnly Property DtCad_Empree() As WhereParameter
            Get
                If _DtCad_Empree_W Is Nothing Then
                    _DtCad_Empree_W = TearOff.DtCad_Empree
                End If
                Return _DtCad_Empree_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Empree() As WhereParameter
            Get
                If _UsrAlt_Empree_W Is Nothing Then
                    _UsrAlt_Empree_W = TearOff.UsrAlt_Empree
                End If
                Return _UsrAlt_Empree_W
            End Get
        End Property
        Public ReadOnly Property DtAlt_Empree() As WhereParameter
            Get
                If _DtAlt_Empree_W Is Nothing Then
                    _DtAlt_Empree_W = TearOff.DtAlt_Empree
                End If
                Return _DtAlt_Empree_W
            End Get
        End Property
        Public ReadOnly Property Emp_Empree() As WhereParameter
            Get
                If _Emp_Empree_W Is Nothing Then
                    _Emp_Empree_W = TearOff.Emp_Empree
                End If
                Return _Emp_Empree_W
            End Get
        End Property
        Public ReadOnly Property Anexos_Empree() As WhereParameter
            Get
                If _Anexos_Empree_W Is Nothing Then
                    _Anexos_Empree_W = TearOff.Anexos_Empree
                End If
                Return _Anexos_Empree_W
            End Get
        End Property
        Public ReadOnly Property UsrAprov_Empree() As WhereParameter
            Get
                If _UsrAprov_Empree_W Is Nothing Then
                    _UsrAprov_Empree_W = TearOff.UsrAprov_Empree
                End If
                Return _UsrAprov_Empree_W
            End Get
        End Property
        Public ReadOnly Property CodTerr_Empree() As WhereParameter
            Get
                If _CodTerr_Empree_W Is Nothing Then
                    _CodTerr_Empree_W = TearOff.CodTerr_Empree
                End If
                Return _CodTerr_Empree_W
            End Get
        End Property


        ''' <summary>
        ''' The cached fields and the query's WHERE list must be cleared together. If only the
        ''' query were flushed, the next read of a column property would return a cached
        ''' condition that is no longer in the query instead of adding a fresh one.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_Empree_W = Nothing
            _NomePre_Empree_W = Nothing
            _Descricao_Empree_W = Nothing
            _Obs_Empree_W = Nothing
            _Status_Empree_W = Nothing
            _DtEmpreendimento_Empree_W = Nothing
            _Resp_Empree_W = Nothing
            _DtAnalise_Empree_W = Nothing
            _Tipo_Empree_W = Nothing
            _UsrCad_Empree_W = Nothing
            _DtCad_Empree_W = Nothing
            _UsrAlt_Empree_W = Nothing
            _DtAlt_Empree_W = Nothing
            _Emp_Empree_W = Nothing
            _Anexos_Empree_W = Nothing
            _UsrAprov_Empree_W = Nothing
            _CodTerr_Empree_W = Nothing
            ' Runs after the caches are cleared, so the next read of any column property
            ' registers a new condition.
            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Nothing means the cached property has registered no condition for that column since
        ''' construction or since the last WhereClauseReset.
        ''' </summary>
        Private _Num_Empree_W As WhereParameter = Nothing
        Private _NomePre_Empree_W As WhereParameter = Nothing
        Private _Descricao_Empree_W As WhereParameter = Nothing
        Private _Obs_Empree_W As WhereParameter = Nothing
        Private _Status_Empree_W As WhereParameter = Nothing
        Private _DtEmpreendimento_Empree_W As WhereParameter = Nothing
        Private _Resp_Empree_W As WhereParameter = Nothing
        Private _DtAnalise_Empree_W As WhereParameter = Nothing
        Private _Tipo_Empree_W As WhereParameter = Nothing
        Private _UsrCad_Empree_W As WhereParameter = Nothing
        Private _DtCad_Empree_W As WhereParameter = Nothing
        Private _UsrAlt_Empree_W As WhereParameter = Nothing
        Private _DtAlt_Empree_W As WhereParameter = Nothing
        Private _Emp_Empree_W As WhereParameter = Nothing
        Private _Anexos_Empree_W As WhereParameter = Nothing
        Private _UsrAprov_Empree_W As WhereParameter = Nothing
        Private _CodTerr_Empree_W As WhereParameter = Nothing

        ''' <summary>
        ''' The owning entity. Both TearOff and WhereClauseReset reach the Query through it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Creates WhereParameter objects and registers them. It reaches the entity through the
        ''' WhereClause it was built for.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Empree, Parameters.Num_Empree, WhereParameter.Operand.Igual)
                    ' Every read of a TearOff property creates and registers a new condition.
                    ' Reading it twice adds two conditions on the same column. The condition
                    ' is registered under this entity's QuerySource, and its operand starts as
                    ' Igual.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NomePre_Empree() As WhereParameter
                Get
                    ' Parameters.NomePre_Empree builds a new parameter object on each read, so
                    ' every condition carries its own parameter instead of sharing one.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomePre_Empree, Parameters.NomePre_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Empree, Parameters.Descricao_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obs_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_Empree, Parameters.Obs_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_Empree, Parameters.Status_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtEmpreendimento_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtEmpreendimento_Empree, Parameters.DtEmpreendimento_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Resp_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Resp_Empree, Parameters.Resp_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtAnalise_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAnalise_Empree, Parameters.DtAnalise_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tipo_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Empree, Parameters.Tipo_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Empree, Parameters.UsrCad_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtCad_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_Empree, Parameters.DtCad_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAlt_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Empree, Parameters.UsrAlt_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtAlt_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_Empree, Parameters.DtAlt_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Emp_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_Empree, Parameters.Emp_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Empree, Parameters.Anexos_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAprov_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_Empree, Parameters.UsrAprov_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodTerr_Empree() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTerr_Empree, Parameters.CodTerr_Empree, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Link back to the owning WhereClause. Its private _entity is reachable here because
            ''' this class is nested inside WhereClause.
            ''' </summary>
            Private _clause As WhereClause
        End Class
    End Class
#End Region

#Region "CadastroEmpreendimento Aggregate Clause"
    ''' <summary>
    ''' Mirror of WhereClause for aggregates. Column properties cache the AggregateParameter they
    ''' register, TearOff registers a new one on every read, and AggregateClauseReset clears both
    ''' the caches and the Query's aggregate list.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Aggregate passes Me here, so registrations go to this entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_Empree() As AggregateParameter
            Get
                If _Num_Empree_W Is Nothing Then
                    ' Only the first read reaches TearOff. Later reads return the cached parameter
                    ' until AggregateClauseReset clears it.
                    _Num_Empree_W = TearOff.Num_Empree
                End If
                Return _Num_Empree_W
            End Get
        End Property
        Public ReadOnly Property NomePre_Empree() As AggregateParameter
            Get
                If _NomePre_Empree_W Is Nothing Then
                    _NomePre_Empree_W = TearOff.NomePre_Empree
                End If
                Return _NomePre_Empree_W
            End Get
        End Property
        Public ReadOnly Property Descricao_Empree() As AggregateParameter
            Get
                If _Descricao_Empree_W Is Nothing Then
                    _Descricao_Empree_W = TearOff.Descricao_Empree
                End If
                Return _Descricao_Empree_W
            End Get
        End Property
        Public ReadOnly Property Obs_Empree() As AggregateParameter
            Get
                If _Obs_Empree_W Is Nothing Then
                    _Obs_Empree_W = TearOff.Obs_Empree
                End If
                Return _Obs_Empree_W
            End Get
        End Property
        Public ReadOnly Property Status_Empree() As AggregateParameter
            Get
                If _Status_Empree_W Is Nothing Then
                    _Status_Empree_W = TearOff.Status_Empree
                End If
                Return _Status_Empree_W
            End Get
        End Property
        Public ReadOnly Property DtEmpreendimento_Empree() As AggregateParameter
            Get
                If _DtEmpreendimento_Empree_W Is Nothing Then
                    _DtEmpreendimento_Empree_W = TearOff.DtEmpreendimento_Empree
                End If
                Return _DtEmpreendimento_Empree_W
            End Get
        End Property
        Public ReadOnly Property Resp_Empree() As AggregateParameter
            Get
                If _Resp_Empree_W Is Nothing Then
                    _Resp_Empree_W = TearOff.Resp_Empree
                End If
                Return _Resp_Empree_W
            End Get
        End Property
        Public ReadOnly Property DtAnalise_Empree() As AggregateParameter
            Get
                If _DtAnalise_Empree_W Is Nothing Then
                    _DtAnalise_Empree_W = TearOff.DtAnalise_Empree
                End If
                Return _DtAnalise_Empree_W
            End Get
        End Property
        Public ReadOnly Property Tipo_Empree() As AggregateParameter
            Get
                If _Tipo_Empree_W Is Nothing Then
                    _Tipo_Empree_W = TearOff.Tipo_Empree
                End If
                Return _Tipo_Empree_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_Empree() As AggregateParameter
            Get
                If _UsrCad_Empree_W Is Nothing Then
                    _UsrCad_Empree_W = TearOff.UsrCad_Empree
                End If
                Return _UsrCad_Empree_W
            End Get
        End Property
        Public ReadOnly Property DtCad_Empree() As AggregateParameter
            Get
                If _DtCad_Empree_W Is Nothing Then
                    _DtCad_Empree_W = TearOff.DtCad_Empree
                End If
                Return _DtCad_Empree_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Empree() As AggregateParameter
            Get
                If _UsrAlt_Empree_W Is Nothing Then
                    _UsrAlt_Empree_W = TearOff.UsrAlt_Empree
                End If
                Return _UsrAlt_Empree_W
            End Get
        End Property
        Public ReadOnly Property DtAlt_Empree() As AggregateParameter
            Get
                If _DtAlt_Empree_W Is Nothing Then
                    _DtAlt_Empree_W = TearOff.DtAlt_Empree
                End If
                Return _DtAlt_Empree_W
            End Get
        End Property
        Public ReadOnly Property Emp_Empree() As AggregateParameter
            Get
                If _Emp_Empree_W Is Nothing Then
                    _Emp_Empree_W = TearOff.Emp_Empree
                End If
                Return _Emp_Empree_W
            End Get
        End Property
        Public ReadOnly Property Anexos_Empree() As AggregateParameter
            Get
                If _Anexos_Empree_W Is Nothing Then
                    _Anexos_Empree_W = TearOff.Anexos_Empree
                End If
                Return _Anexos_Empree_W
            End Get
        End Property
        Public ReadOnly Property UsrAprov_Empree() As AggregateParameter
            Get
                If _UsrAprov_Empree_W Is Nothing Then
                    _UsrAprov_Empree_W = TearOff.UsrAprov_Empree
                End If
                Return _UsrAprov_Empree_W
            End Get
        End Property
        Public ReadOnly Property CodTerr_Empree() As AggregateParameter
            Get
                If _CodTerr_Empree_W Is Nothing Then
                    _CodTerr_Empree_W = TearOff.CodTerr_Empree
                End If
                Return _CodTerr_Empree_W
            End Get
        End Property


        ''' <summary>
        ''' As in WhereClauseReset, the caches and the query's aggregate list are cleared
        ''' together, so cached parameters never refer to entries already flushed from the
        ''' query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_Empree_W = Nothing
            _NomePre_Empree_W = Nothing
            _Descricao_Empree_W = Nothing
            _Obs_Empree_W = Nothing
            _Status_Empree_W = Nothing
            _DtEmpreendimento_Empree_W = Nothing
            _Resp_Empree_W = Nothing
            _DtAnalise_Empree_W = Nothing
            _Tipo_Empree_W = Nothing
            _UsrCad_Empree_W = Nothing
            _DtCad_Empree_W = Nothing
            _UsrAlt_Empree_W = Nothing
            _DtAlt_Empree_W = Nothing
            _Emp_Empree_W = Nothing
            _Anexos_Empree_W = Nothing
            _UsrAprov_Empree_W = Nothing
            _CodTerr_Empree_W = Nothing
            _entity.Query.FlushAggregateParameters()
        End Sub


        ''' <summary>
        ''' One cache per column. Each stays Nothing until the matching property is first read.
        ''' </summary>
        Private _Num_Empree_W As AggregateParameter = Nothing
        Private _NomePre_Empree_W As AggregateParameter = Nothing
        Private _Descricao_Empree_W As AggregateParameter = Nothing
        Private _Obs_Empree_W As AggregateParameter = Nothing
        Private _Status_Empree_W As AggregateParameter = Nothing
        Private _DtEmpreendimento_Empree_W As AggregateParameter = Nothing
        Private _Resp_Empree_W As AggregateParameter = Nothing
        Private _DtAnalise_Empree_W As AggregateParameter = Nothing
        Private _Tipo_Empree_W As AggregateParameter = Nothing
        Private _UsrCad_Empree_W As AggregateParameter = Nothing
        Private _DtCad_Empree_W As AggregateParameter = Nothing
        Private _UsrAlt_Empree_W As AggregateParameter = Nothing
        Private _DtAlt_Empree_W As AggregateParameter = Nothing
        Private _Emp_Empree_W As AggregateParameter = Nothing
        Private _Anexos_Empree_W As AggregateParameter = Nothing
        Private _UsrAprov_Empree_W As AggregateParameter = Nothing
        Private _CodTerr_Empree_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Empree, Parameters.Num_Empree)
                    ' Each read of a TearOff property registers another aggregate parameter,
                    ' and no QuerySource is passed here. Reading the same column twice
                    ' aggregates it twice.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NomePre_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomePre_Empree, Parameters.NomePre_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Empree, Parameters.Descricao_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obs_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_Empree, Parameters.Obs_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_Empree, Parameters.Status_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtEmpreendimento_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtEmpreendimento_Empree, Parameters.DtEmpreendimento_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Resp_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Resp_Empree, Parameters.Resp_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtAnalise_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAnalise_Empree, Parameters.DtAnalise_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tipo_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Empree, Parameters.Tipo_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Empree, Parameters.UsrCad_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtCad_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_Empree, Parameters.DtCad_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAlt_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Empree, Parameters.UsrAlt_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtAlt_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_Empree, Parameters.DtAlt_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Emp_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_Empree, Parameters.Emp_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Empree, Parameters.Anexos_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAprov_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_Empree, Parameters.UsrAprov_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodTerr_Empree() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTerr_Empree, Parameters.CodTerr_Empree)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "CadastroEmpreendimento JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter: the join of this table under a given alias. Conditions live in the
    ''' JoinParameter's JoinConditions dictionary, keyed by column text, and the _J fields only
    ''' cache what the tear-off returns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        ''' <summary>
        ''' The wrapper does not create or register the JoinParameter. JoinsProxy passes in one that
        ''' the base joins list already holds.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is bound to the same JoinParameter as this wrapper.
                    ' Conditions it creates go into the JoinParameter and are not stored in
                    ' the wrapper.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set, not a column of this table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' ColumnName is passed through as given, so it must name a column of the joined table.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the joined-table result columns on the JoinParameter. Join conditions are
        ''' left in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition on this alias, including the ones created through the column
        ''' properties.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary and the cached fields are cleared together. Clearing only the
            ' dictionary would leave a cached field returning a condition that is no longer part
            ' of the join.
            _joinparameter.JoinConditions.Clear()
            _Num_Empree_J = Nothing
            _NomePre_Empree_J = Nothing
            _Descricao_Empree_J = Nothing
            _Obs_Empree_J = Nothing
            _Status_Empree_J = Nothing
            _DtEmpreendimento_Empree_J = Nothing
            _Resp_Empree_J = Nothing
            _DtAnalise_Empree_J = Nothing
            _Tipo_Empree_J = Nothing
            _UsrCad_Empree_J = Nothing
            _DtCad_Empree_J = Nothing
            _UsrAlt_Empree_J = Nothing
            _DtAlt_Empree_J = Nothing
            _Emp_Empree_J = Nothing
            _Anexos_Empree_J = Nothing
            _UsrAprov_Empree_J = Nothing
            _CodTerr_Empree_J = Nothing
        End Sub

        ''' <summary>
        ''' Operand defaults to Igual and takes effect only when a new condition is created. If the
        ''' key already exists, the stored condition comes back with its first operand, and the
        ''' Operand argument is not used.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition

            ' The lookup key depends on where the column comes from. With FromJoinClause
            ' Nothing it is the bare column name, so "@Emp_Empree" gives "Emp_Empree". With a
            ' clause aliased "E" it is "[E].[Emp_Empree]". The bare form is the same key that
            ' TearOffJoinParameter uses, so both paths find one shared condition for a column
            ' of this table.
            Dim columnNameFrom As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@", ""), "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]")
            Dim ji As JoinCondition
            ' Conditions are keyed by that name. Asking twice for the same column from the
            ' same alias returns the first condition instead of adding a duplicate.
            If _joinparameter.JoinConditions.ContainsKey(columnNameFrom) Then
                ji = _joinparameter.JoinConditions(columnNameFrom)
            Else
                ' Unlike the tear-off, this passes Nothing as the final argument instead of naming
                ' this table.
                ji = New JoinCondition(columnNameFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(ji)
            End If
            Return ji
        End Function
        Public ReadOnly Property Num_Empree() As JoinCondition
            Get
                If _Num_Empree_J Is Nothing Then
                    ' Cached after the first read. Since the tear-off reuses keyed entries,
                    ' the cache saves only the dictionary lookup.
                    _Num_Empree_J = TearOff.Num_Empree
                End If
                Return _Num_Empree_J
            End Get
        End Property
        Public ReadOnly Property NomePre_Empree() As JoinCondition
            Get
                If _NomePre_Empree_J Is Nothing Then
                    ' Example: reading Joins("X").NomePre_Empree twice on one wrapper makes one
                    ' dictionary lookup. Two separate lookups of Joins("X") make two lookups but
                    ' still return the same stored condition.
                    _NomePre_Empree_J = TearOff.NomePre_Empree
                End If
                Return _NomePre_Empree_J
            End Get
        End Property
        Public ReadOnly Property Descricao_Empree() As JoinCondition
            Get
                If _Descricao_Empree_J Is Nothing Then
                    _Descricao_Empree_J = TearOff.Descricao_Empree
                End If
                Return _Descricao_Empree_J
            End Get
        End Property
        Public ReadOnly Property Obs_Empree() As JoinCondition
            Get
                If _Obs_Empree_J Is Nothing Then
                    _Obs_Empree_J = TearOff.Obs_Empree
                End If
                Return _Obs_Empree_J
            End Get
        End Property
        Public ReadOnly Property Status_Empree() As JoinCondition
            Get
                If _Status_Empree_J Is Nothing Then
                    _Status_Empree_J = TearOff.Status_Empree
                End If
                Return _Status_Empree_J
            End Get
        End Property
        Public ReadOnly Property DtEmpreendimento_Empree() As JoinCondition
            Get
                If _DtEmpreendimento_Empree_J Is Nothing Then
                    _DtEmpreendimento_Empree_J = TearOff.DtEmpreendimento_Empree
                End If
                Return _DtEmpreendimento_Empree_J
            End Get
        End Property
        Public ReadOnly Property Resp_Empree() As JoinCondition
            Get
                If _Resp_Empree_J Is Nothing Then
                    _Resp_Empree_J = TearOff.Resp_Empree
                End If
                Return _Resp_Empree_J
            End Get
        End Property
        Public ReadOnly Property DtAnalise_Empree() As JoinCondition
            Get
                If _DtAnalise_Empree_J Is Nothing Then
                    _DtAnalise_Empree_J = TearOff.DtAnalise_Empree
                End If
                Return _DtAnalise_Empree_J
            End Get
        End Property
        Public ReadOnly Property Tipo_Empree() As JoinCondition
            Get
                If _Tipo_Empree_J Is Nothing Then
                    _Tipo_Empree_J = TearOff.Tipo_Empree
                End If
                Return _Tipo_Empree_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_Empree() As JoinCondition
            Get
                If _UsrCad_Empree_J Is Nothing Then
                    _UsrCad_Empree_J = TearOff.UsrCad_Empree
                End If
                Return _UsrCad_Empree_J
            End Get
        End Property
        Public ReadOnly Property DtCad_Empree() As JoinCondition
            Get
                If _DtCad_Empree_J Is Nothing Then
                    _DtCad_Empree_J = TearOff.DtCad_Empree
                End If
                Return _DtCad_Empree_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_Empree() As JoinCondition
            Get
                If _UsrAlt_Empree_J Is Nothing Then
                    _UsrAlt_Empree_J = TearOff.UsrAlt_Empree
                End If
                Return _UsrAlt_Empree_J
            End Get
        End Property
        Public ReadOnly Property DtAlt_Empree() As JoinCondition
            Get
                If _DtAlt_Empree_J Is Nothing Then
                    _DtAlt_Empree_J = TearOff.DtAlt_Empree
                End If
                Return _DtAlt_Empree_J
            End Get
        End Property
        Public ReadOnly Property Emp_Empree() As JoinCondition
            Get
                If _Emp_Empree_J Is Nothing Then
                    _Emp_Empree_J = TearOff.Emp_Empree
                End If
                Return _Emp_Empree_J
            End Get
        End Property
        Public ReadOnly Property Anexos_Empree() As JoinCondition
            Get
                If _Anexos_Empree_J Is Nothing Then
                    _Anexos_Empree_J = TearOff.Anexos_Empree
                End If
                Return _Anexos_Empree_J
            End Get
        End Property
        Public ReadOnly Property UsrAprov_Empree() As JoinCondition
            Get
                If _UsrAprov_Empree_J Is Nothing Then
                    _UsrAprov_Empree_J = TearOff.UsrAprov_Empree
                End If
                Return _UsrAprov_Empree_J
            End Get
        End Property
        Public ReadOnly Property CodTerr_Empree() As JoinCondition
            Get
                If _CodTerr_Empree_J Is Nothing Then
                    _CodTerr_Empree_J = TearOff.CodTerr_Empree
                End If
                Return _CodTerr_Empree_J
            End Get
        End Property


        ''' <summary>
        ''' Per-wrapper caches. A wrapper from a later JoinsProxy lookup starts with all of them
        ''' Nothing, but it still finds the stored conditions through its tear-off.
        ''' </summary>
        Private _Num_Empree_J As JoinCondition = Nothing
        Private _NomePre_Empree_J As JoinCondition = Nothing
        Private _Descricao_Empree_J As JoinCondition = Nothing
        Private _Obs_Empree_J As JoinCondition = Nothing
        Private _Status_Empree_J As JoinCondition = Nothing
        Private _DtEmpreendimento_Empree_J As JoinCondition = Nothing
        Private _Resp_Empree_J As JoinCondition = Nothing
        Private _DtAnalise_Empree_J As JoinCondition = Nothing
        Private _Tipo_Empree_J As JoinCondition = Nothing
        Private _UsrCad_Empree_J As JoinCondition = Nothing
        Private _DtCad_Empree_J As JoinCondition = Nothing
        Private _UsrAlt_Empree_J As JoinCondition = Nothing
        Private _DtAlt_Empree_J As JoinCondition = Nothing
        Private _Emp_Empree_J As JoinCondition = Nothing
        Private _Anexos_Empree_J As JoinCondition = Nothing
        Private _UsrAprov_Empree_J As JoinCondition = Nothing
        Private _CodTerr_Empree_J As JoinCondition = Nothing


        ''' <summary>
        ''' Shared by this wrapper, its tear-off and every other wrapper built for the same alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Bound to the JoinParameter itself rather than to the wrapper, which is why
            ''' conditions outlive any one wrapper.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            Public ReadOnly Property Num_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    ' Conditions here are keyed by the plain ColumnNames value. Repeated
                    ' reads, and reads through a fresh JoinClause wrapper, return the
                    ' condition already in JoinConditions instead of adding another.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.Num_Empree)
                    Else
                        ' The final argument names this table as the owner of the column.
                        ' Operand starts as Igual.
                        ji = New JoinCondition(ColumnNames.Num_Empree, Parameters.Num_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property NomePre_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NomePre_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.NomePre_Empree)
                    Else
                        ' Same lookup-or-create steps as Num_Empree. A second read, even through a
                        ' new wrapper, returns the stored condition with whatever operand it was
                        ' given.
                        ji = New JoinCondition(ColumnNames.NomePre_Empree, Parameters.NomePre_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property Descricao_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.Descricao_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.Descricao_Empree, Parameters.Descricao_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property Obs_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.Obs_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.Obs_Empree, Parameters.Obs_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property Status_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.Status_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.Status_Empree, Parameters.Status_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property DtEmpreendimento_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtEmpreendimento_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.DtEmpreendimento_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.DtEmpreendimento_Empree, Parameters.DtEmpreendimento_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property Resp_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Resp_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.Resp_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.Resp_Empree, Parameters.Resp_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property DtAnalise_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtAnalise_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.DtAnalise_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.DtAnalise_Empree, Parameters.DtAnalise_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property Tipo_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.Tipo_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.Tipo_Empree, Parameters.Tipo_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property UsrCad_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.UsrCad_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.UsrCad_Empree, Parameters.UsrCad_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property DtCad_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtCad_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.DtCad_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.DtCad_Empree, Parameters.DtCad_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property UsrAlt_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.UsrAlt_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.UsrAlt_Empree, Parameters.UsrAlt_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property DtAlt_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.DtAlt_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.DtAlt_Empree, Parameters.DtAlt_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property Emp_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Emp_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.Emp_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.Emp_Empree, Parameters.Emp_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property Anexos_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.Anexos_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.Anexos_Empree, Parameters.Anexos_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property UsrAprov_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.UsrAprov_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.UsrAprov_Empree, Parameters.UsrAprov_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property
            Public ReadOnly Property CodTerr_Empree() As JoinCondition
                Get
                    Dim ji As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodTerr_Empree) Then
                        ji = _clause.JoinConditions(ColumnNames.CodTerr_Empree)
                    Else
                        ji = New JoinCondition(ColumnNames.CodTerr_Empree, Parameters.CodTerr_Empree, "", WhereParameter.Operand.Igual, False, Nothing, "CadastroEmpreendimento")
                        _clause.AddJoinCondition(ji)
                    End If
                    Return ji
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions this tear-off reads and writes.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class
#End Region

#Region "CadastroEmpreendimento JoinsProxy"
    ''' <summary>
    ''' Typed view of the base joins list. The default property turns an alias into a JoinClause, so
    ''' callers can reach this table's column conditions by name.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is built on every lookup, so the _J fields it
                    ' caches last only as long as the caller keeps that wrapper. Separate
                    ' lookups still reach the same conditions, because those live in the
                    ' shared JoinParameter. An unknown alias returns Nothing, so callers must
                    ' check before use.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property


    End Class
#End Region

    ''' <summary>
    ''' Both start as Nothing and are filled on the first read of Where or Aggregate. An entity that
    ''' never filters or aggregates creates neither.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' One WhereClause per entity, created on first use and bound to Me, so its conditions go
    ''' into this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity, created on first use and bound to Me.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Parameters are appended here without values. The command carries only the column list, the
    ''' placeholders and the typed parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim strInsert As StringBuilder = New StringBuilder()
        Dim strParameterList As StringBuilder = New StringBuilder()

        ' adCmdText tells ADO to treat CommandText as SQL text rather than as a table or stored
        ' procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop below reads cmd.Parameters. With an
        ' empty collection the loop produces nothing, and the length cut at the end would be
        ' -1.
        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            strInsert.Append("[")
            ' The insert column name comes from the parameter name with "@" removed. Every
            ' property in Parameters must therefore be named "@" plus the exact ColumnNames
            ' constant: "@Num_Empree" becomes [Num_Empree]. A parameter name that differs from
            ' its column inserts into the wrong column, or into one that does not exist.
            strInsert.Append(p.Name.Replace("@", ""))
            strInsert.Append("],")
            strParameterList.Append("?,")
        Next

        ' The column list and the "?" list are built in the same loop, so the nth bracketed
        ' column always lines up with the nth placeholder and with the nth parameter in
        ' cmd.Parameters. ToString(0, Length - 1) drops the trailing comma. With two
        ' parameters the text becomes "[Num_Empree],[NomePre_Empree]" and "?,?".
        ' CreateParameters always appends seventeen parameters, so neither builder is empty
        ' when its length is cut by one.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strParameterList.ToString(0, strParameterList.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Like the insert, this appends all seventeen parameters, key columns included, before asking
    ''' GetSQLUpdate for the text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' The update text is built from the same seventeen parameters, in the CreateParameters
        ' order, as the insert.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Unlike insert and update, this does not call CreateParameters. Only the two key parameters
    ''' are appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strDeleteComand = New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the two key parameters are appended, in the same order as in LoadByPrimaryKey.
        ' The declaration text from CriaDeclaracaoParametros comes first, and the DELETE with
        ' the GetWherePrimaryKey condition follows in the same command text.
        cmd.Parameters.Append(Parameters.Num_Empree)
        cmd.Parameters.Append(Parameters.Emp_Empree)
        ' Assigns rather than appends, so the declaration text always starts the command. The
        ' DELETE is then added after it with +=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function
    ''' <summary>
    ''' This append order sets the column order and the "?" order of the insert text. It also
    ''' sets the order of the collection handed to GetSQLUpdate. "?" placeholders are
    ''' positional, so values bind by this order and not by name. A new column needs a line
    ''' here, a Parameters property and a ColumnNames constant, all with matching names.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_Empree)
        cmd.Parameters.Append(Parameters.NomePre_Empree)
        cmd.Parameters.Append(Parameters.Descricao_Empree)
        cmd.Parameters.Append(Parameters.Obs_Empree)
        cmd.Parameters.Append(Parameters.Status_Empree)
        cmd.Parameters.Append(Parameters.DtEmpreendimento_Empree)
        cmd.Parameters.Append(Parameters.Resp_Empree)
        cmd.Parameters.Append(Parameters.DtAnalise_Empree)
        cmd.Parameters.Append(Parameters.Tipo_Empree)
        cmd.Parameters.Append(Parameters.UsrCad_Empree)
        cmd.Parameters.Append(Parameters.DtCad_Empree)
        cmd.Parameters.Append(Parameters.UsrAlt_Empree)
        cmd.Parameters.Append(Parameters.DtAlt_Empree)
        ' Emp_Empree is fourteenth in this list, away from Num_Empree, so the two key columns are
        ' not next to each other in the insert column list or among the placeholders.
        cmd.Parameters.Append(Parameters.Emp_Empree)
        cmd.Parameters.Append(Parameters.Anexos_Empree)
        cmd.Parameters.Append(Parameters.UsrAprov_Empree)
        cmd.Parameters.Append(Parameters.CodTerr_Empree)
    End Sub

    ''' <summary>
    ''' The key is the pair Emp_Empree plus Num_Empree. Neither column alone identifies a row.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Emp_Empree comes first in this array, while LoadByPrimaryKey and GetDeleteCommand add
        ' the Num_Empree parameter first.
        Return New String() {ColumnNames.Emp_Empree, ColumnNames.Num_Empree}
    End Function

    ''' <summary>
    ''' Moves the current row by rewinding to the first row and stepping forward, so the cost
    ''' grows with Index. Index is zero-based: 2 rewinds and calls MoveNext twice, which lands
    ''' on the third row. Any Index at or above RowCount takes RowCount - 1 steps and ends on
    ''' the last row. Zero or a negative Index stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' With RowCount 3 and Index 7, the loop below runs for i = 0 to 1, making two
        ' MoveNext calls from the first row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0, any Index of 0 or more lands in this branch, and the loop 0 To -2
            ' runs no times, so only Rewind happens. With RowCount 1 the loop 0 To -1 is also
            ' empty, and the single row stays current.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Taken for Index 0 when rows exist, and for any negative Index, including when no
            ' rows are loaded.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Index - 1 as the upper bound gives exactly Index moves. Index 1 means one
            ' MoveNext, which is the second row.
            For i = 0 To (Index - 1)
                MyBase.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Created by the first read of Joins, which hands it to the Query at the same moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only on first access. Every later read returns the same
                ' instance that was handed to the query.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Every public write path (AddNew with an info, Insert and Alter) runs this before
    ''' touching any row. Bare Throw passes the original exception on with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCadastroEmpreendimentoInfo As CadastroEmpreendimentoInfo)
        Try
            ValidaDadosNotNull(objCadastroEmpreendimentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Emp_Empree As Short, ByVal Num_Empree As String)
    End Sub

    ''' <summary>
    ''' Only Num_Empree is checked. Emp_Empree is a Short and cannot be Nothing, and every other
    ''' column may be null. An empty string passes, because the test is Is Nothing and not a
    ''' length check. A Nothing info object raises NullReferenceException on the first property
    ''' read, before any column is checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCadastroEmpreendimentoInfo As CadastroEmpreendimentoInfo)
        ' Collects the names of failing columns. It stays empty only when every check passes, and
        ' only then does the method return without throwing.
        Dim strColunas As String = ""
        Try
            ' Each failing column is added with a trailing comma, so the list passed on is
            ' "Num_Empree,". Further checks can append to the same string and are all reported
            ' in one exception.
            If objCadastroEmpreendimentoInfo.Num_Empree Is Nothing Then strColunas += "Num_Empree,"


            ' One exception for all failing columns, raised only after every check has run.
            If strColunas <> "" Then
                ' The column list is the second argument, and the first is an empty string.
                Throw New ExceptionValoresInvalidos("", strColunas)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    'FUNÇÃO PUBLICA PARA VALUAR E SALVAR/ATLUAR UMA INFO NO BANCO
    Public Overloads Sub AddNew(ByVal objCadastroEmpreendimentoInfo As CadastroEmpreendimentoInfo)
        ' Works as an upsert on the loaded rows. When rows are loaded and one has the same
        ' key, that row becomes current and is overwritten. Otherwise a new row is added. With
        ' no rows loaded, no search runs and a new row is always added.
        Try
            ' Validation runs before any search or new row, so a rejected info leaves the loaded
            ' rows and the current position as they were.
            ValidaDados(objCadastroEmpreendimentoInfo)
            If Me.RowCount <> 0 Then
                ' The search moves the current row. When a match is found, the assignments
                ' below overwrite that row.
                Me.FindByPrimaryKey(objCadastroEmpreendimentoInfo)
                ' EOF after the search means no loaded row has this key.
                If DefaultView.EOF Then
                    ' When a match was found, this branch is skipped and the found row stays
                    ' current, so every assignment below overwrites it.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are copied without a null check. ValidaDados has already
            ' rejected a Nothing Num_Empree, and Emp_Empree is a value type. For every other
            ' column, a null in the info is written as null, so overwriting an existing row
            ' also clears the columns that the info leaves null.
            Num_Empree = objCadastroEmpreendimentoInfo.Num_Empree
            ' IsColumnNull is asked of the info and SetColumnNull of this entity, both with the
            ' info's ColumnNames value. The info's column names must therefore equal this table's.
            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.NomePre_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.NomePre_Empree)
            Else
                ' Assigned through the typed property, so the write goes through GetField and
                ' SetString like any direct assignment.
                NomePre_Empree = objCadastroEmpreendimentoInfo.NomePre_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Descricao_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Descricao_Empree)
            Else
                Descricao_Empree = objCadastroEmpreendimentoInfo.Descricao_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Obs_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Obs_Empree)
            Else
                Obs_Empree = objCadastroEmpreendimentoInfo.Obs_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Status_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Status_Empree)
            Else
                Status_Empree = objCadastroEmpreendimentoInfo.Status_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.DtEmpreendimento_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.DtEmpreendimento_Empree)
            Else
                ' Same null-or-copy choice for a date. A null date in the info clears the row's
                ' date instead of writing a default DateTime.
                DtEmpreendimento_Empree = objCadastroEmpreendimentoInfo.DtEmpreendimento_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Resp_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Resp_Empree)
            Else
                Resp_Empree = objCadastroEmpreendimentoInfo.Resp_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.DtAnalise_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.DtAnalise_Empree)
            Else
                DtAnalise_Empree = objCadastroEmpreendimentoInfo.DtAnalise_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Tipo_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Tipo_Empree)
            Else
                Tipo_Empree = objCadastroEmpreendimentoInfo.Tipo_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.UsrCad_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.UsrCad_Empree)
            Else
                UsrCad_Empree = objCadastroEmpreendimentoInfo.UsrCad_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.DtCad_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.DtCad_Empree)
            Else
                DtCad_Empree = objCadastroEmpreendimentoInfo.DtCad_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.UsrAlt_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.UsrAlt_Empree)
            Else
                UsrAlt_Empree = objCadastroEmpreendimentoInfo.UsrAlt_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.DtAlt_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.DtAlt_Empree)
            Else
                DtAlt_Empree = objCadastroEmpreendimentoInfo.DtAlt_Empree
            End If

            ' Second key column. Like Num_Empree, it is copied unconditionally.
            Emp_Empree = objCadastroEmpreendimentoInfo.Emp_Empree

            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Anexos_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.Anexos_Empree)
            Else
                ' The Byte value is copied as it is, so it already lies within 0 to 255.
                Anexos_Empree = objCadastroEmpreendimentoInfo.Anexos_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.UsrAprov_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.UsrAprov_Empree)
            Else
                UsrAprov_Empree = objCadastroEmpreendimentoInfo.UsrAprov_Empree
            End If


            If objCadastroEmpreendimentoInfo.IsColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.CodTerr_Empree) Then
                Me.SetColumnNull(objCadastroEmpreendimentoInfo.ColumnNames.CodTerr_Empree)
            Else
                CodTerr_Empree = objCadastroEmpreendimentoInfo.CodTerr_Empree
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    'FUNÇÃO PUBLICA PARA VALUAR E SALVAR(INSERIR) UMA INFO NO BANCO
    Public Sub Insert(ByVal objCadastroEmpreendimentoInfo As CadastroEmpreendimentoInfo)
        Try
            ' Validation comes first. A Nothing Num_Empree throws ExceptionValoresInvalidos
            ' before MyBase.Insert is called.
            ValidaDados(objCadastroEmpreendimentoInfo)
            ' Once validated, the same info object goes to the base Insert unchanged. This method
            ' adds no step of its own after that.
            MyBase.Insert(objCadastroEmpreendimentoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    'FUNÇÃO PUBLICA PARA VALUAR E SALVAR(ATLUAR) UMA INFO NO BANCO
    Public Sub Alter(ByVal objCadastroEmpreendimentoInfo As CadastroEmpreendimentoInfo)
        Try
            ' Same order as Insert: a Nothing Num_Empree throws before MyBase.Alter is called.
            ValidaDados(objCadastroEmpreendimentoInfo)
            ' The base Alter receives the caller's info object as it is.
            MyBase.Alter(objCadastroEmpreendimentoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    'FUNÇÃO PUBLICA QUE VALIDA SE EXISTEM DADOS PARA QUE O DELETE SEJA EFETUADO
    Public Sub Delete(ByVal Emp_Empree As Short, ByVal Num_Empree As String)
        Try
            ValidaDELETE(Emp_Empree, Num_Empree)
            ' Only the two key columns are set. All other columns of this info stay unset.
            Dim objCadastroEmpreendimentoInfo As New CadastroEmpreendimentoInfo
            objCadastroEmpreendimentoInfo.Num_Empree = Num_Empree
            objCadastroEmpreendimentoInfo.Emp_Empree = Emp_Empree
            ' Resolves to the overload that takes an info, because the argument is a
            ' CadastroEmpreendimentoInfo. It is not a recursive call to this key-based overload.
            Delete(objCadastroEmpreendimentoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    'FUNÇÃO PUBLICA PARA VALUAR E SALVAR(DELETAR) UMA INFO NO BANCO
    Public Sub Delete(ByVal objCadastroEmpreendimentoInfo As CadastroEmpreendimentoInfo)
        Dim objCadastroEmpreendimento As New CadastroEmpreendimento
        Try
            ValidaDELETE(objCadastroEmpreendimentoInfo.Emp_Empree, objCadastroEmpreendimentoInfo.Num_Empree)
            ' The base delete runs first. The loaded rows are touched afterwards, and only
            ' when any are loaded.
            MyBase.Delete(objCadastroEmpreendimentoInfo)
            If MyBase.RowCount <> 0 Then
                ' Position and filter must be saved before FindByPrimaryKey, because the
                ' search moves the current row. RestaurarPosicaoFiltro below runs whether or
                ' not a match is found.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate info carries only the two keys into the search, so the caller's
                ' object is not handed to FindByPrimaryKey.
                Dim objCadastroEmpF As New CadastroEmpreendimentoInfo

                objCadastroEmpF.Num_Empree = objCadastroEmpreendimentoInfo.Num_Empree

                objCadastroEmpF.Emp_Empree = objCadastroEmpreendimentoInfo.Emp_Empree

                ' Only the key columns are set on this info, which is what FindByPrimaryKey
                ' needs for the search.
                MyBase.FindByPrimaryKey(objCadastroEmpF)

                ' If no loaded row has this key, the loaded rows are left unchanged.
                If Not DefaultView.EOF Then
                    ' The delete and AcceptChanges act on the current row only, which is the
                    ' row the search found.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Paired with ArmazenarPosicaoEFiltro above. Both sit inside the RowCount check,
                ' so with no rows loaded neither runs.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    'FUNÇÃO PUBLICA PARA ATRIBUIR OS DADOS DO BANCO PARA A INFO/OBJETO
    Public Function GetInfoData() As CadastroEmpreendimentoInfo
        ' A new info is created on each call and the values are copied into it, so later changes
        ' to the entity's row do not show in an info already returned.
        Dim objCadastroEmpreendimentoInfo As New CadastroEmpreendimentoInfo
        ' EOF or BOF is true when there is no current row. In that case a fresh info with
        ' default values is returned. Otherwise the current row is read.
        If Not (DefaultView.EOF OrElse DefaultView.BOF) Then
            ' The key columns are copied without a null check. Null columns further down are
            ' left unassigned in the returned info.
            objCadastroEmpreendimentoInfo.Num_Empree = Me.Num_Empree
            ' IsColumnNull is tested on this entity. A null column leaves the info property at
            ' whatever default a new CadastroEmpreendimentoInfo has.
            If Not Me.IsColumnNull(ColumnNames.NomePre_Empree) Then
                objCadastroEmpreendimentoInfo.NomePre_Empree = Me.NomePre_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.Descricao_Empree) Then
                objCadastroEmpreendimentoInfo.Descricao_Empree = Me.Descricao_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.Obs_Empree) Then
                objCadastroEmpreendimentoInfo.Obs_Empree = Me.Obs_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.Status_Empree) Then
                objCadastroEmpreendimentoInfo.Status_Empree = Me.Status_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.DtEmpreendimento_Empree) Then
                ' The date is copied only when present, so the info never receives a DateTime read
                ' from a null column.
                objCadastroEmpreendimentoInfo.DtEmpreendimento_Empree = Me.DtEmpreendimento_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.Resp_Empree) Then
                objCadastroEmpreendimentoInfo.Resp_Empree = Me.Resp_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.DtAnalise_Empree) Then
                objCadastroEmpreendimentoInfo.DtAnalise_Empree = Me.DtAnalise_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.Tipo_Empree) Then
                objCadastroEmpreendimentoInfo.Tipo_Empree = Me.Tipo_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.UsrCad_Empree) Then
                objCadastroEmpreendimentoInfo.UsrCad_Empree = Me.UsrCad_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.DtCad_Empree) Then
                objCadastroEmpreendimentoInfo.DtCad_Empree = Me.DtCad_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.UsrAlt_Empree) Then
                objCadastroEmpreendimentoInfo.UsrAlt_Empree = Me.UsrAlt_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.DtAlt_Empree) Then
                objCadastroEmpreendimentoInfo.DtAlt_Empree = Me.DtAlt_Empree
            End If

            ' Second key column, copied unconditionally like Num_Empree.
            objCadastroEmpreendimentoInfo.Emp_Empree = Me.Emp_Empree

            If Not Me.IsColumnNull(ColumnNames.Anexos_Empree) Then
                objCadastroEmpreendimentoInfo.Anexos_Empree = Me.Anexos_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.UsrAprov_Empree) Then
                objCadastroEmpreendimentoInfo.UsrAprov_Empree = Me.UsrAprov_Empree
            End If


            If Not Me.IsColumnNull(ColumnNames.CodTerr_Empree) Then
                objCadastroEmpreendimentoInfo.CodTerr_Empree = Me.CodTerr_Empree
            End If

        End If

        Return objCadastroEmpreendimentoInfo

    End Function


End Class
