' Maps rows of the ItensCot_temp table onto the SqlClientEntity base class. The constructor puts
' the table name in QuerySource, and both load methods build SELECT text from it. They pass that
' text, with an optional ListDictionary of parameters, to the base LoadFromSql. Each typed
' property reads or writes one column: it gives a MyFields member and the column name to GetField,
' then converts through the base Get/Set method for its .NET type. The class is MustInherit and
' partial, so a derived class supplies the concrete entity and may override the key load and any
' property.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensCot_temp
	Inherits SqlClientEntity

    ''' <summary>
    ''' Both LoadAll and LoadByPrimaryKey read QuerySource when they build their SELECT text. A
    ''' derived constructor runs after this one, so if it reassigns QuerySource, both loads use the
    ''' new table.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "ItensCot_temp"
    End Sub

    ''' <summary>
    ''' Forwards straight to SqlClientEntity.AddNew and adds no work of its own. A further override
    ''' in a subclass that does not call MyBase.AddNew also loses the base behaviour.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

	''' <summary>
	''' Loads every row of the table. The SQL is just SELECT * FROM joined to QuerySource, giving
	''' SELECT * FROM ItensCot_temp, with no WHERE clause. The Boolean from LoadFromSql is returned
	''' unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The query has no placeholders, so Nothing is passed instead of an empty ListDictionary.
		Dim parameters As ListDictionary = Nothing
		
		' Unlike LoadByPrimaryKey, this query does not put the table name in square brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads by the five key values Empresa_temp, Insumo_temp, ItemPed_Temp, NumPedido_temp and
	''' Obra_temp; Cotacao_temp is not among them. The Int16 arguments limit Empresa_temp and
	''' ItemPed_Temp to -32768 through 32767. A caller holding 40000 in an Integer gets an
	''' OverflowException from CShort before this method runs.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_temp As Int16, ByVal Insumo_temp As String, ByVal ItemPed_Temp As Int16, ByVal NumPedido_temp As Int32, ByVal Obra_temp As String) As Boolean

		' ListDictionary keeps entries in insertion order, so anything built from it below sees
		' the five key values in the order of these Add calls.
		Dim parameters As ListDictionary = New ListDictionary()
		' Still empty when first appended to the SELECT text. The WHERE keyword is therefore
		' followed by nothing until the return statement adds the primary-key condition.
		Dim where As String = ""		
		parameters.Add(_ItensCot_temp.Parameters.Empresa_temp, Empresa_temp)
		parameters.Add(_ItensCot_temp.Parameters.Insumo_temp, Insumo_temp)
		parameters.Add(_ItensCot_temp.Parameters.ItemPed_Temp, ItemPed_Temp)
		parameters.Add(_ItensCot_temp.Parameters.NumPedido_temp, NumPedido_temp)
		parameters.Add(_ItensCot_temp.Parameters.Obra_temp, Obra_temp)
		' CriaDeclaracaoParametros turns the filled dictionary into text. That text starts sqlnew,
		' so it comes before the SELECT in the final command.
		Dim sqlnew As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' Because where is still the empty string here, this line adds only SELECT * FROM
		' [ItensCot_temp] WHERE to the prefix.
		sqlnew += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
		where = Me.GetWherePrimaryKey()		
        ' The condition from GetWherePrimaryKey is joined after WHERE only at this point. The
        ' final text is prefix, then SELECT * FROM [ItensCot_temp] WHERE, then the key condition.
        ' The same parameters dictionary is passed alongside it.
        Return MyBase.LoadFromSql(sqlnew + where, parameters, CommandTypeEnum.adCmdText)
	End Function

#Region "Private Fields"
	''' <summary>
	''' Every property getter and setter reads a member of this one instance. Its New initializer
	''' makes sure it exists before any property is touched; if it were Nothing, each property
	''' access would throw NullReferenceException.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
#End Region

