Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Client

Namespace NFSe.Modelos.Nacional.Municipio
    ''' <summary>
    ''' A town served by the national NFS-e environment: the declarations go to the national service
    ''' (its restricted production address while homologating), and the town counts as approved
    ''' when the national environment holds an agreement (convênio) for its IBGE code.
    ''' </summary>
    Friend Class MunicipiosNFSe
        Inherits NfseNacional

        Private Const URLProducao As String = "https://sefin.nfse.gov.br/SefinNacional"
        Private Const URLHomologacao As String = "https://sefin.producaorestrita.nfse.gov.br/SefinNacional"

        Private ReadOnly _codigoIBGE As Integer

        Public Sub New(ByVal SistemaEmHomologacao As Boolean, ByVal CodigoIBGE As Integer)
            MyBase.New(IIf(SistemaEmHomologacao, URLHomologacao, URLProducao), SistemaEmHomologacao)
            _codigoIBGE = CodigoIBGE
        End Sub

        ''' <summary>
        ''' True when the national environment has an agreement for the town's IBGE code.
        ''' </summary>
        Public ReadOnly Property CidadeHomologada As Boolean
            Get
                Return Me._clientService.MunicipioTemConvenioNacional(_codigoIBGE.ToString())
            End Get
        End Property
        ''' <summary>
        ''' "de " and the name the Cidades table gives the IBGE code, as the towns' own classes name
        ''' themselves.
        ''' </summary>
        Public Overrides ReadOnly Property NomeMunicipio As String
            Get
                Dim objCidades As New Repositorio.Cidades
                objCidades.Where.CodIBGE_cid.Value = _codigoIBGE.ToString()
                objCidades.Query.AddResultColumn(Repositorio.Cidades.ColumnNames.Desc_cid)
                objCidades.Query.Load()
                If objCidades.RowCount = 0 Then Return "de código IBGE " & _codigoIBGE
                Return "de " & objCidades.Desc_cid
            End Get
        End Property

        ''' <summary>
        ''' The national environment has no link of its own per town.
        ''' </summary>
        Public Overrides Function MontarLinkAcessoNFSe(ByVal RecordSet As UAUADODB.Recordset, Optional ByVal TipoLink As Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ModoGerarLinkNFSe = Global.Talledex.UAU.Fiscal.Fiscal.NFSe.ModoGerarLinkNFSe.Email) As String
            Return ""
        End Function

        ''' <summary>
        ''' No postal code ranges: the national environment serves the town whatever its codes.
        ''' </summary>
        Public Overrides Function FaixaCepFinalMunicipio() As String()
            Return New String() {}
        End Function

        Public Overrides Function FaixaCepInicialMunicipio() As String()
            Return New String() {}
        End Function
    End Class
End Namespace
