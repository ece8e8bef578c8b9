/*
 * Defines a catalogue of compile-time string constants, each a GUID-formatted key. Other code uses
 * these keys to name framework concepts, general, web and file properties, folders, database
 * objects and SQL column types, UI options, relation kinds, programs, licence features and
 * per-program settings. No member holds logic or state: the struct only groups const members,
 * which callers read as GlobalIdInTelsaFrameWork.Name. C# copies const values into each consuming
 * assembly at build time, so changing a value here reaches a dependent assembly only after that
 * assembly is rebuilt. The values mix upper- and lower-case hex, so comparing them as plain
 * strings is case-sensitive.
 */
namespace DraleDor
{
    /// <summary>
    /// Declared as a struct, yet it has no instance fields, because every member is const and
    /// therefore implicitly static. Calling new GlobalIdInTelsaFrameWork() gives an empty value, so
    /// members are reached through the type name. Being const, each member can appear where C#
    /// demands a constant, such as switch case labels, attribute arguments and optional parameter
    /// defaults, which a static readonly field could not.
    /// </summary>
    public struct GlobalIdInTelsaFrameWork
    {
        #region ReadExsitedDatabase

        public const string c_ReadExsitedDatabase_Id = "";

        #endregion

        #region General Property

        /// <summary>
        /// Keys here follow the c_GeneralProperty_&lt;Name&gt;_Id pattern. Each value is a
        /// 36-character GUID string in 8-4-4-4-12 hex groups. A new entry should keep that shape,
        /// because Guid.Parse throws FormatException on text that breaks it.
        /// </summary>
        public const string c_GeneralProperty_Project_Id = "a684871c-7963-4655-b5f2-19c22cde0759";
        public const string c_GeneralProperty_TcpSenderPort_Id = "0a8c0ef8-52d6-45d3-8588-5697d825a979";
        public const string c_GeneralProperty_TcpListenerPort_Id = "c0101dba-9d61-469b-9a57-19ff31a55be1";
        /// <summary>
        /// The member name is spelled UdpSeneder, and references must use that exact spelling.
        /// Renaming the member breaks every caller compiled against the old name, while the value
        /// stays the same.
        /// </summary>
        public const string c_GeneralProperty_UdpSenederPort_Id = "08a73859-c434-46af-b03f-ca2e22aba7b1";
        public const string c_GeneralProperty_UdpReceiverPort_Id = "92f99cb8-3c76-4d79-83fe-aa361d51b7c4";

        public const string c_GeneralProperty_Version_Id = "dbd4affa-2fa9-4e4e-bac4-fd26e458da6c";

        public const string c_GeneralProperty_Licence_Id = "ca497dfb-5412-402c-a01e-80a9823fe7e7";

        public const string c_GeneralProperty_Delay_Id = "8ee8c12b-fe24-4d7e-9ade-60e00b3a80c8";

        public const string c_GeneralProperty_Output_Id = "9991d7d0-80f5-4433-890a-30bcaa1fc5f9";

        public const string c_GeneralProperty_Product_Id = "5ac8bd54-23c0-4972-afca-a83bf8d2478a";

        /// <summary>
        /// This value is distinct from c_GeneralProperty_Setting_Id below, so a string test against
        /// one key never matches the other despite the shared name prefix.
        /// </summary>
        public const string c_GeneralProperty_Setting_UnderProcess_Id = "0810d76a-b653-4da7-b525-95daeebb8955";

        public const string c_GeneralProperty_SingleRelation_Id = "0c5d6491-c942-4173-8856-45ade25631bd";

        public const string c_GeneralProperty_SpecialRelation_TableRelationType2_Id = "0efe8cf3-b4b6-4b1b-b7e5-f9ba7f71a86f";

        public const string c_GeneralProperty_Setting_Id = "f2691329-fae3-40a2-be7f-66b1ed8044f2";
        public const string c_GeneralProperty_Height_Id = "dcd9b66b-d245-49b2-b2cb-844a4123f66f";
        public const string c_GeneralProperty_Width_Id = "fe5fd523-62bf-4b52-9fd5-ac10a889a595";
        public const string c_GeneralProperty_Value_Id = "3fad008a-40f0-4849-9a80-074dad7a26f8";

        #endregion

        #region Web Property

        /// <summary>
        /// This key holds the same text as c_UI_Tools_Content_Id in the UI region, so nothing that
        /// holds only the string can tell the two apart. A Dictionary&lt;string, T&gt; filled from
        /// both keys throws ArgumentException on the second Add. A switch that lists both as case
        /// labels fails to compile.
        /// </summary>
        public const string c_WebProperty_Content_Id = "3c729959-0790-4f26-a887-88b26b79ed88";
        public const string c_WebProperty_Article_Id = "57398dc7-42a9-4fe8-90e2-b58af9853fdf";

        #endregion

        #region File Property

