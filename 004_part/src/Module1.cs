/*
 * Combines three groups of helpers on one class. The first group is start-up and teardown logic: a
 * shared counter is raised as a fiber starts and lowered on exit or failure, with GCHandle cells
 * carrying the message text used in load errors. The second group is raw string and memory helpers
 * over unmanaged calls. The third group walks a binary tree of native entries: each node keeps
 * parent, left and right pointers at offsets 0, 4 and 8, and at offset 72 the head of a linked
 * list of runs (start at +0, next VCN at +8, next run at +16). The tree routines search, order and
 * measure the run lists, and the Delegate methods pass events on to the ClusterReporter singleton.
 */
using System;
using System.Diagnostics;
using System.Windows.Forms;
using System.Threading;
using System.Runtime.InteropServices;
using System.Runtime.ConstrainedExecution;
using System.Runtime.CompilerServices;
using System.Security;
using System.Security.Permissions;

partial class Module1
{
    /// <summary>
    /// FixedAddressValueType keeps each of these statics at one address for its lifetime, so native
    /// code can hold pointers to them. This flag is claimed to 1 by OnFiberExit through
    /// Interlocked.Exchange and set back to 0 by ResetReentryFlag.
    /// </summary>
    [FixedAddressValueType()]
    internal static int reentryFlag;

    [FixedAddressValueType()]
    internal static dz.M.FiberHandle pendingSlot;

    [FixedAddressValueType()]
    internal static bool isInitialized;

    [FixedAddressValueType()]
    internal static dz.M.FiberHandle fiberSlot;

    /// <summary>
    /// OnFiberExit does its work only while this is nonzero; DisableHook sets it to 0.
    /// </summary>
    [FixedAddressValueType()]
    internal static int hookEnabled;

    [FixedAddressValueType()]
    internal static dz.M.FiberHandle callbackSlot;

    [FixedAddressValueType()]
    internal static dz.M.FiberHandle stateSlot;

    /// <summary>
    /// Set to 32 by InitFiberSlots, the number of 4-byte slots in the 128-byte fiberTable buffer.
    /// </summary>
    [FixedAddressValueType()]
    internal static uint fiberSlotSize;

    [FixedAddressValueType()]
    internal static A.ObjectSlot fiberObjectSlot;

    /// <summary>
    /// Start of the 128-byte buffer allocated by InitFiberSlots; fiberTableCursor starts out equal
    /// to it.
    /// </summary>
    [FixedAddressValueType()]
    internal unsafe static delegate*<void>* fiberTable;

    [FixedAddressValueType()]
    internal unsafe static delegate*<void>* fiberTableCursor;

    /// <summary>
    /// The externs below run in unmanaged code; SuppressUnmanagedCodeSecurity skips the security
    /// stack walk on each call.
    /// </summary>
    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern static void Sleep(uint milliseconds);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern static void ThrowLoadError(string message, Exception innerException);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern static void ThrowNestedLoadError(Exception originalException, Exception cleanupException);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern static void RegisterUnloadHandler(EventHandler handler);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern static void ShutdownNativeRuntime();

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern unsafe static char* DuplicateString(char* text);

    /// <summary>
    /// Takes a byte count; AppendStringToArray uses it to grow its pointer array.
    /// </summary>
    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern unsafe static void* ReallocateMemory(void* memory, uint size);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern unsafe static void* AllocateMemory(uint size);

    /// <summary>
    /// Compares at most count characters and gives zero on a match; the substring searches call it
    /// with the pattern length.
    /// </summary>
    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern unsafe static int CompareWidePrefix(char* first, char* second, uint count);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern unsafe static int CompareAnsiPrefix(sbyte* first, sbyte* second, uint count);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern unsafe static int CompareStrings(char* first, char* second);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern unsafe static char* SearchWideChar(char* text, [MarshalAs(UnmanagedType.U2)] char value);

    [MethodImplAttribute(MethodImplOptions.Unmanaged | MethodImplOptions.PreserveSig)]
    [SuppressUnmanagedCodeSecurityAttribute()]
    public extern unsafe static void FreeMemory(void* memory);

    /// <summary>
    /// Returns false only when wt equals uint.MaxValue and wz is 0 or 1; every other combination
    /// gives true.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool HasNoPendingWork()
    {
        if (wz == uint.MaxValue)
        {
            return true;
        }
        if (wt != uint.MaxValue)
        {
            return true;
        }
        return wz != 1u && wz != 0u;
    }

    /// <summary>
    /// Returns 0 whatever the context; the KeepAlive call does not affect the result.
    /// </summary>
    internal unsafe static int NoOpCallback(void* context)
    {
        GC.KeepAlive(int.MaxValue);
        return 0;
    }

