Namespace MDFe

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class MDFeArquivos

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.MDFeArquivos", GetType(MDFeArquivos).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property consMDFeNaoEnc_v3_00() As String
            Get
                Return ResourceManager.GetString("consMDFeNaoEnc_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consMDFeNaoEncTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("consMDFeNaoEncTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("consReciMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciMDFeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("consReciMDFeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("consSitMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitMDFeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("consSitMDFeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("consStatServMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("consStatServTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property distMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("distMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property downloadNFe_v1_00() As String
            Get
                Return ResourceManager.GetString("downloadNFe_v1_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property enviMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("enviMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evCancMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("evCancMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evEncMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("evEncMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property eventoMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("eventoMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property eventoMDFeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("eventoMDFeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evIncCondutorMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("evIncCondutorMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property leiauteDistMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("leiauteDistMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property leiauteDownloadNFe_v1_00() As String
            Get
                Return ResourceManager.GetString("leiauteDownloadNFe_v1_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mdfe_v3_00() As String
            Get
                Return ResourceManager.GetString("mdfe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mdfeConsultaDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("mdfeConsultaDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mdfeConsultaDFeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("mdfeConsultaDFeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mdfeModalAereo_v3_00() As String
            Get
                Return ResourceManager.GetString("mdfeModalAereo_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mdfeModalAquaviario_v3_00() As String
            Get
                Return ResourceManager.GetString("mdfeModalAquaviario_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mdfeModalFerroviario_v3_00() As String
            Get
                Return ResourceManager.GetString("mdfeModalFerroviario_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mdfeModalRodoviario_v3_00() As String
            Get
                Return ResourceManager.GetString("mdfeModalRodoviario_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mdfeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("mdfeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procEventoMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("procEventoMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("procMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsMDFeNaoEnc_v1_00() As String
            Get
                Return ResourceManager.GetString("retConsMDFeNaoEnc_v1_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsMDFeNaoEnc_v3_00() As String
            Get
                Return ResourceManager.GetString("retConsMDFeNaoEnc_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsReciMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("retConsReciMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsSitMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("retConsSitMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsStatServMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("retConsStatServMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retDistMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("retDistMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retDownloadNFe_v1_00() As String
            Get
                Return ResourceManager.GetString("retDownloadNFe_v1_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEnviMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("retEnviMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEventoMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("retEventoMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("retMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retMDFeConsultaDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("retMDFeConsultaDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tiposBasico_v1_03() As String
            Get
                Return ResourceManager.GetString("tiposBasico_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tiposGeralMDFe_v3_00() As String
            Get
                Return ResourceManager.GetString("tiposGeralMDFe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_01", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
