' Each nonzero member is a distinct power of two, so bitwise combinations never overlap.
Namespace My
Public Enum CommandLine
    None = 0
    Help = 2
    IP = 4
    Name = 8
    [Silent] = 16
    Invalid = 32
End Enum
End Namespace
