Imports Talledex.UAU.WUI
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp

Partial Public Class GerReformaTributaria

End Class
