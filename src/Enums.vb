' Declares form modes, field data kinds and database kinds; DBType reserves zero, the default
' value, for Unknow.
Option Strict On
Option Explicit On

Public Enum FormMode
    AddNew
    Update
    Delete
    Browse
    Print
    Init
End Enum

Public Enum FitsDataType
    Text
    Numeric
    DateTime
    Unknown
End Enum

Public Enum DBType
    MSSQL = 1
    Access = 2
    Postgres = 3
    SQLite = 4
    Oracle = 5
    Unknow = 0
End Enum
