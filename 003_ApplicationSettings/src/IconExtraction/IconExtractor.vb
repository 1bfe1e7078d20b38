' Pulls icons out of files through shell32 and user32 calls and turns them into managed Icon and
' Bitmap objects. ExtractBitmap, LoadIcon, GetFileIcon and ExtractIconBitmap each get a native
' icon handle, copy it into a managed object, destroy the native handle, and return Nothing if any
' step throws. GetFileIcon alone asks SHGetFileInfo for the icon of a path, can also save it to a
' file, and adds it to the module-level iconCache list. ConvertToIcon and ParseIconLocation work
' on their own arguments and share no state with the extractors.
Imports System.Drawing
Imports System.Runtime.InteropServices

Namespace IconExtraction
Public Module IconExtractor

    ''' <summary>
    ''' The handle is taken as a 32-bit Integer, so callers pass IntPtr handles through ToInt32.
    ''' </summary>
    Declare Ansi Function DestroyIcon Lib "user32.dll" (ByVal hIcon As Integer) As Integer
    Private Declare Ansi Function ExtractIconAPI Lib "shell32.dll" Alias "ExtractIconA" (ByVal hInst As IntPtr, ByVal lpszExeFileName As String, ByVal nIconIndex As Integer) As IntPtr
    ''' <summary>
    ''' Both handle slots are filled ByRef, and the Integer return is checked before either is used.
    ''' </summary>
    Private Declare Ansi Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, ByVal nIconIndex As Integer, ByRef phiconLarge As Integer, ByRef phiconSmall As Integer, ByVal nIcons As Integer) As Integer
    Declare Unicode Function SHGetPathFromIDList Lib "shell32.dll" Alias "#62" (ByVal pidl As IntPtr, ByVal lpszPath As System.Text.StringBuilder, ByVal cchMax As Integer, ByRef ShellError As Integer) As Integer
    ''' <summary>
    ''' The FileInfo is written back ByRef, and cbFileInfo must be its marshaled size.
    ''' </summary>
    Private Declare Auto Function SHGetFileInfo Lib "shell32" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As FileInfo, ByVal cbFileInfo As Integer, ByVal uFlags As IconFlags) As Integer

    Public Function ExtractBitmap(ByVal fileName As String, ByVal index As Integer) As Bitmap
        Try
            ' The instance handle comes from this assembly's first module, and index selects an
            ' icon within fileName. The bitmap is a copy, so the icon handle is destroyed.
            Dim handle As IntPtr = ExtractIconAPI(Marshal.GetHINSTANCE(System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0)), fileName, index)
            Dim result As Bitmap = Bitmap.FromHicon(handle)
            DestroyIcon(handle.ToInt32())
            Return result
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function LoadIcon(ByVal fileName As String, ByVal index As Integer) As Icon
        Try
            ' The clone owns a copy of the icon, so the extracted handle is destroyed.
            Dim handle As IntPtr = ExtractIconAPI(Marshal.GetHINSTANCE(System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0)), fileName, index)
            Dim result As Icon = CType(Icon.FromHandle(handle).Clone(), Icon)
            DestroyIcon(handle.ToInt32())
            Return result
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function GetFileIcon(ByVal fileName As String, ByVal size As IconSize, Optional ByVal savePath As String = "") As Icon
        Try
            Dim info As New FileInfo(True)
            Dim infoSize As Integer = Marshal.SizeOf(info)
            Dim flags As IconFlags = IconFlags.IconHandleFlag Or IconFlags.Overlay
            ' The size is added rather than OR'd into the flags: Large (0) leaves 256 + 16 = 272,
            ' and Small (1) gives 273.
            flags = CType(CInt(flags) + CInt(size), IconFlags)
            ' The return value is ignored, so info.IconHandle is used as the call left it, and any
            ' exception from a bad handle goes to the catch.
            SHGetFileInfo(fileName, 256, info, infoSize, flags)
            ' The icon is cloned before DestroyIcon so the returned Icon does not depend on the
            ' destroyed handle.
            Dim fileIcon As Icon = CType(Icon.FromHandle(info.IconHandle).Clone(), Icon)
            DestroyIcon(info.IconHandle.ToInt32())
            ' Saving happens only when savePath is not Nothing and differs from StringTable.zn().
            If savePath IsNot Nothing AndAlso savePath <> App.Text.StringTable.zn() Then
                ' FileMode.Create replaces a file that already exists at savePath.
                Using stream As New System.IO.FileStream(savePath, System.IO.FileMode.Create)
                    fileIcon.Save(stream)
                End Using
            End If
            ' Every icon this function returns stays referenced from iconCache for the life of the
            ' module.
            iconCache.Add(fileIcon)
            Return fileIcon
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function ExtractIconBitmap(ByVal fileName As String, ByVal index As Short, ByVal useLarge As Boolean) As Bitmap
        Try
            Dim largeIcon As Integer = 0
            Dim smallIcon As Integer = 0
            ' nIcons = 1 asks for a single icon, and a result of zero or less returns Nothing
            ' before either handle is touched.
            If ExtractIconEx(fileName, index, largeIcon, smallIcon, 1) <= 0 Then
                Return Nothing
            End If
            Dim handle As IntPtr
            If useLarge Then
                handle = New IntPtr(largeIcon)
            Else
                handle = New IntPtr(smallIcon)
            End If
            ' Only the chosen handle is converted, but both are destroyed afterwards because the
            ' call can fill both, and zero handles are skipped.
            Dim result As Bitmap = Bitmap.FromHicon(handle)
            If largeIcon <> 0 Then
                DestroyIcon(largeIcon)
            End If
            If smallIcon <> 0 Then
                DestroyIcon(smallIcon)
            End If
            Return result
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Public Function ConvertToIcon(ByVal source As Image) As Icon
        ' Drawing onto a new Bitmap leaves the source image untouched, and bmp can be disposed
        ' once GetHicon has made a separate native icon.
        Dim bmp As New Bitmap(source)
        Dim result As Icon = Icon.FromHandle(bmp.GetHicon())
        bmp.Dispose()
        Return result
    End Function

    ''' <summary>
    ''' Splits on commas when location contains the StringTable.zv() text, which can give any number
    ''' of parts; otherwise it returns the whole string plus StringTable.yi() as the second part. A
    ''' quoted path is then unwrapped, and a path lacking the StringTable.zw() text is prefixed with
    ''' the system directory and StringTable.zx().
    ''' </summary>
    Public Function ParseIconLocation(ByVal location As String) As String()
        Dim parts(1) As String
        If InStr(location, App.Text.StringTable.zv()) > 0 Then
            parts = location.Split(","c)
        Else
            parts(0) = location
            parts(1) = App.Text.StringTable.yi()
        End If
        If parts(0).StartsWith(App.Text.StringTable.yt()) AndAlso parts(0).EndsWith(App.Text.StringTable.yt()) Then
            ' Element 1 of a split on double quotes is the text between the first pair: splitting
            ' "x" in quotes gives empty, x, empty, so x is kept.
            parts(0) = parts(0).Split(""""c)(1)
        End If
        If InStr(parts(0), App.Text.StringTable.zw()) = 0 Then
            parts(0) = Environment.SystemDirectory & App.Text.StringTable.zx() & parts(0)
        End If
        Return parts
    End Function

    ''' <summary>
    ''' This list is shared by every call in the module, and nothing shown removes its entries.
    ''' </summary>
    Private iconCache As New List(Of Icon)

    ''' <summary>
    ''' The Boolean argument is never read; it only gives the structure a constructor that clears
    ''' every field.
    ''' </summary>
    Private Structure FileInfo
        Public IconHandle As IntPtr
        Public IconIndex As Integer
        Public Attributes As Integer
        <MarshalAs(UnmanagedType.LPStr)> _
        Public DisplayName As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public TypeName As String

        Public Sub New(ByVal init As Boolean)
            IconHandle = IntPtr.Zero
            IconIndex = 0
            Attributes = 0
            DisplayName = Nothing
            TypeName = Nothing
        End Sub
    End Structure

    ''' <summary>
    ''' These values are added straight into the SHGetFileInfo flags in GetFileIcon.
    ''' </summary>
    Public Enum IconSize As Integer
        Large = 0
        Small = 1
    End Enum

    <Flags()> _
    Private Enum IconFlags As Integer
        SysIconIndex = 512
        IconHandleFlag = 256
        [Default] = 0
        Selected = 1
        OpenIcon = 16384
        LinkOverlay = 1024
        Overlay = 16
    End Enum

End Module
End Namespace
