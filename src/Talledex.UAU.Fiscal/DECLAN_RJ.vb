''' <summary>
''' Groups the declaration's records, each created on construction, and builds the output file name
''' from the identification record plus the current local time.
''' </summary>
Public Class DECLAN_RJ
    Inherits Comp.EstruturaBase

    Public Property Header As New RegHeader
    Public Property Ident As New RegIdent
    Public Property QuestRes As New RegQuestRes
    Public Property VA As New List(Of RegVA)
    Public Property ReceitaBruta As New List(Of RegRBM)
    Public Property Trailler As New RegTrailler

    ''' <summary>
    ''' The timestamp has one-second resolution, so two files built within the same second, with the
    ''' same registration and year, get identical names.
    ''' </summary>
    Public Overrides ReadOnly Property getNomeArquivo As String
        Get
            ' Builds InscricaoEstadual_AnoReferencia_yyyy_MM_dd_HH_mm_ss.dcl from the current
            ' local time, giving each generated file a time-stamped name.
            Return CStr(CStr("" + (Ident.InscricaoEstadual.Valor + "_")) + (Ident.AnoReferencia.Valor + "_")) + Format(Now, "yyyy_MM_dd_HH_mm_ss") + ".dcl"
        End Get
    End Property
End Class
