'''<summary>
'''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class text
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    Friend Sub New()
        MyBase.New()
    End Sub
    
    '''<summary>
    '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Rtf.text", GetType(text).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
    '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Comments ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property captionComments() As String
        Get
            Return ResourceManager.GetString("captionComments", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Please choose a word you want to delete. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property deleteSeveralWords1() As String
        Get
            Return ResourceManager.GetString("deleteSeveralWords1", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Press [CANCEL] to discard your changes or [DELETE] to discard all of your changes and delete your current word. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property deleteSeveralWords2() As String
        Get
            Return ResourceManager.GetString("deleteSeveralWords2", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Delete Records ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property deleteSeveralWordsCaption() As String
        Get
            Return ResourceManager.GetString("deleteSeveralWordsCaption", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Are you sure you want to remove the word {0}? ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property deleteWord1() As String
        Get
            Return ResourceManager.GetString("deleteWord1", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Press [CANCEL] to keep the word or [DELETE] to remove it from your custom wordlists. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property deleteWord2() As String
        Get
            Return ResourceManager.GetString("deleteWord2", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Delete Record ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property deleteWordCaption() As String
        Get
            Return ResourceManager.GetString("deleteWordCaption", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Notation is empty. List will not be saved. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property emptyListNotSavedText() As String
        Get
            Return ResourceManager.GetString("emptyListNotSavedText", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Error ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property ErrCaption() As String
        Get
            Return ResourceManager.GetString("ErrCaption", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Error importing words from excel: ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property errExcelImportWords() As String
        Get
            Return ResourceManager.GetString("errExcelImportWords", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Error importing data. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property errImportData() As String
        Get
            Return ResourceManager.GetString("errImportData", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Word field cannot be empty. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property ErrMissingWord() As String
        Get
            Return ResourceManager.GetString("ErrMissingWord", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Word already exists in this wordlist. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property ErrWordAlreadyExists() As String
        Get
            Return ResourceManager.GetString("ErrWordAlreadyExists", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Words can only contain thai-characters. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property ErrWrongCharacters() As String
        Get
            Return ResourceManager.GetString("ErrWrongCharacters", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Manage TalleVo Wordlists ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property FormCaption() As String
        Get
            Return ResourceManager.GetString("FormCaption", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Undo Changes ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnCancel() As String
        Get
            Return ResourceManager.GetString("helpBtnCancel", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Delete a word from your user dictionary ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnDelete() As String
        Get
            Return ResourceManager.GetString("helpBtnDelete", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Go to first record ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnFirst() As String
        Get
            Return ResourceManager.GetString("helpBtnFirst", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Go to last record ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnLast() As String
        Get
            Return ResourceManager.GetString("helpBtnLast", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die New Word ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnNew() As String
        Get
            Return ResourceManager.GetString("helpBtnNew", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Go to next record ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnNext() As String
        Get
            Return ResourceManager.GetString("helpBtnNext", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Paste the current clipboard to the current cell. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnPaste() As String
        Get
            Return ResourceManager.GetString("helpBtnPaste", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Go to previous record ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnPrev() As String
        Get
            Return ResourceManager.GetString("helpBtnPrev", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Save ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property helpBtnSave() As String
        Get
            Return ResourceManager.GetString("helpBtnSave", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Listing words ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property listingWords() As String
        Get
            Return ResourceManager.GetString("listingWords", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Wordlist not saved ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property listNotSavedCaption() As String
        Get
            Return ResourceManager.GetString("listNotSavedCaption", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Loading data... ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property loadingData() As String
        Get
            Return ResourceManager.GetString("loadingData", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die adding ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_AddX() As String
        Get
            Return ResourceManager.GetString("myTalleVo_AddX", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Checking wordlist ... ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_CheckingWordlist() As String
        Get
            Return ResourceManager.GetString("myTalleVo_CheckingWordlist", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die deleting ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_DeleteX() As String
        Get
            Return ResourceManager.GetString("myTalleVo_DeleteX", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Error saving wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_errorSaving() As String
        Get
            Return ResourceManager.GetString("myTalleVo_errorSaving", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Error saving settings: ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_ErrorSavingSettings() As String
        Get
            Return ResourceManager.GetString("myTalleVo_ErrorSavingSettings", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Process Changes ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_ProcessChanges() As String
        Get
            Return ResourceManager.GetString("myTalleVo_ProcessChanges", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Refresh after update ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_RefreshAfterUpdate_Title() As String
        Get
            Return ResourceManager.GetString("myTalleVo_RefreshAfterUpdate_Title", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Refreshing ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_Refreshing() As String
        Get
            Return ResourceManager.GetString("myTalleVo_Refreshing", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Refreshing after delete ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_RefreshingAfterDelete() As String
        Get
            Return ResourceManager.GetString("myTalleVo_RefreshingAfterDelete", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Save changes ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_SaveChanges_Title() As String
        Get
            Return ResourceManager.GetString("myTalleVo_SaveChanges_Title", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Saving ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_Saving() As String
        Get
            Return ResourceManager.GetString("myTalleVo_Saving", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Saving data... ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_SavingData() As String
        Get
            Return ResourceManager.GetString("myTalleVo_SavingData", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Saving wordlist... ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_SavingList() As String
        Get
            Return ResourceManager.GetString("myTalleVo_SavingList", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die TalleVo - Wordlist Management ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property myTalleVo_Title() As String
        Get
            Return ResourceManager.GetString("myTalleVo_Title", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die (not saved) ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property NotSaved() As String
        Get
            Return ResourceManager.GetString("NotSaved", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Preparing data... ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property preparingData() As String
        Get
            Return ResourceManager.GetString("preparingData", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Record {0} of {1} ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property StatusPosition() As String
        Get
            Return ResourceManager.GetString("StatusPosition", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die New ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property StatusPositionNewWord() As String
        Get
            Return ResourceManager.GetString("StatusPositionNewWord", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Imported  ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property successExcelImportWords() As String
        Get
            Return ResourceManager.GetString("successExcelImportWords", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Cancel ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnCancel() As String
        Get
            Return ResourceManager.GetString("toolBtnCancel", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Delete ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnDel() As String
        Get
            Return ResourceManager.GetString("toolBtnDel", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die First ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnFirst() As String
        Get
            Return ResourceManager.GetString("toolBtnFirst", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Last ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnLast() As String
        Get
            Return ResourceManager.GetString("toolBtnLast", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die New ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnNew() As String
        Get
            Return ResourceManager.GetString("toolBtnNew", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Next ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnNext() As String
        Get
            Return ResourceManager.GetString("toolBtnNext", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Paste ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnPaste() As String
        Get
            Return ResourceManager.GetString("toolBtnPaste", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Previous ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnPrev() As String
        Get
            Return ResourceManager.GetString("toolBtnPrev", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Save ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property toolBtnSave() As String
        Get
            Return ResourceManager.GetString("toolBtnSave", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die All unsaved data will be discarded. Do you want to continue? ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property UnsavedData() As String
        Get
            Return ResourceManager.GetString("UnsavedData", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Unsaved data ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property UnsavedDataTitel() As String
        Get
            Return ResourceManager.GetString("UnsavedDataTitel", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Shan Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_ak() As String
        Get
            Return ResourceManager.GetString("WordType_ak", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Tai Lue Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_at() As String
        Get
            Return ResourceManager.GetString("WordType_at", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Chinese Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_ch() As String
        Get
            Return ResourceManager.GetString("WordType_ch", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Lahu Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_de() As String
        Get
            Return ResourceManager.GetString("WordType_de", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Japanese Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_go() As String
        Get
            Return ResourceManager.GetString("WordType_go", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Korean Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_id() As String
        Get
            Return ResourceManager.GetString("WordType_id", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die {0} not defined. Calling {1}. ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_Message() As String
        Get
            Return ResourceManager.GetString("WordType_Message", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Burmese Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_nn() As String
        Get
            Return ResourceManager.GetString("WordType_nn", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Not assigned ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_nv() As String
        Get
            Return ResourceManager.GetString("WordType_nv", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Original text ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_nx() As String
        Get
            Return ResourceManager.GetString("WordType_nx", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Placenames Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_pl() As String
        Get
            Return ResourceManager.GetString("WordType_pl", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Technical Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_te() As String
        Get
            Return ResourceManager.GetString("WordType_te", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Thai Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_th() As String
        Get
            Return ResourceManager.GetString("WordType_th", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Zeichenfolge, die Customized Wordlist ähnelt.
    '''</summary>
    Friend Shared ReadOnly Property WordType_xx() As String
        Get
            Return ResourceManager.GetString("WordType_xx", resourceCulture)
        End Get
    End Property
End Class
