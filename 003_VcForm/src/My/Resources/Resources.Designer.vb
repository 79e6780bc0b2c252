Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("VcForm.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property Ctt_BackSet() As String
            Get
                Return ResourceManager.GetString("Ctt_BackSet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_BaseSet() As String
            Get
                Return ResourceManager.GetString("Ctt_BaseSet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_DbMente() As String
            Get
                Return ResourceManager.GetString("Ctt_DbMente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_LogBackSerch() As String
            Get
                Return ResourceManager.GetString("Ctt_LogBackSerch", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_Message() As String
            Get
                Return ResourceManager.GetString("Ctt_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_MnuAllClectin() As String
            Get
                Return ResourceManager.GetString("Ctt_MnuAllClectin", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_MnuCopy() As String
            Get
                Return ResourceManager.GetString("Ctt_MnuCopy", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_MnuCut() As String
            Get
                Return ResourceManager.GetString("Ctt_MnuCut", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_MnuPaste() As String
            Get
                Return ResourceManager.GetString("Ctt_MnuPaste", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_SceduleSet() As String
            Get
                Return ResourceManager.GetString("Ctt_SceduleSet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ctt_Version() As String
            Get
                Return ResourceManager.GetString("Ctt_Version", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm01_Lbl_ToolTip1() As String
            Get
                Return ResourceManager.GetString("Fm01_Lbl_ToolTip1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm02_Lbl_FormName() As String
            Get
                Return ResourceManager.GetString("Fm02_Lbl_FormName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm02_Lbl_MemoSpace() As String
            Get
                Return ResourceManager.GetString("Fm02_Lbl_MemoSpace", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_Btn_OK() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_Btn_OK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_Btn_Serch() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_Btn_Serch", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_FileLoadPropaty() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_FileLoadPropaty", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_FileLoadTitle() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_FileLoadTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_FormName() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_FormName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_Grp_Box() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_Grp_Box", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_Radio1() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_Radio1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_Radio2() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_Radio2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm03_Lbl_Radio3() As String
            Get
                Return ResourceManager.GetString("Fm03_Lbl_Radio3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_Btn_Ok() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_Btn_Ok", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_CalendarBackColor() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_CalendarBackColor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_DateBackColor() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_DateBackColor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_FormName() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_FormName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_Heijitu() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_Heijitu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_HiColor() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_HiColor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_Kyujitu1() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_Kyujitu1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_Kyujitu2() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_Kyujitu2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_KyujituHeijituCategory() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_KyujituHeijituCategory", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_LowColor() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_LowColor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_MnuPeast() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_MnuPeast", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_MonToPreview() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_MonToPreview", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_Shyukujitu() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_Shyukujitu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_Tojitu() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_Tojitu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm04_Lbl_ZenjituOshirase() As String
            Get
                Return ResourceManager.GetString("Fm04_Lbl_ZenjituOshirase", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_CarendarDatatorikomi() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_CarendarDatatorikomi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_DataNo() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_DataNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Export() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Export", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_FormName() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_FormName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_FrikaeSitei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_FrikaeSitei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_FurikaebiSitei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_FurikaebiSitei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_FzokuKarendarKakikae() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_FzokuKarendarKakikae", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Genzonnodatasubetesakujyo() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Genzonnodatasubetesakujyo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_HyojiHihyoji() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_HyojiHihyoji", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Import() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Import", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_ImportExport() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_ImportExport", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Jikou() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Jikou", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Karendarnomisakujyo() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Karendarnomisakujyo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Kensaku() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Kensaku", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Kettei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Kettei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_KyoseiFrikaebisitei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_KyoseiFrikaebisitei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Kyujitu() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Kyujitu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Kyujitufurag() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Kyujitufurag", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Memodatanomisakujyo() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Memodatanomisakujyo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Memotyo() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Memotyo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Naiyo() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Naiyo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_NyuryokusaretaCarendarbackup() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_NyuryokusaretaCarendarbackup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Oshirase() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Oshirase", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_SakujyoFrag() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_SakujyoFrag", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_SakujyoHiduke() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_SakujyoHiduke", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Sakujyosinai() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Sakujyosinai", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Sentaku() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Sentaku", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Sukejyurusettei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Sukejyurusettei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Sukejyuurucoment() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Sukejyuurucoment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Syume() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Syume", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_SyunbunSyuubunKeisan() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_SyunbunSyuubunKeisan", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Syusitei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Syusitei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_UruudosiYokunenMaeSitei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_UruudosiYokunenMaeSitei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_YobiSitei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_YobiSitei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm05_Lbl_Youbisitei() As String
            Get
                Return ResourceManager.GetString("Fm05_Lbl_Youbisitei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm06_Lbl_FormName() As String
            Get
                Return ResourceManager.GetString("Fm06_Lbl_FormName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm06_Lbl_RtbMemo() As String
            Get
                Return ResourceManager.GetString("Fm06_Lbl_RtbMemo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Fm0X_Lbl_Btn_Ok() As String
            Get
                Return ResourceManager.GetString("Fm0X_Lbl_Btn_Ok", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Day() As String
            Get
                Return ResourceManager.GetString("Lbl_Day", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_DeleteProcess() As String
            Get
                Return ResourceManager.GetString("Lbl_DeleteProcess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Fri() As String
            Get
                Return ResourceManager.GetString("Lbl_Fri", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Furikaebi() As String
            Get
                Return ResourceManager.GetString("Lbl_Furikaebi", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Kyosei() As String
            Get
                Return ResourceManager.GetString("Lbl_Kyosei", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Mon() As String
            Get
                Return ResourceManager.GetString("Lbl_Mon", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Month() As String
            Get
                Return ResourceManager.GetString("Lbl_Month", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_No() As String
            Get
                Return ResourceManager.GetString("Lbl_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Sat() As String
            Get
                Return ResourceManager.GetString("Lbl_Sat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Sun() As String
            Get
                Return ResourceManager.GetString("Lbl_Sun", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Thu() As String
            Get
                Return ResourceManager.GetString("Lbl_Thu", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Tue() As String
            Get
                Return ResourceManager.GetString("Lbl_Tue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Wed() As String
            Get
                Return ResourceManager.GetString("Lbl_Wed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Yer() As String
            Get
                Return ResourceManager.GetString("Lbl_Yer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Yes() As String
            Get
                Return ResourceManager.GetString("Lbl_Yes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCE001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCE001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCE007() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCE007", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCE008() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCE008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCE009() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCE009", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCE010_01() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCE010_01", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCE010_02() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCE010_02", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCQ001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCQ001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCQ003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCQ003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCQ004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCQ004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCQ005() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCQ005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_VCS001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_VCS001", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
