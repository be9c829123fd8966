Partial Public Class GerCarteiraEmprestimos

End Class
