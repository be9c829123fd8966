Partial Class _AtendimentoParcProc : Inherits Talledex.UAU.DAL.TABELA(Of Talledex.UAU.DAL.IAtendimentoParcProcRegistro, Talledex.UAU.DAL._AtendimentoParcProc)
End Class
