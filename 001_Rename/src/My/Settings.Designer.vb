Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings 自動保存機能"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property folderPassName() As String
            Get
                Return CType(Me("folderPassName"),String)
            End Get
            Set
                Me("folderPassName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkSubIn() As Boolean
            Get
                Return CType(Me("checkSubIn"),Boolean)
            End Get
            Set
                Me("checkSubIn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("*")>  _
        Public Property extensionName() As String
            Get
                Return CType(Me("extensionName"),String)
            End Get
            Set
                Me("extensionName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property searchString() As String
            Get
                Return CType(Me("searchString"),String)
            End Get
            Set
                Me("searchString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkAimai() As Boolean
            Get
                Return CType(Me("checkAimai"),Boolean)
            End Get
            Set
                Me("checkAimai") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property changeNameString() As String
            Get
                Return CType(Me("changeNameString"),String)
            End Get
            Set
                Me("changeNameString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property beforeReplaceString() As String
            Get
                Return CType(Me("beforeReplaceString"),String)
            End Get
            Set
                Me("beforeReplaceString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property afterReplaceString() As String
            Get
                Return CType(Me("afterReplaceString"),String)
            End Get
            Set
                Me("afterReplaceString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkUpAndLow() As Boolean
            Get
                Return CType(Me("checkUpAndLow"),Boolean)
            End Get
            Set
                Me("checkUpAndLow") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property insertString() As String
            Get
                Return CType(Me("insertString"),String)
            End Get
            Set
                Me("insertString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkDelStr() As Boolean
            Get
                Return CType(Me("checkDelStr"),Boolean)
            End Get
            Set
                Me("checkDelStr") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property number() As String
            Get
                Return CType(Me("number"),String)
            End Get
            Set
                Me("number") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property stepString() As String
            Get
                Return CType(Me("stepString"),String)
            End Get
            Set
                Me("stepString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkAddTop() As Boolean
            Get
                Return CType(Me("checkAddTop"),Boolean)
            End Get
            Set
                Me("checkAddTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkAddBtm() As Boolean
            Get
                Return CType(Me("checkAddBtm"),Boolean)
            End Get
            Set
                Me("checkAddBtm") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkAddPos() As Boolean
            Get
                Return CType(Me("checkAddPos"),Boolean)
            End Get
            Set
                Me("checkAddPos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property addPosString() As String
            Get
                Return CType(Me("addPosString"),String)
            End Get
            Set
                Me("addPosString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property selectTabIndex() As Integer
            Get
                Return CType(Me("selectTabIndex"),Integer)
            End Get
            Set
                Me("selectTabIndex") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property insertPos() As String
            Get
                Return CType(Me("insertPos"),String)
            End Get
            Set
                Me("insertPos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property delNum() As String
            Get
                Return CType(Me("delNum"),String)
            End Get
            Set
                Me("delNum") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property delPos() As String
            Get
                Return CType(Me("delPos"),String)
            End Get
            Set
                Me("delPos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property delStrIndex() As Integer
            Get
                Return CType(Me("delStrIndex"),Integer)
            End Get
            Set
                Me("delStrIndex") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property ketaString() As String
            Get
                Return CType(Me("ketaString"),String)
            End Get
            Set
                Me("ketaString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkAddTopPos() As Boolean
            Get
                Return CType(Me("checkAddTopPos"),Boolean)
            End Get
            Set
                Me("checkAddTopPos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkAddBtmPos() As Boolean
            Get
                Return CType(Me("checkAddBtmPos"),Boolean)
            End Get
            Set
                Me("checkAddBtmPos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkCreate() As Boolean
            Get
                Return CType(Me("checkCreate"),Boolean)
            End Get
            Set
                Me("checkCreate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkUpdate() As Boolean
            Get
                Return CType(Me("checkUpdate"),Boolean)
            End Get
            Set
                Me("checkUpdate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkAccess() As Boolean
            Get
                Return CType(Me("checkAccess"),Boolean)
            End Get
            Set
                Me("checkAccess") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("さんぷる1")>  _
        Public Property seqSample() As String
            Get
                Return CType(Me("seqSample"),String)
            End Get
            Set
                Me("seqSample") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property rootFolder() As String
            Get
                Return CType(Me("rootFolder"),String)
            End Get
            Set
                Me("rootFolder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkSystem() As Boolean
            Get
                Return CType(Me("checkSystem"),Boolean)
            End Get
            Set
                Me("checkSystem") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkReadOnly() As Boolean
            Get
                Return CType(Me("checkReadOnly"),Boolean)
            End Get
            Set
                Me("checkReadOnly") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkHiddenFile() As Boolean
            Get
                Return CType(Me("checkHiddenFile"),Boolean)
            End Get
            Set
                Me("checkHiddenFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkHiddenFolder() As Boolean
            Get
                Return CType(Me("checkHiddenFolder"),Boolean)
            End Get
            Set
                Me("checkHiddenFolder") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("WindowText")>  _
        Public Property listForeColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("listForeColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("listForeColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Ivory")>  _
        Public Property listBackColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("listBackColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("listBackColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("MS UI Gothic, 9pt")>  _
        Public Property formFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("formFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("formFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("917")>  _
        Public Property formWidth() As Integer
            Get
                Return CType(Me("formWidth"),Integer)
            End Get
            Set
                Me("formWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("713")>  _
        Public Property formHeight() As Integer
            Get
                Return CType(Me("formHeight"),Integer)
            End Get
            Set
                Me("formHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkMaximized() As Boolean
            Get
                Return CType(Me("checkMaximized"),Boolean)
            End Get
            Set
                Me("checkMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkAimai2() As Boolean
            Get
                Return CType(Me("checkAimai2"),Boolean)
            End Get
            Set
                Me("checkAimai2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkChangeAllFile() As Boolean
            Get
                Return CType(Me("checkChangeAllFile"),Boolean)
            End Get
            Set
                Me("checkChangeAllFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property seqNumber() As String
            Get
                Return CType(Me("seqNumber"),String)
            End Get
            Set
                Me("seqNumber") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkSeqFresh() As Boolean
            Get
                Return CType(Me("checkSeqFresh"),Boolean)
            End Get
            Set
                Me("checkSeqFresh") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkResident() As Boolean
            Get
                Return CType(Me("checkResident"),Boolean)
            End Get
            Set
                Me("checkResident") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkDispToolbar() As Boolean
            Get
                Return CType(Me("checkDispToolbar"),Boolean)
            End Get
            Set
                Me("checkDispToolbar") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkDispStatusbar() As Boolean
            Get
                Return CType(Me("checkDispStatusbar"),Boolean)
            End Get
            Set
                Me("checkDispStatusbar") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkAddList() As Boolean
            Get
                Return CType(Me("checkAddList"),Boolean)
            End Get
            Set
                Me("checkAddList") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property deepIndex() As Integer
            Get
                Return CType(Me("deepIndex"),Integer)
            End Get
            Set
                Me("deepIndex") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkSendTo() As Boolean
            Get
                Return CType(Me("checkSendTo"),Boolean)
            End Get
            Set
                Me("checkSendTo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("TOP")>  _
        Public Property toolbarPos() As String
            Get
                Return CType(Me("toolbarPos"),String)
            End Get
            Set
                Me("toolbarPos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property toolbarLocationX() As Integer
            Get
                Return CType(Me("toolbarLocationX"),Integer)
            End Get
            Set
                Me("toolbarLocationX") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property toolbarLocationY() As Integer
            Get
                Return CType(Me("toolbarLocationY"),Integer)
            End Get
            Set
                Me("toolbarLocationY") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property delPosIndex() As Integer
            Get
                Return CType(Me("delPosIndex"),Integer)
            End Get
            Set
                Me("delPosIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property insertPosIndex() As Integer
            Get
                Return CType(Me("insertPosIndex"),Integer)
            End Get
            Set
                Me("insertPosIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property addPosIndex() As Integer
            Get
                Return CType(Me("addPosIndex"),Integer)
            End Get
            Set
                Me("addPosIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property insertPresetIndex() As Integer
            Get
                Return CType(Me("insertPresetIndex"),Integer)
            End Get
            Set
                Me("insertPresetIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkInsertPreset() As Boolean
            Get
                Return CType(Me("checkInsertPreset"),Boolean)
            End Get
            Set
                Me("checkInsertPreset") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("yyyyMMdd")>  _
        Public Property formatDateTime() As String
            Get
                Return CType(Me("formatDateTime"),String)
            End Get
            Set
                Me("formatDateTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property cmbFormatIndex0() As Integer
            Get
                Return CType(Me("cmbFormatIndex0"),Integer)
            End Get
            Set
                Me("cmbFormatIndex0") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex1() As Integer
            Get
                Return CType(Me("cmbFormatIndex1"),Integer)
            End Get
            Set
                Me("cmbFormatIndex1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property cmbFormatIndex2() As Integer
            Get
                Return CType(Me("cmbFormatIndex2"),Integer)
            End Get
            Set
                Me("cmbFormatIndex2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex3() As Integer
            Get
                Return CType(Me("cmbFormatIndex3"),Integer)
            End Get
            Set
                Me("cmbFormatIndex3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property cmbFormatIndex4() As Integer
            Get
                Return CType(Me("cmbFormatIndex4"),Integer)
            End Get
            Set
                Me("cmbFormatIndex4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex5() As Integer
            Get
                Return CType(Me("cmbFormatIndex5"),Integer)
            End Get
            Set
                Me("cmbFormatIndex5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex6() As Integer
            Get
                Return CType(Me("cmbFormatIndex6"),Integer)
            End Get
            Set
                Me("cmbFormatIndex6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex7() As Integer
            Get
                Return CType(Me("cmbFormatIndex7"),Integer)
            End Get
            Set
                Me("cmbFormatIndex7") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex8() As Integer
            Get
                Return CType(Me("cmbFormatIndex8"),Integer)
            End Get
            Set
                Me("cmbFormatIndex8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex9() As Integer
            Get
                Return CType(Me("cmbFormatIndex9"),Integer)
            End Get
            Set
                Me("cmbFormatIndex9") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex10() As Integer
            Get
                Return CType(Me("cmbFormatIndex10"),Integer)
            End Get
            Set
                Me("cmbFormatIndex10") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property cmbFormatIndex11() As Integer
            Get
                Return CType(Me("cmbFormatIndex11"),Integer)
            End Get
            Set
                Me("cmbFormatIndex11") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property presetHeader() As String
            Get
                Return CType(Me("presetHeader"),String)
            End Get
            Set
                Me("presetHeader") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property presetFooter() As String
            Get
                Return CType(Me("presetFooter"),String)
            End Get
            Set
                Me("presetFooter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property checkImportAgain() As Boolean
            Get
                Return CType(Me("checkImportAgain"),Boolean)
            End Get
            Set
                Me("checkImportAgain") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("20")>  _
        Public Property undoCount() As String
            Get
                Return CType(Me("undoCount"),String)
            End Get
            Set
                Me("undoCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property tagIndex() As Integer
            Get
                Return CType(Me("tagIndex"),Integer)
            End Get
            Set
                Me("tagIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkTagFromName() As Boolean
            Get
                Return CType(Me("checkTagFromName"),Boolean)
            End Get
            Set
                Me("checkTagFromName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property nameFromTagString() As String
            Get
                Return CType(Me("nameFromTagString"),String)
            End Get
            Set
                Me("nameFromTagString") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property targetFileIndex() As Integer
            Get
                Return CType(Me("targetFileIndex"),Integer)
            End Get
            Set
                Me("targetFileIndex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property checkBuckUp() As Boolean
            Get
                Return CType(Me("checkBuckUp"),Boolean)
            End Get
            Set
                Me("checkBuckUp") = value
            End Set
        End Property

    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Rename.My.MySettings
            Get
                Return Global.Rename.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
