''' <summary>
''' Window message and key codes the forms test in their message filters.
''' </summary>
Public Module modUser32
    Public Const WM_KEYDOWN As Integer = &H100
    Public Const VK_ESCAPE As Integer = &H1B
End Module
