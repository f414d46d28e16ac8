''' <summary>
''' Holds integer constants for keyboard accelerators and toolbar command IDs. FSHIFT, FCONTROL and
''' FALT are distinct single bits, 4, 8 and 16, so they combine with Or into one modifier mask, and
''' VK_F1 to VK_F5 are the standard Windows virtual-key codes for F1 to F5. Command IDs fall in two
''' consecutive runs, 100 to 150 for editing and formatting buttons and 400 to 421 for navigation
''' and module buttons. No two IDs share a value, which keeps each command distinguishable wherever
''' an ID selects it.
''' </summary>
Module modToolbarResources
    ''' <summary>
    ''' Declared without As, so the constant takes the literal's type, Integer; the same holds for
    ''' the VK_ constants.
    ''' </summary>
    Public Const FSHIFT = 4
    ''' <summary>
    ''' Because the bits do not overlap, Ctrl+Shift is 8 Or 4 = 12, and 12 And FALT gives 0, showing
    ''' Alt is not part of that mask.
    ''' </summary>
    Public Const FCONTROL As Integer = 8
    Public Const FALT As Integer = 16
    ''' <summary>
    ''' The hex codes run consecutively from &amp;H70 (112) to &amp;H74 (116), so key Fn is VK_F1 +
    ''' n - 1; for example F3 is 112 + 2 = 114, which is &amp;H72.
    ''' </summary>
    Public Const VK_F1 = &H70
    Public Const VK_F2 = &H71
    Public Const VK_F3 = &H72
    Public Const VK_F4 = &H73
    Public Const VK_F5 = &H74
    ''' <summary>
    ''' This run has no gaps from 100 to 150; a new ID must avoid every value already used in both
    ''' this range and the 400 range.
    ''' </summary>
    Public Const ID_ALIGNCENTER As Integer = 100
    Public Const ID_ALIGNJUSTIFY As Integer = 101
    Public Const ID_ALIGNLEFT As Integer = 102
    Public Const ID_ALIGNRIGHT As Integer = 103
    Public Const ID_BOLD As Integer = 104
    Public Const ID_BOOKMARK As Integer = 105
    Public Const ID_BOOKMARKDELETE As Integer = 106
    Public Const ID_BOOKMARKNEXT As Integer = 107
    Public Const ID_BOOKMARKPREV As Integer = 108
    Public Const ID_CHECK As Integer = 109
    Public Const ID_COPY As Integer = 110
    Public Const ID_CUT As Integer = 111
    Public Const ID_DELETE As Integer = 112
    Public Const ID_DIAGRAM As Integer = 113
    Public Const ID_EXPAND As Integer = 114
    Public Const ID_NEW As Integer = 115
    Public Const ID_OPEN As Integer = 116
    Public Const ID_PRINT As Integer = 117
    Public Const ID_SAVE As Integer = 118
    Public Const ID_FIND As Integer = 119
    Public Const ID_COLOR As Integer = 120
    Public Const ID_HIGHLIGHT As Integer = 121
    Public Const ID_FORMATPAR As Integer = 122
    Public Const ID_HELP As Integer = 123
    Public Const ID_IMAGE As Integer = 124
    Public Const ID_INSERTBELOW As Integer = 125
    Public Const ID_ITALIC As Integer = 126
    Public Const ID_LISTDISPLAY As Integer = 127
    Public Const ID_NEWREPORT As Integer = 128
    Public Const ID_NOTE As Integer = 129
    Public Const ID_NOTEFILLED As Integer = 130
    Public Const ID_OPENREPORT As Integer = 131
    Public Const ID_PARAGRAPH As Integer = 132
    Public Const ID_PARBULLETS As Integer = 133
    Public Const ID_PARLEFT As Integer = 134
    Public Const ID_PARNUMBERING As Integer = 135
    Public Const ID_PARRIGHT As Integer = 136
    Public Const ID_PASTE As Integer = 137
    Public Const ID_PREVIEW As Integer = 138
    Public Const ID_RESEARCH As Integer = 139
    Public Const ID_REVEALFORMATTING As Integer = 140
    Public Const ID_SAVENEW As Integer = 141
    Public Const ID_SCHEDULE As Integer = 142
    Public Const ID_SCHEDULEBLOCK As Integer = 143
    Public Const ID_SENDEMAIL As Integer = 144
    Public Const ID_SPELL As Integer = 145
    Public Const ID_SPELLAUTO As Integer = 146
    Public Const ID_TABLEADD As Integer = 147
    Public Const ID_TABSTYLELEFT As Integer = 148
    Public Const ID_TABSTYLERIGHT As Integer = 149
    Public Const ID_UNDERLINE As Integer = 150
    ''' <summary>
    ''' Navigation and module IDs start at 400, leaving 151 to 399 unused between the two groups;
    ''' ID_MONTH at 421 is the highest value.
    ''' </summary>
    Public Const ID_NAVFIRST As Integer = 400
    Public Const ID_NAVLAST As Integer = 401
    Public Const ID_NAVNEXT As Integer = 402
    Public Const ID_NAVPREV As Integer = 403
    Public Const ID_PEACHTREE As Integer = 404
    Public Const ID_CUSTOMER As Integer = 405
    Public Const ID_QUALIFICATION As Integer = 406
    Public Const ID_DISPATCHENTRY As Integer = 407
    Public Const ID_DISPATCHBOARD As Integer = 408
    Public Const ID_DISPATCHSCHEDULE As Integer = 409
    Public Const ID_AGREEMENTS As Integer = 410
    Public Const ID_EQUIPMENT As Integer = 411
    Public Const ID_SALES As Integer = 412
    Public Const ID_PAYMENTS As Integer = 413
    Public Const ID_PURCHASEORDER As Integer = 414
    Public Const ID_INVENTORY As Integer = 415
    Public Const ID_OPTIONS As Integer = 416
    Public Const ID_REFRESH As Integer = 417
    Public Const ID_PAGE As Integer = 418
    Public Const ID_MAPPOINT As Integer = 419
    Public Const ID_WEEK As Integer = 420
    Public Const ID_MONTH As Integer = 421
End Module
