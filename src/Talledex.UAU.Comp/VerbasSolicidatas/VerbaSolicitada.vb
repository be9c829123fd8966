' Stores one set of values behind String properties for COM callers. The Integer fields (company,
' contract, product, counter) and the Double fields (allowance value, price) are converted to and
' from text by their properties. The other fields keep the string as given.
Namespace VerbasSolicidatas
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class VerbaSolicitada

    Private Empresa As Integer
    Private obra As String
    Private Contrato As Integer
    Private Produto As Integer
    Private Servico As String
    Private item As String
    Private Mes As String
    Private InsVuculo As String
    Private ValorVerba As Double
    Private Contador As Integer
    Private PlChave As String
    Private Preco As Double


    ''' <summary>
    ''' Assigning text converts it implicitly to Integer, so "12" stores 12 and reads back as "12".
    ''' Nothing stores 0, "7.6" is rounded to 8, and non-numeric text throws InvalidCastException.
    ''' </summary>
    Property EmpresaSi() As String
        Get
            Return Empresa
        End Get
        Set(ByVal value As String)
            Empresa = value
        End Set
    End Property

    Property ObraSi() As String
        Get
            Return obra
        End Get
        Set(ByVal value As String)
            obra = value
        End Set
    End Property

    ''' <summary>
    ''' Same Integer conversion as EmpresaSi.
    ''' </summary>
    Property ContratoPl() As String
        Get
            Return Contrato
        End Get
        Set(ByVal value As String)
            Contrato = value
        End Set
    End Property

    ''' <summary>
    ''' Same Integer conversion as EmpresaSi.
    ''' </summary>
    Property ProdutoPl() As String
        Get
            Return Produto
        End Get
        Set(ByVal value As String)
            Produto = value
        End Set
    End Property

    Property ServicoPl() As String
        Get
            Return Servico
        End Get
        Set(ByVal value As String)
            Servico = value
        End Set
    End Property

    Property ItemPl() As String
        Get
            Return item
        End Get
        Set(ByVal value As String)
            item = value
        End Set
    End Property

    Property MesPl() As String
        Get
            Return Mes
        End Get
        Set(ByVal value As String)
            Mes = value
        End Set
    End Property

    Property InsVuculoPl() As String
        Get
            Return InsVuculo
        End Get
        Set(ByVal value As String)
            InsVuculo = value
        End Set
    End Property

    ''' <summary>
    ''' The Double round-trips through text in the current culture's number format, so the decimal
    ''' separator of the assigned text must match it.
    ''' </summary>
    Property ValorVerbaSolicitada() As String
        Get
            Return ValorVerba
        End Get
        Set(ByVal value As String)
            ValorVerba = value
        End Set
    End Property

    ''' <summary>
    ''' Same Integer conversion as EmpresaSi.
    ''' </summary>
    Property IdContador() As String
        Get
            Return Contador
        End Get
        Set(ByVal value As String)
            Contador = value
        End Set
    End Property

    Property ChavePl() As String
        Get
            Return PlChave
        End Get
        Set(ByVal value As String)
            PlChave = value
        End Set
    End Property

    ''' <summary>
    ''' Same Double conversion as ValorVerbaSolicitada.
    ''' </summary>
    Property PrecoItem() As String
        Get
            Return Preco
        End Get
        Set(ByVal value As String)
            Preco = value
        End Set
    End Property


End Class
End Namespace
