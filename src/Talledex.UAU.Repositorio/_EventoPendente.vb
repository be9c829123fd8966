Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EventoPendente
	Inherits SqlClientEntity

#Region "SqlAccessElements"

#Region "Methods"

	''' <summary>
	''' Each column property passes its member of this holder, together with the column name, to
	''' GetField. A new column needs a matching member here as well as a property.
	''' </summary>
	Private fields As MyFields = New MyFields

	Private _whereClause As WhereClause = Nothing

	Private _aggregateClause As AggregateClause = Nothing

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The query source set here is the only table name the load methods use. Subclasses that call
	''' this constructor read from EventoPendente unless they change QuerySource afterwards.
	''' </summary>
	Public Sub New()
		' Both LoadAll and LoadByPrimaryKey build their FROM clause from this value, so it must be
		' set before either is called.
		Me.QuerySource = "EventoPendente"
	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Adds a new record into the EventoPendente table.
	''' </summary>
	Public Overrides Sub AddNew()
		' The new row's columns stay as the base class leaves them until the properties below are
		' assigned.
		MyBase.AddNew()

	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Loads all rows from the EventoPendente table.
	''' </summary>
	''' <remarks>Selects records from the EventoPendente table.</remarks>
    Public Function LoadAll() As Boolean

        ' There are no parameters because the statement has no WHERE clause. Every row in the
        ' table is loaded.
        Dim parameters As ListDictionary = Nothing


        ' The table name is taken from QuerySource at call time, so a change made after
        ' construction also changes what is read.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Loads a single record from the EventoPendente table.
	''' </summary>
	''' <remarks>Selects a single record from the EventoPendente table.</remarks>
    Public Overridable Function LoadByPrimaryKey(ByVal CodEmp_evtp As Short, ByVal NumSeq_evtp As Long) As Boolean

        ' The two keys, company and sequence number, together identify one row. Both must be
        ' supplied, since neither alone is treated as the key here.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' The parameters must be added before CriaDeclaracaoParametros runs, because the
        ' declarations it produces come from this dictionary. A parameter added later would be
        ' bound but never declared in the SQL text.
        parameters.Add(_EventoPendente.Parameters.CodEmp_evtp, CodEmp_evtp)
        ' NumSeq_evtp is a Long (Int64), so sequence numbers beyond the Int32 range, such as
        ' 3000000000, are passed through unchanged.
        parameters.Add(_EventoPendente.Parameters.NumSeq_evtp, NumSeq_evtp)

        ' The parameter declarations come first in the command text, and the SELECT is appended
        ' after them. This order lets the key condition refer to the declared parameters.
        Dim sqlCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still empty at this point, so the text ends at "WHERE ". The actual
        ' key condition is appended in the return statement below.
        sqlCommand += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The key condition comes from the base class. It is only added to the command text in the
        ' return statement that follows.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The final text is the declarations, then the SELECT, then the primary-key condition. The
        ' same dictionary supplies the values that the declarations name.
        Return MyBase.LoadFromSql(sqlCommand + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region	' End of Methods

#Region "Fields Property"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Provides strongly typed access to all columns in the EventoPendente table.
	''' </summary>
	Public Function ColumnNamesCOM() As EventoPendenteColumnNames
		' The column-names object is created on the first call only. Later calls return that same
		' instance, so any state it holds is shared by every caller of this entity.
		If (rw Is Nothing) Then
			rw = New EventoPendenteColumnNames
		End If
		Return rw
	End Function
	''' <summary>
	''' This stays Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private rw As EventoPendenteColumnNames

#End Region	' End of Fields Property

