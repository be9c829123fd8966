Namespace UAUApi.Models.Anexo

End Namespace
