' Holds the column names of the abstract entity _UnidadePer in two forms, plus a private holder of
' per-column field objects. Because the class is MustInherit and derives from SqlClientEntity, it
' is used only through subclasses. ColumnNames gives every name as a compile-time constant.
' UnidadePerColumnNames returns the same text from read-only instance properties, starting at
' C16_unid, so a rename must change both spellings together. MyFields keeps one UAUADODB.Field
' reference per column from Empresa_unid through C11_unid behind plain get/set properties. None of
' these members reads or writes data itself.
Imports Talledex.UAU.DAL
Imports UAUADODB

'''<summary>
''' Summary of UnidadePer object.
'''</summary>
Partial Public MustInherit Class _UnidadePer
    Inherits SqlClientEntity

#Region "Inner Classes"

    ''' <summary>
    ''' ComVisible(False) keeps ColumnNames out of what COM clients can see, even when the assembly
    ''' as a whole is COM-visible. The names therefore reach only .NET callers. As constants they
    ''' can be used in places that need a compile-time value, such as Select Case labels and
    ''' attribute arguments.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value is the same as its own name. So ColumnNames.Empresa_unid and the
        ''' literal "Empresa_unid" are interchangeable. VB copies Const values into calling code
        ''' when that code is compiled. Changing a string here takes effect in another assembly only
        ''' after that assembly is rebuilt.
        ''' </summary>
        Public Const Empresa_unid As String = "Empresa_unid"
        Public Const Prod_unid As String = "Prod_unid"
        Public Const NumPer_unid As String = "NumPer_unid"
        Public Const Obra_unid As String = "Obra_unid"
        Public Const Qtde_unid As String = "Qtde_unid"
        Public Const Vendido_unid As String = "Vendido_unid"
        Public Const Codigo_Unid As String = "Codigo_Unid"
        Public Const PorcentPr_Unid As String = "PorcentPr_Unid"
        ''' <summary>
        ''' C1_unid through C45_unid are 45 numbered names that all follow one pattern, with the
        ''' number placed between "C" and "_unid". A wrong digit in either the name or the value
        ''' would be invisible at compile time, because both are plain strings.
        ''' </summary>
        Public Const C1_unid As String = "C1_unid"
        Public Const C2_unid As String = "C2_unid"
        Public Const C3_unid As String = "C3_unid"
        Public Const C4_unid As String = "C4_unid"
        Public Const C5_unid As String = "C5_unid"
        Public Const C6_unid As String = "C6_unid"
        Public Const C7_unid As String = "C7_unid"
        Public Const C8_unid As String = "C8_unid"
        Public Const C9_unid As String = "C9_unid"
        Public Const C10_unid As String = "C10_unid"
        Public Const C11_unid As String = "C11_unid"
        Public Const C12_unid As String = "C12_unid"
        Public Const C13_unid As String = "C13_unid"
        Public Const C14_unid As String = "C14_unid"
        Public Const C15_unid As String = "C15_unid"
        ''' <summary>
        ''' From C16_unid onward, each constant has a twin read-only property in
        ''' UnidadePerColumnNames that returns the same text. For example, ColumnNames.C16_unid and
        ''' an instance's C16_unid both give "C16_unid", and the two must stay identical.
        ''' </summary>
        Public Const C16_unid As String = "C16_unid"
        Public Const C17_unid As String = "C17_unid"
        Public Const C18_unid As String = "C18_unid"
        Public Const C19_unid As String = "C19_unid"
        Public Const C20_unid As String = "C20_unid"
        Public Const C21_unid As String = "C21_unid"
        Public Const C22_unid As String = "C22_unid"
        Public Const C23_unid As String = "C23_unid"
        Public Const C24_unid As String = "C24_unid"
        Public Const C25_unid As String = "C25_unid"
        Public Const C26_unid As String = "C26_unid"
        Public Const C27_unid As String = "C27_unid"
        Public Const C28_unid As String = "C28_unid"
        Public Const C29_unid As String = "C29_unid"
        Public Const C30_unid As String = "C30_unid"
        Public Const C31_unid As String = "C31_unid"
        Public Const C32_unid As String = "C32_unid"
        Public Const C33_unid As String = "C33_unid"
        Public Const C34_unid As String = "C34_unid"
        Public Const C35_unid As String = "C35_unid"
        Public Const C36_unid As String = "C36_unid"
        Public Const C37_unid As String = "C37_unid"
        Public Const C38_unid As String = "C38_unid"
        Public Const C39_unid As String = "C39_unid"
        Public Const C40_unid As String = "C40_unid"
        Public Const C41_unid As String = "C41_unid"
        Public Const C42_unid As String = "C42_unid"
        Public Const C43_unid As String = "C43_unid"
        Public Const C44_unid As String = "C44_unid"
        Public Const C45_unid As String = "C45_unid"
        ''' <summary>
        ''' The named columns after the numbered series begin here. Their order matches the order of
        ''' the properties in UnidadePerColumnNames, which makes side-by-side checks of the two
        ''' lists straightforward.
        ''' </summary>
        Public Const Anexos_unid As String = "Anexos_unid"
        Public Const Identificador_unid As String = "Identificador_unid"
        Public Const UsrCad_unid As String = "UsrCad_unid"
        Public Const DataCad_unid As String = "DataCad_unid"
        Public Const ValPreco_unid As String = "ValPreco_unid"
        Public Const FracaoIdeal_unid As String = "FracaoIdeal_unid"
        Public Const NumObe_unid As String = "NumObe_unid"
        Public Const ObjEspelhoTop_unid As String = "ObjEspelhoTop_unid"
        Public Const ObjEspelhoLeft_unid As String = "ObjEspelhoLeft_unid"
        Public Const PorcentComissao_unid As String = "PorcentComissao_unid"
        Public Const CodTipProd_unid As String = "CodTipProd_unid"
        Public Const NumCategStatus_unid As String = "NumCategStatus_unid"
        Public Const FracaoIdealDecimal_unid As String = "FracaoIdealDecimal_unid"
        Public Const DataEntregaChaves_unid As String = "DataEntregaChaves_unid"
        Public Const DataReconhecimentoReceitaMapa_unid As String = "DataReconhecimentoReceitaMapa_unid"
        ''' <summary>
        ''' UnidadeVendidaDacao_unid is the last name in both ColumnNames and UnidadePerColumnNames.
        ''' A new column added here should also get a matching property there if the two lists are
        ''' meant to stay parallel.
        ''' </summary>
        Public Const UnidadeVendidaDacao_unid As String = "UnidadeVendidaDacao_unid"
    End Class

    Partial Private Class MyFields
        ''' <summary>
        ''' Each field starts as Nothing and holds whatever Field reference was last assigned
        ''' through its property. The class is Private, so only code inside _UnidadePer can create
        ''' or reach an instance of it.
        ''' </summary>
        Private _Empresa_unid As UAUADODB.Field
        Private _Prod_unid As UAUADODB.Field
        Private _NumPer_unid As UAUADODB.Field
        Private _Obra_unid As UAUADODB.Field
        Private _Qtde_unid As UAUADODB.Field
        Private _Vendido_unid As UAUADODB.Field
        Private _Codigo_Unid As UAUADODB.Field
        Private _PorcentPr_Unid As UAUADODB.Field
        ''' <summary>
        ''' The numbered fields run C1 through C11 here, one per numbered column, and use the same
        ''' underscore-prefixed naming as the fields above.
        ''' </summary>
        Private _C1_unid As UAUADODB.Field
        Private _C2_unid As UAUADODB.Field
        Private _C3_unid As UAUADODB.Field
        Private _C4_unid As UAUADODB.Field
        Private _C5_unid As UAUADODB.Field
        Private _C6_unid As UAUADODB.Field
        Private _C7_unid As UAUADODB.Field
        Private _C8_unid As UAUADODB.Field
        Private _C9_unid As UAUADODB.Field
        Private _C10_unid As UAUADODB.Field
        Private _C11_unid As UAUADODB.Field

        ''' <summary>
        ''' The getter and setter pass the value straight through, with no validation, conversion or
        ''' change notification. Reading before any assignment returns Nothing. Assigning Nothing is
        ''' accepted and stored as is.
        ''' </summary>
        Public Property Empresa_unid() As UAUADODB.Field
            Get
                Return _Empresa_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' This plain assignment replaces the previous reference. Nothing is done with the
                ' Field object being replaced.
                _Empresa_unid = value
            End Set
        End Property

        Public Property Prod_unid() As UAUADODB.Field
            Get
                Return _Prod_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Prod_unid = value
            End Set
        End Property

        Public Property NumPer_unid() As UAUADODB.Field
            Get
                Return _NumPer_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumPer_unid = value
            End Set
        End Property

        Public Property Obra_unid() As UAUADODB.Field
            Get
                Return _Obra_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Obra_unid = value
            End Set
        End Property

        ''' <summary>
        ''' The property is spelled the same as the column name in ColumnNames.Qtde_unid. Code that
        ''' maps names to properties by text relies on that match, so a rename must change both.
        ''' </summary>
        Public Property Qtde_unid() As UAUADODB.Field
            Get
                Return _Qtde_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Qtde_unid = value
            End Set
        End Property

        Public Property Vendido_unid() As UAUADODB.Field
            Get
                Return _Vendido_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Vendido_unid = value
            End Set
        End Property

        ''' <summary>
        ''' The capital U in Codigo_Unid follows the spelling in ColumnNames.Codigo_Unid, unlike the
        ''' lowercase _unid used by most names. Name comparisons that are case-sensitive would fail
        ''' if one side were changed alone.
        ''' </summary>
        Public Property Codigo_Unid() As UAUADODB.Field
            Get
                Return _Codigo_Unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Codigo_Unid = value
            End Set
        End Property

        ''' <summary>
        ''' PorcentPr_Unid also uses a capital U, matching ColumnNames.PorcentPr_Unid.
        ''' </summary>
        Public Property PorcentPr_Unid() As UAUADODB.Field
            Get
                Return _PorcentPr_Unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PorcentPr_Unid = value
            End Set
        End Property

        ''' <summary>
        ''' The numbered properties from C1_unid to C11_unid follow the same pass-through pattern as
        ''' the named ones above them.
        ''' </summary>
        Public Property C1_unid() As UAUADODB.Field
            Get
                Return _C1_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C1_unid = value
            End Set
        End Property

        Public Property C2_unid() As UAUADODB.Field
            Get
                Return _C2_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C2_unid = value
            End Set
        End Property

        Public Property C3_unid() As UAUADODB.Field
            Get
                Return _C3_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C3_unid = value
            End Set
        End Property

        Public Property C4_unid() As UAUADODB.Field
            Get
                Return _C4_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C4_unid = value
            End Set
        End Property

        Public Property C5_unid() As UAUADODB.Field
            Get
                Return _C5_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C5_unid = value
            End Set
        End Property

        Public Property C6_unid() As UAUADODB.Field
            Get
                Return _C6_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C6_unid = value
            End Set
        End Property

        Public Property C7_unid() As UAUADODB.Field
            Get
                Return _C7_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C7_unid = value
            End Set
        End Property

        Public Property C8_unid() As UAUADODB.Field
            Get
                Return _C8_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C8_unid = value
            End Set
        End Property

        Public Property C9_unid() As UAUADODB.Field
            Get
                Return _C9_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C9_unid = value
            End Set
        End Property

        Public Property C10_unid() As UAUADODB.Field
            Get
                Return _C10_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C10_unid = value
            End Set
        End Property

        ''' <summary>
        ''' C11_unid is the last property in MyFields, so the backing fields and properties here
        ''' both end at C11.
        ''' </summary>
        Public Property C11_unid() As UAUADODB.Field
            Get
                Return _C11_unid
            End Get
            Set(ByVal value As UAUADODB.Field)
                _C11_unid = value
            End Set
        End Property
    End Class

