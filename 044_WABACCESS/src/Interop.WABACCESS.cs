/*
 * Declares managed bindings to the WABACCESS COM type library, so .NET code can call the library's
 * objects through COM interop without hand-written marshalling. The classes are ComImport shells:
 * every method is extern, and the runtime forwards each call to the COM object identified by the
 * class Guid. The bindings cover property and recipient collections, and a session that opens,
 * browses and raises change events. The enums supply the integer codes those calls take or return.
 * Nothing here keeps state of its own; all state lives in the COM objects behind the shells.
 */
namespace WABACCESS
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    /// <summary>
    /// Creating or receiving an instance yields a runtime-callable wrapper around the COM object,
    /// so each member below crosses into unmanaged code. Being IEnumerable, it works with foreach
    /// through GetEnumerator.
    /// </summary>
    [ComImport, Guid("C7DC9969-B288-4EF9-A0E5-BB676CF971D3"), ClassInterface(ClassInterfaceType.None)]
    public class PropertiesClass : IProperties, Properties, IEnumerable
    {
        /// <summary>
        /// DispId -4 is the automation id for a collection's enumerator. The custom marshaler wraps
        /// the COM enumerator the object returns as a .NET IEnumerator, which is what lets foreach
        /// walk the properties.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(EnumeratorToEnumVariantMarshaler))]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// Index is marshalled as a VARIANT, so a number or any other variant-compatible value can
        /// be passed; which kinds of value the COM side accepts is decided there.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Value travels as a VARIANT, so its COM type follows the .NET type passed in. Id is a
        /// plain int, so an enum member has to be cast to int before it is passed here. The
        /// returned Property is the COM interface for the entry that was added.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Property Add([In] int Id, [In, MarshalAs(UnmanagedType.Struct)] object Value);
        /// <summary>
        /// Read-only: only a getter is declared, so the count can be read but not assigned from
        /// managed code.
        /// </summary>
        public virtual extern int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    /// <summary>
    /// Same collection pattern as PropertiesClass, with the same enumerator DispId and custom
    /// marshaler, so foreach works here as well.
    /// </summary>
    [ComImport, Guid("DFCF65A3-8A4B-4C70-BF11-DAA96734342F"), ClassInterface(ClassInterfaceType.None)]
    public class RecipientsClass : IRecipients, Recipients, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(EnumeratorToEnumVariantMarshaler))]
        public virtual extern IEnumerator GetEnumerator();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Recipient is marshalled as a VARIANT; Type must be one of the enumRecipientType values,
        /// which start at 1.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        public virtual extern void Add([In, MarshalAs(UnmanagedType.Struct)] object Recipient, [In] enumRecipientType Type);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        public virtual extern void Clear();
    }

    /// <summary>
    /// FCanCreate lets managed code construct this class with new, which activates the COM object
    /// registered under this Guid. ComSourceInterfaces names _ISessionEvents as the outgoing event
    /// interface; the string is a list separated by null characters and ended by a double null.
    /// That is what lets the OnChange event below receive callbacks from the object.
    /// </summary>
    [ComImport, Guid("39D72F84-4786-4135-AC5F-9B77CF0B5527"), TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("Name"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("WABACCESS._ISessionEvents\0\0")]
    public class SessionClass : ISession, Session, _ISessionEvents_Event
    {
        /// <summary>
        /// Optional and DefaultParameterValue make these parameters optional in C#, so a bare
        /// Open() sends EnableProfiles = true, FileName = "" and ParentWindow = 0 to the COM
        /// method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        public virtual extern void Open([In, Optional, DefaultParameterValue(true)] bool EnableProfiles, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string FileName, [In, Optional, DefaultParameterValue(0)] int ParentWindow);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        public virtual extern void Close();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
        public virtual extern void Refresh();
        /// <summary>
        /// Every parameter except selectedRecipients has a declared default; for instance, omitting
        /// all arguments sends recipLists = 1 and the labels "To:", "Cc:" and "Bcc:".
        /// selectedRecipients has no default value, so leaving it out passes a missing-argument
        /// marker rather than a concrete value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recipients ShowAddress([In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string Title, [In, Optional, DefaultParameterValue(false)] bool selectOnly, [In, Optional, DefaultParameterValue(false)] bool oneAddress, [In, Optional, DefaultParameterValue(true)] bool forceResolution, [In, Optional, DefaultParameterValue(1)] int recipLists, [In, Optional, DefaultParameterValue("To:"), MarshalAs(UnmanagedType.BStr)] string toLabel, [In, Optional, DefaultParameterValue("Cc:"), MarshalAs(UnmanagedType.BStr)] string ccLabel, [In, Optional, DefaultParameterValue("Bcc:"), MarshalAs(UnmanagedType.BStr)] string bccLabel, [In, Optional, DefaultParameterValue(0)] int ParentWindow, [In, Optional, MarshalAs(UnmanagedType.Struct)] object selectedRecipients);
        /// <summary>
        /// The result comes back as a VARIANT unpacked into object, so callers must test or cast
        /// its runtime type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object GetElement([In, MarshalAs(UnmanagedType.BStr)] string Id);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Recipients NewRecipients();
        /// <summary>
        /// Read-only; each read is a COM call that returns the Containers interface.
        /// </summary>
        public virtual extern Containers Containers { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// Adding a handler connects to the session's _ISessionEvents source, and removing the last
        /// handler disconnects. Handlers run when the COM object calls OnChange, on whatever thread
        /// COM delivers that call.
        /// </summary>
        public virtual extern event _ISessionEvents_OnChangeEventHandler OnChange;
    }

    /// <summary>
    /// Being dispatch-only, callbacks on this interface are matched by DispId rather than by method
    /// order, so the DispId below must stay equal to the one the COM source fires.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("F10611AF-5357-43C8-8B0D-5A7A9CD904F2")]
    public interface _ISessionEvents
    {
        /// <summary>
        /// Both arguments arrive as raw ints.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void OnChange([In] int EventType, [In] int ObjectType);
    }

    /// <summary>
    /// Matches _ISessionEvents.OnChange parameter for parameter, which is how an incoming callback
    /// is forwarded to handlers of SessionClass.OnChange. ComVisible(false) keeps the delegate type
    /// from being exposed to COM.
    /// </summary>
    [ComVisible(false)]
    public delegate void _ISessionEvents_OnChangeEventHandler([In] int EventType, [In] int ObjectType);

    /// <summary>
    /// Consecutive values from 0 to 12, one per class name; 0 (classSession) is also
    /// default(enumClass).
    /// </summary>
    public enum enumClass
    {
        classSession = 0,
        classContainers = 1,
        classContainer = 2,
        classProperties = 3,
        classProperty = 4,
        classElements = 5,
        classMembers = 6,
        classContact = 7,
        classDl = 8,
        classOneOff = 9,
        classIdentities = 10,
        classIdentity = 11,
        classRecipients = 12
    }

    /// <summary>
    /// createNoCheck is 0, and each of the other values sets its own single bit (1, 2, 4, 8). The
    /// enum has no Flags attribute, so ToString on an OR-ed value such as 5 prints the number
    /// rather than member names.
    /// </summary>
    public enum enumCreateFlag
    {
        createNoCheck = 0,
        createCheckDupStrict = 1,
        createCheckDupLoose = 2,
        createReplace = 4,
        createMerge = 8
    }

    /// <summary>
    /// Each value is an HRESULT-sized int. When a call on the wrappers above fails, COM interop
    /// raises an exception whose HResult holds the code, so handlers can compare it with these
    /// members.
    /// </summary>
    public enum enumError
    {
        /// <summary>
        /// Members named with _W_ are positive. COM treats a positive code as success, so these
        /// never surface as exceptions through the wrappers above.
        /// </summary>
        wabMAPI_W_NO_SERVICE = 0x40203,
        wabMAPI_W_ERRORS_RETURNED = 0x40380,
        wabMAPI_W_POSITION_CHANGED = 0x40481,
        wabMAPI_W_APPROX_COUNT = 0x40482,
        wabMAPI_W_CANCEL_MESSAGE = 0x40580,
        wabMAPI_W_PARTIAL_COMPLETION = 0x40680,
        /// <summary>
        /// Members named with _E_ are negative, meaning the high bit is set; COM treats that as
        /// failure, and interop turns it into an exception.
        /// </summary>
        wabMAPI_E_INTERFACE_NOT_SUPPORTED = -2147467262,
        wabMAPI_E_CALL_FAILED = -2147467259,
        wabMAPI_E_NO_SUPPORT = -2147221246,
        wabMAPI_E_BAD_CHARWIDTH = -2147221245,
        wabMAPI_E_STRING_TOO_LONG = -2147221243,
        wabMAPI_E_UNKNOWN_FLAGS = -2147221242,
        wabMAPI_E_INVALID_ENTRYID = -2147221241,
        wabMAPI_E_INVALID_OBJECT = -2147221240,
        wabMAPI_E_OBJECT_CHANGED = -2147221239,
        wabMAPI_E_OBJECT_DELETED = -2147221238,
        wabMAPI_E_BUSY = -2147221237,
        wabMAPI_E_NOT_ENOUGH_DISK = -2147221235,
        wabMAPI_E_NOT_ENOUGH_RESOURCES = -2147221234,
        wabMAPI_E_NOT_FOUND = -2147221233,
        wabMAPI_E_VERSION = -2147221232,
        wabMAPI_E_LOGON_FAILED = -2147221231,
        wabMAPI_E_SESSION_LIMIT = -2147221230,
        wabMAPI_E_USER_CANCEL = -2147221229,
        wabMAPI_E_UNABLE_TO_ABORT = -2147221228,
        wabMAPI_E_NETWORK_ERROR = -2147221227,
        wabMAPI_E_DISK_ERROR = -2147221226,
        wabMAPI_E_TOO_COMPLEX = -2147221225,
        wabMAPI_E_BAD_COLUMN = -2147221224,
        wabMAPI_E_EXTENDED_ERROR = -2147221223,
        wabMAPI_E_COMPUTED = -2147221222,
        wabMAPI_E_CORRUPT_DATA = -2147221221,
        wabMAPI_E_UNCONFIGURED = -2147221220,
        wabMAPI_E_FAILONEPROVIDER = -2147221219,
        wabMAPI_E_UNKNOWN_CPID = -2147221218,
        wabMAPI_E_UNKNOWN_LCID = -2147221217,
        wabMAPI_E_PASSWORD_CHANGE_REQUIRED = -2147221216,
        wabMAPI_E_PASSWORD_EXPIRED = -2147221215,
        wabMAPI_E_INVALID_WORKSTATION_ACCOUNT = -2147221214,
        wabMAPI_E_INVALID_ACCESS_TIME = -2147221213,
        wabMAPI_E_ACCOUNT_DISABLED = -2147221212,
        wabMAPI_E_END_OF_SESSION = -2147220992,
        wabMAPI_E_UNKNOWN_ENTRYID = -2147220991,
        wabMAPI_E_MISSING_REQUIRED_COLUMN = -2147220990,
        wabMAPI_E_BAD_VALUE = -2147220735,
        wabMAPI_E_INVALID_TYPE = -2147220734,
        wabMAPI_E_TYPE_NO_SUPPORT = -2147220733,
        wabMAPI_E_UNEXPECTED_TYPE = -2147220732,
        wabMAPI_E_TOO_BIG = -2147220731,
        wabMAPI_E_DECLINE_COPY = -2147220730,
        wabMAPI_E_UNEXPECTED_ID = -2147220729,
        wabMAPI_E_UNABLE_TO_COMPLETE = -2147220480,
        wabMAPI_E_TIMEOUT = -2147220479,
        wabMAPI_E_TABLE_EMPTY = -2147220478,
        wabMAPI_E_TABLE_TOO_BIG = -2147220477,
        wabMAPI_E_INVALID_BOOKMARK = -2147220475,
        wabMAPI_E_WAIT = -2147220224,
        wabMAPI_E_CANCEL = -2147220223,
        wabMAPI_E_NOT_ME = -2147220222,
        wabMAPI_E_CORRUPT_STORE = -2147219968,
        wabMAPI_E_NOT_IN_QUEUE = -2147219967,
        wabMAPI_E_NO_SUPPRESS = -2147219966,
        wabMAPI_E_COLLISION = -2147219964,
        wabMAPI_E_NOT_INITIALIZED = -2147219963,
        wabMAPI_E_NON_STANDARD = -2147219962,
        wabMAPI_E_NO_RECIPIENTS = -2147219961,
        wabMAPI_E_SUBMITTED = -2147219960,
        wabMAPI_E_HAS_FOLDERS = -2147219959,
        wabMAPI_E_HAS_MESSAGES = -2147219958,
        wabMAPI_E_FOLDER_CYCLE = -2147219957,
        wabMAPI_E_AMBIGUOUS_RECIP = -2147219712,
        wabMAPI_E_INVALID_PARAMETER = -2147024809,
        wabMAPI_E_NOT_ENOUGH_MEMORY = -2147024882,
        wabMAPI_E_NO_ACCESS = -2147024891
    }

    /// <summary>
    /// wabGenderUnspecified is 0, so default(enumGender) and a zero-initialised field both read as
    /// unspecified.
    /// </summary>
    public enum enumGender
    {
        wabGenderUnspecified = 0,
        wabGenderFemale = 1,
        wabGenderMale = 2
    }

    /// <summary>
    /// Numbering starts at 1, so default(enumRecipientType), which is 0, matches no named member.
    /// </summary>
    public enum enumRecipientType
    {
        recipientTO = 1,
        recipientCC = 2,
        recipientBCC = 3
    }

    /// <summary>
    /// Several names share one value, for example wabPR_BUSINESS_ADDRESS_CITY and wabPR_LOCALITY
    /// (0x3A27001F), or wabPR_CELLULAR_TELEPHONE_NUMBER and wabPR_MOBILE_TELEPHONE_NUMBER
    /// (0x3A1C001F). Such names are interchangeable when passed to COM. However, Enum.GetName or
    /// ToString on a shared value returns only one of the names, and which one is not guaranteed; a
    /// switch also cannot list two names with the same value as separate cases.
    /// </summary>
    public enum enumSchema
    {
        wabPR_RECIPIENT_TYPE = 0x0C150003,
        wabPR_7BIT_DISPLAY_NAME = 0x39FF001E,
        wabPR_ACCOUNT = 0x3A00001F,
        wabPR_ADDRTYPE = 0x3002001F,
        wabPR_ALTERNATE_RECIPIENT = 0x3A010102,
        wabPR_ASSISTANT = 0x3A30001F,
        wabPR_ASSISTANT_TELEPHONE_NUMBER = 0x3A2E001F,
        wabPR_BEEPER_TELEPHONE_NUMBER = 0x3A21001F,
        wabPR_BIRTHDAY = 0x3A420040,
        wabPR_BUSINESS_ADDRESS_CITY = 0x3A27001F,
        wabPR_BUSINESS_ADDRESS_COUNTRY = 0x3A26001F,
        wabPR_BUSINESS_ADDRESS_POST_OFFICE_BOX = 0x3A2B001F,
        wabPR_BUSINESS_ADDRESS_POSTAL_CODE = 0x3A2A001F,
        wabPR_BUSINESS_ADDRESS_STATE_OR_PROVINCE = 0x3A28001F,
        wabPR_BUSINESS_ADDRESS_STREET = 0x3A29001F,
        wabPR_BUSINESS_HOME_PAGE = 0x3A51001F,
        wabPR_BUSINESS_FAX_NUMBER = 0x3A24001F,
        wabPR_BUSINESS_TELEPHONE_NUMBER = 0x3A08001F,
        wabPR_BUSINESS2_TELEPHONE_NUMBER = 0x3A1B001F,
        wabPR_CALLBACK_TELEPHONE_NUMBER = 0x3A02001F,
        wabPR_CAR_TELEPHONE_NUMBER = 0x3A1E001F,
        wabPR_CELLULAR_TELEPHONE_NUMBER = 0x3A1C001F,
        wabPR_CHILDRENS_NAMES = 0x3A58101F,
        wabPR_COMMENT = 0x3004001F,
        wabPR_COMPANY_MAIN_PHONE_NUMBER = 0x3A57001F,
        wabPR_COMPANY_NAME = 0x3A16001F,
        wabPR_COMPUTER_NETWORK_NAME = 0x3A49001F,
        wabPR_CONTACT_ADDRTYPES = 0x3A54101F,
        wabPR_CONTACT_DEFAULT_ADDRESS_INDEX = 0x3A550003,
        wabPR_CONTACT_EMAIL_ADDRESSES = 0x3A56101F,
        wabPR_CONTACT_ENTRYIDS = 0x3A531102,
        wabPR_CONTACT_VERSION = 0x3A520048,
        wabPR_CONVERSION_PROHIBITED = 0x3A03000B,
        wabPR_COUNTRY = 0x3A26001F,
        wabPR_CUSTOMER_ID = 0x3A4A001F,
        wabPR_DEPARTMENT_NAME = 0x3A18001F,
        wabPR_DISCLOSE_RECIPIENTS = 0x3A04000B,
        wabPR_DISPLAY_NAME = 0x3001001F,
        wabPR_DISPLAY_NAME_PREFIX = 0x3A45001F,
        wabPR_EMAIL_ADDRESS = 0x3003001F,
        wabPR_ENTRYID = 0x0FFF0102,
        wabPR_FTP_SITE = 0x3A4C001F,
        wabPR_GENDER = 0x3A4D0002,
        wabPR_GENERATION = 0x3A05001F,
        wabPR_GIVEN_NAME = 0x3A06001F,
        wabPR_GOVERNMENT_ID_NUMBER = 0x3A07001F,
        wabPR_HOBBIES = 0x3A43001F,
        wabPR_HOME_ADDRESS_CITY = 0x3A59001F,
        wabPR_HOME_ADDRESS_COUNTRY = 0x3A5A001F,
        wabPR_HOME_ADDRESS_POST_OFFICE_BOX = 0x3A5E001F,
        wabPR_HOME_ADDRESS_POSTAL_CODE = 0x3A5B001F,
        wabPR_HOME_ADDRESS_STATE_OR_PROVINCE = 0x3A5C001F,
        wabPR_HOME_ADDRESS_STREET = 0x3A5D001F,
        wabPR_HOME_FAX_NUMBER = 0x3A25001F,
        wabPR_HOME_TELEPHONE_NUMBER = 0x3A09001F,
        wabPR_HOME2_TELEPHONE_NUMBER = 0x3A2F001F,
        wabPR_INITIALS = 0x3A0A001F,
        wabPR_ISDN_NUMBER = 0x3A2D001F,
        wabPR_KEYWORD = 0x3A0B001F,
        wabPR_LANGUAGE = 0x3A0C001F,
        /// <summary>
        /// wabPR_LOCALITY through wabPR_STREET_ADDRESS include further duplicates of earlier
        /// members: COUNTRY, OFFICE and OFFICE2 telephone, PAGER, POST_OFFICE_BOX, POSTAL_CODE,
        /// STATE_OR_PROVINCE and STREET_ADDRESS each reuse a business or beeper value listed above.
        /// </summary>
        wabPR_LOCALITY = 0x3A27001F,
        wabPR_LOCATION = 0x3A0D001F,
        wabPR_MAIL_PERMISSION = 0x3A0E000B,
        wabPR_MANAGER_NAME = 0x3A4E001F,
        wabPR_MHS_COMMON_NAME = 0x3A0F001F,
        wabPR_MIDDLE_NAME = 0x3A44001F,
        wabPR_MOBILE_TELEPHONE_NUMBER = 0x3A1C001F,
        wabPR_NICKNAME = 0x3A4F001F,
        wabPR_OBJECT_TYPE = 0x0FFE0003,
        wabPR_OFFICE_LOCATION = 0x3A19001F,
        wabPR_OFFICE_TELEPHONE_NUMBER = 0x3A08001F,
        wabPR_OFFICE2_TELEPHONE_NUMBER = 0x3A1B001F,
        wabPR_ORGANIZATIONAL_ID_NUMBER = 0x3A10001F,
        wabPR_ORIGINAL_DISPLAY_NAME = 0x3A13001F,
        wabPR_ORIGINAL_ENTRYID = 0x3A120102,
        wabPR_ORIGINAL_SEARCH_KEY = 0x3A140102,
        wabPR_OTHER_ADDRESS_CITY = 0x3A5F001F,
        wabPR_OTHER_ADDRESS_COUNTRY = 0x3A60001F,
        wabPR_OTHER_ADDRESS_POST_OFFICE_BOX = 0x3A64001F,
        wabPR_OTHER_ADDRESS_POSTAL_CODE = 0x3A61001F,
        wabPR_OTHER_ADDRESS_STATE_OR_PROVINCE = 0x3A62001F,
        wabPR_OTHER_ADDRESS_STREET = 0x3A63001F,
        wabPR_OTHER_TELEPHONE_NUMBER = 0x3A1F001F,
        wabPR_PAGER_TELEPHONE_NUMBER = 0x3A21001F,
        wabPR_PERSONAL_HOME_PAGE = 0x3A50001F,
        wabPR_POST_OFFICE_BOX = 0x3A2B001F,
        wabPR_POSTAL_ADDRESS = 0x3A15001F,
        wabPR_POSTAL_CODE = 0x3A2A001F,
        wabPR_PREFERRED_BY_NAME = 0x3A47001F,
        wabPR_PRIMARY_FAX_NUMBER = 0x3A23001F,
        wabPR_PRIMARY_TELEPHONE_NUMBER = 0x3A1A001F,
        wabPR_PROFESSION = 0x3A46001F,
        wabPR_RADIO_TELEPHONE_NUMBER = 0x3A1D001F,
        wabPR_SEND_INTERNET_ENCODING = 0x3A710003,
        wabPR_SEND_RICH_INFO = 0x3A40000B,
        wabPR_SPOUSE_NAME = 0x3A48001F,
        wabPR_STATE_OR_PROVINCE = 0x3A28001F,
        wabPR_STREET_ADDRESS = 0x3A29001F,
        wabPR_SURNAME = 0x3A11001F,
        wabPR_TELEX_NUMBER = 0x3A2C001F,
        wabPR_TITLE = 0x3A17001F,
        wabPR_TRANSMITABLE_DISPLAY_NAME = 0x3A20001F,
        wabPR_TTYTDD_PHONE_NUMBER = 0x3A4B001F,
        wabPR_USER_CERTIFICATE = 0x3A220102,
        wabPR_USER_X509_CERTIFICATE = 0x3A701102,
        wabPR_WEDDING_ANNIVERSARY = 0x3A410040,
        /// <summary>
        /// cAutoDoorServcieme is the only zero member, so default(enumSchema) and an uninitialised
        /// enumSchema field take this name.
        /// </summary>
        cAutoDoorServcieme = 0,
        /// <summary>
        /// Every c-prefixed member after cAutoDoorServcieme has the same value as some wabPR
        /// member, for example cDisplayName and wabPR_DISPLAY_NAME (0x3001001F), or cADLastName and
        /// wabPR_SURNAME (0x3A11001F). The duplicate-name caveats noted on the enum therefore apply
        /// to every one of them.
        /// </summary>
        cDisplayName = 0x3001001F,
        cWorkAddress = 0x3A29001F,
        cWorkCity = 0x3A27001F,
        cWorkEmail = 0x3A51001F,
        cWorkPostalCode = 0x3A2A001F,
        cWorkFaxNumber = 0x3A24001F,
        cWorkTelephoneNumber = 0x3A08001F,
        cADComment = 0x3004001F,
        cADCompanyName = 0x3A16001F,
        cADFirstName = 0x3A06001F,
        cHomeAddress = 0x3A5D001F,
        cHomeCity = 0x3A59001F,
        cHomeFaxNumber = 0x3A25001F,
        cHomePostalCode = 0x3A5B001F,
        cHomeTelephoneNumber = 0x3A09001F,
        cJobTitle = 0x3A17001F,
        cADLastName = 0x3A11001F,
        cCellTelephoneNumber = 0x3A1C001F,
        cPersonnalHomePage = 0x3A50001F
    }
}
