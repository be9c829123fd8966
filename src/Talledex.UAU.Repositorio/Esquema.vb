''' <summary>
''' The table each class reads and writes (X.Esquema), for the joins of the business components
''' that name it; the same name the class sets as its QuerySource. A constant, so it is read
''' through a variable of the class too, also one that holds no object yet.
''' </summary>

Partial Public MustInherit Class _ObrUsr
    Public Const Esquema As String = "ObrUsr"
End Class

Partial Public MustInherit Class _UnidadeDetalhe
    Public Const Esquema As String = "UnidadeDetalhe"
End Class

Partial Public MustInherit Class _PrdSrv
    Public Const Esquema As String = "PrdSrv"
End Class

Partial Public MustInherit Class _ObraBlocoEtapa
    Public Const Esquema As String = "ObraBlocoEtapa"
End Class

Partial Public MustInherit Class _FatorLocalizacaoCrd
    Public Const Esquema As String = "FatorLocalizacaoCrd"
End Class
