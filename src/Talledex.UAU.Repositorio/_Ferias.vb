' Maps rows of the Ferias query source onto a must-inherit entity built on SqlClientEntity, with
' one typed property per column. The constructor fixes QuerySource, and both loaders splice that
' name into their SQL text. LoadAll reads every row. LoadByPrimaryKey binds three key values as
' parameters and appends the base class's primary-key condition. Every property reaches its column
' the same way: it hands its slot in the shared fields object, plus the column name, to GetField,
' then passes the result to the base getter or setter for its type. The class keeps no column
' values of its own, so all reads and writes go through base members.
Imports System.Collections.Specialized

Partial Public MustInherit Class _Ferias
	Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Shared by every property below. Each passes its own member of this object, such as
    ''' fields.Obra_Fer, together with the matching column name to GetField, so one MyFields
    ''' instance per entity serves all columns.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Sets the source name before any load can run. LoadAll and LoadByPrimaryKey both read
    ''' QuerySource, so with the value "Ferias" LoadAll sends "SELECT * FROM Ferias".
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "Ferias"
    End Sub

    ''' <summary>
    ''' Overridable hook that only defers to the base AddNew. A subclass overriding it should still
    ''' call MyBase.AddNew so the base behaviour still runs.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

	
    ''' <summary>
    ''' Loads every row of the source as plain command text with no parameters (Nothing is passed
    ''' for them); the Boolean is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' The text is built by concatenation, so QuerySource must hold a name that is valid SQL
        ' exactly as it stands.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

	''' <summary>
	''' Finds one row by its three key columns. The argument types match the key properties below
	''' (DateTime, Integer, Short), so a caller holding a larger number for NumFer_Fer must bring it
	''' into Short range (-32768 to 32767) first. The method is Overridable so a subclass can change
	''' the lookup.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(
	    ByVal DataAnoAq_Fer As DateTime, ByVal NumCapRH_Fer As Integer, ByVal NumFer_Fer As Short) As Boolean

		' Key values travel as parameters rather than inside the SQL text. The same dictionary is
		' both turned into the leading declaration text and handed to LoadFromSql, so both uses
		' see identical keys and values.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
        ' For example, a call with NumCapRH_Fer 15 and NumFer_Fer 2 leaves three entries: the
        ' date, 15 and 2, each under its name from _Ferias.Parameters. ListDictionary.Add throws
        ' ArgumentException on a repeated key, so the three names must differ.
        parameters.Add(_Ferias.Parameters.DataAnoAq_Fer, DataAnoAq_Fer)
        parameters.Add(_Ferias.Parameters.NumCapRH_Fer, NumCapRH_Fer)
        parameters.Add(_Ferias.Parameters.NumFer_Fer, NumFer_Fer)

        ' The text built from the parameter dictionary is placed first, ahead of the SELECT
        ' statement.
        Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty at this point, so this line ends with "WHERE " and the
		' condition text is supplied only in the final call.
		sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The key condition comes from the base class, which decides its wording; it is appended
        ' directly after "WHERE " in the return below.
        wherePrimaryKey = MyBase.GetWherePrimaryKey

        ' Final text is the declaration, then "SELECT * FROM [Ferias] WHERE ", then the base
        ' condition. It is sent with the same three parameters, and the result is LoadFromSql's
        ' Boolean.
        Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

#Region "ColumnNames"
		''' <summary>
		''' Hands out the column-name helper for this object, creating it on first use.
		''' </summary>
		Public Function ColumnNamesCOM() As FeriasColumnNames
			' A Static local in an instance method lives per object. Each _Ferias instance
			' therefore builds its own FeriasColumnNames once and returns that same one on every
			' later call.
			Static mInstance As FeriasColumnNames
			If mInstance Is Nothing Then
				mInstance = New FeriasColumnNames()
			End If
			Return mInstance
		End Function

#End Region	

    ''' <summary>
    ''' Read and written through GetShort/SetShort, so values stay within Short range. The same
    ''' GetField(slot, name) pattern repeats in every property below; only the slot, the column name
    ''' and the typed accessor change.
    ''' </summary>
    Public Overridable Property Empresa_Fer As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_Fer, "Empresa_Fer"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_Fer, "Empresa_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns use GetString/SetString; ObraProc_Fer, UsrCad_Fer and CAP_Fer follow the same
    ''' form.
    ''' </summary>
    Public Overridable Property Obra_Fer As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_Fer, "Obra_Fer"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_Fer, "Obra_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns (DataInicio_Fer, DataTermino_Fer, DataPgto_Fer, DataCad_Fer and
    ''' DataAnoAq_Fer) all go through GetDateTime/SetDateTime.
    ''' </summary>
    Public Overridable Property DataInicio_Fer As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_Fer, "DataInicio_Fer"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_Fer, "DataInicio_Fer"), Value)
        End Set
    End Property

    Public Overridable Property DataTermino_Fer As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataTermino_Fer, "DataTermino_Fer"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataTermino_Fer, "DataTermino_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The numeric columns from here on are Double through GetDouble/SetDouble. Sums of them carry
    ''' binary floating-point rounding, for example 0.1 + 0.2 gives 0.30000000000000004, so compare
    ''' totals with a tolerance.
    ''' </summary>
    Public Overridable Property Valor_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Fer, "Valor_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Fer, "Valor_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValAbono_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAbono_Fer, "ValAbono_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValAbono_Fer, "ValAbono_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValAbonoParc_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAbonoParc_Fer, "ValAbonoParc_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValAbonoParc_Fer, "ValAbonoParc_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValIrrf_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIrrf_Fer, "ValIrrf_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValIrrf_Fer, "ValIrrf_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValInss_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValInss_Fer, "ValInss_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValInss_Fer, "ValInss_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValAdiantamento_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAdiantamento_Fer, "ValAdiantamento_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValAdiantamento_Fer, "ValAdiantamento_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValAdiantDecTer_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAdiantDecTer_Fer, "ValAdiantDecTer_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValAdiantDecTer_Fer, "ValAdiantDecTer_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValAdicional_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAdicional_Fer, "ValAdicional_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValAdicional_Fer, "ValAdicional_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValSalBase_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValSalBase_Fer, "ValSalBase_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValSalBase_Fer, "ValSalBase_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' PorcIrrf_Fer and PorcInss_Fer pass through unchanged; nothing here scales or range-checks
    ''' them before SetDouble.
    ''' </summary>
    Public Overridable Property PorcIrrf_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcIrrf_Fer, "PorcIrrf_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcIrrf_Fer, "PorcIrrf_Fer"), Value)
        End Set
    End Property

    Public Overridable Property PorcInss_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcInss_Fer, "PorcInss_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcInss_Fer, "PorcInss_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Day counts are typed Double rather than Integer, so fractional values such as 1.5 are
    ''' accepted and stored as given.
    ''' </summary>
    Public Overridable Property QtdeDias_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeDias_Fer, "QtdeDias_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeDias_Fer, "QtdeDias_Fer"), Value)
        End Set
    End Property

    Public Overridable Property QtdeFaltas_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeFaltas_Fer, "QtdeFaltas_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeFaltas_Fer, "QtdeFaltas_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns use GetBoolean/SetBoolean. The same applies to MediaHoraExtra_Fer,
    ''' Coletiva_Fer, DescVerbaFixa_Fer, CalcDsrHxAdicNot_Fer, CalcSobPerAquisitivo_Fer,
    ''' LicencaRemunerada_Fer and AbonoAntesDepois_Fer.
    ''' </summary>
    Public Overridable Property FeriasDefinit_Fer As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.FeriasDefinit_Fer, "FeriasDefinit_Fer"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.FeriasDefinit_Fer, "FeriasDefinit_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValTotalDesc_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotalDesc_Fer, "ValTotalDesc_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotalDesc_Fer, "ValTotalDesc_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValAssiduidade_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAssiduidade_Fer, "ValAssiduidade_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValAssiduidade_Fer, "ValAssiduidade_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValFerDobro_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValFerDobro_Fer, "ValFerDobro_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValFerDobro_Fer, "ValFerDobro_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValAbonoDobro_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAbonoDobro_Fer, "ValAbonoDobro_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValAbonoDobro_Fer, "ValAbonoDobro_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValMedias_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValMedias_Fer, "ValMedias_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValMedias_Fer, "ValMedias_Fer"), Value)
        End Set
    End Property

    Public Overridable Property QtdeDiasCol_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeDiasCol_Fer, "QtdeDiasCol_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeDiasCol_Fer, "QtdeDiasCol_Fer"), Value)
        End Set
    End Property

    Public Overridable Property MediaHoraExtra_Fer As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.MediaHoraExtra_Fer, "MediaHoraExtra_Fer"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.MediaHoraExtra_Fer, "MediaHoraExtra_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValGratificacao_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValGratificacao_Fer, "ValGratificacao_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValGratificacao_Fer, "ValGratificacao_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValLicencaRemun_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValLicencaRemun_Fer, "ValLicencaRemun_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValLicencaRemun_Fer, "ValLicencaRemun_Fer"), Value)
        End Set
    End Property

    Public Overridable Property DataPgto_Fer As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataPgto_Fer, "DataPgto_Fer"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataPgto_Fer, "DataPgto_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Set only by callers; nothing in this class fills in UsrCad_Fer or DataCad_Fer on its own.
    ''' </summary>
    Public Overridable Property UsrCad_Fer As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_Fer, "UsrCad_Fer"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_Fer, "UsrCad_Fer"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_Fer As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Fer, "DataCad_Fer"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Fer, "DataCad_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' First of the three key columns. Together with NumCapRH_Fer and DataAnoAq_Fer it forms the
    ''' values LoadByPrimaryKey binds, and the parameter types there match these property types.
    ''' </summary>
    Public Overridable Property NumFer_Fer As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumFer_Fer, "NumFer_Fer"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumFer_Fer, "NumFer_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second key column; Integer here, as in LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumCapRH_Fer As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_Fer, "NumCapRH_Fer"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_Fer, "NumCapRH_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Third key column; a DateTime, as in LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property DataAnoAq_Fer As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAnoAq_Fer, "DataAnoAq_Fer"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAnoAq_Fer, "DataAnoAq_Fer"), Value)
        End Set
    End Property

    Public Overridable Property Coletiva_Fer As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Coletiva_Fer, "Coletiva_Fer"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Coletiva_Fer, "Coletiva_Fer"), Value)
        End Set
    End Property

    Public Overridable Property NumProc_Fer As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_Fer, "NumProc_Fer"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_Fer, "NumProc_Fer"), Value)
        End Set
    End Property

    Public Overridable Property DescVerbaFixa_Fer As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DescVerbaFixa_Fer, "DescVerbaFixa_Fer"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.DescVerbaFixa_Fer, "DescVerbaFixa_Fer"), Value)
        End Set
    End Property

    Public Overridable Property CalcDsrHxAdicNot_Fer As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CalcDsrHxAdicNot_Fer, "CalcDsrHxAdicNot_Fer"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.CalcDsrHxAdicNot_Fer, "CalcDsrHxAdicNot_Fer"), Value)
        End Set
    End Property

    Public Overridable Property CalcSobPerAquisitivo_Fer As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CalcSobPerAquisitivo_Fer, "CalcSobPerAquisitivo_Fer"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.CalcSobPerAquisitivo_Fer, "CalcSobPerAquisitivo_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short like Empresa_Fer, so both accept the same range of values.
    ''' </summary>
    Public Overridable Property EmpresaProc_Fer As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaProc_Fer, "EmpresaProc_Fer"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaProc_Fer, "EmpresaProc_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ObraProc_Fer As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc_Fer, "ObraProc_Fer"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObraProc_Fer, "ObraProc_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another Double column read and written without rounding; any rounding to cents must happen
    ''' in the caller.
    ''' </summary>
    Public Overridable Property ValTribFgtsD_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTribFgtsD_Fer, "ValTribFgtsD_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValTribFgtsD_Fer, "ValTribFgtsD_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValFgtsD_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValFgtsD_Fer, "ValFgtsD_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValFgtsD_Fer, "ValFgtsD_Fer"), Value)
        End Set
    End Property

    Public Overridable Property LicencaRemunerada_Fer As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.LicencaRemunerada_Fer, "LicencaRemunerada_Fer"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.LicencaRemunerada_Fer, "LicencaRemunerada_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nothing here trims or checks the length of the value before SetString.
    ''' </summary>
    Public Overridable Property CAP_Fer As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CAP_Fer, "CAP_Fer"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CAP_Fer, "CAP_Fer"), Value)
        End Set
    End Property

    Public Overridable Property ValTribIrrf_Fer As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTribIrrf_Fer, "ValTribIrrf_Fer"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValTribIrrf_Fer, "ValTribIrrf_Fer"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last column of the entity. A new column needs a matching member in MyFields plus a property
    ''' in this same form, because GetField receives both the slot and the name.
    ''' </summary>
    Public Overridable Property AbonoAntesDepois_Fer As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AbonoAntesDepois_Fer, "AbonoAntesDepois_Fer"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AbonoAntesDepois_Fer, "AbonoAntesDepois_Fer"), Value)
        End Set
    End Property


End Class
