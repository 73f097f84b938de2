Imports System.Collections.ObjectModel
Imports Microsoft.Win32
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Diagnostics

Partial Module PDM1

    '***************************************** Global Constants and Variables *****************************************
    '   These constants and variables determine various installation, environment and user options.
    '*******************************************************************************************************************

    Public Const PassKey As Int16 = 2015 - 1896
    Public Const ProdRegLoc As String = "SOFTWARE\Belvofen\rennenia"
    Public Const OldProdRegLoc As String = "SOFTWARE\VelneVik\rennenia"
    Public Const ProdRegFormLoc As String = "SOFTWARE\Belvofen\rennenia\forms"
    Public Const ProdRegSecLoc As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components\"
    Public Const RegSecCode As String = "7A94B81E00CFB48D947502FF375109E3"

    Public SingleUserPerWkstn As Boolean    ' Determines whether only 1 user can access a configuration at a time on stand-alone systems
    Public IncludeSupply As Boolean         ' Determines whether supply-chain addon has been purchased
    Public IncludeQuikSpec As Boolean       ' Determines whether the quik-spec windows application is available
    Public MultiLanguage As Boolean         ' Determines whether the correct "resource" files for the specific language are enabled
    Public Const maxpnlen As Int16 = 31     ' This constant is the max length of a full part number allowed by the application (both internal and external).
    Public Const minpnbody As Int16 = 2     ' This constant is the min length of the body-part of a part number allowed by the application (both internal and external).
    Public Const desclen As Int16 = 60      ' This constant is the max length of a part description imported into the application.
    ''' <summary>
    ''' AntiBufferText turns every "~" into a tab, so a key built with this separator would lose it
    ''' if passed through that function.
    ''' </summary>
    Public Const ecokeysepchar As String = "~"   ' Used to separate rootpn from revision history for a key in ECO reports  (flowchart)
    Public Const allowableHYFLUXchars As String = "[A-Z0-9. ]"    ' digits/characters in EVBEFEN part numbers
    ''' <summary>
    ''' One more than maxpnlen, so a padded part number of maximum length still ends in at least one
    ''' space.
    ''' </summary>
    Public Const adjustedpnlen As Int16 = 32   ' pad short part numbers with spaces to make them this length
    Public Const tablen As Int16 = 8        ' Tab length in field format (Change to 7 for short field format, Change to 11 for long field format)
    ''' <summary>
    ''' Fits in Int16, whose limit is 32767.
    ''' </summary>
    Public Const maxqty As Int16 = 9999     '   Max. BOM component quantity per part number on a single BOM entry

    Public Const fullpnlen As Int16 = 8
    Public Const rootpnlen As Int16 = 6
    ''' <summary>
    ''' In Like syntax each bracket or # matches one character, so this pattern is eight positions
    ''' long, matching fullpnlen, e.g. "AB1234RC". The [R] position accepts only the letter R.
    ''' </summary>
    Public Const fullpnform As String = "[A-Z][A-Z]####[R][A-Z0-9]"    '  Format for full-length part numbers
    ''' <summary>
    ''' Six positions, matching rootpnlen; these are the first six positions of fullpnform.
    ''' </summary>
    Public Const rootpnform As String = "[A-Z][A-Z]####"      'Format for part number root in both internal & external formats

    Public Const USERPASSFILE As String = "PCHECK2.PSW"
    Public Const WRKSTNPASSFILE As String = "WRKSTN2.PSW"
    Public Const REROUTEINIFILE As String = "REROUTE.INI"
    '  Document Configuration
    Public Const DOCCFGFILE As String = "DOCS.CFG"
    '   Part number prefixes available for user-specified part numbers
    Public Const ASSCFGFILE As String = "ASS.CFG"
    Public Const PARTCFGFILE As String = "PN.CFG"
    Public Const ORGCFGFILE As String = "ORG.CFG"
    Public Const EMAILCFGFILE As String = "EMAIL2.CFG"
    Public Const BOMCFGFILE As String = "BOM.CFG"
    Public Const ORGLIST As String = "ORG.LST"
    Public Const REGCFGFILE As String = "REG.CFG"
    Public Const STATCFGFILE As String = "STAT2.CFG"
    Public Const SRCCDCFGFILE As String = "SRCCD.CFG"
    Public Const COMPCDCFGFILE As String = "COMPL.CFG"
    Public Const PNATTR2FILE As String = "CUSTPNATT.CFG"
    Public Const CATCFGFILE As String = "CAT.CFG"
    Public Const ECOCFGFILE As String = "ECOS.CFG"
    Public Const ECOCFG1FILE As String = "ECOS1.CFG"
    Public Const OPENECOFILE As String = "OPEN.ECO"
    Public Const CURRENTECOFILE As String = "CURRENT.ECO"
    ''' <summary>
    ''' 15000 milliseconds is 15 seconds.
    ''' </summary>
    Public Const NOTIFTIMEINTERVAL As Integer = 15000   ' in milliseconds

    ''' <summary>
    ''' These names contain a * wildcard, so they are search patterns, not file names, and need a
    ''' directory search to find the actual executable.
    ''' </summary>
    Public Const PRODCFGEXEC As String = "NVcfg*.exe"
    Public Const RMAEXEC As String = "NVtrk*.exe"
    Public Const TESTLOGEXEC As String = "NVtst*.exe"
    Public Const COMPACKEXEC As String = "NVcpk*.exe"
    Public Const QUIKSPECEXEC As String = "NVqsp*.exe"
    Public Const PROJEXEC As String = "NVprj*.exe"
    Public Const BACKLOGEXEC As String = "NVblg*.exe"
    Public Const ORDEREXEC As String = "NVord*.exe"
    Public Const PRODSKEDEXEC As String = "NVpsd*.exe"
    Public Const OLDSTARTEXEC As String = "pdmstart.exe"
    Public Const STARTEXEC As String = "pdmlynx.exe"

    ''' <summary>
    ''' Access rights are single bits. A user's rights combine with Or and are tested with And, e.g.
    ''' EDIT_DOCS Or EDIT_BOMS = 6. Each new right needs the next unused power of two (262144), and
    ''' Int32 has room up to 2^30.
    ''' </summary>
    Public Const ORDER_ENTRY As Int32 = 1
    Public Const EDIT_DOCS As Int32 = 2
    Public Const EDIT_BOMS As Int32 = 4
    Public Const EDIT_PARTS As Int32 = 8
    Public Const ADMINISTER As Int32 = 16
    Public Const VIEW_BACKLOG As Int32 = 32
    Public Const ECO_NOTIFS As Int32 = 64
    Public Const EDIT_SCHED As Int32 = 128
    Public Const ECO1_SIGNOFF As Int32 = 256
    Public Const ECO2_SIGNOFF As Int32 = 512
    Public Const ECO3_SIGNOFF As Int32 = 1024
    Public Const ECO4_SIGNOFF As Int32 = 2048
    Public Const ENG_MGR As Int32 = 4096
    Public Const EDIT_ECOS As Int32 = 8192
    Public Const RMA_INVOICES As Int32 = 16384
    Public Const LIMITED_ACCESS As Int32 = 32768
    Public Const EDIT_SUPPLY As Int32 = 65536
    Public Const EDIT_ECRS As Int32 = 131072

    Public Const maxnumbuttons As Int16 = 20   ' [New] & [Replace] etc. for each document
    Public Const numattributes As Int16 = 17    ' Number of attributes for each document
    Public Const TRK_REV_NEL As String = "A"
    Public Const TRK_REV_EL As String = "B"
    Public Const TRK_ROOT As String = "C"         '  Initially assigned rev_el
    Public Const DATASHEET As String = "D"        '  Product Data Sheet, Application Note etc. categorized with respect to an RRTPN

    Public Const PRI_APP As Int16 = 0          '  Primary application
    Public Const SEC_APP As Int16 = 1          '  Secondary application

    Public Const BUT_TYPE As Int16 = 0          '  Button Type
    Public Const DEF_LABEL As Int16 = 1          '  Default Button Label
    Public Const APP_LABEL As Int16 = 2          '  Other app Button Label
    Public Const DOC_PATH As Int16 = 3          '  Doc (app) path          (for historical data files)
    Public Const DOC_TYPE As Int16 = 4          '  Doc (app) type
    Public Const DOC_EXT1 As Int16 = 5          '  Doc extension (main)
    Public Const DOC_EXT2 As Int16 = 6          '  Doc extension (bkup)
    Public Const DOC_EXT3 As Int16 = 7          '  Doc extension (phys)
    Public Const DOC_EXEC As Int16 = 8          '  Execution name
    Public Const DOC_VIEW As Int16 = 9          '  Viewing executable
    Public Const DOC_NEW As Int16 = 10         '  File for "New" operation
    Public Const COPY_EXEC As Int16 = 11         '  For uploading files (OTS)
    ''' <summary>
    ''' No constant names index 12; the named indices run 0 to 11 and 13 to 19.
    ''' </summary>
    Public Const ALWAYS_EDIT As Int16 = 13         '  For status, BOM, docs always edit the file, never view
    Public Const NE_EXCLUDE As Int16 = 14         '  Number of editors restricted based on vw_doc (or NO)
    Public Const VIEW_ONLY As Int16 = 15         '  Document should be for viewing only (not modifying)
    Public Const ALWAYS_VIEW As Int16 = 16         '  Always view file, never edit (Orders,Schedules)
    Public Const VIEW_ATTRIB As Int16 = 17         '  Document Should Only Be Used For Viewing Attributes (Programs, Lead Screens, Spec Sheets)
    Public Const DOC_PKG_EXCL As Int16 = 18        '  Exclude the Document Location from the App Data Package (Parts Files, Configs, Tracking, etc)
    Public Const DOC_BY_REF As Int16 = 19          ' Document submittals are identified by reference UID only by max reference number per config (for Docs Only)

    ''' <summary>
    ''' Upper bounds are inclusive, so the dimensions hold 22, 3 and 22 entries. The attribute
    ''' indices BUT_TYPE to DOC_BY_REF (0 to 19) fit in the last one.
    ''' </summary>
    Public doc(21, 2, 21) As String
    ''' <summary>
    ''' Each element starts as Nothing, so an ArrayList has to be created in a slot before items are
    ''' added to it.
    ''' </summary>
    Public docbyref(21, 2) As System.Collections.ArrayList
    Public byrefpathfile(21, 2) As String
    Public Const PROGRAMROOTNAME As String = "RENNENIA"
    Public Const PARTSPRFXFILE As String = "rennenia.PRF"
    Public Const NVPDMHISTORYFILE As String = "rennenia.hst"
    Public Const LogFile As String = "log"
    Public Const XferFile As String = "xfr"
    Public Const ECRlogFile As String = "ecr"
    Public Const UserLogFile As String = "usr"
    Public Const ImpExpLockFile As String = "pdmlock.dat"

    '*******************************************************************************************************
    ' Explicitly Excluded Reference Document Extensions (Determine LIMITED ACCESS USERS)
    '  Not included in ConfigReports, ECO Reports, or Backups
    '*******************************************************************************************************
    Public Const HiLiteFile As String = "HILITE.DAT"

    ''' <summary>
    ''' Relative path. Windows paths ignore case, so this points into the same folder as
    ''' UpgradePath.
    ''' </summary>
    Public Const NewUpgrade As String = "tracking\upgrades\newupgrade.txt"

    '*******************************************************************************************************
    '  These files are referenced for documentation only (Thus would normally be browsed to directly)
    '*******************************************************************************************************
    Public Const RevHistoryFile As String = "revhist.txt"       ' Software & Procedure Revision History
    Public Const AdminHelpFile As String = "nvpdmhlp.htm"       ' Admin help file
    Public Const UserHelpFile As String = "nvpdmhlpusr.htm"       ' User help file
    Public Const ECORefFile As String = "curref.dat"           ' Next Assignable Internal RENNENIA ECO Refr#
    Public Const UpgradeFile As String = "filecvt1.dat"         ' Test file to know when upgrade to new file formats is required.
    Public Const DocInUseFile As String = "docinuse.dat"   ' file to store document in use data during dropped connection
    Public Const DBlistFile As String = "dblist.dat"

    Public Const MINBOMLINELEN As Int16 = 50      ' 50 spaces min for length of a line in MRP download for BOM
    Public Const MINJOBLINELEN As Int16 = 44      ' 44 spaces min for length of a line in MRP download of Job Structure

    '   Registry locations
    Public Const HKCU As String = "HKEY_CURRENT_USER\"
    ''' <summary>
    ''' HKCU and HKLM end in a backslash, so joined with a key such as ProdRegLoc they give a full
    ''' key name, "HKEY_CURRENT_USER\SOFTWARE\...", the form Registry.GetValue and SetValue take.
    ''' </summary>
    Public Const HKLM As String = "HKEY_LOCAL_MACHINE\"

    ' Other constants
    Public Const TRANSPARENT As Int16 = 0
    Public Const OPAQUE As Int16 = 1

    '   Open File Modes
    Public Const OFN_READONLY As Integer = 1

    Public Const CDERR_CANCEL As Int16 = 32755   '  from common enumeration codes

    ' Color Codes for Predefined Colors
    Public Const NONE As Int16 = 0
    Public Const LEFT_TO_RIGHT As Int16 = 1
    Public Const RIGHT_TO_LEFT As Int16 = 2
    ''' <summary>
    ''' Colours are OLE/Win32 values with red in the low byte and blue in the high byte, so
    ''' &amp;H80FF is red FF, green 80, blue 00. ColorTranslator.FromOle reads them in this order;
    ''' Color.FromArgb would swap red and blue.
    ''' </summary>
    Public Const RED As Integer = &HFF
    Public Const GREEN As Integer = &H8000
    Public Const BLUE As Integer = &H800000
    Public Const LIGHTBLUE As Integer = &HFF8080
    Public Const DARKORANGE As Integer = &H40C0
    Public Const ORANGE As Integer = &H80FF
    Public Const YELLOW As Integer = &HC0C0
    Public Const GRAY As Integer = &H808080
    Public Const LIGHTGRAY As Integer = &HC0C0C0

    '   Color Codes for attributes of the document submitted on the order
    Public Const ABUTTON As Integer = &H80
    ''' <summary>
    ''' Same byte order as the colours above: ABUTTON &amp;H80 is dark red and BBUTTON &amp;H800000
    ''' is dark blue.
    ''' </summary>
    Public Const BBUTTON As Integer = &H800000
    Public Const CBUTTON As Integer = &H0
    Public Const ABUTTONLIGHT As Integer = &HC0C0FF
    Public Const BBUTTONLIGHT As Integer = &HFFC0C0
    Public Const CBUTTONLIGHT As Integer = &HC0C0C0
    Public Const BUTTONDN As Integer = &HA8FFE2

    ' ECO status
    Public Const NO As Short = 0
    Public Const DESIGNCHANGE As Short = 1
    Public Const PNSUB As Short = 7
    Public statlist(20) As String     ' Status labels   (can be modified by user)
    Public statcolor(20) As String     ' Statuses with associated syntax colors in text (can be modified by user)
    Public SrcCodeList(20) As String
    Public CompCodeList(20) As String
    Public PriorityClass(7) As String
    Public EffectOfChange(7) As String

    Public Const WFLNEW As Boolean = False
    Public Const WFLAPP As Boolean = True

    '   Message box options and results
    Public Const MB_YESNO As Short = 4
    ''' <summary>
    ''' These match the Win32 MessageBox values. Style flags combine with Or (MB_YESNO Or
    ''' MB_ICONQUESTION = 36), and the result compares with IDYES or IDNO.
    ''' </summary>
    Public Const IDYES As Short = 6
    Public Const IDNO As Short = 7
    Public Const NOHOLD As Boolean = False
    Public Const MB_ICONQUESTION As Short = 32
    Public Const MB_ICONEXCLAMATION As Short = 48

    '   Data folders
    Public Const WatchPath As String = "parts\watches\"
    Public Const ConfigPath As String = "CONFIG\"
    Public Const PasswordPath As String = "CONFIG\"
    Public Const HelpPath As String = "CONFIG\NVCURRENT\help\"
    Public Const ConfigHistoryPath As String = "CONFIG\NVHISTORY\"
    Public Const LogPath As String = "CONFIG\logs\"
    Public Const LoginPath As String = "CONFIG\logins\"
    Public Const TrialDataPath As String = "PDMTRIALDATA\"
    Public Const ECRPath As String = "ECR\"
    Public Const OrderPath As String = "Orders\"
    Public Const OrderHistoryPath As String = "Orders\HISTORY\"
    Public Const ProdConfigPath As String = "Prodcfgs\"
    Public Const ShiplogPath As String = "Shiplog\"
    Public Const SchedulePath As String = "Prodsked\"
    Public Const ScheduleHistoryPath As String = "Prodsked\HISTORY\"
    Public Const TrackPath As String = "Tracking\"
    Public Const UpgradePath As String = "Tracking\Upgrades\"
    Public Const FailAnalPath As String = "Tracking\FA\"
    Public Const SupplyDocPath As String = "Suppliers\Docs\"
    Public Const PNSupplyDocPath As String = "parts\Supply\Docs\"
    Public Const PNCustAttribPath As String = "parts\Custom\"
    Public Const PNDatasheetPath As String = "parts\Datasheets\"

    '   Data file extensions
    Public Const AssignPattern As String = ".DAT"
    ''' <summary>
    ''' Extensions include the leading dot. Several types share .DAT, and part notes and old
    ''' notifications both use .NOT, so the folder, not the extension, tells these files apart.
    ''' </summary>
    Public Const CompliancePattern As String = ".DAT"
    Public Const ECRPattern As String = ".DAT"
    Public Const CategoryPattern As String = ".TXT"
    Public Const GeneralTextPattern As String = ".TXT"
    Public Const LogPattern As String = ".DAT"
    Public Const OldNotifPattern As String = ".NOT"
    Public Const NotifPattern As String = ".DAT"
    Public Const OrderPattern As String = ".ORD"
    Public Const PartGuidePattern As String = ".GDE"
    Public Const PartNotePattern As String = ".NOT"
    Public Const PartsPattern As String = ".DAT"
    Public Const ProjectPattern As String = ".DOC"
    Public Const SchedulePattern As String = ".DAT"
    Public Const StatusPattern As String = ".DAT"
    Public Const UpgradePattern As String = ".TXT"
    Public Const WatchPattern As String = ".WCH"
    Public Const LoginPattern As String = ".DAT"
    Public Const SupplyPattern As String = ".DAT"
    Public Const PNCustAttribPattern As String = ".DAT"

    ''' <summary>
    ''' Bounds are inclusive, so these arrays hold indices 0 to 20.
    ''' </summary>
    Public ecodoc(20) As Boolean
    Public docexists(20) As Boolean
    Public doccaption(20) As String
    Public docisfolder(20) As Boolean
    Public docfilepath(20) As String

    Public CR As String = Chr(13)                 ' These are special character constants
    Public LF As String = Chr(10)
    Public TB As String = Chr(9)
    Public BS As String = Chr(8)
    Public QT As String = Chr(34)
    ''' <summary>
    ''' Module fields initialise in declaration order, so CR and LF must stay above this line. CRLF
    ''' and Enewline are computed once. They do not follow later assignments to CR or LF, which are
    ''' variables, not constants.
    ''' </summary>
    Public CRLF As String = CR & LF
    Public Enewline As String = CRLF & "<br />"     ' Use this instead of Vbcrlf for paragraph returns in email

    ' *****************************************************************************************************************************************
    ' Public variables whose scope is the entire project \ These represent macros which significantly influences RENNENIA behavior in each instance
    ' *****************************************************************************************************************************************
    Public VersionText As String
    Public OKtoResize As Boolean
    Public isElevated As Boolean
    Public dontloadforms As Boolean
    Public ECRarchive As String    ' name of the archive file for ECR attacments
    Public SuccessSound As String
    Public ErrorSound As String
    Public RevHistory As String
    Public newdocext As Int16          ' # of possible "extension" values
    Public NotifSortVal As String      ' zz's or aa's are padded to divide into Asc ranges

    ' Process launched for the current document
    Public curprocess As System.Diagnostics.Process
    Public curprockey As String
    Public curprocindex As Integer
    Public curprocapp As Integer
    Public curprocmode As Boolean
    Public curprocexe As String
    Public curprocid As Integer

    ' Settings information 
    Public CompAdmin As String
    Public EngGuideline As String  ' Name of Controlling Engineering Guidelines
    Public EngGuideline2 As String  ' Secondary Guidelines
    Public LastExportPath As String
    Public LastImportPath As String
    Public IntlDateFormat As String   '  (this property is read at start-up & defaults to USA version)
    Public compusername As String
    Public Loginpic As String
    Public LoginpicDefault As Image    '   Loaded at Startup
    Public PDMpic As String
    Public PDMpic2 As String
    Public SetLanguage As String
    Public Ref1ButtonTitle As String
    Public Ref2ButtonTitle As String
    Public CmpnyECOrefname As String
    Public AllowAllPNExports As Boolean
    Public CalledfromECOxfer As Boolean
    Public expandaction As Boolean
    Public UpdateRegFlag As Boolean
    Public TreeView1flag As Boolean
    Public treeinitflag As Boolean

    ' Email settings
    Public EmailServer As String
    Public EmailPort As Integer
    Public EmailSSL As Boolean
    Public EmailUser As String
    Public EmailPass As String

    Public NewECOinProgress As Boolean
    Public CurrentImportKey As String
    Public CurrentProdTree As String
    Public AllowManrev As Boolean
    Public AllowAllPMgr As Boolean
    Public AllowAllBMgr As Boolean
    Public AllowAllBOMExports As Boolean
    Public AlwaysOpenWithExcel As Boolean
    Public ChkDupRefs As Boolean
    Public ChkRefCount As Boolean
    Public AlwaysSortBOM As Boolean
    Public frmAssPN As String
    Public AutoAssign As Boolean
    Public ShowTreeStatColors As Boolean
    Public AssWindowFunction As String
    Public launchbomcaption As String

    'CONFIGURATION STATUS OPTIONS
    Public ShowTrivialECO As Boolean
    Public ShowObsoleteECO As Boolean
    Public ShowActiveECO As Boolean
    Public ShowInactiveECO As Boolean
    Public DefaultStatus As String

    'only used in new AppData packeages for the moment

    'Assignment ID Field Definitions loaded from cfg on startup
    Public topprefix As String
    Public assyprefix As String
    Public hardwareprefix As String
    Public metalprefix As String

    'ECO status options Approvals from REG.CFG
    Public ECOSecAuthReq As Int16
    Public ECOAutoGenRefs As Int16
    Public ECOShowLatest As Int16
    Public ECOReqImpDate As Int16
    Public currentECR As String
    Public ECOaprv1req As Int16
    Public ECOaprv2req As Int16
    Public ECOaprv3req As Int16
    Public ECOaprv4req As Int16
    Public ECOaprv5req As Int16
    Public currentstatus As String
    Public currentstatby As String
    Public currentsourcecode As String
    Public currentuom As String
    Public currentlyapproved As Boolean
    Public currentaprvlfile As String
    Public currentapproval As Int32
    Public CurrentAprGrp As String
    Public CurrentAprCode As String
    Public currentapprover As String
    Public setconfigframe As Int32

    Public editable As Boolean     ' true is the process is approved ie. they can edit the file

    'BUTTON STATUS
    Public numbuttons As Int32   ' # of doc "replace" buttons available
    Public SourceDoc As String
    Public SourceIndex As Int16    ' should the project be followed
    Public ChangeShipDates As Boolean

    'PART ENTRY FIELDS
    Public ReadyToEnterItem As Boolean
    Public ScheduleLockout As Boolean
    Public CommandMsg As String     ' Used to send a command or DDE message to other Applications   

    ' Software Load & Serial Numbers
    ' ------------------------------
    Public SourceDrive As String     ' Source drive for loading application software
    Public previouscurrentkey As String   ' for going back from new eco within pdmtree sub

    ' WHAT KIND OF DOCUMENT FILES ARE AVAILABLE
    Public newdocinstat As String      ' default incoming document status
    Public newdocoutstat As String
    Public newdocfilepath As String  ' Point to path for this doc type
    Public newdocindex As Int32             ' temp holding spot for doc pointer
    Public newdocappid As Int32

    ' Screen properties
    '
    '
    '
    '
    '
    '
    '
    '
    '   

    '
    '
    '
    ' 
    '
    '

    '   Miscellaneous configuration commands/parameters:  INTPN
    Public currentorgnodeparent As String      ' parent node within the "ALLOrganizations" tree
    Public currentnodetext As String
    Public currentnodekey As String
    Public currentnodeparent As String
    Public OpenMainBom As String
    Public OpenMainKey As String
    Public OpenBOMKey As String
    Public OpenBomDescription As String
    Public OpenMainDescription As String
    Public CurrentOrg As String
    Public CurrentPartKey As String
    Public CurrentBOMKey As String
    Public CurrentBOMDesc As String
    Public CurrentPartDescription As String
    Public WatchKey As String
    Public WhereKey As String       '   Holds Bom component key for where-used form (Form31)
    Public WhereKey2 As String       '   Holds Bom component key for where-used form (Form31)
    Public WhereQty As Int32       '   Holds Bom component qty for where-used form (Form31)
    Public OldNetDrive As String
    Public LocalDrive As String

    Public AutotestFile As String
    Public AutotestFileDesc As String
    Public ConfigFile As String
    Public ConfigfileDesc As String
    Public NewRMAFlag As Boolean
    Public RMAIndex As Int16        '  Indexes RMA for AddRMA Routine. 
    Public TrackDB As String
    Public RMASearch As String
    Public RMAAction As String
    Public NewUnitSearch As String
    Public NoLink As Boolean

    ' Automatic Software Program Version Upgrades
    Public copysoftware As String       ' Stores the name of the file or software to be stored
    Public copysoftpath As String       ' Stores the path for the file to be upgraded

    ' Tree Searching Helper variables
    '---------------------------------

    ' Directory Browsing Buffer
    Public DirBrowsePath As String

    '   ECO Collection Parameters
    Public NewECO As Boolean
    Public ECOType As Int16
    Public RootECO As String   '  Filename of the entry that reserved this Ref number
    Public ECOeditMode As Boolean
    ' Eco AutoSave fields and tempoary form data
    Public NewDescription As String
    Public NewDisposition As String
    Public EditBOM As String  ' holds the bom name if user wants to edit BOM for the currentECO
    Public UserFullName As String
    Public UserDept As String
    Public UserEmail As String
    Public ECOApprover As String  '  Holds value of which approval, 1,2,3,4 or 5
    Public ShowFinalAssy As Int16

    '****************************************************************************************
    '  Program Specific Reports
    '****************************************************************************************
    Public tempkey As String   ' Part number used to generate reports
    Public TempDesc As String

    ' Mouse position and MPL state
    Public CurMouseX As Single
    Public CurMouseY As Single

    ' Data Transfer from Form to Form
    Public ViewOnlyMidText As String
    Public ViewOnlyMidColor As Int32   '  Color for ViewOnly Mid Message not explicit in a text string

    Public BOMOpen As Int16  ' this lets macros know a bom is open to edit

    Public tooltipindex As Int32

    Public targetextension As String  '  Used by frmParts;  "NewSearch" & used to set "Casing"
    Public buttonlit As Boolean   ' handled via callback routine when color was modified at form LOAD

    ' Copies all items of a list box into a combo box
    Public Sub CopyListtoCombo(ByRef inlist As ListBox, ByRef incmb As ComboBox)
        ' The combo box is cleared first, so its items are replaced, not appended. With On Error
        ' Resume Next, a failure leaves it empty or part-filled without notice.
        On Error Resume Next
        incmb.Items.Clear()
        Dim i As Integer
        For i = 0 To inlist.Items.Count - 1
            incmb.Items.Add(inlist.Items(i))
        Next
    End Sub

    ' Writes a standard report heading into a list box
    Public Sub AddReportHeading(ByRef title As String, ByRef outlist As ListBox, ByRef datalist As String, ByRef bldqty As Integer)
        ' The list is cleared first and always gets seven lines: title, company, date, time, build
        ' quantity or a blank, datalist and a blank. Report data added after it therefore always
        ' starts at index 7.
        On Error Resume Next
        outlist.Items.Clear()
        outlist.Items.Add(title)
        outlist.Items.Add(CmpnyNm)
        ' Today and TimeOfDay are turned into text with the current culture's date and time
        ' settings.
        outlist.Items.Add("Date: " & Today)
        outlist.Items.Add("Time: " & TimeOfDay)
        If bldqty > 0 Then
            ' Str puts a leading space before a non-negative number, which Trim removes, so 25
            ' gives "Build Qty: 25". A zero or negative quantity shows a blank line instead.
            outlist.Items.Add("Build Qty: " & Trim(Str(bldqty)))
        Else
            outlist.Items.Add(" ")
        End If
        outlist.Items.Add(datalist)
        outlist.Items.Add(" ")
    End Sub

    ' Writes a standard report heading and tab-separated column titles into an Excel worksheet
    Public Sub AddExcelReportHeading(ByRef title As String, ByRef coltitles As String, ByRef bldqty As Integer, ws As Object)
        ' ws is late-bound, so member calls on it are resolved at run time. With On Error Resume
        ' Next, a wrong object or a failing cell write is skipped without notice. Rows 1 to 5 hold
        ' the heading and row 6 the column titles.
        On Error Resume Next
        Dim col As Integer
        Dim remaining As String = coltitles
        ws.Range("A1").Value = title
        ws.Range("A2").Value = CmpnyNm
        ws.Range("A3").Value = "Date: " & Today
        ws.Range("A4").Value = "Time: " & TimeOfDay
        If bldqty > 0 Then
            ' If bldqty is zero or less, A5 is left as it was, unlike AddReportHeading, which
            ' writes a blank line.
            ws.Range("A5").Value = "Build Qty: " & Trim(Str(bldqty))
        End If
        col = 0
        ' The loop ends only once remaining is empty, so an empty coltitles writes no titles. The
        ' last title, with no tab after it, is written whole by the Else branch.
        Do While remaining <> ""
            If InStr(remaining, TB) > 0 Then
                ' Chr(col + 65) gives the column letter, A for col 0 and C for col 2, so only the
                ' first 26 titles map to columns A to Z.
                ws.Range(Chr(col + 65) & "6").Value = GetLeftOf(remaining, TB)
            Else
                ws.Range(Chr(col + 65) & "6").Value = remaining
            End If
            remaining = GetRightOf(remaining, TB)
            col = col + 1
        Loop
    End Sub

    ' Shows a message in the view-only alert window
    Public Sub AlertMode(ByRef intext As String, ByRef incolor As Integer)
        ' The values go into globals before ShowDialog, which blocks until the window closes. Code
        ' reading ViewOnlyMidText or ViewOnlyMidColor while the window is open sees this message.
        ' My.Forms reuses one default instance of frmViewOnlyMid.
        On Error Resume Next
        ViewOnlyMidText = intext
        ViewOnlyMidColor = incolor
        My.Forms.frmViewOnlyMid.ShowDialog()
        ' Runs only after the dialog has closed and processes pending window messages.
        Application.DoEvents()
    End Sub

    ' Restores line breaks ("||") and tabs ("~") in stored text
    Public Function AntiBufferText(ByRef intext As String) As String
        ' intext is ByRef, so the caller's own variable is rewritten with the converted text as
        ' well as returned. Empty input returns an empty string, and a single character is
        ' converted like any other, so a lone "~" gives a tab.
        On Error Resume Next
        AntiBufferText = ""
        If Len(intext) > 0 Then
            Dim i As Integer
            For i = 1 To Len(intext)
                ' Both replacements keep the length unchanged, since "||" becomes the
                ' two-character vbCrLf and "~" becomes the single vbTab. The loop bound, read from
                ' Len once at the start, therefore stays correct. Example: "a||b~c" becomes "a",
                ' CR, LF, "b", Tab, "c", still six characters.
                If Mid(intext, i, 2) = "||" Then
                    intext = Left(intext, i - 1) & vbCrLf & Mid(intext, i + 2, Len(intext) - i - 1)
                ElseIf Mid(intext, i, 1) = "~" Then
                    intext = Left(intext, i - 1) & vbTab & Mid(intext, i + 1, Len(intext) - i)
                End If
            Next
            AntiBufferText = intext
        End If
    End Function

End Module