#Region "Normal Properties"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field CodEmp_evtp.
	''' </summary>
	
	' System.Int16
	' System.Int16
	Public Overridable Property CodEmp_evtp As Short
		Get
			' CodEmp_evtp is a Short, so company codes must lie between -32768 and 32767.
			Return GetShort(GetField(Me.fields.CodEmp_evtp, "CodEmp_evtp"))
		End Get
		Set(value As Short)
			' It is also half of the key used by LoadByPrimaryKey. Changing it on a loaded row
			' changes which row the key refers to.
			SetShort(GetField(Me.fields.CodEmp_evtp, "CodEmp_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field NumSeq_evtp.
	''' </summary>
	
	' System.Int64
	' System.Int64
	Public Overridable Property NumSeq_evtp As Long
		Get
			Return GetLong(GetField(Me.fields.NumSeq_evtp, "NumSeq_evtp"))
		End Get
		Set(value As Long)
			SetLong(GetField(Me.fields.NumSeq_evtp, "NumSeq_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field NumLote_evtp.
	''' </summary>
	
	' System.Int64
	' System.Int64
	Public Overridable Property NumLote_evtp As Long
		Get
			Return GetLong(GetField(Me.fields.NumLote_evtp, "NumLote_evtp"))
		End Get
		Set(value As Long)
			SetLong(GetField(Me.fields.NumLote_evtp, "NumLote_evtp"), value)
		End Set
	End Property


	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field ChaveAcesso_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property ChaveAcesso_evtp As String
		Get
			Return GetString(GetField(Me.fields.ChaveAcesso_evtp, "ChaveAcesso_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.ChaveAcesso_evtp, "ChaveAcesso_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field CodTipo_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property CodTipo_evtp As String
		Get
			Return GetString(GetField(Me.fields.CodTipo_evtp, "CodTipo_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.CodTipo_evtp, "CodTipo_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field Situacao_evtp.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property Situacao_evtp As Byte
		Get
			' Byte columns hold only 0 to 255. A status code outside that range cannot be
			' represented by this property.
			Return GetByte(GetField(Me.fields.Situacao_evtp, "Situacao_evtp"))
		End Get
		Set(value As Byte)
			SetByte(GetField(Me.fields.Situacao_evtp, "Situacao_evtp"), value)
		End Set
	End Property


	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field GrupoEvento_evtp.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property GrupoEvento_evtp As Byte
		Get
			Return GetByte(GetField(Me.fields.GrupoEvento_evtp, "GrupoEvento_evtp"))
		End Get
		Set(value As Byte)
			SetByte(GetField(Me.fields.GrupoEvento_evtp, "GrupoEvento_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field TipoEnvio_evtp.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property TipoEnvio_evtp As Byte
		Get
			Return GetByte(GetField(Me.fields.TipoEnvio_evtp, "TipoEnvio_evtp"))
		End Get
		Set(value As Byte)
			SetByte(GetField(Me.fields.TipoEnvio_evtp, "TipoEnvio_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field ReciboEntrega_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property ReciboEntrega_evtp As String
		Get
			Return GetString(GetField(Me.fields.ReciboEntrega_evtp, "ReciboEntrega_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.ReciboEntrega_evtp, "ReciboEntrega_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field TipoAmbiente_evtp.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property TipoAmbiente_evtp As Byte
		Get
			Return GetByte(GetField(Me.fields.TipoAmbiente_evtp, "TipoAmbiente_evtp"))
		End Get
		Set(value As Byte)
			SetByte(GetField(Me.fields.TipoAmbiente_evtp, "TipoAmbiente_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field ProcEmissao_evtp.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property ProcEmissao_evtp As Byte
		Get
			Return GetByte(GetField(Me.fields.ProcEmissao_evtp, "ProcEmissao_evtp"))
		End Get
		Set(value As Byte)
			SetByte(GetField(Me.fields.ProcEmissao_evtp, "ProcEmissao_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field VerProcEmissao_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property VerProcEmissao_evtp As String
		Get
			Return GetString(GetField(Me.fields.VerProcEmissao_evtp, "VerProcEmissao_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.VerProcEmissao_evtp, "VerProcEmissao_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field CodResProc_evtp.
	''' </summary>
	
	' System.Int32
	' System.Int32
	Public Overridable Property CodResProc_evtp As Int32
		Get
			' CodResProc_evtp is an Int32, unlike the Byte and Int64 columns around it, so its
			' range is -2147483648 to 2147483647.
			Return GetInteger(GetField(Me.fields.CodResProc_evtp, "CodResProc_evtp"))
		End Get
		Set(value As Int32)
			SetInteger(GetField(Me.fields.CodResProc_evtp, "CodResProc_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field DtCadastro_evtp.
	''' </summary>
	
	' System.DateTime
	' System.DateTime
	Public Overridable Property DtCadastro_evtp As DateTime
		Get
			' The date columns are DateTime values. In the text properties below, a NULL is turned
			' into empty text before any typed conversion takes place.
			Return GetDateTime(GetField(Me.fields.DtCadastro_evtp, "DtCadastro_evtp"))
		End Get
		Set(value As DateTime)
			SetDateTime(GetField(Me.fields.DtCadastro_evtp, "DtCadastro_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field DtEntrega_evtp.
	''' </summary>
	
	' System.DateTime
	' System.DateTime
	Public Overridable Property DtEntrega_evtp As DateTime
		Get
			Return GetDateTime(GetField(Me.fields.DtEntrega_evtp, "DtEntrega_evtp"))
		End Get
		Set(value As DateTime)
			SetDateTime(GetField(Me.fields.DtEntrega_evtp, "DtEntrega_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field DtRetorno_evtp.
	''' </summary>
	
	' System.DateTime
	' System.DateTime
	Public Overridable Property DtRetorno_evtp As DateTime
		Get
			Return GetDateTime(GetField(Me.fields.DtRetorno_evtp, "DtRetorno_evtp"))
		End Get
		Set(value As DateTime)
			SetDateTime(GetField(Me.fields.DtRetorno_evtp, "DtRetorno_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field Retificacao_evtp.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property Retificacao_evtp As Byte
		Get
			Return GetByte(GetField(Me.fields.Retificacao_evtp, "Retificacao_evtp"))
		End Get
		Set(value As Byte)
			SetByte(GetField(Me.fields.Retificacao_evtp, "Retificacao_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field AcaoEvento_evtp.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property AcaoEvento_evtp As Byte
		Get
			Return GetByte(GetField(Me.fields.AcaoEvento_evtp, "AcaoEvento_evtp"))
		End Get
		Set(value As Byte)
			SetByte(GetField(Me.fields.AcaoEvento_evtp, "AcaoEvento_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field IdRegistro_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property IdRegistro_evtp As String
		Get
			Return GetString(GetField(Me.fields.IdRegistro_evtp, "IdRegistro_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.IdRegistro_evtp, "IdRegistro_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field XMLEvento_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property XMLEvento_evtp As String
		Get
			' The event XML is stored as a String, so this property applies no XML parsing or
			' validation.
			Return GetString(GetField(Me.fields.XMLEvento_evtp, "XMLEvento_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.XMLEvento_evtp, "XMLEvento_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field UsrAlt_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property UsrAlt_evtp As String
		Get
			Return GetString(GetField(Me.fields.UsrAlt_evtp, "UsrAlt_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.UsrAlt_evtp, "UsrAlt_evtp"), value)
		End Set
	End Property


	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field CodObr_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property CodObr_evtp As String
		Get
			Return GetString(GetField(Me.fields.CodObr_evtp, "CodObr_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.CodObr_evtp, "CodObr_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field CodEmpEvtcRetif_evtp.
	''' </summary>
	
	' System.Int16
	' System.Int16
	Public Overridable Property CodEmpEvtcRetif_evtp As Short
		Get
			' CodEmpEvtcRetif_evtp and NumSeqEvtcRetif_evtp use the same types as CodEmp_evtp and
			' NumSeq_evtp, Short and Long. Values copied from that key pair therefore fit without
			' conversion.
			Return GetShort(GetField(Me.fields.CodEmpEvtcRetif_evtp, "CodEmpEvtcRetif_evtp"))
		End Get
		Set(value As Short)
			SetShort(GetField(Me.fields.CodEmpEvtcRetif_evtp, "CodEmpEvtcRetif_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field NumSeqEvtcRetif_evtp.
	''' </summary>
	
	' System.Int64
	' System.Int64
	Public Overridable Property NumSeqEvtcRetif_evtp As Long
		Get
			Return GetLong(GetField(Me.fields.NumSeqEvtcRetif_evtp, "NumSeqEvtcRetif_evtp"))
		End Get
		Set(value As Long)
			SetLong(GetField(Me.fields.NumSeqEvtcRetif_evtp, "NumSeqEvtcRetif_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field NumCapRH_evtp.
	''' </summary>
	
	' System.Int32
	' System.Int32
	Public Overridable Property NumCapRH_evtp As Int32
		Get
			Return GetInteger(GetField(Me.fields.NumCapRH_evtp, "NumCapRH_evtp"))
		End Get
		Set(value As Int32)
			SetInteger(GetField(Me.fields.NumCapRH_evtp, "NumCapRH_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field DataFolha_evtp.
	''' </summary>
	
	' System.DateTime
	' System.DateTime
	Public Overridable Property DataFolha_evtp As DateTime
		Get
			Return GetDateTime(GetField(Me.fields.DataFolha_evtp, "DataFolha_evtp"))
		End Get
		Set(value As DateTime)
			SetDateTime(GetField(Me.fields.DataFolha_evtp, "DataFolha_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field VersaoLayout_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property VersaoLayout_evtp As String
		Get
			Return GetString(GetField(Me.fields.VersaoLayout_evtp, "VersaoLayout_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.VersaoLayout_evtp, "VersaoLayout_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field CodResposta_evtp.
	''' </summary>
	
	' System.Int32
	' System.Int32
	Public Overridable Property CodResposta_evtp As Int32
		Get
			Return GetInteger(GetField(Me.fields.CodResposta_evtp, "CodResposta_evtp"))
		End Get
		Set(value As Int32)
			SetInteger(GetField(Me.fields.CodResposta_evtp, "CodResposta_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field DataInicio_evtp.
	''' </summary>
	
	' System.DateTime
	' System.DateTime
	Public Overridable Property DataInicio_evtp As DateTime
		Get
			Return GetDateTime(GetField(Me.fields.DataInicio_evtp, "DataInicio_evtp"))
		End Get
		Set(value As DateTime)
			SetDateTime(GetField(Me.fields.DataInicio_evtp, "DataInicio_evtp"), value)
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field DataTermino_evtp.
	''' </summary>
	
	' System.DateTime
	' System.DateTime
	Public Overridable Property DataTermino_evtp As DateTime
		Get
			Return GetDateTime(GetField(Me.fields.DataTermino_evtp, "DataTermino_evtp"))
		End Get
		Set(value As DateTime)
			SetDateTime(GetField(Me.fields.DataTermino_evtp, "DataTermino_evtp"), value)
		End Set
	End Property
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Gets or sets the value of the field ReciboManual_evtp.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property ReciboManual_evtp As String
		Get
			Return GetString(GetField(Me.fields.ReciboManual_evtp, "ReciboManual_evtp"))
		End Get
		Set(value As String)
			SetString(GetField(Me.fields.ReciboManual_evtp, "ReciboManual_evtp"), value)
		End Set
	End Property

#End Region	' Normal Properties

#Region "Convenience Method Properties"

#Region "Convenience Methods for returning values as Strings"

	''' <summary>
	''' Gets or sets the value of the Field CodEmp_evtp as a String.
	''' </summary>
	
	' System.Int16
	' System.Int16
	Public Overridable Property s_CodEmp_evtp As String
		Get
			' The NULL check runs before GetField. A NULL column therefore returns empty text and
			' never reaches the Short conversion.
			If Me.IsColumnNull("CodEmp_evtp") Then
				Return String.Empty
			Else
				Return GetShortAsString(GetField(Me.fields.CodEmp_evtp, "CodEmp_evtp"))
			End If
		End Get
		Set(value As String)
			' In Visual Basic, Nothing compares equal to String.Empty. Both "" and Nothing
			' therefore set the column to NULL, while " " does not and goes on to conversion.
			If String.Empty = value Then
				Me.SetColumnNull("CodEmp_evtp")
			Else
				' Any other text is converted and then assigned through the typed property. For
				' example, "12" stores 12, and the Short range of -32768 to 32767 applies.
				Me.CodEmp_evtp = SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field NumSeq_evtp as a String.
	''' </summary>
	
	' System.Int64
	' System.Int64
	Public Overridable Property s_NumSeq_evtp As String
		Get
			' Reading a NULL returns "". That is the same value that clears the column in the
			' setter, so writing back what was read keeps NULL as NULL.
			If Me.IsColumnNull("NumSeq_evtp") Then
				Return String.Empty
			Else
				Return GetLongAsString(GetField(Me.fields.NumSeq_evtp, "NumSeq_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumSeq_evtp")
			Else
				' The text must convert to a Long. For example, "3000000000" is accepted here,
				' although it would not fit an Int32 column.
				Me.NumSeq_evtp = SetLongAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field NumLote_evtp as a String.
	''' </summary>
	
	' System.Int64
	' System.Int64
	Public Overridable Property s_NumLote_evtp As String
		Get
			If Me.IsColumnNull("NumLote_evtp") Then
				Return String.Empty
			Else
				Return GetLongAsString(GetField(Me.fields.NumLote_evtp, "NumLote_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumLote_evtp")
			Else
				Me.NumLote_evtp = SetLongAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Gets or sets the value of the Field ChaveAcesso_evtp as a String.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property s_ChaveAcesso_evtp As String
		Get
			' For string columns, a NULL and a stored empty string both come back as "". This
			' property cannot tell them apart.
			If Me.IsColumnNull("ChaveAcesso_evtp") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.ChaveAcesso_evtp, "ChaveAcesso_evtp"))
			End If
		End Get
		Set(value As String)
			' Assigning "" never stores an empty string in this column. It always stores NULL
			' instead.
			If String.Empty = value Then
				Me.SetColumnNull("ChaveAcesso_evtp")
			Else
				' Non-empty text is written through ChaveAcesso_evtp, so it follows the same path
				' as a direct assignment to that property.
				Me.ChaveAcesso_evtp = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field CodTipo_evtp as a String.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property s_CodTipo_evtp As String
		Get
			If Me.IsColumnNull("CodTipo_evtp") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.CodTipo_evtp, "CodTipo_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodTipo_evtp")
			Else
				Me.CodTipo_evtp = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field Situacao_evtp as a String.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property s_Situacao_evtp As String
		Get
			' A status that is NULL returns "", whereas a stored 0 returns the text of 0. Callers
			' can use this difference to tell an unset status from a zero status.
			If Me.IsColumnNull("Situacao_evtp") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.Situacao_evtp, "Situacao_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Situacao_evtp")
			Else
				' The converted value is assigned to a Byte property, so it must lie between 0 and
				' 255. For example, "3" stores 3.
				Me.Situacao_evtp = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field GrupoEvento_evtp as a String.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property s_GrupoEvento_evtp As String
		Get
			If Me.IsColumnNull("GrupoEvento_evtp") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.GrupoEvento_evtp, "GrupoEvento_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("GrupoEvento_evtp")
			Else
				Me.GrupoEvento_evtp = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field TipoEnvio_evtp as a String.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property s_TipoEnvio_evtp As String
		Get
			If Me.IsColumnNull("TipoEnvio_evtp") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.TipoEnvio_evtp, "TipoEnvio_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoEnvio_evtp")
			Else
				Me.TipoEnvio_evtp = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field ReciboEntrega_evtp as a String.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property s_ReciboEntrega_evtp As String
		Get
			If Me.IsColumnNull("ReciboEntrega_evtp") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.ReciboEntrega_evtp, "ReciboEntrega_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ReciboEntrega_evtp")
			Else
				Me.ReciboEntrega_evtp = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field TipoAmbiente_evtp as a String.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property s_TipoAmbiente_evtp As String
		Get
			If Me.IsColumnNull("TipoAmbiente_evtp") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.TipoAmbiente_evtp, "TipoAmbiente_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("TipoAmbiente_evtp")
			Else
				Me.TipoAmbiente_evtp = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field ProcEmissao_evtp as a String.
	''' </summary>
	
	' System.Byte
	' System.Byte
	Public Overridable Property s_ProcEmissao_evtp As String
		Get
			If Me.IsColumnNull("ProcEmissao_evtp") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.ProcEmissao_evtp, "ProcEmissao_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ProcEmissao_evtp")
			Else
				Me.ProcEmissao_evtp = SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field VerProcEmissao_evtp as a String.
	''' </summary>
	
	' System.String
	' System.String
	Public Overridable Property s_VerProcEmissao_evtp As String
		Get
			If Me.IsColumnNull("VerProcEmissao_evtp") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.VerProcEmissao_evtp, "VerProcEmissao_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("VerProcEmissao_evtp")
			Else
				Me.VerProcEmissao_evtp = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Gets or sets the value of the Field CodResProc_evtp as a String.
	''' </summary>
	
	' System.Int32
	' System.Int32
	Public Overridable Property s_CodResProc_evtp As String
		Get
			' This is the only Int32 column that has a text property here. CodResposta_evtp and
			' NumCapRH_evtp are Int32 as well but have no text access.
			If Me.IsColumnNull("CodResProc_evtp") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.CodResProc_evtp, "CodResProc_evtp"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodResProc_evtp")
			Else
				' The text must convert to an Int32. Clearing the column still works by assigning
				' "" or Nothing.
				Me.CodResProc_evtp = SetIntegerAsString(value)
			End If
		End Set
	End Property


#End Region	' Convenience Methods for returning values as Strings

#End Region	' Convenience Methods

#End Region	' End of SQL Access Elements

End Class
