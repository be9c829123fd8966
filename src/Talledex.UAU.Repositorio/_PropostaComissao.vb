' Maps rows of the PropostaComissao table to an entity built on SqlClientEntity. It offers typed
' and string-form accessors for twenty columns, plus ADO commands for insert, update and delete
' keyed on the pair NumProp_pcs and Num_pcs. Queries are composed through the nested Where,
' Aggregate and Joins objects, which hand out parameter objects that register themselves on the
' entity's Query when first fetched; matching reset methods drop both the cached objects and the
' registered entries. Parameters builds one ADO parameter per column, and ColumnNames supplies the
' column strings used in SQL text, key lookups and join keys. The info-object methods copy values
' between the current row and a PropostaComissaoInfo, carrying NULL state for five of the columns,
' and keep the loaded rows in step after AddNew and Delete.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports Talledex.UAU.DAL.SqlClient
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so instances always come from a derived class. Every statement this class
''' builds targets the table named in QuerySource, and every column it touches appears under the
''' same name in MyFields, the typed properties, Parameters and ColumnNames; adding a column means
''' extending all of these and CreateParameters together.
''' </summary>
Public MustInherit Class _PropostaComissao
    Inherits SqlClientEntity

    ''' <summary>
    ''' The constructor fixes the table name before any load or command is built. LoadAll,
    ''' LoadByPrimaryKey, the insert and delete commands and every Where parameter read QuerySource,
    ''' so changing it redirects all of them at once.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "PropostaComissao"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew, adding a blank row with no key lookup. The overload that
    ''' takes a PropostaComissaoInfo is the one that first checks whether the key is already loaded.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row with no filter and no parameters; the Boolean is whatever LoadFromSql
    ''' reports. Unlike the other statements here, the table name is concatenated without square
    ''' brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the single row matching the composite key. The SQL is the parameter declaration text
    ''' from CriaDeclaracaoParametros, followed by a bracketed SELECT and the base class's primary
    ''' key WHERE text. The values travel in the criteria dictionary passed to LoadFromSql, so the
    ''' key values never become part of the SQL string.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumProp_pcs As Integer, ByVal Num_pcs As Integer) As Boolean

        ' Each key is a Parameter object from the Parameters class and each value is the matching
        ' argument. A ListDictionary keeps insertion order, which matters if the declaration text
        ' is built in dictionary order.
        Dim criteria As New System.Collections.Specialized.ListDictionary() 
        Dim where1 As String = "" 

        ' Num_pcs goes in before NumProp_pcs, the same order GetDeleteCommand appends its two
        ' parameters, while GetPrimaryKeyFields lists NumProp_pcs first.
        criteria.Add(PropostaComissao.Parameters.Num_pcs, Num_pcs)
        criteria.Add(PropostaComissao.Parameters.NumProp_pcs, NumProp_pcs)

        ' The declaration text comes first and the SELECT is appended after it, so both run as one
        ' batch in the text handed to LoadFromSql.
        Dim SQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(criteria)
        SQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE "
        ' The WHERE condition comes from the base class's GetWherePrimaryKey. GetDeleteCommand
        ' uses the same call, so loading and deleting by key filter with the same condition text.
        where1 = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(SQL + where1, criteria)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call, after which the
    ''' same instance is returned for the life of the entity.
    ''' </summary>
    Dim aln As PropostaComissaoColumnNames
    ''' <summary>
    ''' Hands out a PropostaComissaoColumnNames instance, created on first use and reused
    ''' afterwards. It gives access to the column names through instance properties rather than the
    ''' shared constants in ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As PropostaComissaoColumnNames
        If aln Is Nothing Then
            aln = New PropostaComissaoColumnNames
        End If
        Return aln
    End Function

    #Region "Private Class MyFields"
    ''' <summary>
    ''' Holds one Field slot per column, named exactly like the column. Each typed property passes
    ''' its slot to GetField together with the column name string; nothing in this class assigns the
    ''' slots directly.
    ''' </summary>
    Private Class MyFields
        Public Property NumProp_pcs As Field
        Public Property Num_pcs As Field
        Public Property CodPes_pcs As Field
        Public Property PorcComissao_pcs As Field
        Public Property ValComissao_pcs As Field
        Public Property TipoPgto_pcs As Field
        Public Property TipoLanc_pcs As Field
        Public Property GerarProcesso_pcs As Field
        Public Property IndicaCaptador_pcs As Field
        Public Property CodCad_pcs As Field
        Public Property ParteHierarquia_pcs As Field
        Public Property GerarComissao_pcs As Field
        Public Property RegraLiberacao_pcs As Field
        Public Property PodeAlterar_pcs As Field
        Public Property UsrAcrescimo_pcs As Field
        Public Property DataAcrescimo_pcs As Field
        Public Property ValDesconto_pcs As Field
        Public Property UsrDesconto_pcs As Field
        Public Property DataDesconto_pcs As Field
        Public Property ValAcrescimo_pcs As Field
    End Class
    ''' <summary>
    ''' One MyFields instance per entity, shared by all the typed getters and setters below. Being
    ''' private, it is reachable only through those properties.
    ''' </summary>
    Dim fields As New MyFields()
    #End Region

    #Region "Public Properties"
    ''' <summary>
    ''' First of the two key columns, read and written as Integer through GetInteger and SetInteger.
    ''' Its parameter is declared SqlDbType.Int. The s_NumProp_pcs property converts it to and from
    ''' text, and AddNew(info) uses it to find an already loaded row.
    ''' </summary>
    Public Overridable Property NumProp_pcs As Integer 
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumProp_pcs, "NumProp_pcs"))
        End Get
        Set(value As Integer) 
            MyBase.SetInteger(Me.GetField(fields.NumProp_pcs, "NumProp_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' Second key column, also Integer and SqlDbType.Int. Delete(NumProp_pcs, Num_pcs) copies it
    ''' into a fresh info object, so this property and NumProp_pcs together identify the row that is
    ''' removed.
    ''' </summary>
    Public Overridable Property Num_pcs As Integer 
        Get
            Return MyBase.GetInteger(Me.GetField(fields.Num_pcs, "Num_pcs"))
        End Get
        Set(value As Integer) 
            MyBase.SetInteger(Me.GetField(fields.Num_pcs, "Num_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer column with an SqlDbType.Int parameter. AddNew(info) and GetInfoData copy it
    ''' without a NULL check, so a NULL in the loaded row is read through GetInteger as it stands.
    ''' </summary>
    Public Overridable Property CodPes_pcs As Integer 
        Get
            Return MyBase.GetInteger(Me.GetField(fields.CodPes_pcs, "CodPes_pcs"))
        End Get
        Set(value As Integer) 
            MyBase.SetInteger(Me.GetField(fields.CodPes_pcs, "CodPes_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter is declared with DataTypeEnum.adDouble, the ADO type, rather
    ''' than an SqlDbType. The same pattern is used for ValComissao_pcs, ValDesconto_pcs and
    ''' ValAcrescimo_pcs.
    ''' </summary>
    Public Overridable Property PorcComissao_pcs As Double 
        Get
            Return MyBase.GetDouble(Me.GetField(fields.PorcComissao_pcs, "PorcComissao_pcs"))
        End Get
        Set(value As Double) 
            MyBase.SetDouble(Me.GetField(fields.PorcComissao_pcs, "PorcComissao_pcs"), value)
        End Set
    End Property

    Public Overridable Property ValComissao_pcs As Double 
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValComissao_pcs, "ValComissao_pcs"))
        End Get
        Set(value As Double) 
            MyBase.SetDouble(Me.GetField(fields.ValComissao_pcs, "ValComissao_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column matching an SqlDbType.TinyInt parameter, so both sides hold 0 to 255. Assigning
    ''' a larger Integer to this property fails in the narrowing conversion to Byte before the base
    ''' setter is reached.
    ''' </summary>
    Public Overridable Property TipoPgto_pcs As Byte 
        Get
            Return MyBase.GetByte(Me.GetField(fields.TipoPgto_pcs, "TipoPgto_pcs"))
        End Get
        Set(value As Byte) 
            MyBase.SetByte(Me.GetField(fields.TipoPgto_pcs, "TipoPgto_pcs"), value)
        End Set
    End Property

    Public Overridable Property TipoLanc_pcs As Byte 
        Get
            Return MyBase.GetByte(Me.GetField(fields.TipoLanc_pcs, "TipoLanc_pcs"))
        End Get
        Set(value As Byte) 
            MyBase.SetByte(Me.GetField(fields.TipoLanc_pcs, "TipoLanc_pcs"), value)
        End Set
    End Property

    Public Overridable Property GerarProcesso_pcs As Byte 
        Get
            Return MyBase.GetByte(Me.GetField(fields.GerarProcesso_pcs, "GerarProcesso_pcs"))
        End Get
        Set(value As Byte) 
            MyBase.SetByte(Me.GetField(fields.GerarProcesso_pcs, "GerarProcesso_pcs"), value)
        End Set
    End Property

    Public Overridable Property IndicaCaptador_pcs As Byte 
        Get
            Return MyBase.GetByte(Me.GetField(fields.IndicaCaptador_pcs, "IndicaCaptador_pcs"))
        End Get
        Set(value As Byte) 
            MyBase.SetByte(Me.GetField(fields.IndicaCaptador_pcs, "IndicaCaptador_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose NULL state AddNew(info) and GetInfoData check before copying. When it is
    ''' NULL on either side, the other side's value is left NULL or unset rather than filled with an
    ''' empty string.
    ''' </summary>
    Public Overridable Property CodCad_pcs As String 
        Get
            Return MyBase.GetString(Me.GetField(fields.CodCad_pcs, "CodCad_pcs"))
        End Get
        Set(value As String) 
            MyBase.SetString(Me.GetField(fields.CodCad_pcs, "CodCad_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column backed by an SqlDbType.Bit parameter. GetInfoData and AddNew(info) copy it
    ''' with no NULL check, so a NULL in the row is read through GetBoolean as it stands.
    ''' </summary>
    Public Overridable Property ParteHierarquia_pcs As Boolean 
        Get
            Return MyBase.GetBoolean(Me.GetField(fields.ParteHierarquia_pcs, "ParteHierarquia_pcs"))
        End Get
        Set(value As Boolean) 
            MyBase.SetBoolean(Me.GetField(fields.ParteHierarquia_pcs, "ParteHierarquia_pcs"), value)
        End Set
    End Property

    Public Overridable Property GerarComissao_pcs As Boolean 
        Get
            Return MyBase.GetBoolean(Me.GetField(fields.GerarComissao_pcs, "GerarComissao_pcs"))
        End Get
        Set(value As Boolean) 
            MyBase.SetBoolean(Me.GetField(fields.GerarComissao_pcs, "GerarComissao_pcs"), value)
        End Set
    End Property

    Public Overridable Property RegraLiberacao_pcs As Byte 
        Get
            Return MyBase.GetByte(Me.GetField(fields.RegraLiberacao_pcs, "RegraLiberacao_pcs"))
        End Get
        Set(value As Byte) 
            MyBase.SetByte(Me.GetField(fields.RegraLiberacao_pcs, "RegraLiberacao_pcs"), value)
        End Set
    End Property

    Public Overridable Property PodeAlterar_pcs As Byte 
        Get
            Return MyBase.GetByte(Me.GetField(fields.PodeAlterar_pcs, "PodeAlterar_pcs"))
        End Get
        Set(value As Byte) 
            MyBase.SetByte(Me.GetField(fields.PodeAlterar_pcs, "PodeAlterar_pcs"), value)
        End Set
    End Property

    Public Overridable Property UsrAcrescimo_pcs As String 
        Get
            Return MyBase.GetString(Me.GetField(fields.UsrAcrescimo_pcs, "UsrAcrescimo_pcs"))
        End Get
        Set(value As String) 
            MyBase.SetString(Me.GetField(fields.UsrAcrescimo_pcs, "UsrAcrescimo_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column that is treated as nullable. AddNew(info) writes NULL when the info object
    ''' reports NULL for it, and GetInfoData only copies it when the loaded row has a value.
    ''' </summary>
    Public Overridable Property DataAcrescimo_pcs As DateTime 
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.DataAcrescimo_pcs, "DataAcrescimo_pcs"))
        End Get
        Set(value As DateTime) 
            MyBase.SetDateTime(Me.GetField(fields.DataAcrescimo_pcs, "DataAcrescimo_pcs"), value)
        End Set
    End Property

    Public Overridable Property ValDesconto_pcs As Double 
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValDesconto_pcs, "ValDesconto_pcs"))
        End Get
        Set(value As Double) 
            MyBase.SetDouble(Me.GetField(fields.ValDesconto_pcs, "ValDesconto_pcs"), value)
        End Set
    End Property

    Public Overridable Property UsrDesconto_pcs As String 
        Get
            Return MyBase.GetString(Me.GetField(fields.UsrDesconto_pcs, "UsrDesconto_pcs"))
        End Get
        Set(value As String) 
            MyBase.SetString(Me.GetField(fields.UsrDesconto_pcs, "UsrDesconto_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' Second DateTime column treated as nullable, handled exactly like DataAcrescimo_pcs in
    ''' AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property DataDesconto_pcs As DateTime 
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.DataDesconto_pcs, "DataDesconto_pcs"))
        End Get
        Set(value As DateTime) 
            MyBase.SetDateTime(Me.GetField(fields.DataDesconto_pcs, "DataDesconto_pcs"), value)
        End Set
    End Property

    Public Overridable Property ValAcrescimo_pcs As Double 
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValAcrescimo_pcs, "ValAcrescimo_pcs"))
        End Get
        Set(value As Double) 
            MyBase.SetDouble(Me.GetField(fields.ValAcrescimo_pcs, "ValAcrescimo_pcs"), value)
        End Set
    End Property

    ''' <summary>
    ''' String form of NumProp_pcs for text-bound callers. A NULL column reads as String.Empty, and
    ''' writing String.Empty sets the column to NULL. For example, after s_NumProp_pcs = "" the
    ''' getter returns "" again rather than "0".
    ''' </summary>
    Public Overridable Property s_NumProp_pcs As String 
        Get
            If MyBase.IsColumnNull("NumProp_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumProp_pcs, "NumProp_pcs"))
            End If
        End Get
        Set(value As String) 
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' here also sets the column to NULL.
            If String.Empty = value Then 
                MyBase.SetColumnNull("NumProp_pcs")
            Else
                ' Any other text is converted by SetIntegerAsString and stored through the typed
                ' setter, so the same GetField slot and SetInteger path is used as for a direct
                ' Integer assignment.
                Me.NumProp_pcs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_pcs As String 
        Get
            If MyBase.IsColumnNull("Num_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_pcs, "Num_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("Num_pcs")
            Else
                Me.Num_pcs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_pcs As String 
        Get
            If MyBase.IsColumnNull("CodPes_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.CodPes_pcs, "CodPes_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("CodPes_pcs")
            Else
                Me.CodPes_pcs = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of a Double column, following the same rules as the Integer ones: NULL reads as
    ''' String.Empty and String.Empty writes NULL. Other text is converted by SetDoubleAsString and
    ''' then stored through the typed setter.
    ''' </summary>
    Public Overridable Property s_PorcComissao_pcs As String 
        Get
            If MyBase.IsColumnNull("PorcComissao_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.PorcComissao_pcs, "PorcComissao_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("PorcComissao_pcs")
            Else
                Me.PorcComissao_pcs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValComissao_pcs As String 
        Get
            If MyBase.IsColumnNull("ValComissao_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValComissao_pcs, "ValComissao_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("ValComissao_pcs")
            Else
                Me.ValComissao_pcs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of a Byte column. Conversion happens in SetByteAsString before the Byte property
    ''' is assigned, so text outside the Byte range fails there or in the assignment, not in the
    ''' database.
    ''' </summary>
    Public Overridable Property s_TipoPgto_pcs As String 
        Get
            If MyBase.IsColumnNull("TipoPgto_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.TipoPgto_pcs, "TipoPgto_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("TipoPgto_pcs")
            Else
                Me.TipoPgto_pcs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoLanc_pcs As String 
        Get
            If MyBase.IsColumnNull("TipoLanc_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.TipoLanc_pcs, "TipoLanc_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("TipoLanc_pcs")
            Else
                Me.TipoLanc_pcs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_GerarProcesso_pcs As String 
        Get
            If MyBase.IsColumnNull("GerarProcesso_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.GerarProcesso_pcs, "GerarProcesso_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("GerarProcesso_pcs")
            Else
                Me.GerarProcesso_pcs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndicaCaptador_pcs As String 
        Get
            If MyBase.IsColumnNull("IndicaCaptador_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.IndicaCaptador_pcs, "IndicaCaptador_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("IndicaCaptador_pcs")
            Else
                Me.IndicaCaptador_pcs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of a String column. Because an empty value is turned into NULL, a caller cannot
    ''' store an empty string in CodCad_pcs through this property; that is only possible through the
    ''' typed CodCad_pcs property.
    ''' </summary>
    Public Overridable Property s_CodCad_pcs As String 
        Get
            If MyBase.IsColumnNull("CodCad_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CodCad_pcs, "CodCad_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("CodCad_pcs")
            Else
                Me.CodCad_pcs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of a Boolean column. The text is converted by SetBooleanAsString; the
    ''' empty-text-to-NULL rule still applies first.
    ''' </summary>
    Public Overridable Property s_ParteHierarquia_pcs As String 
        Get
            If MyBase.IsColumnNull("ParteHierarquia_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.ParteHierarquia_pcs, "ParteHierarquia_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("ParteHierarquia_pcs")
            Else
                Me.ParteHierarquia_pcs = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_GerarComissao_pcs As String 
        Get
            If MyBase.IsColumnNull("GerarComissao_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(Me.GetField(fields.GerarComissao_pcs, "GerarComissao_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("GerarComissao_pcs")
            Else
                Me.GerarComissao_pcs = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_RegraLiberacao_pcs As String 
        Get
            If MyBase.IsColumnNull("RegraLiberacao_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.RegraLiberacao_pcs, "RegraLiberacao_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("RegraLiberacao_pcs")
            Else
                Me.RegraLiberacao_pcs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PodeAlterar_pcs As String 
        Get
            If MyBase.IsColumnNull("PodeAlterar_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.PodeAlterar_pcs, "PodeAlterar_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("PodeAlterar_pcs")
            Else
                Me.PodeAlterar_pcs = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same empty-text-to-NULL rule applies to this String column, so s_UsrAcrescimo_pcs = ""
    ''' and a NULL set through AddNew(info) leave the row in the same state.
    ''' </summary>
    Public Overridable Property s_UsrAcrescimo_pcs As String 
        Get
            If MyBase.IsColumnNull("UsrAcrescimo_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.UsrAcrescimo_pcs, "UsrAcrescimo_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("UsrAcrescimo_pcs")
            Else
                Me.UsrAcrescimo_pcs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String form of a DateTime column. GetDateTimeAsString produces the text and
    ''' SetDateTimeAsString parses it back; the format used is decided by those base helpers.
    ''' </summary>
    Public Overridable Property s_DataAcrescimo_pcs As String 
        Get
            If MyBase.IsColumnNull("DataAcrescimo_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataAcrescimo_pcs, "DataAcrescimo_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("DataAcrescimo_pcs")
            Else
                Me.DataAcrescimo_pcs = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValDesconto_pcs As String 
        Get
            If MyBase.IsColumnNull("ValDesconto_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValDesconto_pcs, "ValDesconto_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("ValDesconto_pcs")
            Else
                Me.ValDesconto_pcs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrDesconto_pcs As String 
        Get
            If MyBase.IsColumnNull("UsrDesconto_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.UsrDesconto_pcs, "UsrDesconto_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("UsrDesconto_pcs")
            Else
                Me.UsrDesconto_pcs = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataDesconto_pcs As String 
        Get
            If MyBase.IsColumnNull("DataDesconto_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataDesconto_pcs, "DataDesconto_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("DataDesconto_pcs")
            Else
                Me.DataDesconto_pcs = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the string-form properties. It follows the Double pattern, with NULL read as
    ''' String.Empty and String.Empty written as NULL.
    ''' </summary>
    Public Overridable Property s_ValAcrescimo_pcs As String 
        Get
            If MyBase.IsColumnNull("ValAcrescimo_pcs") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValAcrescimo_pcs, "ValAcrescimo_pcs"))
            End If
        End Get
        Set(value As String) 
            If String.Empty = value Then 
                MyBase.SetColumnNull("ValAcrescimo_pcs")
            Else
                Me.ValAcrescimo_pcs = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    #End Region	

    #Region "Where Clause"
    ''' <summary>
    ''' Backing field for Where, created on first access and kept for the life of the entity, so
    ''' cached where parameters survive between queries until WhereClauseReset.
    ''' </summary>
    Dim _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Entry point for building filters. The WhereClause holds a reference to this entity, and its
    ''' parameters are added to this entity's Query, not to a separate query object.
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
    ''' Builds equality conditions for the entity's query, one property per column. Its column
    ''' properties cache a single parameter each, while TearOff gives a fresh one on every access.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once per WhereClause and reused. Holding no per-column
        ''' state of its own, it only builds and registers new parameters.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        #Region "TearOff's"
        ''' <summary>
        ''' Each property builds a new WhereParameter and registers it immediately. Reading the same
        ''' property twice therefore adds two conditions on that column, which is how the same
        ''' column can be filtered more than once.
        ''' </summary>
        <ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
        Public ReadOnly Property NumProp_pcs() As WhereParameter
            Get
                ' The parameter pairs the column name constant with a freshly built ADO parameter
                ' from the Parameters class and starts with Operand.Equal.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_pcs, Parameters.NumProp_pcs, WhereParameter.Operand.Equal)
                ' The parameter is registered under QuerySource, so the query knows which table
                ' the column belongs to. The underlying _entity field is private to WhereClause,
                ' but nested classes can reach it.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pcs, Parameters.Num_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPes_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_pcs, Parameters.CodPes_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcComissao_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcComissao_pcs, Parameters.PorcComissao_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValComissao_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValComissao_pcs, Parameters.ValComissao_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoPgto_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPgto_pcs, Parameters.TipoPgto_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoLanc_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLanc_pcs, Parameters.TipoLanc_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property GerarProcesso_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarProcesso_pcs, Parameters.GerarProcesso_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IndicaCaptador_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicaCaptador_pcs, Parameters.IndicaCaptador_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodCad_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCad_pcs, Parameters.CodCad_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ParteHierarquia_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ParteHierarquia_pcs, Parameters.ParteHierarquia_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property GerarComissao_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarComissao_pcs, Parameters.GerarComissao_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property RegraLiberacao_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.RegraLiberacao_pcs, Parameters.RegraLiberacao_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PodeAlterar_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.PodeAlterar_pcs, Parameters.PodeAlterar_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAcrescimo_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAcrescimo_pcs, Parameters.UsrAcrescimo_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAcrescimo_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAcrescimo_pcs, Parameters.DataAcrescimo_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValDesconto_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDesconto_pcs, Parameters.ValDesconto_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrDesconto_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrDesconto_pcs, Parameters.UsrDesconto_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataDesconto_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDesconto_pcs, Parameters.DataDesconto_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_pcs() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ValAcrescimo_pcs, Parameters.ValAcrescimo_pcs, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' The first read builds a NumProp_pcs condition through TearOff and caches it; later reads
        ''' return the same object without registering again. One condition on this column therefore
        ''' exists until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumProp_pcs() As WhereParameter 
            Get
                If _NumProp_pcs_W Is Nothing Then
                    _NumProp_pcs_W = TearOff.NumProp_pcs
                End If
                Return _NumProp_pcs_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as NumProp_pcs. Setting values on Where.NumProp_pcs and Where.Num_pcs gives
        ''' a two-column key filter with one registered parameter each.
        ''' </summary>
        Public ReadOnly Property Num_pcs() As WhereParameter 
            Get
                If _Num_pcs_W Is Nothing Then
                    _Num_pcs_W = TearOff.Num_pcs
                End If
                Return _Num_pcs_W
            End Get
        End Property

        Public ReadOnly Property CodPes_pcs() As WhereParameter 
            Get
                If _CodPes_pcs_W Is Nothing Then
                    _CodPes_pcs_W = TearOff.CodPes_pcs
                End If
                Return _CodPes_pcs_W
            End Get
        End Property

        Public ReadOnly Property PorcComissao_pcs() As WhereParameter 
            Get
                If _PorcComissao_pcs_W Is Nothing Then
                    _PorcComissao_pcs_W = TearOff.PorcComissao_pcs
                End If
                Return _PorcComissao_pcs_W
            End Get
        End Property

        Public ReadOnly Property ValComissao_pcs() As WhereParameter 
            Get
                If _ValComissao_pcs_W Is Nothing Then
                    _ValComissao_pcs_W = TearOff.ValComissao_pcs
                End If
                Return _ValComissao_pcs_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_pcs() As WhereParameter 
            Get
                If _TipoPgto_pcs_W Is Nothing Then
                    _TipoPgto_pcs_W = TearOff.TipoPgto_pcs
                End If
                Return _TipoPgto_pcs_W
            End Get
        End Property

        Public ReadOnly Property TipoLanc_pcs() As WhereParameter 
            Get
                If _TipoLanc_pcs_W Is Nothing Then
                    _TipoLanc_pcs_W = TearOff.TipoLanc_pcs
                End If
                Return _TipoLanc_pcs_W
            End Get
        End Property

        Public ReadOnly Property GerarProcesso_pcs() As WhereParameter 
            Get
                If _GerarProcesso_pcs_W Is Nothing Then
                    _GerarProcesso_pcs_W = TearOff.GerarProcesso_pcs
                End If
                Return _GerarProcesso_pcs_W
            End Get
        End Property

        Public ReadOnly Property IndicaCaptador_pcs() As WhereParameter 
            Get
                If _IndicaCaptador_pcs_W Is Nothing Then
                    _IndicaCaptador_pcs_W = TearOff.IndicaCaptador_pcs
                End If
                Return _IndicaCaptador_pcs_W
            End Get
        End Property

        ''' <summary>
        ''' The cached parameter is created on first read even if the caller only inspects it, so
        ''' merely touching Where.CodCad_pcs adds a condition on that column to the query.
        ''' </summary>
        Public ReadOnly Property CodCad_pcs() As WhereParameter 
            Get
                If _CodCad_pcs_W Is Nothing Then
                    _CodCad_pcs_W = TearOff.CodCad_pcs
                End If
                Return _CodCad_pcs_W
            End Get
        End Property

        Public ReadOnly Property ParteHierarquia_pcs() As WhereParameter 
            Get
                If _ParteHierarquia_pcs_W Is Nothing Then
                    _ParteHierarquia_pcs_W = TearOff.ParteHierarquia_pcs
                End If
                Return _ParteHierarquia_pcs_W
            End Get
        End Property

        Public ReadOnly Property GerarComissao_pcs() As WhereParameter 
            Get
                If _GerarComissao_pcs_W Is Nothing Then
                    _GerarComissao_pcs_W = TearOff.GerarComissao_pcs
                End If
                Return _GerarComissao_pcs_W
            End Get
        End Property

        Public ReadOnly Property RegraLiberacao_pcs() As WhereParameter 
            Get
                If _RegraLiberacao_pcs_W Is Nothing Then
                    _RegraLiberacao_pcs_W = TearOff.RegraLiberacao_pcs
                End If
                Return _RegraLiberacao_pcs_W
            End Get
        End Property

        Public ReadOnly Property PodeAlterar_pcs() As WhereParameter 
            Get
                If _PodeAlterar_pcs_W Is Nothing Then
                    _PodeAlterar_pcs_W = TearOff.PodeAlterar_pcs
                End If
                Return _PodeAlterar_pcs_W
            End Get
        End Property

        Public ReadOnly Property UsrAcrescimo_pcs() As WhereParameter 
            Get
                If _UsrAcrescimo_pcs_W Is Nothing Then
                    _UsrAcrescimo_pcs_W = TearOff.UsrAcrescimo_pcs
                End If
                Return _UsrAcrescimo_pcs_W
            End Get
        End Property

        Public ReadOnly Property DataAcrescimo_pcs() As WhereParameter 
            Get
                If _DataAcrescimo_pcs_W Is Nothing Then
                    _DataAcrescimo_pcs_W = TearOff.DataAcrescimo_pcs
                End If
                Return _DataAcrescimo_pcs_W
            End Get
        End Property

        Public ReadOnly Property ValDesconto_pcs() As WhereParameter 
            Get
                If _ValDesconto_pcs_W Is Nothing Then
                    _ValDesconto_pcs_W = TearOff.ValDesconto_pcs
                End If
                Return _ValDesconto_pcs_W
            End Get
        End Property

        Public ReadOnly Property UsrDesconto_pcs() As WhereParameter 
            Get
                If _UsrDesconto_pcs_W Is Nothing Then
                    _UsrDesconto_pcs_W = TearOff.UsrDesconto_pcs
                End If
                Return _UsrDesconto_pcs_W
            End Get
        End Property

        Public ReadOnly Property DataDesconto_pcs() As WhereParameter 
            Get
                If _DataDesconto_pcs_W Is Nothing Then
                    _DataDesconto_pcs_W = TearOff.DataDesconto_pcs
                End If
                Return _DataDesconto_pcs_W
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_pcs() As WhereParameter 
            Get
                If _ValAcrescimo_pcs_W Is Nothing Then
                    _ValAcrescimo_pcs_W = TearOff.ValAcrescimo_pcs
                End If
                Return _ValAcrescimo_pcs_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. A slot holds the parameter returned by the matching property
        ''' and is what keeps repeated reads from registering duplicates.
        ''' </summary>
        Private _NumProp_pcs_W As WhereParameter = Nothing
        Private _Num_pcs_W As WhereParameter = Nothing
        Private _CodPes_pcs_W As WhereParameter = Nothing
        Private _PorcComissao_pcs_W As WhereParameter = Nothing
        Private _ValComissao_pcs_W As WhereParameter = Nothing
        Private _TipoPgto_pcs_W As WhereParameter = Nothing
        Private _TipoLanc_pcs_W As WhereParameter = Nothing
        Private _GerarProcesso_pcs_W As WhereParameter = Nothing
        Private _IndicaCaptador_pcs_W As WhereParameter = Nothing
        Private _CodCad_pcs_W As WhereParameter = Nothing
        Private _ParteHierarquia_pcs_W As WhereParameter = Nothing
        Private _GerarComissao_pcs_W As WhereParameter = Nothing
        Private _RegraLiberacao_pcs_W As WhereParameter = Nothing
        Private _PodeAlterar_pcs_W As WhereParameter = Nothing
        Private _UsrAcrescimo_pcs_W As WhereParameter = Nothing
        Private _DataAcrescimo_pcs_W As WhereParameter = Nothing
        Private _ValDesconto_pcs_W As WhereParameter = Nothing
        Private _UsrDesconto_pcs_W As WhereParameter = Nothing
        Private _DataDesconto_pcs_W As WhereParameter = Nothing
        Private _ValAcrescimo_pcs_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached where parameter and then removes all where parameters from the
        ''' entity's Query, returning the filter to an unconditioned state.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumProp_pcs_W = Nothing
        _Num_pcs_W = Nothing
        _CodPes_pcs_W = Nothing
        _PorcComissao_pcs_W = Nothing
        _ValComissao_pcs_W = Nothing
        _TipoPgto_pcs_W = Nothing
        _TipoLanc_pcs_W = Nothing
        _GerarProcesso_pcs_W = Nothing
        _IndicaCaptador_pcs_W = Nothing
        _CodCad_pcs_W = Nothing
        _ParteHierarquia_pcs_W = Nothing
        _GerarComissao_pcs_W = Nothing
        _RegraLiberacao_pcs_W = Nothing
        _PodeAlterar_pcs_W = Nothing
        _UsrAcrescimo_pcs_W = Nothing
        _DataAcrescimo_pcs_W = Nothing
        _ValDesconto_pcs_W = Nothing
        _UsrDesconto_pcs_W = Nothing
        _DataDesconto_pcs_W = Nothing
        _ValAcrescimo_pcs_W = Nothing
            ' Both steps are needed. If only the caches were cleared, the Query would keep the old
            ' conditions; if only the flush ran, the cached properties would hand back parameters
            ' that are no longer in the query.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' Backing field for Aggregate, created on first access and reused, mirroring _whereClause.
    ''' </summary>
    Dim _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Entry point for aggregate columns. Parameters taken from it are added to this entity's Query
    ''' through AddAggregateParameter.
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
    ''' Aggregate counterpart of WhereClause, with one cached parameter per column, a TearOff that
    ''' always builds new ones, and a reset that clears both the caches and the query's aggregate
    ''' list.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created once per AggregateClause. Each property read on it registers another aggregate
        ''' parameter, so reading it twice yields two entries for the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Builds AggregateParameter objects. Unlike the where tear-off, no operand is set and
        ''' QuerySource is not passed when registering.
        ''' </summary>
        <ComVisible(False)> Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property NumProp_pcs() As AggregateParameter
            Get
                ' The parameter carries the column name constant and a freshly built ADO
                ' parameter, and is added to the query as soon as the property is read.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_pcs, Parameters.NumProp_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Num_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pcs, Parameters.Num_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPes_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_pcs, Parameters.CodPes_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcComissao_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcComissao_pcs, Parameters.PorcComissao_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValComissao_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValComissao_pcs, Parameters.ValComissao_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoPgto_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPgto_pcs, Parameters.TipoPgto_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoLanc_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoLanc_pcs, Parameters.TipoLanc_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property GerarProcesso_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarProcesso_pcs, Parameters.GerarProcesso_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property IndicaCaptador_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndicaCaptador_pcs, Parameters.IndicaCaptador_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodCad_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCad_pcs, Parameters.CodCad_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ParteHierarquia_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParteHierarquia_pcs, Parameters.ParteHierarquia_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property GerarComissao_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarComissao_pcs, Parameters.GerarComissao_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property RegraLiberacao_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegraLiberacao_pcs, Parameters.RegraLiberacao_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PodeAlterar_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PodeAlterar_pcs, Parameters.PodeAlterar_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAcrescimo_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAcrescimo_pcs, Parameters.UsrAcrescimo_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAcrescimo_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAcrescimo_pcs, Parameters.DataAcrescimo_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValDesconto_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDesconto_pcs, Parameters.ValDesconto_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrDesconto_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrDesconto_pcs, Parameters.UsrDesconto_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataDesconto_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDesconto_pcs, Parameters.DataDesconto_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_pcs() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValAcrescimo_pcs, Parameters.ValAcrescimo_pcs)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' The first read creates and registers the aggregate through TearOff; later reads return
        ''' the cached object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumProp_pcs() As AggregateParameter 
            Get
                If _NumProp_pcs_W Is Nothing Then
                    _NumProp_pcs_W = TearOff.NumProp_pcs
                End If
                Return _NumProp_pcs_W
            End Get
        End Property

        Public ReadOnly Property Num_pcs() As AggregateParameter 
            Get
                If _Num_pcs_W Is Nothing Then
                    _Num_pcs_W = TearOff.Num_pcs
                End If
                Return _Num_pcs_W
            End Get
        End Property

        Public ReadOnly Property CodPes_pcs() As AggregateParameter 
            Get
                If _CodPes_pcs_W Is Nothing Then
                    _CodPes_pcs_W = TearOff.CodPes_pcs
                End If
                Return _CodPes_pcs_W
            End Get
        End Property

        Public ReadOnly Property PorcComissao_pcs() As AggregateParameter 
            Get
                If _PorcComissao_pcs_W Is Nothing Then
                    _PorcComissao_pcs_W = TearOff.PorcComissao_pcs
                End If
                Return _PorcComissao_pcs_W
            End Get
        End Property

        Public ReadOnly Property ValComissao_pcs() As AggregateParameter 
            Get
                If _ValComissao_pcs_W Is Nothing Then
                    _ValComissao_pcs_W = TearOff.ValComissao_pcs
                End If
                Return _ValComissao_pcs_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_pcs() As AggregateParameter 
            Get
                If _TipoPgto_pcs_W Is Nothing Then
                    _TipoPgto_pcs_W = TearOff.TipoPgto_pcs
                End If
                Return _TipoPgto_pcs_W
            End Get
        End Property

        Public ReadOnly Property TipoLanc_pcs() As AggregateParameter 
            Get
                If _TipoLanc_pcs_W Is Nothing Then
                    _TipoLanc_pcs_W = TearOff.TipoLanc_pcs
                End If
                Return _TipoLanc_pcs_W
            End Get
        End Property

        Public ReadOnly Property GerarProcesso_pcs() As AggregateParameter 
            Get
                If _GerarProcesso_pcs_W Is Nothing Then
                    _GerarProcesso_pcs_W = TearOff.GerarProcesso_pcs
                End If
                Return _GerarProcesso_pcs_W
            End Get
        End Property

        Public ReadOnly Property IndicaCaptador_pcs() As AggregateParameter 
            Get
                If _IndicaCaptador_pcs_W Is Nothing Then
                    _IndicaCaptador_pcs_W = TearOff.IndicaCaptador_pcs
                End If
                Return _IndicaCaptador_pcs_W
            End Get
        End Property

        Public ReadOnly Property CodCad_pcs() As AggregateParameter 
            Get
                If _CodCad_pcs_W Is Nothing Then
                    _CodCad_pcs_W = TearOff.CodCad_pcs
                End If
                Return _CodCad_pcs_W
            End Get
        End Property

        Public ReadOnly Property ParteHierarquia_pcs() As AggregateParameter 
            Get
                If _ParteHierarquia_pcs_W Is Nothing Then
                    _ParteHierarquia_pcs_W = TearOff.ParteHierarquia_pcs
                End If
                Return _ParteHierarquia_pcs_W
            End Get
        End Property

        Public ReadOnly Property GerarComissao_pcs() As AggregateParameter 
            Get
                If _GerarComissao_pcs_W Is Nothing Then
                    _GerarComissao_pcs_W = TearOff.GerarComissao_pcs
                End If
                Return _GerarComissao_pcs_W
            End Get
        End Property

        Public ReadOnly Property RegraLiberacao_pcs() As AggregateParameter 
            Get
                If _RegraLiberacao_pcs_W Is Nothing Then
                    _RegraLiberacao_pcs_W = TearOff.RegraLiberacao_pcs
                End If
                Return _RegraLiberacao_pcs_W
            End Get
        End Property

        Public ReadOnly Property PodeAlterar_pcs() As AggregateParameter 
            Get
                If _PodeAlterar_pcs_W Is Nothing Then
                    _PodeAlterar_pcs_W = TearOff.PodeAlterar_pcs
                End If
                Return _PodeAlterar_pcs_W
            End Get
        End Property

        Public ReadOnly Property UsrAcrescimo_pcs() As AggregateParameter 
            Get
                If _UsrAcrescimo_pcs_W Is Nothing Then
                    _UsrAcrescimo_pcs_W = TearOff.UsrAcrescimo_pcs
                End If
                Return _UsrAcrescimo_pcs_W
            End Get
        End Property

        Public ReadOnly Property DataAcrescimo_pcs() As AggregateParameter 
            Get
                If _DataAcrescimo_pcs_W Is Nothing Then
                    _DataAcrescimo_pcs_W = TearOff.DataAcrescimo_pcs
                End If
                Return _DataAcrescimo_pcs_W
            End Get
        End Property

        Public ReadOnly Property ValDesconto_pcs() As AggregateParameter 
            Get
                If _ValDesconto_pcs_W Is Nothing Then
                    _ValDesconto_pcs_W = TearOff.ValDesconto_pcs
                End If
                Return _ValDesconto_pcs_W
            End Get
        End Property

        Public ReadOnly Property UsrDesconto_pcs() As AggregateParameter 
            Get
                If _UsrDesconto_pcs_W Is Nothing Then
                    _UsrDesconto_pcs_W = TearOff.UsrDesconto_pcs
                End If
                Return _UsrDesconto_pcs_W
            End Get
        End Property

        Public ReadOnly Property DataDesconto_pcs() As AggregateParameter 
            Get
                If _DataDesconto_pcs_W Is Nothing Then
                    _DataDesconto_pcs_W = TearOff.DataDesconto_pcs
                End If
                Return _DataDesconto_pcs_W
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_pcs() As AggregateParameter 
            Get
                If _ValAcrescimo_pcs_W Is Nothing Then
                    _ValAcrescimo_pcs_W = TearOff.ValAcrescimo_pcs
                End If
                Return _ValAcrescimo_pcs_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column for the aggregate parameters, mirroring the where cache slots.
        ''' </summary>
        Private _NumProp_pcs_W As AggregateParameter = Nothing
        Private _Num_pcs_W As AggregateParameter = Nothing
        Private _CodPes_pcs_W As AggregateParameter = Nothing
        Private _PorcComissao_pcs_W As AggregateParameter = Nothing
        Private _ValComissao_pcs_W As AggregateParameter = Nothing
        Private _TipoPgto_pcs_W As AggregateParameter = Nothing
        Private _TipoLanc_pcs_W As AggregateParameter = Nothing
        Private _GerarProcesso_pcs_W As AggregateParameter = Nothing
        Private _IndicaCaptador_pcs_W As AggregateParameter = Nothing
        Private _CodCad_pcs_W As AggregateParameter = Nothing
        Private _ParteHierarquia_pcs_W As AggregateParameter = Nothing
        Private _GerarComissao_pcs_W As AggregateParameter = Nothing
        Private _RegraLiberacao_pcs_W As AggregateParameter = Nothing
        Private _PodeAlterar_pcs_W As AggregateParameter = Nothing
        Private _UsrAcrescimo_pcs_W As AggregateParameter = Nothing
        Private _DataAcrescimo_pcs_W As AggregateParameter = Nothing
        Private _ValDesconto_pcs_W As AggregateParameter = Nothing
        Private _UsrDesconto_pcs_W As AggregateParameter = Nothing
        Private _DataDesconto_pcs_W As AggregateParameter = Nothing
        Private _ValAcrescimo_pcs_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops all cached aggregate parameters and then flushes the query's aggregate list, for
        ''' the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumProp_pcs_W = Nothing
        _Num_pcs_W = Nothing
        _CodPes_pcs_W = Nothing
        _PorcComissao_pcs_W = Nothing
        _ValComissao_pcs_W = Nothing
        _TipoPgto_pcs_W = Nothing
        _TipoLanc_pcs_W = Nothing
        _GerarProcesso_pcs_W = Nothing
        _IndicaCaptador_pcs_W = Nothing
        _CodCad_pcs_W = Nothing
        _ParteHierarquia_pcs_W = Nothing
        _GerarComissao_pcs_W = Nothing
        _RegraLiberacao_pcs_W = Nothing
        _PodeAlterar_pcs_W = Nothing
        _UsrAcrescimo_pcs_W = Nothing
        _DataAcrescimo_pcs_W = Nothing
        _ValDesconto_pcs_W = Nothing
        _UsrDesconto_pcs_W = Nothing
        _DataDesconto_pcs_W = Nothing
        _ValAcrescimo_pcs_W = Nothing
            ' Runs after the caches are cleared, so no property can hand back a parameter that the
            ' flush has removed.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
    #End Region

    ''' <summary>
    ''' Builds a positional INSERT over all twenty columns. The column list is taken from the
    ''' parameter names, so the column order and placeholder order both come from CreateParameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim sb As StringBuilder = New StringBuilder()
        Dim sbv As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters are appended before the SQL text is built, because the loop below reads
        ' their names to form the column list.
        CreateParameters(cmd)
        Dim p As Parameter
        For Each p In cmd.Parameters
            sb.Append("[")
            ' Stripping the "@" turns a parameter name into a column name. For example
            ' "@CodPes_pcs" becomes "[CodPes_pcs],", and "?," is added for its value.
            sb.Append(p.Name.Replace("@", ""))
            sb.Append("],")
            sbv.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. With two parameters
        ' "@A" and "@B" the result is INSERT INTO [PropostaComissao] ([A],[B]) VALUES (?,?). The
        ' key columns are in the list, so the caller must supply both key values.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                        Me.QuerySource, _
                                        sb.ToString(0, sb.Length - 1), _
                                        sbv.ToString(0, sbv.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Builds the UPDATE from the same twenty-parameter list as the insert; the SQL text itself
    ''' comes from the base class's GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' GetSQLUpdate receives the full parameter collection, so the parameters appended by
        ' CreateParameters decide which columns it covers.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Builds a DELETE filtered by the composite key. It uses the same declaration prefix and
    ''' GetWherePrimaryKey text as LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sb As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the two key parameters are appended, in the same Num_pcs-then-NumProp_pcs order
        ' used in LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.Num_pcs)
        cmd.Parameters.Append(Parameters.NumProp_pcs)
        ' The declaration text is generated from the command's parameters, so it must be built
        ' after both Append calls; the DELETE statement is then appended to it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order. That order is the column order and
    ''' placeholder order of the INSERT, and the collection handed to GetSQLUpdate. Reordering these
    ''' lines reorders both statements.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumProp_pcs)
        cmd.Parameters.Append(Parameters.Num_pcs)
        cmd.Parameters.Append(Parameters.CodPes_pcs)
        cmd.Parameters.Append(Parameters.PorcComissao_pcs)
        cmd.Parameters.Append(Parameters.ValComissao_pcs)
        cmd.Parameters.Append(Parameters.TipoPgto_pcs)
        cmd.Parameters.Append(Parameters.TipoLanc_pcs)
        cmd.Parameters.Append(Parameters.GerarProcesso_pcs)
        cmd.Parameters.Append(Parameters.IndicaCaptador_pcs)
        cmd.Parameters.Append(Parameters.CodCad_pcs)
        cmd.Parameters.Append(Parameters.ParteHierarquia_pcs)
        cmd.Parameters.Append(Parameters.GerarComissao_pcs)
        cmd.Parameters.Append(Parameters.RegraLiberacao_pcs)
        cmd.Parameters.Append(Parameters.PodeAlterar_pcs)
        cmd.Parameters.Append(Parameters.UsrAcrescimo_pcs)
        cmd.Parameters.Append(Parameters.DataAcrescimo_pcs)
        cmd.Parameters.Append(Parameters.ValDesconto_pcs)
        cmd.Parameters.Append(Parameters.UsrDesconto_pcs)
        cmd.Parameters.Append(Parameters.DataDesconto_pcs)
        cmd.Parameters.Append(Parameters.ValAcrescimo_pcs)
    End Sub

    ''' <summary>
    ''' Declares the composite key as NumProp_pcs and then Num_pcs. The base class relies on this
    ''' method for key handling.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {PropostaComissao.ColumnNames.NumProp_pcs, PropostaComissao.ColumnNames.Num_pcs}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
    ''' grows with the index. On an empty set the first branch runs, rewinds and makes no moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past the end makes RowCount - 1 moves from the first row. For RowCount 5
        ' and Index 9 that is four moves, so the cursor ends on the last row.
        If Index >= Me.RowCount Then
            Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                MoveNext()
            Next
            Return
        ElseIf Index <= 0 Then 
            Rewind()
            Return
        End If

        ' For an index inside the range, the loop makes exactly Index moves. Index 3 with RowCount
        ' 5 gives three MoveNext calls and leaves the cursor on the fourth row.
        Rewind()
        Dim i1 As Integer
        For i1 = 0 To Index - 1
            MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Backing field for Joins. It stays Nothing until Joins is first read.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Creates the join list on first access and registers it with the Query once. Later reads
    ''' return the same list, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs only when the list is created. If a new list were made on every
                ' read, the query would be left pointing at the first one.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single validation entry used by AddNew(info), Insert and Alter. A bare Throw rethrows the
    ''' original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPropostaComissaoInfo As PropostaComissaoInfo)
        Try
            ValidaDadosNotNull(objPropostaComissaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumProp_pcs As Integer, ByVal Num_pcs As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objPropostaComissaoInfo As PropostaComissaoInfo)
        Dim strTextoValidacao As String = ""

        Try

            If (strTextoValidacao <> "") Then
                ' Any collected text is raised as ExceptionValoresInvalidos, which ValidaDados and
                ' the public methods pass on unchanged.
                Throw New ExceptionValoresInvalidos("", strTextoValidacao)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Puts the info values into the loaded rows. When rows are loaded and one already has the
    ''' info's key, that row is overwritten; otherwise a new row is added. For example, with key
    ''' 10/2 already loaded, calling this with key 10/2 updates that row instead of adding a
    ''' duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaComissaoInfo As PropostaComissaoInfo)

        Try
            ValidaDados(objPropostaComissaoInfo)
            ' With no rows loaded a key search cannot find anything, so the method adds a row
            ' directly.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPropostaComissaoInfo)
                ' EOF after FindByPrimaryKey means no loaded row matched. When a match is found,
                ' the cursor stays on it and the assignments below write into that existing row.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns are written first, so a newly added row gets its identity before the
            ' other values. All non-nullable columns are copied without NULL checks.
            Me.NumProp_pcs = objPropostaComissaoInfo.NumProp_pcs
            Me.Num_pcs = objPropostaComissaoInfo.Num_pcs
            Me.CodPes_pcs = objPropostaComissaoInfo.CodPes_pcs
            Me.PorcComissao_pcs = objPropostaComissaoInfo.PorcComissao_pcs
            Me.ValComissao_pcs = objPropostaComissaoInfo.ValComissao_pcs
            Me.TipoPgto_pcs = objPropostaComissaoInfo.TipoPgto_pcs
            Me.TipoLanc_pcs = objPropostaComissaoInfo.TipoLanc_pcs
            Me.GerarProcesso_pcs = objPropostaComissaoInfo.GerarProcesso_pcs
            Me.IndicaCaptador_pcs = objPropostaComissaoInfo.IndicaCaptador_pcs
            ' For the five columns treated as nullable, the info object's NULL state is carried
            ' over with SetColumnNull, so a NULL in the info is not turned into a default value in
            ' the row.
            If objPropostaComissaoInfo.IsColumnNull(objPropostaComissaoInfo.ColumnNames().CodCad_pcs) Then
                Me.SetColumnNull(objPropostaComissaoInfo.ColumnNames().CodCad_pcs)
            Else
                    Me.CodCad_pcs = objPropostaComissaoInfo.CodCad_pcs
            End If
            Me.ParteHierarquia_pcs = objPropostaComissaoInfo.ParteHierarquia_pcs
            Me.GerarComissao_pcs = objPropostaComissaoInfo.GerarComissao_pcs
            Me.RegraLiberacao_pcs = objPropostaComissaoInfo.RegraLiberacao_pcs
            Me.PodeAlterar_pcs = objPropostaComissaoInfo.PodeAlterar_pcs
            If objPropostaComissaoInfo.IsColumnNull(objPropostaComissaoInfo.ColumnNames().UsrAcrescimo_pcs) Then
                Me.SetColumnNull(objPropostaComissaoInfo.ColumnNames().UsrAcrescimo_pcs)
            Else
                    Me.UsrAcrescimo_pcs = objPropostaComissaoInfo.UsrAcrescimo_pcs
            End If
            If objPropostaComissaoInfo.IsColumnNull(objPropostaComissaoInfo.ColumnNames().DataAcrescimo_pcs) Then
                Me.SetColumnNull(objPropostaComissaoInfo.ColumnNames().DataAcrescimo_pcs)
            Else
                    Me.DataAcrescimo_pcs = objPropostaComissaoInfo.DataAcrescimo_pcs
            End If
            Me.ValDesconto_pcs = objPropostaComissaoInfo.ValDesconto_pcs
            If objPropostaComissaoInfo.IsColumnNull(objPropostaComissaoInfo.ColumnNames().UsrDesconto_pcs) Then
                Me.SetColumnNull(objPropostaComissaoInfo.ColumnNames().UsrDesconto_pcs)
            Else
                    Me.UsrDesconto_pcs = objPropostaComissaoInfo.UsrDesconto_pcs
            End If
            If objPropostaComissaoInfo.IsColumnNull(objPropostaComissaoInfo.ColumnNames().DataDesconto_pcs) Then
                Me.SetColumnNull(objPropostaComissaoInfo.ColumnNames().DataDesconto_pcs)
            Else
                    Me.DataDesconto_pcs = objPropostaComissaoInfo.DataDesconto_pcs
            End If
            Me.ValAcrescimo_pcs = objPropostaComissaoInfo.ValAcrescimo_pcs
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the info object to the base Insert. The validation exception, if
    ''' any, stops the insert before the base method runs.
    ''' </summary>
    Public Sub Insert(ByVal objPropostaComissaoInfo As PropostaComissaoInfo)
        Try
            ValidaDados(objPropostaComissaoInfo)
            MyBase.Insert(objPropostaComissaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as Insert, but the base Alter is called, so updating goes through the same
    ''' validation as inserting.
    ''' </summary>
    Public Sub Alter(ByVal objPropostaComissaoInfo As PropostaComissaoInfo)
        Try
            ValidaDados(objPropostaComissaoInfo)
            MyBase.Alter(objPropostaComissaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload. It builds an info object holding only the two key values and delegates
    ''' to Delete(info), so both overloads share the same local-row cleanup.
    ''' </summary>
    Public Sub Delete(ByVal NumProp_pcs As Integer, ByVal Num_pcs As Integer)
        Try
            ValidaDELETE(NumProp_pcs, Num_pcs)
            ' Only the key fields are set, so this info object is meant for key identification,
            ' not for carrying row values.
            Dim deleteInfo As New PropostaComissaoInfo()
            deleteInfo.Num_pcs = Num_pcs
            deleteInfo.NumProp_pcs = NumProp_pcs
            Me.Delete(deleteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the matching row from the loaded data, so
    ''' the entity's rows reflect the deletion without reloading.
    ''' </summary>
    Public Sub Delete(ByVal objPropostaComissaoInfo As PropostaComissaoInfo)
        Dim objPropostaComissao As New PropostaComissao()
        Try
            ValidaDELETE(objPropostaComissaoInfo.NumProp_pcs, objPropostaComissaoInfo.Num_pcs)
            ' The base Delete runs before the local rows are touched. If it throws, the catch
            ' rethrows and the loaded rows are left as they were.
            MyBase.Delete(objPropostaComissaoInfo)
            If Me.RowCount <> 0 Then
                ' The key search runs between the ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro calls, so whatever they save is put back after the row is
                ' removed. A fresh info object carrying only the key is used for the search.
                Me.ArmazenarPosicaoEFiltro()
                Dim objPropostaComissaoInfoPesquisa = New PropostaComissaoInfo()
                objPropostaComissaoInfoPesquisa.Num_pcs = objPropostaComissaoInfo.Num_pcs
                objPropostaComissaoInfoPesquisa.NumProp_pcs = objPropostaComissaoInfo.NumProp_pcs
                Me.FindByPrimaryKey(objPropostaComissaoInfoPesquisa)
                If not Me.DefaultView.EOF Then
                    ' The found row is deleted in the DefaultView and AcceptChanges is applied to
                    ' the same current row. If no loaded row matches, EOF is true and nothing
                    ' local is changed.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new PropostaComissaoInfo. Non-nullable columns are copied as
    ''' read; the five nullable ones are copied only when not NULL, so the info keeps its own
    ''' default for those.
    ''' </summary>
    Public Function GetInfoData() As PropostaComissaoInfo
        Dim objInfo = New PropostaComissaoInfo()
        ' The block is skipped when EOF or BOF is true, which in ADO means the view has no
        ' current row. The caller then gets an info object with no values set.
        If ((Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF)) Then
            objInfo.NumProp_pcs = NumProp_pcs
            objInfo.Num_pcs = Num_pcs
            objInfo.CodPes_pcs = CodPes_pcs
            objInfo.PorcComissao_pcs = PorcComissao_pcs
            objInfo.ValComissao_pcs = ValComissao_pcs
            objInfo.TipoPgto_pcs = TipoPgto_pcs
            objInfo.TipoLanc_pcs = TipoLanc_pcs
            objInfo.GerarProcesso_pcs = GerarProcesso_pcs
            objInfo.IndicaCaptador_pcs = IndicaCaptador_pcs
            ' A NULL CodCad_pcs is not copied, so callers can tell it apart through the info
            ' object's own NULL state, which AddNew(info) checks when writing back.
            If Not Me.IsColumnNull("CodCad_pcs") Then
                objInfo.CodCad_pcs = CodCad_pcs
            End If
            objInfo.ParteHierarquia_pcs = ParteHierarquia_pcs
            objInfo.GerarComissao_pcs = GerarComissao_pcs
            objInfo.RegraLiberacao_pcs = RegraLiberacao_pcs
            objInfo.PodeAlterar_pcs = PodeAlterar_pcs
            If Not Me.IsColumnNull("UsrAcrescimo_pcs") Then
                objInfo.UsrAcrescimo_pcs = UsrAcrescimo_pcs
            End If
            If Not Me.IsColumnNull("DataAcrescimo_pcs") Then
                objInfo.DataAcrescimo_pcs = DataAcrescimo_pcs
            End If
            objInfo.ValDesconto_pcs = ValDesconto_pcs
            If Not Me.IsColumnNull("UsrDesconto_pcs") Then
                objInfo.UsrDesconto_pcs = UsrDesconto_pcs
            End If
            If Not Me.IsColumnNull("DataDesconto_pcs") Then
                objInfo.DataDesconto_pcs = DataDesconto_pcs
            End If
            objInfo.ValAcrescimo_pcs = ValAcrescimo_pcs
        End If
        Return (objInfo)
    End Function

    
    ''' <summary>
    ''' Shared factory properties, one per column. Each access calls CriaADODBAParameter again, and
    ''' every command and where, aggregate or join parameter in this class gets its ADO parameter
    ''' from here.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        #Region "Parameters"	
        Public Shared ReadOnly Property NumProp_pcs As Parameter
            Get
                ' The "@" prefix is part of the parameter name. GetInsertCommand and
                ' AddJoinCondition strip it to obtain the column name, so it must match the
                ' ColumnNames constant once removed.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProp_pcs", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pcs", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodPes_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_pcs", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcComissao_pcs As Parameter
            Get
                ' The Double columns use the ADO DataTypeEnum.adDouble overload with two further
                ' arguments, 18 and 6, while the other columns pass an SqlDbType and one size
                ' argument.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcComissao_pcs", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValComissao_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValComissao_pcs", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property TipoPgto_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPgto_pcs", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoLanc_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoLanc_pcs", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property GerarProcesso_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarProcesso_pcs", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IndicaCaptador_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndicaCaptador_pcs", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodCad_pcs As Parameter
            Get
                ' CodCad_pcs is passed SqlDbType.VarChar with 5 as the size argument;
                ' UsrAcrescimo_pcs and UsrDesconto_pcs pass 8.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCad_pcs", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ParteHierarquia_pcs As Parameter
            Get
                ' Both Boolean columns use SqlDbType.Bit, matching the GetBoolean and SetBoolean
                ' accessors on the entity.
                Return UAUADODBUtil.CriaADODBAParameter("@ParteHierarquia_pcs", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property GerarComissao_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarComissao_pcs", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property RegraLiberacao_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RegraLiberacao_pcs", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PodeAlterar_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PodeAlterar_pcs", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAcrescimo_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAcrescimo_pcs", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAcrescimo_pcs As Parameter
            Get
                ' Both DateTime columns use SqlDbType.DateTime with a size argument of 0, like the
                ' other fixed-width types.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAcrescimo_pcs", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValDesconto_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_pcs", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property UsrDesconto_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrDesconto_pcs", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataDesconto_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataDesconto_pcs", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValAcrescimo_pcs As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAcrescimo_pcs", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
	
        #End Region	

    End Class

    #Region "Interface Column Names"
    ''' <summary>
    ''' Exposes the column name strings as instance properties, each returning the matching
    ''' ColumnNames constant. The ComClass attribute publishes the class to COM, and ColumnNamesCOM
    ''' hands out a cached instance of it.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class PropostaComissaoColumnNames

        Public ReadOnly Property NumProp_pcs() As String
            Get
                Return ColumnNames.NumProp_pcs
            End Get
        End Property
        Public ReadOnly Property Num_pcs() As String
            Get
                Return ColumnNames.Num_pcs
            End Get
        End Property
        Public ReadOnly Property CodPes_pcs() As String
            Get
                Return ColumnNames.CodPes_pcs
            End Get
        End Property
        Public ReadOnly Property PorcComissao_pcs() As String
            Get
                Return ColumnNames.PorcComissao_pcs
            End Get
        End Property
        Public ReadOnly Property ValComissao_pcs() As String
            Get
                Return ColumnNames.ValComissao_pcs
            End Get
        End Property
        Public ReadOnly Property TipoPgto_pcs() As String
            Get
                Return ColumnNames.TipoPgto_pcs
            End Get
        End Property
        Public ReadOnly Property TipoLanc_pcs() As String
            Get
                Return ColumnNames.TipoLanc_pcs
            End Get
        End Property
        Public ReadOnly Property GerarProcesso_pcs() As String
            Get
                Return ColumnNames.GerarProcesso_pcs
            End Get
        End Property
        Public ReadOnly Property IndicaCaptador_pcs() As String
            Get
                Return ColumnNames.IndicaCaptador_pcs
            End Get
        End Property
        Public ReadOnly Property CodCad_pcs() As String
            Get
                Return ColumnNames.CodCad_pcs
            End Get
        End Property
        Public ReadOnly Property ParteHierarquia_pcs() As String
            Get
                Return ColumnNames.ParteHierarquia_pcs
            End Get
        End Property
        Public ReadOnly Property GerarComissao_pcs() As String
            Get
                Return ColumnNames.GerarComissao_pcs
            End Get
        End Property
        Public ReadOnly Property RegraLiberacao_pcs() As String
            Get
                Return ColumnNames.RegraLiberacao_pcs
            End Get
        End Property
        Public ReadOnly Property PodeAlterar_pcs() As String
            Get
                Return ColumnNames.PodeAlterar_pcs
            End Get
        End Property
        Public ReadOnly Property UsrAcrescimo_pcs() As String
            Get
                Return ColumnNames.UsrAcrescimo_pcs
            End Get
        End Property
        Public ReadOnly Property DataAcrescimo_pcs() As String
            Get
                Return ColumnNames.DataAcrescimo_pcs
            End Get
        End Property
        Public ReadOnly Property ValDesconto_pcs() As String
            Get
                Return ColumnNames.ValDesconto_pcs
            End Get
        End Property
        Public ReadOnly Property UsrDesconto_pcs() As String
            Get
                Return ColumnNames.UsrDesconto_pcs
            End Get
        End Property
        Public ReadOnly Property DataDesconto_pcs() As String
            Get
                Return ColumnNames.DataDesconto_pcs
            End Get
        End Property
        Public ReadOnly Property ValAcrescimo_pcs() As String
            Get
                Return ColumnNames.ValAcrescimo_pcs
            End Get
        End Property

    End Class
    #End Region

    #Region "Column Names"
    ''' <summary>
    ''' Column name constants, equal to the parameter names without the "@". They key the where,
    ''' aggregate and join parameters, and TearOffJoinParameter uses them directly as dictionary
    ''' keys, so changing one alters all of these.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const NumProp_pcs As String = "NumProp_pcs"
        Public Const Num_pcs As String = "Num_pcs"
        Public Const CodPes_pcs As String = "CodPes_pcs"
        Public Const PorcComissao_pcs As String = "PorcComissao_pcs"
        Public Const ValComissao_pcs As String = "ValComissao_pcs"
        Public Const TipoPgto_pcs As String = "TipoPgto_pcs"
        Public Const TipoLanc_pcs As String = "TipoLanc_pcs"
        Public Const GerarProcesso_pcs As String = "GerarProcesso_pcs"
        Public Const IndicaCaptador_pcs As String = "IndicaCaptador_pcs"
        Public Const CodCad_pcs As String = "CodCad_pcs"
        Public Const ParteHierarquia_pcs As String = "ParteHierarquia_pcs"
        Public Const GerarComissao_pcs As String = "GerarComissao_pcs"
        Public Const RegraLiberacao_pcs As String = "RegraLiberacao_pcs"
        Public Const PodeAlterar_pcs As String = "PodeAlterar_pcs"
        Public Const UsrAcrescimo_pcs As String = "UsrAcrescimo_pcs"
        Public Const DataAcrescimo_pcs As String = "DataAcrescimo_pcs"
        Public Const ValDesconto_pcs As String = "ValDesconto_pcs"
        Public Const UsrDesconto_pcs As String = "UsrDesconto_pcs"
        Public Const DataDesconto_pcs As String = "DataDesconto_pcs"
        Public Const ValAcrescimo_pcs As String = "ValAcrescimo_pcs"
     End Class
    #End Region

    #Region "JoinsProxy"
    ''' <summary>
    ''' Join list attached to the query by Joins. The indexer wraps a stored JoinParameter in a
    ''' JoinClause so callers can use the typed column properties on it.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when no join with the alias exists, so callers must check before use.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is built on every lookup, so its cached conditions
                    ' do not persist between lookups. Conditions are still not duplicated, because
                    ' the tear-off first checks the JoinParameter's JoinConditions dictionary.
                    Dim joinClauseObj As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                    Return joinClauseObj
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    #End Region

    #Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. It adds join conditions keyed by column, with cached per-column
    ''' properties, and manages which columns of the joined table appear in the result.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause


        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first access for this wrapper and bound to the same JoinParameter, so
        ''' conditions it adds land in that parameter's JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
		
        ''' <summary>
        ''' Adds a result column from the joined table by delegating to the JoinParameter;
        ''' ClearResultColumn undoes all such additions.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
        ''' <summary>
        ''' Empties the join parameter's conditions and all cached condition slots together, so no
        ''' property can hand back a condition that is no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumProp_pcs_J = Nothing
            _Num_pcs_J = Nothing
            _CodPes_pcs_J = Nothing
            _PorcComissao_pcs_J = Nothing
            _ValComissao_pcs_J = Nothing
            _TipoPgto_pcs_J = Nothing
            _TipoLanc_pcs_J = Nothing
            _GerarProcesso_pcs_J = Nothing
            _IndicaCaptador_pcs_J = Nothing
            _CodCad_pcs_J = Nothing
            _ParteHierarquia_pcs_J = Nothing
            _GerarComissao_pcs_J = Nothing
            _RegraLiberacao_pcs_J = Nothing
            _PodeAlterar_pcs_J = Nothing
            _UsrAcrescimo_pcs_J = Nothing
            _DataAcrescimo_pcs_J = Nothing
            _ValDesconto_pcs_J = Nothing
            _UsrDesconto_pcs_J = Nothing
            _DataDesconto_pcs_J = Nothing
            _ValAcrescimo_pcs_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds, or returns an existing, condition on the column named by ColumnParameter. An
        ''' existing entry is returned as it is, so the Operand passed on a later call is ignored
        ''' for that key.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) AS JoinCondition
            Dim condition As JoinCondition
            Dim tableName AS String 
            ' Without a FromJoinClause the key is the bare column name. With one whose alias is
            ' "P" and the parameter "@CodPes_pcs", the key is "[P].[CodPes_pcs]". The bare-name
            ' key is the same one the tear-off properties use.
            If FromJoinClause Is Nothing Then
            tableName = ColumnParameter.Name.Replace("@","")
            Else 
            tableName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@","") & "]"
            End IF
            ' The dictionary lookup prevents two conditions on the same key. For example, after
            ' AddJoinCondition(Nothing, Parameters.Num_pcs), the Num_pcs property returns that
            ' same condition instead of making one.
            If _joinparameter.JoinConditions.ContainsKey(tableName) Then
                condition = _joinparameter.JoinConditions(tableName)
            Else
                ' A new condition carries the key, the parameter, the chosen operand and Nothing
                ' as its last argument, where the tear-off properties pass "PropostaComissao"
                ' instead.
                condition = New JoinCondition(tableName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff and caches it on this
        ''' wrapper; later reads on the same wrapper skip the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property NumProp_pcs() As JoinCondition
            Get
                If _NumProp_pcs_J Is Nothing Then
                    _NumProp_pcs_J = TearOff.NumProp_pcs
                End If
                Return _NumProp_pcs_J
            End Get
        End Property

        Public ReadOnly Property Num_pcs() As JoinCondition
            Get
                If _Num_pcs_J Is Nothing Then
                    _Num_pcs_J = TearOff.Num_pcs
                End If
                Return _Num_pcs_J
            End Get
        End Property

        Public ReadOnly Property CodPes_pcs() As JoinCondition
            Get
                If _CodPes_pcs_J Is Nothing Then
                    _CodPes_pcs_J = TearOff.CodPes_pcs
                End If
                Return _CodPes_pcs_J
            End Get
        End Property

        Public ReadOnly Property PorcComissao_pcs() As JoinCondition
            Get
                If _PorcComissao_pcs_J Is Nothing Then
                    _PorcComissao_pcs_J = TearOff.PorcComissao_pcs
                End If
                Return _PorcComissao_pcs_J
            End Get
        End Property

        Public ReadOnly Property ValComissao_pcs() As JoinCondition
            Get
                If _ValComissao_pcs_J Is Nothing Then
                    _ValComissao_pcs_J = TearOff.ValComissao_pcs
                End If
                Return _ValComissao_pcs_J
            End Get
        End Property

        Public ReadOnly Property TipoPgto_pcs() As JoinCondition
            Get
                If _TipoPgto_pcs_J Is Nothing Then
                    _TipoPgto_pcs_J = TearOff.TipoPgto_pcs
                End If
                Return _TipoPgto_pcs_J
            End Get
        End Property

        Public ReadOnly Property TipoLanc_pcs() As JoinCondition
            Get
                If _TipoLanc_pcs_J Is Nothing Then
                    _TipoLanc_pcs_J = TearOff.TipoLanc_pcs
                End If
                Return _TipoLanc_pcs_J
            End Get
        End Property

        Public ReadOnly Property GerarProcesso_pcs() As JoinCondition
            Get
                If _GerarProcesso_pcs_J Is Nothing Then
                    _GerarProcesso_pcs_J = TearOff.GerarProcesso_pcs
                End If
                Return _GerarProcesso_pcs_J
            End Get
        End Property

        Public ReadOnly Property IndicaCaptador_pcs() As JoinCondition
            Get
                If _IndicaCaptador_pcs_J Is Nothing Then
                    _IndicaCaptador_pcs_J = TearOff.IndicaCaptador_pcs
                End If
                Return _IndicaCaptador_pcs_J
            End Get
        End Property

        Public ReadOnly Property CodCad_pcs() As JoinCondition
            Get
                If _CodCad_pcs_J Is Nothing Then
                    _CodCad_pcs_J = TearOff.CodCad_pcs
                End If
                Return _CodCad_pcs_J
            End Get
        End Property

        Public ReadOnly Property ParteHierarquia_pcs() As JoinCondition
            Get
                If _ParteHierarquia_pcs_J Is Nothing Then
                    _ParteHierarquia_pcs_J = TearOff.ParteHierarquia_pcs
                End If
                Return _ParteHierarquia_pcs_J
            End Get
        End Property

        Public ReadOnly Property GerarComissao_pcs() As JoinCondition
            Get
                If _GerarComissao_pcs_J Is Nothing Then
                    _GerarComissao_pcs_J = TearOff.GerarComissao_pcs
                End If
                Return _GerarComissao_pcs_J
            End Get
        End Property

        Public ReadOnly Property RegraLiberacao_pcs() As JoinCondition
            Get
                If _RegraLiberacao_pcs_J Is Nothing Then
                    _RegraLiberacao_pcs_J = TearOff.RegraLiberacao_pcs
                End If
                Return _RegraLiberacao_pcs_J
            End Get
        End Property

        Public ReadOnly Property PodeAlterar_pcs() As JoinCondition
            Get
                If _PodeAlterar_pcs_J Is Nothing Then
                    _PodeAlterar_pcs_J = TearOff.PodeAlterar_pcs
                End If
                Return _PodeAlterar_pcs_J
            End Get
        End Property

        Public ReadOnly Property UsrAcrescimo_pcs() As JoinCondition
            Get
                If _UsrAcrescimo_pcs_J Is Nothing Then
                    _UsrAcrescimo_pcs_J = TearOff.UsrAcrescimo_pcs
                End If
                Return _UsrAcrescimo_pcs_J
            End Get
        End Property

        Public ReadOnly Property DataAcrescimo_pcs() As JoinCondition
            Get
                If _DataAcrescimo_pcs_J Is Nothing Then
                    _DataAcrescimo_pcs_J = TearOff.DataAcrescimo_pcs
                End If
                Return _DataAcrescimo_pcs_J
            End Get
        End Property

        Public ReadOnly Property ValDesconto_pcs() As JoinCondition
            Get
                If _ValDesconto_pcs_J Is Nothing Then
                    _ValDesconto_pcs_J = TearOff.ValDesconto_pcs
                End If
                Return _ValDesconto_pcs_J
            End Get
        End Property

        Public ReadOnly Property UsrDesconto_pcs() As JoinCondition
            Get
                If _UsrDesconto_pcs_J Is Nothing Then
                    _UsrDesconto_pcs_J = TearOff.UsrDesconto_pcs
                End If
                Return _UsrDesconto_pcs_J
            End Get
        End Property

        Public ReadOnly Property DataDesconto_pcs() As JoinCondition
            Get
                If _DataDesconto_pcs_J Is Nothing Then
                    _DataDesconto_pcs_J = TearOff.DataDesconto_pcs
                End If
                Return _DataDesconto_pcs_J
            End Get
        End Property

        Public ReadOnly Property ValAcrescimo_pcs() As JoinCondition
            Get
                If _ValAcrescimo_pcs_J Is Nothing Then
                    _ValAcrescimo_pcs_J = TearOff.ValAcrescimo_pcs
                End If
                Return _ValAcrescimo_pcs_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper cache slots for the conditions, cleared together by ClearJoinConditions.
        ''' </summary>
        Private _NumProp_pcs_J As JoinCondition = Nothing
        Private _Num_pcs_J As JoinCondition = Nothing
        Private _CodPes_pcs_J As JoinCondition = Nothing
        Private _PorcComissao_pcs_J As JoinCondition = Nothing
        Private _ValComissao_pcs_J As JoinCondition = Nothing
        Private _TipoPgto_pcs_J As JoinCondition = Nothing
        Private _TipoLanc_pcs_J As JoinCondition = Nothing
        Private _GerarProcesso_pcs_J As JoinCondition = Nothing
        Private _IndicaCaptador_pcs_J As JoinCondition = Nothing
        Private _CodCad_pcs_J As JoinCondition = Nothing
        Private _ParteHierarquia_pcs_J As JoinCondition = Nothing
        Private _GerarComissao_pcs_J As JoinCondition = Nothing
        Private _RegraLiberacao_pcs_J As JoinCondition = Nothing
        Private _PodeAlterar_pcs_J As JoinCondition = Nothing
        Private _UsrAcrescimo_pcs_J As JoinCondition = Nothing
        Private _DataAcrescimo_pcs_J As JoinCondition = Nothing
        Private _ValDesconto_pcs_J As JoinCondition = Nothing
        Private _UsrDesconto_pcs_J As JoinCondition = Nothing
        Private _DataDesconto_pcs_J As JoinCondition = Nothing
        Private _ValAcrescimo_pcs_J As JoinCondition = Nothing

        ''' <summary>
        ''' Builds join conditions on one JoinParameter. Each property first looks up the column
        ''' name in JoinConditions and only creates and adds a condition when it is missing, so
        ''' repeated reads never add duplicates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property NumProp_pcs() As JoinCondition
                Get
                    ' The key is the bare column name, the same form AddJoinCondition uses when no
                    ' FromJoinClause is given, so both routes share one entry per column.
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.NumProp_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.NumProp_pcs)
                    else
                        ' A new condition uses Operand.Equal and passes "PropostaComissao" as its
                        ' last argument, and it is added to the JoinParameter before being
                        ' returned.
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.NumProp_pcs, PropostaComissao.Parameters.NumProp_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property Num_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.Num_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.Num_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.Num_pcs, PropostaComissao.Parameters.Num_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property CodPes_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.CodPes_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.CodPes_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.CodPes_pcs, PropostaComissao.Parameters.CodPes_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property PorcComissao_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.PorcComissao_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.PorcComissao_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.PorcComissao_pcs, PropostaComissao.Parameters.PorcComissao_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property ValComissao_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.ValComissao_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.ValComissao_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.ValComissao_pcs, PropostaComissao.Parameters.ValComissao_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property TipoPgto_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.TipoPgto_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.TipoPgto_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.TipoPgto_pcs, PropostaComissao.Parameters.TipoPgto_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property TipoLanc_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.TipoLanc_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.TipoLanc_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.TipoLanc_pcs, PropostaComissao.Parameters.TipoLanc_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property GerarProcesso_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.GerarProcesso_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.GerarProcesso_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.GerarProcesso_pcs, PropostaComissao.Parameters.GerarProcesso_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property IndicaCaptador_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.IndicaCaptador_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.IndicaCaptador_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.IndicaCaptador_pcs, PropostaComissao.Parameters.IndicaCaptador_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property CodCad_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.CodCad_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.CodCad_pcs)
                    else
                        ' Same lookup-or-create step for CodCad_pcs; a condition added earlier
                        ' under the key "CodCad_pcs" by any route is returned instead of a new
                        ' one.
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.CodCad_pcs, PropostaComissao.Parameters.CodCad_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property ParteHierarquia_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.ParteHierarquia_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.ParteHierarquia_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.ParteHierarquia_pcs, PropostaComissao.Parameters.ParteHierarquia_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property GerarComissao_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.GerarComissao_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.GerarComissao_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.GerarComissao_pcs, PropostaComissao.Parameters.GerarComissao_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property RegraLiberacao_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.RegraLiberacao_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.RegraLiberacao_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.RegraLiberacao_pcs, PropostaComissao.Parameters.RegraLiberacao_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property PodeAlterar_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.PodeAlterar_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.PodeAlterar_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.PodeAlterar_pcs, PropostaComissao.Parameters.PodeAlterar_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property UsrAcrescimo_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.UsrAcrescimo_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.UsrAcrescimo_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.UsrAcrescimo_pcs, PropostaComissao.Parameters.UsrAcrescimo_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property DataAcrescimo_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.DataAcrescimo_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.DataAcrescimo_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.DataAcrescimo_pcs, PropostaComissao.Parameters.DataAcrescimo_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property ValDesconto_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.ValDesconto_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.ValDesconto_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.ValDesconto_pcs, PropostaComissao.Parameters.ValDesconto_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property UsrDesconto_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.UsrDesconto_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.UsrDesconto_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.UsrDesconto_pcs, PropostaComissao.Parameters.UsrDesconto_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property DataDesconto_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.DataDesconto_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.DataDesconto_pcs)
                    else
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.DataDesconto_pcs, PropostaComissao.Parameters.DataDesconto_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property

            Public ReadOnly Property ValAcrescimo_pcs() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(PropostaComissao.ColumnNames.ValAcrescimo_pcs) Then
                        Return Me._clause.JoinConditions(PropostaComissao.ColumnNames.ValAcrescimo_pcs)
                    else
                        ' Last of the lookup-or-create properties; like the others, it stores the
                        ' new condition in the JoinParameter so later wrappers around it find it.
                        Dim joinCondition As JoinCondition = New JoinCondition(PropostaComissao.ColumnNames.ValAcrescimo_pcs, PropostaComissao.Parameters.ValAcrescimo_pcs, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaComissao")
                        Me._clause.AddJoinCondition(joinCondition)
                        Return joinCondition
                    end if
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause; all conditions built here are
            ''' stored in its dictionary.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
        ''' <summary>
        ''' Tear-off created lazily by the TearOff property and reused by every cached column
        ''' property of this wrapper.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The wrapped join. Each JoinClause built by the JoinsProxy indexer for the same alias
        ''' refers to the same JoinParameter, which is why conditions outlive the wrapper.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class
    #End Region	
End Class
