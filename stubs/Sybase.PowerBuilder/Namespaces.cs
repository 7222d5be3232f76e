// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the namespaces that
// the generated code of 018 imports besides Sybase.PowerBuilder. Each is declared here once; a type lives
// in one of them only where 018 reaches it only through that namespace (e.g. Sybase.PowerBuilder.Win.PBSession),
// every other runtime type lives in Sybase.PowerBuilder, so no simple name is ambiguous. A namespace holding no
// public type gets an internal marker class: a namespace without any type does not exist for the assemblies
// that reference this one.

namespace Sybase.PowerBuilder.Win { }
namespace Sybase.PowerBuilder.Win.WinWeb { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Win.Service { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Win.DataWindow { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Win.Events { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.WinWeb { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.WinWebDataWindowCommon { }
namespace Sybase.PowerBuilder.WinWebDataWindowCommon.PBDataWindow { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.WinWebDataWindow { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.WinWebControls { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.PBWinWebDataWindow { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.PBWinWebDataWindowUtils { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Web.DataWindow { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.WebBase { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Datawindow { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.DW { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.DB { }
namespace Sybase.PowerBuilder.Interop { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Drawing { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Beans { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Win32 { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.NVOs { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Common { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Reflect { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.PBPowerScript { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.PBActiveXHelper { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.EventTokens { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.ConnectionFactory { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Compiler { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Advanced { internal static class NamespaceMarker { } }
namespace Sybase.PowerBuilder.Functions { internal static class NamespaceMarker { } }
namespace Sybase.DataWindow { internal static class NamespaceMarker { } }
namespace Sybase.DataWindow.Web { internal static class NamespaceMarker { } }
namespace Sybase.Collections { internal static class NamespaceMarker { } }
namespace Sybase.Collections.Generic { internal static class NamespaceMarker { } }
namespace Sybase.Runtime.Platform { internal static class NamespaceMarker { } }
namespace Sybase.PowerControls.Windows.Forms { internal static class NamespaceMarker { } }
namespace PBSwitchStatement { internal static class NamespaceMarker { } }
