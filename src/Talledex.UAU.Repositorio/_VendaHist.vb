' Maps the VendaHist query source onto a typed entity built on SqlClientEntity. The constructor
' fixes the source name. The two load methods build SELECT text and pass it, with an optional
' ListDictionary of parameters, to the base LoadFromSql. Each property reads or writes one column
' through the base class's typed Get/Set helpers. Every property access sends GetField a member of
' the shared fields object plus a name string, so those two must stay in step with the property.
' ColumnNamesCOM hands out one cached VendaHistColumnNames per entity instance.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

    ''' <summary>
    ''' Shared by every property below: each accessor passes its own member of this object to
    ''' GetField, together with a string that repeats the property name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Both load methods read QuerySource as the table name. A derived class's parameterless
    ''' constructor reaches this line through the implicit MyBase.New call before its own code runs.
    ''' </summary>
    Public Sub New()
        QuerySource = "VendaHist"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew, so the behaviour of adding a row is entirely the base
    ''' class's; derived overrides should keep the MyBase call.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Fetches every row of the source, since the text has no WHERE clause and no placeholders.
    ''' With the constructor's value the command is SELECT * FROM VendaHist. The Boolean result is
    ''' whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Left as Nothing because the statement carries no parameters to declare or bind.
        Dim parameters As ListDictionary = Nothing

        ' Unlike LoadByPrimaryKey, the table name is not wrapped in square brackets here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the VendaHist row matching four key values. The values go into a ListDictionary, whose
    ''' enumeration keeps insertion order. So the order below (Empresa, Obra, NumVend, Num), not the
    ''' order of the arguments in the signature, is the order CriaDeclaracaoParametros and
    ''' LoadFromSql see when they walk the dictionary.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vhist As Int16, ByVal NumVend_vhist As Int32, ByVal Num_vhist As Int32, ByVal Obra_vhist As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        ' Still empty when the SELECT text is concatenated. The real key predicate is fetched
        ' afterwards and appended only in the LoadFromSql call.
        Dim wherePrimaryKey As String = ""
        ' Keys come from _VendaHist.Parameters. ListDictionary.Add raises ArgumentException if the
        ' same key is added twice, so each key column may appear only once here.
        parameters.Add(_VendaHist.Parameters.Empresa_vhist, Empresa_vhist)

        ' The only String key. ListDictionary accepts a Nothing value, so a Nothing Obra_vhist is
        ' still added as an entry rather than rejected here.
        parameters.Add(_VendaHist.Parameters.Obra_vhist, Obra_vhist)

        parameters.Add(_VendaHist.Parameters.NumVend_vhist, NumVend_vhist)

        parameters.Add(_VendaHist.Parameters.Num_vhist, Num_vhist)

        ' The string built from the filled dictionary becomes the start of the command text,
        ' placed ahead of the SELECT; the dictionary must be complete before this call.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' Because wherePrimaryKey is still empty, sql ends in the bare text WHERE followed by a
        ' space, e.g. prefix + "SELECT * FROM [VendaHist] WHERE ".
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' Order matters here. If this assignment were moved above the concatenation while the
        ' append below stayed, the predicate would appear twice in the final text.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' Final command is declaration prefix + SELECT … WHERE + key predicate, run as adCmdText
        ' with the four parameters. The Boolean comes straight from LoadFromSql.
        Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' Cache for ColumnNamesCOM; stays Nothing until the first call on this entity.
    ''' </summary>
    Private avk As VendaHistColumnNames
    ''' <summary>
    ''' Creates VendaHistColumnNames on the first call, then returns that same instance on every
    ''' later call of this entity, so callers share one object.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendaHistColumnNames
        If avk Is Nothing Then
            avk = New VendaHistColumnNames()
        End If
        Return avk
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' First of the four key columns taken by LoadByPrimaryKey. Int16 columns use the
    ''' GetShort/SetShort pair. All properties are Overridable, so a derived class can replace the
    ''' mapping of any single column without touching the others.
    ''' </summary>
    Public Overridable Property Empresa_vhist As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vhist, "Empresa_vhist"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vhist, "Empresa_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The only String among the key columns; strings go through GetString/SetString. Renaming
    ''' means changing the property, the fields member and the literal together.
    ''' </summary>
    Public Overridable Property Obra_vhist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vhist, "Obra_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_vhist, "Obra_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Key column passed to LoadByPrimaryKey as NumVend_vhist. Int32 columns go through
    ''' GetInteger/SetInteger, whatever the column's meaning.
    ''' </summary>
    Public Overridable Property NumVend_vhist As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vhist, "NumVend_vhist"))
        End Get

        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vhist, "NumVend_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Last of the four key columns; with Empresa_vhist, Obra_vhist and NumVend_vhist it forms the
    ''' set LoadByPrimaryKey puts in its parameters.
    ''' </summary>
    Public Overridable Property Num_vhist As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_vhist, "Num_vhist"))
        End Get

        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_vhist, "Num_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' From here on, no column is an argument of LoadByPrimaryKey. The Get/Set pair used by each
    ''' property follows its .NET type, not its name.
    ''' </summary>
    Public Overridable Property UsrCad_vhist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vhist, "UsrCad_vhist"))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_vhist, "UsrCad_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns use GetDateTime/SetDateTime; the same pair serves every other DateTime
    ''' property in this file.
    ''' </summary>
    Public Overridable Property DataCad_vhist As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vhist, "DataCad_vhist"))
        End Get

        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vhist, "DataCad_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns use GetByte/SetByte. The setter accepts only Byte, so callers holding a wider
    ''' integer must convert first, and VB raises OverflowException for anything outside 0 to 255.
    ''' </summary>
    Public Overridable Property TipoMnt_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoMnt_vhist, "TipoMnt_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoMnt_vhist, "TipoMnt_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 like the key columns NumVend_vhist and Num_vhist, yet LoadByPrimaryKey never filters
    ''' on it.
    ''' </summary>
    Public Overridable Property NumNovaVend_vhist As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNovaVend_vhist, "NumNovaVend_vhist"))
        End Get

        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumNovaVend_vhist, "NumNovaVend_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns use GetDouble/SetDouble; the values are binary floating point, so sums of
    ''' several Double properties can show rounding in the last digits.
    ''' </summary>
    Public Overridable Property Juros_vhist As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Juros_vhist, "Juros_vhist"))
        End Get

        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Juros_vhist, "Juros_vhist"), value)
        End Set
    End Property

    Public Overridable Property Multa_vhist As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Multa_vhist, "Multa_vhist"))
        End Get

        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Multa_vhist, "Multa_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Another Int16 column read through GetShort; SetShort receives the value already typed, so no
    ''' conversion happens in this class.
    ''' </summary>
    Public Overridable Property CarenciaAtraso_vhist As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtraso_vhist, "CarenciaAtraso_vhist"))
        End Get

        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.CarenciaAtraso_vhist, "CarenciaAtraso_vhist"), value)
        End Set
    End Property

    Public Overridable Property RetroagirIdx_vhist As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.RetroagirIdx_vhist, "RetroagirIdx_vhist"))
        End Get

        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.RetroagirIdx_vhist, "RetroagirIdx_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same DateTime pair as DataCad_vhist; the getter returns whatever the base GetDateTime yields
    ''' for the field.
    ''' </summary>
    Public Overridable Property DataBaseResiduo_vhist As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataBaseResiduo_vhist, "DataBaseResiduo_vhist"))
        End Get

        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataBaseResiduo_vhist, "DataBaseResiduo_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column; like TipoMnt_vhist it shares the GetByte/SetByte path and the 0 to 255 range of
    ''' the property type.
    ''' </summary>
    Public Overridable Property JurContrato_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.JurContrato_vhist, "JurContrato_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.JurContrato_vhist, "JurContrato_vhist"), value)
        End Set
    End Property

    Public Overridable Property GerarResiduo_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.GerarResiduo_vhist, "GerarResiduo_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.GerarResiduo_vhist, "GerarResiduo_vhist"), value)
        End Set
    End Property

    Public Overridable Property ReajusteAnual_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ReajusteAnual_vhist, "ReajusteAnual_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ReajusteAnual_vhist, "ReajusteAnual_vhist"), value)
        End Set
    End Property

    Public Overridable Property CorrecaoProRata_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CorrecaoProRata_vhist, "CorrecaoProRata_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CorrecaoProRata_vhist, "CorrecaoProRata_vhist"), value)
        End Set
    End Property

    Public Overridable Property CorrecaoAtr_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CorrecaoAtr_vhist, "CorrecaoAtr_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CorrecaoAtr_vhist, "CorrecaoAtr_vhist"), value)
        End Set
    End Property

    Public Overridable Property AniversarioContr_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AniversarioContr_vhist, "AniversarioContr_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AniversarioContr_vhist, "AniversarioContr_vhist"), value)
        End Set
    End Property

    Public Overridable Property PlanoIndexador_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.PlanoIndexador_vhist, "PlanoIndexador_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.PlanoIndexador_vhist, "PlanoIndexador_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 like CarenciaAtraso_vhist; both are fetched by separate GetField calls with their own
    ''' fields member and name.
    ''' </summary>
    Public Overridable Property CarenciaAtrasoCorrecao_vhist As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_vhist, "CarenciaAtrasoCorrecao_vhist"))
        End Get

        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.CarenciaAtrasoCorrecao_vhist, "CarenciaAtrasoCorrecao_vhist"), value)
        End Set
    End Property

    Public Overridable Property AntecipaCorrecao_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AntecipaCorrecao_vhist, "AntecipaCorrecao_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AntecipaCorrecao_vhist, "AntecipaCorrecao_vhist"), value)
        End Set
    End Property

    Public Overridable Property CobrarJurosRecPosChave_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarJurosRecPosChave_vhist, "CobrarJurosRecPosChave_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarJurosRecPosChave_vhist, "CobrarJurosRecPosChave_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column read through the same GetDateTime path as the other dates in this class.
    ''' </summary>
    Public Overridable Property DataMnt_vhist As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataMnt_vhist, "DataMnt_vhist"))
        End Get

        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataMnt_vhist, "DataMnt_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column that is not part of the key, unlike Obra_vhist, so LoadByPrimaryKey never
    ''' filters on it.
    ''' </summary>
    Public Overridable Property ObraFiscal_vhist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraFiscal_vhist, "ObraFiscal_vhist"))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraFiscal_vhist, "ObraFiscal_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns use GetBoolean/SetBoolean; MultaFracionada_vhist and
    ''' AntecipaJurosLinear_vhist are the only two properties of that type here.
    ''' </summary>
    Public Overridable Property MultaFracionada_vhist As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.MultaFracionada_vhist, "MultaFracionada_vhist"))
        End Get

        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.MultaFracionada_vhist, "MultaFracionada_vhist"), value)
        End Set
    End Property

    Public Overridable Property AntecipaJurosLinear_vhist As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AntecipaJurosLinear_vhist, "AntecipaJurosLinear_vhist"))
        End Get

        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AntecipaJurosLinear_vhist, "AntecipaJurosLinear_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 column; values above 32767 cannot be assigned, since the property type itself limits
    ''' the range.
    ''' </summary>
    Public Overridable Property PeriodoMesReajuste_vhist As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.PeriodoMesReajuste_vhist, "PeriodoMesReajuste_vhist"))
        End Get

        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.PeriodoMesReajuste_vhist, "PeriodoMesReajuste_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column outside the key; read and written through the same GetInteger/SetInteger pair
    ''' as the key numbers.
    ''' </summary>
    Public Overridable Property Contrato_vhist As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_vhist, "Contrato_vhist"))
        End Get

        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_vhist, "Contrato_vhist"), value)
        End Set
    End Property

    Public Overridable Property Vendedor_vhist As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Vendedor_vhist, "Vendedor_vhist"))
        End Get

        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Vendedor_vhist, "Vendedor_vhist"), value)
        End Set
    End Property

    Public Overridable Property Cliente_vhist As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Cliente_vhist, "Cliente_vhist"))
        End Get

        Set(ByVal value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Cliente_vhist, "Cliente_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column; like Juros_vhist and Multa_vhist it is read through GetDouble on its own
    ''' fields member.
    ''' </summary>
    Public Overridable Property ValorTot_vhist As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTot_vhist, "ValorTot_vhist"))
        End Get

        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTot_vhist, "ValorTot_vhist"), value)
        End Set
    End Property

    Public Overridable Property ValDesconto_vhist As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_vhist, "ValDesconto_vhist"))
        End Get

        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_vhist, "ValDesconto_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column handled exactly like UsrCad_vhist, through GetString/SetString with its own
    ''' name literal.
    ''' </summary>
    Public Overridable Property UsrCadVen_vhist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCadVen_vhist, "UsrCadVen_vhist"))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCadVen_vhist, "UsrCadVen_vhist"), value)
        End Set
    End Property

    Public Overridable Property UsrStatus_vhist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrStatus_vhist, "UsrStatus_vhist"))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrStatus_vhist, "UsrStatus_vhist"), value)
        End Set
    End Property

    Public Overridable Property IntExt_vhist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.IntExt_vhist, "IntExt_vhist"))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.IntExt_vhist, "IntExt_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column with the same conversion path as DataCad_vhist and DataMnt_vhist.
    ''' </summary>
    Public Overridable Property DataVen_vhist As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVen_vhist, "DataVen_vhist"))
        End Get

        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVen_vhist, "DataVen_vhist"), value)
        End Set
    End Property

    Public Overridable Property StatusVen_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.StatusVen_vhist, "StatusVen_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.StatusVen_vhist, "StatusVen_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column mapped like ValDesconto_vhist; each keeps its own fields member and name
    ''' string.
    ''' </summary>
    Public Overridable Property ValAcrescimo_vhist As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValAcrescimo_vhist, "ValAcrescimo_vhist"))
        End Get

        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValAcrescimo_vhist, "ValAcrescimo_vhist"), value)
        End Set
    End Property

    Public Overridable Property Adiantamento_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Adiantamento_vhist, "Adiantamento_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Adiantamento_vhist, "Adiantamento_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column; StatusCobranca_vhist below follows the same pattern with a separate fields
    ''' member.
    ''' </summary>
    Public Overridable Property StatusEscritura_vhist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.StatusEscritura_vhist, "StatusEscritura_vhist"))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.StatusEscritura_vhist, "StatusEscritura_vhist"), value)
        End Set
    End Property

    Public Overridable Property StatusCobranca_vhist As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.StatusCobranca_vhist, "StatusCobranca_vhist"))
        End Get

        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.StatusCobranca_vhist, "StatusCobranca_vhist"), value)
        End Set
    End Property

    Public Overridable Property ValCorretagem_vhist As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValCorretagem_vhist, "ValCorretagem_vhist"))
        End Get

        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValCorretagem_vhist, "ValCorretagem_vhist"), value)
        End Set
    End Property

    Public Overridable Property ValLiberarCorretor_vhist As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValLiberarCorretor_vhist, "ValLiberarCorretor_vhist"))
        End Get

        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValLiberarCorretor_vhist, "ValLiberarCorretor_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, with the same GetByte/SetByte path and range as the other Byte properties.
    ''' </summary>
    Public Overridable Property Anexos_vhist As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_vhist, "Anexos_vhist"))
        End Get

        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_vhist, "Anexos_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Last mapped property. Adding a column needs three things: a fields member, a property here
    ''' using the Get/Set pair for its .NET type, and the same name string in both of its GetField
    ''' calls.
    ''' </summary>
    Public Overridable Property DataCessao_vhist As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCessao_vhist, "DataCessao_vhist"))
        End Get

        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCessao_vhist, "DataCessao_vhist"), value)
        End Set
    End Property

#End Region

End Class
