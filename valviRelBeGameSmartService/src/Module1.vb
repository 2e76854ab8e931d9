Module Module1

    ''' <summary>
    ''' Win32 device-context calls; each handle from GetDC must be released with ReleaseDC.
    ''' </summary>
    Declare Function GetDC Lib "user32.dll" (ByVal hwnd As IntPtr) As IntPtr
    Declare Function ReleaseDC Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal hdc As IntPtr) As IntPtr

End Module
