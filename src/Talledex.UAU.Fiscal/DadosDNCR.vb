' Carries the inputs for a DNCR run: company code, reference date, company details and contributor
' type, each a plain read/write property over its own backing field with no checks.
Imports Talledex.UAU.Repositorio

<Microsoft.VisualBasic.ComClass()>
Public Class DadosDNCR

    ''' <summary>
    ''' Until they are set, the integers read as zero, the date as its type's default and
    ''' InfoEmpresa as Nothing.
    ''' </summary>
    Private _empresa As Integer
    Private _dataReferencia As Date
    Private _infoEmpresa As EmpresasInfo
    Private _tipoContribuinte As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property DataReferencia As Date
        Get
            Return _dataReferencia
        End Get
        Set(value As Date)
            _dataReferencia = value
        End Set
    End Property

    Public Property InfoEmpresa As EmpresasInfo
        Get
            Return _infoEmpresa
        End Get
        Set(value As EmpresasInfo)
            _infoEmpresa = value
        End Set
    End Property

    Public Property TipoContribuinte As Integer
        Get
            Return _tipoContribuinte
        End Get
        Set(value As Integer)
            _tipoContribuinte = value
        End Set
    End Property

End Class
