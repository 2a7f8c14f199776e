Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("iSMSRecovery.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to iSMS Recovery.
        '''</summary>
        Friend ReadOnly Property APPNAME() As String
            Get
                Return ResourceManager.GetString("APPNAME", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_gray() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_gray", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property button_gray_pressed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_gray_pressed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property buttonpressed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonpressed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string with the company name.
        '''</summary>
        Friend ReadOnly Property COMPANY_NAME() As String
            Get
                Return ResourceManager.GetString("COMPANY_NAME", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string with the company website.
        '''</summary>
        Friend ReadOnly Property COMPANY_WEBSITE() As String
            Get
                Return ResourceManager.GetString("COMPANY_WEBSITE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Contacts.sqlitedb.
        '''</summary>
        Friend ReadOnly Property CONTACTS_FILENAME() As String
            Get
                Return ResourceManager.GetString("CONTACTS_FILENAME", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to \Apple Computer\MobileSync\&quot;.
        '''</summary>
        Friend ReadOnly Property DEFAULT_ITUNES_PATH() As String
            Get
                Return ResourceManager.GetString("DEFAULT_ITUNES_PATH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string with the developer's name.
        '''</summary>
        Friend ReadOnly Property DEVELOPER() As String
            Get
                Return ResourceManager.GetString("DEVELOPER", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property export() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("export", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property exportpressed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("exportpressed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property iconexcel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iconexcel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property iconexcel_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iconexcel_hover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icontext() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icontext", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icontext_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icontext_hover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icontext_hover2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icontext_hover2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property icontext_plain2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icontext_plain2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Info.plist.
        '''</summary>
        Friend ReadOnly Property INFO_PLIST_NAME() As String
            Get
                Return ResourceManager.GetString("INFO_PLIST_NAME", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property iSMSBanner() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iSMSBanner", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LogoImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LogoImage", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to No Backup found.
        '''</summary>
        Friend ReadOnly Property NO_BACKUP_FOUND() As String
            Get
                Return ResourceManager.GetString("NO_BACKUP_FOUND", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Reading Backup....
        '''</summary>
        Friend ReadOnly Property READING_BACKUP() As String
            Get
                Return ResourceManager.GetString("READING_BACKUP", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property searchbox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("searchbox", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property searchcancel_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("searchcancel_hover", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property searchcancel_normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("searchcancel_normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to sms.db.
        '''</summary>
        Friend ReadOnly Property SMS_FILENAME() As String
            Get
                Return ResourceManager.GetString("SMS_FILENAME", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string with the support e-mail address.
        '''</summary>
        Friend ReadOnly Property SUPPORT_EMAIL() As String
            Get
                Return ResourceManager.GetString("SUPPORT_EMAIL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to <Unknown>.
        '''</summary>
        Friend ReadOnly Property UNKNOWN() As String
            Get
                Return ResourceManager.GetString("UNKNOWN", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
