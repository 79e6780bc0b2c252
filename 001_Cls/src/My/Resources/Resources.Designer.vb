Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  一般的な検索や型指定等を行うためのリソース文字列などかをもつリソースクラス
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使われているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cls.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  現在のスレッドの CurrentUICulture プロパティをすべてについて
        '''  オーバーライドします。全てのリソース検索を行うのに、この
        '''  プロパティを使用します。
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
        
        Friend ReadOnly Property Lbl_Day() As String
            Get
                Return ResourceManager.GetString("Lbl_Day", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Month() As String
            Get
                Return ResourceManager.GetString("Lbl_Month", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Lbl_Yer() As String
            Get
                Return ResourceManager.GetString("Lbl_Yer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_A001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_A002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_A003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_A004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_A005() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_A006() As String
            Get
                Return ResourceManager.GetString("MESSAGE_A006", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E005() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E005", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E006() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E006", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E007() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E007", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E008() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E008", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E011() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E011", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E012() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E012", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E013() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E013", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_E999() As String
            Get
                Return ResourceManager.GetString("MESSAGE_E999", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_M001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_M001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_M002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_M002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_M003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_M003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_M004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_M004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_Q001() As String
            Get
                Return ResourceManager.GetString("MESSAGE_Q001", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_Q002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_Q002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_Q004() As String
            Get
                Return ResourceManager.GetString("MESSAGE_Q004", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_Q006() As String
            Get
                Return ResourceManager.GetString("MESSAGE_Q006", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_S002() As String
            Get
                Return ResourceManager.GetString("MESSAGE_S002", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_S003() As String
            Get
                Return ResourceManager.GetString("MESSAGE_S003", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MESSAGE_SXXX() As String
            Get
                Return ResourceManager.GetString("MESSAGE_SXXX", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
