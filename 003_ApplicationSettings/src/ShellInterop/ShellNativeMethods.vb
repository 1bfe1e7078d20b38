' Declares P/Invoke entry points into shell32 and shlwapi, together with the structures and
' enumerations they marshal. Every function and sub except ToLowWord is a Shared DllImport
' declaration with an empty body, so the runtime binds each one to the named export and no state
' is kept. The two FileOperation overloads share the SHFileOperation export and differ only in
' structure layout. This lets FileOperation.Execute pass the byte-packed FileOperationInfo32 in a
' 32-bit process and FileOperationInfo otherwise.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace ShellInterop
Public Class ShellNativeMethods
    ''' <summary>
    ''' Keeps the low 16 bits and reads them as signed: &amp;H12345 becomes &amp;H2345 (9029), while
    ''' &amp;HFFFF is 65535, above 32767, so it becomes 65535 - 65536 = -1; the subtraction keeps
    ''' CShort from overflowing.
    ''' </summary>
    Public Shared Function ToLowWord(ByVal value As Integer) As Short
        value = value And &HFFFF
        Return CShort(If(value > &H7FFF, value - &H10000, value))
    End Function

    <DllImport("shell32.dll", EntryPoint:="SHGetMalloc")> Public Shared Function GetMalloc(<Out()> ByRef malloc As IntPtr) As Integer : End Function

    ''' <summary>
    ''' folder takes a ShellFolderId value, and the HRESULT result is zero on success, with idList
    ''' filled only then.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHGetFolderLocation")> Public Shared Function GetFolderLocation(ByVal owner As IntPtr, ByVal folder As Integer, ByVal token As IntPtr, ByVal reserved As UInteger, <Out()> ByRef idList As IntPtr) As Integer : End Function

    ''' <summary>
    ''' With no CharSet the ANSI form is used, and the StringBuilder must already have capacity for
    ''' a full path because no length is passed.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHGetPathFromIDList")> Public Shared Function GetPathFromIdList(ByVal idList As IntPtr, ByVal path As System.Text.StringBuilder) As Integer : End Function

    ''' <summary>
    ''' flags takes a FolderPathType value, and the StringBuilder needs capacity for a full path
    ''' before the call.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHGetFolderPath")> Public Shared Function GetFolderPath(ByVal owner As IntPtr, ByVal folder As Integer, ByVal token As IntPtr, ByVal flags As UInteger, ByVal path As System.Text.StringBuilder) As Integer : End Function

    ''' <summary>
    ''' The name is marshaled as UTF-16, and attributesIn selects which attributes are reported back
    ''' through attributesOut.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHParseDisplayName")> Public Shared Function ParseDisplayName(<MarshalAs(UnmanagedType.LPWStr)> ByVal name As String, ByVal bindContext As IntPtr, <Out()> ByRef idList As IntPtr, ByVal attributesIn As UInteger, <Out()> ByRef attributesOut As UInteger) As Integer : End Function

    <DllImport("shell32.dll", EntryPoint:="SHGetDesktopFolder")> Public Shared Function GetDesktopFolder(<Out()> ByRef folder As IntPtr) As Integer : End Function

    ''' <summary>
    ''' LPStruct passes a pointer to the GUID instead of the GUID by value, and lastId points inside
    ''' idList instead of being a separate list.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHBindToParent")> Public Shared Function BindToParent(ByVal idList As IntPtr, <MarshalAs(UnmanagedType.LPStruct)> ByVal interfaceId As Guid, <Out()> ByRef parent As IntPtr, ByRef lastId As IntPtr) As Integer : End Function

    ''' <summary>
    ''' idList is needed only when the StrRet holds an offset into that list; the text comes back as
    ''' a managed string through BStr marshaling.
    ''' </summary>
    <DllImport("shlwapi.dll", EntryPoint:="StrRetToBSTR")> _
    Public Shared Function StrRetToBstr(ByRef strRet As ShellNativeMethods.StrRet, ByVal idList As IntPtr, <Out(), MarshalAs(UnmanagedType.BStr)> ByRef result As String) As Integer : End Function

    ''' <summary>
    ''' bufferSize is counted in characters and must not exceed the StringBuilder's capacity.
    ''' </summary>
    <DllImport("shlwapi.dll", EntryPoint:="StrRetToBuf")> _
     Public Shared Function StrRetToBuf(ByRef strRet As ShellNativeMethods.StrRet, ByVal idList As IntPtr, ByVal buffer As StringBuilder, ByVal bufferSize As UInteger) As Integer : End Function


    ''' <summary>
    ''' Returns an ID list pointer, or IntPtr.Zero when no folder was chosen.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHBrowseForFolder")> _
    Public Shared Function BrowseForFolder(ByRef info As ShellNativeMethods.BrowseInfo) As IntPtr : End Function

    ''' <summary>
    ''' All strings are sent as ANSI, and a result of 32 or less signals failure.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="ShellExecute")> _
    Public Shared Function ShellExecute(ByVal owner As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal operation As String, <MarshalAs(UnmanagedType.LPStr)> ByVal file As String, <MarshalAs(UnmanagedType.LPStr)> ByVal parameters As String, <MarshalAs(UnmanagedType.LPStr)> ByVal directory As String, ByVal showCommand As Integer) As IntPtr : End Function

    ''' <summary>
    ''' info.Size must hold Marshal.SizeOf of the structure before the call.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="ShellExecuteEx", CharSet:=CharSet.Unicode)> _
    Public Shared Function ShellExecuteEx(ByRef info As ShellNativeMethods.ShellExecuteInfo) As Integer : End Function

    <DllImport("shell32.dll", EntryPoint:="SHFileOperation", CharSet:=CharSet.Unicode)> _
    Public Shared Function FileOperation(ByRef info As ShellNativeMethods.FileOperationInfo) As Integer : End Function

    <DllImport("shell32.dll", EntryPoint:="SHFileOperation", CharSet:=CharSet.Unicode)> _
    Public Shared Function FileOperation(ByRef info As ShellNativeMethods.FileOperationInfo32) As Integer : End Function

    ''' <summary>
    ''' FileOperation.Execute calls this after every file operation, with fixed arguments and no
    ''' items.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHChangeNotify")> _
    Public Shared Sub ChangeNotify(ByVal eventId As UInteger, ByVal flags As UInteger, ByVal item1 As IntPtr, ByVal item2 As IntPtr) : End Sub

    <DllImport("shell32.dll", EntryPoint:="SHAddToRecentDocs")> _
    Public Shared Sub AddToRecentDocs(ByVal flags As UInteger, ByVal item As IntPtr) : End Sub

    ''' <summary>
    ''' The string overload sends the path as UTF-16, while the IntPtr overload passes a pointer the
    ''' caller prepares.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHAddToRecentDocs")> _
    Public Shared Sub AddToRecentDocs(ByVal flags As UInteger, <MarshalAs(UnmanagedType.LPWStr)> ByVal path As String) : End Sub

    ''' <summary>
    ''' modal is passed as an Integer because the native parameter is a BOOL.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHInvokePrinterCommand", CharSet:=CharSet.Unicode)> _
    Public Shared Function InvokePrinterCommand(ByVal owner As IntPtr, ByVal action As UInteger, <MarshalAs(UnmanagedType.LPWStr)> ByVal printer As String, <MarshalAs(UnmanagedType.LPWStr)> ByVal extra As String, ByVal modal As Integer) As Integer : End Function

#Region "Structures & Enums"

    ''' <summary>
    ''' A delegate placed in BrowseInfo is marshaled as a function pointer, so it must stay
    ''' referenced for as long as the dialog can call it.
    ''' </summary>
    Public Delegate Function BrowseCallback(ByVal hwnd As IntPtr, ByVal uMsg As UInteger, ByVal lParam As Integer, ByVal lpData As Integer) As Integer


    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
    Public Structure BrowseInfo
        Public Owner As IntPtr
        Public RootFolder As IntPtr
        <MarshalAs(UnmanagedType.LPStr)> _
        Public DisplayName As String
        <MarshalAs(UnmanagedType.LPStr)> _
        Public Title As String
        Public Flags As UInteger

        <MarshalAs(UnmanagedType.FunctionPtr)> _
        Public Callback As BrowseCallback
        'LPARAM
        Public CallbackData As Integer
        Public ImageIndex As Integer
    End Structure


    ''' <summary>
    ''' Value tells which of the overlapping fields of Data holds the string. Data is aligned as a
    ''' pointer, so it starts at offset 4 in a 32-bit process and at 8 in a 64-bit one.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure StrRet
        Public Value As UInteger
        Public Data As StrRetData
    End Structure

    ''' <summary>
    ''' The native union: a pointer, an offset, or 260 bytes of inline text.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit, Size:=260)> _
    Public Structure StrRetData
        ''' <summary>
        ''' All four fields overlap at offset 0, so reading one reinterprets the same bytes, and
        ''' Offset reads only the first four; Size = 260 keeps room for inline text.
        ''' </summary>
        <FieldOffset(0)> _
        Public OleString As IntPtr   'LPOLESTR
        <FieldOffset(0)> _
        Public Text As IntPtr   'LPSTR
        <FieldOffset(0)> _
        Public Offset As UInteger 'UINT
        <FieldOffset(0)> _
        Public Buffer As IntPtr
    End Structure

    ''' <summary>
    ''' Field order must match the native layout exactly, and Size must be set to Marshal.SizeOf of
    ''' this structure.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure ShellExecuteInfo
        Public Size As UInteger
        Public Mask As UInteger
        Public Owner As IntPtr
        <MarshalAs(UnmanagedType.LPWStr)> _
        Public Verb As String

        <MarshalAs(UnmanagedType.LPWStr)> _
        Public File As String

        <MarshalAs(UnmanagedType.LPWStr)> _
        Public Parameters As String
        <MarshalAs(UnmanagedType.LPWStr)> _
        Public Directory As String

        Public ShowCommand As Integer
        Public InstanceHandle As IntPtr
        Public IdList As IntPtr
        <MarshalAs(UnmanagedType.LPWStr)> _
        Public ClassName As String 'LPCTSTR Class Name

        Public ClassKey As IntPtr 'HKEY

        Public HotKey As UInteger  'hotkey
        Public IconHandle As IntPtr 'Handle To The Icon You May Use With Icon Mask
        Public Process As IntPtr 'HANDLE To The New Process
    End Structure

    ''' <summary>
    ''' Natural alignment in a 64-bit process puts Operation at 8, SourcePaths at 16, Flags at 32,
    ''' Aborted at 36 after two padding bytes, and ProgressTitle at 48, for 56 bytes in all.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Public Structure FileOperationInfo
        Public Owner As IntPtr
        'HWND hwnd;         /* Window handle to any message boxes needed. */

        Public Operation As UInteger
        'UINT wFunc;         /* Specifies file operation to perform. */
        Public SourcePaths As IntPtr
        'LPCTSTR pFrom;      /* Pointer to _double-null_terminated_ list of filenames to operate on. */
        Public TargetPaths As IntPtr   'LPCTSTR pTo;       /* Pointer to _double-null_terminated_ destination to move files to. */
        ''' <summary>
        ''' Execute narrows FileOperationFlags with CUShort; every defined flag fits, and all
        ''' sixteen together make 65535.
        ''' </summary>
        Public Flags As UShort
        'FILEOP_FLAGS fFlags;      /* Flags to specify options for the operation. */
        Public Aborted As Integer
        'BOOL fAnyOperationsAborted; /* OUT BOOL indicating the user terminated the operation. */
        Public NameMappings As IntPtr
        'LPVOID hNameMappings;  /* Unused in shell version 4 and higher. */
        <MarshalAs(UnmanagedType.LPWStr)> _
        Public ProgressTitle As String
        'LPCTSTR lpszProgressTitle; /* Only used with FOF_SIMPLEPROGRESS. */
    End Structure

    ''' <summary>
    ''' FileOperationInfo as a 32-bit process lays it out: byte-packed, so Aborted follows Flags at
    ''' once.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode, Pack:=1)> _
    Public Structure FileOperationInfo32
        ''' <summary>
        ''' With Pack = 1 the offsets are Owner 0, Operation 4, SourcePaths 8, TargetPaths 12, Flags
        ''' 16, Aborted 18, NameMappings 22 and ProgressTitle 26, for 30 bytes, whereas natural
        ''' alignment would put Aborted at 20.
        ''' </summary>
        Public Owner As IntPtr
        Public Operation As UInteger
        Public SourcePaths As IntPtr
        Public TargetPaths As IntPtr
        Public Flags As UShort
        Public Aborted As Integer
        Public NameMappings As IntPtr
        <MarshalAs(UnmanagedType.LPWStr)> _
        Public ProgressTitle As String
    End Structure

    ''' <summary>
    ''' These values go in the folder argument of GetFolderLocation and GetFolderPath; FlagCreate is
    ''' a bit combined with an ID, for example AppData 26 + 32768 = 32794.
    ''' </summary>
    Public Enum ShellFolderId As Integer
        FlagCreate = 32768
        AdminTools = 48
        AltStartup = 29
        AppData = 26
        BitBucket = 10
        CdBurnArea = 59
        CommonAdminTools = 47
        CommonAltStartup = 30
        CommonAppData = 35
        CommonDesktopDirectory = 25
        CommonDocuments = 46
        CommonFavorites = 31
        CommonMusic = 53
        CommonPictures = 54
        CommonPrograms = 23
        CommonStartMenu = 22
        CommonStartup = 24
        CommonTemplates = 45
        CommonVideo = 55
        Controls = 3
        Cookies = 33
        Desktop = 0
        DesktopDirectory = 16
        Drives = 17
        Favorites = 6
        Fonts = 20
        History = 34
        Internet = 1
        InternetCache = 32
        LocalAppData = 28
        MyMusic = 12
        MyVideo = 13
        MyPictures = 39
        Personal = 14
        PrintHood = 19
        Network = 18
        NetHood = 5
        Printers = 4
        Profile = 27
        ProgramFiles = 40
        Resources = 62
        ProgramFilesX86 = 38
        ProgramFilesCommon = 43
        Programs = 2
        Recent = 8
        SendTo = 9
        StartMenu = 11
        Startup = 7
        SystemFolder = 37
        Templates = 21
        Windows = 36
    End Enum

    Public Enum FolderPathType As Integer
        Current = 0
        [Default] = 1
    End Enum

    ''' <summary>
    ''' Not every member is a single bit: Flag375 is 256 + 64 + 32 + 16 + 4 + 2 + 1, and Flag1032192
    ''' covers 16384 through 524288. Several names share one value, so converting such a value to
    ''' text gives one of those names, not a particular one.
    ''' </summary>
    Public Enum ShellChangeFlags As UInteger
        Flag1 = 1UI
        Flag2 = 2UI
        Flag4 = 4UI
        Flag8 = 8UI
        Flag16 = 16UI
        Flag32 = 32UI
        Flag64 = 64UI
        Flag256 = 256UI
        Flag375 = 375UI
        Flag8192 = 8192UI
        Flag16384 = 16384UI
        Flag32768 = 32768UI
        Flag65536 = 65536UI
        Flag131072 = 131072UI
        Flag262144 = 262144UI
        Flag524288 = 524288UI
        Flag1032192 = 1032192UI
        Flag268435456 = 268435456UI
        Flag536870912 = 536870912UI
        Flag1073741824 = 1073741824UI
        Flag2147483648 = 2147483648UI
        Flag2147483648Alt = 2147483648UI
        Flag16777216 = 16777216UI
        Flag33554432 = 33554432UI
        Flag67108864 = 67108864UI
        Flag134217728 = 134217728UI
        Flag1048576 = 1048576UI
        Flag2097152 = 2097152UI
        Flag4194304 = 4194304UI
        Flag4194304Alt = 4194304UI
        Flag4194304Alt2 = 4194304UI
        Flag8388608 = 8388608UI
        Flag1891958792 = 1891958792UI
    End Enum

    Public Enum ShellFileFlags As Integer
        Flag32 = 32
        Flag64 = 64
        Flag128 = 128
        Flag256 = 256
        Flag512 = 512
        Flag1024 = 1024
        Flag2048 = 2048
    End Enum

    ''' <summary>
    ''' HighWord and LowWord together cover all 32 bits: &amp;H12345678 And LowWord gives
    ''' &amp;H5678, and And HighWord gives &amp;H12340000.
    ''' </summary>
    Public Enum ShellMaskFlags As UInteger
        HighBit = 2147483648UI
        Flag268435456 = 268435456UI
        HighWord = 4294901760UI
        LowWord = 65535UI
    End Enum

    Public Enum ShellEnumMode As Integer
        Zero = 0
        One = 1
        Two = 2
    End Enum

    Public Enum ShellSortFlags As Integer
        Zero = 0
        One = 1
        Flag4096 = 4096
        Flag16384 = 16384
        Flag32768 = 32768
    End Enum

    Public Enum ShellOpFlags As Integer
        Zero = 0
        One = 1
        Two = 2
        Three = 3
        Four = 4
        Five = 5
        Six = 6
        Seven = 7
    End Enum

#End Region
End Class

End Namespace