#Region "ItensCot_temp Properties"

    ''' <summary>
    ''' A key column and one of the LoadByPrimaryKey arguments. Every property in this region
    ''' follows one pattern: GetField finds the column from the MyFields member and the literal
    ''' name, then the base method for the declared type converts it. Here that method is
    ''' GetShort/SetShort, for Int16.
    ''' </summary>
    Public Overridable Property Empresa_temp As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_temp, "Empresa_temp"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_temp, "Empresa_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key column, read and written through GetString/SetString like every String-typed property
    ''' in this class.
    ''' </summary>
    Public Overridable Property Obra_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_temp, "Obra_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_temp, "Obra_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Converted through GetInteger/SetInteger because it is Int32. Despite its name, it is not
    ''' part of the key used by LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property Cotacao_temp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cotacao_temp, "Cotacao_temp"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Cotacao_temp, "Cotacao_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key column, matched by the Insumo_temp argument of LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property Insumo_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Insumo_temp, "Insumo_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Insumo_temp, "Insumo_temp"), Value)
        End Set
    End Property

    Public Overridable Property Categ_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Categ_temp, "Categ_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Categ_temp, "Categ_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte holds only 0 through 255. Converting 300 with CByte raises OverflowException in the
    ''' caller, so SetByte is never reached.
    ''' </summary>
    Public Overridable Property Cotada_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Cotada_temp, "Cotada_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Cotada_temp, "Cotada_temp"), Value)
        End Set
    End Property

    Public Overridable Property Capins_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Capins_temp, "Capins_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Capins_temp, "Capins_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double stores binary fractions, so 0.1 + 0.2 is kept as 0.30000000000000004. Compare such
    ''' quantities with a tolerance, not exact equality.
    ''' </summary>
    Public Overridable Property Qtde_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_temp, "Qtde_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_temp, "Qtde_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from Qtde_temp; nothing in this class works out one from the other.
    ''' </summary>
    Public Overridable Property QtdeCot_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeCot_temp, "QtdeCot_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeCot_temp, "QtdeCot_temp"), Value)
        End Set
    End Property

    Public Overridable Property Estagio_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Estagio_temp, "Estagio_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Estagio_temp, "Estagio_temp"), Value)
        End Set
    End Property

    Public Overridable Property Confirmado_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Confirmado_temp, "Confirmado_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Confirmado_temp, "Confirmado_temp"), Value)
        End Set
    End Property

    Public Overridable Property QuemConf_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.QuemConf_temp, "QuemConf_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.QuemConf_temp, "QuemConf_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The value goes to SetDouble exactly as given; this class does no rounding.
    ''' </summary>
    Public Overridable Property Preco_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Preco_temp, "Preco_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Preco_temp, "Preco_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so assigning Nothing stores DateTime.MinValue rather than a
    ''' database null.
    ''' </summary>
    Public Overridable Property DataConf_temp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataConf_temp, "DataConf_temp"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataConf_temp, "DataConf_temp"), Value)
        End Set
    End Property

    Public Overridable Property OBS_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.OBS_temp, "OBS_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.OBS_temp, "OBS_temp"), Value)
        End Set
    End Property

    Public Overridable Property Data_temp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_temp, "Data_temp"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_temp, "Data_temp"), Value)
        End Set
    End Property

    Public Overridable Property DtEntrega_temp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtEntrega_temp, "DtEntrega_temp"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtEntrega_temp, "DtEntrega_temp"), Value)
        End Set
    End Property

    Public Overridable Property Estoque_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Estoque_temp, "Estoque_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Estoque_temp, "Estoque_temp"), Value)
        End Set
    End Property

    Public Overridable Property Unid_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Unid_temp, "Unid_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Unid_temp, "Unid_temp"), Value)
        End Set
    End Property

    Public Overridable Property ObraFisc_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraFisc_temp, "ObraFisc_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.ObraFisc_temp, "ObraFisc_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key column; its Int32 type matches the NumPedido_temp argument of LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumPedido_temp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPedido_temp, "NumPedido_temp"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumPedido_temp, "NumPedido_temp"), Value)
        End Set
    End Property

    Public Overridable Property PrecoOrc_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoOrc_temp, "PrecoOrc_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoOrc_temp, "PrecoOrc_temp"), Value)
        End Set
    End Property

    Public Overridable Property QuemAlt_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.QuemAlt_temp, "QuemAlt_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.QuemAlt_temp, "QuemAlt_temp"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_temp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_temp, "DataAlt_temp"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_temp, "DataAlt_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key column spelled with a capital T. The same spelling is used in the property, the
    ''' MyFields member, the column string and the key parameter, so keep all four in step when
    ''' renaming.
    ''' </summary>
    Public Overridable Property ItemPed_Temp As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.ItemPed_Temp, "ItemPed_Temp"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.ItemPed_Temp, "ItemPed_Temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A separate column from DtEntrega_temp; setting either one leaves the other unchanged.
    ''' </summary>
    Public Overridable Property DtEntregaOrig_temp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtEntregaOrig_temp, "DtEntregaOrig_temp"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtEntregaOrig_temp, "DtEntregaOrig_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A separate Byte column from Estoque_temp, with the same 0 to 255 range.
    ''' </summary>
    Public Overridable Property EstoqueOrig_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.EstoqueOrig_temp, "EstoqueOrig_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.EstoqueOrig_temp, "EstoqueOrig_temp"), Value)
        End Set
    End Property

    Public Overridable Property NumContServico_temp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumContServico_temp, "NumContServico_temp"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumContServico_temp, "NumContServico_temp"), Value)
        End Set
    End Property

    Public Overridable Property UsrDel_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrDel_temp, "UsrDel_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrDel_temp, "UsrDel_temp"), Value)
        End Set
    End Property

    Public Overridable Property DataDel_temp As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataDel_temp, "DataDel_temp"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataDel_temp, "DataDel_temp"), Value)
        End Set
    End Property

    Public Overridable Property Excluido_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Excluido_temp, "Excluido_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Excluido_temp, "Excluido_temp"), Value)
        End Set
    End Property

    Public Overridable Property CodDeprec_Temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodDeprec_Temp, "CodDeprec_Temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CodDeprec_Temp, "CodDeprec_Temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Anexos_temp and the next property, Anexo_temp, are two separate Byte columns whose names
    ''' differ by one letter. Each uses its own MyFields member and column string, so do not mix
    ''' them up when editing.
    ''' </summary>
    Public Overridable Property Anexos_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_temp, "Anexos_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_temp, "Anexos_temp"), Value)
        End Set
    End Property

    Public Overridable Property Anexo_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexo_temp, "Anexo_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexo_temp, "Anexo_temp"), Value)
        End Set
    End Property

    Public Overridable Property NumAditivo_Temp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAditivo_Temp, "NumAditivo_Temp"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumAditivo_Temp, "NumAditivo_Temp"), Value)
        End Set
    End Property

    Public Overridable Property Marca_Temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Marca_Temp, "Marca_Temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Marca_Temp, "Marca_Temp"), Value)
        End Set
    End Property

    Public Overridable Property Especificacao_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Especificacao_temp, "Especificacao_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Especificacao_temp, "Especificacao_temp"), Value)
        End Set
    End Property

    Public Overridable Property PercExtrapolado_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PercExtrapolado_temp, "PercExtrapolado_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PercExtrapolado_temp, "PercExtrapolado_temp"), Value)
        End Set
    End Property

    Public Overridable Property ValorExtrapolado_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorExtrapolado_temp, "ValorExtrapolado_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorExtrapolado_temp, "ValorExtrapolado_temp"), Value)
        End Set
    End Property

    Public Overridable Property JustificativaExt_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.JustificativaExt_temp, "JustificativaExt_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.JustificativaExt_temp, "JustificativaExt_temp"), Value)
        End Set
    End Property

    Public Overridable Property CategMovFin_temp As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CategMovFin_temp, "CategMovFin_temp"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CategMovFin_temp, "CategMovFin_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' IPI, ICMS and DifICMS each have a Porc and a Valor property. Each is its own Double column,
    ''' and no property here works out a value from its percentage.
    ''' </summary>
    Public Overridable Property PorcIPI_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcIPI_temp, "PorcIPI_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcIPI_temp, "PorcIPI_temp"), Value)
        End Set
    End Property

    Public Overridable Property ValorIPI_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorIPI_temp, "ValorIPI_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorIPI_temp, "ValorIPI_temp"), Value)
        End Set
    End Property

    Public Overridable Property PorcICMS_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcICMS_temp, "PorcICMS_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcICMS_temp, "PorcICMS_temp"), Value)
        End Set
    End Property

    Public Overridable Property ValorICMS_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorICMS_temp, "ValorICMS_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorICMS_temp, "ValorICMS_temp"), Value)
        End Set
    End Property

    Public Overridable Property PorcDifICMS_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcDifICMS_temp, "PorcDifICMS_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcDifICMS_temp, "PorcDifICMS_temp"), Value)
        End Set
    End Property

    Public Overridable Property ValorDifICMS_temp As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorDifICMS_temp, "ValorDifICMS_temp"))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorDifICMS_temp, "ValorDifICMS_temp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last column mapped. Adding a column needs a matching MyFields member and the same
    ''' pattern: GetField, then the typed Get/Set method, with the literal name string.
    ''' </summary>
    Public Overridable Property TipoFrete_temp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoFrete_temp, "TipoFrete_temp"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoFrete_temp, "TipoFrete_temp"), Value)
        End Set
    End Property

#End Region	

#Region "_ItensCot_temp Methods"

    ''' <summary>
    ''' Cache for ColumnNamesCOM; it stays Nothing until the first call.
    ''' </summary>
    Private mColumnNamesCOM As ItensCot_tempColumnNames
    ''' <summary>
    ''' Creates the ItensCot_tempColumnNames object on the first call. Every later call on the same
    ''' entity returns that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensCot_tempColumnNames
        If (mColumnNamesCOM Is Nothing) Then
            mColumnNamesCOM = New ItensCot_tempColumnNames
        End If
        Return mColumnNamesCOM
    End Function

#End Region

End Class
