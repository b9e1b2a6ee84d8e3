''' <summary>
''' RegisterHotKey の fsModifiers に渡す修飾キーの値です。
''' </summary>
<Flags>
Public Enum ModifierFlags As Integer
    None = 0
    ALT = 1
End Enum
