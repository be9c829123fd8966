' Groups one DIEF declaration's records on top of DIEFbase, exposed to COM. Only the inherited
' regEMP is built here, so the other records stay Nothing until assigned.
Imports Talledex.UAU.Comp

<Microsoft.VisualBasic.ComClass()>
Public Class DIEFRecolhimentoNormal_CE
    Inherits DIEFbase

    Public Property RegPRD() As RegPRD
    Public Property RegGNR() As RegGNR
    Public Property RegDOCList() As List(Of RegDOC)
    Public Property RegTOT() As RegTOT
    Public Property RegOCR() As RegOCR
    Public Property RegODB() As RegODB
    Public Property RegDED() As RegDED

    Public Sub New()
        regEMP = New RegEMP
    End Sub

End Class
