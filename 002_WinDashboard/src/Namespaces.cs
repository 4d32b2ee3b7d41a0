// Namespaces the files import but that hold no type of 002 or of its libraries (designer/tooling
// leftovers). They are declared empty here so the imports resolve; nothing is placed in them.
namespace WinDashboard.Controls { }
namespace WinDashboard.InsertForms { }
namespace WinDashboard.DashboardEditor { }
namespace WinDashboard.Drivers.Obtenex { }
namespace WinDashboard.DriversManager { }
namespace WinDashboard.Forms { }
namespace WinDashboard.HelperControls.Helpers { }
namespace WinDashboard.Dashboard.Payload { }
namespace WinDashboard.Dashboard.Forms.Builder { }
namespace WinDashboard.Dashboard.Cutting { }
namespace WinDashboard.Dashboard.Classes { }
namespace WinDashboard.Dashboard.Interfaces { }
namespace HqCommProtocol { }
namespace HwParameters.Interface { }
namespace HwParameters.Data { }
namespace HwParameters.Controls { }
namespace HwParameters.HwProfile { }
namespace C1.C1Zip { }
namespace C1.Win.C1Chart { }
namespace C1.Win.C1List { }
namespace C1.Win.C1SplitContainer { }
namespace C1.Win.C1FlexGrid.Util { }
