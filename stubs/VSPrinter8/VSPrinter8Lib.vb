' Stand-in for the enums of the VSPrinter 8 print control (VSPrinter8Lib): only the members the
' program uses.
Namespace VSPrinter8Lib

    Public Enum TextAlignSettings
        taCenterMiddle = 6
    End Enum

    Public Enum TableBorderSettings
        tbAll = 7
    End Enum

End Namespace
