' Adds to the partial base class, through its nested column-names class, read-only properties
' naming the tax columns of an item row in the "Imposto IBS CBS" region. Each getter returns a
' string that matches the property's name exactly, with no logic or state. If either a property or
' its string is renamed, the other must be renamed with it so the two stay matched.
Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Partial Public Class ItensNotaFiscalProdutoColumnNames

#Region "Imposto IBS CBS"
        ''' <summary>
        ''' The rate and value columns below come in parallel sets for the UF and Municipio parts,
        ''' so any new part needs both a Porc and a Val entry.
        ''' </summary>
        Public ReadOnly Property PorcIBSUF_infp() As String
            Get
                Return "PorcIBSUF_infp"
            End Get
        End Property

        ''' <summary>
        ''' The "Efetiva" columns are separate names beside the plain rate columns, so the two kinds
        ''' of rate can be told apart.
        ''' </summary>
        Public ReadOnly Property PorcIBSUFEfetiva_infp() As String
            Get
                Return "PorcIBSUFEfetiva_infp"
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipio_infp() As String
            Get
                Return "PorcIBSMunicipio_infp"
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipioEfetiva_infp() As String
            Get
                Return "PorcIBSMunicipioEfetiva_infp"
            End Get
        End Property

        ''' <summary>
        ''' A single base column is shared by both the CBS and the IBS values.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_infp() As String
            Get
                Return "ValBaseCBSIBS_infp"
            End Get
        End Property

        Public ReadOnly Property ValCBS_infp() As String
            Get
                Return "ValCBS_infp"
            End Get
        End Property

        Public ReadOnly Property ValIBSUF_infp() As String
            Get
                Return "ValIBSUF_infp"
            End Get
        End Property

        Public ReadOnly Property ValIBSMunicipio_infp() As String
            Get
                Return "ValIBSMunicipio_infp"
            End Get
        End Property

        ''' <summary>
        ''' The reduction percentages are split by tax, one column for CBS and one for IBS.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_infp() As String
            Get
                Return "PorcentReducaoCBS_infp"
            End Get
        End Property

        Public ReadOnly Property PorcentReducaoIBS_infp() As String
            Get
                Return "PorcentReducaoIBS_infp"
            End Get
        End Property

        Public ReadOnly Property STCBSReg_infp() As String
            Get
                Return "STCBSReg_infp"
            End Get
        End Property

        ''' <summary>
        ''' Each "Num" column pairs with the text column just before it, which gives two separate
        ''' names for what the base name describes.
        ''' </summary>
        Public ReadOnly Property NumSTCBSReg_infp() As String
            Get
                Return "NumSTCBSReg_infp"
            End Get
        End Property

        Public ReadOnly Property ClassTribCBSReg_infp() As String
            Get
                Return "ClassTribCBSReg_infp"
            End Get
        End Property

        Public ReadOnly Property NumCTCBSReg_infp() As String
            Get
                Return "NumCTCBSReg_infp"
            End Get
        End Property

        ''' <summary>
        ''' From here the "Reg" columns follow the same rate-then-value pattern as the unsuffixed
        ''' columns above.
        ''' </summary>
        Public ReadOnly Property PorcCBSReg_infp() As String
            Get
                Return "PorcCBSReg_infp"
            End Get
        End Property

        Public ReadOnly Property PorcIBSUFReg_infp() As String
            Get
                Return "PorcIBSUFReg_infp"
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipioReg_infp() As String
            Get
                Return "PorcIBSMunicipioReg_infp"
            End Get
        End Property

        Public ReadOnly Property ValCBSReg_infp() As String
            Get
                Return "ValCBSReg_infp"
            End Get
        End Property

        Public ReadOnly Property ValIBSUFReg_infp() As String
            Get
                Return "ValIBSUFReg_infp"
            End Get
        End Property

        ''' <summary>
        ''' Closes the "Reg" set, whose value columns follow the same CBS, UF and Municipio order as
        ''' its rate columns.
        ''' </summary>
        Public ReadOnly Property ValIBSMunicipioReg_infp() As String
            Get
                Return "ValIBSMunicipioReg_infp"
            End Get
        End Property
#End Region

    End Class

End Class
