' Shared tooltip text telling users that file names can be dropped.
Option Strict Off

Module ModMessage

    Public G_MSG_TOOLTIP As String = "ファイル名はドラッグ＆ドロップできます。"

End Module
