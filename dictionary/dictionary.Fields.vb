' Declares the shared state of the dictionary form, which inherits Forms.FormTest: layout and
' tab-index constants, fixed file and process names, working flags and saved sizes, and the
' designer's WithEvents references to its menus, context menus, buttons, tables and tabs. The file
' contains only declarations. The WithEvents keyword is what lets any method of this partial class
' attach itself to one of these controls' events through a Handles clause. Every non-constant
' field starts at its type's default value until code assigns it.
Imports System.Security.Permissions
Imports System.Threading
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Media
Imports devX
Imports DirectoryServerConnector
Imports TortaBex
Imports Rtf
Imports System.Xml.Serialization


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dictionary
    Inherits Forms.FormTest

    Private Const SPACE_RIGHT As Integer = 20
    ''' <summary>
    ''' The height of the all-words row (ROW_IDX_ALLWORDS) in the minimized form, whose own height
    ''' is H_MINIMIZED (130).
    ''' </summary>
    Private Const H_MINIMIZED_ALLWORDS As Integer = 75
    ''' <summary>
    ''' W_MINIMIZED and W_DEFAULT are both 340, so the minimized width equals the default width;
    ''' changing one does not change the other.
    ''' </summary>
    Private Const W_MINIMIZED As Integer = 340

    ''' <summary>
    ''' Friend, unlike the other constants here, so code elsewhere in the same assembly can read the
    ''' default width.
    ''' </summary>
    Friend Const W_DEFAULT As Integer = 340

    ''' <summary>
    ''' The three row indices are 0, 2 and 4, skipping 1 and 3, so they cannot be computed by
    ''' counting upward from ROW_IDX_DICT.
    ''' </summary>
    Private Const ROW_IDX_DICT As Integer = 0
    Private Const ROW_IDX_ALLWORDS As Integer = 2
    Private Const ROW_IDX_SELECTEDWORDS As Integer = 4

    ''' <summary>
    ''' As a Const, any test of this flag is decided at build time, and a new value needs a rebuild.
    ''' </summary>
    Private Const SAVE_AND_PRINT_IN_EVAL_AVAILABLE As Boolean = True

    ''' <summary>
    ''' The three tab indices run 0 to 2 without gaps, and the form declares three TabPage fields
    ''' further down.
    ''' </summary>
    Private Const TAB_INDEX_MAIN As Integer = 0
    Private Const TAB_INDEX_MyTALLEVO As Integer = 1
    Private Const TAB_INDEX_SEARCH As Integer = 2
    ''' <summary>
    ''' A single space character, not an empty string.
    ''' </summary>
    Private Const SEARCH_IGNORE_STRING As String = " "

    Private wOld As TortaBex.Word

    Private re As Integer
    Private ge As Integer
    Private b As Integer


    ''' <summary>
    ''' These four names carry no directory part.
    ''' </summary>
    Private Const READINPUTFILENAME As String = "read_input.txt"
    Private Const READOUTFILENAME As String = "read_output.wav"
    Private Const PROCESSREADAPPLICATION As String = "process.exe"
    Private Const ENDREADAPPLICATION As String = "exitsalika.exe"
    Private Const CHARACTER_NAME As String = "Merlin"


    ''' <summary>
    ''' As a DateTime field, this holds DateTime.MinValue until it is assigned.
    ''' </summary>
    Private startTime As DateTime

    Private wTakenOld As TortaBex.Word
    ''' <summary>
    ''' Like every Boolean field in this class, this starts as False.
    ''' </summary>
    Private fastReadWord As Boolean


    Private translationType As DirectoryServerConnector.Config.TranslationTypes

    Private Const USE_MS_WORD_FORMAT As Boolean = False


    Private readApplIsRunning As Boolean

    Private checkEndOfPageSelectedWords As Boolean
    Private translationWorking As Boolean
    Private sound As Boolean

    ''' <summary>
    ''' Starts at 0, as an Integer field does before any assignment.
    ''' </summary>
    Private lastRowHeigthSelectedWords As Integer
    ''' <summary>
    ''' Size is a structure, so both fields start as a 0 by 0 size rather than Nothing.
    ''' </summary>
    Private oldMinimumSize As Size
    Private oldSize As Size

    ''' <summary>
    ''' At class level Dim declares Private fields. readApplicationStart is a delegate and
    ''' readApplicationStartDone an AsyncCallback, the pair used for an asynchronous start.
    ''' </summary>
    Dim readApplicationStart As ReadApplicationStartDelegate


    ''' <summary>
    ''' A String field starts as Nothing, not as an empty string, so code that reads it before any
    ''' assignment gets Nothing.
    ''' </summary>
    Private ddInputNewTextFound As String
    Private checkInputRunning As Boolean

    ''' <summary>
    ''' Fixed at 20; the name marks it as a default value.
    ''' </summary>
    Private Const setInputLanguageSleep_DEFAULT As Integer = 20

    'Wird vom Windows Form-Designer benötigt.

    Private WithEvents stbMain As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' Assigning a new control to a WithEvents field detaches Handles-bound methods from the old
    ''' control and attaches them to the new one.
    ''' </summary>
    Private WithEvents menMain As System.Windows.Forms.MenuStrip
    Private WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' This input field is a TextFieldExt.txtExt rather than a standard TextBox, so its members and
    ''' events are those of that type.
    ''' </summary>
    Private WithEvents ddInput As TextFieldExt.txtExt
    Private WithEvents stp1 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents stp2 As System.Windows.Forms.ToolStripStatusLabel

    Private WithEvents btnSelect As Button
    Private WithEvents imgList As System.Windows.Forms.ImageList

    Private WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileDictionary As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileDictionary_DE_TH As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileDictionary_TH_DE As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuFileExit As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents menuEdit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuEditCut As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuEditDelete As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuEditSelectAll As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents menuTools As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuToolsOptions As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuToolsSound As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents menuHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpContextHelp As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents hpMain As System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' Each ContextMenuStrip here is followed by the ToolStripMenuItem fields declared next to it,
    ''' up to the next menu or control group.
    ''' </summary>
    Private WithEvents rtbAllWordsContextMenu As System.Windows.Forms.ContextMenuStrip
    Private WithEvents ctxTake As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents rtbSelectedWordsContextMenu As System.Windows.Forms.ContextMenuStrip
    Private WithEvents ctxCopy As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ctxDelete As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ctxDeleteAll As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ctxRead As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents ctxSaveAs As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents ctxPrint As System.Windows.Forms.ToolStripMenuItem


    Private WithEvents toolTips As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' A SaveFileDialog stays held by this field between uses, so settings such as its last file
    ''' name can carry over from one showing to the next.
    ''' </summary>
    Private WithEvents sfdSelectedWords As System.Windows.Forms.SaveFileDialog

    Private WithEvents btnTranslate As Button
    Private WithEvents btnRead As System.Windows.Forms.Button
    Private WithEvents btnSave As System.Windows.Forms.Button
    Private WithEvents btnPrint As System.Windows.Forms.Button

    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents TableLayoutPanel2 As TableLayoutPanel
    Private WithEvents Panel1 As Panel
    Private WithEvents tabAllWords As TabControl
    Private WithEvents tbPageAllWords As TabPage
    Private WithEvents tbPageSearch As TabPage


    Private WithEvents menuHelpUpgrade As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The field has the same name as its type, which is why the type is written fully qualified
    ''' here.
    ''' </summary>
    Private WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Private WithEvents NotifyIconUpdateContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Private WithEvents NotifyIconContextMenu_Update As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents tbPageMyTalleVo As System.Windows.Forms.TabPage
    Private WithEvents rtbMyTalleVoContextMenu As System.Windows.Forms.ContextMenuStrip
    Private WithEvents ctxMyTalleVoDelete As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ctxMyTalleVoNew As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents btnEditMyTalleVo As System.Windows.Forms.Button
    Private WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents ctxMyTalleVoRecalc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents btnTest As System.Windows.Forms.Button
    Private WithEvents TableLayoutTranslationDirection As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnSelectedDictionary As System.Windows.Forms.Button
    Private WithEvents btnNotSelectedDictionary As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the form's UI thread, so its handlers can touch
    ''' controls directly.
    ''' </summary>
    Private WithEvents timDiv As System.Windows.Forms.Timer
    ''' <summary>
    ''' Declared with ET_Learning.MenuButton, a type outside System.Windows.Forms.
    ''' </summary>
    Private WithEvents btnMenu As ET_Learning.MenuButton
    Private WithEvents tblInputField As System.Windows.Forms.TableLayoutPanel
    Private WithEvents pnlLanguages As System.Windows.Forms.Panel
    Private WithEvents rbLanguagesTh As System.Windows.Forms.RadioButton
    Private WithEvents rbLanguagesLs As System.Windows.Forms.RadioButton
    Private WithEvents rbLanguagesDe As System.Windows.Forms.RadioButton
    Private WithEvents ctxMyTalleVoEdit As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Two BindingSource components are declared here, though nothing in these declarations
    ''' connects them to any control.
    ''' </summary>
    Private WithEvents WordTypeChangedDelegateBindingSource As System.Windows.Forms.BindingSource
    Private WithEvents WordTypeChangedEventHandlerBindingSource As System.Windows.Forms.BindingSource

End Class
