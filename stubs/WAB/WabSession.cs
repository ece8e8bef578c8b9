// Stand-in for the WABACCESS COM server (the Windows Address Book over wab32.dll), which is not to be had here.
// CreateObject("WABACCESS.Session") makes WabSession. It keeps one container of contacts in the file named by
// Open, a plain XML file holding each contact's property ids and values; an empty name opens the default book,
// <application data>/Microsoft/Address Book/<user>.wab. Changes are written on Close. Members nobody calls throw.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;

namespace WABACCESS
{
    [ProgId("WABACCESS.Session")]
    public class WabSession : Session, Containers, Container
    {
        string m_file;
        readonly List<WabContact> m_contacts = new List<WabContact>();

        public event _ISessionEvents_OnChangeEventHandler OnChange { add { } remove { } }

        public void Open(bool EnableProfiles = true, string FileName = "", int ParentWindow = 0)
        {
            m_file = string.IsNullOrEmpty(FileName)
                ? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Microsoft", "Address Book", Environment.UserName + ".wab")
                : FileName;
            m_contacts.Clear();
            if (File.Exists(m_file))
                foreach (var c in XDocument.Load(m_file).Root.Elements("contact"))
                    m_contacts.Add(new WabContact(c.Elements("property").Select(p => new WabProperty((int)p.Attribute("id"), (string)p))));
        }

        public void Close()
        {
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(m_file)));
            new XElement("wab", m_contacts.Select(c => new XElement("contact",
                c.Items.Select(p => new XElement("property", new XAttribute("id", p.Id), Convert.ToString(p.Value)))))).Save(m_file);
        }

        public Containers Containers => this;
        int Containers.Count => 1;
        Container Containers.this[object Index] => Convert.ToInt32(Index) == 1 ? this : throw new IndexOutOfRangeException();
        IEnumerator IEnumerable.GetEnumerator() => Enumerable.Repeat<object>(this, 1).GetEnumerator();

        public Elements Elements => new ContactList(this);

        // The elements of the one container, enumerated as its contacts.
        class ContactList : Elements
        {
            readonly WabSession s;
            public ContactList(WabSession s) { this.s = s; }
            public int Count => s.m_contacts.Count;
            public object this[object Index] => s.m_contacts[Convert.ToInt32(Index) - 1];
            public Contact NewContact(bool ShowDialog, string DisplayName)
            {
                var c = new WabContact(new[] { new WabProperty((int)enumSchema.wabPR_DISPLAY_NAME, DisplayName) });
                s.m_contacts.Add(c);
                return c;
            }
            public IEnumerator GetEnumerator() => s.m_contacts.GetEnumerator();
        }

        public void Refresh() => throw new NotImplementedException();
        public Recipients ShowAddress(string Title, bool selectOnly, bool oneAddress, bool forceResolution, int recipLists, string toLabel, string ccLabel, string bccLabel, int ParentWindow, object selectedRecipients) => throw new NotImplementedException();
        public object GetElement(string Id) => throw new NotImplementedException();
        public Recipients NewRecipients() => throw new NotImplementedException();
    }

    class WabContact : Contact, Properties
    {
        public readonly List<WabProperty> Items;
        public WabContact(IEnumerable<WabProperty> items) { Items = items.ToList(); }
        public Properties Properties => this;
        public int Count => Items.Count;
        public IEnumerator GetEnumerator() => Items.GetEnumerator();
        public void Remove(object Index) => Items.RemoveAt(Convert.ToInt32(Index) - 1);
        public Property Add(int Id, object Value)
        {
            Items.RemoveAll(p => p.Id == Id);
            var p2 = new WabProperty(Id, Value);
            Items.Add(p2);
            return p2;
        }
    }

    class WabProperty : Property
    {
        public WabProperty(int id, object value) { Id = id; Value = value; }
        public int Id { get; }
        public object Value { get; set; }
    }
}
