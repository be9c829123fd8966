' Holds one item's ICMS30 tax group for XML serialization. It covers origin, CST, the ST base
' mode, margin, reduction, base, rate and value, the FCPST base, rate and value, and the fields
' for vICMSDeson, motDesICMS and indDeduzDeson. Every value has an XmlIgnore flag named after it
' plus Specified; XmlSerializer writes the element only when that flag is True and sets it True
' when the element is read. Amounts and rates are strings written unchanged, and the class does no
' checking between fields, so the caller must keep values and flags consistent.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' ComVisible(False) keeps this class out of anything the assembly exposes to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMS30

        ''' <summary>
        ''' Clears all fourteen flags, so a fresh instance writes an empty ICMS30 element. A
        ''' property assigned later still stays out of the XML until its own flag is set True.
        ''' </summary>
        Public Sub New()
            origSpecified = False
            CSTSpecified = False
            modBCSTSpecified = False
            pMVASTSpecified = False
            pRedBCSTSpecified = False
            vBCSTSpecified = False
            pICMSSTSpecified = False
            vICMSSTSpecified = False
            vICMSDesonSpecified = False
            motDesICMSSpecified = False
            vBCFCPSTSpecified = False
            pFCPSTSpecified = False
            vFCPSTSpecified = False
            indDeduzDesonSpecified = False
        End Sub

        Private _orig As Torig


        Private _origSpecified As Boolean

        ''' <summary>
        ''' Named orig in the XML because no XmlElement attribute overrides the property name;
        ''' renaming it changes what is written and what can be read.
        ''' </summary>
        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        ''' <summary>
        ''' Ignored as an element itself, but consulted by XmlSerializer: False means orig is
        ''' skipped on output.
        ''' </summary>
        <XmlIgnore()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Private _CST As TNFeInfNFeDetImpostoICMSICMS30CST


        Private _CSTSpecified As Boolean

        ''' <summary>
        ''' CST is optional in this class as well; if CSTSpecified is left False, no CST element
        ''' appears, whatever value is stored.
        ''' </summary>
        Public Property CST() As TNFeInfNFeDetImpostoICMSICMS30CST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS30CST)
                Me._CST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        Private _modBCST As TNFeInfNFeDetImpostoICMSICMS30ModBCST


        Private _modBCSTSpecified As Boolean

        ''' <summary>
        ''' Nothing here checks modBCST against pMVAST, pRedBCST or vBCST, so combinations are
        ''' accepted as given.
        ''' </summary>
        Public Property modBCST() As TNFeInfNFeDetImpostoICMSICMS30ModBCST
            Get
                Return Me._modBCST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS30ModBCST)
                Me._modBCST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property modBCSTSpecified() As Boolean
            Get
                Return Me._modBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._modBCSTSpecified = value
            End Set
        End Property

        Private _pMVAST As String


        Private _pMVASTSpecified As Boolean

        ''' <summary>
        ''' Stored as text, so "40.00" is written as "40.00" and "40" as "40". Precision and
        ''' separator come from the caller, as for the other ST and FCPST amounts.
        ''' </summary>
        Public Property pMVAST() As String
            Get
                Return Me._pMVAST
            End Get
            Set(value As String)
                Me._pMVAST = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning pMVAST alone is not enough; this must be True as well, or the margin is
        ''' dropped from the output.
        ''' </summary>
        <XmlIgnore()>
        Public Property pMVASTSpecified() As Boolean
            Get
                Return Me._pMVASTSpecified
            End Get
            Set(value As Boolean)
                Me._pMVASTSpecified = value
            End Set
        End Property

        Private _pRedBCST As String


        Private _pRedBCSTSpecified As Boolean

        Public Property pRedBCST() As String
            Get
                Return Me._pRedBCST
            End Get
            Set(value As String)
                Me._pRedBCST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property pRedBCSTSpecified() As Boolean
            Get
                Return Me._pRedBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._pRedBCSTSpecified = value
            End Set
        End Property

        Private _vBCST As String


        Private _vBCSTSpecified As Boolean

        Public Property vBCST() As String
            Get
                Return Me._vBCST
            End Get
            Set(value As String)
                Me._vBCST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vBCSTSpecified() As Boolean
            Get
                Return Me._vBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSTSpecified = value
            End Set
        End Property

        Private _pICMSST As String


        Private _pICMSSTSpecified As Boolean

        Public Property pICMSST() As String
            Get
                Return Me._pICMSST
            End Get
            Set(value As String)
                Me._pICMSST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property pICMSSTSpecified() As Boolean
            Get
                Return Me._pICMSSTSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSSTSpecified = value
            End Set
        End Property

        Private _vICMSST As String


        Private _vICMSSTSpecified As Boolean

        Public Property vICMSST() As String
            Get
                Return Me._vICMSST
            End Get
            Set(value As String)
                Me._vICMSST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSSTSpecified() As Boolean
            Get
                Return Me._vICMSSTSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With no Order attributes, elements follow property declaration order, so the FCPST group
        ''' is written after vICMSST and before vICMSDeson. Reordering these blocks changes the XML
        ''' sequence.
        ''' </summary>
        Public Property vBCFCPST() As String
            Get
                Return Me._vBCFCPST
            End Get
            Set(value As String)
                Me._vBCFCPST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vBCFCPSTSpecified() As Boolean
            Get
                Return Me._vBCFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._vBCFCPSTSpecified = value
            End Set
        End Property
        ''' <summary>
        ''' Backing fields declared after their properties; where private fields sit has no effect
        ''' on serialization.
        ''' </summary>
        Private _vBCFCPST As String
        Private _vBCFCPSTSpecified As Boolean

        Public Property pFCPST() As String
            Get
                Return Me._pFCPST
            End Get
            Set(value As String)
                Me._pFCPST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property pFCPSTSpecified() As Boolean
            Get
                Return Me._pFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._pFCPSTSpecified = value
            End Set
        End Property
        Private _pFCPST As String
        Private _pFCPSTSpecified As Boolean


        Public Property vFCPST() As String
            Get
                Return Me._vFCPST
            End Get
            Set(value As String)
                Me._vFCPST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vFCPSTSpecified() As Boolean
            Get
                Return Me._vFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._vFCPSTSpecified = value
            End Set
        End Property
        Private _vFCPST As String
        Private _vFCPSTSpecified As Boolean
        ''' <summary>
        ''' _vICMSDeson sits among the FCPST fields, but the position of its public property below
        ''' decides where its element goes.
        ''' </summary>
        Private _vICMSDeson As String


        Private _vICMSDesonSpecified As Boolean

        Public Property vICMSDeson() As String
            Get
                Return Me._vICMSDeson
            End Get
            Set(value As String)
                Me._vICMSDeson = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSDesonSpecified() As Boolean
            Get
                Return Me._vICMSDesonSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSDesonSpecified = value
            End Set
        End Property

        Private _motDesICMS As TNFeInfNFeDetImpostoICMSICMS30MotDesICMS


        Private _motDesICMSSpecified As Boolean

        Public Property motDesICMS() As TNFeInfNFeDetImpostoICMSICMS30MotDesICMS
            Get
                Return Me._motDesICMS
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS30MotDesICMS)
                Me._motDesICMS = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property motDesICMSSpecified() As Boolean
            Get
                Return Me._motDesICMSSpecified
            End Get
            Set(value As Boolean)
                Me._motDesICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Typed with the indicator type declared for ICMS20, so ICMS20, ICMS30 and ICMS40 share
        ''' one set of values. Changing that type affects all three groups.
        ''' </summary>
        Private _indDeduzDeson As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson


        Private _indDeduzDesonSpecified As Boolean

        Public Property indDeduzDeson() As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson
            Get
                Return Me._indDeduzDeson
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson)
                Me._indDeduzDeson = value
            End Set
        End Property

        ''' <summary>
        ''' indDeduzDeson is the last property, so when this is True its element ends the ICMS30
        ''' group.
        ''' </summary>
        <XmlIgnore()>
        Public Property indDeduzDesonSpecified() As Boolean
            Get
                Return Me._indDeduzDesonSpecified
            End Get
            Set(value As Boolean)
                Me._indDeduzDesonSpecified = value
            End Set
        End Property
    End Class

End Namespace
