' Holds one event record as fifteen read/write properties: five integers, six strings including an
' XML payload, and four dates, each property only returning or replacing its private backing
' field. Option Strict On makes this file reject implicit narrowing conversions, so assignments to
' these typed properties must already match. Nothing here validates, formats or links the values;
' whatever fills or reads the record owns those rules. Unset numbers read as 0, dates as
' Date.MinValue and strings as Nothing.
Option Strict On
Option Explicit On

''' <summary>
''' ComVisible(False) keeps the class out of COM type export even if the assembly is COM-visible.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class EventosEFDSocial

    Private _CodigoEmpresa As Integer
    Private _NumeroEvento As Integer
    Private _NumeroLote As Integer
    Private _ChaveAcesso As String
    Private _TipoEvento As String
    Private _ReciboEntrega As String
    Private _IdRegistro As String
    ''' <summary>
    ''' Kept as a plain String rather than a parsed XML object, so the class neither checks that the
    ''' text is well formed nor alters it, and it stays Nothing until assigned.
    ''' </summary>
    Private _XmlEvento As String
    ''' <summary>
    ''' This code is text while CodigoEmpresa and CodigoFuncionario are Integers, so here leading
    ''' zeros or letters are kept exactly as assigned.
    ''' </summary>
    Private _CodigoObra As String
    Private _CodigoFuncionario As Integer
    Private _DataFolha As Date
    Private _InicioValidade As Date
    ''' <summary>
    ''' No check ties this to InicioValidade; a record whose end date was never set reports
    ''' Date.MinValue here, which sorts before any real date, so comparisons against it need care.
    ''' </summary>
    Private _TerminoValidade As Date
    Private _DataCadastro As Date
    ''' <summary>
    ''' Being an Integer, an absent link reads as 0 rather than Nothing, and code reading it cannot
    ''' tell a deliberately set 0 from a value never assigned.
    ''' </summary>
    Private _EventoRelacionado As Integer

    Public Property CodigoEmpresa As Integer
        Get
            Return _CodigoEmpresa
        End Get
        Set(ByVal value As Integer)
            _CodigoEmpresa = value
        End Set
    End Property

    Public Property NumeroEvento As Integer
        Get
            Return _NumeroEvento
        End Get
        Set(ByVal value As Integer)
            _NumeroEvento = value
        End Set
    End Property

    Public Property NumeroLote As Integer
        Get
            Return _NumeroLote
        End Get
        Set(ByVal value As Integer)
            _NumeroLote = value
        End Set
    End Property

    Public Property ChaveAcesso As String
        Get
            Return _ChaveAcesso
        End Get
        Set(ByVal value As String)
            _ChaveAcesso = value
        End Set
    End Property

    Public Property TipoEvento As String
        Get
            Return _TipoEvento
        End Get
        Set(ByVal value As String)
            _TipoEvento = value
        End Set
    End Property

    Public Property ReciboEntrega As String
        Get
            Return _ReciboEntrega
        End Get
        Set(ByVal value As String)
            _ReciboEntrega = value
        End Set
    End Property

    Public Property IdRegistro As String
        Get
            Return _IdRegistro
        End Get
        Set(ByVal value As String)
            _IdRegistro = value
        End Set
    End Property

    Public Property XmlEvento As String
        Get
            Return _XmlEvento
        End Get
        Set(ByVal value As String)
            _XmlEvento = value
        End Set
    End Property

    Public Property CodigoObra As String
        Get
            Return _CodigoObra
        End Get
        Set(ByVal value As String)
            _CodigoObra = value
        End Set
    End Property

    Public Property CodigoFuncionario As Integer
        Get
            Return _CodigoFuncionario
        End Get
        Set(ByVal value As Integer)
            _CodigoFuncionario = value
        End Set
    End Property

    Public Property DataFolha As Date
        Get
            Return _DataFolha
        End Get
        Set(ByVal value As Date)
            _DataFolha = value
        End Set
    End Property

    Public Property InicioValidade As Date
        Get
            Return _InicioValidade
        End Get
        Set(ByVal value As Date)
            _InicioValidade = value
        End Set
    End Property

    Public Property TerminoValidade As Date
        Get
            Return _TerminoValidade
        End Get
        Set(ByVal value As Date)
            _TerminoValidade = value
        End Set
    End Property

    Public Property DataCadastro As Date
        Get
            Return _DataCadastro
        End Get
        Set(ByVal value As Date)
            _DataCadastro = value
        End Set
    End Property

    Public Property EventoRelacionado As Integer
        Get
            Return _EventoRelacionado
        End Get
        Set(ByVal value As Integer)
            _EventoRelacionado = value
        End Set
    End Property


End Class
