/*
 * Declares the managed wrappers for Redemption COM classes: a PST store, quick step actions and
 * their collection, quick steps and their collection, and a recipient. Every class here is
 * ComImport with a fixed CLSID, so "new" on it creates the COM object instead of a managed one.
 * Each method is an extern InternalCall stub with no managed body, and the runtime forwards every
 * call to the wrapped COM object. No class holds managed state. Objects returned with MarshalAs
 * Interface come back as further wrappers of the same kind, and the two collections also support
 * foreach through a DispId -4 enumerator.
 */
namespace Interop.Redemption
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;


    /// <summary>
    /// Runtime callable wrapper for a Redemption PST store. ComImport with this Guid makes "new
    /// RDOPstStoreClass()" create the COM object by this CLSID, so the Guid must not change.
    /// ClassInterfaceType.None: no class interface is generated, and
    /// callers reach members only through the listed interfaces. The ComSourceInterfaces string is
    /// a list ending in a double null; it names the event source that IRDOStoreEvents_Event hooks
    /// into, so renaming that interface without updating this string breaks event subscription.
    /// </summary>
    [Guid("1610B46D-DE35-4F66-9CDA-B2C50D64F10E")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("Interop.Redemption.IRDOStoreEvents\0\0")]
    [ComImport]
    public class RDOPstStoreClass : IRDOPstStore, RDOPstStore, IRDOStoreEvents_Event
    {
        /// <summary>
        /// MAPIProp is passed as an IUnknown pointer, so any COM object wrapper can go in. PropTag
        /// travels as a plain 32-bit integer, and the result comes back wrapped as a NamedProperty
        /// interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(1)]
        public virtual extern NamedProperty GetNamesFromIDs([In, MarshalAs(UnmanagedType.IUnknown)] object MAPIProp, [In] int PropTag);
        /// <summary>
        /// Flags is passed by value as an int. UseUnicode is Optional and marshaled as a VARIANT,
        /// so a caller may leave it out and the runtime sends a missing-argument VARIANT in its
        /// place.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(4)]
        public virtual extern PropList GetPropList([In] int Flags, [In, Optional, MarshalAs(UnmanagedType.Struct)] object UseUnicode);
        /// <summary>
        /// GUID goes across as a BSTR. ID is marshaled as a VARIANT, so the runtime type of the
        /// object a caller passes decides which VARIANT type the server receives.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern int GetIDsFromNames([In, MarshalAs(UnmanagedType.BStr)] string GUID, [In, MarshalAs(UnmanagedType.Struct)] object ID);
        /// <summary>
        /// DestObj is marshaled as a VARIANT, so a COM wrapper passed here arrives as an
        /// interface-holding VARIANT, not as a typed pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern void CopyTo([In, MarshalAs(UnmanagedType.Struct)] object DestObj);
        /// <summary>
        /// PreserveSig is not set on these stubs, so a failing HRESULT from the server is raised as
        /// an exception and not returned as a value. The same holds for every method in this file.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Save();
        [DispId(11)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove();
        /// <summary>
        /// The rdoDefaultFolders value crosses the boundary as its underlying integer, so the
        /// enum's member values must match the server's numbering.
        /// </summary>
        [DispId(105)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern RDOFolder GetDefaultFolder([In] rdoDefaultFolders FolderType);
        /// <summary>
        /// A null MessageEntryID marshals as a null BSTR.
        /// </summary>
        [DispId(106)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AbortSubmit([In, MarshalAs(UnmanagedType.BStr)] string MessageEntryID);
        /// <summary>
        /// For a COM method, the bool return is marshaled from a VARIANT_BOOL by default, so any
        /// nonzero value the server returns reads as true.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(108)]
        public virtual extern bool CompareEntryIDs([In, MarshalAs(UnmanagedType.BStr)] string EntryID1, [In, MarshalAs(UnmanagedType.BStr)] string EntryID2);
        /// <summary>
        /// Flags is an Optional VARIANT. If it is omitted, a missing-argument marker is sent, so
        /// callers need not pass Type.Missing themselves.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern RDOMail GetMessageFromID([In, MarshalAs(UnmanagedType.BStr)] string EntryID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Flags);
        /// <summary>
        /// Works like GetMessageFromID but wraps the result as RDOFolder. EntryID is sent as a
        /// BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern RDOFolder GetFolderFromID([In, MarshalAs(UnmanagedType.BStr)] string EntryID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Flags);
        /// <summary>
        /// The DispId of a member must match the ID the server publishes for it, because late-bound
        /// calls through IDispatch are routed by that number.
        /// </summary>
        [DispId(1610874881)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ValidateIPMTree();
        /// <summary>
        /// The returned interface is wrapped in a new runtime callable wrapper on each call unless
        /// the runtime already holds one for that COM identity.
        /// </summary>
        [DispId(1610874884)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern RDONicknames GetNicknames();
    }

    /// <summary>
    /// Each quick step action class that follows has the same form: a distinct CLSID,
    /// ClassInterfaceType.None, one interface pair and only Delete declared directly. Everything
    /// else is reached through the implemented interfaces.
    /// </summary>
    [Guid("E30C9868-949A-4BE5-8DD5-BE34B1FDFDF4")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionCategorizeMessageClass : IRDOQuickStepActionCategorizeMessage, RDOQuickStepActionCategorizeMessage
    {
        /// <summary>
        /// Has no parameters and returns nothing, so the only sign of failure is an exception
        /// raised from a failed HRESULT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    [Guid("0ECF2B72-6D10-41B2-A0CB-D8F5D2ABF17D")]
    public class RDOQuickStepActionAlwaysMoveMessagesInThisConversationClass : IRDOQuickStepActionAlwaysMoveMessagesInThisConversation, RDOQuickStepActionAlwaysMoveMessagesInThisConversation
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    /// <summary>
    /// Wraps the general action type. Items returned by RDOQuickStepActionsClass are typed as its
    /// interface and can be cast to a specific action interface, which sends a QueryInterface to
    /// the COM object.
    /// </summary>
    [Guid("AE9CED1F-0718-4AF2-BAF3-3511E45FC7FE")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class RDOQuickStepActionClass : IRDOQuickStepAction, RDOQuickStepAction
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    [Guid("70A6F563-6852-403E-A663-9B49A903EC07")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionClearCategoriesClass : IRDOQuickStepActionClearCategories, RDOQuickStepActionClearCategories
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("199C81C1-B9BD-4842-95F7-2ED8DF804B39")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class RDOQuickStepActionClearFlagsClass : IRDOQuickStepActionClearFlags, RDOQuickStepActionClearFlags
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("606FBEEC-2B6C-479A-8120-7774C9945788")]
    [ComImport]
    public class RDOQuickStepActionCopyToFolderClass : IRDOQuickStepActionCopyToFolder, RDOQuickStepActionCopyToFolder
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    [Guid("60790F59-60A8-495E-BF6C-762D2F3CB16C")]
    public class RDOQuickStepActionCreateAppointmentWithAttachmentClass : IRDOQuickStepActionCreateAppointmentWithAttachment, RDOQuickStepActionCreateAppointmentWithAttachment
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [ComImport]
    [Guid("918E04A9-74AA-4432-8C67-CD0826A26CCF")]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionCreateAppointmentWithTextOfMessageClass : IRDOQuickStepActionCreateAppointmentWithTextOfMessage, RDOQuickStepActionCreateAppointmentWithTextOfMessage
    {
        /// <summary>
        /// This Delete carries no DispId, so the runtime uses its default dispatch ID whenever one
        /// is needed for the member.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("9304C718-313F-4C90-8F31-145A0C9AD4E3")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionCreateTaskWithAttachmentClass : IRDOQuickStepActionCreateTaskWithAttachment, RDOQuickStepActionCreateTaskWithAttachment
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("350AFD01-6ADC-49C9-81B0-FBF1FA3D586A")]
    public class RDOQuickStepActionCreateTaskWithTextOfMessageClass : IRDOQuickStepActionCreateTaskWithTextOfMessage, RDOQuickStepActionCreateTaskWithTextOfMessage
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("9BAA94A4-96AF-43C8-B31B-C747C66DB75C")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionDeleteMessageClass : IRDOQuickStepActionDeleteMessage, RDOQuickStepActionDeleteMessage
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    [Guid("5EA85B48-80F1-4F93-BDC7-68C2BC3BE200")]
    public class RDOQuickStepActionFlagMessageClass : IRDOQuickStepActionFlagMessage, RDOQuickStepActionFlagMessage
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("86E20715-FE8E-4E6A-B6C3-96649932AE4A")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionForwardAsAttachmentClass : IRDOQuickStepActionForwardAsAttachment, RDOQuickStepActionForwardAsAttachment
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("5CA60195-9B43-40ED-B770-9688BDB08507")]
    public class RDOQuickStepActionForwardClass : IRDOQuickStepActionForward, RDOQuickStepActionForward
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("C61BCE23-0959-4812-B5E3-C479590E19A8")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class RDOQuickStepActionIgnoreMessagesInThisConversationClass : IRDOQuickStepActionIgnoreMessagesInThisConversation, RDOQuickStepActionIgnoreMessagesInThisConversation
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("57833896-7096-45FF-919C-BC3D0C77846B")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class RDOQuickStepActionMarkAsReadClass : IRDOQuickStepActionMarkAsRead, RDOQuickStepActionMarkAsRead
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("371E2B3E-5644-4750-9F5B-8266B16283E9")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class RDOQuickStepActionMarkAsUnreadClass : IRDOQuickStepActionMarkAsUnread, RDOQuickStepActionMarkAsUnread
    {
        /// <summary>
        /// Like the Delete above it, this one is declared without a DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("5B9E0BE3-BD6A-448D-B1F6-4BD243EEDA50")]
    [ComImport]
    public class RDOQuickStepActionMarkCompleteClass : IRDOQuickStepActionMarkComplete, RDOQuickStepActionMarkComplete
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    /// <summary>
    /// Delete here follows the same DispId and InternalCall form as the other action classes.
    /// </summary>
    [Guid("4CD95EE3-41A1-4BBD-82C8-A7BAF2FF34CB")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionMoveToFolderClass : IRDOQuickStepActionMoveToFolder, RDOQuickStepActionMoveToFolder
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("CF74807D-7A7E-4E5F-A204-32C3A3E9B42D")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class RDOQuickStepActionNewMeetingClass : IRDOQuickStepActionNewMeeting, RDOQuickStepActionNewMeeting
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [Guid("E3266D40-3664-44FA-8258-838551F4E5FC")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    public class RDOQuickStepActionNewMessageClass : IRDOQuickStepActionNewMessage, RDOQuickStepActionNewMessage
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    [Guid("A092732F-142B-4E3D-B8BA-8A620ADDA9F9")]
    public class RDOQuickStepActionPermanentlyDeleteMessageClass : IRDOQuickStepActionPermanentlyDeleteMessage, RDOQuickStepActionPermanentlyDeleteMessage
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [ComImport]
    [Guid("24FA7557-59BE-46DE-B290-4A9455CA2813")]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionReplyAllClass : IRDOQuickStepActionReplyAll, RDOQuickStepActionReplyAll
    {
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
    }

    [ClassInterface(ClassInterfaceType.None)]
    [Guid("35114C2B-389C-4762-ADA1-9FB9B8422F8A")]
    [ComImport]
    public class RDOQuickStepActionReplyClass : IRDOQuickStepActionReply, RDOQuickStepActionReply
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    [Guid("CCF281F8-1545-4A9F-AB30-1F222EBCF814")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionReplyWithMeetingClass : IRDOQuickStepActionReplyWithMeeting, RDOQuickStepActionReplyWithMeeting
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    [Guid("21097B4C-5589-42E8-9B8F-244DE64F2AC1")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepActionSetImportanceClass : IRDOQuickStepActionSetImportance, RDOQuickStepActionSetImportance
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        public virtual extern void Delete();
    }

    /// <summary>
    /// Implements IEnumerable alongside the COM interfaces so foreach works directly on the
    /// wrapper.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    [Guid("9EA33819-6E5D-47FF-978B-B90740FB15AE")]
    public class RDOQuickStepActionsClass : IRDOQuickStepActions, RDOQuickStepActions, IEnumerable
    {
        /// <summary>
        /// Index is an int passed by value. The result is the general action interface, so callers
        /// cast it to the kind they expect, and a wrong cast fails at QueryInterface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743809)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IRDOQuickStepAction Item([In] int Index);
        /// <summary>
        /// DispId(-4) is DISPID_NEWENUM. FHidden keeps this member out of browsers while it still
        /// serves foreach. The custom marshaler wraps the
        /// returned IEnumVARIANT as a managed IEnumerator. Its assembly-qualified name must resolve
        /// at run time, or enumeration throws.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// The action kind is sent as its enum's integer value. The new action comes back typed as
        /// the general action interface, the same as Item returns.
        /// </summary>
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IRDOQuickStepAction Add([In] rdoQuickStepActionKind ActionKind);
        /// <summary>
        /// Removes by integer position only. There is no overload that takes an action object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        public virtual extern void Remove([In] int Index);
    }

    /// <summary>
    /// DefaultMember("Name") makes Name the default member for late-bound callers. Name itself is
    /// declared on the implemented interfaces, not here.
    /// </summary>
    [Guid("4FD6CB21-DE1A-4511-A6CA-A60FAF89C8F2")]
    [DefaultMember("Name")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDOQuickStepClass : IRDOQuickStep, RDOQuickStep
    {
        /// <summary>
        /// Delete and Save are separate calls. Nothing here saves automatically, so when and in
        /// what order to call them is up to the caller.
        /// </summary>
        [DispId(1610743814)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
        [DispId(1610743815)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Save();
    }

    /// <summary>
    /// A collection wrapper for quick steps, shaped like RDOQuickStepActionsClass, with lookup by
    /// name as well as by position.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport]
    [Guid("3C460767-7941-42F2-B778-60C998430482")]
    public class RDOQuickStepsClass : IRDOQuickSteps, RDOQuickSteps, IEnumerable
    {
        /// <summary>
        /// IndexOrName is marshaled as a VARIANT, so an int or a string can be passed and the
        /// server receives whichever VARIANT type matches the runtime type.
        /// </summary>
        [DispId(1610743808)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern RDOQuickStep Item([In, MarshalAs(UnmanagedType.Struct)] object IndexOrName);
        /// <summary>
        /// The name is sent as a BSTR, and the created step comes back wrapped as RDOQuickStep.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743811)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern RDOQuickStep Add([In, MarshalAs(UnmanagedType.BStr)] string Name);
        /// <summary>
        /// Uses the same hidden DISPID_NEWENUM member and enumerator custom marshaler as
        /// RDOQuickStepActionsClass, so the same assembly-name requirement applies.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// Unlike Item, Remove takes only an int, so removing by name needs a separate lookup
        /// first.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        public virtual extern void Remove([In] int Index);
        /// <summary>
        /// Takes no arguments and returns nothing.
        /// </summary>
        [DispId(1610743814)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void RestoreDefaults();
    }

    /// <summary>
    /// Wraps a recipient. Only Delete, Resolve and FreeBusy are declared here, and everything else
    /// comes through the implemented interfaces.
    /// </summary>
    [Guid("85DF5E8D-E157-49B0-ABCE-8783903BF44F")]
    [ComImport]
    [ClassInterface(ClassInterfaceType.None)]
    public class RDORecipientClass : IRDORecipient, RDORecipient
    {
        /// <summary>
        /// Reached with DispId 110 when the call is late-bound.
        /// </summary>
        [DispId(110)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();
        /// <summary>
        /// Both arguments are Optional VARIANTs. ParentWndHandle therefore has no fixed integer
        /// width here, and its VARIANT type follows whatever object the caller passes.
        /// </summary>
        [DispId(113)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool Resolve([In, Optional, MarshalAs(UnmanagedType.Struct)] object ShowDialog, [In, Optional, MarshalAs(UnmanagedType.Struct)] object ParentWndHandle);
        /// <summary>
        /// Start is marshaled as an OLE Automation DATE, the default for DateTime in COM calls.
        /// MinPerChar is an int, CompleteFormat is an Optional VARIANT, and the result returns as a
        /// BSTR converted to a managed string.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string FreeBusy([In] DateTime Start, [In] int MinPerChar, [In, Optional, MarshalAs(UnmanagedType.Struct)] object CompleteFormat);
    }
}