    /// <summary>
    /// True when xc() holds and hp is clear, or when xd() holds, hr is clear and ww converts to
    /// zero.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool ShouldRelease()
    {
        return (xc() && !hp) || (xd() && !hr && (int)ww == 0);
    }

    internal static void DisableHook()
    {
        hookEnabled = 0;
    }

    internal static void ResetReentryFlag()
    {
        reentryFlag = 0;
    }

    internal static void ClearInitialized()
    {
        isInitialized = false;
    }

    internal static void ClearCallbackSlot()
    {
        callbackSlot = default(dz.M.FiberHandle);
    }

    internal static void ClearFiberSlot()
    {
        fiberSlot = default(dz.M.FiberHandle);
    }

    internal static void ClearStateSlot()
    {
        stateSlot = default(dz.M.FiberHandle);
    }

    internal static void ClearPendingSlot()
    {
        pendingSlot = default(dz.M.FiberHandle);
    }

    /// <summary>
    /// The context's handle cell must already hold a handle from AllocGCHandle, since
    /// SetHandleTarget reads it as a GCHandle. The cell then points to the detail text before xf is
    /// called.
    /// </summary>
    internal unsafe static void BindFiberName(cn.FiberContext* context)
    {
        SetHandleTarget((dx.HandleCell*)context, LocalizedText.StringTable.GetDetailText());
        xf();
    }

    /// <summary>
    /// Stores the status text in the context's handle and registers OnFiberExit, so the exit path
    /// decrements the shared hs counter.
    /// </summary>
    [DebuggerStepThrough()]
    internal unsafe static void BindFiberHandler(cn.FiberContext* context)
    {
        SetHandleTarget((dx.HandleCell*)context, LocalizedText.StringTable.GetStatusText());
        RegisterUnloadHandler(new EventHandler(OnFiberExit));
    }

    internal static void RunCleanup()
    {
        R();
    }

    /// <summary>
    /// P runs first and hp is cleared. ShutdownNativeRuntime runs only if hv was set, and ww is
    /// reset after that call, not before. hr is cleared on both paths and the result is always 0.
    /// </summary>
    internal unsafe static int FinalizeFiber(void* context)
    {
        P();
        hp = false;
        if (hv)
        {
            ShutdownNativeRuntime();
            ww = default(ed.ek);
            hv = false;
        }
        hr = false;
        return 0;
    }

    /// <summary>
    /// The CER attributes let this handler run during teardown without allocation failures
    /// corrupting state.
    /// </summary>
    [ReliabilityContractAttribute(Consistency.WillNotCorruptState, Cer.Success)]
    [PrePrepareMethod()]
    internal static void OnFiberExit(object sender, EventArgs e)
    {
        // The Exchange lets just one caller past while the hook is enabled; later calls see
        // reentryFlag already at 1 and do nothing until ResetReentryFlag.
        if (hookEnabled != 0 && Interlocked.Exchange(ref reentryFlag, 1) == 0)
        {
            // The decrement is read before R runs, so R runs on every pass, but G runs only when
            // this call brought hs to zero.
            bool isLast = Interlocked.Decrement(ref hs) == 0;
            R();
            if (isLast)
            {
                G();
            }
        }
    }

    /// <summary>
    /// Undoes the increment done by StartFiber after the fiber body fails, with the same R-then-G
    /// order as OnFiberExit.
    /// </summary>
    [ReliabilityContractAttribute(Consistency.WillNotCorruptState, Cer.Success)]
    [DebuggerStepThrough()]
    internal unsafe static void HandleFiberFailure(cn.FiberContext* context, Exception error)
    {
        try
        {
            bool isLast = Interlocked.Decrement(ref hs) == 0;
            RunCleanup();
            if (isLast)
            {
                G();
            }
        }
        catch (Exception cleanupError)
        {
            // If cleanup itself throws, both the original error and the cleanup error go to
            // ThrowNestedLoadError.
            ThrowNestedLoadError(error, cleanupError);
        }
        catch
        {
            // Catches objects that do not derive from Exception; they are passed on as a null
            // cleanup error.
            ThrowNestedLoadError(error, null);
        }
    }

