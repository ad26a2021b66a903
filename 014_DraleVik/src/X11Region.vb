Imports System.Runtime.InteropServices

Namespace DraleVik
''' <summary>
''' Under Mono on X11 a control's Region only clips its painting: the window stays a rectangle that
''' hides what lies under it and takes its clicks. Forma shapes the control's X window to its Region,
''' as Windows does with a window region, so the parts outside show and pass clicks to what is behind.
''' Elsewhere (Windows, no X display) it does nothing.
''' </summary>
Public Module X11Region
    <StructLayout(LayoutKind.Sequential)> Private Structure XRectangle
        Public x, y As Short
        Public width, height As UShort
    End Structure

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef n As Integer) As Integer
    Private Declare Function XFree Lib "libX11.so.6" (ByVal data As IntPtr) As Integer
    Private Declare Function XCreateRegion Lib "libX11.so.6" () As IntPtr
    Private Declare Function XUnionRectWithRegion Lib "libX11.so.6" (ByRef r As XRectangle, ByVal source As IntPtr, ByVal dest As IntPtr) As Integer
    Private Declare Function XDestroyRegion Lib "libX11.so.6" (ByVal r As IntPtr) As Integer
    Private Declare Function XFlush Lib "libX11.so.6" (ByVal display As IntPtr) As Integer
    Private Declare Sub XShapeCombineRegion Lib "libXext.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByVal kind As Integer, ByVal x As Integer, ByVal y As Integer, ByVal r As IntPtr, ByVal op As Integer)

    Private attivo As Boolean = Not IsNothing(Type.GetType("Mono.Runtime")) AndAlso Environment.OSVersion.Platform = PlatformID.Unix
    Private display As IntPtr

    Sub Forma(ByVal c As Control)
        If Not attivo OrElse Not c.IsHandleCreated OrElse IsNothing(c.Region) Then Return
        Try
            If display = IntPtr.Zero Then display = XOpenDisplay(IntPtr.Zero)
            attivo = display <> IntPtr.Zero
            If Not attivo Then Return
            ' Mono puts each control's client window (Handle) inside a window of its own: shape that one.
            Dim root, finestra, figli As IntPtr, n As Integer
            XQueryTree(display, c.Handle, root, finestra, figli, n)
            If figli <> IntPtr.Zero Then XFree(figli)
            Dim xr As IntPtr = XCreateRegion()
            For Each r As RectangleF In c.Region.GetRegionScans(New Drawing2D.Matrix)
                Dim q As XRectangle
                q.x = CShort(r.X) : q.y = CShort(r.Y) : q.width = CUShort(r.Width) : q.height = CUShort(r.Height)
                XUnionRectWithRegion(q, xr, xr)
            Next
            XShapeCombineRegion(display, finestra, 0, 0, 0, xr, 0)
            XDestroyRegion(xr)
            XFlush(display)
        Catch
            attivo = False
        End Try
    End Sub
End Module
End Namespace
