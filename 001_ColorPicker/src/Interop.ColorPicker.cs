/*
 * Declares the managed COM interop surface of a color-chooser control, so .NET code can call it
 * and receive its events. _ColorChooser carries every method call and property access to the COM
 * object, with each member tagged by a DispId. Strings cross as BSTRs, pictures and fonts as COM
 * interface pointers, and colors as 32-bit OLE_COLOR values held in uint. __ColorChooser lists
 * four event methods, and the four delegates copy their signatures one to one so handlers match.
 * The two structs are passed by reference into the cell-data and glass-theme methods, so their
 * field order, types and packing fix a memory layout that managed and native code share.
 */
namespace ColorPicker {
    using System.Runtime.CompilerServices;
    /// <summary>
    /// ComImport binds this declaration to an existing COM type, and nothing here implements it. No
    /// InterfaceTypeAttribute is set, so the interop default of a dual interface applies, and
    /// declaration order becomes vtable order. Reordering, inserting or removing members shifts
    /// every later slot, and early-bound calls then reach the wrong native method even though each
    /// DispId stays correct.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    [System.Runtime.InteropServices.GuidAttribute("1DA430BD-6C32-4A19-A8FB-E26F0CE7A503")]
    public interface _ColorChooser {
        /// <summary>
        /// The getter and setter are declared as two plain methods sharing one DispId rather than
        /// as a C# property. Callers therefore write get_TooltipDelayTime() and
        /// set_TooltipDelayTime(ref x) instead of property syntax. No property below reuses this
        /// DispId.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027116)]
        int get_TooltipDelayTime();
        /// <summary>
        /// Because the value is passed by ref with In and Out, the caller must supply an assigned
        /// variable, not a literal. The callee may write a value back into it. For example, int d =
        /// 500; set_TooltipDelayTime(ref d); leaves d holding whatever the control returned.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027116)]
        void set_TooltipDelayTime(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref int p0);
        [System.Runtime.InteropServices.DispIdAttribute(1610809429)]
        void ShowAbout();
        [System.Runtime.InteropServices.DispIdAttribute(1610809430)]
        void Refresh();
        [System.Runtime.InteropServices.DispIdAttribute(1610809431)]
        void HidePopup();
        [System.Runtime.InteropServices.DispIdAttribute(1610809432)]
        void ShowPopup();
        /// <summary>
        /// SelectDefault, SelectColorBox and SelectCustom each return a bool from the control
        /// rather than throwing, so callers must check the result to know whether the selection
        /// took effect.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809433)]
        bool SelectDefault();
        /// <summary>
        /// Row and column cross as 16-bit shorts, so an int index must be cast down, and a value
        /// above 32767 wraps when cast unchecked. The interface sets no valid range; the control
        /// decides what it accepts.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809434)]
        bool SelectColorBox(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol);
        /// <summary>
        /// C# writes optional defaults into each call site at compile time. A caller that omits
        /// bBrowseColor sends true, and changing the default here has no effect on callers until
        /// they are recompiled.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809435)]
        bool SelectCustom(
                        [System.Runtime.InteropServices.InAttribute()] bool bBrowseColor = true);
        /// <summary>
        /// The color and the ramp-node flag come back through the two ref parameters, and the bool
        /// return reports success. Both variables must be assigned before the call. For example,
        /// uint c = 0; bool r = false; GetColorCellColor(0, 0, ref c, ref r) leaves the cell's
        /// color in c. Under the OLE_COLOR layout 0x00BBGGRR, the value 0x000000FF is pure red.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809436)]
        bool GetColorCellColor(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")] 
                        ref uint nColor, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref bool bRampNode);
        /// <summary>
        /// Unlike GetColorCellColor, this passes the color by value, so nothing is written back.
        /// Omitting bRampNode sends false from the compiled-in default.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809437)]
        bool SetColorCellColor(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")] 
                        uint nColor, 
                        [System.Runtime.InteropServices.InAttribute()] bool bRampNode = false);
        /// <summary>
        /// The marshaler copies the managed string into a BSTR for the call, so the control never
        /// holds a reference to the .NET string itself.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809438)]
        bool SetColorCellToolTip(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                        string strToolTip);
        /// <summary>
        /// The returned BSTR is converted to a managed string by the interop layer, which then
        /// frees the native copy, so callers have nothing to release.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809439)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetColorCellToolTip(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol);
        [System.Runtime.InteropServices.DispIdAttribute(1610809440)]
        bool GetColorCellRampNode(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol);
        /// <summary>
        /// The ramp-node flag has its own getter and setter here and also rides along in
        /// SetColorCellColor, GetColorCellColor and the RampNode field of tagColorCells. Changing
        /// one path means checking the others.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809441)]
        bool SetColorCellRampNode(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol, 
                        [System.Runtime.InteropServices.InAttribute()] bool bRampNode);
        /// <summary>
        /// The struct goes by ref with In and Out, so its Tooltip string is marshaled to a BSTR on
        /// the way in and back to a managed string on the way out. Any change the callee makes to
        /// the struct appears in the caller's copy.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809442)]
        bool SetColorCellData(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref tagColorCells lpCellData);
        /// <summary>
        /// A default tagColorCells has Color 0, RampNode 0 and a null Tooltip. Callers pass one by
        /// ref and read the fields after the call returns true.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809443)]
        bool GetColorCellData(
                        [System.Runtime.InteropServices.InAttribute()] short nRow, 
                        [System.Runtime.InteropServices.InAttribute()] short nCol, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref tagColorCells lpCellData);
        /// <summary>
        /// The custom-color slot index is a 16-bit short. The color is sent by value, so the
        /// caller's variable is never written back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809444)]
        bool SetColorDlgCustomColor(
                        [System.Runtime.InteropServices.InAttribute()] short nIndex, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")] 
                        uint nColor);
        /// <summary>
        /// The return value is a raw OLE_COLOR in a uint. To get a managed Color, split the low
        /// three bytes in the 0x00BBGGRR order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809445)]
        [return: System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        uint GetColorDlgCustomColor(
                        [System.Runtime.InteropServices.InAttribute()] short nIndex);
        /// <summary>
        /// All four glass structs travel by ref, so the caller must own four assigned
        /// tagGlassThemeColor variables, each 36 bytes wide. Any of them may come back changed
        /// after the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809446)]
        bool SetGlassIndicator(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref tagGlassThemeColor NormalGlass, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref tagGlassThemeColor MouseOveredGlass, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref tagGlassThemeColor MouseDownGlass, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref tagGlassThemeColor DroppedDownGlass);
        /// <summary>
        /// Takes two of the same 36-byte glass structs as SetGlassIndicator, for the normal and
        /// mouse-over states only. Both are passed by ref under the same In and Out rules.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809447)]
        bool SetGlassCustomButton(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref tagGlassThemeColor NormalGlass, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref tagGlassThemeColor MouseOveredGlass);
        /// <summary>
        /// The file name crosses as a BSTR. The interface only sees the string; resolving the path
        /// and reporting failure through the bool result are left to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809448)]
        bool LoadColorBoxColors(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                        string lpszFileName);
        /// <summary>
        /// Omitting bVisualNode sends true, and that value is baked into the caller at compile
        /// time.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809449)]
        bool GeneratePalette(
                        [System.Runtime.InteropServices.InAttribute()] bool bVisualNode = true);
        /// <summary>
        /// SavePalette takes a file name the same way LoadColorBoxColors does, a single BSTR
        /// string, and reports the outcome only through its bool result.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809450)]
        bool SavePalette(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                        string lpszFileName);
        /// <summary>
        /// UnmanagedType.Struct on an object return means a COM VARIANT, which interop unpacks into
        /// a boxed managed value. The width and height arrive separately through the two ref
        /// shorts, which must be assigned before the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809451)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object GetControlSize(
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short nWidth, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref short nHeight);
        /// <summary>
        /// From here on, each property uses C# property syntax with one DispId serving both get and
        /// set. The enum-typed ones, such as Style, cross as their underlying integral values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027140)]
        CPStyle Style { get; set; }
        /// <summary>
        /// ComAliasName on the accessors only records the OLE_COLOR type name in metadata. The
        /// value still marshals as a plain 32-bit unsigned integer, so 0x00FFFFFF is white.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027139)]
        uint IndicatorBackColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027138)]
        uint Value { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027137)]
        uint Color { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027136)]
        bool Enabled { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027135)]
        CPIndicatorBorderStyle IndicatorBorderStyle { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027134)]
        uint IndicatorBorderColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027133)]
        CPIndicatorShape IndicatorShape { get; set; }
        /// <summary>
        /// MarshalAs Interface passes the picture as a COM interface pointer, so the control and
        /// the caller share one object rather than copies.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027132)]
        stdole.StdPicture IndicatorMouseIcon { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027131)]
        stdole.StdPicture IndicatorPicture { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027130)]
        short DropdownButtonWidth { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027129)]
        bool IndicatorDrawFocus { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027128)]
        bool DirectPopup { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027127)]
        bool DropDownButton { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027126)]
        CPAutoTranslateStyle AutoTranslateStyle { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027125)]
        stdole.StdPicture IndicatorIcon { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        /// <summary>
        /// Caption, like every string property here, is read and written as a BSTR, so each get
        /// returns a fresh managed string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027124)]
        string Caption { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        /// <summary>
        /// Fonts are exchanged as StdFont interface pointers. Changing the returned font object can
        /// therefore affect the control without a set call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027123)]
        stdole.StdFont CaptionFont { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027122)]
        uint CaptionColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027121)]
        bool EnableToolTips { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027120)]
        string IndicatorToolTip { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027119)]
        bool EnableShadows { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027118)]
        uint TooltipBackColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027117)]
        uint TooltipForeColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027115)]
        short TooltipMargin { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027114)]
        short TooltipMaxWidth { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027113)]
        uint ShadowColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027112)]
        short ShadowDepth { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027111)]
        bool ShadowFadeIn { get; set; }
        /// <summary>
        /// ShadowFadeTime and ShadowTransparency are 32-bit ints, while the other size-like
        /// properties nearby, such as ShadowDepth and TooltipMargin, are 16-bit shorts. Larger
        /// values must not be narrowed when copying between them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027110)]
        int ShadowFadeTime { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027109)]
        bool ShadowSoft { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027108)]
        int ShadowTransparency { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027107)]
        uint PopupBackColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027106)]
        CPAppearance Appearance { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027105)]
        CPColorMode ColorMode { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027104)]
        bool HighLightVisible { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027103)]
        uint HighLightColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027102)]
        CPHighLightWidth HighLightWidth { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027101)]
        stdole.StdPicture HighLightMouseIcon { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027100)]
        CPColorBoxBorderStyle ColorBoxBorderStyle { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027099)]
        short ColorBoxWidth { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027098)]
        short ColorBoxHeight { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027097)]
        bool EnableCustomColor { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027096)]
        stdole.StdFont CustomFont { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027095)]
        string CustomCaption { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027094)]
        uint CustomBackColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027093)]
        uint CustomForeColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027092)]
        bool ColorChanged { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027091)]
        CPColorPopupBorderStyle ColorPopupBorderStyle { get; set; }
        /// <summary>
        /// WhoIsSelected declares only a getter, so assigning to it fails at compile time.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027090)]
        CPWhoIsSelected WhoIsSelected { get; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027089)]
        stdole.StdPicture CustomButtonIcon { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027088)]
        string DefaultItemToolTip { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027087)]
        string CustomButtonToolTip { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027086)]
        string CustomCellToolTip { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027085)]
        bool SmartColorCellSize { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027084)]
        string PaletteFile { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027083)]
        bool EnableDefaultItem { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027082)]
        bool DefaultItemColorVisible { get; set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027081)]
        string DefaultButtonCaption { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027080)]
        uint DefaultItemColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027079)]
        uint DefaultButtonForeColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027078)]
        uint DefaultButtonBackColor { [return: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] get; [param: System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027077)]
        stdole.StdFont DefaultButtonFont { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027076)]
        CPColorBoxDimension ColorBoxDimension { get; set; }
        /// <summary>
        /// The four string properties from ColorBoxColors down cross as single BSTRs, so all the
        /// data each one carries is packed into one string. Their text format is set by the
        /// control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1745027075)]
        string ColorBoxColors { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027074)]
        string CustomColors { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027073)]
        string ColorBoxTooltips { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        string ColorBoxRampNodes { [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
    }

    /// <summary>
    /// This is the event interface, marked with a different COM interface type from _ColorChooser.
    /// Its DispIds 1 to 4 are how the control routes each call, so an event sink must keep them
    /// exactly.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.GuidAttribute("FA708FEE-1042-424C-8568-FF10C8F4AE33")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4240)))]
    public interface __ColorChooser {
        /// <summary>
        /// PreserveSig stops interop from mapping these signatures onto an HRESULT return and from
        /// turning failures into exceptions, so each method keeps the void signature declared.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.PreserveSig)]
        void Click();
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.PreserveSig)]
        void AfterColorSelected();
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.PreserveSig)]
        void BeforeCustomClick();
        /// <summary>
        /// The parent window handle arrives as a 32-bit int. bReturn is passed by ref with In and
        /// Out, so a handler can set it and the new value flows back to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.PreserveSig)]
        void ShowCustomColorDialog(
                        [System.Runtime.InteropServices.InAttribute()] 
                        int hParentWnd, 
                        [System.Runtime.InteropServices.InAttribute()] 
                        [System.Runtime.InteropServices.OutAttribute()] 
                        ref bool bReturn);
    }

    /// <summary>
    /// These delegates are hidden from COM and exist only for managed event wiring. Each has the
    /// same parameter list as the matching __ColorChooser method.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ColorChooser_ClickEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ColorChooser_AfterColorSelectedEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ColorChooser_BeforeCustomClickEventHandler();
    
    /// <summary>
    /// The ref bool is kept so a handler's assignment to bReturn travels back through the event
    /// call into ShowCustomColorDialog.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __ColorChooser_ShowCustomColorDialogEventHandler(
        [System.Runtime.InteropServices.InAttribute()] 
        int hParentWnd, 
        [System.Runtime.InteropServices.InAttribute()] 
        [System.Runtime.InteropServices.OutAttribute()] 
        ref bool bReturn);
    
    /// <summary>
    /// With sequential layout and Pack=4, Color sits at offset 0 and RampNode at offset 4, and two
    /// padding bytes put Tooltip at offset 8. The struct is 12 bytes in a 32-bit process and 16
    /// bytes in a 64-bit one, because the BSTR pointer grows. Reordering the fields changes these
    /// offsets.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("A3860477-C961-43AE-A546-148B3979C638")]
    [System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential, Pack=4)]
    public struct tagColorCells {
        /// <summary>
        /// This is the same raw OLE_COLOR layout used by the color properties, kept in a 32-bit
        /// unsigned field.
        /// </summary>
        [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_COLOR")]
        public uint Color;
        /// <summary>
        /// RampNode is a raw 16-bit short, not a bool, so no bool conversion applies to it. Callers
        /// must store the exact value the control uses themselves.
        /// </summary>
        public short RampNode;
        /// <summary>
        /// As a BSTR field, Tooltip is allocated natively when the struct is marshaled and turned
        /// back into a managed string afterwards. It may be null in a default instance.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public string Tooltip;
    }
    
    /// <summary>
    /// Nine consecutive 4-byte ints with Pack=4 give a 36-byte struct with no padding. Fields 0 to
    /// 3 are the named values and fields 4 to 8 are the reserved ones.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("2AA02CF1-C75B-4653-ACDA-400A1904D4D3")]
    [System.Runtime.InteropServices.StructLayoutAttribute(System.Runtime.InteropServices.LayoutKind.Sequential, Pack=4)]
    public struct tagGlassThemeColor {
        /// <summary>
        /// The four named ints come first, so their offsets are 0, 4, 8 and 12. Their meaning is
        /// decided by the control that reads them.
        /// </summary>
        public int lTopStart;
        public int lTopEnd;
        public int lBottomStart;
        public int lBottomEnd;
        /// <summary>
        /// The five reserved ints hold the struct at its full 36 bytes and must stay, even unused,
        /// or every by-ref call would pass a shorter struct than the one declared.
        /// </summary>
        public int lReserved1;
        public int lReserved2;
        public int lReserved3;
        public int lReserved4;
        public int lReserved5;
    }
}