        /// <summary>
        /// The entries run from the generic folder and file keys to specific kinds: executable and
        /// service variants, several dll variants, ocx, txt, xml, log, bat, ico and jpg. The list
        /// ends with c_FileProperty_FileOther_Id, which by its name covers any kind not listed.
        /// </summary>
        public const string c_FileProperty_Folder_Id = "e702690b-ecdd-40f5-9e42-e7a5b115c5a2";
        public const string c_FileProperty_File_Id = "42ec3720-2008-4d55-ad2e-f08459b792e9";
        public const string c_FileProperty_FileExe_Id = "aeaa4d51-1b77-4ed7-b0c2-f87c19455468";
        public const string c_FileProperty_FileServiceExe_Id = "f374a2a3-1275-4996-bceb-febb6d1323c4";
        public const string c_FileProperty_FileSubServiceExe_Id = "d84c0025-1008-4a22-80f7-dcea552f78d3";
        public const string c_FileProperty_FileDll_Id = "9db00b7a-c12f-480d-9b52-e433e5939ee1";
        public const string c_FileProperty_FileDllUserControl_Id = "a83656cc-16b8-4755-9f5e-236e6ef77225";
        public const string c_FileProperty_FileDynamicDll_Id = "7cc80862-da5d-44d8-a2be-eb8a6d8e22b4";
        public const string c_FileProperty_FileOcx_Id = "25715fee-ae55-4d1e-bb33-391aaa64b388";
        public const string c_FileProperty_FileTxt_Id = "5d837299-911b-42a1-bc6b-03fd34a521d6";
        public const string c_FileProperty_FileXml_Id = "a565dd74-b2bb-4777-8ded-7e88c003d0af";
        public const string c_FileProperty_FileLog_Id = "6b0deddb-8643-4496-84e5-197b9b97be87";
        public const string c_FileProperty_FileBat_Id = "8b4c8ef8-b727-4aff-a655-820e9ce4c82a";
        public const string c_FileProperty_FileIco_Id = "245e907b-6ee4-4dba-9207-40000d2a1783";
        public const string c_FileProperty_FileJpg_Id = "48ccaa1b-18ca-4909-a4c7-c2a28200ec5b";
        public const string c_FileProperty_FileOther_Id = "ea5402ca-b952-4aa5-bd7a-98bb4083fa03";

        #endregion

        #region Important Folder

        /// <summary>
        /// Only this first key uses the c_ prefix with an underscore; the other six are named
        /// cImportantFolder..., so a search or code completion on c_ImportantFolder finds just one
        /// of the seven entries.
        /// </summary>
        public const string c_ImportantFolder_Id = "a42fe94e-0981-4ccf-aa9e-a4374c0343e2";
        public const string cImportantFolderRecord_Id = "ddc01507-c358-4832-ab93-aaae360a8813";
        public const string cImportantFolderDatabase_Id = "e257d9e3-69ac-4e0f-9825-013c277e6511";
        /// <summary>
        /// This value is written in upper-case hex while its neighbours are lower-case. Compared
        /// with == or string.Equals without StringComparison.OrdinalIgnoreCase, it fails to match
        /// the same GUID in lower case, such as the text Guid.ToString() produces. Parsing both
        /// sides with Guid.Parse, or using a case-insensitive comparer, makes them equal.
        /// </summary>
        public const string cImportantFolderScript_Id = "F193C5C2-FA29-469C-8777-AB0604AB6D98";
        public const string cImportantFolderTable2XML_Id = "2fb475b9-3866-4f8e-8453-32ef901dd387";
        public const string cImportantFolderLog_Id = "dd6e769c-1238-43dd-84c5-a1be18e3183f";
        public const string cImportantFolderProjectHelp_Id = "58a4fad5-25d3-407e-b042-9f26c59a34d9";
       
        #endregion

        #region Database Property

        /// <summary>
        /// This region mixes letter cases. The first two keys and the four table-kind keys after
        /// c_DatabaseProperty_Table_Id are lower-case. The database, table and column-attribute
        /// keys and every SqlType key are upper-case. A string-keyed lookup over this region
        /// therefore needs a case-insensitive comparer or GUID parsing to treat all entries alike.
        /// </summary>
        public const string c_DatabaseProperty_TelsaIPStatic_Id = "09763f8f-f4fa-4026-8eb4-bf2659613db5";
        public const string c_DatabaseProperty_UnlimitedCommand_Id = "a11b48a7-b53c-4725-9a81-349211156624";
        public const string c_DatabaseProperty_Database_Id = "4E576DF6-73B4-42E8-8CF3-E4F99C23E7F3";

        public const string c_DatabaseProperty_Table_Id = "D6D43648-C5F7-42E4-B4DD-ADD0DA5A9CC3";
        public const string c_DatabaseProperty_ValidDataTable_Id = "d7627791-0afa-475f-8a13-c552bcb066ed";
        public const string c_DatabaseProperty_RelationalTable1_Id = "b03c1060-7e4d-4b69-9a8c-f7006d192975";
        public const string c_DatabaseProperty_RelationalTable2_Id = "8bffa094-df2c-488b-9847-9586f9824f7b";
        public const string c_DatabaseProperty_OtherTable_Id = "f86f84ff-9ced-4658-b31c-24a8aea11b65";

        /// <summary>
        /// The keys from here to c_DatabaseProperty_IdentityIncerment_Id are named for column
        /// attributes. The names PrimeryKey and IdentityIncerment are spelled as written, and
        /// callers must match those spellings exactly. Length, NumericPrecision and NumericScale
        /// are three separate keys rather than one combined entry.
        /// </summary>
        public const string c_DatabaseProperty_Column_Id = "5C49E033-53AE-4A9B-8751-A6709846E2F4";
        public const string c_DatabaseProperty_PrimeryKey_Id = "F0D888A4-968B-4027-BF47-8C28A93B1ABD";
        public const string c_DatabaseProperty_NotNull_Id = "A55203A2-FEC7-42DA-97FD-2F430B86BE9E";
        public const string c_DatabaseProperty_ColType_Id = "BF5C4C1E-9345-4D1B-AF1C-F399C4F40E28";
        public const string c_DatabaseProperty_Length_Id = "CE98FC48-7C27-48FA-81EA-C75731E50D67";
        public const string c_DatabaseProperty_NumericPrecision_Id = "71EB01E1-FC7B-4FC1-9864-6D3EA806B4ED";
        public const string c_DatabaseProperty_NumericScale_Id = "1455DF91-8CC1-4ABD-AD81-22C8F2CB1D77";
        public const string c_DatabaseProperty_DefVal_Id = "5BD79F2B-600E-463F-B3EB-C66A8417FE11";
        public const string c_DatabaseProperty_ForeignKey_Id = "F140AA61-F803-404F-A88F-EFD6FED8E67F";
        public const string c_DatabaseProperty_Identity_Id = "285F0B09-6451-48EB-A816-CE4D6F193FAE";
        public const string c_DatabaseProperty_IdentitySeed_Id = "B0AAF3AF-EC28-4F98-9AAB-0E8DB17E4DF9";
        public const string c_DatabaseProperty_IdentityIncerment_Id = "0170A068-4627-4B36-B76C-73753C243C9E";

