' Maps rows of the NotasFiscaisEnt source onto a typed entity built on SqlClientEntity. The
' constructor fixes QuerySource, which both load methods read to build their SELECT text, so it is
' set before any load can run. LoadAll reads the whole source with no parameters. LoadByPrimaryKey
' builds one dictionary from the two key values and hands it both to the declaration builder and
' to LoadFromSql. Each property reads and writes its column through the base class's typed Get and
' Set helpers, using that column's descriptor from the private MyFields instance.
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _NotasFiscaisEnt
    Inherits SqlClientEntity

    ''' <summary>
    ''' Every load method below targets the source set here, so a derived class that assigns a
    ''' different QuerySource redirects both LoadAll and LoadByPrimaryKey.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NotasFiscaisEnt"
    End Sub

    ''' <summary>
    ''' Forwards to the base implementation unchanged; a derived class overriding this should still
    ''' call MyBase.AddNew so the base handling runs.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns the Boolean that LoadFromSql reports for reading the whole source; no filter,
    ''' ordering or paging is added.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' The query has no placeholders, so no parameter dictionary is built and Nothing is handed
        ' to LoadFromSql.
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        ' The name is appended as stored, without square brackets, so with the constructor's value
        ' the text is SELECT * FROM NotasFiscaisEnt.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function

    ''' <summary>
    ''' Overridable, so a derived class can replace the lookup; the Int16 and Int32 parameter types
    ''' match the Empresa_nfe and Num_nfe properties, the two values this lookup uses as the key.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
        ByVal Empresa_nfe As System.Int16, _
        ByVal Num_nfe As System.Int32) As Boolean

        ' The same dictionary feeds both the parameter declarations and LoadFromSql, so the
        ' declared names and the values passed always match. The keys are the key columns'
        ' Parameters, which CriaDeclaracaoParametros declares.
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary _
        From {
            {_NotasFiscaisEnt.Parameters.Empresa_nfe, Empresa_nfe},
            {_NotasFiscaisEnt.Parameters.Num_nfe, Num_nfe}
        }

        ' Passing vbNullString as the separator makes String.Join treat it as empty, so the pieces
        ' are concatenated directly: the declarations first, then SELECT * FROM [NotasFiscaisEnt]
        ' WHERE, then the base class's key condition. Placing the declarations ahead of the SELECT
        ' means the names are declared before the condition refers to them. For example,
        ' Empresa_nfe 1 and Num_nfe 250 give a two-entry dictionary whose declarations precede
        ' that query.
        Dim sql As String = String.Join(vbNullString, UAUADODBUtil.CriaDeclaracaoParametros(parameters), "SELECT * FROM [", Me.QuerySource, "] WHERE ", MyBase.GetWherePrimaryKey())

        ' The same dictionary is passed on so LoadFromSql can supply the values for the names just
        ' declared; its Boolean result is returned as is.
        Return MyBase.LoadFromSql(sql, parameters)
    End Function

    ''' <summary>
    ''' Returns the column-name helper, creating it on the first call and caching it in _columnNames
    ''' so later calls on this instance get the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotasFiscaisEntColumnNames

        If _columnNames Is Nothing Then
            _columnNames = New NotasFiscaisEntColumnNames()
        End If

        Return _columnNames

    End Function

#Region "Variaveis Locais"

    ''' <summary>
    ''' Holds the per-column descriptors that every property below passes to the base class's typed
    ''' Get and Set helpers; it is created along with the entity.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM first runs.
    ''' </summary>
    Private _columnNames As NotasFiscaisEntColumnNames

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Together with Num_nfe, this is one of the two values LoadByPrimaryKey filters on, so its
    ''' Int16 type must stay in step with that method's parameter. Each property follows the same
    ''' pattern: the getter and setter call the base helper named for the property's .NET type and
    ''' pass this column's descriptor from fields.
    ''' </summary>
    Public Overridable Property Empresa_nfe As System.Int16
        Get
            Return MyBase.GetShort(Me.fields.Empresa_nfe)
        End Get
        Set(ByVal value As System.Int16)
            MyBase.SetShort(Me.fields.Empresa_nfe, value)
        End Set
    End Property

    Public Overridable Property Serie_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.Serie_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.Serie_nfe, value)
        End Set
    End Property

    Public Overridable Property CodPes_nfe As System.Int32
        Get
            Return MyBase.GetInteger(Me.fields.CodPes_nfe)
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(Me.fields.CodPes_nfe, value)
        End Set
    End Property

    Public Overridable Property Especie_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.Especie_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.Especie_nfe, value)
        End Set
    End Property

    Public Overridable Property NumNfAux_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.NumNfAux_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.NumNfAux_nfe, value)
        End Set
    End Property

    Public Overridable Property Usuario_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.Usuario_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.Usuario_nfe, value)
        End Set
    End Property

    Public Overridable Property Tipo_nfe As System.Int16
        Get
            Return MyBase.GetShort(Me.fields.Tipo_nfe)
        End Get
        Set(ByVal value As System.Int16)
            MyBase.SetShort(Me.fields.Tipo_nfe, value)
        End Set
    End Property

    Public Overridable Property IESubst_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.IESubst_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.IESubst_nfe, value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns go through GetDateTime and SetDateTime; changing a property's type means
    ''' switching to the helper pair for the new type as well.
    ''' </summary>
    Public Overridable Property DataEmis_nfe As System.DateTime
        Get
            Return MyBase.GetDateTime(Me.fields.DataEmis_nfe)
        End Get
        Set(ByVal value As System.DateTime)
            MyBase.SetDateTime(Me.fields.DataEmis_nfe, value)
        End Set
    End Property

    Public Overridable Property DataSaiEnt_nfe As System.DateTime
        Get
            Return MyBase.GetDateTime(Me.fields.DataSaiEnt_nfe)
        End Get
        Set(ByVal value As System.DateTime)
            MyBase.SetDateTime(Me.fields.DataSaiEnt_nfe, value)
        End Set
    End Property

    Public Overridable Property PracaPgto_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.PracaPgto_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.PracaPgto_nfe, value)
        End Set
    End Property

    Public Overridable Property UfPgto_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.UfPgto_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.UfPgto_nfe, value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double through GetDouble and SetDouble, so the value carries binary floating-point
    ''' rounding; for example, 0.1 plus 0.2 does not come out as exactly 0.3.
    ''' </summary>
    Public Overridable Property ValorTotNota_nfe As System.Double
        Get
            Return MyBase.GetDouble(Me.fields.ValorTotNota_nfe)
        End Get
        Set(ByVal value As System.Double)
            MyBase.SetDouble(Me.fields.ValorTotNota_nfe, value)
        End Set
    End Property

    Public Overridable Property UFNf_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.UFNf_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.UFNf_nfe, value)
        End Set
    End Property

    Public Overridable Property Obs_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.Obs_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.Obs_nfe, value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte type limits the value to 0 through 255 on the .NET side; this property enforces no
    ''' narrower range.
    ''' </summary>
    Public Overridable Property Status_nfe As System.Byte
        Get
            Return MyBase.GetByte(Me.fields.Status_nfe)
        End Get
        Set(ByVal value As System.Byte)
            MyBase.SetByte(Me.fields.Status_nfe, value)
        End Set
    End Property

    Public Overridable Property CodServAux_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.CodServAux_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.CodServAux_nfe, value)
        End Set
    End Property

    Public Overridable Property DataCad_nfe As System.DateTime
        Get
            Return MyBase.GetDateTime(Me.fields.DataCad_nfe)
        End Get
        Set(ByVal value As System.DateTime)
            MyBase.SetDateTime(Me.fields.DataCad_nfe, value)
        End Set
    End Property

    Public Overridable Property UsrCadStatus_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.UsrCadStatus_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.UsrCadStatus_nfe, value)
        End Set
    End Property

    Public Overridable Property DataCadStatus_nfe As System.DateTime
        Get
            Return MyBase.GetDateTime(Me.fields.DataCadStatus_nfe)
        End Get
        Set(ByVal value As System.DateTime)
            MyBase.SetDateTime(Me.fields.DataCadStatus_nfe, value)
        End Set
    End Property

    Public Overridable Property EmpresaEscr_nfe As System.Int16
        Get
            Return MyBase.GetShort(Me.fields.EmpresaEscr_nfe)
        End Get
        Set(ByVal value As System.Int16)
            MyBase.SetShort(Me.fields.EmpresaEscr_nfe, value)
        End Set
    End Property

    ''' <summary>
    ''' This is the second key value LoadByPrimaryKey filters on, typed Int32 to match that method's
    ''' Num_nfe parameter.
    ''' </summary>
    Public Overridable Property Num_nfe As System.Int32
        Get
            Return MyBase.GetInteger(Me.fields.Num_nfe)
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(Me.fields.Num_nfe, value)
        End Set
    End Property

    Public Overridable Property EspecieAux_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.EspecieAux_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.EspecieAux_nfe, value)
        End Set
    End Property

    Public Overridable Property SerieAux_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.SerieAux_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.SerieAux_nfe, value)
        End Set
    End Property

    Public Overridable Property NumMnf_nfe As System.Int32
        Get
            Return MyBase.GetInteger(Me.fields.NumMnf_nfe)
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(Me.fields.NumMnf_nfe, value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns use GetBoolean and SetBoolean; NfEletronica_nfe, SPEDPisCofins_nfe,
    ''' NFePropria_nfe and EnviarSPEDReinf_nfe all follow this pair.
    ''' </summary>
    Public Overridable Property NfEletronica_nfe As System.Boolean
        Get
            Return MyBase.GetBoolean(Me.fields.NfEletronica_nfe)
        End Get
        Set(ByVal value As System.Boolean)
            MyBase.SetBoolean(Me.fields.NfEletronica_nfe, value)
        End Set
    End Property

    Public Overridable Property NaturezaOperacaoAux_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.NaturezaOperacaoAux_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.NaturezaOperacaoAux_nfe, value)
        End Set
    End Property

    Public Overridable Property OptanteSimplesNacional_nfe As System.Byte
        Get
            Return MyBase.GetByte(Me.fields.OptanteSimplesNacional_nfe)
        End Get
        Set(ByVal value As System.Byte)
            MyBase.SetByte(Me.fields.OptanteSimplesNacional_nfe, value)
        End Set
    End Property

    Public Overridable Property SPEDPisCofins_nfe As System.Boolean
        Get
            Return MyBase.GetBoolean(Me.fields.SPEDPisCofins_nfe)
        End Get
        Set(ByVal value As System.Boolean)
            MyBase.SetBoolean(Me.fields.SPEDPisCofins_nfe, value)
        End Set
    End Property

    Public Overridable Property ObraRelAdm_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.ObraRelAdm_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.ObraRelAdm_nfe, value)
        End Set
    End Property

    Public Overridable Property NumRelAdm_nfe As System.Int32
        Get
            Return MyBase.GetInteger(Me.fields.NumRelAdm_nfe)
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(Me.fields.NumRelAdm_nfe, value)
        End Set
    End Property

    ''' <summary>
    ''' Held as a plain String; this property adds no length or format check before calling
    ''' SetString.
    ''' </summary>
    Public Overridable Property ChaveNFe_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.ChaveNFe_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.ChaveNFe_nfe, value)
        End Set
    End Property

    Public Overridable Property NumCid_nfe As System.Int32
        Get
            Return MyBase.GetInteger(Me.fields.NumCid_nfe)
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(Me.fields.NumCid_nfe, value)
        End Set
    End Property

    Public Overridable Property ClasseConsumo_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.ClasseConsumo_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.ClasseConsumo_nfe, value)
        End Set
    End Property

    Public Overridable Property TipoLigacao_nfe As System.Byte
        Get
            Return MyBase.GetByte(Me.fields.TipoLigacao_nfe)
        End Get
        Set(ByVal value As System.Byte)
            MyBase.SetByte(Me.fields.TipoLigacao_nfe, value)
        End Set
    End Property

    Public Overridable Property GrupoTensao_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.GrupoTensao_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.GrupoTensao_nfe, value)
        End Set
    End Property

    Public Overridable Property TipoAssinante_nfe As System.Byte
        Get
            Return MyBase.GetByte(Me.fields.TipoAssinante_nfe)
        End Get
        Set(ByVal value As System.Byte)
            MyBase.SetByte(Me.fields.TipoAssinante_nfe, value)
        End Set
    End Property

    Public Overridable Property Anexos_nfe As System.Byte
        Get
            Return MyBase.GetByte(Me.fields.Anexos_nfe)
        End Get
        Set(ByVal value As System.Byte)
            MyBase.SetByte(Me.fields.Anexos_nfe, value)
        End Set
    End Property

    Public Overridable Property NFePropria_nfe As System.Boolean
        Get
            Return MyBase.GetBoolean(Me.fields.NFePropria_nfe)
        End Get
        Set(ByVal value As System.Boolean)
            MyBase.SetBoolean(Me.fields.NFePropria_nfe, value)
        End Set
    End Property

    Public Overridable Property NumNfle_nfe As System.Int32
        Get
            Return MyBase.GetInteger(Me.fields.NumNfle_nfe)
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(Me.fields.NumNfle_nfe, value)
        End Set
    End Property

    Public Overridable Property CodFisc_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.CodFisc_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.CodFisc_nfe, value)
        End Set
    End Property

    Public Overridable Property NumCsf_nfe As System.Int32
        Get
            Return MyBase.GetInteger(Me.fields.NumCsf_nfe)
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(Me.fields.NumCsf_nfe, value)
        End Set
    End Property

    Public Overridable Property NumApd_nfe As System.Int32
        Get
            Return MyBase.GetInteger(Me.fields.NumApd_nfe)
        End Get
        Set(ByVal value As System.Int32)
            MyBase.SetInteger(Me.fields.NumApd_nfe, value)
        End Set
    End Property

    Public Overridable Property EnviarSPEDReinf_nfe As System.Boolean
        Get
            Return MyBase.GetBoolean(Me.fields.EnviarSPEDReinf_nfe)
        End Get
        Set(ByVal value As System.Boolean)
            MyBase.SetBoolean(Me.fields.EnviarSPEDReinf_nfe, value)
        End Set
    End Property

    Public Overridable Property CodigoTtsr_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.CodigoTtsr_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.CodigoTtsr_nfe, value)
        End Set
    End Property

    ''' <summary>
    ''' This is the last mapped column; a new column would be added as another property in this
    ''' region, with a matching descriptor in MyFields.
    ''' </summary>
    Public Overridable Property Obra_nfe As System.String
        Get
            Return MyBase.GetString(Me.fields.Obra_nfe)
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(Me.fields.Obra_nfe, value)
        End Set
    End Property

#End Region

End Class
