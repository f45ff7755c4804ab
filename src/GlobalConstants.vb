Public Enum ListViewColumnDataType
    [String] = 0
    [Integer] = 1
    [Date] = 2
    DateTime = 3
End Enum

''' <summary>
''' UInteger is needed because the hive handles start at &amp;H80000000, which is beyond the range
''' of a signed Integer.
''' </summary>
Public Enum RegHive As UInteger
    HKEY_CLASSES_ROOT = &H80000000UI
    HKEY_CURRENT_USER = &H80000001UI
    HKEY_LOCAL_MACHINE = &H80000002UI
    HKEY_USERS = &H80000003UI
    HKEY_CURRENT_CONFIG = &H80000005UI
End Enum

Public Enum RegType
    REG_SZ = 1 'Unicode nul terminated string
    REG_EXPAND_SZ = 2 'Unicode nul terminated string w/environment var
    REG_BINARY = 3 'Free form binary
    REG_DWORD = 4 '32-bit number
    REG_MULTI_SZ = 7 'Multiple Unicode nul terminated strings
End Enum
