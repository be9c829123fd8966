' Maps rows of the EventoConfirmado table onto typed properties, with all storage, null tracking
' and SQL execution left to the SqlClientEntity base class. The constructor sets QuerySource, and
' LoadAll and LoadByPrimaryKey build their SELECT text from it, so an instance must be constructed
' before either load runs. Every typed property reads and writes one column by passing the
' matching member of the shared fields object, plus the literal column name, to GetField and then
' to a Get or Set helper for that column's type. The s_ properties wrap the first eleven columns
' as text, with an empty string standing for a database NULL in both directions.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Encapsulates the 'EventoConfirmado' table
''' </summary>
Partial Public MustInherit Class _EventoConfirmado
    Inherits SqlClientEntity

    ''' <summary>
    ''' Shared by every typed accessor and every non-null s_ getter, which hand the matching member
    ''' to GetField with the column name. Renaming a column means changing both that member and the
    ''' string literal beside it.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Starts as Nothing and is filled on the first ColumnNamesCOM call, so each entity holds at
    ''' most one EventoConfirmadoColumnNames object.
    ''' </summary>
    Private rt As EventoConfirmadoColumnNames

#Region "Constructors"

    ''' <summary>
    ''' Both load methods concatenate QuerySource into their SQL. Changing this value points LoadAll
    ''' and LoadByPrimaryKey at a different table or view without any other edit.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "EventoConfirmado"
    End Sub

    ''' <summary>
    ''' Adds a new record but does not save it in the database
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Delegates entirely to the base class and adds no behaviour of its own, so new-row
        ' handling is whatever SqlClientEntity.AddNew does.
        MyBase.AddNew()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Loads all of the records in the database
    ''' </summary>
    Public Function LoadAll() As Boolean


        ' LoadAll's query has no parameters, so Nothing is passed to LoadFromSql rather than an
        ' empty list.
        Dim paramList As ListDictionary = Nothing

        Dim cmd As String
        ' With the constructor's value this yields "SELECT * FROM EventoConfirmado". Unlike
        ' LoadByPrimaryKey, the table name is not wrapped in square brackets here.
        cmd = "SELECT * FROM " & Me.QuerySource

        ' The Boolean result comes straight from the base class. This method adds no check of its
        ' own on how many rows came back.
        Return MyBase.LoadFromSql(cmd, paramList, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads a record from the database based on its primary key
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
                                ByVal CodEmp_evtc As System.Int16, ByVal NumSeq_evtc As System.Int64) As Boolean


        ' Unlike LoadAll, this query needs a parameter list. Its keys come from the nested
        ' Parameters members, and its values are the two key arguments in the order they are
        ' added.
        Dim paramList As ListDictionary = New ListDictionary()
        ' cmd is never assigned after this line, so it adds nothing after "WHERE ". The whole key
        ' condition comes from GetWherePrimaryKey.
        Dim cmd As String = ""

        ' The company code goes in first, as an Int16 matching the type of the CodEmp_evtc
        ' property.
        paramList.Add(_EventoConfirmado.Parameters.CodEmp_evtc, CodEmp_evtc)

        ' The sequence number goes in second, as an Int64 matching NumSeq_evtc. Together with the
        ' company code it forms the key this method loads by.
        paramList.Add(_EventoConfirmado.Parameters.NumSeq_evtc, NumSeq_evtc)


        ' The text that UAUADODBUtil.CriaDeclaracaoParametros builds from paramList becomes the
        ' start of the command, and the SELECT is appended after it. Any new key parameter must
        ' therefore be added to paramList before this call.
        Dim strAccessMode As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)


        ' With the default QuerySource the command now ends in "SELECT * FROM [EventoConfirmado]
        ' WHERE ". The square brackets quote the table name for SQL Server.
        strAccessMode += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & cmd

        ' The base class supplies the whole key condition that completes the WHERE clause left
        ' open on the line above.
        Dim wherePrimaryKey As String = MyBase.GetWherePrimaryKey()

        ' The prefix, the SELECT and the key condition are sent as one text command, together with
        ' the same paramList. The values added above are therefore the ones supplied to this
        ' statement.
        Return MyBase.LoadFromSql(strAccessMode & wherePrimaryKey, paramList, CommandTypeEnum.adCmdText)

    End Function



#End Region

#Region "Properties"

    ''' <summary>
    ''' Lazily creates and caches the column-name object, so repeated calls return the same instance
    ''' instead of allocating a new one each time.
    ''' </summary>
    Public Function ColumnNamesCOM() As EventoConfirmadoColumnNames

        If rt Is Nothing Then
            rt = New EventoConfirmadoColumnNames()
        End If

        Return rt

    End Function


    ''' <summary>
    ''' The company-code half of the key used by LoadByPrimaryKey. Short columns use the GetShort
    ''' and SetShort pair, and changing the column's type means changing the property type and this
    ''' helper pair together.
    ''' </summary>
    Public Overridable Property CodEmp_evtc As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_evtc, "CodEmp_evtc"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_evtc, "CodEmp_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The sequence half of the key, an Int64 read through GetLong and SetLong to match the
    ''' NumSeq_evtc parameter of LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumSeq_evtc As System.Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumSeq_evtc, "NumSeq_evtc"))
        End Get
        Set(ByVal Value As System.Int64)
            MyBase.SetLong(MyBase.GetField(fields.NumSeq_evtc, "NumSeq_evtc"), Value)
        End Set
    End Property

    Public Overridable Property NumLote_evtc As System.Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumLote_evtc, "NumLote_evtc"))
        End Get
        Set(ByVal Value As System.Int64)
            MyBase.SetLong(MyBase.GetField(fields.NumLote_evtc, "NumLote_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. An empty string set here is passed on to
    ''' SetString as it is, whereas s_ChaveAcesso_evtc turns an empty string into NULL.
    ''' </summary>
    Public Overridable Property ChaveAcesso_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChaveAcesso_evtc, "ChaveAcesso_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.ChaveAcesso_evtc, "ChaveAcesso_evtc"), Value)
        End Set
    End Property

    Public Overridable Property CodTipo_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodTipo_evtc, "CodTipo_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodTipo_evtc, "CodTipo_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns use GetByte and SetByte. Values outside 0 to 255 cannot reach this setter,
    ''' because the parameter type itself rejects them.
    ''' </summary>
    Public Overridable Property Situacao_evtc As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Situacao_evtc, "Situacao_evtc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Situacao_evtc, "Situacao_evtc"), Value)
        End Set
    End Property

    Public Overridable Property GrupoEvento_evtc As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.GrupoEvento_evtc, "GrupoEvento_evtc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.GrupoEvento_evtc, "GrupoEvento_evtc"), Value)
        End Set
    End Property

    Public Overridable Property TipoEnvio_evtc As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoEnvio_evtc, "TipoEnvio_evtc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoEnvio_evtc, "TipoEnvio_evtc"), Value)
        End Set
    End Property

    Public Overridable Property ReciboEntrega_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ReciboEntrega_evtc, "ReciboEntrega_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.ReciboEntrega_evtc, "ReciboEntrega_evtc"), Value)
        End Set
    End Property

    Public Overridable Property TipoAmbiente_evtc As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAmbiente_evtc, "TipoAmbiente_evtc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoAmbiente_evtc, "TipoAmbiente_evtc"), Value)
        End Set
    End Property

    Public Overridable Property ProcEmissao_evtc As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ProcEmissao_evtc, "ProcEmissao_evtc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.ProcEmissao_evtc, "ProcEmissao_evtc"), Value)
        End Set
    End Property

    Public Overridable Property VerProcEmissao_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.VerProcEmissao_evtc, "VerProcEmissao_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.VerProcEmissao_evtc, "VerProcEmissao_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 columns use the GetInteger and SetInteger pair.
    ''' </summary>
    Public Overridable Property CodResProc_evtc As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodResProc_evtc, "CodResProc_evtc"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodResProc_evtc, "CodResProc_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns use GetDateTime and SetDateTime. No s_ text form is declared here for any
    ''' date column.
    ''' </summary>
    Public Overridable Property DtCadastro_evtc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtCadastro_evtc, "DtCadastro_evtc"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtCadastro_evtc, "DtCadastro_evtc"), Value)
        End Set
    End Property

    Public Overridable Property DtEntrega_evtc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtEntrega_evtc, "DtEntrega_evtc"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtEntrega_evtc, "DtEntrega_evtc"), Value)
        End Set
    End Property

    Public Overridable Property DtRetorno_evtc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtRetorno_evtc, "DtRetorno_evtc"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtRetorno_evtc, "DtRetorno_evtc"), Value)
        End Set
    End Property

    Public Overridable Property Retificacao_evtc As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Retificacao_evtc, "Retificacao_evtc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Retificacao_evtc, "Retificacao_evtc"), Value)
        End Set
    End Property

    Public Overridable Property AcaoEvento_evtc As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AcaoEvento_evtc, "AcaoEvento_evtc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.AcaoEvento_evtc, "AcaoEvento_evtc"), Value)
        End Set
    End Property

    Public Overridable Property IdRegistro_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IdRegistro_evtc, "IdRegistro_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.IdRegistro_evtc, "IdRegistro_evtc"), Value)
        End Set
    End Property

    Public Overridable Property XMLEvento_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.XMLEvento_evtc, "XMLEvento_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.XMLEvento_evtc, "XMLEvento_evtc"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_evtc, "UsrAlt_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_evtc, "UsrAlt_evtc"), Value)
        End Set
    End Property

    Public Overridable Property CodObr_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodObr_evtc, "CodObr_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodObr_evtc, "CodObr_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Has the same Int64 type as NumSeq_evtc, and the next property has the same Int16 type as
    ''' CodEmp_evtc, so the pair can hold another row's key values without conversion.
    ''' </summary>
    Public Overridable Property NumSeqEvtcRetif_evtc As System.Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumSeqEvtcRetif_evtc, "NumSeqEvtcRetif_evtc"))
        End Get
        Set(ByVal Value As System.Int64)
            MyBase.SetLong(MyBase.GetField(fields.NumSeqEvtcRetif_evtc, "NumSeqEvtcRetif_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Uses GetShort and SetShort like CodEmp_evtc, keeping the two company-code columns the same
    ''' width.
    ''' </summary>
    Public Overridable Property CodEmpEvtcRetif_evtc As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmpEvtcRetif_evtc, "CodEmpEvtcRetif_evtc"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.CodEmpEvtcRetif_evtc, "CodEmpEvtcRetif_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another Int32 column through GetInteger and SetInteger. Like the columns after
    ''' ProcEmissao_evtc, it has no s_ text form declared here.
    ''' </summary>
    Public Overridable Property NumCapRH_evtc As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_evtc, "NumCapRH_evtc"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_evtc, "NumCapRH_evtc"), Value)
        End Set
    End Property

    Public Overridable Property DataFolha_evtc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_evtc, "DataFolha_evtc"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_evtc, "DataFolha_evtc"), Value)
        End Set
    End Property

    Public Overridable Property VersaoLayout_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.VersaoLayout_evtc, "VersaoLayout_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.VersaoLayout_evtc, "VersaoLayout_evtc"), Value)
        End Set
    End Property

    Public Overridable Property CodResposta_evtc As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodResposta_evtc, "CodResposta_evtc"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodResposta_evtc, "CodResposta_evtc"), Value)
        End Set
    End Property

    Public Overridable Property DataInicio_evtc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_evtc, "DataInicio_evtc"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_evtc, "DataInicio_evtc"), Value)
        End Set
    End Property

    Public Overridable Property DataTermino_evtc As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_evtc, "DataTermino_evtc"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_evtc, "DataTermino_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last byte column. Like the other columns after ProcEmissao_evtc, it is read and written
    ''' only through its typed property.
    ''' </summary>
    Public Overridable Property AtInat_evtc As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_evtc, "AtInat_evtc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_evtc, "AtInat_evtc"), Value)
        End Set
    End Property

    ''' <summary> Recibo de entrega manual informado pelo usuário quando o status do evento é negado ou pendente </summary>
    Public Overridable Property ReciboManual_evtc As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ReciboManual_evtc, "ReciboManual_evtc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.ReciboManual_evtc, "ReciboManual_evtc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The getter checks IsColumnNull before calling GetField, so a NULL company code comes back as
    ''' an empty string instead of being passed to GetShortAsString. The setter makes the reverse
    ''' mapping.
    ''' </summary>
    Public Overridable Property s_CodEmp_evtc As System.String
        Get
            If MyBase.IsColumnNull("CodEmp_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_evtc, "CodEmp_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' In Visual Basic, the = operator treats Nothing as equal to an empty string, so
            ' assigning either one sets the column to NULL. A string holding only a space does not
            ' match and goes on to conversion.
            If [String].Empty = Value Then
                MyBase.SetColumnNull("CodEmp_evtc")
            Else
                ' Whatever SetShortAsString returns for the text is assigned through the typed
                ' CodEmp_evtc property, so it ends up in the same SetShort path. With Option
                ' Strict Off, the compiler does not require that return value to be exactly Int16.
                Me.CodEmp_evtc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_CodEmp_evtc for the other key column. Setting it to an empty string makes
    ''' the sequence key NULL rather than zero.
    ''' </summary>
    Public Overridable Property s_NumSeq_evtc As System.String
        Get
            If MyBase.IsColumnNull("NumSeq_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumSeq_evtc, "NumSeq_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' For example, s_NumSeq_evtc = "" calls SetColumnNull("NumSeq_evtc"), and a later read
            ' of s_NumSeq_evtc returns String.Empty through the IsColumnNull branch.
            If [String].Empty = Value Then
                MyBase.SetColumnNull("NumSeq_evtc")
            Else
                Me.NumSeq_evtc = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Long column using GetLongAsString and SetLongAsString, the same pair used for NumSeq_evtc.
    ''' </summary>
    Public Overridable Property s_NumLote_evtc As System.String
        Get
            If MyBase.IsColumnNull("NumLote_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumLote_evtc, "NumLote_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("NumLote_evtc")
            Else
                Me.NumLote_evtc = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the empty string cannot be stored as a value through this property,
    ''' because "" always becomes NULL. A caller who needs an empty but non-null value must use
    ''' ChaveAcesso_evtc.
    ''' </summary>
    Public Overridable Property s_ChaveAcesso_evtc As System.String
        Get
            If MyBase.IsColumnNull("ChaveAcesso_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChaveAcesso_evtc, "ChaveAcesso_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("ChaveAcesso_evtc")
            Else
                ' A non-empty value is passed through SetStringAsString and then through the typed
                ' property, so it ends up in SetString like any direct assignment.
                Me.ChaveAcesso_evtc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string mapping as s_ChaveAcesso_evtc: a NULL reads back as "", and "" written here
    ''' becomes NULL.
    ''' </summary>
    Public Overridable Property s_CodTipo_evtc As System.String
        Get
            If MyBase.IsColumnNull("CodTipo_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTipo_evtc, "CodTipo_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("CodTipo_evtc")
            Else
                Me.CodTipo_evtc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte columns use GetByteAsString on read and SetByteAsString on write, and the result of
    ''' SetByteAsString is assigned through the typed Situacao_evtc property.
    ''' </summary>
    Public Overridable Property s_Situacao_evtc As System.String
        Get
            If MyBase.IsColumnNull("Situacao_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Situacao_evtc, "Situacao_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("Situacao_evtc")
            Else
                Me.Situacao_evtc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same byte mapping as s_Situacao_evtc, with an empty string meaning NULL.
    ''' </summary>
    Public Overridable Property s_GrupoEvento_evtc As System.String
        Get
            If MyBase.IsColumnNull("GrupoEvento_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.GrupoEvento_evtc, "GrupoEvento_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("GrupoEvento_evtc")
            Else
                Me.GrupoEvento_evtc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same byte mapping, with an empty string or Nothing clearing the column to NULL.
    ''' </summary>
    Public Overridable Property s_TipoEnvio_evtc As System.String
        Get
            If MyBase.IsColumnNull("TipoEnvio_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEnvio_evtc, "TipoEnvio_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("TipoEnvio_evtc")
            Else
                Me.TipoEnvio_evtc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string mapping as s_ChaveAcesso_evtc. After a row is loaded with NULL in
    ''' ReciboEntrega_evtc, this getter returns "" rather than calling GetStringAsString.
    ''' </summary>
    Public Overridable Property s_ReciboEntrega_evtc As System.String
        Get
            If MyBase.IsColumnNull("ReciboEntrega_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ReciboEntrega_evtc, "ReciboEntrega_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("ReciboEntrega_evtc")
            Else
                Me.ReciboEntrega_evtc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same byte mapping. A non-empty value is written through the typed TipoAmbiente_evtc
    ''' property, so it goes through SetByte.
    ''' </summary>
    Public Overridable Property s_TipoAmbiente_evtc As System.String
        Get
            If MyBase.IsColumnNull("TipoAmbiente_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoAmbiente_evtc, "TipoAmbiente_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("TipoAmbiente_evtc")
            Else
                Me.TipoAmbiente_evtc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last s_ property declared here. Columns after ProcEmissao_evtc can be read and written
    ''' only through their typed properties, which have no empty-string-to-NULL mapping.
    ''' </summary>
    Public Overridable Property s_ProcEmissao_evtc As System.String
        Get
            If MyBase.IsColumnNull("ProcEmissao_evtc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ProcEmissao_evtc, "ProcEmissao_evtc"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If [String].Empty = Value Then
                MyBase.SetColumnNull("ProcEmissao_evtc")
            Else
                Me.ProcEmissao_evtc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

End Class