        /// <summary>
        /// There is one key per SQL Server column type, 37 in all, listed alphabetically (ignoring
        /// case) from BigInt to Xml. NVarCharMax, VarBinaryMax and VarCharMax have keys of their
        /// own apart from NVarChar, VarBinary and VarChar. Keeping the alphabetical order makes a
        /// missing or duplicated type easy to spot when one is added.
        /// </summary>
        public const string c_DatabaseProperty_SqlType_BigInt_Id = "9D262972-8683-4049-BB14-15DABB12879E";
        public const string c_DatabaseProperty_SqlType_Binary_Id = "4C2D5817-D9B9-4CDB-B072-5C724ADFD6A3";
        public const string c_DatabaseProperty_SqlType_Bit_Id = "71356EC0-E7DA-4E0D-A46E-B0C61DDCF110";
        public const string c_DatabaseProperty_SqlType_Char_Id = "DFDD8AFB-A6B6-48F2-B101-5D4F515B6E0D";
        public const string c_DatabaseProperty_SqlType_Date_Id = "EA2F1018-1D42-4E24-814C-B894A9F213D2";
        public const string c_DatabaseProperty_SqlType_DateTime_Id = "C464ABF3-49C1-4C5E-BC39-E25314DFAFE6";
        public const string c_DatabaseProperty_SqlType_DateTime2_Id = "A0BA9AA9-7A51-4666-88DD-F913EC94D314";
        public const string c_DatabaseProperty_SqlType_DateTimeOffset_Id = "C0809FA0-A08D-4F51-AB81-87CE1CB48781";
        public const string c_DatabaseProperty_SqlType_Decimal_Id = "75B8BBAC-7A54-4C22-B146-DFAFF801605A";
        public const string c_DatabaseProperty_SqlType_Float_Id = "ED2D7BEB-671E-4444-A84D-EEE571821BB6";
        public const string c_DatabaseProperty_SqlType_Geography_Id = "0848585F-A692-43E2-A43A-CB49688D492B";
        public const string c_DatabaseProperty_SqlType_Geometry_Id = "B50DA2CC-FC2B-48E8-A26B-6C1BA1234BDB";
        public const string c_DatabaseProperty_SqlType_HierarchyId_Id = "6B3BAAC6-D995-4E31-BE85-7C36A8F2E659";
        public const string c_DatabaseProperty_SqlType_Image_Id = "A2994466-79D7-4EF5-89CE-27BDE3DB25C0";
        public const string c_DatabaseProperty_SqlType_Int_Id = "544F23DA-ACD9-4819-9FAF-7791360A2209";
        public const string c_DatabaseProperty_SqlType_Money_Id = "48472AC8-B278-4554-B169-64B10270DB70";
        public const string c_DatabaseProperty_SqlType_NChar_Id = "16488208-54AE-4031-A516-166F7DF69471";
        public const string c_DatabaseProperty_SqlType_NText_Id = "A92301BC-602B-4C94-844D-97B1E382DF32";
        public const string c_DatabaseProperty_SqlType_Numeric_Id = "A4B3F2B1-3617-4E2A-94F4-246AA0E54CB4";
        public const string c_DatabaseProperty_SqlType_NVarChar_Id = "645D7801-6C93-4A34-AD79-A14F04BC9C39";
        public const string c_DatabaseProperty_SqlType_NVarCharMax_Id = "CBB48F49-64A8-4AAA-B82D-FF78B9F99191";
        public const string c_DatabaseProperty_SqlType_Real_Id = "76FBE0D5-FC99-424C-997D-B7D99FB8B2A4";
        public const string c_DatabaseProperty_SqlType_SmallDateTime_Id = "094039AE-597C-4FA3-994C-1A17CB468643";
        public const string c_DatabaseProperty_SqlType_SmallInt_Id = "A3AF558B-6FC1-48BD-9E5F-71A1D083FEE3";
        public const string c_DatabaseProperty_SqlType_SmallMoney_Id = "1B761A97-E840-468A-AFAB-BAABF4009439";
        public const string c_DatabaseProperty_SqlType_SysName_Id = "5341EE4C-2D01-4A48-BBBB-27883BD96F9D";
        public const string c_DatabaseProperty_SqlType_Text_Id = "858251BD-D088-466C-B004-3484EA2C2F29";
        public const string c_DatabaseProperty_SqlType_Time_Id = "6EE4B5A1-E9D7-426E-880A-EED75960453D";
        public const string c_DatabaseProperty_SqlType_Timestamp_Id = "41D53F61-8A7E-4307-9D48-88115FB4F6F3";
        public const string c_DatabaseProperty_SqlType_TinyInt_Id = "9C6EC609-492C-4D2A-B2C4-A3DE4937F433";
        public const string c_DatabaseProperty_SqlType_UniqueIdentifier_Id = "8D738734-81BF-4EA6-921D-80480130D1A2";
        public const string c_DatabaseProperty_SqlType_VarBinary_Id = "CE5F58D8-D559-4263-8E80-7E80161CE7BB";
        public const string c_DatabaseProperty_SqlType_VarBinaryMax_Id = "EDA2E07B-70F7-4EE2-903E-F5DDC1AA2040";
        public const string c_DatabaseProperty_SqlType_VarChar_Id = "2FA549F8-9C34-4F39-9D7B-1988A900CAB6";
        public const string c_DatabaseProperty_SqlType_VarCharMax_Id = "9625A5A3-A918-42D8-B15A-B495D8C7D5A9";
        public const string c_DatabaseProperty_SqlType_Variant_Id = "FCB90350-20BC-45E1-B967-864BD4210F44";
        public const string c_DatabaseProperty_SqlType_Xml_Id = "79490089-CB98-4B6D-A451-FFF820EF5AD1";

