''' <summary>
''' Holds two public structures that carry data and have no logic of their own. grParaSet gathers
''' calendar and display settings, mostly as strings, plus a notify-icon reference and a user id.
''' grRetSet pairs a string with X and Y integers.
''' </summary>
Public Class Class1

    ''' <summary>
    ''' Being a Structure, assigning it copies every field, but the NotifyIcon field is a reference,
    ''' so all copies share one icon.
    ''' </summary>
    Public Structure grParaSet

        '##### 背景色検証用 #####
        Public IntColorValue As Integer
        Public IntColorValue2 As Integer
        '##### 背景色検証用 #####

        '背景判定用=「0:デフォルトcal」=「1:地図ファイル」
        Public StrBackGrfFileName As String

        '背景地図ファイル_中国名
        Public StrBackGrf_CName As String

        'パラメータ書き込み変数
        'カレンダー設定--------------------------------------

        'カレンダー条件パラメータ
        '　・年
        Public StrYer As String

        '　・クリア色
        Public StrColorToday As String

        '　・土曜日色
        Public StrColorSat As String

        '　・日曜日色
        Public StrColorSun As String

        '　・平日色
        Public StrColorWee As String

        '　・休日色
        Public StrColorHor As String

        '　・休日名称サンプル①
        Public StrDay01 As String

        '　・休日名称サンプル②
        Public StrDay02 As String

        '　・年始
        Public StrWeekFarst As String

        '　・トピックス
        Public StrTopix As String

        '　・注意報
        Public StrArerm As String

        'ショートカットアイコン設定
        Public ObjNotifyIcon As NotifyIcon

        'UserID設定
        Public StrUserId As String

        '********************************************

    End Structure

    Public Structure grRetSet
        Public StrTREI As String
        Public IntX_PARA As Integer
        Public IntY_PARA As Integer
    End Structure


End Class
