Partial Class _Atendimento : Inherits Talledex.UAU.DAL.TABELA(Of Talledex.UAU.DAL.IAtendimentoRegistro, Talledex.UAU.DAL._Atendimento)
End Class
