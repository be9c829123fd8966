' Holds one service-control record as plain properties sharing the _contserv suffix; it has no
' logic, so any checks on these values fall to the code that fills or reads it.
Namespace UAUApi.Models.Fvs
    Public Class RegistroControleServico

        Public Property num_contserv As Integer
        Public Property codservico_contserv As String
        Public Property obra_contserv As String
        Public Property localregistro_contserv As String
        ''' <summary>
        ''' Nullable date and byte fields stay Nothing when unset, while num_contserv, emp_contserv
        ''' and tipoorigem_contserv default to 0.
        ''' </summary>
        Public Property dtabertura_contserv As Nullable(Of Date)
        Public Property dtfechar_contserv As Nullable(Of Date)
        Public Property aprovado_contserv As Nullable(Of Byte)
        Public Property responsavel_contserv As String
        Public Property anotacao_contserv As String
        Public Property usrcad_contserv As String
        Public Property dtcad_contserv As Nullable(Of Date)
        Public Property usralt_contserv As String
        Public Property dtalt_contserv As Nullable(Of Date)
        Public Property codresp_contserv As Nullable(Of Integer)
        ''' <summary>
        ''' emp_contserv is a Short, so values above 32767 cannot be held.
        ''' </summary>
        Public Property emp_contserv As Short
        Public Property anexos_contserv As Nullable(Of Byte)
        Public Property tipoorigem_contserv As Byte
        Public Property origem_contserv As String

    End Class
End Namespace
