' Stand-in for Microsoft Word (Microsoft.Office.Interop.Word): the constants EbookTool names, with Word's values.

Public Enum WdWindowState
    wdWindowStateMaximize = 1
End Enum

Public Enum WdCollapseDirection
    wdCollapseEnd = 0
End Enum

Public Enum WdTabLeader
    wdTabLeaderDots = 1
End Enum

Public Enum WdTocFormat
    wdTOCClassic = 1
End Enum

Public Enum WdSaveFormat
    wdFormatOpenDocumentText = 23
End Enum

Public Enum WdReplace
    wdReplaceNone = 0
    wdReplaceAll = 2
End Enum
