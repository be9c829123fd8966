// Namespaces that files of this part import and that no part declares. Nothing of theirs is
// used; declaring them lets those imports resolve.
namespace Talledex.UAU.Dal.Interfaces.Queries { }
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Servicos { }
