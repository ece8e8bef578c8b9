' Declares the fields of the main MDI window's partial class: its menu items, toolbar buttons,
' status strip, timer and tooltip, plus references to the pop-up and child forms it opens. Every
' Imports line names a form class rather than a namespace, so that class's shared members and
' nested types can be used here without qualification. Controls are Friend WithEvents fields, so
' the other part of this partial class can attach handlers with Handles clauses, and other code in
' the same assembly can reach them. The remaining fields are plain form references and counters,
' all Nothing or zero until that other code assigns them.
Imports CydeLin.frmCompanyPerson
Imports LandaLio.frmCityTelCd
Imports QuateZo.frmPersonnelInternalTel
Imports JalvoBex.frmJobTitle
Imports JalvoBex.frmInventory
Imports ObreNo.frmMeeting
Imports SelsaVel.frmIMSSystemOptions
Imports Norvivex3RepQuarantine.frmRepQuarantine
Imports DrameVik.frmBugs
Imports VelnoLor.frmWork
Imports ObsaRia.frmDebug
Imports MelbeRa.frmRepMeeting
Imports ObsaRex.frmProduct
Imports QuaraLor.frmRepPersonnelState
Imports PelsaRio.frmRepEmployment
Imports LanriTro.frmBuildingDef
Imports DorleLor.frmRepPersonnelStrap
Imports ElvaLio.frmRepVersion
Imports MelmeTec.frmRepFinanceContrast
Imports CyriTec.frmDBMange
Imports ZenleVan.frmUserList
Imports ObmeTro.frmChangePass
Imports EvlaNix.frmPersonnelStrap
Imports Norvivex3Report.frmReport
Imports Norvivex3ProjectManager.frmProject
Imports FenteNex.frmCartable
Imports Norvivex3Calendar.frmCalendar
Imports NordaVex.frmInventoryDoc
Imports ZalreVan.frmUnitSellFactor
Imports Norvivex3PayerNonPayer.frmCompanyUnit
Imports DaldeVo.frmInventoryByingBeing
Imports MineVio.frmWebsiteUpdate
Imports VeldaNo.frmRepFinance1
Imports ElviZa.frmRepFinance
Imports TelteZo.frmDynamicComments
Imports GarveRen.frmStroeIOTypes
Imports Norvivex3PriceListPrinter.frmPriceListPrinter
Imports GarsaLia.frmNorvivexFrameWork
Imports NorvivexPalizClock.frmPalizClockSetting
Imports BribeVo.frmStoreNorvivexFrameConfig
Imports TalleTor.frmSerialNumber
Imports ZalreVanReport.frmFactorReport
Imports DalvaZa.frmFinanceReport
Imports NorvivexLogIn.frmLogIn
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mdiMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A disposable container for components; anything added to it is disposed along with it, so
    ''' components placed here need no separate cleanup.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' With WithEvents, assigning a new object to one of these fields detaches the Handles-bound
    ''' handlers from the old object and attaches them to the new one, so reassigning a control
    ''' keeps its handlers wired.
    ''' </summary>
    Friend WithEvents toolOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEmployment As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnReport As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch these controls
    ''' directly without marshalling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnCompanyPerson As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolCity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolCJobGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolPJobTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSystem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolEmploy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolRepCompanyPerson As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolRepWork As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolRepPersonnelStrap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tolRepComponent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActiveFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SysNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnProduct As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolInventory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolCompanyUnit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnChangePassword As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUser As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBylawView As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnError As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDebug As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A combo box hosted in a tool strip, unlike the button and menu item fields around it; its
    ''' selection events reach handlers the same WithEvents way.
    ''' </summary>
    Friend WithEvents toolSCript As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnPersonnelStrap As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnWork As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSoundMsg As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolChangePassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolByLaw As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These identifiers use non-Latin letters, which Visual Basic allows; any Handles clause or
    ''' code that refers to them must spell them exactly the same way.
    ''' </summary>
    Friend WithEvents گزارش3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents تعریفتوضیحاتفاکتورهاToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents انواعاسنادانبارToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolPriceListPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NorvivexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NorvivexProjectManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NorvivexFrameWorkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolClockSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NorvivexPalizClockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNorvivexStore As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReportSerialNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportFactorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportFinancialDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The last control field; every field above it holds Nothing until the control is created and
    ''' assigned.
    ''' </summary>
    Friend WithEvents supportreportVIPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Member varibales"

    'Event Handler
    Public Event m_evtShowContactRecords As m_evtShowContactRecordsEventHandler

    'Forms
    Private m_frmAlarm As frmAlarm
    ''' <summary>
    ''' Form references are Nothing until first assigned, so code that shows one of these forms must
    ''' create it first and check for Nothing.
    ''' </summary>
    Private m_frmAbout As frmAbout
    Private m_frmMsg As frmMsg
    Private m_frmIcon As frmIcon

    ''' <summary>
    ''' Dim at class level declares a Private field; as an Integer it starts at 0 until it is
    ''' assigned.
    ''' </summary>
    Dim iID As Integer
    ''' <summary>
    ''' Declared only, with no New, so this holds Nothing until it is assigned; calling through it
    ''' before then raises a NullReferenceException.
    ''' </summary>
    Dim General As DalteZa.clsGenaral

#End Region

    ''' <summary>
    ''' Starts at 0, since Integer fields default to zero; being a plain Integer, unchecked growth
    ''' past Integer.MaxValue raises an OverflowException in Visual Basic, which checks integer
    ''' arithmetic by default.
    ''' </summary>
    Private m_ChildFormNumber As Integer


#Region "Reports"
    ''' <summary>
    ''' Fully qualified even though the matching Imports exists. Being WithEvents, this form's
    ''' events can be handled in this class through Handles clauses, and the handlers follow
    ''' whichever instance is assigned here.
    ''' </summary>
    Friend WithEvents m_frmCompanyPerson As CydeLin.frmCompanyPerson


#End Region

End Class
