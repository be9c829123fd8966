Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContratoVenda
    Inherits SqlClientEntity

#Region "Declaração de Variaveis"

    ''' <summary>
    ''' Each accessor passes its entry from this object together with the matching column name
    ''' to GetField. When a column is renamed, keep both in step, since they name the same
    ''' column.
    ''' </summary>
    Private fields As New MyFields
    Private _whereClause As _ContratoVenda.WhereClause = Nothing
    Private _aggregateClause As _ContratoVenda.AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Both load methods build their SQL from QuerySource, so it must be set before any load. A
    ''' subclass constructor runs after this one, so it can still replace the value.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ContratoVenda"
    End Sub
#End Region

#Region "Métodos "
    ''' <summary>
    ''' Only forwards to the base AddNew; no contract field is given a value here.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the source with no filter and no parameters, so the work grows with
    ''' the whole table. No parameter declaration is built here, unlike LoadByPrimaryKey.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the contract identified by company, project and contract number. These three
    ''' columns form the condition this method searches on. The result is whatever LoadFromSql
    ''' returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_conv As Short, ByVal NumContrato_conv As Integer, ByVal Obra_conv As String) As Boolean
        Dim parms As ListDictionary = New ListDictionary
        Dim pk As String = ""

        ' The keys are added as Empresa, Obra, NumContrato, which differs from the order of
        ' the method's arguments. ListDictionary enumerates in insertion order, and adding the
        ' same key twice throws ArgumentException.
        parms.Add(Parameters.Empresa_conv, Empresa_conv)
        parms.Add(Parameters.Obra_conv, Obra_conv)
        parms.Add(Parameters.NumContrato_conv, NumContrato_conv)
        ' The declaration is built only after all three keys are in parms. The returned String
        ' is fixed at this call, so any key added later would not appear in it.
        Dim declaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' pk is still the empty string at this point, so this text ends with "WHERE " and
        ' carries no condition yet. The key condition is appended only in the return statement
        ' below.
        declaracao += "SELECT * FROM [" + QuerySource + "] WHERE " + pk

        ' The text from GetWherePrimaryKey completes the WHERE clause left open above.
        ' Whatever it returns is placed directly after the declaration text, with nothing
        ' added in between.
        pk = GetWherePrimaryKey()
        ' The same parms goes with the finished text, so the values travel with the
        ' declaration built from that dictionary.
        Return MyBase.LoadFromSql(declaracao + pk, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private ml As ContratoVendaColumnNames

    ''' <summary>
    ''' The column-name object is created on the first call. Every later call on the same entity
    ''' returns that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContratoVendaColumnNames
        If ml Is Nothing Then
            ml = New ContratoVendaColumnNames
        End If
        Return ml
    End Function

    ''' <summary>
    ''' Propriedade que represnta a coluna 'Empresa_conv' do tipo 'smallint' id16 no banco de dados
    ''' </summary>
    Public Overridable Property Empresa_conv() As Short
        Get
            ' Empresa_conv is one of the three columns LoadByPrimaryKey searches on. smallint
            ' maps to Short, which holds -32768 to 32767.
            Return Me.GetShort(Me.GetField(fields.Empresa_conv, "Empresa_conv"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.Empresa_conv, "Empresa_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'Obra_conv' do tipo 'char' id0 no banco de dados
    ''' </summary>
    Public Overridable Property Obra_conv() As String
        Get
            ' Obra_conv is passed as a String to LoadByPrimaryKey and is one of its three key
            ' columns.
            Return Me.GetString(Me.GetField(fields.Obra_conv, "Obra_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Obra_conv, "Obra_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'NumContrato_conv' do tipo 'integer' id8 no banco de dados
    ''' </summary>
    Public Overridable Property NumContrato_conv() As Integer
        Get
            ' NumContrato_conv is the Integer key column passed to LoadByPrimaryKey.
            Return Me.GetInteger(Me.GetField(fields.NumContrato_conv, "NumContrato_conv"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.NumContrato_conv, "NumContrato_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'UsrCad_conv' do tipo 'char' id0 no banco de dados
    ''' </summary>
    Public Overridable Property UsrCad_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCad_conv, "UsrCad_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrCad_conv, "UsrCad_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'CodCli_conv' do tipo 'integer' id8 no banco de dados
    ''' </summary>
    Public Overridable Property CodCli_conv() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.CodCli_conv, "CodCli_conv"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.CodCli_conv, "CodCli_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'DataCad_conv' do tipo 'smalldatetime' id7 no banco de dados
    ''' </summary>
    Public Overridable Property DataCad_conv() As DateTime
        Get
            ' smalldatetime keeps only whole minutes and covers a narrower range than
            ' DateTime. Seconds set here are rounded to the minute once saved, and dates
            ' outside that range cannot be stored.
            Return Me.GetDateTime(Me.GetField(fields.DataCad_conv, "DataCad_conv"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCad_conv, "DataCad_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'DataInicio_conv' do tipo 'smalldatetime' id7 no banco de dados
    ''' </summary>
    Public Overridable Property DataInicio_conv() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataInicio_conv, "DataInicio_conv"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataInicio_conv, "DataInicio_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'DataFim_conv' do tipo 'smalldatetime' id7 no banco de dados
    ''' </summary>
    Public Overridable Property DataFim_conv() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataFim_conv, "DataFim_conv"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataFim_conv, "DataFim_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'CodTipoCon_conv' do tipo 'char' id0 no banco de dados
    ''' </summary>
    Public Overridable Property CodTipoCon_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.CodTipoCon_conv, "CodTipoCon_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CodTipoCon_conv, "CodTipoCon_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'CodTipoEst_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property CodTipoEst_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.CodTipoEst_conv, "CodTipoEst_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CodTipoEst_conv, "CodTipoEst_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'Anexos_conv' do tipo 'tinyint' id20 no banco de dados
    ''' </summary>
    Public Overridable Property Anexos_conv() As Byte
        Get
            ' tinyint maps to Byte, so the value on the .NET side is always 0 to 255.
            Return Me.GetByte(Me.GetField(fields.Anexos_conv, "Anexos_conv"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_conv, "Anexos_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'Status_conv' do tipo 'tinyint' id20 no banco de dados
    ''' </summary>
    Public Overridable Property Status_conv() As Byte
        Get
            ' Like the other tinyint columns, this is held as a Byte, so values are limited to
            ' 0 to 255.
            Return Me.GetByte(Me.GetField(fields.Status_conv, "Status_conv"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Status_conv, "Status_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'Objeto_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property Objeto_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.Objeto_conv, "Objeto_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Objeto_conv, "Objeto_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'Obs_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property Obs_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.Obs_conv, "Obs_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Obs_conv, "Obs_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'EnderEntrega_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property EnderEntrega_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.EnderEntrega_conv, "EnderEntrega_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.EnderEntrega_conv, "EnderEntrega_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'SetorEntrega_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property SetorEntrega_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.SetorEntrega_conv, "SetorEntrega_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.SetorEntrega_conv, "SetorEntrega_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'CidadeEntrega_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property CidadeEntrega_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.CidadeEntrega_conv, "CidadeEntrega_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CidadeEntrega_conv, "CidadeEntrega_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'UfEntrega_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property UfEntrega_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.UfEntrega_conv, "UfEntrega_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UfEntrega_conv, "UfEntrega_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'CepEntrega_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property CepEntrega_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.CepEntrega_conv, "CepEntrega_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CepEntrega_conv, "CepEntrega_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'ReferEntrega_conv' do tipo 'varchar' id150 no banco de dados
    ''' </summary>
    Public Overridable Property ReferEntrega_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.ReferEntrega_conv, "ReferEntrega_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.ReferEntrega_conv, "ReferEntrega_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'Situacao_conv' do tipo 'tinyint' id20 no banco de dados
    ''' </summary>
    Public Overridable Property Situacao_conv() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Situacao_conv, "Situacao_conv"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Situacao_conv, "Situacao_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'DataAssinatura_conv' do tipo 'smalldatetime' id7 no banco de dados
    ''' </summary>
    Public Overridable Property DataAssinatura_conv() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataAssinatura_conv, "DataAssinatura_conv"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataAssinatura_conv, "DataAssinatura_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'DataVencimento_conv' do tipo 'smalldatetime' id7 no banco de dados
    ''' </summary>
    Public Overridable Property DataVencimento_conv() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataVencimento_conv, "DataVencimento_conv"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataVencimento_conv, "DataVencimento_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'DataIniObra_conv' do tipo 'smalldatetime' id7 no banco de dados
    ''' </summary>
    Public Overridable Property DataIniObra_conv() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataIniObra_conv, "DataIniObra_conv"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataIniObra_conv, "DataIniObra_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'DataPrestConta_conv' do tipo 'smalldatetime' id7 no banco de dados
    ''' </summary>
    Public Overridable Property DataPrestConta_conv() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataPrestConta_conv, "DataPrestConta_conv"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataPrestConta_conv, "DataPrestConta_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'PrazoProrrog_conv' do tipo 'smallint' id16 no banco de dados
    ''' </summary>
    Public Overridable Property PrazoProrrog_conv() As Short
        Get
            ' smallint maps to Short, so values above 32767 do not fit.
            Return Me.GetShort(Me.GetField(fields.PrazoProrrog_conv, "PrazoProrrog_conv"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.PrazoProrrog_conv, "PrazoProrrog_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'NumCm_conv' do tipo 'integer' id8 no banco de dados
    ''' </summary>
    Public Overridable Property NumCm_conv() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumCm_conv, "NumCm_conv"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.NumCm_conv, "NumCm_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'NumContrOrgao_conv' do tipo 'char' id0 no banco de dados
    ''' </summary>
    Public Overridable Property NumContrOrgao_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.NumContrOrgao_conv, "NumContrOrgao_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.NumContrOrgao_conv, "NumContrOrgao_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'CodPesProp_Conv' do tipo 'int' id8 no banco de dados
    ''' </summary>
    Public Overridable Property CodPesProp_Conv() As Integer
        Get
            ' Unlike the other columns, this name ends in "_Conv" with a capital C. The string
            ' passed to GetField is written that way to match.
            Return Me.GetInteger(Me.GetField(fields.CodPesProp_Conv, "CodPesProp_Conv"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.CodPesProp_Conv, "CodPesProp_Conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'StatusPrestConta_conv' do tipo 'tinyint' id20 no banco de dados
    ''' </summary>
    Public Overridable Property StatusPrestConta_conv() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.StatusPrestConta_conv, "StatusPrestConta_conv"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.StatusPrestConta_conv, "StatusPrestConta_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'AdmCarteira_conv' do tipo 'bit' id1 no banco de dados
    ''' </summary>
    Public Overridable Property AdmCarteira_conv() As Boolean
        Get
            ' bit maps to Boolean, so only True and False are read or written through this
            ' property.
            Return Me.GetBoolean(Me.GetField(fields.AdmCarteira_conv, "AdmCarteira_conv"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(fields.AdmCarteira_conv, "AdmCarteira_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'OcultarCustasAdm_conv' do tipo 'bit' id1 no banco de dados
    ''' </summary>
    Public Overridable Property OcultarCustasAdm_conv() As Boolean
        Get
            Return Me.GetBoolean(Me.GetField(fields.OcultarCustasAdm_conv, "OcultarCustasAdm_conv"))
        End Get
        Set(ByVal Value As Boolean)
            Me.SetBoolean(Me.GetField(fields.OcultarCustasAdm_conv, "OcultarCustasAdm_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'NumPcb_conv' do tipo 'integer' id8 no banco de dados
    ''' </summary>
    Public Overridable Property NumPcb_conv() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumPcb_conv, "NumPcb_conv"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.NumPcb_conv, "NumPcb_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'CategMovFin_conv' do tipo 'char' id0 no banco de dados
    ''' </summary>
    Public Overridable Property CategMovFin_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.CategMovFin_conv, "CategMovFin_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.CategMovFin_conv, "CategMovFin_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'DataIniMed_conv' do tipo 'smalldatetime' id7 no banco de dados
    ''' </summary>
    Public Overridable Property DataIniMed_conv() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataIniMed_conv, "DataIniMed_conv"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataIniMed_conv, "DataIniMed_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'NumMed_conv' do tipo 'smallint' id16 no banco de dados
    ''' </summary>
    Public Overridable Property NumMed_conv() As Short
        Get
            ' smallint column held as Short, limited to -32768 to 32767.
            Return Me.GetShort(Me.GetField(fields.NumMed_conv, "NumMed_conv"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.NumMed_conv, "NumMed_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'NumParc_conv' do tipo 'smallint' id16 no banco de dados
    ''' </summary>
    Public Overridable Property NumParc_conv() As Short
        Get
            ' smallint column held as Short, limited to -32768 to 32767.
            Return Me.GetShort(Me.GetField(fields.NumParc_conv, "NumParc_conv"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.NumParc_conv, "NumParc_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'FreqMed_conv' do tipo 'char' id0 no banco de dados
    ''' </summary>
    Public Overridable Property FreqMed_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.FreqMed_conv, "FreqMed_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.FreqMed_conv, "FreqMed_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'FreqParc_conv' do tipo 'char' id0 no banco de dados
    ''' </summary>
    Public Overridable Property FreqParc_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.FreqParc_conv, "FreqParc_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.FreqParc_conv, "FreqParc_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'FreqPrimeiraParc_conv' do tipo 'char' id0 no banco de dados
    ''' </summary>
    Public Overridable Property FreqPrimeiraParc_conv() As String
        Get
            Return Me.GetString(Me.GetField(fields.FreqPrimeiraParc_conv, "FreqPrimeiraParc_conv"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.FreqPrimeiraParc_conv, "FreqPrimeiraParc_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'UtilizarCodServicoFiscal_conv' do tipo 'tinyint' id20 no banco de dados
    ''' </summary>
    Public Overridable Property UtilizarCodServicoFiscal_conv() As Byte
        Get
            ' tinyint column held as Byte, so any value written stays within 0 to 255.
            Return Me.GetByte(Me.GetField(fields.UtilizarCodServicoFiscal_conv, "UtilizarCodServicoFiscal_conv"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.UtilizarCodServicoFiscal_conv, "UtilizarCodServicoFiscal_conv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Propriedade que represnta a coluna 'MunicipioPorAcomp_conv' do tipo 'tinyint' id20 no banco de dados
    ''' </summary>
    Public Overridable Property MunicipioPorAcomp_conv() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.MunicipioPorAcomp_conv, "MunicipioPorAcomp_conv"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.MunicipioPorAcomp_conv, "MunicipioPorAcomp_conv"), Value)
        End Set
    End Property

    '''<summary>
    ''' Representação String de Empresa_conv
    '''</summary>
    Public Overridable Property s_Empresa_conv() As String
        Get
            ' The null test comes first, so a NULL column reads as String.Empty and never
            ' reaches GetShortAsString.
            If Me.IsColumnNull("Empresa_conv") Then
                Return String.Empty
            End If
            Return Me.GetShortAsString(Me.GetField(fields.Empresa_conv, "Empresa_conv"))
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, "=" on strings treats Nothing as equal to String.Empty, so
            ' assigning either one stores NULL. NULL and "" round-trip: set "", and the getter
            ' returns "".
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_conv")
            Else
                ' This goes through the typed Empresa_conv property, not straight to the
                ' field, so an override of that property also applies to string assignments.
                ' For example, "12" is converted by SetShortAsString and stored as the Short
                ' 12.
                Me.Empresa_conv = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    '''<summary>
    ''' Representação String de Obra_conv
    '''</summary>
    Public Overridable Property s_Obra_conv() As String
        Get
            ' The null test comes first, so a NULL column reads as String.Empty and never
            ' reaches GetStringAsString.
            If Me.IsColumnNull("Obra_conv") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.Obra_conv, "Obra_conv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Obra_conv")
            Else
                ' Only a zero-length value becomes NULL. Any other text, including blanks, is
                ' handed to SetStringAsString and then to the typed Obra_conv setter.
                Me.Obra_conv = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    '''<summary>
    ''' Representação String de NumContrato_conv
    '''</summary>
    Public Overridable Property s_NumContrato_conv() As String
        Get
            ' The null test comes first, so a NULL contract number reads as String.Empty
            ' rather than passing through GetIntegerAsString.
            If Me.IsColumnNull("NumContrato_conv") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.NumContrato_conv, "NumContrato_conv"))
        End Get
        Set(ByVal Value As String)
            ' Assigning "" or Nothing clears a key column that LoadByPrimaryKey searches on.
            If String.Empty = value Then
                Me.SetColumnNull("NumContrato_conv")
            Else
                ' For example, "123" is converted by SetIntegerAsString and stored through
                ' NumContrato_conv as 123, so an override of that property also applies here.
                Me.NumContrato_conv = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    '''<summary>
    ''' Representação String de UsrCad_conv
    '''</summary>
    Public Overridable Property s_UsrCad_conv() As String
        Get
            ' A NULL column reads as String.Empty here, so the text form never separates NULL
            ' from an empty value.
            If Me.IsColumnNull("UsrCad_conv") Then
                Return String.Empty
            End If
            Return Me.GetStringAsString(Me.GetField(fields.UsrCad_conv, "UsrCad_conv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_conv")
            Else
                ' Only zero-length text or Nothing becomes NULL; any other text is converted
                ' and then set through UsrCad_conv.
                Me.UsrCad_conv = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    '''<summary>
    ''' Representação String de CodCli_conv
    '''</summary>
    Public Overridable Property s_CodCli_conv() As String
        Get
            ' The null test comes first, so a NULL client code reads as String.Empty without
            ' conversion.
            If Me.IsColumnNull("CodCli_conv") Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(Me.GetField(fields.CodCli_conv, "CodCli_conv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodCli_conv")
            Else
                ' For example, "45" becomes the Integer 45 through CodCli_conv. Any non-empty
                ' text, blanks included, goes to SetIntegerAsString.
                Me.CodCli_conv = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
