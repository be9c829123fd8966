' Names the columns of the fiscal service code entity and holds one field slot per column.
' ColumnNames gives a string constant for every column, CodigoServicoFiscalColumnNames returns one
' of those names through an instance property, and MyFields keeps a UAUADODB.Field reference per
' column, stored and read through its members. Nothing links these pieces except matching text.
' Renaming a column means editing the constant, the property string and the MyFields member by
' hand, or lookups by that name will stop matching.
Imports Talledex.UAU.DAL
Imports System.Data

Partial Public MustInherit Class _CodigoServicoFiscal
    Inherits SqlClientEntity

    Partial Public Class CodigoServicoFiscalColumnNames

        ''' <summary>
        ''' This is an instance property, not a shared constant, so reading it needs an object of
        ''' CodigoServicoFiscalColumnNames. Its text must stay equal to ColumnNames.TipoOperacao_csf
        ''' by hand, because neither refers to the other.
        ''' </summary>
        Public ReadOnly Property TipoOperacao_csf() As String
            Get
                ' The returned literal is the exact column name. If it differs from the database
                ' column by even one letter, a lookup by this name finds no column.
                Return "TipoOperacao_csf"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComVisible(False) keeps ColumnNames out of any COM type library built from the assembly.
    ''' .NET callers still use the constants normally.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value is its own identifier, so ColumnNames.X can stand in for the
        ''' literal "X". VB inlines Const values into the calling code when it compiles. A changed
        ''' value therefore reaches other assemblies only after they are rebuilt.
        ''' </summary>
        Public Const Num_csf As String = "Num_csf"
        Public Const Descr_csf As String = "Descr_csf"
        ''' <summary>
        ''' The columns for each tax suffix form a set: PorcBaseCalculoX, PorcX and DeduzirNfX here,
        ''' then NumCimpX and CapX further down. Adding or dropping one suffix touches several
        ''' constants, plus the matching MyFields members.
        ''' </summary>
        Public Const PorcBaseCalculoIRRF_csf As String = "PorcBaseCalculoIRRF_csf"
        Public Const PorcIRRF_csf As String = "PorcIRRF_csf"
        Public Const DeduzirNfIRRF_csf As String = "DeduzirNfIRRF_csf"
        ''' <summary>
        ''' This is the only INSS column outside the PorcBaseCalculo, Porc, DeduzirNf pattern. Its
        ''' field in MyFields is documented as Boolean.
        ''' </summary>
        Public Const ReterINSSMenorQueMinimo_csf As String = "ReterINSSMenorQueMinimo_csf"
        Public Const PorcBaseCalculoINSS_csf As String = "PorcBaseCalculoINSS_csf"
        Public Const PorcINSS_csf As String = "PorcINSS_csf"
        Public Const DeduzirNfINSS_csf As String = "DeduzirNfINSS_csf"
        Public Const PorcBaseCalculoPIS_csf As String = "PorcBaseCalculoPIS_csf"
        Public Const PorcPIS_csf As String = "PorcPIS_csf"
        Public Const DeduzirNfPIS_csf As String = "DeduzirNfPIS_csf"
        Public Const PorcBaseCalculoCOFINS_csf As String = "PorcBaseCalculoCOFINS_csf"
        Public Const PorcCOFINS_csf As String = "PorcCOFINS_csf"
        Public Const DeduzirNfCOFINS_csf As String = "DeduzirNfCOFINS_csf"
        Public Const PorcBaseCalculoCSLL_csf As String = "PorcBaseCalculoCSLL_csf"
        Public Const PorcCSLL_csf As String = "PorcCSLL_csf"
        Public Const DeduzirNfCSLL_csf As String = "DeduzirNfCSLL_csf"
        ''' <summary>
        ''' The constants change kind here. Up to this point they name per-tax settings. UsrCad_csf,
        ''' DataCad_csf and AtInat_csf are per-row columns not tied to any tax suffix.
        ''' </summary>
        Public Const UsrCad_csf As String = "UsrCad_csf"
        Public Const DataCad_csf As String = "DataCad_csf"
        Public Const AtInat_csf As String = "AtInat_csf"
        ''' <summary>
        ''' The NumCimp constants reuse the same suffix order as the earlier groups, except that
        ''' ISS's NumCimp appears later with the other ISS columns.
        ''' </summary>
        Public Const NumCimpIRRF_csf As String = "NumCimpIRRF_csf"
        Public Const NumCimpPIS_csf As String = "NumCimpPIS_csf"
        Public Const NumCimpCOFINS_csf As String = "NumCimpCOFINS_csf"
        Public Const NumCimpCSLL_csf As String = "NumCimpCSLL_csf"
        Public Const NumCimpINSS_csf As String = "NumCimpINSS_csf"
        ''' <summary>
        ''' ISS gets its PorcBaseCalculo, Porc, DeduzirNf and NumCimp columns together, after the
        ''' earlier tax groups rather than among them.
        ''' </summary>
        Public Const PorcBaseCalculoISS_csf As String = "PorcBaseCalculoISS_csf"
        Public Const PorcISS_csf As String = "PorcISS_csf"
        Public Const DeduzirNfISS_csf As String = "DeduzirNfISS_csf"
        Public Const NumCimpISS_csf As String = "NumCimpISS_csf"
        Public Const UsoPara_csf As String = "UsoPara_csf"
        Public Const CodigoTtsr_csf As String = "CodigoTtsr_csf"
        ''' <summary>
        ''' INSSAdicional follows the same three-column pattern as the other taxes, plus a separate
        ''' TipoINSSAdicional_csf column.
        ''' </summary>
        Public Const PorcBaseCalculoINSSAdicional_csf As String = "PorcBaseCalculoINSSAdicional_csf"
        Public Const PorcINSSAdicional_csf As String = "PorcINSSAdicional_csf"
        Public Const DeduzirNfINSSAdicional_csf As String = "DeduzirNfINSSAdicional_csf"
        Public Const TipoINSSAdicional_csf As String = "TipoINSSAdicional_csf"
        Public Const CodigoCsrf_csf As String = "CodigoCsrf_csf"
        ''' <summary>
        ''' The Cap constants cover six suffixes: ISS, IRRF, PIS, COFINS, CSLL and INSS.
        ''' INSSAdicional has no Cap column.
        ''' </summary>
        Public Const CapISS_csf As String = "CapISS_csf"
        Public Const CapIRRF_csf As String = "CapIRRF_csf"
        Public Const CapPIS_csf As String = "CapPIS_csf"
        Public Const CapCOFINS_csf As String = "CapCOFINS_csf"
        Public Const CapCSLL_csf As String = "CapCSLL_csf"
        Public Const CapINSS_csf As String = "CapINSS_csf"
        Public Const CodigoTnrr_csf As String = "CodigoTnrr_csf"
        Public Const CodigoNbs_csf As String = "CodigoNbs_csf"
        ''' <summary>
        ''' From here the columns use the CBS and IBS suffixes. IBS is split into IBSUF and IBSMun
        ''' for the NumCimp and Cap columns, but uses a single PorcentReducaoIBS_csf.
        ''' </summary>
        Public Const NumSTCBSIBS_csf As String = "NumSTCBSIBS_csf"
        Public Const NumClassTrib_csf As String = "NumClassTrib_csf"
        Public Const NumCimpCBS_csf As String = "NumCimpCBS_csf"
        Public Const NumCimpIBSUF_csf As String = "NumCimpIBSUF_csf"
        Public Const NumCimpIBSMun_csf As String = "NumCimpIBSMun_csf"
        Public Const CapCBS_csf As String = "CapCBS_csf"
        Public Const CapIBSUF_csf As String = "CapIBSUF_csf"
        Public Const CapIBSMun_csf As String = "CapIBSMun_csf"
        Public Const PorcentReducaoCBS_csf As String = "PorcentReducaoCBS_csf"
        Public Const PorcentReducaoIBS_csf As String = "PorcentReducaoIBS_csf"
        Public Const CodigoTctn_csf As String = "CodigoTctn_csf"
        ''' <summary>
        ''' The Reg columns repeat the names NumSTCBSIBS_csf and NumClassTrib_csf with a Reg suffix.
        ''' They are distinct columns, so each needs its own constant and field.
        ''' </summary>
        Public Const NumSTCBSIBSReg_csf As String = "NumSTCBSIBSReg_csf"
        Public Const NumClassTribReg_csf As String = "NumClassTribReg_csf"
        Public Const CodigoTiop_csf As String = "CodigoTiop_csf"
        ''' <summary>
        ''' TipoOperacao_csf is defined twice: here as a constant and as the instance property in
        ''' CodigoServicoFiscalColumnNames. Both give the same string.
        ''' </summary>
        Public Const TipoOperacao_csf As String = "TipoOperacao_csf"
    End Class

    Partial Private Class MyFields

        ''' <summary>
        ''' Each MyFields member starts as Nothing until something assigns it. Code reading this
        ''' slot must therefore assign it first, or dereferencing the result raises a
        ''' NullReferenceException.
        ''' </summary>
        Private _Num_csf As UAUADODB.Field

        ''' <summary>
        ''' Num_csf (System.Int32)
        ''' </summary>
        Public Property Num_csf() As UAUADODB.Field
            Get
                ' The getter returns whatever was last stored, with no lookup, caching or null
                ' check.
                Return Me._Num_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' The setter accepts any Field without checking it, including Nothing or a Field
                ' for a different column. A mismatched assignment is not detected here.
                Me._Num_csf = value
            End Set
        End Property

        ''' <summary>
        ''' Descr_csf is documented as a String column. Its slot behaves like every other slot:
        ''' storage only, with no trimming or length check.
        ''' </summary>
        Private _Descr_csf As UAUADODB.Field

        ''' <summary>
        ''' Descr_csf (System.String)
        ''' </summary>
        Public Property Descr_csf() As UAUADODB.Field
            Get
                Return Me._Descr_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Descr_csf = value
            End Set
        End Property

        ''' <summary>
        ''' The PorcBaseCalculo and Porc fields for a tax are separate, independent slots. MyFields
        ''' applies no rule or calculation linking them.
        ''' </summary>
        Private _PorcBaseCalculoIRRF_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcBaseCalculoIRRF_csf (System.Double)
        ''' </summary>
        Public Property PorcBaseCalculoIRRF_csf() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoIRRF_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoIRRF_csf = value
            End Set
        End Property

        Private _PorcIRRF_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcIRRF_csf (System.Double)
        ''' </summary>
        Public Property PorcIRRF_csf() As UAUADODB.Field
            Get
                Return Me._PorcIRRF_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcIRRF_csf = value
            End Set
        End Property

        ''' <summary>
        ''' The DeduzirNf slots are documented as Boolean columns. MyFields only stores the Field,
        ''' so any conversion of its value happens where the value is read.
        ''' </summary>
        Private _DeduzirNfIRRF_csf As UAUADODB.Field

        ''' <summary>
        ''' DeduzirNfIRRF_csf (System.Boolean)
        ''' </summary>
        Public Property DeduzirNfIRRF_csf() As UAUADODB.Field
            Get
                Return Me._DeduzirNfIRRF_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfIRRF_csf = value
            End Set
        End Property

        ''' <summary>
        ''' This slot corresponds to the ReterINSSMenorQueMinimo_csf constant and, like the other
        ''' slots, keeps only the Field reference.
        ''' </summary>
        Private _ReterINSSMenorQueMinimo_csf As UAUADODB.Field

        ''' <summary>
        ''' ReterINSSMenorQueMinimo_csf (System.Boolean)
        ''' </summary>
        Public Property ReterINSSMenorQueMinimo_csf() As UAUADODB.Field
            Get
                Return Me._ReterINSSMenorQueMinimo_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ReterINSSMenorQueMinimo_csf = value
            End Set
        End Property

        Private _PorcBaseCalculoINSS_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcBaseCalculoINSS_csf (System.Double)
        ''' </summary>
        Public Property PorcBaseCalculoINSS_csf() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoINSS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoINSS_csf = value
            End Set
        End Property

        Private _PorcINSS_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcINSS_csf (System.Double)
        ''' </summary>
        Public Property PorcINSS_csf() As UAUADODB.Field
            Get
                Return Me._PorcINSS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcINSS_csf = value
            End Set
        End Property

        Private _DeduzirNfINSS_csf As UAUADODB.Field

        ''' <summary>
        ''' DeduzirNfINSS_csf (System.Boolean)
        ''' </summary>
        Public Property DeduzirNfINSS_csf() As UAUADODB.Field
            Get
                Return Me._DeduzirNfINSS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfINSS_csf = value
            End Set
        End Property

        Private _PorcBaseCalculoPIS_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcBaseCalculoPIS_csf (System.Double)
        ''' </summary>
        Public Property PorcBaseCalculoPIS_csf() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoPIS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoPIS_csf = value
            End Set
        End Property

        Private _PorcPIS_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcPIS_csf (System.Double)
        ''' </summary>
        Public Property PorcPIS_csf() As UAUADODB.Field
            Get
                Return Me._PorcPIS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcPIS_csf = value
            End Set
        End Property

        Private _DeduzirNfPIS_csf As UAUADODB.Field

        ''' <summary>
        ''' DeduzirNfPIS_csf (System.Boolean)
        ''' </summary>
        Public Property DeduzirNfPIS_csf() As UAUADODB.Field
            Get
                Return Me._DeduzirNfPIS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfPIS_csf = value
            End Set
        End Property

        Private _PorcBaseCalculoCOFINS_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcBaseCalculoCOFINS_csf (System.Double)
        ''' </summary>
        Public Property PorcBaseCalculoCOFINS_csf() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoCOFINS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoCOFINS_csf = value
            End Set
        End Property

        Private _PorcCOFINS_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcCOFINS_csf (System.Double)
        ''' </summary>
        Public Property PorcCOFINS_csf() As UAUADODB.Field
            Get
                Return Me._PorcCOFINS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcCOFINS_csf = value
            End Set
        End Property

        Private _DeduzirNfCOFINS_csf As UAUADODB.Field

        ''' <summary>
        ''' DeduzirNfCOFINS_csf (System.Boolean)
        ''' </summary>
        Public Property DeduzirNfCOFINS_csf() As UAUADODB.Field
            Get
                Return Me._DeduzirNfCOFINS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfCOFINS_csf = value
            End Set
        End Property

        Private _PorcBaseCalculoCSLL_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcBaseCalculoCSLL_csf (System.Double)
        ''' </summary>
        Public Property PorcBaseCalculoCSLL_csf() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoCSLL_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoCSLL_csf = value
            End Set
        End Property

        Private _PorcCSLL_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcCSLL_csf (System.Double)
        ''' </summary>
        Public Property PorcCSLL_csf() As UAUADODB.Field
            Get
                Return Me._PorcCSLL_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcCSLL_csf = value
            End Set
        End Property

        Private _DeduzirNfCSLL_csf As UAUADODB.Field

        ''' <summary>
        ''' DeduzirNfCSLL_csf (System.Boolean)
        ''' </summary>
        Public Property DeduzirNfCSLL_csf() As UAUADODB.Field
            Get
                Return Me._DeduzirNfCSLL_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DeduzirNfCSLL_csf = value
            End Set
        End Property

        ''' <summary>
        ''' UsrCad_csf and DataCad_csf are documented as String and DateTime. They are stored the
        ''' same way as the numeric slots.
        ''' </summary>
        Private _UsrCad_csf As UAUADODB.Field

        ''' <summary>
        ''' UsrCad_csf (System.String)
        ''' </summary>
        Public Property UsrCad_csf() As UAUADODB.Field
            Get
                Return Me._UsrCad_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._UsrCad_csf = value
            End Set
        End Property

        Private _DataCad_csf As UAUADODB.Field

        ''' <summary>
        ''' DataCad_csf (System.DateTime)
        ''' </summary>
        Public Property DataCad_csf() As UAUADODB.Field
            Get
                Return Me._DataCad_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DataCad_csf = value
            End Set
        End Property

        ''' <summary>
        ''' AtInat_csf is documented as Boolean and has no tax suffix. It belongs to the row as a
        ''' whole, not to a tax group.
        ''' </summary>
        Private _AtInat_csf As UAUADODB.Field

        ''' <summary>
        ''' AtInat_csf (System.Boolean)
        ''' </summary>
        Public Property AtInat_csf() As UAUADODB.Field
            Get
                Return Me._AtInat_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._AtInat_csf = value
            End Set
        End Property

        ''' <summary>
        ''' The NumCimp slots are documented as Int32, unlike the Double percentage slots. A value
        ''' read through them should be treated as an integer.
        ''' </summary>
        Private _NumCimpIRRF_csf As UAUADODB.Field

        ''' <summary>
        ''' NumCimpIRRF_csf (System.Int32)
        ''' </summary>
        Public Property NumCimpIRRF_csf() As UAUADODB.Field
            Get
                Return Me._NumCimpIRRF_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpIRRF_csf = value
            End Set
        End Property

        Private _NumCimpPIS_csf As UAUADODB.Field

        ''' <summary>
        ''' NumCimpPIS_csf (System.Int32)
        ''' </summary>
        Public Property NumCimpPIS_csf() As UAUADODB.Field
            Get
                Return Me._NumCimpPIS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpPIS_csf = value
            End Set
        End Property

        Private _NumCimpCOFINS_csf As UAUADODB.Field

        ''' <summary>
        ''' NumCimpCOFINS_csf (System.Int32)
        ''' </summary>
        Public Property NumCimpCOFINS_csf() As UAUADODB.Field
            Get
                Return Me._NumCimpCOFINS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpCOFINS_csf = value
            End Set
        End Property

        Private _NumCimpCSLL_csf As UAUADODB.Field

        ''' <summary>
        ''' NumCimpCSLL_csf (System.Int32)
        ''' </summary>
        Public Property NumCimpCSLL_csf() As UAUADODB.Field
            Get
                Return Me._NumCimpCSLL_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpCSLL_csf = value
            End Set
        End Property

        Private _NumCimpINSS_csf As UAUADODB.Field

        ''' <summary>
        ''' NumCimpINSS_csf (System.Int32)
        ''' </summary>
        Public Property NumCimpINSS_csf() As UAUADODB.Field
            Get
                Return Me._NumCimpINSS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._NumCimpINSS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' The ISS slots continue the per-tax pattern. The ISS group's DeduzirNf and NumCimp slots
        ''' follow as plain fields.
        ''' </summary>
        Private _PorcBaseCalculoISS_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcBaseCalculoISS_csf (System.Double)
        ''' </summary>
        Public Property PorcBaseCalculoISS_csf() As UAUADODB.Field
            Get
                Return Me._PorcBaseCalculoISS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcBaseCalculoISS_csf = value
            End Set
        End Property

        Private _PorcISS_csf As UAUADODB.Field

        ''' <summary>
        ''' PorcISS_csf (System.Double)
        ''' </summary>
        Public Property PorcISS_csf() As UAUADODB.Field
            Get
                Return Me._PorcISS_csf
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._PorcISS_csf = value
            End Set
        End Property

        ''' <summary>
        ''' From here each member is a plain Private field named after the ColumnNames constant with
        ''' the same suffix. Being Private, these fields can be used only by code inside MyFields.
        ''' </summary>
        Private _DeduzirNfISS_csf As UAUADODB.Field
        Private _NumCimpISS_csf As UAUADODB.Field
        Private _UsoPara_csf As UAUADODB.Field
        Private _CodigoTtsr_csf As UAUADODB.Field
        ''' <summary>
        ''' The INSSAdicional slots mirror the INSS trio, with TipoINSSAdicional_csf as the extra
        ''' slot.
        ''' </summary>
        Private _PorcBaseCalculoINSSAdicional_csf As UAUADODB.Field
        Private _PorcINSSAdicional_csf As UAUADODB.Field
        Private _DeduzirNfINSSAdicional_csf As UAUADODB.Field
        Private _TipoINSSAdicional_csf As UAUADODB.Field
        Private _CodigoCsrf_csf As UAUADODB.Field
        ''' <summary>
        ''' One Cap slot per Cap constant, in the same order as in ColumnNames.
        ''' </summary>
        Private _CapISS_csf As UAUADODB.Field
        Private _CapIRRF_csf As UAUADODB.Field
        Private _CapPIS_csf As UAUADODB.Field
        Private _CapCOFINS_csf As UAUADODB.Field
        Private _CapCSLL_csf As UAUADODB.Field
        Private _CapINSS_csf As UAUADODB.Field
        Private _CodigoTnrr_csf As UAUADODB.Field
        Private _CodigoNbs_csf As UAUADODB.Field
        ''' <summary>
        ''' The CBS and IBS slots follow the constant order exactly, including the separate IBSUF
        ''' and IBSMun slots.
        ''' </summary>
        Private _NumSTCBSIBS_csf As UAUADODB.Field
        Private _NumClassTrib_csf As UAUADODB.Field
        Private _NumCimpCBS_csf As UAUADODB.Field
        Private _NumCimpIBSUF_csf As UAUADODB.Field
        Private _NumCimpIBSMun_csf As UAUADODB.Field
        Private _CapCBS_csf As UAUADODB.Field
        Private _CapIBSUF_csf As UAUADODB.Field
        Private _CapIBSMun_csf As UAUADODB.Field
        Private _PorcentReducaoCBS_csf As UAUADODB.Field
        Private _PorcentReducaoIBS_csf As UAUADODB.Field
        Private _CodigoTctn_csf As UAUADODB.Field
        ''' <summary>
        ''' The Reg slots hold Fields for columns distinct from NumSTCBSIBS_csf and
        ''' NumClassTrib_csf, even though the names share a stem.
        ''' </summary>
        Private _NumSTCBSIBSReg_csf As UAUADODB.Field
        Private _NumClassTribReg_csf As UAUADODB.Field
        Private _CodigoTiop_csf As UAUADODB.Field
        ''' <summary>
        ''' This last slot matches the TipoOperacao_csf constant and the
        ''' CodigoServicoFiscalColumnNames property, so each column in ColumnNames has a same-named
        ''' MyFields member.
        ''' </summary>
        Private _TipoOperacao_csf As UAUADODB.Field

    End Class

End Class
