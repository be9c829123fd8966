Namespace CTe
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class CTeArquivos

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Talledex.UAU.Fiscal.CTeArquivos", GetType(CTeArquivos).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property cabecMsg_v1_02() As String
            Get
                Return ResourceManager.GetString("cabecMsg_v1_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cancCte_v1_01() As String
            Get
                Return ResourceManager.GetString("cancCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cancCte_v1_03() As String
            Get
                Return ResourceManager.GetString("cancCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cancCte_v1_04() As String
            Get
                Return ResourceManager.GetString("cancCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cancCteTiposBasico_v1_01() As String
            Get
                Return ResourceManager.GetString("cancCteTiposBasico_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cancCteTiposBasico_v1_03() As String
            Get
                Return ResourceManager.GetString("cancCteTiposBasico_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cancCteTiposBasico_v1_04() As String
            Get
                Return ResourceManager.GetString("cancCteTiposBasico_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cancCTeTiposBasico_v2_00() As String
            Get
                Return ResourceManager.GetString("cancCTeTiposBasico_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consCad_v1_01() As String
            Get
                Return ResourceManager.GetString("consCad_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCte_v1_01() As String
            Get
                Return ResourceManager.GetString("consReciCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCte_v1_03() As String
            Get
                Return ResourceManager.GetString("consReciCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCte_v1_04() As String
            Get
                Return ResourceManager.GetString("consReciCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("consReciCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("consReciCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCteTiposBasico_v1_01() As String
            Get
                Return ResourceManager.GetString("consReciCteTiposBasico_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCteTiposBasico_v1_03() As String
            Get
                Return ResourceManager.GetString("consReciCteTiposBasico_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCteTiposBasico_v1_04() As String
            Get
                Return ResourceManager.GetString("consReciCteTiposBasico_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCTeTiposBasico_v2_00() As String
            Get
                Return ResourceManager.GetString("consReciCTeTiposBasico_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consReciCTeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("consReciCTeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCte_v1_01() As String
            Get
                Return ResourceManager.GetString("consSitCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCte_v1_03() As String
            Get
                Return ResourceManager.GetString("consSitCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCte_v1_04() As String
            Get
                Return ResourceManager.GetString("consSitCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("consSitCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("consSitCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCteTiposBasico_v1_01() As String
            Get
                Return ResourceManager.GetString("consSitCteTiposBasico_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCteTiposBasico_v1_03() As String
            Get
                Return ResourceManager.GetString("consSitCteTiposBasico_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCteTiposBasico_v1_04() As String
            Get
                Return ResourceManager.GetString("consSitCteTiposBasico_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCTeTiposBasico_v2_00() As String
            Get
                Return ResourceManager.GetString("consSitCTeTiposBasico_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consSitCTeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("consSitCTeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServCte_v1_01() As String
            Get
                Return ResourceManager.GetString("consStatServCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServCte_v1_03() As String
            Get
                Return ResourceManager.GetString("consStatServCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServCte_v1_04() As String
            Get
                Return ResourceManager.GetString("consStatServCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("consStatServCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("consStatServCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServTiposBasico_v1_01() As String
            Get
                Return ResourceManager.GetString("consStatServTiposBasico_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServTiposBasico_v1_03() As String
            Get
                Return ResourceManager.GetString("consStatServTiposBasico_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServTiposBasico_v1_04() As String
            Get
                Return ResourceManager.GetString("consStatServTiposBasico_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServTiposBasico_v2_00() As String
            Get
                Return ResourceManager.GetString("consStatServTiposBasico_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property consStatServTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("consStatServTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cte_v1_02() As String
            Get
                Return ResourceManager.GetString("cte_v1_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cte_v1_03() As String
            Get
                Return ResourceManager.GetString("cte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cte_v1_04() As String
            Get
                Return ResourceManager.GetString("cte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cte_v2_00() As String
            Get
                Return ResourceManager.GetString("cte_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cte_v3_00() As String
            Get
                Return ResourceManager.GetString("cte_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalAereo_v1_04() As String
            Get
                Return ResourceManager.GetString("cteModalAereo_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalAereo_v2_00() As String
            Get
                Return ResourceManager.GetString("cteModalAereo_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalAereo_v3_00() As String
            Get
                Return ResourceManager.GetString("cteModalAereo_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalAquaviario_v1_04() As String
            Get
                Return ResourceManager.GetString("cteModalAquaviario_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalAquaviario_v2_00() As String
            Get
                Return ResourceManager.GetString("cteModalAquaviario_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalAquaviario_v3_00() As String
            Get
                Return ResourceManager.GetString("cteModalAquaviario_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalDutoviario_v1_04() As String
            Get
                Return ResourceManager.GetString("cteModalDutoviario_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalDutoviario_v2_00() As String
            Get
                Return ResourceManager.GetString("cteModalDutoviario_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalDutoviario_v3_00() As String
            Get
                Return ResourceManager.GetString("cteModalDutoviario_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalFerroviario_v1_04() As String
            Get
                Return ResourceManager.GetString("cteModalFerroviario_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalFerroviario_v2_00() As String
            Get
                Return ResourceManager.GetString("cteModalFerroviario_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalFerroviario_v3_00() As String
            Get
                Return ResourceManager.GetString("cteModalFerroviario_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalRodoviario_v1_04() As String
            Get
                Return ResourceManager.GetString("cteModalRodoviario_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalRodoviario_v2_00() As String
            Get
                Return ResourceManager.GetString("cteModalRodoviario_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalRodoviario_v3_00() As String
            Get
                Return ResourceManager.GetString("cteModalRodoviario_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteModalRodoviarioOS_v3_00() As String
            Get
                Return ResourceManager.GetString("cteModalRodoviarioOS_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteMultiModal_v2_00() As String
            Get
                Return ResourceManager.GetString("cteMultiModal_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteMultiModal_v3_00() As String
            Get
                Return ResourceManager.GetString("cteMultiModal_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteOS_v3_00() As String
            Get
                Return ResourceManager.GetString("cteOS_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteTiposBasico_v1_02() As String
            Get
                Return ResourceManager.GetString("cteTiposBasico_v1_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteTiposBasico_v1_03() As String
            Get
                Return ResourceManager.GetString("cteTiposBasico_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteTiposBasico_v1_04() As String
            Get
                Return ResourceManager.GetString("cteTiposBasico_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteTiposBasico_v2_00() As String
            Get
                Return ResourceManager.GetString("cteTiposBasico_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cteTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("cteTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property enviCte_v1_02() As String
            Get
                Return ResourceManager.GetString("enviCte_v1_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property enviCte_v1_03() As String
            Get
                Return ResourceManager.GetString("enviCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property enviCte_v1_04() As String
            Get
                Return ResourceManager.GetString("enviCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property enviCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("enviCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property enviCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("enviCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evCancCECTe_v3_00() As String
            Get
                Return ResourceManager.GetString("evCancCECTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evCancCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("evCancCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evCancCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("evCancCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evCCeCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("evCCeCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evCCeCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("evCCeCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evCECTe_v3_00() As String
            Get
                Return ResourceManager.GetString("evCECTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property eventoCTe_v1_04() As String
            Get
                Return ResourceManager.GetString("eventoCTe_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property eventoCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("eventoCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property eventoCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("eventoCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property eventoCTeTiposBasico_v1_04() As String
            Get
                Return ResourceManager.GetString("eventoCTeTiposBasico_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property eventoCTeTiposBasico_v2_00() As String
            Get
                Return ResourceManager.GetString("eventoCTeTiposBasico_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property eventoCTeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("eventoCTeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evEPECCTe_v1_04() As String
            Get
                Return ResourceManager.GetString("evEPECCTe_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evEPECCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("evEPECCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evEPECCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("evEPECCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evGTV_v3_00() As String
            Get
                Return ResourceManager.GetString("evGTV_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evPrestDesacordo_v3_00() As String
            Get
                Return ResourceManager.GetString("evPrestDesacordo_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evRegMultimodal_v2_00() As String
            Get
                Return ResourceManager.GetString("evRegMultimodal_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property evRegMultimodal_v3_00() As String
            Get
                Return ResourceManager.GetString("evRegMultimodal_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GTVe_v3_00() As String
            Get
                Return ResourceManager.GetString("GTVe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCte_v1_01() As String
            Get
                Return ResourceManager.GetString("inutCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCte_v1_03() As String
            Get
                Return ResourceManager.GetString("inutCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCte_v1_04() As String
            Get
                Return ResourceManager.GetString("inutCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("inutCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("inutCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCteTiposBasico_v1_01() As String
            Get
                Return ResourceManager.GetString("inutCteTiposBasico_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCteTiposBasico_v1_03() As String
            Get
                Return ResourceManager.GetString("inutCteTiposBasico_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCteTiposBasico_v1_04() As String
            Get
                Return ResourceManager.GetString("inutCteTiposBasico_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCTeTiposBasico_v2_00() As String
            Get
                Return ResourceManager.GetString("inutCTeTiposBasico_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inutCTeTiposBasico_v3_00() As String
            Get
                Return ResourceManager.GetString("inutCTeTiposBasico_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property leiauteConsultaCadastro_v1_01() As String
            Get
                Return ResourceManager.GetString("leiauteConsultaCadastro_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCancCTe_v1_01() As String
            Get
                Return ResourceManager.GetString("procCancCTe_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCancCTe_v1_03() As String
            Get
                Return ResourceManager.GetString("procCancCTe_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCancCTe_v1_04() As String
            Get
                Return ResourceManager.GetString("procCancCTe_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCTe_v1_02() As String
            Get
                Return ResourceManager.GetString("procCTe_v1_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCTe_v1_03() As String
            Get
                Return ResourceManager.GetString("procCTe_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCTe_v1_04() As String
            Get
                Return ResourceManager.GetString("procCTe_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("procCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("procCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procCTeOS_v3_00() As String
            Get
                Return ResourceManager.GetString("procCTeOS_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procEventoCTe_v1_04() As String
            Get
                Return ResourceManager.GetString("procEventoCTe_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procEventoCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("procEventoCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procEventoCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("procEventoCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procGTVe_v3_00() As String
            Get
                Return ResourceManager.GetString("procGTVe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procInutCTe_v1_01() As String
            Get
                Return ResourceManager.GetString("procInutCTe_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procInutCTe_v1_03() As String
            Get
                Return ResourceManager.GetString("procInutCTe_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procInutCTe_v1_04() As String
            Get
                Return ResourceManager.GetString("procInutCTe_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procInutCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("procInutCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property procInutCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("procInutCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retCancCte_v1_01() As String
            Get
                Return ResourceManager.GetString("retCancCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retCancCte_v1_03() As String
            Get
                Return ResourceManager.GetString("retCancCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retCancCte_v1_04() As String
            Get
                Return ResourceManager.GetString("retCancCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsCad_v1_01() As String
            Get
                Return ResourceManager.GetString("retConsCad_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsReciCte_v1_01() As String
            Get
                Return ResourceManager.GetString("retConsReciCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsReciCte_v1_03() As String
            Get
                Return ResourceManager.GetString("retConsReciCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsReciCte_v1_04() As String
            Get
                Return ResourceManager.GetString("retConsReciCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsReciCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("retConsReciCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsReciCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("retConsReciCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsSitCte_v1_01() As String
            Get
                Return ResourceManager.GetString("retConsSitCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsSitCte_v1_03() As String
            Get
                Return ResourceManager.GetString("retConsSitCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsSitCte_v1_04() As String
            Get
                Return ResourceManager.GetString("retConsSitCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsSitCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("retConsSitCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsSitCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("retConsSitCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsStatServCte_v1_01() As String
            Get
                Return ResourceManager.GetString("retConsStatServCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsStatServCte_v1_03() As String
            Get
                Return ResourceManager.GetString("retConsStatServCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsStatServCte_v1_04() As String
            Get
                Return ResourceManager.GetString("retConsStatServCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsStatServCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("retConsStatServCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retConsStatServCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("retConsStatServCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("retCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retCTeOS_v3_00() As String
            Get
                Return ResourceManager.GetString("retCTeOS_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEnviCte_v1_02() As String
            Get
                Return ResourceManager.GetString("retEnviCte_v1_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEnviCte_v1_03() As String
            Get
                Return ResourceManager.GetString("retEnviCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEnviCte_v1_04() As String
            Get
                Return ResourceManager.GetString("retEnviCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEnviCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("retEnviCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEnviCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("retEnviCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEventoCTe_v1_04() As String
            Get
                Return ResourceManager.GetString("retEventoCTe_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEventoCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("retEventoCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retEventoCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("retEventoCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retGTVe_v3_00() As String
            Get
                Return ResourceManager.GetString("retGTVe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retInutCte_v1_01() As String
            Get
                Return ResourceManager.GetString("retInutCte_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retInutCte_v1_03() As String
            Get
                Return ResourceManager.GetString("retInutCte_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retInutCte_v1_04() As String
            Get
                Return ResourceManager.GetString("retInutCte_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retInutCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("retInutCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property retInutCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("retInutCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tiposBasico_v1_02() As String
            Get
                Return ResourceManager.GetString("tiposBasico_v1_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tiposBasicoCTe_v1_02() As String
            Get
                Return ResourceManager.GetString("tiposBasicoCTe_v1_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tiposGeralCTe_v1_03() As String
            Get
                Return ResourceManager.GetString("tiposGeralCTe_v1_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tiposGeralCTe_v1_04() As String
            Get
                Return ResourceManager.GetString("tiposGeralCTe_v1_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tiposGeralCTe_v2_00() As String
            Get
                Return ResourceManager.GetString("tiposGeralCTe_v2_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property tiposGeralCTe_v3_00() As String
            Get
                Return ResourceManager.GetString("tiposGeralCTe_v3_00", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property xmldsig_core_schema_v1_01() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property xmldsig_core_schema_v1_011() As String
            Get
                Return ResourceManager.GetString("xmldsig_core_schema_v1_011", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
