Imports System.IO
Imports System.Runtime.InteropServices
Imports FileOperations
Imports IconExtraction

Public Class ApplicationSettingsTests
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Private Function Run(ByVal mode As FileOperation.FileOperationKind, ByVal source As String, Optional ByVal target As String = Nothing) As Boolean
        Dim operation As New FileOperation() With {.Mode = mode, .SourcePaths = New String() {source}}
        If target IsNot Nothing Then operation.TargetPaths = New String() {target}
        Return operation.Execute()
    End Function

    <Fact>
    Public Sub FileOperationCopiesMovesRenamesAndDeletesRealFiles()
        Dim a As String = Path.Combine(folder, "a.txt")
        File.WriteAllText(a, "text")
        Assert.True(Run(FileOperation.FileOperationKind.Copy, a, Path.Combine(folder, "b.txt")))
        Assert.Equal("text", File.ReadAllText(Path.Combine(folder, "b.txt")))
        Assert.True(Run(FileOperation.FileOperationKind.Move, Path.Combine(folder, "b.txt"), Path.Combine(folder, "c.txt")))
        Assert.False(File.Exists(Path.Combine(folder, "b.txt")))
        Assert.True(Run(FileOperation.FileOperationKind.Rename, Path.Combine(folder, "c.txt"), Path.Combine(folder, "d.txt")))
        Assert.True(File.Exists(Path.Combine(folder, "d.txt")))
        Dim into As String = Directory.CreateDirectory(Path.Combine(folder, "into")).FullName
        Assert.True(New FileOperation() With {.SourcePaths = New String() {a, Path.Combine(folder, "d.txt")}, .TargetPaths = New String() {into}}.Execute())
        Assert.True(File.Exists(Path.Combine(into, "a.txt")) AndAlso File.Exists(Path.Combine(into, "d.txt")))
        Assert.True(Run(FileOperation.FileOperationKind.Delete, a))
        Assert.False(File.Exists(a))
    End Sub

    <Fact>
    Public Sub FileOperationFailsForAMissingSource()
        Dim missing As String = Path.Combine(folder, "missing.txt")
        Assert.False(Run(FileOperation.FileOperationKind.Copy, missing, Path.Combine(folder, "x.txt")))
        Assert.False(Run(FileOperation.FileOperationKind.Delete, missing))
        Assert.False(File.Exists(Path.Combine(folder, "x.txt")))
    End Sub

    <Fact>
    Public Sub IconExtractorGivesIconsOfAnIconFileAndNothingForOthers()
        Dim iconPath As String = Path.Combine(folder, "a.ico")
        Using icon As Icon = IconExtractor.ConvertToIcon(New Bitmap(16, 16))
            Assert.Equal(16, icon.Width)
            Using stream As New FileStream(iconPath, FileMode.Create)
                icon.Save(stream)
            End Using
        End Using
        Assert.NotNull(IconExtractor.LoadIcon(iconPath, 0))
        Assert.NotNull(IconExtractor.ExtractBitmap(iconPath, 0))
        Assert.NotNull(IconExtractor.ExtractIconBitmap(iconPath, 0, True))
        Dim saved As String = Path.Combine(folder, "saved.ico")
        Assert.NotNull(IconExtractor.GetFileIcon(iconPath, IconExtractor.IconSize.Small, saved))
        Assert.True(File.Exists(saved))
        Dim text As String = Path.Combine(folder, "a.txt")
        File.WriteAllText(text, "text")
        Assert.Null(IconExtractor.ExtractIconBitmap(text, 0, False))
        Assert.Null(IconExtractor.GetFileIcon(text, IconExtractor.IconSize.Large))
    End Sub

    <Fact>
    Public Sub ParseIconLocationSplitsQuotesAndPrefixesRelativePaths()
        ' The string table's stand-in texts are the member names: zv (the separator test), yi (the
        ' default index), yt (the quote), zw (the absolute-path marker) and zx (the joiner).
        Assert.Equal(New String() {"zwfile", "yi"}, IconExtractor.ParseIconLocation("zwfile"))
        Assert.Equal(New String() {Environment.SystemDirectory & "zx" & "file", "yi"}, IconExtractor.ParseIconLocation("file"))
        Assert.Equal(New String() {"zwa", "2", "zv"}, IconExtractor.ParseIconLocation("zwa,2,zv"))
        Assert.Equal("zw b", IconExtractor.ParseIconLocation("yt""zw b""yt")(0))
    End Sub

    <Fact>
    Public Sub ToLowWordKeepsTheSignedLowSixteenBits()
        Assert.Equal(CShort(-1), ShellInterop.ShellNativeMethods.ToLowWord(&H1FFFF))
        Assert.Equal(CShort(9029), ShellInterop.ShellNativeMethods.ToLowWord(&H12345))
        Assert.Equal(CShort(&H7FFF), ShellInterop.ShellNativeMethods.ToLowWord(&H7FFF))
    End Sub

    <Fact>
    Public Sub StrRetHasTheSizeAndUnionOffsetOfTheNativeStructure()
        ' A pinned array shows the memory that a native call is handed.
        Dim items(1) As ShellInterop.ShellNativeMethods.StrRet
        items(0).Data.OleString = New IntPtr(&H1234)
        Dim handle As GCHandle = GCHandle.Alloc(items, GCHandleType.Pinned)
        Try
            Dim first As IntPtr = Marshal.UnsafeAddrOfPinnedArrayElement(items, 0)
            Assert.Equal(If(IntPtr.Size = 8, 272L, 264L), Marshal.UnsafeAddrOfPinnedArrayElement(items, 1).ToInt64() - first.ToInt64())
            Assert.Equal(New IntPtr(&H1234), Marshal.ReadIntPtr(first, IntPtr.Size))
        Finally
            handle.Free()
        End Try
    End Sub

    <Fact>
    Public Sub SettingsPathsComeFromTheStringTable()
        Dim paths As New ApplicationSettings.SettingsPaths()
        Assert.Equal("zz", paths.UserDataFolder)
        Assert.Equal("zy", paths.CommonDataFolder)
        Assert.IsAssignableFrom(Of Catalog.ITitledItem)(paths)
    End Sub
End Class
