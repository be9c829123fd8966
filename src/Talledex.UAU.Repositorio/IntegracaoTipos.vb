''' <summary>
''' Supplies fixed integration key strings as read-only properties, so .NET and COM callers share
''' one spelling for each key. The class holds no state, and each getter returns its own literal.
''' Properties declared without an access modifier are Public by default, so all of them appear on
''' the COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoTipos

    ReadOnly Property UauApi() As String
        Get
            Return "UauApi"
        End Get
    End Property

    ReadOnly Property DocumentosDigitais() As String
        Get
            Return "DocumentosDigitais"
        End Get
    End Property

    ReadOnly Property DocuSign() As String
        Get
            Return "DocuSign"
        End Get
    End Property

    ReadOnly Property AssineOnLine() As String
        Get
            Return "AssineOnLine"
        End Get
    End Property

    ReadOnly Property ClickSign() As String
        Get
            Return "ClickSign"
        End Get
    End Property

    ReadOnly Property SeniorSign() As String
        Get
            Return "SeniorSign"
        End Get
    End Property

    ''' <summary>
    ''' The value differs from the property name: AnexoAWSS3 returns "AWS S3", with a space.
    ''' </summary>
    ReadOnly Property AnexoAWSS3() As String
        Get
            Return "AWS S3"
        End Get
    End Property

    ReadOnly Property AnexoLocal() As String
        Get
            Return "Local"
        End Get
    End Property
    ''' <summary>
    ''' Returns "Impersonate", not the property name.
    ''' </summary>
    ReadOnly Property UserImpersonate() As String
        Get
            Return "Impersonate"
        End Get
    End Property

    ReadOnly Property PagamentoBoleto() As String
        Get
            Return "PagamentoBoleto"
        End Get
    End Property

End Class