        #endregion

        #region UI

        /// <summary>
        /// Two language keys are defined, named for Farsi and English. A further language needs its
        /// own key added here.
        /// </summary>
        public const string c_UI_Language_Farsi_Id = "2821fc02-abea-4eac-ae5f-5469d30fb604";
        public const string c_UI_Language_English_Id = "e982074a-54ca-4de7-b6b0-8d77bc4668bd";

        /// <summary>
        /// These names keep their spelling as written: FKShowFeild, OredrByAsc and OrederByDesc.
        /// The ascending and descending keys are distinct values, so a plain equality test against
        /// one never accepts the other. The two c_UIShowTree keys sit among the c_UIShowTable
        /// entries, and c_UIShowTable_DateTime_Id follows them.
        /// </summary>
        public const string c_UIShowTable_Editable_Id = "f05f3e9b-1643-4302-a573-bbdd8991de70";
        public const string c_UIShowTable_NoShow_Id = "b3c6cc3b-fb57-4999-a06d-d1bb3454857e";
        public const string c_UIShowTable_FKShowFeild_Id = "50fb95ae-eacb-48ff-a853-d21134229f2c";
        public const string c_UIShowTable_OredrByAsc_Id = "a66b935f-e96f-4f99-bea3-8f8d11e7c28e";
        public const string c_UIShowTable_OrederByDesc_Id = "c73a1491-35a6-4235-84ff-215f41505a4c";
        public const string c_UIShowTable_ShowInDetail_Id = "ad1bb75a-ef73-4b5b-b21a-acf6265c9bc9";
        public const string c_UIShowTable_AddByUser_Id = "9a8fe25a-edd4-4033-8095-da781bb69cf3";
        public const string c_UIShowTree_Tree_Id = "6b61d256-87ee-41cb-b395-89454eded72b";
        public const string c_UIShowTree_TreePointer_Id = "6b78d768-f026-4ce8-a7b4-5669d79892fc";
        public const string c_UIShowTable_DateTime_Id = "36beb549-0f59-476d-b95d-aeb187002f30";

        /// <summary>
        /// Each _All key is a value separate from its single form, for ValidData and
        /// ValidPropertyRelation alike. c_UITF_SecondRelation_All_Id has no single form defined in
        /// this struct.
        /// </summary>
        public const string c_UITF_ValidData_Id = "4156d18a-7b77-4126-bf09-b79cfc543453";
        public const string c_UITF_ValidData_All_Id = "3e6c537b-166e-4f78-bfe7-22232c8ea344";

        public const string c_UITF_ValidPropertyRelation_Id = "a3dee659-a409-47f4-ab4d-ad16105bd478";
        public const string c_UITF_ValidPropertyRelation_All_Id = "a483606a-a105-4a25-9a6a-d26751377542";
        public const string c_UITF_SecondRelation_All_Id = "9d9e0647-1437-4d15-ae98-1169614f6177";

        /// <summary>
        /// These keys are named for Windows Forms control kinds, from Form through ToolStripButton,
        /// tab, group and grid controls, text, combo and check boxes, Button and Icon, and end with
        /// Content.
        /// </summary>
        public const string c_UI_Tools_Form_Id = "cc01434b-c8d2-4f52-8d83-9e0ca0ff74af";
        public const string c_UI_Tools_ToolStripButton_Id = "826cfaf2-a5cc-4cb7-b6d4-5d7285954f69";
        public const string c_UI_Tools_Tab_Id = "921160c7-ed01-42cc-be7b-7c84821110d5";
        public const string c_UI_Tools_TabPage_Id = "9386f3a3-e3e9-46cd-b515-25b63d989b78";
        public const string c_UI_Tools_GroupBox_Id = "9eea143f-582f-4331-8f41-191d5b826f23";
        public const string c_UI_Tools_DataGridView_Id = "147e4a3e-192c-490d-8a9b-27a6898430ea";
        public const string c_UI_Tools_TextBox_Id = "4cab64c0-7760-495f-b0af-0d3af0e164a7";
        public const string c_UI_Tools_ComboBox_Id = "6913a9bd-d7ce-49b3-af9e-0c9b6af20cad";
        public const string c_UI_Tools_CheckBox_Id = "36479ff1-e8aa-41d6-bedc-b06d129e7df4";
        public const string c_UI_Tools_Button_Id = "76e6413d-2788-437e-8217-57ebdf649897";
        public const string c_UI_Tools_Icon_Id = "05705830-4bc2-477e-8829-6429ffba5149";
        /// <summary>
        /// The value is shared with c_WebProperty_Content_Id, so any mapping from string back to
        /// member name has two candidates for it.
        /// </summary>
        public const string c_UI_Tools_Content_Id = "3c729959-0790-4f26-a887-88b26b79ed88";

        #endregion

        #region TelsaFrameWork

        /// <summary>
        /// These are relation-kind keys, and unlike most entries they carry no _Id suffix. Singular
        /// and plural forms are separate values (MainOf and MainsOf, VirtualOf and VirtualsOf, with
        /// their Green and Gold variants). The AsMaster and AsDetail pairs are separate values too.
        /// Storing one form therefore never satisfies an equality test for the other.
        /// </summary>
        public const string c_TelsaFrameWork_MasterOf = "ac64e513-7fc9-4ec4-89d1-eb75e76e0bb1";

        public const string c_TelsaFrameWork_DetailOf = "38c66db9-85ce-4017-9270-9ffd59a06b0e";

        public const string c_TelsaFrameWork_MainOf = "51020a9d-f949-4f52-9cbc-2923d43ff212";

