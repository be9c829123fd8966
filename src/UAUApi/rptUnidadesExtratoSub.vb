''' <summary>
''' Sub-report listing the units of a sale, placed in the extract, contract evolution and sale
''' summary reports. The caller gives it the unit table as DataSource before the main report runs.
''' </summary>
Public Class rptUnidadesExtratoSub
    Inherits GrapeCity.ActiveReports.SectionReport

End Class