    /// <summary>
    /// Sequence is: set the handle's text to the title, count this fiber in hs, then run f. Any
    /// failure after the count is undone through HandleFiberFailure and then reported with
    /// ThrowLoadError.
    /// </summary>
    [DebuggerStepThrough()]
    [ReliabilityContractAttribute(Consistency.WillNotCorruptState, Cer.Success)]
    internal unsafe static void StartFiber(cn.FiberContext* context)
    {
        // Records whether hs was incremented, so the catch blocks decrement it only when it was.
        bool counted = false;
        RuntimeHelpers.PrepareConstrainedRegions();
        try
        {
            SetHandleTarget((dx.HandleCell*)context, LocalizedText.StringTable.GetTitleText());
            RuntimeHelpers.PrepareConstrainedRegions();
            // The increment and the flag sit in a finally block of a constrained region, so a
            // thread abort cannot land between them and leave the count and the flag out of step.
            try
            {
            }
            finally
            {
                Interlocked.Increment(ref hs);
                counted = true;
            }
            f(context);
        }
        catch (Exception error)
        {
            if (counted)
            {
                HandleFiberFailure(context, error);
            }
            // The message is read back from the handle cell, which holds the title text set at the
            // start of the try.
            ThrowLoadError(GetHandleTarget((dx.HandleCell*)context), error);
        }
        catch
        {
            if (counted)
            {
                HandleFiberFailure(context, null);
            }
            ThrowLoadError(GetHandleTarget((dx.HandleCell*)context), (Exception)null);
        }
    }

    /// <summary>
    /// Gives the context a fresh handle cell and returns the same pointer, so the call can be
    /// chained.
    /// </summary>
    internal unsafe static cn.FiberContext* AllocateFiberHandle(cn.FiberContext* context)
    {
        AllocGCHandle((dx.HandleCell*)context);
        return context;
    }

    internal unsafe static void FreeFiberHandle(cn.FiberContext* context)
    {
        FreeGCHandle((dx.HandleCell*)context);
    }

    /// <summary>
    /// Allocates a normal handle with no target and writes its IntPtr into the first pointer-sized
    /// bytes of the cell. Each cell allocated here must be released once through FreeGCHandle.
    /// </summary>
    [DebuggerStepThrough()]
    internal unsafe static dx.HandleCell* AllocGCHandle(dx.HandleCell* cell)
    {
        IntPtr handle = (IntPtr)GCHandle.Alloc(null);
        *(IntPtr*)cell = handle;
        return cell;
    }

    [DebuggerStepThrough()]
    internal unsafe static void FreeGCHandle(dx.HandleCell* cell)
    {
        IntPtr pointer = *(IntPtr*)cell;
        GCHandle handle = (GCHandle)pointer;
        // After the handle is freed the cell is zeroed. A second use of the cell then fails at the
        // IntPtr-to-GCHandle conversion rather than touching a released handle.
        handle.Free();
        *(IntPtr*)cell = IntPtr.Zero;
    }

    /// <summary>
    /// Replaces the handle's target with the given string and returns the cell for chaining; the
    /// cell must hold a live handle.
    /// </summary>
    [DebuggerStepThrough()]
    internal unsafe static dx.HandleCell* SetHandleTarget(dx.HandleCell* cell, string text)
    {
        IntPtr pointer = *(IntPtr*)cell;
        GCHandle handle = (GCHandle)pointer;
        handle.Target = text;
        return cell;
    }

    /// <summary>
    /// The cast expects the target to be a string or null, which holds as long as targets are only
    /// set through SetHandleTarget.
    /// </summary>
    internal unsafe static string GetHandleTarget(dx.HandleCell* cell)
    {
        IntPtr pointer = *(IntPtr*)cell;
        GCHandle handle = (GCHandle)pointer;
        return (string)handle.Target;
    }

    /// <summary>
    /// Passes the address of n to s as a parameterless function pointer.
    /// </summary>
    internal unsafe static void RegisterCallback()
    {
        s((delegate*<void>)&n);
    }

    /// <summary>
    /// If m() reports false, L runs once and m() is asked again; that second answer is returned, so
    /// a failed L gives false.
    /// </summary>
    [DebuggerStepThrough()]
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool EnsureInitialized()
    {
        if (!m())
        {
            L();
        }
        return m();
    }

    [DebuggerStepThrough()]
    internal unsafe static int InitFiberTable()
    {
        int result = 0;
        if (EnsureInitialized())
        {
            // 128 bytes hold 32 four-byte pointer slots, which matches id being set to 32. The
            // cursor ie starts at the first slot. Returns 1 only when initialization succeeded and
            // 0 otherwise.
            IntPtr memory = Marshal.AllocHGlobal(128);
            ig = (delegate*<void>*)memory.ToPointer();
            ie = ig;
            id = 32u;
            result = 1;
        }
        return result;
    }

    [DebuggerStepThrough()]
    internal unsafe static int InitFiberSlots()
    {
        if (EnsureInitialized())
        {
            IntPtr memory = Marshal.AllocHGlobal(128);
            fiberTable = (delegate*<void>*)memory.ToPointer();
            fiberTableCursor = fiberTable;
            fiberSlotSize = 32u;
        }
        // Unlike InitFiberTable, this returns 1 even when EnsureInitialized fails and no buffer is
        // allocated.
        return 1;
    }

