''' <summary>
''' Shared settings and request state with startup defaults: confirmation and screen-choice flags, a
''' parent folder and full path, a year, month, day and channel number, an OK/cancel result, and
''' MAC, key and license strings.
''' </summary>
Module ModIF
    Public G_IF_ConfirmAuto As Integer = ZERO           '１：確認を出さない
    Public G_IF_LastMonthAutoRecv As Integer = ZERO
    Public G_IF_LastDayAutoRecv As Integer = ZERO

    Public G_IF_ECOREAD_SCREENTYPE As Integer = 1       'ECO取得画面の出し分け
    'フラグ０：ECO取得画面は出さない（TOP3366でECS-D12BRM取得へフローが行く）
    'フラグ１：ECO取得画面を出す

    Public G_IF_ECOREAD_TYPE As Integer = 1
    'フラグ１：日毎
    'フラグ２：月毎

    Public G_IF_SILENTMODE As Integer = 1
    ' G_IF_ECOREAD_SCREENTYPE=0の時、G_IF_SILENTMODE=1

    Public G_IF_ParentDir As String = "C:\GRP01"
    ''' <summary>
    ''' Starts as Nothing rather than "", unlike the other strings here.
    ''' </summary>
    Public G_IF_FullPath As String

    Public G_IF_YYYY As Integer = ZERO
    Public G_IF_MM As Integer = ZERO
    Public G_IF_DD As Integer = ZERO
    Public G_IF_CHNO As Integer = ZERO
    Public G_IF_OKCANCEL As Integer = ZERO

    Public G_IF_MACADR As String = ""

    Public G_IF_KEY As String = ""
    Public G_IF_LIC As String = ""
End Module
