''' <summary>
''' The ribbon's commands that Mainform forwards to its pages (ButtonClicked).
''' </summary>
Public Enum Commands
    Add
    AdPackExport
    AdPackImport
    AutoLinkBareAds
    Cancel
    ChangeGroupAd
    ChangeGroupTemplate
    ChangeHeaderAd
    ChangeHeaderTemplate
    ContentAdd
    ContentCopy
    ContentDelete
    ContentRemoveAccount
    Contents
    Copy
    CopyText
    CreateAd
    CutText
    Delete
    DeleteAd
    DeleteGroup
    Edit
    EditAd
    EditDialog
    ExportAd
    ExportGroup
    ExportTemplate
    ExtractTemplateFromAd
    FeatureSyncAdd
    FeatureSyncReplace
    GenerateTask
    HelpPage
    ImportAd
    ImportGroup
    ImportTemplate
    Layout
    LayoutAlignCenter
    LayoutAlignLeft
    LayoutAlignRight
    LayoutBold
    LayoutItalic
    LayoutUnderline
    LinkGroupToInvisibleBareAd
    NavigateToAccount
    PasteText
    PlaceAd
    PlaceGroup
    ReportAd
    Save
    ShowAdsToolsMenu
    ShowGroupContentEdit
    ShowGroupGenerate
    ShowGroupToolsMenu
    [Stop]
    SynchronizeGroupItemsDifferential
    SynchronizeGroupItemsMirror
End Enum

''' <summary>
''' The editors whose ribbon group is shown while they have the focus (IMainRibbon.EditorActive).
''' </summary>
Public Enum Editors
    TextAd
    Accounts
End Enum
