''' <summary>
''' Bank slip (boleto) report. The caller binds the slip's rows as DataSource and may hand it, in
''' UserData, whether the payer's personal data are to be hidden.
''' </summary>
Public Class rptBoleto
    Inherits GrapeCity.ActiveReports.SectionReport

End Class
