/*
 * Wraps a COM colour-chooser control for .NET. An imported class forwards its methods and
 * properties to the COM object, enumerations type its settings, and a provider and sink helper
 * turn the object's outgoing COM events into .NET delegate calls. On the first subscription,
 * __ColorChooser_EventProvider asks the object's connection point container for the __ColorChooser
 * connection point. It then advises one __ColorChooser_SinkHelper per added handler, and the COM
 * object calls the matching method on each advised helper, which invokes its stored delegate if
 * one is set. Removing a handler unadvises its helper by cookie, and removing the last helper
 * releases the connection point so the next subscription looks it up again. Every add and remove
 * locks on the provider, so the helper list and connection point change under one monitor.
 */
namespace ColorPicker
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Threading;

    /// <summary>
    /// With ClassInterfaceType.None, COM reaches this sink only through the __ColorChooser
    /// interface it implements, which is the interface the connection point calls back on.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __ColorChooser_SinkHelper : __ColorChooser
    {
        /// <summary>
        /// The four delegate fields start null, and each provider add method fills in one of them
        /// per helper, so for any helper the callbacks of the other events do nothing.
        /// </summary>
        public __ColorChooser_ShowCustomColorDialogEventHandler m_ShowCustomColorDialogDelegate;
        public __ColorChooser_BeforeCustomClickEventHandler m_BeforeCustomClickDelegate;
        public __ColorChooser_AfterColorSelectedEventHandler m_AfterColorSelectedDelegate;
        public __ColorChooser_ClickEventHandler m_ClickDelegate;
        /// <summary>
        /// Cookie returned by Advise for this helper's connection; the remove methods pass it back
        /// to Unadvise, so it is the only handle for ending this particular connection.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// hParentWnd arrives from COM as a plain int, and bReturn is passed by reference so a
        /// handler can overwrite it and the new value flows back to the COM caller; with no handler
        /// set, bReturn keeps the value the caller supplied.
        /// </summary>
        public void ShowCustomColorDialog(int hParentWnd, ref bool bReturn)
        {
            // Helpers advised for other events have this field null, and without the check the COM
            // callback would throw a NullReferenceException inside the call from the control.
            if (this.m_ShowCustomColorDialogDelegate != null)
            {
                this.m_ShowCustomColorDialogDelegate(hParentWnd, ref bReturn);
            }
        }

        /// <summary>
        /// Parameterless notification; it reaches managed code only when this helper was created by
        /// add_BeforeCustomClick with a non-null handler.
        /// </summary>
        public void BeforeCustomClick()
        {
            if (this.m_BeforeCustomClickDelegate != null)
            {
                this.m_BeforeCustomClickDelegate();
            }
        }

        /// <summary>
        /// Forwards only when this helper holds an AfterColorSelected delegate; otherwise the call
        /// from COM returns at once.
        /// </summary>
        public void AfterColorSelected()
        {
            if (this.m_AfterColorSelectedDelegate != null)
            {
                this.m_AfterColorSelectedDelegate();
            }
        }

        /// <summary>
        /// Same guarded forwarding for Click; a helper created for any other event ignores this
        /// callback.
        /// </summary>
        public void Click()
        {
            if (this.m_ClickDelegate != null)
            {
                this.m_ClickDelegate();
            }
        }

        /// <summary>
        /// Internal, so helpers are created only from inside this assembly. The explicit zero and
        /// null assignments match the field defaults, leaving a new helper inert until the provider
        /// stores its cookie and delegate.
        /// </summary>
        internal __ColorChooser_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_ShowCustomColorDialogDelegate = null;
            this.m_BeforeCustomClickDelegate = null;
            this.m_AfterColorSelectedDelegate = null;
            this.m_ClickDelegate = null;
        }
    }

    internal sealed partial class __ColorChooser_EventProvider : __ColorChooser_Event, IDisposable
    {
        /// <summary>
        /// Source object handed to the constructor; Init calls FindConnectionPoint on it each time
        /// the connection point has to be looked up again.
        /// </summary>
        private UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one helper per added handler, across all four events and in add order; the remove
        /// methods scan it from the start and null it together with the connection point once the
        /// last helper is removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null before the first add and again after the last remove; the add methods test this
        /// field to decide whether Init must run before Advise.
        /// </summary>
        private UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Uses the GUID attached to the managed __ColorChooser interface type as the IID for
        /// FindConnectionPoint, then starts an empty helper list. It runs under the provider lock
        /// whenever m_ConnectionPoint is null, so after a full release both the connection point
        /// and the list are replaced rather than reused; if the lookup throws, the list assignment
        /// is never reached.
        /// </summary>
        private void Init()
        {
            Guid riid = typeof(__ColorChooser).GUID;

            // Get the ConnectionPoint for the events we want to receive.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out this.m_ConnectionPoint);
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Only stores the container, so no COM call happens until the first handler is added; an
        /// argument that does not implement UCOMIConnectionPointContainer makes the cast throw
        /// InvalidCastException here.
        /// </summary>
        public __ColorChooser_EventProvider(object container)
        {
            this.m_ConnectionPointContainer = (UCOMIConnectionPointContainer) container;
        }

        /// <summary>
        /// Gives the handler its own sink helper and its own Advise connection. Adding the same
        /// handler twice creates two helpers and two cookies, so the COM object calls both helpers
        /// and the handler runs twice per event.
        /// </summary>
        public void add_ShowCustomColorDialog(__ColorChooser_ShowCustomColorDialogEventHandler handler)
        {
            // Locks on the provider instance itself, the same monitor every add and remove method
            // here uses, so lazy setup, Advise and the list update happen as one step with respect
            // to other subscriptions.
            Monitor.Enter(this);
            try
            {
                // Lazy setup: runs on the first subscription, and again on the first subscription
                // after the last helper was removed.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __ColorChooser_SinkHelper helper = new __ColorChooser_SinkHelper();
                int cookie = 0;
                // Advise hands the helper to the COM object, which calls its __ColorChooser
                // methods from then on, and returns the cookie for this connection; if Advise
                // throws, the helper is never stored and the finally block still exits the
                // monitor.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Combining with the still-null field yields the handler itself, so the helper
                // holds exactly this delegate and the matching remove method can find it by
                // equality.
                helper.m_ShowCustomColorDialogDelegate = (__ColorChooser_ShowCustomColorDialogEventHandler) Delegate.Combine(helper.m_ShowCustomColorDialogDelegate, handler);
                // The helper joins the list only after Advise returned, so every helper in the
                // list carries a cookie that Unadvise can use.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as add_ShowCustomColorDialog but filling the BeforeCustomClick delegate;
        /// helpers for different events share one list and one connection point.
        /// </summary>
        public void add_BeforeCustomClick(__ColorChooser_BeforeCustomClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __ColorChooser_SinkHelper helper = new __ColorChooser_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_BeforeCustomClickDelegate = (__ColorChooser_BeforeCustomClickEventHandler) Delegate.Combine(helper.m_BeforeCustomClickDelegate, handler);
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps again for AfterColorSelected: lazy Init, one new helper, Advise, store the
        /// cookie and delegate, then add the helper to the shared list.
        /// </summary>
        public void add_AfterColorSelected(__ColorChooser_AfterColorSelectedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __ColorChooser_SinkHelper helper = new __ColorChooser_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_AfterColorSelectedDelegate = (__ColorChooser_AfterColorSelectedEventHandler) Delegate.Combine(helper.m_AfterColorSelectedDelegate, handler);
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Click subscription, built the same way; one connection point serves all four events, so
        /// it is looked up once no matter which event is subscribed first.
        /// </summary>
        public void add_Click(__ColorChooser_ClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                __ColorChooser_SinkHelper helper = new __ColorChooser_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_ClickDelegate = (__ColorChooser_ClickEventHandler) Delegate.Combine(helper.m_ClickDelegate, handler);
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper whose ShowCustomColorDialog delegate equals the handler, removes
        /// it from the list, unadvises its cookie and returns. A handler added twice needs two
        /// removals, and a handler that was never added is ignored. Delegate equality compares
        /// target and method, so a new delegate built from the same method and instance matches.
        /// </summary>
        public void remove_ShowCustomColorDialog(__ColorChooser_ShowCustomColorDialogEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                // Size of the list before any removal; it bounds the scan and later shows whether
                // the matched helper was the only one left.
                int count = this.m_aEventSinkHelpers.Count;
                for (int i = 0; i < count; i++)
                {
                    __ColorChooser_SinkHelper helper = (__ColorChooser_SinkHelper) this.m_aEventSinkHelpers[i];
                    // Helpers created for other events have this field null and are skipped, as
                    // are helpers holding a different handler.
                    if ((helper.m_ShowCustomColorDialogDelegate == null) || !helper.m_ShowCustomColorDialogDelegate.Equals(handler))
                    {
                        continue;
                    }
                    // RemoveAt comes before Unadvise, and the method returns right after, so the
                    // stale count and index are never used on the shortened list.
                    this.m_aEventSinkHelpers.RemoveAt(i);
                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    // count <= 1 means this helper, of whatever event, was the only one in the
                    // list. Example: with one Click and one AfterColorSelected handler added,
                    // count is 2, so removing the Click handler keeps the connection; removing the
                    // other then sees count 1 and releases it.
                    if (count <= 1)
                    {
                        // ReleaseComObject decrements the runtime callable wrapper's reference
                        // count on the connection point. Both fields are then nulled so the next
                        // add runs Init and gets a fresh connection point and list.
                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                    }
                    return;
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Mirrors remove_ShowCustomColorDialog for the BeforeCustomClick delegate, including the
        /// release of the connection point when the matched helper was the last of any kind.
        /// </summary>
        public void remove_BeforeCustomClick(__ColorChooser_BeforeCustomClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                // The scan covers helpers of all four events because they share one list; only the
                // BeforeCustomClick field is compared.
                int count = this.m_aEventSinkHelpers.Count;
                for (int i = 0; i < count; i++)
                {
                    __ColorChooser_SinkHelper helper = (__ColorChooser_SinkHelper) this.m_aEventSinkHelpers[i];
                    if ((helper.m_BeforeCustomClickDelegate == null) || !helper.m_BeforeCustomClickDelegate.Equals(handler))
                    {
                        continue;
                    }
                    this.m_aEventSinkHelpers.RemoveAt(i);
                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    if (count <= 1)
                    {
                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                    }
                    return;
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same removal logic for AfterColorSelected; the first equal delegate wins, and later
        /// duplicates stay advised.
        /// </summary>
        public void remove_AfterColorSelected(__ColorChooser_AfterColorSelectedEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                int count = this.m_aEventSinkHelpers.Count;
                for (int i = 0; i < count; i++)
                {
                    __ColorChooser_SinkHelper helper = (__ColorChooser_SinkHelper) this.m_aEventSinkHelpers[i];
                    if ((helper.m_AfterColorSelectedDelegate == null) || !helper.m_AfterColorSelectedDelegate.Equals(handler))
                    {
                        continue;
                    }
                    this.m_aEventSinkHelpers.RemoveAt(i);
                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    if (count <= 1)
                    {
                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                    }
                    return;
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Click removal; releasing the connection point here also depends on the total helper
        /// count, not on the number of Click helpers.
        /// </summary>
        public void remove_Click(__ColorChooser_ClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                int count = this.m_aEventSinkHelpers.Count;
                for (int i = 0; i < count; i++)
                {
                    __ColorChooser_SinkHelper helper = (__ColorChooser_SinkHelper) this.m_aEventSinkHelpers[i];
                    if ((helper.m_ClickDelegate == null) || !helper.m_ClickDelegate.Equals(handler))
                    {
                        continue;
                    }
                    this.m_aEventSinkHelpers.RemoveAt(i);
                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    if (count <= 1)
                    {
                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                    }
                    return;
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Calls Release and then GC.SuppressFinalize, so the runtime skips finalization of this
        /// provider once Dispose has run.
        /// </summary>
        public void Dispose()
        {
            this.Release();
            GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Type of the Appearance property. Members take implicit values from 0 (cc3DSunken) to 3
    /// (ccCool), and the Guid attribute gives the enum a fixed identity in COM.
    /// </summary>
    [Guid("FA7A958A-12DA-40D5-A8E2-E1547262263F")]
    public enum CPAppearance
    {
        cc3DSunken,
        cc3DRaised,
        ccFlat,
        ccCool
    }

    /// <summary>
    /// Type of AutoTranslateStyle, with cc3D as 0 and ccFlat as 1.
    /// </summary>
    [Guid("04333C37-A22C-48EB-BE73-701345CF1083")]
    public enum CPAutoTranslateStyle
    {
        cc3D,
        ccFlat
    }

    /// <summary>
    /// Type of ColorBoxBorderStyle, with ccNone as 0 and ccSingle as 1.
    /// </summary>
    [Guid("E06D5D6C-479F-48AE-B40B-8EBD015CE254")]
    public enum CPColorBoxBorderStyle
    {
        ccNone,
        ccSingle
    }

    /// <summary>
    /// Type of ColorBoxDimension; unlike the other enums here, its members carry explicit values
    /// instead of counting from 0.
    /// </summary>
    [Guid("9B09F2B7-83BF-4801-8AB5-3FBE61CD3EC9")]
    public enum CPColorBoxDimension
    {
        /// <summary>
        /// Each value equals the side length of the colour box grid, for example cc16x16 = 16 cells
        /// per side.
        /// </summary>
        cc4x4 = 4,
        /// <summary>
        /// Values run consecutively from 4 to 16, giving 13 members; an int outside that range can
        /// still be cast to the enum but matches no member.
        /// </summary>
        cc5x5 = 5,
        cc6x6 = 6,
        cc7x7 = 7,
        cc8x8 = 8,
        cc9x9 = 9,
        cc10x10 = 10,
        cc11x11 = 11,
        cc12x12 = 12,
        cc13x13 = 13,
        cc14x14 = 14,
        cc15x15 = 15,
        cc16x16 = 16
    }

    /// <summary>
    /// Type of ColorMode, with two members valued 0 and 1.
    /// </summary>
    [Guid("323683DE-17C8-41B5-8B8A-9DAC26D6800E")]
    public enum CPColorMode
    {
        cc16Colors,
        ccRGBColors
    }

    /// <summary>
    /// Type of ColorPopupBorderStyle. Its cc3D (0) is a separate member from
    /// CPAutoTranslateStyle.cc3D, so comparing values of the two enums needs an explicit cast.
    /// </summary>
    [Guid("7BCB0CCC-0FDC-43FE-BE76-D730EB5143E2")]
    public enum CPColorPopupBorderStyle
    {
        cc3D,
        ccSingle
    }

    /// <summary>
    /// Type of HighLightWidth. The stored values are 0, 1 and 2 even though the names say one to
    /// three pixels, so casting a member to int does not give a pixel count.
    /// </summary>
    [Guid("A20C06CA-7B5C-4D35-B3AA-8BED6CF6E64D")]
    public enum CPHighLightWidth
    {
        cc1Pixel,
        cc2Pixels,
        cc3Pixels
    }

    /// <summary>
    /// Type of IndicatorBorderStyle, with seven members numbered 0 through 6 in declaration order,
    /// so ccInsideSolid is 6.
    /// </summary>
    [Guid("7174FD29-49A2-456D-AF5C-E22BB4A66E34")]
    public enum CPIndicatorBorderStyle
    {
        ccSolid,
        ccDash,
        ccDot,
        ccDashDot,
        ccDashDotDot,
        ccTransparent,
        ccInsideSolid
    }

    /// <summary>
    /// Type of IndicatorShape, with ccRectangles as 0 and ccOval as 1.
    /// </summary>
    [Guid("BCD843E5-E141-4F6F-A52D-E908BD07100D")]
    public enum CPIndicatorShape
    {
        ccRectangles,
        ccOval
    }

    /// <summary>
    /// Type of Style, with nine members valued 0 to 8 in declaration order; inserting a member in
    /// the middle would shift every number the COM object receives after it.
    /// </summary>
    [Guid("2D43B43D-1AF0-4A71-8F55-91C1F23DDA0A")]
    public enum CPStyle
    {
        ccStandard,
        ccFlat,
        ccXPDropdownButton,
        ccXPButtonExtend,
        ccXPToolbar,
        ccOffice2000,
        ccOffice2003,
        ccOffice2007,
        ccVista
    }

    /// <summary>
    /// Type of the WhoIsSelected property, with ccDefault 0, ccColorBox 1 and ccCustom 2; that
    /// property has no setter, so these values are only read back from the control.
    /// </summary>
    [Guid("BA96403C-5145-45E0-AC85-A8B762A23AAD")]
    public enum CPWhoIsSelected
    {
        ccDefault,
        ccColorBox,
        ccCustom
    }

    /// <summary>
    /// ComImport together with this Guid makes constructing ColorChooserClass ask COM to create an
    /// object with that class ID. ComSourceInterfaces names __ColorChooser as the outgoing event
    /// interface, written as a null-separated list ended by a double null, here holding one entry.
    /// </summary>
    [ComSourceInterfaces("ColorPicker.__ColorChooser\0\0"), ComImport, Guid("75440B69-2FAA-482F-87D0-F8C6A305819B"), ClassInterface((short) 0), TypeLibType((short) 32)]
    public class ColorChooserClass : _ColorChooser, ColorChooser, __ColorChooser_Event
    {
        // Methods
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030069)]
        public virtual extern bool GeneratePalette([In] bool bVisualNode = true);
        /// <summary>
        /// Every member of this class is extern and marked InternalCall, so there is no managed
        /// body and the runtime routes each call to the underlying COM object. nColor and bRampNode
        /// are in/out references, so values written by the control come back through them; colours
        /// travel as 32-bit OLE_COLOR values carried in uint.
        /// </summary>
        [DispId(0x6003005C), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool GetColorCellColor([In] short nRow, [In] short nCol, [In, Out, ComAliasName("stdole.OLE_COLOR")] ref uint nColor, [In, Out] ref bool bRampNode);
        /// <summary>
        /// tagColorCells goes by reference in both directions, so the caller's struct is marshaled
        /// to the control and whatever the control writes is copied back into the caller's
        /// variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030063)]
        public virtual extern bool GetColorCellData([In] short nRow, [In] short nCol, [In, Out] ref tagColorCells lpCellData);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030060)]
        public virtual extern bool GetColorCellRampNode([In] short nRow, [In] short nCol);
        /// <summary>
        /// The returned BSTR is marshaled into a new managed string.
        /// </summary>
        [DispId(0x6003005F), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetColorCellToolTip([In] short nRow, [In] short nCol);
        /// <summary>
        /// The OLE_COLOR result comes back as a uint, and the index is passed as a 16-bit short.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030065)]
        [return: ComAliasName("stdole.OLE_COLOR")]
        public virtual extern uint GetColorDlgCustomColor([In] short nIndex);
        /// <summary>
        /// The object result is marshaled as a VARIANT (UnmanagedType.Struct), so the caller
        /// receives whatever boxed value the COM method returns, while nWidth and nHeight are
        /// updated in place through their references.
        /// </summary>
        [DispId(0x6003006B), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object GetControlSize([In, Out] ref short nWidth, [In, Out] ref short nHeight);
        /// <summary>
        /// Takes no arguments and returns nothing; a failing HRESULT from the COM call surfaces as
        /// an exception rather than a return value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030057)]
        public virtual extern void HidePopup();
        /// <summary>
        /// The file name is passed to COM as a BSTR, and the bool result comes straight from the
        /// control.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030068)]
        public virtual extern bool LoadColorBoxColors([In, MarshalAs(UnmanagedType.BStr)] string lpszFileName);
        [DispId(0x60030056), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Refresh();
        /// <summary>
        /// Also passes the file name as a BSTR; relative paths are handed over unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003006A)]
        public virtual extern bool SavePalette([In, MarshalAs(UnmanagedType.BStr)] string lpszFileName);
        /// <summary>
        /// Row and column are 16-bit shorts, as in every cell method of this class.
        /// </summary>
        [DispId(0x6003005A), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool SelectColorBox([In] short nRow, [In] short nCol);
        /// <summary>
        /// bBrowseColor defaults to true, so SelectCustom() with no argument passes true; the
        /// default is filled in at the call site.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003005B)]
        public virtual extern bool SelectCustom([In] bool bBrowseColor = true);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030059)]
        public virtual extern bool SelectDefault();
        /// <summary>
        /// bRampNode defaults to false here, while GeneratePalette's bVisualNode defaults to true,
        /// so omitting the last argument has opposite effects in the two methods.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003005D)]
        public virtual extern bool SetColorCellColor([In] short nRow, [In] short nCol, [In, ComAliasName("stdole.OLE_COLOR")] uint nColor, [In] bool bRampNode = false);
        /// <summary>
        /// Passes the cell data struct by reference in both directions, like GetColorCellData, so
        /// the caller must supply a variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030062)]
        public virtual extern bool SetColorCellData([In] short nRow, [In] short nCol, [In, Out] ref tagColorCells lpCellData);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030061)]
        public virtual extern bool SetColorCellRampNode([In] short nRow, [In] short nCol, [In] bool bRampNode);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003005E)]
        public virtual extern bool SetColorCellToolTip([In] short nRow, [In] short nCol, [In, MarshalAs(UnmanagedType.BStr)] string strToolTip);
        /// <summary>
        /// Takes a short index and an OLE_COLOR carried as uint, matching what
        /// GetColorDlgCustomColor returns.
        /// </summary>
        [DispId(0x60030064), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool SetColorDlgCustomColor([In] short nIndex, [In, ComAliasName("stdole.OLE_COLOR")] uint nColor);
        /// <summary>
        /// Both tagGlassThemeColor structs travel by reference in both directions, so the caller
        /// must pass variables and may see them changed after the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030067)]
        public virtual extern bool SetGlassCustomButton([In, Out] ref tagGlassThemeColor NormalGlass, [In, Out] ref tagGlassThemeColor MouseOveredGlass);
        /// <summary>
        /// Takes four glass colour sets, one per parameter, each passed by reference in the same
        /// way as for SetGlassCustomButton.
        /// </summary>
        [DispId(0x60030066), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool SetGlassIndicator([In, Out] ref tagGlassThemeColor NormalGlass, [In, Out] ref tagGlassThemeColor MouseOveredGlass, [In, Out] ref tagGlassThemeColor MouseDownGlass, [In, Out] ref tagGlassThemeColor DroppedDownGlass);
        [DispId(0x60030055), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ShowAbout();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030058)]
        public virtual extern void ShowPopup();
        /// <summary>
        /// TooltipDelayTime is exposed as a get/set method pair sharing one DispId rather than as a
        /// C# property, because its setter takes the value by reference, which a property setter
        /// cannot do; SpecialName marks both as accessors.
        /// </summary>
        [DispId(0x6803002C), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern int get_TooltipDelayTime();
        /// <summary>
        /// Callers must pass a variable, as in set_TooltipDelayTime(ref delay), because the
        /// parameter is declared ref.
        /// </summary>
        [DispId(0x6803002C), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        public virtual extern void set_TooltipDelayTime([In, Out] ref int nDelayTime);
        /// <summary>
        /// The properties below are extern InternalCall accessors too, each addressed by its
        /// DispId, and every get or set is a separate COM call, so reading a property twice queries
        /// the control twice.
        /// </summary>
        [DispId(1745027140)]
        public virtual extern CPStyle Style { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// OLE_COLOR values travel as uint through both accessors, as with every colour property of
        /// this class.
        /// </summary>
        [DispId(1745027139)]
        public virtual extern uint IndicatorBackColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027138)]
        public virtual extern uint Value { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027137)]
        public virtual extern uint Color { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027136)]
        public virtual extern bool Enabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027135)]
        public virtual extern CPIndicatorBorderStyle IndicatorBorderStyle { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027134)]
        public virtual extern uint IndicatorBorderColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027133)]
        public virtual extern CPIndicatorShape IndicatorShape { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// StdPicture is marshaled as a COM interface pointer, so setting it gives the control a
        /// reference to the picture object.
        /// </summary>
        [DispId(1745027132)]
        public virtual extern stdole.StdPicture IndicatorMouseIcon { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027131)]
        public virtual extern stdole.StdPicture IndicatorPicture { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027130)]
        public virtual extern short DropdownButtonWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027129)]
        public virtual extern bool IndicatorDrawFocus { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027128)]
        public virtual extern bool DirectPopup { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027127)]
        public virtual extern bool DropDownButton { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027126)]
        public virtual extern CPAutoTranslateStyle AutoTranslateStyle { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027125)]
        public virtual extern stdole.StdPicture IndicatorIcon { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Strings cross as BSTRs in both directions and come back as new managed strings.
        /// </summary>
        [DispId(1745027124)]
        public virtual extern string Caption { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// StdFont is passed as an interface pointer, like the picture properties.
        /// </summary>
        [DispId(1745027123)]
        public virtual extern stdole.StdFont CaptionFont { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027122)]
        public virtual extern uint CaptionColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027121)]
        public virtual extern bool EnableToolTips { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027120)]
        public virtual extern string IndicatorToolTip { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027119)]
        public virtual extern bool EnableShadows { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027118)]
        public virtual extern uint TooltipBackColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027117)]
        public virtual extern uint TooltipForeColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027115)]
        public virtual extern short TooltipMargin { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027114)]
        public virtual extern short TooltipMaxWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027113)]
        public virtual extern uint ShadowColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027112)]
        public virtual extern short ShadowDepth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027111)]
        public virtual extern bool ShadowFadeIn { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027110)]
        public virtual extern int ShadowFadeTime { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027109)]
        public virtual extern bool ShadowSoft { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027108)]
        public virtual extern int ShadowTransparency { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027107)]
        public virtual extern uint PopupBackColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027106)]
        public virtual extern CPAppearance Appearance { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027105)]
        public virtual extern CPColorMode ColorMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027104)]
        public virtual extern bool HighLightVisible { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027103)]
        public virtual extern uint HighLightColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027102)]
        public virtual extern CPHighLightWidth HighLightWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027101)]
        public virtual extern stdole.StdPicture HighLightMouseIcon { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027100)]
        public virtual extern CPColorBoxBorderStyle ColorBoxBorderStyle { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Sizes here are 16-bit shorts, so values above 32767 cannot be represented.
        /// </summary>
        [DispId(1745027099)]
        public virtual extern short ColorBoxWidth { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027098)]
        public virtual extern short ColorBoxHeight { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027097)]
        public virtual extern bool EnableCustomColor { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027096)]
        public virtual extern stdole.StdFont CustomFont { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027095)]
        public virtual extern string CustomCaption { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027094)]
        public virtual extern uint CustomBackColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027093)]
        public virtual extern uint CustomForeColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027092)]
        public virtual extern bool ColorChanged { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027091)]
        public virtual extern CPColorPopupBorderStyle ColorPopupBorderStyle { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Declares no set accessor, so assigning WhoIsSelected does not compile.
        /// </summary>
        [DispId(1745027090)]
        public virtual extern CPWhoIsSelected WhoIsSelected { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(1745027089)]
        public virtual extern stdole.StdPicture CustomButtonIcon { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027088)]
        public virtual extern string DefaultItemToolTip { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027087)]
        public virtual extern string CustomButtonToolTip { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027086)]
        public virtual extern string CustomCellToolTip { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027085)]
        public virtual extern bool SmartColorCellSize { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027084)]
        public virtual extern string PaletteFile { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027083)]
        public virtual extern bool EnableDefaultItem { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027082)]
        public virtual extern bool DefaultItemColorVisible { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027081)]
        public virtual extern string DefaultButtonCaption { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027080)]
        public virtual extern uint DefaultItemColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027079)]
        public virtual extern uint DefaultButtonForeColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027078)]
        public virtual extern uint DefaultButtonBackColor { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027077)]
        public virtual extern stdole.StdFont DefaultButtonFont { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Typed as CPColorBoxDimension, whose members run from 4 to 16; the value crosses COM as
        /// its integer.
        /// </summary>
        [DispId(1745027076)]
        public virtual extern CPColorBoxDimension ColorBoxDimension { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// This property and the next three are read and written as whole BSTR strings.
        /// </summary>
        [DispId(1745027075)]
        public virtual extern string ColorBoxColors { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027074)]
        public virtual extern string CustomColors { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027073)]
        public virtual extern string ColorBoxTooltips { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        [DispId(1745027072)]
        public virtual extern string ColorBoxRampNodes { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; [param: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Declared extern with no managed accessors; its delegate type is the one
        /// __ColorChooser_SinkHelper stores for the ShowCustomColorDialog callback.
        /// </summary>
        public virtual extern event __ColorChooser_ShowCustomColorDialogEventHandler ShowCustomColorDialog;
        /// <summary>
        /// Uses the same delegate type as the helper's BeforeCustomClick field.
        /// </summary>
        public virtual extern event __ColorChooser_BeforeCustomClickEventHandler BeforeCustomClick;
        /// <summary>
        /// Uses the same delegate type as the helper's AfterColorSelected field.
        /// </summary>
        public virtual extern event __ColorChooser_AfterColorSelectedEventHandler AfterColorSelected;
        /// <summary>
        /// Uses the same delegate type as the helper's Click field, the last of the four callbacks
        /// the sink forwards.
        /// </summary>
        public virtual extern event __ColorChooser_ClickEventHandler Click;
    }
}
