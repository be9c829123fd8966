' Inherits every member of EventoPendenteDetalhado unchanged and adds none.
Namespace EFDREINF.Servicos
Public Class EventoEnviadoDetalhado
  Inherits EventoPendenteDetalhado


End Class

End Namespace
