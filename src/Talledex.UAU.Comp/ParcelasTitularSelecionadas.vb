''' <summary>
''' A COM-visible record describing one selected installment for a titular, linked to sale, company
''' and work data. It is a plain bag of read/write properties, each storing and returning its own
''' private field with no validation, conversion or cross-field rules. Unset values keep their type
''' defaults: 0 for numbers, Nothing for strings and Date.MinValue for Date fields.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class ParcelasTitularSelecionadas
    Private numSPCValue As Integer
    ''' <summary>
    ''' A Short, so company numbers are limited to -32768..32767. Assigning a larger Integer fails
    ''' with an overflow.
    ''' </summary>
    Private empresaValue As Short
    Private obraValue As String
    Private numVenValue As Integer
    Private tipoParValue As String
    Private numParcValue As Integer
    Private numParcGerValue As Integer
    ''' <summary>
    ''' A Double, so money amounts are binary floating point, and sums of several installments can
    ''' show small rounding residues.
    ''' </summary>
    Private valParcValue As Double
    Private codPesValue As Integer
    ''' <summary>
    ''' Defaults to Date.MinValue until set, which callers can use to detect an unassigned due date.
    ''' </summary>
    Private dataVencValue As Date
    Private usrCadValue As String
    Private dataCadValue As Date
    Private statusValue As String
    Private usrBaixaValue As String
    ''' <summary>
    ''' Held as a String, unlike the other date fields, so it has no Date default. Any parsing or
    ''' formatting is left to callers.
    ''' </summary>
    Private dataBaixaValue As String
    Private dataCadVendaValue As Date

    Public Property NumSPC As Integer
        Get
            Return numSPCValue
        End Get
        Set(value As Integer)
            numSPCValue = value
        End Set
    End Property

    Public Property Empresa As Short
        Get
            Return empresaValue
        End Get
        Set(value As Short)
            empresaValue = value
        End Set
    End Property

    Public Property Obra As String
        Get
            Return obraValue
        End Get
        Set(value As String)
            obraValue = value
        End Set
    End Property

    Public Property NumVen As Integer
        Get
            Return numVenValue
        End Get
        Set(value As Integer)
            numVenValue = value
        End Set
    End Property

    Public Property TipoPar As String
        Get
            Return tipoParValue
        End Get
        Set(value As String)
            tipoParValue = value
        End Set
    End Property

    ''' <summary>
    ''' VB names are case-insensitive, so this lower-case numParc cannot coexist with a NumParc
    ''' member. The spelling shown is the one COM clients see.
    ''' </summary>
    Public Property numParc As Integer
        Get
            Return numParcValue
        End Get
        Set(value As Integer)
            numParcValue = value
        End Set
    End Property

    Public Property NumParcGer As Integer
        Get
            Return numParcGerValue
        End Get
        Set(value As Integer)
            numParcGerValue = value
        End Set
    End Property

    Public Property ValParc As Double
        Get
            Return valParcValue
        End Get
        Set(value As Double)
            ' Stored exactly as given, with no rounding or sign check. Negative or fractional
            ' values pass through unchanged.
            valParcValue = value
        End Set
    End Property

    Public Property CodPes As Integer
        Get
            Return codPesValue
        End Get
        Set(value As Integer)
            codPesValue = value
        End Set
    End Property

    Public Property DataVenc As Date
        Get
            Return dataVencValue
        End Get
        Set(value As Date)
            dataVencValue = value
        End Set
    End Property

    Public Property UsrCad As String
        Get
            Return usrCadValue
        End Get
        Set(value As String)
            usrCadValue = value
        End Set
    End Property

    Public Property DataCad As Date
        Get
            Return dataCadValue
        End Get
        Set(value As Date)
            dataCadValue = value
        End Set
    End Property

    Public Property Status As String
        Get
            Return statusValue
        End Get
        Set(value As String)
            statusValue = value
        End Set
    End Property

    Public Property UsrBaixa As String
        Get
            Return usrBaixaValue
        End Get
        Set(value As String)
            usrBaixaValue = value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any text, including Nothing or an empty string. No date format is enforced here.
    ''' </summary>
    Public Property DataBaixa As String
        Get
            Return dataBaixaValue
        End Get
        Set(value As String)
            dataBaixaValue = value
        End Set
    End Property

    Public Property DataCadVenda As Date
        Get
            Return dataCadVendaValue
        End Get
        Set(value As Date)
            dataCadVendaValue = value
        End Set
    End Property

    ''' <summary>
    ''' An auto-implemented private property, unlike the explicit fields above. The compiler
    ''' supplies its hidden backing field, and NomeTitular below simply forwards to it.
    ''' </summary>
    Private Property NomeTitularValue As String
    Public Property NomeTitular As String
        Get
            Return NomeTitularValue
        End Get
        Set(value As String)
            NomeTitularValue = value
        End Set
    End Property
End Class
