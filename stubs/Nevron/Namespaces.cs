// Stand-in for Nevron namespaces that the PLC editor names in `using` lines but takes no type from.
// Each holds one marker type so that the namespace exists.
namespace Nevron.Collections { internal static class NCollectionsNamespace { } }
namespace Nevron.Data { internal static class NDataNamespace { } }
namespace Nevron.DataProvider { internal static class NDataProviderNamespace { } }
namespace Nevron.Graphics { internal static class NGraphicsNamespace { } }
namespace Nevron.Filters { internal static class NFiltersNamespace { } }
namespace Nevron.UI { internal static class NUINamespace { } }
namespace Nevron.UI.WinForm { internal static class NUIWinFormNamespace { } }
namespace Nevron.UI.WinForm.Docking { internal static class NDockingNamespace { } }
namespace Nevron.Diagram.Extensions { internal static class NExtensionsNamespace { } }
namespace Nevron.Diagram.Shapes { internal static class NShapesNamespace { } }
namespace Nevron.Diagram.Decorators { internal static class NDecoratorsNamespace { } }
namespace Nevron.Diagram.DiagramObjects.Libraries { internal static class NLibrariesNamespace { } }
namespace Nevron.Diagram.WinForm.Dashboards { internal static class NDashboardsNamespace { } }
namespace Nevron.Diagram.WinForm.Interactions { internal static class NInteractionsNamespace { } }