        public const string c_TelsaFrameWork_VirtualOf = "f6b6748f-f2d1-41c7-add9-398d986fa13c";
        public const string c_TelsaFrameWork_VirtualOfGreen = "584bc710-84a1-4d67-af89-a2c350eaf79c";
        public const string c_TelsaFrameWork_VirtualOfGold = "0c4de942-073d-42ae-a562-ee386dd015b1";

        public const string c_TelsaFrameWork_MainsOf = "f8492c3b-f5a7-48a1-942a-f6d9d722c665";
        public const string c_TelsaFrameWork_VirtualsOf = "f40edd99-3ccc-4b06-8439-174411e76e3e";
        public const string c_TelsaFrameWork_VirtualsOfGreen = "09c52897-6949-4e0d-a8ac-fe1ddbce55ed";
        public const string c_TelsaFrameWork_VirtualsOfGold = "cdf1f8df-448a-40e5-9406-b10185a73777";
        public const string c_TelsaFrameWork_WithProperty = "cb219e70-90a6-49bb-9c48-2b282587f700";
        public const string c_TelsaFrameWork_PropertyOf = "6436fcec-b9b5-4ab1-bc5b-df5401717f64";
        public const string c_TelsaFrameWork_RelationOfAsMaster = "22e389e2-fa88-4f58-8423-c30e923f8875";
        public const string c_TelsaFrameWork_RelationOfAsDetail = "0e8d0e3f-8f25-49bc-bde3-510817773861";

        public const string c_TelsaFrameWork_InRelationAsMaster = "927e4a27-6d0e-4630-ba6a-10b9a7d247f6";
        public const string c_TelsaFrameWork_InRelationAsDetail = "5cefd7da-6391-4863-8a0c-b0f9522d08c0";
        /// <summary>
        /// The names are not symmetric: the detail counterpart of MasterOfRelationOf is named
        /// DetailOfRelation, with no trailing Of, so a name built by swapping Master for Detail
        /// does not exist.
        /// </summary>
        public const string c_TelsaFrameWork_MasterOfRelationOf = "63cb651c-e665-4801-802a-65f8fd768cb3";
        public const string c_TelsaFrameWork_DetailOfRelation = "fcaa0e0f-7af5-4236-b264-ba6a90a602ec";

        #endregion

        #region TelsaHWIds
        /// <summary>
        /// A component named both here and in the ProcessManager region has a different value in
        /// each, for example c_ValdaLinId and c_ProcessManager_TelsaArchiveId. The two are not
        /// interchangeable by value.
        /// </summary>
        public const string c_TelsaHWId = "0e37d9fb-2728-43b2-9e40-066a39d0f10b";
        public const string c_TelsaServerId = "95d81ddd-7732-40f6-80cc-0014192523cf";
        public const string c_ValdaLinId = "1013c86e-7d36-4a65-a5fc-f67777ec3ab9";
        public const string c_Telsa4CenteralizerId = "9521c259-7b02-4ab4-997d-e068a366041e";
        public const string c_Telsa4CallCenterPhysicalLayerId = "264ff617-5cc8-4352-b096-73fc86d47ae5";
        public const string c_Telsa4CallCenterDecoderId = "18873538-0ecc-4354-8fa2-e4fc61ba9f59";
        public const string c_Telsa4OfflineProcessId = "ab186025-6db9-4586-9741-ea9ed68d699c";
        public const string c_Telsa4LicenceManagerId = "8c62ef65-a4a8-47a5-903a-fc8bab9a40b6";
        public const string c_Telsa4EmailSenderId = "38f996f6-9ba4-4f42-8b90-61c5bcc9dd53";
        public const string c_Telsa4MsgProcessId = "c3baa075-3219-427b-bca6-6e842df5fc5a";
        public const string c_Telsa4SmsSenderId = "99b527c7-b85c-411c-8ec2-e99e5cb1ab7b";
        /// <summary>
        /// c_RalneTra, c_QuateDor and c_AlbeRex drop the Id suffix that their neighbours carry. The
        /// c_RalneTra name also reappears as the prefix of the key in the PhoneBook Finder region.
        /// </summary>
        public const string c_RalneTra = "25b36007-98e9-462c-9150-b818ac91dbd8";
        public const string c_QuateDor = "c74148d1-4b9d-44fe-92fc-e48fe0433453";
        public const string c_AlbeRex = "f3009130-2c62-4aa3-b65e-6ad0ffe8470c";
        public const string c_ZennoLinId = "bf9918c3-6501-47c9-92a7-3ca03be494b3";

        #endregion

        #region Other Programs Id

        /// <summary>
        /// These program keys sit outside the TelsaHWIds group. The two entries ending in From6To7
        /// are separate values, and c_CydaTo lacks the Id suffix the others carry.
        /// </summary>
        public const string c_Telsa3DBScriptGeneratorId = "79de1ebd-155b-4702-b2a0-08abc0c53f78";
        public const string c_Telsa3ReadExistedDBId = "4634dfa2-c248-4e7b-8e62-4b80e20fab7d";
        public const string c_Telsa4ExportTable2XMLId = "cfe082bc-1eee-4eac-add4-635ae9ae576a";
        public const string c_Telsa4ImportXML2TableId = "206ae69e-a92f-4e8b-aac4-d47e61707585";
        public const string c_TFUIToolsId = "458b3d77-3212-47d2-b9ab-6c8883a0759c";
        public const string c_GarsaLiaId = "54152c7f-049e-4983-85bf-7bf562af8f9e";
        public const string c_TelleBexId = "c0fb00c2-6cf3-45bb-95c1-8e41207ef1df";

        public const string c_BravoVioId = "a6cc528f-2408-40ed-bf1b-2df700e3a8e8";   
        public const string c_CydaTo = "96fcb9fc-2226-4a72-8d3e-52821029db48";
        public const string c_ElriRixnvertCompanyPersonTableFrom6To7 = "953268d9-6779-42d9-bc3b-296179158ef4";
        public const string c_ElriRixnvertCallCenterFrom6To7 = "c9e27a15-0bda-4cad-b6de-5f198d9390e3";

