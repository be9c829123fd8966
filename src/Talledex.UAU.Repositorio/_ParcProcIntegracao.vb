' Maps one row of the ParcProcIntegracao table onto typed properties, reading and writing each
' column through the value accessors inherited from SqlClientEntity. The constructor fixes
' QuerySource, which both loaders use as the table name: LoadAll fetches the whole table and
' LoadByPrimaryKey fetches by the four key columns. Typed properties read or write one column
' directly. The s_ properties wrap some of those columns as text, with an empty string standing
' for a database null, and pass non-empty text through the matching typed property.
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ParcProcIntegracao
    Inherits SqlClientEntity

    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' Both loaders read QuerySource to build their FROM clause, so changing this value
        ' retargets every query in the class.
        Me.QuerySource = "ParcProcIntegracao"
    End Sub

''' <summary>
''' Only delegates to the base; any set-up added after this call runs once the base AddNew has
''' returned.
''' </summary>
Public Overrides Sub AddNew()
            MyBase.AddNew()

        End Sub
		
		Public Function LoadAll() As Boolean
		
    		' Nothing is passed because the statement below has no placeholders to bind.
    		Dim parameters As ListDictionary = Nothing

    			
    		' The table name is concatenated without brackets here, unlike LoadByPrimaryKey, so it
    		' must be valid as an unquoted identifier; the Boolean returned is exactly what
    		' LoadFromSql reports.
    		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    		
		End Function

		''' <summary>
		''' The arguments arrive in a different order from the one used to fill the dictionary
		''' below, so callers must match the signature, not the insertion order.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(Empresa_Proc As Short, NumParc_Proc As Short, Num_Proc As Integer, Obra_Proc As String) As Boolean

		    Dim parameters As ListDictionary = New ListDictionary()
		    Dim whereParameters As String = String.Empty

 			 ' ListDictionary keeps insertion order, so the parameters are always presented as
 			 ' Empresa, Num, NumParc, Obra whatever the signature order; the keys come from this
 			 ' class's Parameters member.
 			 parameters.Add(_ParcProcIntegracao.Parameters.Empresa_Proc,Empresa_Proc)
			 parameters.Add(_ParcProcIntegracao.Parameters.Num_Proc,Num_Proc)
			 parameters.Add(_ParcProcIntegracao.Parameters.NumParc_Proc,NumParc_Proc)
			 parameters.Add(_ParcProcIntegracao.Parameters.Obra_Proc,Obra_Proc)

		    ' The command text begins with whatever CriaDeclaracaoParametros builds from the
		    ' dictionary, and the SELECT is appended after it, so both go to the server as one
		    ' text command.
		    Dim sqlFromWhere As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		    ' whereParameters is still empty at this point, so this text ends with "WHERE " and
		    ' the key condition is attached only in the return statement.
		    sqlFromWhere += "SELECT * FROM [" & Me.QuerySource  & "] WHERE " & whereParameters
		    ' GetWherePrimaryKey supplies the condition text, which is appended at the end, giving
		    ' "SELECT * FROM [ParcProcIntegracao] WHERE " followed by that condition.
		    whereParameters= Me.GetWherePrimaryKey()
  
    		Return MyBase.LoadFromSql(sqlFromWhere + whereParameters, parameters, CommandTypeEnum.adCmdText)
		    
		End Function

		Public Function ColumnNamesCOM() As ParcProcIntegracaoColumnNames
			' A Static local in an instance method is kept per object in VB, so each entity builds
			' its own ParcProcIntegracaoColumnNames on the first call and returns that same object
			' on every later call.
			Static columnNamesInstance As ParcProcIntegracaoColumnNames
			If columnNamesInstance Is Nothing Then
				columnNamesInstance = New ParcProcIntegracaoColumnNames()
			End If
			Return columnNamesInstance
		End Function
		
#Region "Properties" 
		''' <summary>
		''' Empresa_Proc, Num_Proc, Obra_Proc and NumParc_Proc are the four values LoadByPrimaryKey
		''' filters on; each typed property is a thin wrapper over the base accessor for its column
		''' type.
		''' </summary>
		Public Overridable Property Empresa_Proc As Short
			Get
				' The column is identified by the ColumnNames entry, so a renamed column needs
				' only that entry changed, not this getter.
				Return MyBase.GetShort(ColumnNames.Empresa_Proc)
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(ColumnNames.Empresa_Proc, Value)
			End Set
		End Property

		Public Overridable Property Num_Proc As Integer
			Get
				Return MyBase.GetInteger(ColumnNames.Num_Proc)
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(ColumnNames.Num_Proc, Value)
			End Set
		End Property

		Public Overridable Property Obra_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.Obra_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.Obra_Proc, Value)
			End Set
		End Property

		Public Overridable Property NumParc_Proc As Short
			Get
				Return MyBase.GetShort(ColumnNames.NumParc_Proc)
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(ColumnNames.NumParc_Proc, Value)
			End Set
		End Property

		''' <summary>
		''' DateTime columns go through GetDateTime and SetDateTime; their s_ wrappers below turn a
		''' null column into an empty string.
		''' </summary>
		Public Overridable Property DtVencParc_Proc As DateTime
			Get
				Return MyBase.GetDateTime(ColumnNames.DtVencParc_Proc)
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(ColumnNames.DtVencParc_Proc, Value)
			End Set
		End Property

		Public Overridable Property DtPagParc_Proc As DateTime
			Get
				Return MyBase.GetDateTime(ColumnNames.DtPagParc_Proc)
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(ColumnNames.DtPagParc_Proc, Value)
			End Set
		End Property

		''' <summary>
		''' Double columns use the base Double accessors; ValorParc_Proc, AcrescParc_Proc and
		''' DescParc_Proc also have s_ text wrappers further down.
		''' </summary>
		Public Overridable Property ValorParc_Proc As Double
			Get
				Return MyBase.GetDouble(ColumnNames.ValorParc_Proc)
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(ColumnNames.ValorParc_Proc, Value)
			End Set
		End Property

		''' <summary>
		''' Byte columns use GetByte and SetByte, so values assigned here must lie in 0 to 255.
		''' </summary>
		Public Overridable Property ProvParc_Proc As Byte
			Get
				Return MyBase.GetByte(ColumnNames.ProvParc_Proc)
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(ColumnNames.ProvParc_Proc, Value)
			End Set
		End Property

		Public Overridable Property ChqNome_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.ChqNome_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.ChqNome_Proc, Value)
			End Set
		End Property

		Public Overridable Property AcrescParc_Proc As Double
			Get
				Return MyBase.GetDouble(ColumnNames.AcrescParc_Proc)
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(ColumnNames.AcrescParc_Proc, Value)
			End Set
		End Property

		Public Overridable Property DescParc_Proc As Double
			Get
				Return MyBase.GetDouble(ColumnNames.DescParc_Proc)
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(ColumnNames.DescParc_Proc, Value)
			End Set
		End Property

		Public Overridable Property ObsPag_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.ObsPag_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.ObsPag_Proc, Value)
			End Set
		End Property

		Public Overridable Property ObsEntreg_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.ObsEntreg_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.ObsEntreg_Proc, Value)
			End Set
		End Property

		Public Overridable Property ObraFisc_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.ObraFisc_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.ObraFisc_Proc, Value)
			End Set
		End Property

		Public Overridable Property EndEntr_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.EndEntr_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.EndEntr_Proc, Value)
			End Set
		End Property

		Public Overridable Property EndPag_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.EndPag_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.EndPag_Proc, Value)
			End Set
		End Property

		Public Overridable Property HistLanc_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.HistLanc_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.HistLanc_Proc, Value)
			End Set
		End Property

		Public Overridable Property CategMovFin_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.CategMovFin_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.CategMovFin_Proc, Value)
			End Set
		End Property

		Public Overridable Property HistLancPago_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.HistLancPago_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.HistLancPago_Proc, Value)
			End Set
		End Property

		Public Overridable Property UsrConfDt_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.UsrConfDt_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.UsrConfDt_Proc, Value)
			End Set
		End Property

		Public Overridable Property UsrConfVl_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.UsrConfVl_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.UsrConfVl_Proc, Value)
			End Set
		End Property

		Public Overridable Property UsrConfQdade_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.UsrConfQdade_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.UsrConfQdade_Proc, Value)
			End Set
		End Property

		''' <summary>
		''' Integer columns use the Integer accessors; this one has no s_ text wrapper in the region
		''' below.
		''' </summary>
		Public Overridable Property Banco_Proc As Integer
			Get
				Return MyBase.GetInteger(ColumnNames.Banco_Proc)
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(ColumnNames.Banco_Proc, Value)
			End Set
		End Property

		Public Overridable Property Conta_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.Conta_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.Conta_Proc, Value)
			End Set
		End Property

		Public Overridable Property TipoChq_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.TipoChq_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.TipoChq_Proc, Value)
			End Set
		End Property

		Public Overridable Property EspecieDoc_proc As String
			Get
				Return MyBase.GetString(ColumnNames.EspecieDoc_proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.EspecieDoc_proc, Value)
			End Set
		End Property

		Public Overridable Property FormaPgto_proc As String
			Get
				Return MyBase.GetString(ColumnNames.FormaPgto_proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.FormaPgto_proc, Value)
			End Set
		End Property

		''' <summary>
		''' Byte column like ProvParc_Proc, with the same 0 to 255 range.
		''' </summary>
		Public Overridable Property TipoPgto_proc As Byte
			Get
				Return MyBase.GetByte(ColumnNames.TipoPgto_proc)
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(ColumnNames.TipoPgto_proc, Value)
			End Set
		End Property

		Public Overridable Property CodigoBarra_proc As String
			Get
				Return MyBase.GetString(ColumnNames.CodigoBarra_proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.CodigoBarra_proc, Value)
			End Set
		End Property

		Public Overridable Property ConvenioConta_Proc As String
			Get
				Return MyBase.GetString(ColumnNames.ConvenioConta_Proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.ConvenioConta_Proc, Value)
			End Set
		End Property

		''' <summary>
		''' Integer column read and written through the same base Integer accessors as Num_Proc and
		''' Banco_Proc.
		''' </summary>
		Public Overridable Property CodPesNovoBeneficiario_proc As Integer
			Get
				Return MyBase.GetInteger(ColumnNames.CodPesNovoBeneficiario_proc)
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(ColumnNames.CodPesNovoBeneficiario_proc, Value)
			End Set
		End Property

		Public Overridable Property PixCopiaCola_proc As String
			Get
				Return MyBase.GetString(ColumnNames.PixCopiaCola_proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.PixCopiaCola_proc, Value)
			End Set
		End Property

		Public Overridable Property PixTxid_proc As String
			Get
				Return MyBase.GetString(ColumnNames.PixTxid_proc)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.PixTxid_proc, Value)
			End Set
		End Property


		''' <summary>
		''' Each s_ property pairs a null check in the getter with an empty-string check in the
		''' setter, so null and "" map to each other in both directions.
		''' </summary>
		Public Overridable Property s_Empresa_Proc As String
			Get
				' The null test comes first so a null column yields "" instead of being handed to
				' the conversion helper.
				If Me.IsColumnNull(ColumnNames.Empresa_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(ColumnNames.Empresa_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				' VB's = on strings treats Nothing as equal to "", so assigning either Nothing or
				' "" sets the column to null.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Empresa_Proc)
				Else
					' Non-empty text is converted by SetShortAsString and the Short result is
					' assigned through Empresa_Proc, so it is stored by the same SetShort call as
					' a direct assignment.
					Me.Empresa_Proc = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Num_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(ColumnNames.Num_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Num_Proc)
				Else
					' Same pattern with Integer conversion; for example "15" is converted and then
					' stored through Num_Proc and SetInteger.
					Me.Num_Proc = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obra_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_Proc) Then
					Return String.Empty
				Else
					' For string columns the text is kept as text, but an empty value is still
					' stored as null rather than as an empty string.
					Return MyBase.GetStringAsString(ColumnNames.Obra_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Obra_Proc)
				Else
					' Non-empty text goes through SetStringAsString and then the Obra_Proc setter,
					' so it reaches the column by the same route as direct assignment.
					Me.Obra_Proc = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumParc_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.NumParc_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(ColumnNames.NumParc_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumParc_Proc)
				Else
					' Same Short route as s_Empresa_Proc, ending in SetShort on the NumParc_Proc
					' column.
					Me.NumParc_Proc = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DtVencParc_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.DtVencParc_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(ColumnNames.DtVencParc_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DtVencParc_Proc)
				Else
					' The text is converted by SetDateTimeAsString before the typed setter sees
					' it, so the accepted date formats are those that helper accepts.
					Me.DtVencParc_Proc = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DtPagParc_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.DtPagParc_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(ColumnNames.DtPagParc_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DtPagParc_Proc)
				Else
					' Assigning "" here nulls DtPagParc_Proc; any other text becomes a DateTime
					' through the same helper as s_DtVencParc_Proc.
					Me.DtPagParc_Proc = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ValorParc_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.ValorParc_Proc) Then
					Return String.Empty
				Else
					' GetDoubleAsString produces the text form of the stored Double only when the
					' column is not null.
					Return MyBase.GetDoubleAsString(ColumnNames.ValorParc_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ValorParc_Proc)
				Else
					' The Double produced by SetDoubleAsString is assigned through ValorParc_Proc,
					' ending in SetDouble.
					Me.ValorParc_Proc = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ProvParc_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.ProvParc_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(ColumnNames.ProvParc_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ProvParc_Proc)
				Else
					' The converted Byte is stored through ProvParc_Proc and SetByte, so it must
					' lie in 0 to 255.
					Me.ProvParc_Proc = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_ChqNome_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.ChqNome_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(ColumnNames.ChqNome_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ChqNome_Proc)
				Else
					' Same text route as s_Obra_Proc, with "" or Nothing setting ChqNome_Proc to
					' null.
					Me.ChqNome_Proc = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_AcrescParc_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.AcrescParc_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.AcrescParc_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.AcrescParc_Proc)
				Else
					' Same Double route as s_ValorParc_Proc, ending in the AcrescParc_Proc setter.
					Me.AcrescParc_Proc = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DescParc_Proc As String
			Get
				If Me.IsColumnNull(ColumnNames.DescParc_Proc) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(ColumnNames.DescParc_Proc)
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DescParc_Proc)
				Else
					' Same Double route, ending in the DescParc_Proc setter; a null column reads
					' back as "".
					Me.DescParc_Proc = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property


#End Region  
  
End Class
