Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("OLConfCall.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;p align = “middle”&gt;&lt;b&gt;If you don&apos;t see your conference and it was created within the last 15 minutes, click the &lt;/b&gt;&lt;b&gt;Post Info&lt;/b&gt;&lt;b&gt; button.&lt;/b&gt;.
        '''</summary>
        Friend ReadOnly Property lblConfViewerLink() As String
            Get
                Return ResourceManager.GetString("lblConfViewerLink", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;B&gt;WebShare&lt;/B&gt;.
        '''</summary>
        Friend ReadOnly Property lblWebShare() As String
            Get
                Return ResourceManager.GetString("lblWebShare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to WebShare.
        '''</summary>
        Friend ReadOnly Property lblWebShareNoFormat() As String
            Get
                Return ResourceManager.GetString("lblWebShareNoFormat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your changes have been saved!.
        '''</summary>
        Friend ReadOnly Property msgChangesSaved() As String
            Get
                Return ResourceManager.GetString("msgChangesSaved", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Using this option, you will clear all check boxes resulting in a blank form. Your passcodes and other information will remain in the settings. Click Cancel if you wish to leave this form.
        '''
        '''  Do you wish to clear all of the check box selections?.
        '''</summary>
        Friend ReadOnly Property msgClearSelections() As String
            Get
                Return ResourceManager.GetString("msgClearSelections", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Using this option will restore your passcodes to the default settings.  It will leave all check boxes unchanged.
        '''
        '''  Do you with to reset all settings to the defaults?.
        '''</summary>
        Friend ReadOnly Property msgClearSettings() As String
            Get
                Return ResourceManager.GetString("msgClearSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your settings have been reset to the original defaults - the initial settings.
        '''
        '''  However, because your check boxes have been saved, the form has been saved with the check boxes you selected last plus the default passcodes.
        '''
        '''To clear all check boxes, and have the default settings: .
        '''</summary>
        Friend ReadOnly Property msgClearSettingsFinal() As String
            Get
                Return ResourceManager.GetString("msgClearSettingsFinal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Conferencing does not allow spaces in your passcodes. Calendar invitation may not be sent out until all passcodes are validated.
        '''
        '''Do you wish to continue?.
        '''</summary>
        Friend ReadOnly Property msgInvalidPasscodes() As String
            Get
                Return ResourceManager.GetString("msgInvalidPasscodes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You have changed your language.
        '''
        '''  Your current language is: .
        '''</summary>
        Friend ReadOnly Property msgLanguageChanged() As String
            Get
                Return ResourceManager.GetString("msgLanguageChanged", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your Language changes have been saved.
        '''
        '''  Would you like to reset your language to the default of English (Canadian)?.
        '''</summary>
        Friend ReadOnly Property msgLanguageReset() As String
            Get
                Return ResourceManager.GetString("msgLanguageReset", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You have chosen a system that does not include access numbers.
        '''  All of the traditional access numbers on the confirmation have been removed.
        '''  Click the Address button in the calendar invitation for more information.  If you do not want to send out the calendar invitation at this time, click the Calendar button again..
        '''</summary>
        Friend ReadOnly Property msgNoAccessNumbers() As String
            Get
                Return ResourceManager.GetString("msgNoAccessNumbers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your system currently is identified as  (which requires passcodes). Your calendar invitation may not be sent out until you have entered and validated your passcodes..
        '''</summary>
        Friend ReadOnly Property msgPasscodesRequired() As String
            Get
                Return ResourceManager.GetString("msgPasscodesRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Conferencing does not allow passcodes shorter than 4 digits. Calendar invitation may not be sent out until all passcodes are validated.
        '''
        '''Do you wish to continue?.
        '''</summary>
        Friend ReadOnly Property msgPasscodesTooShort() As String
            Get
                Return ResourceManager.GetString("msgPasscodesTooShort", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your passcodes have been validated.
        '''
        '''Your Subscriber Passcode is: 
        '''Your Moderator Passcode is: .
        '''</summary>
        Friend ReadOnly Property msgPasscodesValidated() As String
            Get
                Return ResourceManager.GetString("msgPasscodesValidated", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Click the validate passcodes button to validate your passcodes and so that all information will be included in the calendar invitation..
        '''</summary>
        Friend ReadOnly Property msgPasscodeValidationRequired() As String
            Get
                Return ResourceManager.GetString("msgPasscodeValidationRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You must enter your name and both pass codes to create a calendar appointment for a conference call..
        '''</summary>
        Friend ReadOnly Property msgPleaseEnterYourNameAndCodes() As String
            Get
                Return ResourceManager.GetString("msgPleaseEnterYourNameAndCodes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Using this option will restore most settings to the default which were provided to you when you first installed this software. It does not affect your name and passcodes.  Using this will also not allow spaces in your passcodes. Any changes to your conference invitation will be permanently lost if you do not save them below.
        '''
        '''Click on:
        '''Okay to restore your choices to the default selections and clear any changes you have currently made.
        '''CANCEL to leave.
        '''.
        '''</summary>
        Friend ReadOnly Property msgRestoreDefaults() As String
            Get
                Return ResourceManager.GetString("msgRestoreDefaults", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Using this option will save your changes. Your changes will be permanently lost if you do not save them. Choose:
        '''YES to save your changes and return to the conference invitation form.
        '''NO to cancel the changes made to this form and return to the conference invitation form.
        '''
        '''  Do you wish to save your changes?.
        '''</summary>
        Friend ReadOnly Property msgSaveChanges() As String
            Get
                Return ResourceManager.GetString("msgSaveChanges", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You have made changes!
        '''
        '''Do you with to save these changes?.
        '''</summary>
        Friend ReadOnly Property msgSaveChangesShort() As String
            Get
                Return ResourceManager.GetString("msgSaveChangesShort", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Using this option will save customized settings for your conference INCLUDING: presets, passcodes, custom link, or any changes you make to the form. This is what will always be shown on the form when you first open it. 
        '''
        '''
        '''YES to save your changes.
        '''NO to cancel the changes currently made to this form and return to the conference invitation form. Any changes will not be kept.
        '''
        '''Do you wish to save your choices and include the invitations for each check box selected above?.
        '''</summary>
        Friend ReadOnly Property msgSaveSettings() As String
            Get
                Return ResourceManager.GetString("msgSaveSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You have cleared your settings!
        '''</summary>
        Friend ReadOnly Property msgSettingsCleared() As String
            Get
                Return ResourceManager.GetString("msgSettingsCleared", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PhoneCalendar1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PhoneCalendar1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save Confirmation.
        '''</summary>
        Friend ReadOnly Property ttlChangesSaved() As String
            Get
                Return ResourceManager.GetString("ttlChangesSaved", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Clear Selections.
        '''</summary>
        Friend ReadOnly Property ttlClearSelections() As String
            Get
                Return ResourceManager.GetString("ttlClearSelections", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Clear Settings.
        '''</summary>
        Friend ReadOnly Property ttlClearSettings() As String
            Get
                Return ResourceManager.GetString("ttlClearSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Information Required.
        '''</summary>
        Friend ReadOnly Property ttlInformationRequired() As String
            Get
                Return ResourceManager.GetString("ttlInformationRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid Passcodes.
        '''</summary>
        Friend ReadOnly Property ttlInvalidPasscodes() As String
            Get
                Return ResourceManager.GetString("ttlInvalidPasscodes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Language Changed.
        '''</summary>
        Friend ReadOnly Property ttlLanguageChanged() As String
            Get
                Return ResourceManager.GetString("ttlLanguageChanged", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Language Reset.
        '''</summary>
        Friend ReadOnly Property ttlLanguageReset() As String
            Get
                Return ResourceManager.GetString("ttlLanguageReset", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Passcodes Required.
        '''</summary>
        Friend ReadOnly Property ttlPasscodesRequired() As String
            Get
                Return ResourceManager.GetString("ttlPasscodesRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Passcodes Too Short.
        '''</summary>
        Friend ReadOnly Property ttlPasscodesTooShort() As String
            Get
                Return ResourceManager.GetString("ttlPasscodesTooShort", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Passcodes Validated.
        '''</summary>
        Friend ReadOnly Property ttlPasscodesValidated() As String
            Get
                Return ResourceManager.GetString("ttlPasscodesValidated", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Passcodes Validation Required.
        '''</summary>
        Friend ReadOnly Property ttlPasscodeValidationRequired() As String
            Get
                Return ResourceManager.GetString("ttlPasscodeValidationRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Restore Defaults.
        '''</summary>
        Friend ReadOnly Property ttlRestoreDefaults() As String
            Get
                Return ResourceManager.GetString("ttlRestoreDefaults", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save Changes.
        '''</summary>
        Friend ReadOnly Property ttlSaveChanges() As String
            Get
                Return ResourceManager.GetString("ttlSaveChanges", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save Settings.
        '''</summary>
        Friend ReadOnly Property ttlSaveSettings() As String
            Get
                Return ResourceManager.GetString("ttlSaveSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Settings Cleared.
        '''</summary>
        Friend ReadOnly Property ttlSettingsCleared() As String
            Get
                Return ResourceManager.GetString("ttlSettingsCleared", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to cancelling.
        '''</summary>
        Friend ReadOnly Property txtCancelling() As String
            Get
                Return ResourceManager.GetString("txtCancelling", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to English (Canadian).
        '''</summary>
        Friend ReadOnly Property txtEnglish() As String
            Get
                Return ResourceManager.GetString("txtEnglish", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Français (Canadian).
        '''</summary>
        Friend ReadOnly Property txtFrench() As String
            Get
                Return ResourceManager.GetString("txtFrench", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