        #endregion

        #region TelsaLicence

        /// <summary>
        /// The region name and most keys spell Licence, but this key spells License in both parts
        /// of its name. A text search for one spelling misses the other.
        /// </summary>
        public const string c_TelsaLicense_TelsaLicenseWord_Id = "79e0bc3a-348e-4394-8b89-9d2c157f4020";

        /// <summary>
        /// Each feature key is a value of its own. Trial, Ver7, Ver8 and Ims1 to Ims3 are all
        /// distinct, so an equality test against one of them does not accept another unless both
        /// are listed.
        /// </summary>
        public const string c_TelsaLicence_Trial_Id = "b75ff82e-a9ee-4693-b6bb-a4e8f569e38d";
        public const string c_TelsaLicence_Ver8_Id = "826136ac-c8ea-4782-917e-3bb5884899be";
        public const string c_TelsaLicence_Ver7_Id = "ad44ef14-8ffb-4639-9f63-981b6a9adf97";
        public const string c_TelsaLicence_Ims1_Id = "420cfc1e-7214-4bb0-bf97-a490a5e74f39";
        public const string c_TelsaLicence_Ims2_Id = "7138ff6f-a542-4f3c-bea5-111f28123bde";
        public const string c_TelsaLicence_Ims3_Id = "80849c37-2346-4529-96a6-844d4d1e49a8";
        public const string c_TelsaLicence_TelsaFrameWork_Id = "d0206d6b-2835-41e4-b7e6-22a93422502a";
        public const string c_TelsaLicence_Email_Id = "6ced70f7-714f-44fe-b0d5-bbb5d4fa0e50";
        public const string c_TelsaLicence_Sms_Id = "7004c730-70af-4a7e-a328-a72272672279";
        public const string c_TelsaLicence_Telegram_Id = "88673308-58f1-4143-af25-3ac44131d7bb";
        public const string c_TelsaLicence_CallCenterTcp_Id = "e7286f5b-84f9-49a6-8fa6-50b83acad8b3";
        public const string c_TelsaLicence_FaxDetection_Id = "c2a78403-ef95-4a17-b9f2-6437675ce762";
        public const string c_TelsaLicence_MdcDetection_Id = "d5add85c-a803-465e-a2f0-5ca7fb6898d7";
        public const string c_TelsaLicence_Asterisk_Id = "935658bd-bbdf-4c48-aca2-9095d9fbb2de";
        public const string c_TelsaLicence_SIP_Id = "25dcf414-4eee-45a4-96cb-60c6d424cb0e";
        public const string c_TelsaLicence_Encryption_Id = "9d997989-4dc9-414a-b337-28eb329d05ce";
        public const string c_TelsaLicence_RecordingSupport_Id = "60c56926-a644-4ecf-a183-0a658126b07c";
        public const string c_TelsaLicence_IVRAutoCall_Id = "4b4048a8-1176-4a71-8ac1-e3d0afd2a344";
        public const string c_TelsaLicence_Support_Id = "c86cc3da-867c-4dea-8b77-8030ffbf1beb";
        #endregion

        #region TelsaServer

        /// <summary>
        /// These keys name machine, SQL Server, connection-string, version and licence entries. The
        /// struct holds only the GUID strings that identify those entries, not the user names,
        /// passwords or codes they refer to.
        /// </summary>
        public const string c_TelsaServer_TelsaServerServiceMachineName_Id = "4a07c1b0-e6f4-4223-9212-528896c228b8";
        public const string c_TelsaServer_TelsaServerServiceMachineUsername_Id = "ae2f36a3-c06e-4c30-8c31-cf4027603a55";
        public const string c_TelsaServer_TelsaServerServiceMachinePassword_Id = "587cf996-3d69-4f79-82ed-ad6b12f5f8cd";

        public const string c_TelsaServer_LastConnectionStringId = "4b3c918e-58db-482e-a757-2c86103ac973";
        public const string c_TelsaServer_DatabaseVersionId = "3953d997-fe00-4a51-a464-e25ce5573206";
        public const string c_TelsaServer_SQLServerNameId = "cde031ae-73eb-4968-932b-df12a345266a";
        public const string c_TelsaServer_SQLServerUserNameId = "01485ae9-370f-445a-8e17-f7846beffbb6";
        public const string c_TelsaServer_SQLServerPasswordId = "4413549e-029b-4c67-9abc-8ef614fac885";
        public const string c_TelsaServer_SQLLoginId = "cec8ac2b-ac94-471e-97d7-5fe0295f4a45";
        public const string c_TelsaServer_LicenceCodeId = "77fdfb09-adf3-4d3e-a6f1-d660f86030fa";
        public const string c_TelsaServer_MachineCodeId = "da4824c3-96e3-4889-984a-8a8110f46dc1";

        #endregion

        #region TelleBex

        /// <summary>
        /// The first three keys end in Id; TelsaShowPopUpWindow, TelsaShowPopUpWindowMode and
        /// DoubleClickOnRecordList do not. The pop-up window key and its Mode key are separate
        /// values.
        /// </summary>
        public const string c_TelleBex_TelsaUserNameId = "ba899ae0-fbbe-435c-978c-4c1890533ae4";
        public const string c_TelleBex_TelsaPasswordId = "43d201c9-6d26-4fb6-957c-d422a6e45957";
        public const string c_TelleBex_TelsaAcceptanceId = "1e77508b-66dc-4c03-baf2-f039d80739a7";
        public const string c_TelleBex_TelsaShowPopUpWindow = "6ed8463f-73e3-4807-a738-c786ef1bee27";
        public const string c_TelleBex_TelsaShowPopUpWindowMode = "b075e31c-51b2-4278-b71f-0718e062d116";
        public const string c_TelleBex_DoubleClickOnRecordList = "67aeebe4-14f2-4741-b455-15c54e96606b";
        #endregion

