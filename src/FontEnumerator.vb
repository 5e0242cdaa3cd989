' Lists installed font family names by calling the GDI EnumFontFamiliesEx function on a screen
' device context. EnumFonts borrows the HDC of a Graphics object and passes a LOGFONT in which
' only the character set is set. A callback adds each face name GDI reports to a set, so repeated
' reports of one family end up as a single entry.
Imports System.Runtime.InteropServices
Imports System.Drawing

Public Class FontEnumerator

    <DllImport("gdi32.dll", CharSet:=CharSet.Auto)>
    Public Shared Function EnumFontFamiliesEx(hdc As IntPtr, ByRef lpLogfont As LOGFONT,
                                              lpEnumFontFamExProc As EnumFontFamExProc, lParam As IntPtr, dwFlags As Integer) As Integer
    End Function

    ''' <summary>
    ''' Must match the native callback shape: the LOGFONT arrives by reference, and a nonzero return
    ''' tells GDI to keep enumerating.
    ''' </summary>
    Public Delegate Function EnumFontFamExProc(ByRef lpelfe As LOGFONT, lpntme As IntPtr, FontType As UInteger, lParam As IntPtr) As Integer

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Public Structure LOGFONT
        Public lfHeight As Integer
        Public lfWidth As Integer
        Public lfEscapement As Integer
        Public lfOrientation As Integer
        Public lfWeight As Integer
        Public lfItalic As Byte
        Public lfUnderline As Byte
        Public lfStrikeOut As Byte
        Public lfCharSet As Byte
        Public lfOutPrecision As Byte
        Public lfClipPrecision As Byte
        Public lfQuality As Byte
        Public lfPitchAndFamily As Byte
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)>
        Public lfFaceName As String
    End Structure

    Public Shared Function EnumFonts() As List(Of String)
        Dim fonts As New HashSet(Of String)()

        Dim g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim hdc As IntPtr = g.GetHdc()

        Dim logFont As New LOGFONT()
        logFont.lfCharSet = 1

        ' The lambda is only needed while this synchronous call runs, so no reference to the
        ' delegate is kept afterwards.
        EnumFontFamiliesEx(hdc, logFont, Function(ByRef lpelfe As LOGFONT, lpntme As IntPtr, FontType As UInteger, lParam As IntPtr)
                                             fonts.Add(lpelfe.lfFaceName)
                                             Return 1
                                         End Function, IntPtr.Zero, 0)
        g.ReleaseHdc(hdc)
        g.Dispose()

        Return fonts.ToList()
    End Function
End Class
