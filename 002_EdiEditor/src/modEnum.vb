''' <summary>
''' The commands FMain hands to the active document through FDoc.UserOperation.
''' </summary>
Public Enum USER_OP
    OP_EDIT
    OP_INSERT_CHILD
    OP_TOGGLE_EMPTY_NODE
    OP_INSERT_AFTER
    OP_INSERT_BEFORE
    OP_CUT
    OP_COPY
    OP_PASTE
    OP_DELETE
    OP_MOVE_DOWN
    OP_MOVE_UP
    OP_EXPAND_ALL
    OP_COLLAPSE_ALL
    OP_FILE_SAVE
    OP_FILE_SAVE_AS
    OP_VALIDATE
    OP_SAVE_TP_ENVELOP
    OP_EXPORT_DELIMITED_FILE
End Enum

''' <summary>
''' Where a new tree node goes relative to the selected one.
''' </summary>
Public Enum TvOrder
    tvwPrevious
    tvwNext
End Enum
