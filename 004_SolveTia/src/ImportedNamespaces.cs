// Namespaces that files of this library and its callers import (using) but take no type from.
// C# needs each imported namespace to exist, so each holds one empty marker class.

namespace SolveTia.Classes { public static class NamespaceMarker { } }
namespace SolveTia.Common { public static class NamespaceMarker { } }
namespace SolveTia.Controllers.SQLBase { public static class NamespaceMarker { } }
namespace SolveTia.CustomControls { public static class NamespaceMarker { } }
namespace SolveTia.DataAccess { public static class NamespaceMarker { } }
namespace SolveTia.DataAccessLayer { public static class NamespaceMarker { } }
namespace SolveTia.ExceptionRouting { public static class NamespaceMarker { } }
namespace SolveTia.Extensions { public static class NamespaceMarker { } }
namespace SolveTia.Forms { public static class NamespaceMarker { } }
namespace SolveTia.Global { public static class NamespaceMarker { } }
namespace SolveTia.Helpers { public static class NamespaceMarker { } }
namespace SolveTia.MapUtilities { public static class NamespaceMarker { } }
namespace SolveTia.ModelHelpers { public static class NamespaceMarker { } }
namespace SolveTia.Proxies { public static class NamespaceMarker { } }
namespace SolveTia.Resources { public static class NamespaceMarker { } }
namespace SolveTia.Security { public static class NamespaceMarker { } }
namespace SolveTia.ServiceReference { public static class NamespaceMarker { } }
namespace SolveTia.SQLAdapters { public static class NamespaceMarker { } }
namespace SolveTia.Types { public static class NamespaceMarker { } }
namespace SolveTia.Utilities { public static class NamespaceMarker { } }
namespace SolveTia.Utils { public static class NamespaceMarker { } }
namespace SolveTia.ViewModels.Parts { public static class NamespaceMarker { } }
namespace SolveTia.Services.ExportServices { public static class NamespaceMarker { } }
namespace SolveTia.Core { public static class NamespaceMarker { } }
namespace SolveTia.BusinessLogic { public static class NamespaceMarker { } }
namespace SolveTia.Views { public static class NamespaceMarker { } }
namespace TCBLib { public static class NamespaceMarker { } }
namespace RENBEDORCommon { public static class NamespaceMarker { } }
namespace CommonControls { public static class NamespaceMarker { } }