    [DebuggerStepThrough()]
    internal unsafe static ValueType GetFiberObject(A.ObjectSlot* slot)
    {
        // The slot holds a 32-bit handle value; zero means empty and gives null, otherwise the
        // value is turned back into a boxed GCHandle.
        uint handle = *(uint*)slot;
        if (handle != 0u)
        {
            IntPtr pointer = new IntPtr((void*)handle);
            return (ValueType)GCHandle.FromIntPtr(pointer);
        }
        return null;
    }

    /// <summary>
    /// Gives the module that defines type b.J, which ResolveFunctionPointer uses to resolve tokens.
    /// </summary>
    [DebuggerStepThrough()]
    internal static ModuleHandle GetModuleHandle()
    {
        return typeof(b.J).Module.ModuleHandle;
    }

    [DebuggerStepThrough()]
    internal unsafe static delegate*<void*> ResolveFunctionPointer(delegate*<void*> function)
    {
        ModuleHandle module = GetModuleHandle();
        // The pointer value, cut to an int, is used as a method metadata token in that module. The
        // resolved method's native entry point is what gets returned.
        RuntimeMethodHandle method = module.ResolveMethodHandle((int)(void*)function);
        IntPtr pointer = method.GetFunctionPointer();
        return (delegate*<void*>)pointer.ToPointer();
    }

    internal unsafe static char* FindChar(char* text, [MarshalAs(UnmanagedType.U2)] char value)
    {
        return SearchWideChar(text, value);
    }

    /// <summary>
    /// Scans for the pattern one start position at a time and returns a pointer to the first match,
    /// or null. Example: text "abcabd" with pattern "abd" fails at offsets 0 to 2 and returns a
    /// pointer to offset 3. An empty text gives null even for an empty pattern, because the loop
    /// never runs.
    /// </summary>
    internal unsafe static sbyte* FindAnsiSubstring(sbyte* text, sbyte* pattern)
    {
        if (text == null || pattern == null)
        {
            return null;
        }
        // Pattern length is found once, by walking to its terminating zero, and then used as the
        // compare count.
        sbyte* end = pattern;
        while (*end != 0)
        {
            end++;
        }
        uint length = (uint)(end - pattern);
        sbyte* cursor = text;
        while (*cursor != 0)
        {
            if (CompareAnsiPrefix(cursor, pattern, length) == 0)
            {
                return cursor;
            }
            cursor++;
        }
        return null;
    }

    /// <summary>
    /// Wide-character form of FindAnsiSubstring with the same null and empty behaviour.
    /// </summary>
    internal unsafe static char* FindWideSubstring(char* text, char* pattern)
    {
        if (text == null || pattern == null)
        {
            return null;
        }
        char* end = pattern;
        while (*end != '\0')
        {
            end++;
        }
        uint length = (uint)(end - pattern);
        char* cursor = text;
        while (*cursor != '\0')
        {
            if (CompareWidePrefix(cursor, pattern, length) == 0)
            {
                return cursor;
            }
            cursor++;
        }
        return null;
    }

    /// <summary>
    /// Lowers only the ASCII letters A to Z; every other character, including accented ones, comes
    /// back as it was.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U2)]
    internal static char ToLowerInvariantChar([MarshalAs(UnmanagedType.U2)] char c)
    {
        // Adding 65471 wraps like subtracting 65, so the test holds only for codes 65 to 90. For
        // example 'C' (67) gives 2, which is at most 25, and becomes 'c' (99).
        if ((ushort)(c + 65471) <= 25u)
        {
            return (char)(c + 32);
        }
        return c;
    }

    /// <summary>
    /// The array is null-terminated with 4-byte pointer slots. A null text returns the array
    /// unchanged; a failed allocation returns null, as does a failed copy into a new array, which
    /// is then freed; a failed copy into a grown array returns it without the text.
    /// </summary>
    internal unsafe static char** AppendStringToArray(char** array, char* text)
    {
        if (text == null)
        {
            return array;
        }
        if (array == null)
        {
            char** created = (char**)AllocateMemory(8u);
            if (created == null)
            {
                return null;
            }
            char* first = DuplicateString(text);
            created[0] = first;
            if (first == null)
            {
                FreeMemory((void*)created);
                return null;
            }
            created[1] = null;
            return created;
        }
        // Counts the existing entries up to the null terminator.
        int count = 0;
        while (array[count] != null)
        {
            count++;
        }
        // Room for the existing pointers, the new one and a new terminator. With two entries that
        // is 2*4+8 = 16 bytes.
        char** grown = (char**)ReallocateMemory(array, (uint)(count * 4 + 8));
        if (grown == null)
        {
            return null;
        }
        char* copy = DuplicateString(text);
        grown[count] = copy;
        if (copy == null)
        {
            return grown;
        }
        grown[count + 1] = null;
        return grown;
    }

