namespace Interop.Redemption
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// QuickStep collections: the wrapper classes in Interop.Redemption.cs declare their members
    /// themselves, so these interfaces only name the types.
    /// </summary>
    [ComImport, Guid("6005FB66-693F-4248-B0C3-793C2AFE8F1C"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickSteps { }

    /// <summary>
    /// Declares no members, so a reference of this type can be stored, passed on or cast, but
    /// nothing can be called through it. A cast to it succeeds only when the COM object answers
    /// QueryInterface for the GUID given here; otherwise the runtime throws InvalidCastException.
    /// </summary>
    [ComImport, Guid("E6AB6157-2472-47FC-8E60-18B76FAC43F7"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IRDOQuickStepActions { }

    /// <summary>
    /// Coclass interfaces: CoClass names the wrapper class that "new" on the interface creates.
    /// </summary>
    [ComImport, Guid("1724DB62-5CDF-4C93-96D9-5C373E196C92"), CoClass(typeof(RDOQuickStepsClass))]
    public interface RDOQuickSteps : IRDOQuickSteps { }

    /// <summary>
    /// The compiler turns new RDOQuickStep() into creating RDOQuickStepClass and returns the result
    /// typed as this interface. The interface adds no members of its own, so every call made
    /// through it goes to members it inherits from IRDOQuickStep.
    /// </summary>
    [ComImport, Guid("3D2E4032-47EA-413E-8300-1A82B9B028B4"), CoClass(typeof(RDOQuickStepClass))]
    public interface RDOQuickStep : IRDOQuickStep { }

    /// <summary>
    /// new on this interface returns the created RDOQuickStepActionsClass cast to
    /// RDOQuickStepActions. That cast is checked only at run time, so the CoClass type and the base
    /// interface must describe the same COM object, or creation throws.
    /// </summary>
    [ComImport, Guid("4D3A18AB-2DF2-4A87-BD97-57F60E31FFB3"), CoClass(typeof(RDOQuickStepActionsClass))]
    public interface RDOQuickStepActions : IRDOQuickStepActions { }

    /// <summary>
    /// The general action type. To use an action as one of the specific kinds below, it must be
    /// cast to that kind's interface. The cast queries the COM object for that kind's GUID and
    /// throws when the object does not answer for it.
    /// </summary>
    [ComImport, Guid("4E1E440B-7C43-4F5C-8C76-678601FA6E1F"), CoClass(typeof(RDOQuickStepActionClass))]
    public interface RDOQuickStepAction : IRDOQuickStepAction { }

    /// <summary>
    /// From here on there is one coclass interface per action kind, all built the same way. Adding
    /// a kind needs both a GUID that matches the library's and a CoClass class. The CoClass type
    /// alone decides what new creates, and the GUID alone decides what a cast asks the object for.
    /// </summary>
    [ComImport, Guid("2AEBE5BA-5B8C-4D3C-8F8E-2ECB2491843B"), CoClass(typeof(RDOQuickStepActionAlwaysMoveMessagesInThisConversationClass))]
    public interface RDOQuickStepActionAlwaysMoveMessagesInThisConversation : IRDOQuickStepActionAlwaysMoveMessagesInThisConversation { }

    [ComImport, Guid("ABA6025C-0CD6-4930-8315-CF0ACAE7151B"), CoClass(typeof(RDOQuickStepActionCategorizeMessageClass))]
    public interface RDOQuickStepActionCategorizeMessage : IRDOQuickStepActionCategorizeMessage { }

    [ComImport, Guid("6A21F1D1-B2E6-4EE7-AB6D-7A144549B818"), CoClass(typeof(RDOQuickStepActionClearCategoriesClass))]
    public interface RDOQuickStepActionClearCategories : IRDOQuickStepActionClearCategories { }

    [ComImport, Guid("70F12886-C010-4048-99A2-A9345B28EE4E"), CoClass(typeof(RDOQuickStepActionClearFlagsClass))]
    public interface RDOQuickStepActionClearFlags : IRDOQuickStepActionClearFlags { }

    [ComImport, Guid("92AC32AD-AA61-4603-A8FB-4147232FE288"), CoClass(typeof(RDOQuickStepActionCopyToFolderClass))]
    public interface RDOQuickStepActionCopyToFolder : IRDOQuickStepActionCopyToFolder { }

    [ComImport, Guid("69AAB2A7-8615-4984-AC14-48C4A9852954"), CoClass(typeof(RDOQuickStepActionCreateAppointmentWithAttachmentClass))]
    public interface RDOQuickStepActionCreateAppointmentWithAttachment : IRDOQuickStepActionCreateAppointmentWithAttachment { }

    [ComImport, Guid("3884DB7B-F27C-48D9-86FD-FDA468616DDD"), CoClass(typeof(RDOQuickStepActionCreateAppointmentWithTextOfMessageClass))]
    public interface RDOQuickStepActionCreateAppointmentWithTextOfMessage : IRDOQuickStepActionCreateAppointmentWithTextOfMessage { }

    [ComImport, Guid("EFA668AC-7934-42E3-B5CC-B702D822676B"), CoClass(typeof(RDOQuickStepActionCreateTaskWithAttachmentClass))]
    public interface RDOQuickStepActionCreateTaskWithAttachment : IRDOQuickStepActionCreateTaskWithAttachment { }

    [ComImport, Guid("D20BB816-3606-43C4-997A-E5CB4CD1C3C4"), CoClass(typeof(RDOQuickStepActionCreateTaskWithTextOfMessageClass))]
    public interface RDOQuickStepActionCreateTaskWithTextOfMessage : IRDOQuickStepActionCreateTaskWithTextOfMessage { }

    [ComImport, Guid("104F4756-2544-4F20-96A4-2FF476FBA059"), CoClass(typeof(RDOQuickStepActionDeleteMessageClass))]
    public interface RDOQuickStepActionDeleteMessage : IRDOQuickStepActionDeleteMessage { }

    [ComImport, Guid("1F3E9F10-13C2-4470-BE07-61C3DD5BB6D6"), CoClass(typeof(RDOQuickStepActionFlagMessageClass))]
    public interface RDOQuickStepActionFlagMessage : IRDOQuickStepActionFlagMessage { }

    [ComImport, Guid("5A992826-8D61-4C51-9538-4CDFD01E4EBF"), CoClass(typeof(RDOQuickStepActionForwardClass))]
    public interface RDOQuickStepActionForward : IRDOQuickStepActionForward { }

    [ComImport, Guid("3555EDE1-59E3-4AD0-993B-1B2B968C9366"), CoClass(typeof(RDOQuickStepActionForwardAsAttachmentClass))]
    public interface RDOQuickStepActionForwardAsAttachment : IRDOQuickStepActionForwardAsAttachment { }

    [ComImport, Guid("05F1A98E-6A32-4BAE-82A9-07FC6A0E0C17"), CoClass(typeof(RDOQuickStepActionIgnoreMessagesInThisConversationClass))]
    public interface RDOQuickStepActionIgnoreMessagesInThisConversation : IRDOQuickStepActionIgnoreMessagesInThisConversation { }

    [ComImport, Guid("9FF6C87A-DE4D-41DE-9876-497D963B0873"), CoClass(typeof(RDOQuickStepActionMarkAsReadClass))]
    public interface RDOQuickStepActionMarkAsRead : IRDOQuickStepActionMarkAsRead { }

    [ComImport, Guid("0CEE94D0-587E-4DD0-B776-D1C994778F0B"), CoClass(typeof(RDOQuickStepActionMarkAsUnreadClass))]
    public interface RDOQuickStepActionMarkAsUnread : IRDOQuickStepActionMarkAsUnread { }

    [ComImport, Guid("8E2CD682-527E-4508-ACAB-B31967E95495"), CoClass(typeof(RDOQuickStepActionMarkCompleteClass))]
    public interface RDOQuickStepActionMarkComplete : IRDOQuickStepActionMarkComplete { }

    /// <summary>
    /// Like the other kinds, this interface declares nothing itself, so whatever can be called on a
    /// move-to-folder action is inherited from IRDOQuickStepActionMoveToFolder.
    /// </summary>
    [ComImport, Guid("78DF5FD6-F2B6-4248-9026-A2C0996DF40E"), CoClass(typeof(RDOQuickStepActionMoveToFolderClass))]
    public interface RDOQuickStepActionMoveToFolder : IRDOQuickStepActionMoveToFolder { }

    [ComImport, Guid("574D71AB-1C5E-4306-9BE0-6440110EB5F0"), CoClass(typeof(RDOQuickStepActionNewMeetingClass))]
    public interface RDOQuickStepActionNewMeeting : IRDOQuickStepActionNewMeeting { }

    [ComImport, Guid("00A12495-FBFC-4AB9-A083-9F12981C33C6"), CoClass(typeof(RDOQuickStepActionNewMessageClass))]
    public interface RDOQuickStepActionNewMessage : IRDOQuickStepActionNewMessage { }

    [ComImport, Guid("513D83B1-7610-4DE8-A8E5-2EE7BD076FF4"), CoClass(typeof(RDOQuickStepActionPermanentlyDeleteMessageClass))]
    public interface RDOQuickStepActionPermanentlyDeleteMessage : IRDOQuickStepActionPermanentlyDeleteMessage { }

    [ComImport, Guid("BA4C1E55-C279-48FC-A2FC-D1D5DEEE2274"), CoClass(typeof(RDOQuickStepActionReplyClass))]
    public interface RDOQuickStepActionReply : IRDOQuickStepActionReply { }

    [ComImport, Guid("E56885FA-7344-41B8-A408-A29F252A8AB9"), CoClass(typeof(RDOQuickStepActionReplyAllClass))]
    public interface RDOQuickStepActionReplyAll : IRDOQuickStepActionReplyAll { }

    [ComImport, Guid("7EE103C9-7258-46BE-95F9-58B5F84BA040"), CoClass(typeof(RDOQuickStepActionReplyWithMeetingClass))]
    public interface RDOQuickStepActionReplyWithMeeting : IRDOQuickStepActionReplyWithMeeting { }

    /// <summary>
    /// This is the last action kind. It adds no members, so every call made on it resolves to what
    /// it inherits from IRDOQuickStepActionSetImportance.
    /// </summary>
    [ComImport, Guid("E8F7F860-16F1-41BD-A762-B8BB25A08EAA"), CoClass(typeof(RDOQuickStepActionSetImportanceClass))]
    public interface RDOQuickStepActionSetImportance : IRDOQuickStepActionSetImportance { }
}