        #region Telsa Archive

        /// <summary>
        /// The server name, user name and password keys here are distinct values from the similarly
        /// named keys in the Telsa Backup region below, so the two groups cannot stand in for each
        /// other.
        /// </summary>
        public const string c_TelsaArchive_ArchiveServerNameId = "5c8c059c-b815-4c0b-9fc2-8f2d67289dbb";
        public const string c_TelsaArchive_ArchiveServerUserNameId = "69be0beb-c101-4c00-99f3-cb5067f0bacd";
        public const string c_TelsaArchive_ArchiveServerPasswordId = "342c0211-6e0d-49d4-a366-46946009584d";
        public const string c_TelsaArchive_ArchivePathId = "2b2a0262-6173-498d-aa83-bdc6980d12bd";
        public const string c_TelsaArchive_ArchiveSizeId = "67493298-4bf1-484d-b074-461bbcda342e";
        #endregion

        #region Telsa Backup

        /// <summary>
        /// The password key is named c_TelsaBackup_PasswordId rather than following the
        /// ServerPasswordId pattern of the Archive region. EnablePathId and PathId are separate
        /// values.
        /// </summary>
        public const string c_TelsaBackup_ServerNameId = "c0f6217f-e097-432b-ab6f-12260e7c6b7d";
        public const string c_TelsaBackup_ServerUserNameId = "e98bd5bf-e05d-4df2-aacd-6ddc67704c7e";
        public const string c_TelsaBackup_PasswordId = "ad68b873-23de-4669-af39-56a85a67ba1f";
        public const string c_TelsaBackup_EnablePathId = "56c88168-0c93-4073-b88a-e99a0fe70b62";
        public const string c_TelsaBackup_PathId = "7b2c73eb-32b2-473f-9c2e-89909d9449c5";
        public const string c_TelsaBackup_StatusId = "6309224e-0564-4af2-8d58-8b3ef680f5b6";
        public const string c_TelsaBackup_DeleteVoiceFileId = "389865ef-98fd-4c64-8e28-ad53c962c0a8";
        public const string c_TelsaBackup_DeleteDatabaseId = "0e105326-0f45-4346-825c-cf13473d2394";

        #endregion

        #region Telsa Email
        /// <summary>
        /// The name EmailPassworldId is spelled as written. The server port and host are separate
        /// keys rather than one combined entry.
        /// </summary>
        public const string c_TelsaEmail_FromEmailId = "2fdcaff5-8e37-43b5-a911-e47db84a2b7e";
        public const string c_TelsaEmail_EmailPassworldId = "4d2f485f-46b2-470a-a050-91af493c6d2a";
        public const string c_TelsaEmail_EmailServerPortId = "258ceddf-6fba-408f-aa91-159181aaaf00";
        public const string c_TelsaEmail_EmailServerHostId = "6344cef1-e8ca-49b2-be4f-fc792ba51efd";
        #endregion

        #region Telsa Sms

        /// <summary>
        /// The first three keys use a lower-case sms segment after the underscore, and
        /// c_TelsaSms_FromNoId does not. Member names are case-sensitive in C#, so a reference
        /// written as c_TelsaSms_SmsUserNameId does not compile.
        /// </summary>
        public const string c_TelsaSms_smsUserNameId = "a4eec3c4-bd39-4bd6-91ed-d9ce5dcc87b0";
        public const string c_TelsaSms_smsPasswordId = "0f81f7e4-e1ee-4057-a742-ffedeb7ce72b";
        public const string c_TelsaSms_smsWebServerId = "8a3c38b9-c8d9-4ccc-8539-40cdf50b15b9";
        public const string c_TelsaSms_FromNoId = "ded415ef-d1d3-4703-88b6-cbe1ed483488";
        #endregion

        #region Telsa CallCenterPhysicalLayer

        /// <summary>
        /// The region title says CallCenterPhysicalLayer, but the members use the c_JalvoVex_
        /// prefix. The serial-port keys (baud rate, data bit, handshake, parity, stop bit, RTS,
        /// DTR) and the TCP keys (port number, password) each have their own IsActive key.
        /// </summary>
        public const string c_JalvoVex_CallCenterSerialPortIsActiveId = "f3ee8ae4-c905-4cce-89b7-a13f806b5d43";
        public const string c_JalvoVex_CallCenterBaudRateId = "572be68c-e540-4f19-9555-ab310297a0b3";
        public const string c_JalvoVex_CallCenterDataBitId = "7b84c7cb-c804-45c9-8eb5-87aa2f4c7d72";
        public const string c_JalvoVex_CallCenterHandshakeId = "67589098-c9a5-449d-a22f-c956f387dd2c";
        public const string c_JalvoVex_CallCenterParityId = "950939d4-da2b-41c0-9f68-56d6837cca45";
        public const string c_JalvoVex_CallCenterStopBitId = "77e505f8-b8c3-4306-89be-f0dfff67d649";
        public const string c_JalvoVex_CallCenterRtsId = "464e5f23-b5ae-41f4-aa55-f6df71e8f149";
        public const string c_JalvoVex_CallCenterDtrId = "99f02f49-500d-4d2b-9a03-88d272b7e8f4";
        public const string c_JalvoVex_CallCenterTcpIsActiveId = "f878b3b0-d4c4-4ec4-9d56-3c521e2ee6d5";
        public const string c_JalvoVex_CallCenterTcpPortNumberId = "8550bf24-628a-424e-b763-570ff662b617";
        public const string c_JalvoVex_CallCenterTcpPasswordId = "164956ae-7302-496b-90b1-093defa2c551";
        #endregion

        #region Telsa PhoneBook Finder

        /// <summary>
        /// This is the only key in the region, and its prefix matches c_RalneTra in the TelsaHWIds
        /// region.
        /// </summary>
        public const string c_RalneTra_PhoneBookFinderFilteringItemsId = "e082801a-4104-47f4-aeec-9110f7a6848d";