    /// <summary>
    /// Returns the start of the first run in the entry's list that is not marked -1, not the
    /// smallest one. It returns 0 for a null entry or a list with only marked runs.
    /// </summary>
    internal unsafe static ulong GetMinimumKey(cm.NativeEntry* entry)
    {
        if (entry == null)
        {
            return 0ul;
        }
        bk.NativeHandle* run = (bk.NativeHandle*)(*(int*)((byte*)entry + 72));
        while (run != null)
        {
            if (*(long*)run != -1L)
            {
                return (ulong)(*(long*)run);
            }
            // Offset 16 of a run holds the 32-bit pointer to the next run.
            run = (bk.NativeHandle*)(*(int*)((byte*)run + 16));
        }
        return 0ul;
    }

    /// <summary>
    /// Follows left links (offset 4) until a node has none; the search in FindNodeForAddress puts
    /// smaller keys to the left.
    /// </summary>
    internal unsafe static cm.NativeEntry* GetLeftmostNode(cm.NativeEntry* node)
    {
        if (node == null)
        {
            return null;
        }
        uint child = *(uint*)((byte*)node + 4);
        while (child != 0u)
        {
            node = (cm.NativeEntry*)child;
            child = *(uint*)((byte*)node + 4);
        }
        return node;
    }

    /// <summary>
    /// Mirror of GetLeftmostNode, following right links at offset 8.
    /// </summary>
    internal unsafe static cm.NativeEntry* GetRightmostNode(cm.NativeEntry* node)
    {
        if (node == null)
        {
            return null;
        }
        uint child = *(uint*)((byte*)node + 8);
        while (child != 0u)
        {
            node = (cm.NativeEntry*)child;
            child = *(uint*)((byte*)node + 8);
        }
        return node;
    }

    /// <summary>
    /// Direction 0 behaves as GetLeftmostNode and any other value as GetRightmostNode.
    /// </summary>
    internal unsafe static cm.NativeEntry* FindBoundNode(cm.NativeEntry* node, int direction)
    {
        if (direction == 0)
        {
            if (node == null)
            {
                return null;
            }
            uint left = *(uint*)((byte*)node + 4);
            while (left != 0u)
            {
                node = (cm.NativeEntry*)left;
                left = *(uint*)((byte*)node + 4);
            }
            return node;
        }
        if (node == null)
        {
            return null;
        }
        uint right = *(uint*)((byte*)node + 8);
        while (right != 0u)
        {
            node = (cm.NativeEntry*)right;
            right = *(uint*)((byte*)node + 8);
        }
        return node;
    }

    /// <summary>
    /// If there is a left subtree, returns its rightmost node. Otherwise climbs through parent
    /// links (offset 0) while the step came from the parent's left child. Returns null when the
    /// climb passes the root.
    /// </summary>
    internal unsafe static cm.NativeEntry* GetSuccessorNode(cm.NativeEntry* node)
    {
        if (node == null)
        {
            return null;
        }
        uint left = *(uint*)((byte*)node + 4);
        if (left != 0u)
        {
            node = (cm.NativeEntry*)left;
            uint right = *(uint*)((byte*)node + 8);
            while (right != 0u)
            {
                node = (cm.NativeEntry*)right;
                right = *(uint*)((byte*)node + 8);
            }
            return node;
        }
        cm.NativeEntry* child;
        do
        {
            child = node;
            node = (cm.NativeEntry*)(*(int*)node);
        } while (node != null && (cm.NativeEntry*)(*(int*)((byte*)node + 4)) == child);
        return node;
    }

    /// <summary>
    /// Mirror of GetSuccessorNode: the leftmost node of the right subtree, else the first ancestor
    /// reached from a left child. FindNodeForAddress uses it to step left to right through the tree
    /// in order.
    /// </summary>
    internal unsafe static cm.NativeEntry* GetPredecessorNode(cm.NativeEntry* node)
    {
        if (node == null)
        {
            return null;
        }
        uint right = *(uint*)((byte*)node + 8);
        if (right != 0u)
        {
            node = (cm.NativeEntry*)right;
            uint left = *(uint*)((byte*)node + 4);
            while (left != 0u)
            {
                node = (cm.NativeEntry*)left;
                left = *(uint*)((byte*)node + 4);
            }
            return node;
        }
        cm.NativeEntry* child;
        do
        {
            child = node;
            node = (cm.NativeEntry*)(*(int*)node);
        } while (node != null && (cm.NativeEntry*)(*(int*)((byte*)node + 8)) == child);
        return node;
    }

