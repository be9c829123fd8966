Namespace MDFe.Enumeradores

    ''' <summary>
    ''' The X.509 version X509Certificados.CertificadoDigitalVersao returns: a smartcard (A3)
    ''' certificate is version 3 and is the one that takes a PIN.
    ''' </summary>
    Public Enum CertificadoDigitalVersao
        Smartcard = 3
    End Enum

End Namespace
