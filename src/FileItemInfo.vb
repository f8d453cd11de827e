' Holds one listed part file's name, expected byte size and stored index.
Option Strict On
Option Explicit On

Public Structure FileItemInfo
    Public FileName As String
    Public FileSize As Integer
    Public ItemIndex As Integer
End Structure