    /// <summary>
    /// Direction 0 uses GetPredecessorNode and any other value uses GetSuccessorNode.
    /// </summary>
    internal unsafe static cm.NativeEntry* GetAdjacentNode(cm.NativeEntry* node, int direction)
    {
        if (direction == 0)
        {
            return GetPredecessorNode(node);
        }
        return GetSuccessorNode(node);
    }

    /// <summary>
    /// Each run covers (next VCN minus previous next VCN) clusters from its start. Returns the
    /// start of the run containing the address, or 0 when none does or the address is 0. Example:
    /// after a run ending at VCN 0, a run starting at 100 with next VCN 10 covers 100 to 109, so
    /// address 105 gives 100.
    /// </summary>
    internal unsafe static ulong FindRangeKey(cm.NativeEntry* entry, ulong address)
    {
        if (entry != null && address != 0ul)
        {
            ulong previousVcn = 0ul;
            bk.NativeHandle* run = (bk.NativeHandle*)(*(int*)((byte*)entry + 72));
            while (run != null)
            {
                ulong start = (ulong)(*(long*)run);
                if (start != ulong.MaxValue && address >= start && address < (ulong)(*(long*)((byte*)run + 8) - (long)previousVcn + (long)start))
                {
                    return (ulong)(*(long*)run);
                }
                // The previous next VCN is updated for marked runs too, so their length is still
                // taken out of the next run's span.
                previousVcn = (ulong)(*(long*)((byte*)run + 8));
                run = (bk.NativeHandle*)(*(int*)((byte*)run + 16));
            }
            return 0ul;
        }
        return 0ul;
    }

    /// <summary>
    /// Searches first by GetMinimumKey, going left for smaller addresses. If no node has exactly
    /// that key, it scans every node from the leftmost for a run containing the address and returns
    /// the first match, or null.
    /// </summary>
    internal unsafe static cm.NativeEntry* FindNodeForAddress(bl.NativeFileRecord* record, ulong address)
    {
        // Offset 320 of the record holds the 32-bit pointer to the tree's root.
        int root = *(int*)((byte*)record + 320);
        cm.NativeEntry* node = (cm.NativeEntry*)root;
        while (node != null)
        {
            ulong key = GetMinimumKey(node);
            if (key == address)
            {
                return node;
            }
            if (address < key)
            {
                node = (cm.NativeEntry*)(*(int*)((byte*)node + 4));
            }
            else
            {
                node = (cm.NativeEntry*)(*(int*)((byte*)node + 8));
            }
        }
        // The fallback scan makes a miss cost a walk over the whole tree.
        node = (cm.NativeEntry*)root;
        if (node != null)
        {
            node = GetLeftmostNode(node);
            do
            {
                if (FindRangeKey(node, address) != 0ul)
                {
                    return node;
                }
                node = GetPredecessorNode(node);
            } while (node != null);
        }
        return null;
    }

    /// <summary>
    /// Counts the contiguous pieces of the entry's run list. Example: runs at 100 for 10 clusters
    /// and at 500 for 5 give 2, while 100 for 10 and then 110 for 5 give 1. A list with only marked
    /// runs gives 0.
    /// </summary>
    internal unsafe static int CountFreeRanges(cm.NativeEntry* entry)
    {
        int count = 0;
        ulong expected = 0ul;
        ulong previousVcn = 0ul;
        bk.NativeHandle* run = (bk.NativeHandle*)(*(int*)((byte*)entry + 72));
        if (run != null)
        {
            do
            {
                ulong start = (ulong)(*(long*)run);
                if (start != ulong.MaxValue)
                {
                    // A real run that does not start where the last one ended closes a piece.
                    if (expected != 0ul && start != expected)
                    {
                        count++;
                    }
                    expected = (ulong)(*(long*)((byte*)run + 8)) - previousVcn + start;
                }
                previousVcn = (ulong)(*(long*)((byte*)run + 8));
                run = (bk.NativeHandle*)(*(int*)((byte*)run + 16));
            } while (run != null);
            // Counts the last open piece, if any real run was seen.
            if (expected != 0ul)
            {
                count++;
            }
        }
        return count;
    }

