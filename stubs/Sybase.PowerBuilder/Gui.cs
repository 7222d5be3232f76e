// Stand-in for the PowerBuilder .NET runtime (Sybase.PowerBuilder), which can't be had: the visual types
// (windows, menus, DataWindow controls, user objects). The service shows no UI: these are plain stand-ins
// that only carry what 018 passes through them.
using System;

namespace Sybase.PowerBuilder
{
    /// <summary>An object placed on a window.</summary>
    public class PBWindowObject : PBPowerObject
    {
    }

    /// <summary>A visual object that can be dragged (the ancestor of controls).</summary>
    public class PBDragObject : PBWindowObject
    {
        public PBString Tag = new PBString("");

        public virtual PBInt SetFocus() { return new PBInt(1); }

        public virtual PBBoolean Show() { return new PBBoolean(true); }
    }

    public class PBTab : PBDragObject
    {
        /// <summary>The service shows no tab pages: opening one fails.</summary>
        public PBInt OpenTab<T>(ref T page, PBString className, PBInt index) where T : PBPowerObject { return new PBInt(-1); }

        public PBInt CloseTab(PBPowerObject page) { return new PBInt(-1); }
    }

    public class PBListBox : PBDragObject
    {
        public PBInt TotalItems() { return new PBInt(0); }

        public PBString Text(PBInt index) { return new PBString(""); }
    }

    /// <summary>What a DataWindow control offers to ShareData.</summary>
    public interface IPBDataWindowControl
    {
    }
}

namespace Sybase.PowerBuilder.Win
{
    /// <summary>A window: never shown by the service.</summary>
    public class PBWindow : PBPowerObject
    {
        public PBString Title = new PBString("");
        public PBWindowTypeValue WindowType = new PBWindowTypeValue();

        public override PBObjectValue TypeOf() { return new PBObjectValue(PBObject.window); }

        /// <summary>The service shows no window: no user object opens on it.</summary>
        public PBInt OpenUserObject<T>(ref T control, PBString className) where T : PBPowerObject { return new PBInt(-1); }

        public PBInt OpenUserObject<T>(ref T control, PBString className, PBInt x, PBInt y) where T : PBPowerObject { return new PBInt(-1); }

        public PBInt CloseUserObject(PBPowerObject control) { return new PBInt(-1); }

        public PBWindow GetActiveSheet() { return null; }
    }

    public class PBMenu : PBPowerObject
    {
        public PBString Text = new PBString("");
    }

    /// <summary>A visual user object.</summary>
    public class PBUserObject : PBDragObject
    {
    }

    /// <summary>A DataWindow control: a DataStore that would be shown.</summary>
    public class PBDataWindow : WinWebDataWindowCommon.PBDataStore, IPBDataWindowControl
    {
    }
}

namespace Sybase.PowerBuilder.WinWebDataWindowCommon
{
    /// <summary>A DataWindow column or other DataWindow object (dwo).</summary>
    public class PBDWObject : PBPowerObject
    {
        public PBString Name = new PBString("");

        internal PBDataStore Owner;
    }
}
