' Stand-in for the user32.dll DestroyIcon call of the windows that make icons from bitmaps, done in managed code so it runs on Mono.
Option Strict On
Option Explicit On

Partial Module Common

    ''' <summary>
    ''' Managed counterpart of the Win32 call that frees an icon handle made by Bitmap.GetHicon: it
    ''' disposes an Icon made from the handle. A nonzero return means the call went through; a zero
    ''' handle returns zero.
    ''' </summary>
    Friend Function DestroyIcon(ByVal hIcon As IntPtr) As IntPtr
        If hIcon = IntPtr.Zero Then Return IntPtr.Zero
        System.Drawing.Icon.FromHandle(hIcon).Dispose()
        Return New IntPtr(1)
    End Function

End Module