    /// <summary>
    /// Returns 1 when the span from start for length clusters, counted in position along the real
    /// runs, crosses a break between contiguous pieces, and 0 otherwise. Example: runs at 100 for
    /// 10 and at 500 for 5 give 1 for start 8, length 4, and 0 for start 0, length 10.
    /// </summary>
    internal unsafe static int HasFreeRange(cm.NativeEntry* entry, ulong start, ulong length)
    {
        ulong segmentStart = 0ul;
        ulong position = 0ul;
        ulong previousVcn = 0ul;
        ulong expected = 0ul;
        ulong rangeEnd;
        bk.NativeHandle* run = (bk.NativeHandle*)(*(int*)((byte*)entry + 72));
        while (run != null)
        {
            ulong lcn = (ulong)(*(long*)run);
            if (lcn != ulong.MaxValue)
            {
                if (expected != 0ul && lcn != expected)
                {
                    rangeEnd = start + length;
                    // This piece begins at or after the span's end, so no later piece can fall
                    // inside it.
                    if (segmentStart >= rangeEnd)
                    {
                        return 0;
                    }
                    // A piece beginning inside the span means the span crosses a break.
                    if (segmentStart > start)
                    {
                        return 1;
                    }
                    // A piece ending inside the span, before its last cluster, also means a
                    // crossing. For start 8, length 4 and a piece ending at 9: 9 is at least 8 and
                    // below 11, so 1.
                    ulong last = position - 1ul;
                    if (last >= start && last < rangeEnd - 1ul)
                    {
                        return 1;
                    }
                    segmentStart = position;
                }
                // Length counts only real runs, so marked runs do not move position.
                ulong runLength = (ulong)(*(long*)((byte*)run + 8)) - previousVcn;
                position += runLength;
                expected = runLength + lcn;
            }
            previousVcn = (ulong)(*(long*)((byte*)run + 8));
            run = (bk.NativeHandle*)(*(int*)((byte*)run + 16));
        }
        // The final piece gets the same tests; with no real runs, last wraps to the maximum value
        // and the result is 0.
        rangeEnd = start + length;
        if (segmentStart >= rangeEnd)
        {
            return 0;
        }
        if (segmentStart <= start)
        {
            ulong last = position - 1ul;
            if (last < start || last >= rangeEnd - 1ul)
            {
                return 0;
            }
        }
        return 1;
    }

    /// <summary>
    /// A null first gives -1 even when second is also null, and the same pointer gives 0. Modes 0
    /// to 4 choose the first key. Mode 0 uses the wide name pointer at offset 16, with null names
    /// first. Modes 1, 3 and 4 use ascending 64-bit values at offsets 32, 56 and 48, and mode 2
    /// uses a descending value at offset 64. Any other mode goes straight to the tie-break chain.
    /// </summary>
    internal unsafe static int CompareNodes(cm.NativeEntry* first, cm.NativeEntry* second, int mode)
    {
        if (first == null)
        {
            return -1;
        }
        if (second == null)
        {
            return 1;
        }
        if (first == second)
        {
            return 0;
        }
        uint firstName;
        uint secondName;
        ulong firstValue;
        ulong secondValue;
        if (mode == 0)
        {
            firstName = *(uint*)((byte*)first + 16);
            secondName = *(uint*)((byte*)second + 16);
            if (firstName == 0u && secondName == 0u)
            {
                return 0;
            }
            if (firstName == 0u)
            {
                return -1;
            }
            if (secondName == 0u)
            {
                return 1;
            }
            int nameResult = CompareStrings((char*)firstName, (char*)secondName);
            if (nameResult != 0)
            {
                return nameResult;
            }
        }
        else if (mode == 1)
        {
            firstValue = *(ulong*)((byte*)first + 32);
            secondValue = *(ulong*)((byte*)second + 32);
            if (firstValue < secondValue)
            {
                return -1;
            }
            if (firstValue > secondValue)
            {
                return 1;
            }
        }
        else if (mode == 2)
        {
            firstValue = *(ulong*)((byte*)first + 64);
            secondValue = *(ulong*)((byte*)second + 64);
            if (firstValue > secondValue)
            {
                return -1;
            }
            if (firstValue < secondValue)
            {
                return 1;
            }
        }
        else if (mode == 3)
        {
            firstValue = *(ulong*)((byte*)first + 56);
            secondValue = *(ulong*)((byte*)second + 56);
            if (firstValue < secondValue)
            {
                return -1;
            }
            if (firstValue > secondValue)
            {
                return 1;
            }
        }
        else if (mode == 4)
        {
            firstValue = *(ulong*)((byte*)first + 48);
            secondValue = *(ulong*)((byte*)second + 48);
            if (firstValue < secondValue)
            {
                return -1;
            }
            if (firstValue > secondValue)
            {
                return 1;
            }
        }

        // Ties break by name (only when both names are set), then offsets 32, 64, 56 and 48
        // ascending, then GetMinimumKey. So offset 64 is descending as the mode 2 key but
        // ascending as a tie-break.
        firstName = *(uint*)((byte*)first + 16);
        if (firstName != 0u)
        {
            secondName = *(uint*)((byte*)second + 16);
            if (secondName != 0u)
            {
                int tieResult = CompareStrings((char*)firstName, (char*)secondName);
                if (tieResult != 0)
                {
                    return tieResult;
                }
            }
        }
        firstValue = *(ulong*)((byte*)first + 32);
        secondValue = *(ulong*)((byte*)second + 32);
        if (firstValue < secondValue)
        {
            return -1;
        }
        if (firstValue > secondValue)
        {
            return 1;
        }
        firstValue = *(ulong*)((byte*)first + 64);
        secondValue = *(ulong*)((byte*)second + 64);
        if (firstValue < secondValue)
        {
            return -1;
        }
        if (firstValue > secondValue)
        {
            return 1;
        }
        firstValue = *(ulong*)((byte*)first + 56);
        secondValue = *(ulong*)((byte*)second + 56);
        if (firstValue < secondValue)
        {
            return -1;
        }
        if (firstValue > secondValue)
        {
            return 1;
        }
        firstValue = *(ulong*)((byte*)first + 48);
        secondValue = *(ulong*)((byte*)second + 48);
        if (firstValue < secondValue)
        {
            return -1;
        }
        if (firstValue > secondValue)
        {
            return 1;
        }
        if (GetMinimumKey(first) < GetMinimumKey(second))
        {
            return -1;
        }
        if (GetMinimumKey(first) > GetMinimumKey(second))
        {
            return 1;
        }
        return 0;
    }

