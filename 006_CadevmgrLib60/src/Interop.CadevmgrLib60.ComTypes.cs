#pragma warning disable 1591

namespace CadevmgrLib60 {
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// _DCadEvMgr60 Interface
    /// </summary>
    [ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("442AFF30-EBDD-11D1-965C-0000F875A70E")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable)]
    public interface _DCadEvMgr60 {
        
        // void AboutBox ();
        /// <summary>
        /// AboutBox
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();
        
    }
    
    /// <summary>
    /// DCadEvMgrEvents60 EventInterface
    /// </summary>
    [ComImport()]
    [System.Runtime.InteropServices.GuidAttribute("8DE60AA0-EBDC-11D1-BC1F-0060970C324A")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DCadEvMgrEvents60 {
        
        /// <summary>
        /// DispId 1. IDispatch matches event calls by this id, not by method name or position, so
        /// changing a DispId cuts the method off from what the COM side raises. Active is passed by
        /// reference, so a handler's assignment goes back into the caller's argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void MgdsActivate(
                    ref short Active);
        
        /// <summary>
        /// DispId 2 has no arguments, so a handler can react to it but cannot pass data back
        /// through it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void MgdsClose();
        
        /// <summary>
        /// DispId 3 passes eight ints by reference: the four frm* values as left, top, right,
        /// bottom, then the four cli* values in the same order. Dispatch arguments bind by
        /// position, so reordering the parameters would mix them up.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void MgdsPosition(
                    ref int frmLeft, 
                    ref int frmTop, 
                    ref int frmRight, 
                    ref int frmBottom, 
                    ref int cliLeft, 
                    ref int cliTop, 
                    ref int cliRight, 
                    ref int cliBottom);
        
        /// <summary>
        /// DispId 4 passes the string as a by-reference BSTR. The marshaller turns it into a .NET
        /// string on entry and back into a BSTR on return, so a handler can replace the value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void CurDocChange(
                    [MarshalAs(UnmanagedType.BStr)] ref string Document);
        
        /// <summary>
        /// DispId 5 has the same single by-reference BSTR as DispId 4; only the id tells the two
        /// apart.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        void CurDocClose(
                    [MarshalAs(UnmanagedType.BStr)] ref string Document);
        
        /// <summary>
        /// DispIds 6, 7 and 8 each take one by-reference BSTR named View, so the DispId is the only
        /// thing that separates them.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        void CurViewChange(
                    [MarshalAs(UnmanagedType.BStr)] ref string View);
        
        /// <summary>
        /// DispId 7, with the same View BSTR layout as DispId 6.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        void CurViewClose(
                    [MarshalAs(UnmanagedType.BStr)] ref string View);
        
        /// <summary>
        /// DispId 8, the third of the View string events.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(8)]
        void CurViewSave(
                    [MarshalAs(UnmanagedType.BStr)] ref string View);
        
        /// <summary>
        /// DispId 9 passes four doubles by reference in left, top, right, bottom order. Unlike the
        /// ints of DispId 3, fractional values such as 0.5 are kept.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(9)]
        void CurViewExtents(
                    ref double vwLeft, 
                    ref double vwTop, 
                    ref double vwRight, 
                    ref double vwBottom);
        
        /// <summary>
        /// DispIds 10 and 11 have no arguments and differ only by id.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(10)]
        void EditDelete();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        void EditPlaceItem();
        
        /// <summary>
        /// DispId 12 pairs a by-reference int LayerLink with a BSTR name. LayerLink comes first,
        /// the same lead position it has in DispIds 13 and 29.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(12)]
        void LayerName(
                    ref int LayerLink, 
                    [MarshalAs(UnmanagedType.BStr)] ref string LayerName);
        
        /// <summary>
        /// DispId 13 adds a short Status after LayerLink. As a 16-bit value, a handler that casts
        /// 40000 into it stores -25536.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(13)]
        void LayerOwnership(
                    ref int LayerLink, 
                    ref short Status);
        
        /// <summary>
        /// DispId 14 has no arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(14)]
        void LayerUpdate();
        
        /// <summary>
        /// DispIds 15 to 21 and 48 all begin with by-reference PhaseNum and PhaseLink ints and
        /// differ only in the third argument, which here is an int named nReserved.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(15)]
        void CurPhase(
                    ref int PhaseNum, 
                    ref int PhaseLink, 
                    ref int nReserved);
        
        /// <summary>
        /// DispId 16: the third argument is a by-reference int Status.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(16)]
        void CurPhaseStatus(
                    ref int PhaseNum, 
                    ref int PhaseLink, 
                    ref int Status);
        
        /// <summary>
        /// DispId 17: the colour is an int here, whereas DispId 47 carries colour as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(17)]
        void CurPhaseColour(
                    ref int PhaseNum, 
                    ref int PhaseLink, 
                    ref int Colour);
        
        /// <summary>
        /// DispId 18: the third argument is a by-reference BSTR Inclusion.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(18)]
        void CurPhaseInclusion(
                    ref int PhaseNum, 
                    ref int PhaseLink, 
                    [MarshalAs(UnmanagedType.BStr)] ref string Inclusion);
        
        /// <summary>
        /// DispId 19: the third argument is a BSTR LineStyle, the same type that DispId 28 passes
        /// on its own.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(19)]
        void CurPhaseLineStyle(
                    ref int PhaseNum, 
                    ref int PhaseLink, 
                    [MarshalAs(UnmanagedType.BStr)] ref string LineStyle);
        
        /// <summary>
        /// DispId 20: the third argument is a BSTR CharStyle, as in DispId 26.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(20)]
        void CurPhaseCharStyle(
                    ref int PhaseNum, 
                    ref int PhaseLink, 
                    [MarshalAs(UnmanagedType.BStr)] ref string CharStyle);
        
        /// <summary>
        /// DispId 21: the third argument is a by-reference int Pen.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(21)]
        void CurPhasePen(
                    ref int PhaseNum, 
                    ref int PhaseLink, 
                    ref int Pen);
        
        /// <summary>
        /// DispId 22 passes only a 32-bit ItemCount by reference; no items come with it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(22)]
        void SelectionList(
                    ref int ItemCount);
        
        /// <summary>
        /// DispId 23 passes a single short Mode by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(23)]
        void SelectionMode(
                    ref short Mode);
        
        /// <summary>
        /// DispId 24 passes X, Y and Z as doubles, then a short SnapCode, then the LayerLink,
        /// VerLink and PrimLink ints, all by reference. DispIds 40 to 42 reuse the three link ints
        /// but move SnapCode to the end.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(24)]
        void Snap(
                    ref double X, 
                    ref double Y, 
                    ref double Z, 
                    ref short SnapCode, 
                    ref int LayerLink, 
                    ref int VerLink, 
                    ref int PrimLink);
        
        /// <summary>
        /// DispId 25 passes seven doubles by reference: the xO, yO, zO triple, the xR, yR, zR
        /// triple, and CadScale last.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(25)]
        void SetAxes(
                    ref double xO, 
                    ref double yO, 
                    ref double zO, 
                    ref double xR, 
                    ref double yR, 
                    ref double zR, 
                    ref double CadScale);
        
        /// <summary>
        /// DispId 26 passes one by-reference BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(26)]
        void SetCharStyle(
                    [MarshalAs(UnmanagedType.BStr)] ref string CharStyle);
        
        /// <summary>
        /// DispId 27 passes only LayerLink, without the name that DispId 12 supplies.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(27)]
        void SetLayer(
                    ref int LayerLink);
        
        /// <summary>
        /// DispId 28 has no leading bNot short, unlike DispId 32, which also carries a LineStyle
        /// string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(28)]
        void SetLineStyle(
                    [MarshalAs(UnmanagedType.BStr)] ref string LineStyle);
        
        /// <summary>
        /// DispId 29 passes LayerLink then VerLink, the same pair, in the same order, that DispId
        /// 24 passes.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(29)]
        void SetObject(
                    ref int LayerLink, 
                    ref int VerLink);
        
        /// <summary>
        /// DispId 30 passes the Units string first and the short Precision second, both by
        /// reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(30)]
        void SetUnits(
                    [MarshalAs(UnmanagedType.BStr)] ref string Units, 
                    ref short Precision);
        
        /// <summary>
        /// DispId 31 passes one BSTR with no bNot short, unlike DispIds 32 to 34 and 47.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(31)]
        void SetEditObject(
                    [MarshalAs(UnmanagedType.BStr)] ref string ObjectFilter);
        
        /// <summary>
        /// The short bNot comes before the style string; SetEditCharStyle, SetEditMaterial and
        /// SetEditColour (DispId 47) use the same bNot-then-string layout.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(32)]
        void SetEditLineStyle(
                    ref short bNot, 
                    [MarshalAs(UnmanagedType.BStr)] ref string LineStyle);
        
        /// <summary>
        /// DispId 33 uses the bNot-then-string layout, with CharStyle as the string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(33)]
        void SetEditCharStyle(
                    ref short bNot, 
                    [MarshalAs(UnmanagedType.BStr)] ref string CharStyle);
        
        /// <summary>
        /// DispId 34 uses the same layout with Material. DispId 48 instead pairs a material string
        /// with PhaseNum and PhaseLink.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(34)]
        void SetEditMaterial(
                    ref short bNot, 
                    [MarshalAs(UnmanagedType.BStr)] ref string Material);
        
        /// <summary>
        /// DispId 35 passes MenuID by reference, while DispIds 42 to 44 pass their ids by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(35)]
        void CustomMenu(
                    ref int MenuID);
        
        /// <summary>
        /// DispIds 36 and 37 have the same two by-reference arguments, a short bTransparent and an
        /// int commandId.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(36)]
        void CommandStart(
                    ref short bTransparent, 
                    ref int commandId);
        
        /// <summary>
        /// DispId 37 matches DispId 36 argument for argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(37)]
        void CommandEnd(
                    ref short bTransparent, 
                    ref int commandId);
        
        /// <summary>
        /// DispId 38 passes two by-reference BSTRs, filename before printer.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(38)]
        void PrintStart(
                    [MarshalAs(UnmanagedType.BStr)] ref string filename, 
                    [MarshalAs(UnmanagedType.BStr)] ref string printer);
        
        /// <summary>
        /// DispId 39 has no arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(39)]
        void PrintEnd();
        
        /// <summary>
        /// DispId 40 passes ten by-reference arguments: bTransparent and commandId as in DispId 36,
        /// a short cCode, the xP, yP, zP doubles, the three link ints, and SnapCode last.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(40)]
        void CommandCallback(
                    ref short bTransparent, 
                    ref int commandId, 
                    ref short cCode, 
                    ref double xP, 
                    ref double yP, 
                    ref double zP, 
                    ref int LayerLink, 
                    ref int VerLink, 
                    ref int PrimLink, 
                    ref short SnapCode);
        
        /// <summary>
        /// DispId 41 has the same signature as DispId 40, so one handler method converts to either
        /// delegate type.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(41)]
        void CommandKeyCallback(
                    ref short bTransparent, 
                    ref int commandId, 
                    ref short cCode, 
                    ref double xP, 
                    ref double yP, 
                    ref double zP, 
                    ref int LayerLink, 
                    ref int VerLink, 
                    ref int PrimLink, 
                    ref short SnapCode);
        
        /// <summary>
        /// DispId 42 has the same ten slots as DispId 40, but all are by value and the second is
        /// EventID. A handler's changes stay local and do not reach the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(42)]
        void CustomMenuPopup(
                    short bTransparent, 
                    int EventID, 
                    short cCode, 
                    double xP, 
                    double yP, 
                    double zP, 
                    int LayerLink, 
                    int VerLink, 
                    int PrimLink, 
                    short SnapCode);
        
        /// <summary>
        /// DispId 43 passes Text by value, then three ints. A null BSTR arrives as a null .NET
        /// string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(43)]
        void CustomControl(
                    [MarshalAs(UnmanagedType.BStr)] string Text, 
                    int ListIndex, 
                    int EventID, 
                    int UserData);
        
        /// <summary>
        /// DispId 44 passes three ints by value. IsChecked is an int, not the short used for
        /// bTransparent and bNot.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(44)]
        void CustomCommand(
                    int EventID, 
                    int UserData, 
                    int IsChecked);
        
        /// <summary>
        /// DispId 45 passes X, Y, Z and SnapCode by reference, the first four arguments of DispId
        /// 24 without the link ints.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(45)]
        void DynamicPos(
                    ref double X, 
                    ref double Y, 
                    ref double Z, 
                    ref short SnapCode);
        
        /// <summary>
        /// DispId 46 passes PhaseNum, PhaseLink and PhaseStatus by value, unlike the by-reference
        /// phase events with DispIds 15 to 21.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(46)]
        void CurPhaseLink(
                    int PhaseNum, 
                    int PhaseLink, 
                    int PhaseStatus);
        
        /// <summary>
        /// DispId 47: the colour here is a string, not the int of DispId 17.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(47)]
        void SetEditColour(
                    ref short bNot, 
                    [MarshalAs(UnmanagedType.BStr)] ref string Colour);
        
        /// <summary>
        /// DispId 48 extends the PhaseNum, PhaseLink pattern with a by-reference BSTR Material.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(48)]
        void CurPhaseMaterial(
                    ref int PhaseNum, 
                    ref int PhaseLink, 
                    [MarshalAs(UnmanagedType.BStr)] ref string Material);
    }
    
    /// <summary>
    /// ComVisible(false) keeps these delegates out of any exported type library. Each repeats the
    /// parameter list of the event method with the same suffix, so a handler must use ref exactly
    /// where that method does. This one matches DispId 40.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CommandCallbackEventHandler(ref short bTransparent, ref int commandId, ref short cCode, ref double xP, ref double yP, ref double zP, ref int LayerLink, ref int VerLink, ref int PrimLink, ref short SnapCode);
    
    /// <summary>
    /// Matches DispId 37; both parameters are ref.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CommandEndEventHandler(ref short bTransparent, ref int commandId);
    
    /// <summary>
    /// Same shape as the DispId 40 delegate above.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CommandKeyCallbackEventHandler(ref short bTransparent, ref int commandId, ref short cCode, ref double xP, ref double yP, ref double zP, ref int LayerLink, ref int VerLink, ref int PrimLink, ref short SnapCode);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CommandStartEventHandler(ref short bTransparent, ref int commandId);
    
    /// <summary>
    /// Matches DispId 4, including the MarshalAs BStr on the ref string.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurDocChangeEventHandler([MarshalAs(UnmanagedType.BStr)] ref string Document);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurDocCloseEventHandler([MarshalAs(UnmanagedType.BStr)] ref string Document);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhaseCharStyleEventHandler(ref int PhaseNum, ref int PhaseLink, [MarshalAs(UnmanagedType.BStr)] ref string CharStyle);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhaseColourEventHandler(ref int PhaseNum, ref int PhaseLink, ref int Colour);
    
    /// <summary>
    /// Matches DispId 15, including the nReserved int.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhaseEventHandler(ref int PhaseNum, ref int PhaseLink, ref int nReserved);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhaseInclusionEventHandler(ref int PhaseNum, ref int PhaseLink, [MarshalAs(UnmanagedType.BStr)] ref string Inclusion);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhaseLineStyleEventHandler(ref int PhaseNum, ref int PhaseLink, [MarshalAs(UnmanagedType.BStr)] ref string LineStyle);
    
    /// <summary>
    /// Matches DispId 46; the parameters are by value, so the handler takes no ref.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhaseLinkEventHandler(int PhaseNum, int PhaseLink, int PhaseStatus);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhaseMaterialEventHandler(ref int PhaseNum, ref int PhaseLink, [MarshalAs(UnmanagedType.BStr)] ref string Material);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhasePenEventHandler(ref int PhaseNum, ref int PhaseLink, ref int Pen);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurPhaseStatusEventHandler(ref int PhaseNum, ref int PhaseLink, ref int Status);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurViewChangeEventHandler([MarshalAs(UnmanagedType.BStr)] ref string View);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurViewCloseEventHandler([MarshalAs(UnmanagedType.BStr)] ref string View);
    
    /// <summary>
    /// Matches DispId 9: four ref doubles.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurViewExtentsEventHandler(ref double vwLeft, ref double vwTop, ref double vwRight, ref double vwBottom);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CurViewSaveEventHandler([MarshalAs(UnmanagedType.BStr)] ref string View);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CustomCommandEventHandler(int EventID, int UserData, int IsChecked);
    
    /// <summary>
    /// Matches DispId 43; Text is a by-value string.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CustomControlEventHandler([MarshalAs(UnmanagedType.BStr)] string Text, int ListIndex, int EventID, int UserData);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CustomMenuEventHandler(ref int MenuID);
    
    /// <summary>
    /// Matches DispId 42; all ten parameters are by value, unlike the ref list of the DispId 40
    /// delegate.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_CustomMenuPopupEventHandler(short bTransparent, int EventID, short cCode, double xP, double yP, double zP, int LayerLink, int VerLink, int PrimLink, short SnapCode);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_DynamicPosEventHandler(ref double X, ref double Y, ref double Z, ref short SnapCode);
    
    /// <summary>
    /// Matches DispId 10, which has no parameters.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_EditDeleteEventHandler();
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_EditPlaceItemEventHandler();
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_LayerNameEventHandler(ref int LayerLink, [MarshalAs(UnmanagedType.BStr)] ref string LayerName);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_LayerOwnershipEventHandler(ref int LayerLink, ref short Status);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_LayerUpdateEventHandler();
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_MgdsActivateEventHandler(ref short Active);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_MgdsCloseEventHandler();
    
    /// <summary>
    /// Matches DispId 3: eight ref ints in frm* then cli* order.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_MgdsPositionEventHandler(ref int frmLeft, ref int frmTop, ref int frmRight, ref int frmBottom, ref int cliLeft, ref int cliTop, ref int cliRight, ref int cliBottom);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_PrintEndEventHandler();
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_PrintStartEventHandler([MarshalAs(UnmanagedType.BStr)] ref string filename, [MarshalAs(UnmanagedType.BStr)] ref string printer);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SelectionListEventHandler(ref int ItemCount);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SelectionModeEventHandler(ref short Mode);
    
    /// <summary>
    /// Matches DispId 25, with CadScale last.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetAxesEventHandler(ref double xO, ref double yO, ref double zO, ref double xR, ref double yR, ref double zR, ref double CadScale);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetCharStyleEventHandler([MarshalAs(UnmanagedType.BStr)] ref string CharStyle);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetEditCharStyleEventHandler(ref short bNot, [MarshalAs(UnmanagedType.BStr)] ref string CharStyle);
    
    /// <summary>
    /// Matches DispId 47: a ref short, then a ref string.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetEditColourEventHandler(ref short bNot, [MarshalAs(UnmanagedType.BStr)] ref string Colour);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetEditLineStyleEventHandler(ref short bNot, [MarshalAs(UnmanagedType.BStr)] ref string LineStyle);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetEditMaterialEventHandler(ref short bNot, [MarshalAs(UnmanagedType.BStr)] ref string Material);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetEditObjectEventHandler([MarshalAs(UnmanagedType.BStr)] ref string ObjectFilter);
    
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetLayerEventHandler(ref int LayerLink);
    
    /// <summary>
    /// Matches DispId 28: a single ref string with no bNot.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCadEvMgrEvents60_SetLineStyleEventHandler([MarshalAs(UnmanagedType.BStr)] ref string LineStyle);
    
    /// <summary>
    /// CadEvMgr60 Class
    /// </summary>
    [ComImport()]
    [GuidAttribute("559F1770-EBDD-11D1-965C-0000F875A70E")]
    [ComSourceInterfacesAttribute("CadevmgrLib60._DCadEvMgrEvents60\0\0")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    public class CadEvMgr60Class : _DCadEvMgr60, CadEvMgr60, _DCadEvMgrEvents60_Event {
        
        // void AboutBox ();
        [DispId(-552)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void AboutBox();
    }
    
    /// <summary>
    /// MGDSListener Class
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("BFA2F8E9-53AE-11D3-9A8D-00105A48FA67")]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("CadevmgrLib60._DMGDSListenerEvents\0\0")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    public class MGDSListenerClass : _DMGDSListener, MGDSListener, _DMGDSListenerEvents_Event {
        
        // void AboutBox ();
        [DispId(-552)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern void AboutBox();
    }
}
#pragma warning restore 1591
