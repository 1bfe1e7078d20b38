Namespace FileOperations
''' <summary>
''' Fill the public fields, then call Execute to run SHFileOperation with them.
''' </summary>
Public Class FileOperation
    ''' <summary>
    ''' The operation to perform.
    ''' </summary>
    ''' <remarks></remarks>
    Public Mode As FileOperationKind = FileOperationKind.Copy

    Public Owner As IntPtr = IntPtr.Zero

    ''' <summary>
    ''' Indicates whether to prompt the user, and whether to display error messages.
    ''' </summary>
    ''' <remarks></remarks>
    Public Flags As FileOperationFlags = FileOperationFlags.AllowUndo Or FileOperationFlags.WantMappingHandle Or FileOperationFlags.NoConnectedElements Or FileOperationFlags.WantNukeWarning

    ''' <summary>
    ''' Title for the Progress Box.
    ''' </summary>
    ''' <remarks></remarks>
    Public ProgressTitle As String = App.Text.StringTable.zn()

    ''' <summary>
    ''' The source files.
    ''' </summary>
    ''' <remarks></remarks>
    Public SourcePaths As String()

    ''' <summary>
    ''' The destination files or directories.
    ''' </summary>
    ''' <remarks></remarks>
    Public TargetPaths As String()

    ''' <summary>
    ''' True only when the shell returns 0 and the user did not abort; anything else gives False.
    ''' </summary>
    Public Function Execute() As Boolean

        'Create the SHFILEOPSTRUCT Structure
        Dim fileop As New ShellInterop.ShellNativeMethods.FileOperationInfo


        'Param 1 - Window Handle

        fileop.Owner = Owner


        'Param 2 - Function

        fileop.Operation = CUInt(Mode)


        'Param 3 - Input Files

        Dim sourceList = BuildList(SourcePaths)

        ' TargetPaths may be Nothing, as for Delete, and BuildList accepts that.
        Dim targetList = BuildList(TargetPaths)

        ' Copied to unmanaged memory because the lists contain embedded nulls, which a marshalled
        ' String field would cut at the first one.
        fileop.SourcePaths = Runtime.InteropServices.Marshal.StringToHGlobalUni(sourceList)
        fileop.TargetPaths = Runtime.InteropServices.Marshal.StringToHGlobalUni(targetList)

        'Param 4 - File Options

        fileop.Flags = CUShort(Flags)

        'Param 5 - Progress Title
        fileop.ProgressTitle = ProgressTitle

        'Param 6 - Any Aborted Operations
        fileop.Aborted = 0

        ' Param 7 - Name Mapping Object
        fileop.NameMappings = System.IntPtr.Zero


        'Call the shell function; a 32-bit process takes the byte-packed layout.
        Dim result As Integer
        If IntPtr.Size = 4 Then
            Dim packed As New ShellInterop.ShellNativeMethods.FileOperationInfo32 With {.Owner = fileop.Owner, .Operation = fileop.Operation, .SourcePaths = fileop.SourcePaths, .TargetPaths = fileop.TargetPaths, .Flags = fileop.Flags, .ProgressTitle = fileop.ProgressTitle}
            result = ShellInterop.ShellNativeMethods.FileOperation(packed)
            fileop.Aborted = packed.Aborted
        Else
            result = ShellInterop.ShellNativeMethods.FileOperation(fileop)
        End If
        Runtime.InteropServices.Marshal.FreeHGlobal(fileop.SourcePaths)
        Runtime.InteropServices.Marshal.FreeHGlobal(fileop.TargetPaths)

        ' Sent after every call, whatever its result, so shell views pick up the changes.
        ShellInterop.ShellNativeMethods.ChangeNotify(&H7FFFFFFFUI, 3UI, IntPtr.Zero, IntPtr.Zero)

        If result = 0 Then
            If fileop.Aborted <> 0 Then
                Return False
            End If
        Else
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Joins paths into a double-null-terminated list: {"a", "b"} gives "a" &amp; Nul &amp; "b"
    ''' &amp; Nul &amp; Nul.
    ''' </summary>
    Private Function BuildList(paths As String()) As String

        'Start with a zero-length string
        Dim list = App.Text.StringTable.zn()

        If paths Is Nothing Then
            Return App.Text.StringTable.zn()
        End If

        'Loop thru the array of files
        For i As Integer = 0 To paths.Length - 1

            'For each file, add the string plus a null-char to act as a terminator
            list &= paths(i) & ControlChars.NullChar

        Next
        ' Add terminator
        list &= ControlChars.NullChar

        Return list

    End Function

    ''' <summary>
    ''' Written to Operation unchanged, so the values must match the native operation codes.
    ''' </summary>
    Public Enum FileOperationKind As Integer
        Move = 1
        Copy = 2
        Delete = 3
        Rename = 4
    End Enum

    ''' <summary>
    ''' Execute narrows these to 16 bits. The default set is 64 + 32 + 8192 + 16384 = 24672.
    ''' </summary>
    <System.Flags()> _
    Public Enum FileOperationFlags As Integer
        AllowUndo = 64
        MultiDestFiles = 1
        ConfirmMouse = 2
        Silent = 4
        RenameOnCollision = 8
        NoConfirmation = 16
        WantMappingHandle = 32
        FilesOnly = 128
        SimpleProgress = 256
        NoConfirmMkdir = 512
        NoErrorUi = 1024
        NoCopySecurityAttribs = 2048
        NoRecursion = 4096
        NoConnectedElements = 8192
        WantNukeWarning = 16384
        NoRecurseReparse = 32768
    End Enum

    <System.Flags()> _
    Public Enum FileAttributes As UInteger
        [ReadOnly] = 1UI
        Hidden = 2UI
        SystemFile = 4UI
        Volume = 8UI
        Directory = 16UI
        Archive = 32UI
        Device = 64UI
        Normal = 128UI
        Temporary = 256UI
        SparseFile = 512UI
        ReparsePoint = 1024UI
        Compressed = 2048UI
        Offline = 4096UI
        NotContentIndexed = 8192UI
        Encrypted = 16384UI
        IntegrityStream = 32768UI
        Value65536 = 65536UI
        Value131072 = 131072UI
        Value262144 = 262144UI
        Value67108864 = 67108864UI
        Value134217728 = 134217728UI
        CombinedMask = 145439UI
        CombinedDefault = 201687520UI
        AllBits = 2147483647UI
        HighBit = 2147483648UI
    End Enum

    ''' <summary>
    ''' ReadWrite is Read Or Write: 1 Or 2 = 3.
    ''' </summary>
    Public Enum AccessMode As Integer
        None = 0
        Read = 1
        Write = 2
        ReadWrite = 3
        Value5 = 5
        Value6 = 6
        All = 255
        Extended = 4096
        Privileged = 8192
    End Enum
End Class
End Namespace