    internal unsafe static void NotifyNodeChanged(cm.NativeEntry* entry, ulong sourceCluster, ulong sourceCount, ulong targetCluster, ulong targetCount)
    {
    }

    internal unsafe static void NotifyNodeRemoved(bl.NativeFileRecord* record, cm.NativeEntry* entry)
    {
    }

    internal unsafe static void NotifyRangeAdded(bl.NativeFileRecord* record, ulong startCluster, ulong clusterCount, int state)
    {
    }

    internal unsafe static void NotifyTreeReset(bl.NativeFileRecord* record)
    {
    }

    /// <summary>
    /// Moves a state of 0 to 1, then polls every 100 ms until it reads 2. A negative timeout
    /// returns at once. A timeout of 0 never adds to waited, so it waits without limit. A timeout
    /// of 250 stops after the third sleep, when waited reaches 300.
    /// </summary>
    internal unsafe static void WaitForState(int* state, int timeout)
    {
        if (state != null)
        {
            if (*state == 0)
            {
                *state = 1;
            }
            int waited = 0;
            if (0 <= timeout)
            {
                while (*state != 2)
                {
                    Sleep(100u);
                    if (timeout > 0)
                    {
                        waited += 100;
                    }
                    if (waited > timeout)
                    {
                        break;
                    }
                }
            }
        }
    }

    /// <summary>
    /// Frees every block in the list headed at offset 72, with each block's data buffer at +4. When
    /// mode is 1 it also frees the run chain at +12. Afterwards it zeroes the list head so the list
    /// reads as empty.
    /// </summary>
    internal unsafe static void FreeNodeList(co.NodeList* list, int mode)
    {
        cp.NodeBlock* block = (cp.NodeBlock*)(*(int*)((byte*)list + 72));
        while (block != null)
        {
            uint data = *(uint*)((byte*)block + 4);
            if (data != 0u)
            {
                FreeMemory((void*)data);
            }
            if (mode == 1)
            {
                bk.NativeHandle* run = (bk.NativeHandle*)(*(int*)((byte*)block + 12));
                while (run != null)
                {
                    bk.NativeHandle* current = run;
                    run = (bk.NativeHandle*)(*(int*)((byte*)run + 16));
                    FreeMemory((void*)current);
                }
            }
            cp.NodeBlock* finished = block;
            // The next pointer at offset 0 is read before the block is freed.
            block = (cp.NodeBlock*)(*(int*)block);
            FreeMemory((void*)finished);
        }
        *(int*)((byte*)list + 72) = 0;
    }

    /// <summary>
    /// Each Delegate method passes its arguments on to the ClusterReporter singleton.
    /// </summary>
    internal unsafe static void DelegateInsert(cm.NativeEntry* entry, ulong sourceCluster, ulong sourceCount, ulong targetCluster, ulong targetCount)
    {
        ClusterOutput.ClusterReporter.Instance.ShowMove(entry, sourceCluster, sourceCount, targetCluster, targetCount);
    }

    internal unsafe static void DelegateRemove(bl.NativeFileRecord* record, cm.NativeEntry* entry)
    {
        ClusterOutput.ClusterReporter.Instance.UpdateState(record, entry);
    }

    internal unsafe static void DelegateUpdate(bl.NativeFileRecord* record, ulong startCluster, ulong clusterCount, int state)
    {
        ClusterOutput.ClusterReporter.Instance.ShowClusterRange(record, startCluster, clusterCount, state);
    }

    /// <summary>
    /// A reset is reported as a state update with no entry.
    /// </summary>
    internal unsafe static void DelegateReset(bl.NativeFileRecord* record)
    {
        ClusterOutput.ClusterReporter.Instance.UpdateState(record, null);
    }
}
