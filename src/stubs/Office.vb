' Stand-in for the two enums of the Microsoft Office core type library (office.dll,
' Microsoft.Office.Core) that CM1 passes to Excel's Shapes.AddPicture and Shape.ZOrder.
' The calls are late-bound, so only the values matter; they are Office's own.
Namespace Global.Microsoft.Office.Core

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
        msoCTrue = 1
    End Enum

    Public Enum MsoZOrderCmd
        msoBringToFront = 0
        msoSendToBack = 1
    End Enum

End Namespace