#End Region

    Partial Public Class UnidadePerColumnNames

        ''' <summary>
        ''' These are instance properties, so a caller needs an UnidadePerColumnNames object rather
        ''' than the class name. That is unlike the Shared-style access ColumnNames.C16_unid gives
        ''' through its constants. The list begins at C16_unid. Each getter returns a string
        ''' literal, and .NET interns literals, so repeated calls give the same string instance.
        ''' </summary>
        Public ReadOnly Property C16_unid() As String
            Get
                ' This returned text must equal ColumnNames.C16_unid. A difference would make the
                ' two lookups name different columns.
                Return "C16_unid"
            End Get
        End Property

        Public ReadOnly Property C17_unid() As String
            Get
                Return "C17_unid"
            End Get
        End Property

        Public ReadOnly Property C18_unid() As String
            Get
                Return "C18_unid"
            End Get
        End Property

        Public ReadOnly Property C19_unid() As String
            Get
                Return "C19_unid"
            End Get
        End Property

        Public ReadOnly Property C20_unid() As String
            Get
                Return "C20_unid"
            End Get
        End Property

        Public ReadOnly Property C21_unid() As String
            Get
                Return "C21_unid"
            End Get
        End Property

        Public ReadOnly Property C22_unid() As String
            Get
                Return "C22_unid"
            End Get
        End Property

        Public ReadOnly Property C23_unid() As String
            Get
                Return "C23_unid"
            End Get
        End Property

        Public ReadOnly Property C24_unid() As String
            Get
                Return "C24_unid"
            End Get
        End Property

        Public ReadOnly Property C25_unid() As String
            Get
                Return "C25_unid"
            End Get
        End Property

        ''' <summary>
        ''' Like the other getters, this takes no input and has no side effects, so it returns the
        ''' same value whether called once or many times.
        ''' </summary>
        Public ReadOnly Property C26_unid() As String
            Get
                Return "C26_unid"
            End Get
        End Property

        Public ReadOnly Property C27_unid() As String
            Get
                Return "C27_unid"
            End Get
        End Property

        Public ReadOnly Property C28_unid() As String
            Get
                Return "C28_unid"
            End Get
        End Property

        Public ReadOnly Property C29_unid() As String
            Get
                Return "C29_unid"
            End Get
        End Property

        Public ReadOnly Property C30_unid() As String
            Get
                Return "C30_unid"
            End Get
        End Property

        Public ReadOnly Property C31_unid() As String
            Get
                Return "C31_unid"
            End Get
        End Property

        Public ReadOnly Property C32_unid() As String
            Get
                Return "C32_unid"
            End Get
        End Property

        Public ReadOnly Property C33_unid() As String
            Get
                Return "C33_unid"
            End Get
        End Property

        Public ReadOnly Property C34_unid() As String
            Get
                Return "C34_unid"
            End Get
        End Property

        Public ReadOnly Property C35_unid() As String
            Get
                Return "C35_unid"
            End Get
        End Property

        Public ReadOnly Property C36_unid() As String
            Get
                Return "C36_unid"
            End Get
        End Property

        Public ReadOnly Property C37_unid() As String
            Get
                Return "C37_unid"
            End Get
        End Property

        Public ReadOnly Property C38_unid() As String
            Get
                Return "C38_unid"
            End Get
        End Property

        Public ReadOnly Property C39_unid() As String
            Get
                Return "C39_unid"
            End Get
        End Property

        Public ReadOnly Property C40_unid() As String
            Get
                Return "C40_unid"
            End Get
        End Property

        Public ReadOnly Property C41_unid() As String
            Get
                Return "C41_unid"
            End Get
        End Property

        Public ReadOnly Property C42_unid() As String
            Get
                Return "C42_unid"
            End Get
        End Property

        Public ReadOnly Property C43_unid() As String
            Get
                Return "C43_unid"
            End Get
        End Property

        Public ReadOnly Property C44_unid() As String
            Get
                Return "C44_unid"
            End Get
        End Property

        ''' <summary>
        ''' C45_unid ends the numbered series and matches the last numbered constant in ColumnNames.
        ''' </summary>
        Public ReadOnly Property C45_unid() As String
            Get
                Return "C45_unid"
            End Get
        End Property

        ''' <summary>
        ''' The named properties after the numbered series follow the same order as their constants
        ''' in ColumnNames.
        ''' </summary>
        Public ReadOnly Property Anexos_unid() As String
            Get
                Return "Anexos_unid"
            End Get
        End Property

        Public ReadOnly Property Identificador_unid() As String
            Get
                Return "Identificador_unid"
            End Get
        End Property

        Public ReadOnly Property UsrCad_unid() As String
            Get
                Return "UsrCad_unid"
            End Get
        End Property

        ''' <summary>
        ''' The property name and the returned text are identical here, as they are in every getter
        ''' of this class. A rename has to change both spots, and the ColumnNames constant too.
        ''' </summary>
        Public ReadOnly Property DataCad_unid() As String
            Get
                Return "DataCad_unid"
            End Get
        End Property

        Public ReadOnly Property ValPreco_unid() As String
            Get
                Return "ValPreco_unid"
            End Get
        End Property

        Public ReadOnly Property FracaoIdeal_unid() As String
            Get
                Return "FracaoIdeal_unid"
            End Get
        End Property

        Public ReadOnly Property NumObe_unid() As String
            Get
                Return "NumObe_unid"
            End Get
        End Property

        Public ReadOnly Property ObjEspelhoTop_unid() As String
            Get
                Return "ObjEspelhoTop_unid"
            End Get
        End Property

        Public ReadOnly Property ObjEspelhoLeft_unid() As String
            Get
                Return "ObjEspelhoLeft_unid"
            End Get
        End Property

        ''' <summary>
        ''' The returned text matches ColumnNames.PorcentComissao_unid letter for letter, including
        ''' the lowercase _unid.
        ''' </summary>
        Public ReadOnly Property PorcentComissao_unid() As String
            Get
                Return "PorcentComissao_unid"
            End Get
        End Property

        Public ReadOnly Property CodTipProd_unid() As String
            Get
                Return "CodTipProd_unid"
            End Get
        End Property

        Public ReadOnly Property NumCategStatus_unid() As String
            Get
                Return "NumCategStatus_unid"
            End Get
        End Property

        ''' <summary>
        ''' The returned text is FracaoIdealDecimal_unid, which is a separate name from
        ''' FracaoIdeal_unid above and must not be confused with it when editing either one.
        ''' </summary>
        Public ReadOnly Property FracaoIdealDecimal_unid() As String
            Get
                Return "FracaoIdealDecimal_unid"
            End Get
        End Property

        Public ReadOnly Property DataEntregaChaves_unid() As String
            Get
                Return "DataEntregaChaves_unid"
            End Get
        End Property

        ''' <summary>
        ''' DataReconhecimentoReceitaMapa_unid is the longest name in the list. A typo in this
        ''' literal would not be caught at compile time, so it should be checked against
        ''' ColumnNames.DataReconhecimentoReceitaMapa_unid.
        ''' </summary>
        Public ReadOnly Property DataReconhecimentoReceitaMapa_unid() As String
            Get
                Return "DataReconhecimentoReceitaMapa_unid"
            End Get
        End Property

        ''' <summary>
        ''' This is the final property and pairs with the final constant in ColumnNames.
        ''' </summary>
        Public ReadOnly Property UnidadeVendidaDacao_unid() As String
            Get
                Return "UnidadeVendidaDacao_unid"
            End Get
        End Property

    End Class

End Class
