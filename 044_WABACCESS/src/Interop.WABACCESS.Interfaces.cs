namespace WABACCESS
{
    using System.Collections;
    using System.Runtime.InteropServices;

    public interface IProperties : IEnumerable
    {
        int Count { get; }
        void Remove(object Index);
        Property Add(int Id, object Value);
    }

    [CoClass(typeof(PropertiesClass))]
    public interface Properties : IProperties { }

    public interface Property
    {
        int Id { get; }
        object Value { get; set; }
    }

    public interface IRecipients : IEnumerable
    {
        void Remove(object Index);
        void Add(object Recipient, enumRecipientType Type);
        void Clear();
    }

    [CoClass(typeof(RecipientsClass))]
    public interface Recipients : IRecipients { }

    public interface ISession
    {
        Containers Containers { get; }
        void Open(bool EnableProfiles = true, string FileName = "", int ParentWindow = 0);
        void Close();
        void Refresh();
        Recipients ShowAddress(string Title, bool selectOnly, bool oneAddress, bool forceResolution, int recipLists, string toLabel, string ccLabel, string bccLabel, int ParentWindow, object selectedRecipients);
        object GetElement(string Id);
        Recipients NewRecipients();
    }

    public interface _ISessionEvents_Event
    {
        event _ISessionEvents_OnChangeEventHandler OnChange;
    }

    [CoClass(typeof(SessionClass))]
    public interface Session : ISession, _ISessionEvents_Event { }

    public interface Containers : IEnumerable
    {
        int Count { get; }
        Container this[object Index] { get; }
    }

    public interface Container
    {
        Elements Elements { get; }
    }

    public interface Elements : IEnumerable
    {
        int Count { get; }
        object this[object Index] { get; }
        Contact NewContact(bool ShowDialog, string DisplayName);
    }

    public interface Contact
    {
        Properties Properties { get; }
    }
}
