namespace Interop.Redemption
{
    /// <summary>
    /// Default folders of the default store.
    /// </summary>
    public enum rdoDefaultFolders
    {
        olFolderDeletedItems = 3,
        olFolderOutbox = 4,
        olFolderSentMail = 5,
        olFolderInbox = 6,
        olFolderDrafts = 16
    }

    /// <summary>
    /// Item types, as in a folder's DefaultItemType.
    /// </summary>
    public enum rdoItemType
    {
        olMailItem = 0
    }

    public enum rdoPickFolderFlags
    {
        pfUseNewUI = 1
    }

    /// <summary>
    /// Kind of a store (RDOStore.StoreKind). Kinds 3, 4 and 5 are the server-side stores.
    /// </summary>
    public enum TxStoreKind
    {
        skPstUnicode = 2,
        skPrimaryExchangeMailbox = 3,
        skDelegateExchangeMailbox = 4,
        skPublicFolders = 5
    }

    /// <summary>
    /// Parameter types only (IRDOPostItem.DoAction, RDOQuickStepActions.Add); no caller names a
    /// value.
    /// </summary>
    public enum rdoMessageAction { }

    public enum rdoQuickStepActionKind { }
}
