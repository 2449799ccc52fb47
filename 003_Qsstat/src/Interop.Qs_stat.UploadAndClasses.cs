/*
 * Declares bindings through which .NET code calls COM objects: the IUpload interface and three
 * classes whose members the runtime forwards to the registered component named by each Guid. No
 * method has a managed body, so every call is marshalled by the runtime, with strings sent as
 * BSTRs and object parameters as VARIANTs. Every IUpload call passes an int handle first. All
 * IUpload methods except CreateUpload also take the UploadHandle that CreateUpload returns. The
 * data-sources class can also be walked with foreach through its enumerator.
 */
namespace Qs_stat
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security;
    using System.ComponentModel;

    /// <summary>
    /// This is a dual interface. Callers can bind through the vtable, whose slot order follows the
    /// declaration order here, or late through IDispatch by DispId. Reordering members or changing
    /// DispIds breaks the binding.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual), Guid("6893722D-E172-4694-96A6-E9330A164E82")]
    public interface IUpload
    {
        /// <summary>
        /// The UploadHandle returned here is the value that every other method in this interface
        /// takes, including FreeUpload.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CreateUpload([In] int handle, out int UploadHandle);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void FreeUpload([In] int handle, [In] int UploadHandle);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void StartUpload([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        void StopUpload([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle);
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void PauseUpload([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle);
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ContinueUpload([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle);
        /// <summary>
        /// This method and GetNextUploadConfigName have the same shape: each call returns a name,
        /// marshalled from a BSTR into a managed string, and an int key through out parameters.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstUploadConfigName([In] int handle, [In] int UploadHandle, [MarshalAs(UnmanagedType.BStr)] out string UploadConfigName, out int UploadConfigKey);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)]
        void GetNextUploadConfigName([In] int handle, [In] int UploadHandle, [MarshalAs(UnmanagedType.BStr)] out string UploadConfigName, out int UploadConfigKey);
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void LoadUploadConfig([In] int handle, [In] int UploadHandle, [In, MarshalAs(UnmanagedType.BStr)] string UploadConfigName);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        void SaveUploadConfig([In] int handle, [In] int UploadHandle, [In, MarshalAs(UnmanagedType.BStr)] string UploadConfigName);
        /// <summary>
        /// Property names and values cross only as strings in both directions, so callers convert
        /// other types themselves.
        /// </summary>
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetUploadProperty([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle, [In, MarshalAs(UnmanagedType.BStr)] string PropertyName, [MarshalAs(UnmanagedType.BStr)] out string PropertyValue);
        [DispId(12), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetUploadProperty([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle, [MarshalAs(UnmanagedType.BStr), In] string PropertyName, [In, MarshalAs(UnmanagedType.BStr)] string PropertyValue);
        [DispId(13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstUploadChild([In] int handle, [In] int UploadHandle, out int UploadChildHandle, out int UploadChildKey);
        [DispId(14), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextUploadChild([In] int handle, [In] int UploadHandle, out int UploadChildHandle, out int UploadChildKey);
        [DispId(15), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CreateUploadChild([In] int handle, [In] int UploadHandle, [In] int UploadType, [In, MarshalAs(UnmanagedType.BStr)] string Name, out int UploadChildHandle, out int UploadChildKey);
        /// <summary>
        /// 0x10 is DispId 16, which continues the sequence after 15. Unlike the other child
        /// methods, this one takes UploadChildKey rather than UploadChildHandle. The key returned
        /// alongside the handle by CreateUploadChild or the child enumeration must therefore be
        /// kept.
        /// </summary>
        [DispId(0x10), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FreeUploadChild([In] int handle, [In] int UploadHandle, [In] int UploadChildKey);
    }

    /// <summary>
    /// Creating this class with new makes the runtime instantiate the COM class that has this Guid
    /// as its CLSID. ClassInterfaceType.None generates no class interface, so members are reached
    /// through the listed interfaces.
    /// </summary>
    [ComImport, Guid("1E65D0F4-A7BC-4886-BD30-1000438EAD7D"), ClassInterface(ClassInterfaceType.None)]
    public class QsSTATApplicationClass : IQsSTATApplication, QsSTATApplication
    {
        /// <summary>
        /// The DispIds here are not contiguous (0x11 to 0x13, then 2 and 9). Late-bound calls go by
        /// these numbers, not by declaration order.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)]
        public virtual extern void BringToFront();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x12)]
        public virtual extern void SendToBack();
        [DispId(0x13), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ShowStartupWindows();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        public virtual extern void ShowGraphic([In] int GraphicKey, [In] int GraphicSubkey, [In] int PartNo_x, [In] int CharNo_x, [In] int ValueNo_x, [In] int PartNo_y, [In] int CharNo_y, [In] int ValueNo_y, [In] int Left, [In] int Top, [In] int Width, [In] int Height);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(9)]
        public virtual extern void ShowReport([In, MarshalAs(UnmanagedType.BStr)] string ReportName, [In] int PageNo, [In] int Left, [In] int Top, [In] int Width, [In] int Height);
    }

    /// <summary>
    /// This class follows the same creation rules as the application class, under its own CLSID.
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("671E1C50-C936-4A31-96C0-8AEF6C877301")]
    public class QsSTATDataSourceClass : IQsSTATDataSource, QsSTATDataSource
    {
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AppendValuesFromFile([MarshalAs(UnmanagedType.BStr), In] string filename);
        /// <summary>
        /// Data is marshalled as a VARIANT, so the object passed must be wrappable in one. filetype
        /// becomes 3 when omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        public virtual extern void AppendValuesFromStream([MarshalAs(UnmanagedType.Struct), In] object Data, [In, Optional, DefaultParameterValue(3)] int filetype);
    }

    /// <summary>
    /// FCanCreate marks the type as creatable. IEnumerable lets managed code use foreach through
    /// GetEnumerator below.
    /// </summary>
    [ComImport, Guid("5AA17EBA-C8F1-4B3B-904C-C626B4C457DB"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class QsSTATDataSourcesClass : IQsSTATDataSources, QsSTATDataSources, IEnumerable
    {
        /// <summary>
        /// The flags are ints. Only append and the three reserve objects carry Optional, so C#
        /// callers can omit just those. The DefaultParameterValue on the other parameters does not
        /// make them omittable in C#.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void OpenFile([In] int handle, [In, MarshalAs(UnmanagedType.BStr)] string filename, [In, DefaultParameterValue(0)] int ReadOnly, [DefaultParameterValue(0), In] int ShowMESelect, [In, DefaultParameterValue(0)] int AddToRecentFile, [In, DefaultParameterValue(1)] int AllowToSave, [DefaultParameterValue(0), In, Optional] int append, [In, Optional, MarshalAs(UnmanagedType.Struct)] object reserve1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object reserve2, [In, Optional, MarshalAs(UnmanagedType.Struct)] object reserve3);
        /// <summary>
        /// As in AppendValuesFromStream, Data travels as a VARIANT. None of the int flags here is
        /// marked Optional; only the reserve objects are.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        public virtual extern void TransmitFile([In] int handle, [In, MarshalAs(UnmanagedType.Struct)] object Data, [In, DefaultParameterValue(0)] int ReadOnly, [DefaultParameterValue(0), In] int ShowMESelect, [In, DefaultParameterValue(1)] int AllowToSave, [DefaultParameterValue(0), In] int AppendMode, [In, DefaultParameterValue(3)] int filetype, [In, Optional, MarshalAs(UnmanagedType.Struct)] object reserve1, [In, Optional, MarshalAs(UnmanagedType.Struct)] object reserve2, [In, Optional, MarshalAs(UnmanagedType.Struct)] object reserve3);
        /// <summary>
        /// SaveChanges is optional and is 0 when omitted.
        /// </summary>
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CloseAll([In] int handle, [In, Optional, DefaultParameterValue(0)] int SaveChanges);
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM. The custom marshaler turns the returned IEnumVARIANT into a
        /// managed IEnumerator, which is what foreach uses.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
