' Hosts the Outlook add-in module. It places ribbon controls on the explorer's mail tab and the
' inspector's read-message tab, keeps matching command bars for Outlook version 12 and earlier,
' and adds a task pane form. Every click is routed to shared routines. Start-up runs in two
' stages: AddinInitialize loads registry settings, language resources and the RDO objects and
' picks ribbon or command bars, then AddinStartupComplete settles the bitness-specific function
' DLL, starts the license check, caches default folders and loads data. Click handlers turn the
' control's tag or Id into "EXPL" or "INSP" for ProcessMails. State lives in globals such as
' gobjOutlook, LangCode and CurrTP rather than in fields of this class.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Globalization
Imports System.Threading


'''<summary>
'''ADX add-in module
'''</summary>
<System.Runtime.InteropServices.ProgIdAttribute("TelsaVel.AddinModule"), _
System.Runtime.InteropServices.GuidAttribute("CBB082C6-EA0E-41E2-BA80-3CDDDE5C6C06")> _
Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Ribbon controls: the EXPL split button sits on the mail tab (IdMso "TabMail") and its menu
    ''' offers all commands, while the INSP split button sits on the read-message tab with only
    ''' FileAuto, FileManu and AddDef.
    ''' </summary>
    Friend WithEvents rbtnAddDefINSP As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rsbtnINSP As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents rmnuINSP As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents rsbtnEXPL As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents rmnuEXPL As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents ilIcons_32 As System.Windows.Forms.ImageList
    Friend WithEvents ilIcons_16 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Command bars with the same commands, shown only when GetApplicationVersion returns 12 or
    ''' less; newer versions use the ribbon tabs above.
    ''' </summary>
    Friend WithEvents cmdbarAutoMoveEXPL As AddinExpress.MSO.ADXOlExplorerCommandBar
    Friend WithEvents tbbtnOptions1 As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents puAutoMoveEXPL As AddinExpress.MSO.ADXCommandBarPopup
    Friend WithEvents tbbtnInfo As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents tbbtnOptions2 As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents tbbtnAddDefEXPL As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents tbbtnFileAutoEXPL As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents tbbtnFileManuEXPL As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents tbbtnHelp As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents cmdbarAutoMoveINSP As AddinExpress.MSO.ADXOlInspectorCommandBar
    Friend WithEvents tbbtnAddDefINSP As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents tbbtnFileAutoINSP As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents tbbtnFileManuINSP As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents rbtnFileManuINSP As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbtnFileAutoINSP As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rgrpAutoMoveCompose As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents adxRibbonTabINSP As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents rbtnFileManuEXPL As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbtnAddDefEXPL As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbtnFileAutoEXPL As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rgrpAutoMoveEXPL As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents adxRibbonTabEXPL As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonMenuSeparator1 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents rbtnInfo As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbtnHelp As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbtnOptions As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbtnEditDefs As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents tbbtnEditDefs As AddinExpress.MSO.ADXCommandBarButton
    ''' <summary>
    ''' The forms manager owns a single item, adxTPAutoMove, which embeds the form class
    ''' TelsaVel.adxFormAutoMove as a pane; ReInitTaskPane replaces that item at run time.
    ''' </summary>
    Friend WithEvents OlFormsMgr As AddinExpress.OL.ADXOlFormsManager
    Friend WithEvents adxTPAutoMove As AddinExpress.OL.ADXOlFormsCollectionItem
    ''' <summary>
    ''' Runs InitLICChecker off the UI thread; it is started once from AddinStartupComplete.
    ''' </summary>
    Friend WithEvents bgwInitLICChecker As BackgroundWorker
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.adxRibbonTabEXPL = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.rgrpAutoMoveEXPL = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.rsbtnEXPL = New AddinExpress.MSO.ADXRibbonSplitButton(Me.components)
        Me.rmnuEXPL = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.rbtnFileAutoEXPL = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ilIcons_16 = New System.Windows.Forms.ImageList(Me.components)
        Me.rbtnFileManuEXPL = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnAddDefEXPL = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnEditDefs = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonMenuSeparator1 = New AddinExpress.MSO.ADXRibbonMenuSeparator(Me.components)
        Me.rbtnInfo = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnHelp = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnOptions = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ilIcons_32 = New System.Windows.Forms.ImageList(Me.components)
        Me.adxRibbonTabINSP = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.rgrpAutoMoveCompose = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.rsbtnINSP = New AddinExpress.MSO.ADXRibbonSplitButton(Me.components)
        Me.rmnuINSP = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.rbtnFileAutoINSP = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnFileManuINSP = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbtnAddDefINSP = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.cmdbarAutoMoveEXPL = New AddinExpress.MSO.ADXOlExplorerCommandBar(Me.components)
        Me.tbbtnOptions1 = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.puAutoMoveEXPL = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.tbbtnAddDefEXPL = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.tbbtnEditDefs = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.tbbtnInfo = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.tbbtnHelp = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.tbbtnOptions2 = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.tbbtnFileAutoEXPL = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.tbbtnFileManuEXPL = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbarAutoMoveINSP = New AddinExpress.MSO.ADXOlInspectorCommandBar(Me.components)
        Me.tbbtnAddDefINSP = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.tbbtnFileAutoINSP = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.tbbtnFileManuINSP = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.OlFormsMgr = New AddinExpress.OL.ADXOlFormsManager(Me.components)
        Me.adxTPAutoMove = New AddinExpress.OL.ADXOlFormsCollectionItem(Me.components)
        Me.bgwInitLICChecker = New System.ComponentModel.BackgroundWorker
        resources.ApplyResources(Me.adxRibbonTabEXPL, "adxRibbonTabEXPL")
        Me.adxRibbonTabEXPL.Controls.Add(Me.rgrpAutoMoveEXPL)
        Me.adxRibbonTabEXPL.Id = "adxRibbonTabEXPL"
        Me.adxRibbonTabEXPL.IdMso = "TabMail"
        Me.adxRibbonTabEXPL.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rgrpAutoMoveEXPL, "rgrpAutoMoveEXPL")
        Me.rgrpAutoMoveEXPL.Controls.Add(Me.rsbtnEXPL)
        Me.rgrpAutoMoveEXPL.Id = "rgrpAutoMoveEXPL"
        Me.rgrpAutoMoveEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rgrpAutoMoveEXPL.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rsbtnEXPL, "rsbtnEXPL")
        Me.rsbtnEXPL.Controls.Add(Me.rmnuEXPL)
        Me.rsbtnEXPL.Id = "rsbtnEXPL"
        Me.rsbtnEXPL.Image = 0
        Me.rsbtnEXPL.ImageList = Me.ilIcons_32
        Me.rsbtnEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rsbtnEXPL.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.rsbtnEXPL.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonControlSizeLarge
        resources.ApplyResources(Me.rmnuEXPL, "rmnuEXPL")
        Me.rmnuEXPL.Controls.Add(Me.rbtnFileAutoEXPL)
        Me.rmnuEXPL.Controls.Add(Me.rbtnFileManuEXPL)
        Me.rmnuEXPL.Controls.Add(Me.rbtnAddDefEXPL)
        Me.rmnuEXPL.Controls.Add(Me.rbtnEditDefs)
        Me.rmnuEXPL.Controls.Add(Me.AdxRibbonMenuSeparator1)
        Me.rmnuEXPL.Controls.Add(Me.rbtnInfo)
        Me.rmnuEXPL.Controls.Add(Me.rbtnHelp)
        Me.rmnuEXPL.Controls.Add(Me.rbtnOptions)
        Me.rmnuEXPL.Id = "rmnuEXPL"
        Me.rmnuEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rmnuEXPL.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rbtnFileAutoEXPL, "rbtnFileAutoEXPL")
        Me.rbtnFileAutoEXPL.Id = "rbtnFileAutoEXPL"
        Me.rbtnFileAutoEXPL.Image = 0
        Me.rbtnFileAutoEXPL.ImageList = Me.ilIcons_16
        Me.rbtnFileAutoEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnFileAutoEXPL.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.ilIcons_16.ImageStream = CType(resources.GetObject("ilIcons_16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilIcons_16.TransparentColor = System.Drawing.Color.Transparent
        Me.ilIcons_16.Images.SetKeyName(0, "FileAuto")
        Me.ilIcons_16.Images.SetKeyName(1, "FileManu")
        Me.ilIcons_16.Images.SetKeyName(2, "AddDef")
        Me.ilIcons_16.Images.SetKeyName(3, "EditDefs")
        Me.ilIcons_16.Images.SetKeyName(4, "Info")
        Me.ilIcons_16.Images.SetKeyName(5, "Help")
        Me.ilIcons_16.Images.SetKeyName(6, "gears_16.png")
        resources.ApplyResources(Me.rbtnFileManuEXPL, "rbtnFileManuEXPL")
        Me.rbtnFileManuEXPL.Id = "rbtnFileManuEXPL"
        Me.rbtnFileManuEXPL.Image = 1
        Me.rbtnFileManuEXPL.ImageList = Me.ilIcons_16
        Me.rbtnFileManuEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnFileManuEXPL.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rbtnAddDefEXPL, "rbtnAddDefEXPL")
        Me.rbtnAddDefEXPL.Id = "rbtnAddDefEXPL"
        Me.rbtnAddDefEXPL.Image = 2
        Me.rbtnAddDefEXPL.ImageList = Me.ilIcons_16
        Me.rbtnAddDefEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnAddDefEXPL.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rbtnEditDefs, "rbtnEditDefs")
        Me.rbtnEditDefs.Id = "rbtnEditDefs"
        Me.rbtnEditDefs.Image = 3
        Me.rbtnEditDefs.ImageList = Me.ilIcons_16
        Me.rbtnEditDefs.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnEditDefs.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonMenuSeparator1.Id = "adxRibbonMenuSeparator_67e05d16fdfd4505a9751f67552d5021"
        Me.AdxRibbonMenuSeparator1.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rbtnInfo, "rbtnInfo")
        Me.rbtnInfo.Id = "rbtnInfo"
        Me.rbtnInfo.Image = 4
        Me.rbtnInfo.ImageList = Me.ilIcons_16
        Me.rbtnInfo.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnInfo.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rbtnHelp, "rbtnHelp")
        Me.rbtnHelp.Id = "rbtnHelp"
        Me.rbtnHelp.Image = 5
        Me.rbtnHelp.ImageList = Me.ilIcons_16
        Me.rbtnHelp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnHelp.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rbtnOptions, "rbtnOptions")
        Me.rbtnOptions.Id = "rbtnOptions"
        Me.rbtnOptions.Image = 6
        Me.rbtnOptions.ImageList = Me.ilIcons_16
        Me.rbtnOptions.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnOptions.Ribbons = CType(16777216, AddinExpress.MSO.ADXRibbons)
        Me.ilIcons_32.ImageStream = CType(resources.GetObject("ilIcons_32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilIcons_32.TransparentColor = System.Drawing.Color.Transparent
        Me.ilIcons_32.Images.SetKeyName(0, "FileAuto")
        resources.ApplyResources(Me.adxRibbonTabINSP, "adxRibbonGrpINSP")
        Me.adxRibbonTabINSP.Controls.Add(Me.rgrpAutoMoveCompose)
        Me.adxRibbonTabINSP.Id = "adxRibbonGrpINSP"
        Me.adxRibbonTabINSP.IdMso = "TabReadMessage"
        Me.adxRibbonTabINSP.Ribbons = CType(32769, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rgrpAutoMoveCompose, "rgrpAutoMoveCompose")
        Me.rgrpAutoMoveCompose.Controls.Add(Me.rsbtnINSP)
        Me.rgrpAutoMoveCompose.Id = "rgrpAutoMoveCompose"
        Me.rgrpAutoMoveCompose.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rgrpAutoMoveCompose.Ribbons = CType(32769, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rsbtnINSP, "rsbtnINSP")
        Me.rsbtnINSP.Controls.Add(Me.rmnuINSP)
        Me.rsbtnINSP.Id = "rsbtnINSP"
        Me.rsbtnINSP.Image = 0
        Me.rsbtnINSP.ImageList = Me.ilIcons_32
        Me.rsbtnINSP.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rsbtnINSP.Ribbons = CType(32769, AddinExpress.MSO.ADXRibbons)
        Me.rsbtnINSP.Size = AddinExpress.MSO.ADXRibbonXControlSize.RibbonControlSizeLarge
        resources.ApplyResources(Me.rmnuINSP, "rmnuINSP")
        Me.rmnuINSP.Controls.Add(Me.rbtnFileAutoINSP)
        Me.rmnuINSP.Controls.Add(Me.rbtnFileManuINSP)
        Me.rmnuINSP.Controls.Add(Me.rbtnAddDefINSP)
        Me.rmnuINSP.Id = "adxRibbonMenu_befaedf3643346c390926e7f912c80c1"
        Me.rmnuINSP.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rmnuINSP.Ribbons = CType(32769, AddinExpress.MSO.ADXRibbons)
        resources.ApplyResources(Me.rbtnFileAutoINSP, "rbtnFileAutoINSP")
        Me.rbtnFileAutoINSP.Id = "rbtnFileAutoINSP"
        Me.rbtnFileAutoINSP.Image = 0
        Me.rbtnFileAutoINSP.ImageList = Me.ilIcons_16
        Me.rbtnFileAutoINSP.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnFileAutoINSP.Ribbons = CType(32769, AddinExpress.MSO.ADXRibbons)
        Me.rbtnFileAutoINSP.Tag = 4
        resources.ApplyResources(Me.rbtnFileManuINSP, "rbtnFileManuINSP")
        Me.rbtnFileManuINSP.Id = "rbtnFileManuINSP"
        Me.rbtnFileManuINSP.Image = 1
        Me.rbtnFileManuINSP.ImageList = Me.ilIcons_16
        Me.rbtnFileManuINSP.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnFileManuINSP.Ribbons = CType(32769, AddinExpress.MSO.ADXRibbons)
        Me.rbtnFileManuINSP.Tag = 5
        resources.ApplyResources(Me.rbtnAddDefINSP, "rbtnAddDefINSP")
        Me.rbtnAddDefINSP.Id = "rbtnAddDefINSP"
        Me.rbtnAddDefINSP.Image = 2
        Me.rbtnAddDefINSP.ImageList = Me.ilIcons_16
        Me.rbtnAddDefINSP.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbtnAddDefINSP.Ribbons = CType(32769, AddinExpress.MSO.ADXRibbons)
        Me.rbtnAddDefINSP.Tag = 6
        resources.ApplyResources(Me.cmdbarAutoMoveEXPL, "cmdbarAutoMoveEXPL")
        CType(Me.cmdbarAutoMoveEXPL, AddinExpress.MSO.ADXCommandBar).CommandBarTag = "3608a20f-784f-4769-8257-da54b0359ffa"
        CType(Me.cmdbarAutoMoveEXPL, AddinExpress.MSO.ADXCommandBar).Controls.Add(Me.tbbtnOptions1)
        CType(Me.cmdbarAutoMoveEXPL, AddinExpress.MSO.ADXCommandBar).Controls.Add(Me.puAutoMoveEXPL)
        CType(Me.cmdbarAutoMoveEXPL, AddinExpress.MSO.ADXCommandBar).Controls.Add(Me.tbbtnFileAutoEXPL)
        CType(Me.cmdbarAutoMoveEXPL, AddinExpress.MSO.ADXCommandBar).Controls.Add(Me.tbbtnFileManuEXPL)
        Me.cmdbarAutoMoveEXPL.ItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.cmdbarAutoMoveEXPL, AddinExpress.MSO.ADXCommandBar).Protection = AddinExpress.MSO.ADXMsoBarProtection.msoBarNoCustomize
        CType(Me.cmdbarAutoMoveEXPL, AddinExpress.MSO.ADXCommandBar).Temporary = True
        CType(Me.cmdbarAutoMoveEXPL, AddinExpress.MSO.ADXCommandBar).UpdateCounter = 92
        resources.ApplyResources(Me.tbbtnOptions1, "tbbtnOptions1")
        CType(Me.tbbtnOptions1, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnOptions1"
        Me.tbbtnOptions1.Image = 6
        Me.tbbtnOptions1.ImageList = Me.ilIcons_16
        Me.tbbtnOptions1.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnOptions1, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnOptions1, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnOptions1.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIcon
        CType(Me.tbbtnOptions1, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnOptions1, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 56
        resources.ApplyResources(Me.puAutoMoveEXPL, "puAutoMoveEXPL")
        Me.puAutoMoveEXPL.Controls.Add(Me.tbbtnAddDefEXPL)
        Me.puAutoMoveEXPL.Controls.Add(Me.tbbtnEditDefs)
        Me.puAutoMoveEXPL.Controls.Add(Me.tbbtnInfo)
        Me.puAutoMoveEXPL.Controls.Add(Me.tbbtnHelp)
        Me.puAutoMoveEXPL.Controls.Add(Me.tbbtnOptions2)
        CType(Me.puAutoMoveEXPL, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "puAutoMoveEXPL"
        CType(Me.puAutoMoveEXPL, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.puAutoMoveEXPL, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.puAutoMoveEXPL.Temporary = True
        CType(Me.puAutoMoveEXPL, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 19
        resources.ApplyResources(Me.tbbtnAddDefEXPL, "tbbtnAddDefEXPL")
        CType(Me.tbbtnAddDefEXPL, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnAddDefEXPL"
        Me.tbbtnAddDefEXPL.Image = 2
        Me.tbbtnAddDefEXPL.ImageList = Me.ilIcons_16
        Me.tbbtnAddDefEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnAddDefEXPL, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnAddDefEXPL, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnAddDefEXPL.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnAddDefEXPL, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnAddDefEXPL, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 56
        resources.ApplyResources(Me.tbbtnEditDefs, "tbbtnEditDefs")
        CType(Me.tbbtnEditDefs, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnEditDefs"
        Me.tbbtnEditDefs.Image = 3
        Me.tbbtnEditDefs.ImageList = Me.ilIcons_16
        Me.tbbtnEditDefs.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbbtnEditDefs.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnEditDefs, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnEditDefs, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 13
        CType(Me.tbbtnInfo, AddinExpress.MSO.ADXCommandBarControl).BeginGroup = True
        resources.ApplyResources(Me.tbbtnInfo, "tbbtnInfo")
        CType(Me.tbbtnInfo, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnInfo"
        Me.tbbtnInfo.Image = 4
        Me.tbbtnInfo.ImageList = Me.ilIcons_16
        Me.tbbtnInfo.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnInfo, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnInfo, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnInfo.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnInfo, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnInfo, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 45
        resources.ApplyResources(Me.tbbtnHelp, "tbbtnHelp")
        CType(Me.tbbtnHelp, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnHelp"
        Me.tbbtnHelp.Image = 5
        Me.tbbtnHelp.ImageList = Me.ilIcons_16
        Me.tbbtnHelp.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnHelp, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnHelp, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnHelp.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnHelp, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnHelp, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 34
        resources.ApplyResources(Me.tbbtnOptions2, "tbbtnOptions2")
        CType(Me.tbbtnOptions2, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnOptions2"
        Me.tbbtnOptions2.Image = 6
        Me.tbbtnOptions2.ImageList = Me.ilIcons_16
        Me.tbbtnOptions2.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnOptions2, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnOptions2, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnOptions2.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnOptions2, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnOptions2, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 43
        CType(Me.tbbtnFileAutoEXPL, AddinExpress.MSO.ADXCommandBarControl).BeginGroup = True
        resources.ApplyResources(Me.tbbtnFileAutoEXPL, "tbbtnFileAutoEXPL")
        CType(Me.tbbtnFileAutoEXPL, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnFileAutoEXPL"
        Me.tbbtnFileAutoEXPL.Image = 0
        Me.tbbtnFileAutoEXPL.ImageList = Me.ilIcons_16
        Me.tbbtnFileAutoEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnFileAutoEXPL, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnFileAutoEXPL, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnFileAutoEXPL.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnFileAutoEXPL, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnFileAutoEXPL, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 57
        resources.ApplyResources(Me.tbbtnFileManuEXPL, "tbbtnFileManuEXPL")
        CType(Me.tbbtnFileManuEXPL, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnFileManuEXPL"
        Me.tbbtnFileManuEXPL.Image = 1
        Me.tbbtnFileManuEXPL.ImageList = Me.ilIcons_16
        Me.tbbtnFileManuEXPL.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnFileManuEXPL, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnFileManuEXPL, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnFileManuEXPL.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnFileManuEXPL, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnFileManuEXPL, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 54
        resources.ApplyResources(Me.cmdbarAutoMoveINSP, "cmdbarAutoMoveINSP")
        CType(Me.cmdbarAutoMoveINSP, AddinExpress.MSO.ADXCommandBar).CommandBarTag = "9c418c1e-e504-4b60-93f9-d6c74c895e5b"
        CType(Me.cmdbarAutoMoveINSP, AddinExpress.MSO.ADXCommandBar).Controls.Add(Me.tbbtnAddDefINSP)
        CType(Me.cmdbarAutoMoveINSP, AddinExpress.MSO.ADXCommandBar).Controls.Add(Me.tbbtnFileAutoINSP)
        CType(Me.cmdbarAutoMoveINSP, AddinExpress.MSO.ADXCommandBar).Controls.Add(Me.tbbtnFileManuINSP)
        CType(Me.cmdbarAutoMoveINSP, AddinExpress.MSO.ADXCommandBar).Protection = AddinExpress.MSO.ADXMsoBarProtection.msoBarNoCustomize
        CType(Me.cmdbarAutoMoveINSP, AddinExpress.MSO.ADXCommandBar).Temporary = True
        CType(Me.cmdbarAutoMoveINSP, AddinExpress.MSO.ADXCommandBar).UpdateCounter = 60
        resources.ApplyResources(Me.tbbtnAddDefINSP, "tbbtnAddDefINSP")
        CType(Me.tbbtnAddDefINSP, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnAddDefINSP"
        Me.tbbtnAddDefINSP.Image = 2
        Me.tbbtnAddDefINSP.ImageList = Me.ilIcons_16
        Me.tbbtnAddDefINSP.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnAddDefINSP, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnAddDefINSP, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnAddDefINSP.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnAddDefINSP, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnAddDefINSP, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 26
        CType(Me.tbbtnFileAutoINSP, AddinExpress.MSO.ADXCommandBarControl).BeginGroup = True
        resources.ApplyResources(Me.tbbtnFileAutoINSP, "tbbtnFileAutoINSP")
        CType(Me.tbbtnFileAutoINSP, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnFileAutoINSP"
        Me.tbbtnFileAutoINSP.Image = 0
        Me.tbbtnFileAutoINSP.ImageList = Me.ilIcons_16
        Me.tbbtnFileAutoINSP.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnFileAutoINSP, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnFileAutoINSP, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnFileAutoINSP.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnFileAutoINSP, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnFileAutoINSP, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 28
        resources.ApplyResources(Me.tbbtnFileManuINSP, "tbbtnFileManuINSP")
        CType(Me.tbbtnFileManuINSP, AddinExpress.MSO.ADXCommandBarControl).ControlTag = "tbbtnFileManuINSP"
        Me.tbbtnFileManuINSP.Image = 1
        Me.tbbtnFileManuINSP.ImageList = Me.ilIcons_16
        Me.tbbtnFileManuINSP.ImageTransparentColor = System.Drawing.Color.Transparent
        CType(Me.tbbtnFileManuINSP, AddinExpress.MSO.ADXCommandBarControl).OlExplorerItemTypes = CType(65, AddinExpress.MSO.ADXOlExplorerItemTypes)
        CType(Me.tbbtnFileManuINSP, AddinExpress.MSO.ADXCommandBarControl).OlInspectorItemTypes = CType(1536, AddinExpress.MSO.ADXOlInspectorItemTypes)
        Me.tbbtnFileManuINSP.Style = AddinExpress.MSO.ADXMsoButtonStyle.msoButtonIconAndCaption
        CType(Me.tbbtnFileManuINSP, AddinExpress.MSO.ADXCommandBarControl).Temporary = True
        CType(Me.tbbtnFileManuINSP, AddinExpress.MSO.ADXCommandBarControl).UpdateCounter = 27
        Me.OlFormsMgr.Items.Add(Me.adxTPAutoMove)
        Me.OlFormsMgr.SetOwner(Me)
        Me.adxTPAutoMove.AlwaysShowHeader = True
        Me.adxTPAutoMove.Cached = CType(2, AddinExpress.OL.ADXOlCachingStrategy)
        Me.adxTPAutoMove.CloseButton = True
        Me.adxTPAutoMove.ExplorerAllowedDropRegions = CType(99844, AddinExpress.OL.ADXOlExplorerAllowedDropRegions)
        Me.adxTPAutoMove.ExplorerItemTypes = CType(65, AddinExpress.OL.ADXOlExplorerItemTypes)
        Me.adxTPAutoMove.ExplorerLayout = CType(13, AddinExpress.OL.ADXOlExplorerLayout)
        Me.adxTPAutoMove.FormClassName = "TelsaVel.adxFormAutoMove"
        Me.adxTPAutoMove.InspectorMode = CType(1, AddinExpress.OL.ADXOlInspectorMode)
        Me.adxTPAutoMove.UseOfficeThemeForBackground = True
        resources.ApplyResources(Me, "$this")
        Me.Namespace = "DranoNiaAddIns"
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
    End Sub

    ''' <summary>
    ''' Creates the container lazily, so the add-in framework always gets a usable container even if
    ''' it asks before InitializeComponent has run.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        Return components
    End Function

    ''' <summary>
    ''' COM registration and unregistration are handed to the Add-in Express base class, which
    ''' writes and removes the Outlook add-in keys for this type.
    ''' </summary>
    <System.Runtime.InteropServices.ComRegisterFunction()> _
    Public Shared Sub AddinRegister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXRegister(t)
    End Sub

    <System.Runtime.InteropServices.ComUnregisterFunction()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXUnregister(t)
    End Sub

    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()

    End Sub

    ''' <summary>
    ''' The language is read before InitializeComponent because ApplyResources picks localized
    ''' captions from the current UI culture; set afterwards, the controls would keep the
    ''' default-culture texts.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Application.EnableVisualStyles()

        ' Both values come from the per-user VB settings store; a missing LangCode falls back to
        ' "de-DE", and CurrLang is re-read and converted with Val later in AddinInitialize.
        CurrLang = GetSetting(txtApp, txtSect, "CurrLang", "0")
        LangCode = GetSetting(txtApp, txtSect, "LangCode", "de-DE")

        'UI Threads
        Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        ' The thread cultures and the My.Application cultures are both set so that resource
        ' lookups and number or date formatting agree.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        My.Application.ChangeUICulture(LangCode)
        My.Application.ChangeCulture(LangCode)

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    ' New version of CurrentInstance with a more common name
    Public Shared Shadows ReadOnly Property CurrentInstance() As AddinModule
        Get
            ' Shadows the base property so callers get the typed AddinModule without casting
            ' themselves.
            Return CType(AddinExpress.MSO.ADXAddinModule.CurrentInstance, AddinModule)
        End Get
    End Property

    ' An easy access window for Outlook Application object
    ' New version of GetOutlookApp with a more common name
    Public ReadOnly Property OutlookApp() As Outlook._Application
        Get
            ' HostApplication is late-bound COM; the cast exposes the typed Outlook application
            ' object.
            Return CType(Me.HostApplication, Outlook._Application)
        End Get
    End Property

    ''' <summary>
    ''' Chooses the pane layout when the forms manager starts: three-pane layout if the explorer's
    ''' reading pane is visible, one column otherwise.
    ''' </summary>
    Private Sub OlFormsMgr_OnInitialize() Handles OlFormsMgr.OnInitialize

        ' Errors are ignored, so a failing explorer query leaves the designer layout in place.
        On Error Resume Next

        If gobjOutlook.ActiveExplorer.IsPaneVisible(Outlook.OlPane.olPreview) Then
            adxTPAutoMove.ExplorerLayout = AddinExpress.OL.ADXOlExplorerLayout.elThreePanes
        Else
            adxTPAutoMove.ExplorerLayout = AddinExpress.OL.ADXOlExplorerLayout.elOneColumn

        End If

    End Sub

    ' A separate background thread for LicenseChecker
    Private Sub bgwInitLICChecker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwInitLICChecker.DoWork

        ' Runs on a thread-pool thread, so InitLICChecker must not touch Office UI objects
        ' directly.
        InitLICChecker()

    End Sub

    ' Populating the most accessible variables - in the AddinInitialize event handler
    Private Sub AddinModule_AddinInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AddinInitialize

        ' With Resume Next, any failing setting or resource step is skipped and initialization
        ' continues with the remaining steps.
        On Error Resume Next

        ' Both globals refer to the same Outlook application object; both are set to Nothing at
        ' shutdown.
        gobjApplication = OutlookApp
        gobjOutlook = OutlookApp

        gstrProgID = GetProgID()

        ' Yields "/32" for a 32-bit Outlook host and "/64" for any other bitness.
        gstrOffBitness = IIf(Me.HostBitness = ADXHostBitness.Bitness32, "/32", "/64")

        ' Set App data paths, create AppDataPath if it does not exists
        Dim temp As String
        ' Called for its side effect of creating the application-data folder; the returned path is
        ' discarded when temp is reused below.
        temp = AppDataPath()

        ' Get Language parameters from Registry
        temp = GetSetting(txtApp, txtSect, "CurrLang", "0")
        ' Val turns "0" into 0 and any non-numeric text into 0 as well.
        CurrLang = Val(temp)
        temp = GetSetting(txtApp, txtSect, "DoProto", "0")
        ' Only the exact text "1" turns logging on; any other stored value leaves it off, and the
        ' same rule holds for NoSound.
        DoProto = (temp = "1")
        temp = GetSetting(txtApp, txtSect, "NoSound", "0")
        NoSound = (temp = "1")
        ' When no folder is stored yet, the German placeholder text is kept as the default folder
        ' until the first-start block in AddinStartupComplete saves a real path.
        temp = GetSetting(txtApp, txtSect, "DefaultFolder", "<Ordner wählen>")
        gstrDefFolder = temp

        ' The language should be loaded before any string constants are initialized.
        Call GetTitleText()

        ' UI translations for ControlText and Hints with Caller=this
        ' OBVATOTranslator.dll needed
        InitGlobalResources()

        ' Now Title Texts are loaded
        Call GetTitleText()

        ' Prepares the RDO session used by the gobjRDO lookups in AddinStartupComplete, which runs
        ' after this event.
        InitRDOs(AppDomain.CurrentDomain.BaseDirectory, Nothing)

        ' ShowRibbon XML or Toolbars depending on Application Version
        If GetApplicationVersion() > 12 Then
            ' Above version 12, the ribbon tabs carry the commands, so the command bars are kept
            ' out of the ribbon; older versions show the command bars instead.
            cmdbarAutoMoveEXPL.UseForRibbon = False
            cmdbarAutoMoveINSP.UseForRibbon = False
        Else
            cmdbarAutoMoveEXPL.Visible = True
            cmdbarAutoMoveINSP.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Runs after AddinInitialize, once Outlook has finished loading; errors are skipped step by
    ''' step.
    ''' </summary>
    Private Sub AddinModule_AddinStartupComplete(ByVal sender As Object, ByVal e As EventArgs) Handles Me.AddinStartupComplete

        On Error Resume Next

        ' USE DoProto to activate and protect LOG-Mechanism
        If DoProto Then
            ' Writes a start marker to the log only when DoProto was enabled in the registry.
            Call WriteLOG("FuncLIBs...", False, 0)
        End If

        ' Make sure the TEMP Directory in AppData exists in this thread
        Call CreatePathDirs(AppDataPath() & "Temp")

        ' Handle Dual File - DLL-Versions
        Dim temp As String
        Dim strFuncLibName As String
        Dim strFuncLib As String
        Dim strFuncLib32 As String
        Dim strFuncLib64 As String
        ' AddSlash ensures a trailing separator, so file names can be appended directly.
        Dim strProgPath As String

        ' The trailing separator lets file names be appended directly, e.g. "...\" &
        ' "OBVATO_FuncLib.dll".
        strProgPath = AddSlash(AppDomain.CurrentDomain.BaseDirectory)

        ' The loop covers one library name, but the same rename scheme would apply to any name
        ' added to the array.
        For Each strFuncLibName In New String() {"OBVATO_FuncLib"}
            strFuncLib = strFuncLibName & ".dll"
            strFuncLib32 = strFuncLibName & "32.dll"
            strFuncLib64 = strFuncLibName & "64.dll"

            ' A plain DLL is resolved against its variants. Example: X.dll and X32.dll present on
            ' a 64-bit host: X.dll is renamed to X64.dll here, then X64.dll back to X.dll below,
            ' leaving X32.dll beside it.
            If System.IO.File.Exists(strProgPath & strFuncLib) Then
                ' When both variants already exist, the plain copy is treated as surplus and
                ' deleted so the rename below can take its name.
                If System.IO.File.Exists(strProgPath & strFuncLib32) And _
                    System.IO.File.Exists(strProgPath & strFuncLib64) Then
                    ' Both Dual Versions exists
                    ' Just delete the orig. Dual File here
                    My.Computer.FileSystem.DeleteFile(strProgPath & strFuncLib)
                ElseIf System.IO.File.Exists(strProgPath & strFuncLib32) Then
                    ' The other dual version 64 exists
                    ' So rename this version to 64
                    My.Computer.FileSystem.RenameFile(strProgPath & strFuncLib, strFuncLib64)
                ElseIf System.IO.File.Exists(strProgPath & strFuncLib64) Then
                    ' The other dual version 32 exists
                    ' So rename this version to 32
                    My.Computer.FileSystem.RenameFile(strProgPath & strFuncLib, strFuncLib32)
                Else
                    ' No other Dual-File - Version exists
                    ' Whatever - so delete the orig FuncLib-DLL
                    My.Computer.FileSystem.DeleteFile(strProgPath & strFuncLib)
                End If
            End If
            ' The variant matching the host bitness becomes the plain DLL name; RenameFile takes
            ' only the new file name and keeps the folder.
            If Me.HostBitness = ADXHostBitness.Bitness32 Then
                My.Computer.FileSystem.RenameFile(strProgPath & strFuncLib32, strFuncLib)
            Else
                My.Computer.FileSystem.RenameFile(strProgPath & strFuncLib64, strFuncLib)
            End If
        Next

        ' Start separate background thread with LicenseChecker
        bgwInitLICChecker.RunWorkerAsync()

        ' Initialize COM/RDO objects for further usage in the code
        gobjRDOInbox = gobjRDO.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderInbox)
        ' These lookups use gobjRDO without a check, so they depend on the RDO setup done during
        ' AddinInitialize.
        gobjRDOOutbox = gobjRDO.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderOutbox)
        gobjRDODrafts = gobjRDO.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderDrafts)
        gobjRDOSent = gobjRDO.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderSentMail)
        gobjRDODeleted = gobjRDO.GetDefaultFolder(Redemption.rdoDefaultFolders.olFolderDeletedItems)

        ' Set First Start paramters e.g. default values
        ' When running very first time
        Dim objRDO As Redemption.RDOFolder2

        ' A missing FirstStart key counts as a first start. A folder is then created under the
        ' default store's root, its path becomes the saved default folder, and the flag is set to
        ' "0" so this runs once per user.
        temp = GetSetting(txtApp, txtSect, "FirstStart", "1")
        If temp = "1" Then
            objRDO = gobjRDO.Stores.DefaultStore.IPMRootFolder.Folders.Add("AutoMove-Tests", Outlook.OlItemType.olMailItem)
            SaveSetting(txtApp, txtSect, "DefaultFolder", objRDO.FolderPath)
            SaveSetting(txtApp, txtSect, "FirstStart", "0")
            ' Releases the RDO folder wrapper at once instead of waiting for garbage collection.
            Runtime.InteropServices.Marshal.ReleaseComObject(objRDO)
            objRDO = Nothing
        End If

        ' Repeats the ribbon choice made in AddinInitialize, this time after start-up has
        ' completed.
        If GetApplicationVersion() > 12 Then
            cmdbarAutoMoveEXPL.UseForRibbon = False
            cmdbarAutoMoveINSP.UseForRibbon = False
        End If

        ' Load all Options and DataBase - Connections
        Call LoadData()

        ' Set the Default Language as Global Resource 
        Call GetTitleText()

    End Sub


    ''' <summary>
    ''' Cleanup runs in order: license checker first, then RDO objects, then the Outlook globals, so
    ''' the earlier steps can still use the later objects.
    ''' </summary>
    Private Sub AddinModule_AddinBeginShutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AddinBeginShutdown

        On Error Resume Next

        Call ResetLICChecker()

        Call ResetRDOs()

        ' Release all COM-Stuff
        gobjOutlook = Nothing
        gobjApplication = Nothing
        gobjAssy = Nothing

    End Sub

    Private Sub AddinModule_AddinFinalize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AddinFinalize
        On Error Resume Next
        ' Forces a collection so that COM wrappers no longer referenced are finalized before the
        ' add-in unloads.
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Rebuilds the task pane item from scratch; ShowIt chooses whether the new pane starts
    ''' expanded or collapsed. It is used when no form exists yet and after a language switch.
    ''' </summary>
    Public Sub ReInitTaskPane(ByVal ShowIt As Boolean)

        On Error Resume Next

        ' Clearing all items means this always ends with exactly one item in the manager, the
        ' fresh adxTPAutoMove.
        OlFormsMgr.Items.Clear()

        ' The new item joins the module's container, so it is disposed with the other designer
        ' components.
        adxTPAutoMove = New AddinExpress.OL.ADXOlFormsCollectionItem(components)
        With adxTPAutoMove
            .FormClassName = "TelsaVel.adxFormAutoMove"
            .AlwaysShowHeader = True
            .CloseButton = True
            .ExplorerAllowedDropRegions = CType(99852, AddinExpress.OL.ADXOlExplorerAllowedDropRegions)
            .Cached = AddinExpress.OL.ADXOlCachingStrategy.formCacheOutlookShutDown

            If ShowIt Then
                .DefaultRegionState = AddinExpress.OL.ADXRegionState.rsExpanded
            Else
                .DefaultRegionState = AddinExpress.OL.ADXRegionState.rsCollapsed
            End If
            .ExplorerItemTypes = CType(65, AddinExpress.OL.ADXOlExplorerItemTypes)
            .ExplorerLayout = CType(13, AddinExpress.OL.ADXOlExplorerLayout)
            .RegionBorder = AddinExpress.OL.ADXRegionBorderStyle.rbsHairline
            .RestoreFromMinimizedState = False
            .UseOfficeThemeForBackground = True

            .InspectorMode = AddinExpress.OL.ADXOlInspectorMode.ioVisible
        End With
        OlFormsMgr.Items.Add(adxTPAutoMove)
        ' ApplyTo makes the new pane appear in the active explorer at once instead of waiting for
        ' the next explorer switch.
        adxTPAutoMove.ApplyTo(OutlookApp.ActiveExplorer)
    End Sub

    ''' <summary>
    ''' Applies a changed LangCode to the module's own captions, ribbon, command bars and task pane;
    ''' it is called after the options dialog and on message 7777.
    ''' </summary>
    Private Sub SwitchMyLanguage(ByVal WithTP As Boolean)
        ' Records whether a pane was open, so the rebuilt pane is shown again only in that case.
        Dim for_rebuild As Boolean = False

        On Error Resume Next

        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        My.Application.ChangeUICulture(LangCode)
        My.Application.ChangeCulture(LangCode)

        ' Replace the UI-Translation for all XMLBased RibbonTabs and RibbonGroups with Caller=this
        ' OBVATOTranslator.dll needed
        Dim resources As System.ComponentModel.ComponentResourceManager
        resources = New System.ComponentModel.ComponentResourceManager(Me.GetType)
        ' "$this" is the resource key of the module itself; re-applying it after the culture
        ' change loads the new language's texts.
        resources.ApplyResources(Me, "$this")

        ' Replace the UI-Translation for all CommandBars with Caller=this
        ' OBVATOTranslator.dll needed
        Call SwitchRibbonLanguage(adxRibbonTabEXPL, resources)
        Call SwitchRibbonLanguage(adxRibbonTabINSP, resources)

        Call TranslateToolbar(cmdbarAutoMoveEXPL, resources)
        Call TranslateToolbar(cmdbarAutoMoveINSP, resources)

        'Rebuild XMLCommandBars
        If Not IsNothing(MyRibbon) Then
            ' Invalidation makes Office re-query the ribbon controls, so the new captions appear
            ' without a restart.
            MyRibbon.Invalidate()
        End If

        adxRibbonTabEXPL.Invalidate()
        adxRibbonTabINSP.Invalidate()
        rgrpAutoMoveEXPL.Invalidate()

        ' Pumps pending messages and pauses so the ribbon refresh is handled before the pane is
        ' closed and rebuilt.
        Call DoEvents()
        Call DoSleep()

        ' The open pane is closed because its form keeps the texts it was created with.
        If Not IsNothing(CurrTP) Then
            for_rebuild = True
            CurrTP.Close()
        End If

        ' The pane is recreated expanded only if one was open before.
        ReInitTaskPane(for_rebuild)

        If for_rebuild Then
            ' Reopening goes through the EditDefs handler, which also runs the license check.
            tbbtnEditDefs_Click(tbbtnEditDefs)
        End If

        Call DoEvents()

    End Sub

    ' Start AutoMove Process
    Private Sub tbbtnFileAuto_Click(ByVal sender As Object) Handles _
        tbbtnFileAutoEXPL.Click, tbbtnFileAutoINSP.Click

        ' Shared by both Auto command-bar buttons; errors are ignored so a failed step does not
        ' surface to Outlook.
        On Error Resume Next

        ' Every click handler re-applies LangCode to the current thread, so texts and formats
        ' produced during processing follow the chosen language.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        ' The last four characters of the tag give the context, e.g. "tbbtnFileAutoINSP" becomes
        ' "INSP" and "tbbtnFileAutoEXPL" becomes "EXPL"; the late-bound access relies on Option
        ' Strict Off.
        Dim strTag As String = Right(sender.ControlTag, 4)

        ' The inspector is closed with saving only when ProcessMails reports True and the click
        ' came from an inspector.
        If ProcessMails(strTag, "Auto") Then

            If strTag = "INSP" Then

                gobjOutlook.ActiveInspector.Close(Outlook.OlInspectorClose.olSave)

            End If

        End If

        ' When a definition was added during processing and the pane form exists, message 8888 is
        ' posted to it.
        If NewDefAdded Then
            If Not IsNothing(adxTPAutoMove.GetCurrentForm()) Then
                adxTPAutoMove.GetCurrentForm.ADXPostMessage(8888, 8888)
            End If
        End If

    End Sub

    ' Run the Manual-AutoMove process 
    Private Sub tbbtnFileManu_Click(ByVal sender As Object) Handles _
        tbbtnFileManuEXPL.Click, tbbtnFileManuINSP.Click

        On Error Resume Next

        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        ' Same EXPL/INSP derivation as for Auto, with the mode "Manu" and no task-pane
        ' notification.
        Dim strTag As String = Right(sender.ControlTag, 4)

        If ProcessMails(strTag, "Manu") Then

            If strTag = "INSP" Then

                gobjOutlook.ActiveInspector.Close(Outlook.OlInspectorClose.olSave)

            End If

        End If

    End Sub

    ' Run the AddDef-Process 
    Private Sub tbbtnAddDef_Click(ByVal sender As Object) Handles tbbtnAddDefINSP.Click, tbbtnAddDefEXPL.Click

        On Error Resume Next

        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        Dim strTag As String = Right(sender.ControlTag, 4)

        ' The result is kept so the task pane can be notified before the inspector is closed.
        Dim blnFiled As Boolean = ProcessMails(strTag, "AddDef")

        If NewDefAdded Then
            If Not IsNothing(adxTPAutoMove.GetCurrentForm()) Then
                adxTPAutoMove.GetCurrentForm.ADXPostMessage(8888, 8888)
            End If
        End If

        ' As in the filing handlers, the inspector is closed only when ProcessMails returns True.
        If strTag = "INSP" And blnFiled Then

            gobjOutlook.ActiveInspector.Close(Outlook.OlInspectorClose.olSave)

        End If

    End Sub

    ' Turn the Navigator - Panel visible
    Private Sub tbbtnEditDefs_Click(ByVal sender As Object) _
        Handles tbbtnEditDefs.Click

        On Error Resume Next

        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        ' A True result from CheckLicenses ends the handler before any pane is shown.
        If CheckLicenses() Then
            Exit Sub
        End If

        ShowTP = True  ' Set it as Flag in order to show (if still invisible) the Taskpane when initting

        Dim objForm As AddinExpress.OL.ADXOlForm
        ' An existing form is shown again; without one, the pane is rebuilt and expanded.
        objForm = adxTPAutoMove.GetCurrentForm

        If Not IsNothing(objForm) Then
            objForm.Show()
        Else
            ReInitTaskPane(True)
        End If

    End Sub

    ' Handle Toolbar / Ribbon - Click 
    Private Sub tbbtnOptions1_Click(ByVal sender As Object) Handles tbbtnOptions1.Click, tbbtnOptions2.Click

        On Error Resume Next

        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        ' The license check result is ignored here, so the options dialog opens in any case.
        Call CheckLicenses()

        Call DoEvents()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Call DoEvents()

        ' LangCode is remembered because frmMain may change it; a difference afterwards triggers
        ' the language switch.
        Dim CurrLC As String = LangCode

        'Turn on the Options Form
        With New frmMain
            ' The dialog is modal, so the comparison below sees the final value and the form is
            ' disposed right after closing.
            .ShowDialog()
            .Dispose()
        End With

        If CurrLC <> LangCode Then
            SwitchMyLanguage(True)
            Call DoEvents()
        End If

        Call DoEvents()
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Call DoEvents()

    End Sub

    ' Handle Toolbar / Ribbon - Click 
    Private Sub tbbtnInfo_Click(ByVal sender As Object) Handles tbbtnInfo.Click

        ' Both arguments are passed empty.
        ShowInfo("", "")

    End Sub

    Private Sub tbbtnHelp_Click(ByVal sender As Object) Handles tbbtnHelp.Click

        ShowHelp()

    End Sub

    ' 7777 kommt vom Taskpane (btnOptions), wenn dort die Sprache gewechselt wurde
    Private Sub AddinModule_OnSendMessage(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXSendMessageEventArgs) Handles Me.OnSendMessage
        ' Other message ids are ignored by this handler.
        If e.Message = 7777 Then SwitchMyLanguage(True)
    End Sub

    ''' <summary>
    ''' Handles the split buttons and both FileAuto ribbon buttons with the same logic as the Auto
    ''' command-bar handler.
    ''' </summary>
    Private Sub rsbtnEXPL_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rsbtnEXPL.OnClick, rsbtnINSP.OnClick, rbtnFileAutoEXPL.OnClick, rbtnFileAutoINSP.OnClick

        On Error Resume Next

        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        ' The ribbon control's Id gives the context, e.g. "rsbtnEXPL" becomes "EXPL" and
        ' "rbtnFileAutoINSP" becomes "INSP".
        Dim strTag As String = Right(sender.ID, 4)

        If ProcessMails(strTag, "Auto") Then

            If strTag = "INSP" Then

                gobjOutlook.ActiveInspector.Close(Outlook.OlInspectorClose.olSave)

            End If

        End If

        If NewDefAdded Then
            If Not IsNothing(adxTPAutoMove.GetCurrentForm()) Then
                adxTPAutoMove.GetCurrentForm.ADXPostMessage(8888, 8888)
            End If
        End If

    End Sub

    ' Handle Manually-Ribbon-Click 
    Private Sub rbtnFileManuEXPL_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnFileManuEXPL.OnClick, rbtnFileManuINSP.OnClick

        On Error Resume Next

        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        ' E.g. "rbtnFileManuEXPL" becomes "EXPL"; processing runs in "Manu" mode.
        Dim strTag As String = Right(sender.ID, 4)

        If ProcessMails(strTag, "Manu") Then

            If strTag = "INSP" Then

                gobjOutlook.ActiveInspector.Close(Outlook.OlInspectorClose.olSave)

            End If

        End If

    End Sub

    ' Handle AddDef-Ribbon-Click 
    Private Sub rbtnAddDefEXPL_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnAddDefINSP.OnClick, rbtnAddDefEXPL.OnClick

        On Error Resume Next

        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(LangCode)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LangCode)

        ' E.g. "rbtnAddDefINSP" becomes "INSP"; here the inspector is closed before the pane is
        ' notified.
        Dim strTag As String = Right(sender.ID, 4)

        If ProcessMails(strTag, "AddDef") Then

            If strTag = "INSP" Then

                gobjOutlook.ActiveInspector.Close(Outlook.OlInspectorClose.olSave)

            End If

        End If

        ' This ribbon path sends message 8888 to CurrTP, while the command-bar path sends it to
        ' adxTPAutoMove's current form.
        If NewDefAdded Then
            If Not IsNothing(CurrTP) Then
                CurrTP.ADXPostMessage(8888, 8888)
            End If
        End If

    End Sub

    Private Sub rbtnEditDefs_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnEditDefs.OnClick

        ' Ribbon clicks reuse the command-bar handlers and pass the matching command-bar button,
        ' which these handlers do not read.
        Call tbbtnEditDefs_Click(tbbtnEditDefs)

    End Sub

    Private Sub rbtnOptions_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnOptions.OnClick

        Call tbbtnOptions1_Click(tbbtnOptions1)

    End Sub

    Private Sub rbtnInfo_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnInfo.OnClick

        Call tbbtnInfo_Click(tbbtnInfo)

    End Sub

    Private Sub rbtnHelp_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbtnHelp.OnClick

        Call tbbtnHelp_Click(tbbtnHelp)

    End Sub

End Class
