namespace Qs_stat
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security;
    using System.ComponentModel;

    /// <summary>
    /// Same IUpload layout as the other copy; both must keep the same GUID and member order to bind
    /// to the same interface.
    /// </summary>
    [ComImport, Guid("6893722D-E172-4694-96A6-E9330A164E82"), TypeLibType(0x1040)]
    public interface IUpload
    {
        /// <summary>
        /// UploadHandle is returned here and stays valid until FreeUpload.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        void CreateUpload([In] int handle, out int UploadHandle);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void FreeUpload([In] int handle, [In] int UploadHandle);
        /// <summary>
        /// UploadChildHandle must come from the child enumeration or CreateUploadChild of the same
        /// upload.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void StartUpload([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        void StopUpload([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        void PauseUpload([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)]
        void ContinueUpload([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle);
        /// <summary>
        /// Call the First variant before any Next call; GetNextUploadConfigName continues from the
        /// position the First call sets.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)]
        void GetFirstUploadConfigName([In] int handle, [In] int UploadHandle, [MarshalAs(UnmanagedType.BStr)] out string UploadConfigName, out int UploadConfigKey);
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextUploadConfigName([In] int handle, [In] int UploadHandle, [MarshalAs(UnmanagedType.BStr)] out string UploadConfigName, out int UploadConfigKey);
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void LoadUploadConfig([In] int handle, [In] int UploadHandle, [In, MarshalAs(UnmanagedType.BStr)] string UploadConfigName);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        void SaveUploadConfig([In] int handle, [In] int UploadHandle, [MarshalAs(UnmanagedType.BStr), In] string UploadConfigName);
        /// <summary>
        /// Values travel as BSTR strings in both directions.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(11)]
        void GetUploadProperty([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle, [MarshalAs(UnmanagedType.BStr), In] string PropertyName, [MarshalAs(UnmanagedType.BStr)] out string PropertyValue);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(12)]
        void SetUploadProperty([In] int handle, [In] int UploadHandle, [In] int UploadChildHandle, [MarshalAs(UnmanagedType.BStr), In] string PropertyName, [MarshalAs(UnmanagedType.BStr), In] string PropertyValue);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(13)]
        void GetFirstUploadChild([In] int handle, [In] int UploadHandle, out int UploadChildHandle, out int UploadChildKey);
        [DispId(14), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextUploadChild([In] int handle, [In] int UploadHandle, out int UploadChildHandle, out int UploadChildKey);
        /// <summary>
        /// CreateUploadChild returns both handle and key; keep the key for FreeUploadChild.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CreateUploadChild([In] int handle, [In] int UploadHandle, [In] int UploadType, [MarshalAs(UnmanagedType.BStr), In] string Name, out int UploadChildHandle, out int UploadChildKey);
        /// <summary>
        /// Frees the child by key, not by handle.
        /// </summary>
        [DispId(0x10), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void FreeUploadChild([In] int handle, [In] int UploadHandle, [In] int UploadChildKey);
    }

    /// <summary>
    /// The CLSID is shared with the other copy, so both declarations create the same COM object.
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("1E65D0F4-A7BC-4886-BD30-1000438EAD7D")]
    public class QsSTATApplicationClass : IQsSTATApplication, QsSTATApplication
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)]
        public virtual extern void BringToFront();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x12)]
        public virtual extern void SendToBack();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x13)]
        public virtual extern void ShowStartupWindows();
        /// <summary>
        /// Coordinates are Left, Top, Width, Height; the three x and three y indices select the
        /// data shown on each axis.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        public virtual extern void ShowGraphic([In] int GraphicKey, [In] int GraphicSubkey, [In] int PartNo_x, [In] int CharNo_x, [In] int ValueNo_x, [In] int PartNo_y, [In] int CharNo_y, [In] int ValueNo_y, [In] int Left, [In] int Top, [In] int Width, [In] int Height);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(9)]
        public virtual extern void ShowReport([MarshalAs(UnmanagedType.BStr), In] string ReportName, [In] int PageNo, [In] int Left, [In] int Top, [In] int Width, [In] int Height);
    }

    [ComImport, Guid("671E1C50-C936-4A31-96C0-8AEF6C877301"), ClassInterface(ClassInterfaceType.None)]
    public class QsSTATDataSourceClass : IQsSTATDataSource, QsSTATDataSource
    {
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AppendValuesFromFile([MarshalAs(UnmanagedType.BStr), In] string filename);
        /// <summary>
        /// filetype defaults to 3, the same default as TransmitFile.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        public virtual extern void AppendValuesFromStream([In, MarshalAs(UnmanagedType.Struct)] object Data, [In, Optional, DefaultParameterValue(3)] int filetype);
    }

    [ComImport, Guid("5AA17EBA-C8F1-4B3B-904C-C626B4C457DB"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public class QsSTATDataSourcesClass : IQsSTATDataSources, QsSTATDataSources, IEnumerable
    {
        /// <summary>
        /// AllowToSave defaults to 1 and the other flags to 0; the reserve parameters can be
        /// omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        public virtual extern void OpenFile([In] int handle, [MarshalAs(UnmanagedType.BStr), In] string filename, [DefaultParameterValue(0), In] int ReadOnly, [In, DefaultParameterValue(0)] int ShowMESelect, [In, DefaultParameterValue(0)] int AddToRecentFile, [In, DefaultParameterValue(1)] int AllowToSave, [In, DefaultParameterValue(0), Optional] int append, [Optional, In, MarshalAs(UnmanagedType.Struct)] object reserve1, [Optional, MarshalAs(UnmanagedType.Struct), In] object reserve2, [In, Optional, MarshalAs(UnmanagedType.Struct)] object reserve3);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        public virtual extern void TransmitFile([In] int handle, [In, MarshalAs(UnmanagedType.Struct)] object Data, [DefaultParameterValue(0), In] int ReadOnly, [DefaultParameterValue(0), In] int ShowMESelect, [In, DefaultParameterValue(1)] int AllowToSave, [DefaultParameterValue(0), In] int AppendMode, [DefaultParameterValue(3), In] int filetype, [Optional, In, MarshalAs(UnmanagedType.Struct)] object reserve1, [Optional, In, MarshalAs(UnmanagedType.Struct)] object reserve2, [In, Optional, MarshalAs(UnmanagedType.Struct)] object reserve3);
        /// <summary>
        /// SaveChanges is optional and defaults to 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        public virtual extern void CloseAll([In] int handle, [DefaultParameterValue(0), In, Optional] int SaveChanges);
        /// <summary>
        /// DispId -4 exposes IEnumVARIANT as IEnumerator through the CustomMarshalers assembly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
