' Offers tax kinds as COM-visible read-only properties, each read building a new EnumeradorBase
' from a fixed code and description, and EnumTipoImposto gathers them into one list. The nested
' ENUM_TIPOIMPOSTO lists the same names in the same order, and its values agree with the property
' codes from IRRF (0) through ContribuicoesPrev (13). After that they part: the enum continues
' with ICMS 14, OUTROS 15 and OUTRASMULTAS 16, while the properties use 80, 98 and 99.
Imports System.Runtime.InteropServices

<ComClass()> _
Public Class EnumeradorTipoImposto
    Public ReadOnly Property IRRF() As EnumeradorBase
        Get
            Return New EnumeradorBase(0, "IRRF")
        End Get
    End Property

    Public ReadOnly Property IRPJ() As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "IRPJ")
        End Get
    End Property

    Public ReadOnly Property PIS() As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "PIS")
        End Get
    End Property

    Public ReadOnly Property COFINS() As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "COFINS")
        End Get
    End Property

    Public ReadOnly Property CSLL() As EnumeradorBase
        Get
            Return New EnumeradorBase(4, "CSLL")
        End Get
    End Property

    Public ReadOnly Property INSS() As EnumeradorBase
        Get
            Return New EnumeradorBase(5, "INSS")
        End Get
    End Property

    Public ReadOnly Property ISS() As EnumeradorBase
        Get
            Return New EnumeradorBase(6, "ISS")
        End Get
    End Property

    Public ReadOnly Property IPI() As EnumeradorBase
        Get
            Return New EnumeradorBase(7, "IPI")
        End Get
    End Property

    Public ReadOnly Property IOF() As EnumeradorBase
        Get
            Return New EnumeradorBase(8, "IOF")
        End Get
    End Property

    Public ReadOnly Property CIDE() As EnumeradorBase
        Get
            Return New EnumeradorBase(9, "CIDE")
        End Get
    End Property

    Public ReadOnly Property RET() As EnumeradorBase
        Get
            Return New EnumeradorBase(10, "RET/Pagamento Unificado de Tributos")
        End Get
    End Property

    ''' <summary>
    ''' QTDE (17) equals the count of names before it and has no matching property, so
    ''' EnumTipoImposto never returns it.
    ''' </summary>
    Public Enum ENUM_TIPOIMPOSTO
        IRRF = 0
        IRPJ
        PIS
        COFINS
        CSLL
        INSS
        ISS
        IPI
        IOF
        CIDE
        RET
        CSRF
        COSIRF
        CONTRIBUICOESPREV
        ICMS
        OUTROS
        OUTRASMULTAS
        QTDE
    End Enum

    Public ReadOnly Property CSRF() As EnumeradorBase
        Get
            Return New EnumeradorBase(11, "CSRF")
        End Get
    End Property

    Public ReadOnly Property COSIRF() As EnumeradorBase
        Get
            Return New EnumeradorBase(12, "COSIRF")
        End Get
    End Property

    Public ReadOnly Property ContribuicoesPrev() As EnumeradorBase
        Get
            Return New EnumeradorBase(13, "Contribuições Previdenciárias")
        End Get
    End Property

    Public ReadOnly Property ICMS() As EnumeradorBase
        Get
            ' Converting ENUM_TIPOIMPOSTO.ICMS to an Integer gives 14, not 80, so a value taken
            ' from the enum does not equal this code; the same holds for Outros and OutrasMultas.
            Return New EnumeradorBase(80, "ICMS")
        End Get
    End Property

    Public ReadOnly Property Outros() As EnumeradorBase
        Get
            Return New EnumeradorBase(98, "Outros")
        End Get
    End Property

    Public ReadOnly Property OutrasMultas() As EnumeradorBase
        Get
            Return New EnumeradorBase(99, "Outras multas")
        End Get
    End Property

    ''' <summary>
    ''' Returns a fresh list on each call with 17 entries in ascending code order, from IRRF 0 to
    ''' OutrasMultas 99, passing each code and its description to AddValorComChave. Every line reads
    ''' its property twice, so two separate EnumeradorBase objects are built per entry; they still
    ''' agree because each getter returns constants.
    ''' </summary>
    Public Function EnumTipoImposto() As ListObjectVb6
        Dim lst As New ListObjectVb6
        lst.AddValorComChave(IRRF.Codigo, IRRF.Descricao)
        lst.AddValorComChave(IRPJ.Codigo, IRPJ.Descricao)
        lst.AddValorComChave(PIS.Codigo, PIS.Descricao)
        lst.AddValorComChave(COFINS.Codigo, COFINS.Descricao)
        lst.AddValorComChave(CSLL.Codigo, CSLL.Descricao)
        lst.AddValorComChave(INSS.Codigo, INSS.Descricao)
        lst.AddValorComChave(ISS.Codigo, ISS.Descricao)
        lst.AddValorComChave(IPI.Codigo, IPI.Descricao)
        lst.AddValorComChave(IOF.Codigo, IOF.Descricao)
        lst.AddValorComChave(CIDE.Codigo, CIDE.Descricao)
        lst.AddValorComChave(RET.Codigo, RET.Descricao)
        lst.AddValorComChave(CSRF.Codigo, CSRF.Descricao)
        lst.AddValorComChave(COSIRF.Codigo, COSIRF.Descricao)
        lst.AddValorComChave(ContribuicoesPrev.Codigo, ContribuicoesPrev.Descricao)
        lst.AddValorComChave(ICMS.Codigo, ICMS.Descricao)
        lst.AddValorComChave(Outros.Codigo, Outros.Descricao)
        lst.AddValorComChave(OutrasMultas.Codigo, OutrasMultas.Descricao)

        Return lst
    End Function

End Class
