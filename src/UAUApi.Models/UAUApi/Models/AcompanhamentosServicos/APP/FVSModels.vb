' Defines a service-inspection record for the app. Each FVS holds company, work site, contract and
' service identifiers, open and close dates kept as strings, and a list of QuestionarioFVS
' entries. Each entry adds a form number, status and answered flag to one QuestionarioPadrao.
Namespace UAUApi.Models.AcompanhamentosServicos.APP

    Public Class FVS

        Public Property Emp_ContServ As Integer
        Public Property Desc_emp As String
        Public Property Obra_ContServ As String
        Public Property Descr_Obr As String
        Public Property Descr_comp As String
        ''' <summary>
        ''' Integer? lets these fields hold Nothing instead of defaulting to 0 when no value is
        ''' present.
        ''' </summary>
        Public Property Contrato_aec As Integer?
        Public Property Cod_aec As Integer?
        Public Property Num_ContServ As Integer?
        Public Property CodServico_ContServ As String
        Public Property LocalRegistro_ContServ As String
        Public Property DtAbertura_ContServ As String
        Public Property DtFechar_ContServ As String
        Public Property Aprovado_ContServ As Integer?
        Public Property Responsavel_ContServ As String
        Public Property Anotacao_ContServ As String
        Public Property CodResp_ContServ As Integer?
        Public Property Anexos_ContServ As Integer?
        ''' <summary>
        ''' Not initialized here, so it stays Nothing until a caller assigns a list.
        ''' </summary>
        public property Questionarios as List(Of QuestionarioFVS)
        public property produto as Integer?
        public property personalizacao as Integer?
        public property sequencia as String
    End Class

    Public Class QuestionarioFVS
        Public Property Num_Form As Integer
        Public Property Descr_Form As String
        Public Property AtInat As Integer
        Public Property StatusForm As Integer

        public Property Respondido As Integer

        ''' <summary>
        ''' Global. starts the lookup at the root namespace, so the type path is not resolved
        ''' relative to the enclosing UAUApi.Models namespace.
        ''' </summary>
        public Property questionario as Global.UAUApi.Models.Questionario.QuestionarioPadrao
    End Class

End Namespace