        #endregion

        #region Telsa Offline Process

        /// <summary>
        /// This is the only key in the Telsa Offline Process region.
        /// </summary>
        public const string c_TelsaOfflineProcess_FaxExePathId = "7bcc4088-a976-4160-9996-511490dae110";
        #endregion

        #region QuateDor

        /// <summary>
        /// The name EncyptEnabelId is spelled as written. The enable flag and the encryption key
        /// are separate entries, and this struct holds only their identifiers.
        /// </summary>
        public const string c_QuateDor_EncyptEnabelId = "449c9009-c3ca-43e9-bca4-ec73a376660f";
        public const string c_QuateDor_EncryptionKeyId = "77fb3248-3a3d-4a4f-8f9d-18bd2f5609b4";

        #endregion

        #region ProcessManager
        /// <summary>
        /// The entries from here to c_ProcessManager_AlbeRexId carry no suffix. After the gap come
        /// _7 forms for four components: ValvaFen, QuateDor, BelteLix and the offline cartable.
        /// </summary>
        public const string c_ProcessManager_TelsaArchiveId = "ce438e41-7123-45d3-b3bc-eb91618c9694";
        public const string c_ProcessManager_TelsaCentralizerId = "64176c25-d06d-44db-9a35-cfc393e5f889";
        public const string c_ProcessManager_JalvoVexId = "ede0b65e-c570-4279-8499-5c386e8cf29f";
        public const string c_ProcessManager_TelsaCallCenterDecoderId = "9bb38b01-bd9a-4b5e-b0b5-35f27d746d66";
        public const string c_ProcessManager_TelsaOfflineProcessId = "6685b7b4-0e69-45ac-be9d-4b370d146233";
        public const string c_ProcessManager_QuateDorId = "45ba92ea-d2fd-4b8d-95db-2e11cad13573";
        public const string c_ProcessManager_BelteLixId = "807ad32a-f6d6-46ce-9e95-be7142fbb4ff";
        public const string c_ProcessManager_TelsaOfflineCartableId = "c4f7c5b6-46f0-46c8-aa95-55d81db01bca";
        public const string c_ProcessManager_ValvaFenId = "cec5f7b1-ea42-4368-8be4-f04c6c2f1edb";
        public const string c_ProcessManager_AlbeRexId = "1d25a224-a915-408b-bb08-deb2b5aa1cd8";



        public const string c_ProcessManager_ValvaFenId_7 = "05cc1649-2042-4262-84ca-80006477cb9a";
        /// <summary>
        /// Holds the same value as c_QuateDor in the TelsaHWIds region, and the
        /// duplicate-case rule for switch applies to this pair too. The other _7 entries differ
        /// from their unsuffixed counterparts, and this one also differs from
        /// c_ProcessManager_QuateDorId.
        /// </summary>
        public const string c_ProcessManager_QuateDorId_7 = "c74148d1-4b9d-44fe-92fc-e48fe0433453";
        public const string c_ProcessManager_BelteLixId_7 = "286fbf18-bdc2-4371-ae0a-311eaace9189";
        /// <summary>
        /// This name spells Ofline, unlike the unsuffixed c_ProcessManager_TelsaOfflineCartableId,
        /// so the two names do not differ by the _7 suffix alone.
        /// </summary>
        public const string c_ProcessManager_TelsaOflineCartableId_7 = "f2b00e90-829c-4bee-8b2c-57e187540e32";

        #endregion

        #region Telsa IVR

        /// <summary>
        /// No key in this region ends in _Id. The keys are grouped by their second name segment
        /// into DialInfo and OutgoingCall.
        /// </summary>
        public const string c_TelsaIVR_DialInfo_LineAccess = "1cf2abf0-cdba-4057-9bef-c0743075a3cd";
        public const string c_TelsaIVR_DialInfo_CardNum = "5030f9db-147e-4dc9-8b04-cf9f37fcea4f";

        /// <summary>
        /// Each outgoing-call key is a separate value, named for scheduling, time between calls,
        /// pre-call and call numbers, call order, time before on-hook, the active and loop flags,
        /// and the last number.
        /// </summary>
        public const string c_TelsaIVR_OutgoingCall_SchedulingToCall = "7c2c6f26-69b4-4c79-9f10-2a709a577aaf";
        public const string c_TelsaIVR_OutgoingCall_TimeBetween2Calls = "bcaa029c-4a4d-4d4f-9213-06cb0bcc2882";
        public const string c_TelsaIVR_OutgoingCall_PreCallNumbers = "ab69d276-f18a-45d3-974d-d06660d4f7bc";
        public const string c_TelsaIVR_OutgoingCall_CallNumbers = "1426d358-7faf-470a-8652-6bf143c9ff36";
        public const string c_TelsaIVR_OutgoingCall_OrderForCallNumber = "f3180b22-d615-4caa-82b3-0a6a0bd65b38";
        public const string c_TelsaIVR_OutgoingCall_TimeBeforeOnhook = "92df95c1-4298-40e5-acef-5edc56e96233";
        public const string c_TelsaIVR_OutgoingCall_Active = "24be2e02-747f-4671-b9cc-330105ccdec6";
        public const string c_TelsaIVR_OutgoingCall_Loop = "bc3f1cc9-9fe4-40f8-ab06-8b43371ce8e3";
        public const string c_TelsaIVR_OutgoingCall_LastNumber = "08dce40b-e7bf-4cbf-a979-762b4e9ec675";


        #endregion

        #region Update
        /// <summary>
        /// This is the only key in the Update region, and the only one with the c_AltaNix_ prefix.
        /// </summary>
        public const string c_AltaNix_UpdateTimeId = "c6d80268-91ed-40cc-a82a-0761a4f7dfe6";
        #endregion
    }
}
