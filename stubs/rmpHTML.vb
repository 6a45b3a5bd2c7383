' Stand-in for the HTML editor ActiveX control's type library (rmpHTML): the enums that src/ uses.
Namespace rmpHTML

    Public Enum ed_FTPTransferType
        ed_FTPBINARY = 1
    End Enum

    Public Enum ed_InsertType
        ed_SELECTION_REPLACE = 0
        ed_SELECTION_BEFORE = 1
        ed_SELECTION_AFTER = 2
    End Enum

End Namespace
