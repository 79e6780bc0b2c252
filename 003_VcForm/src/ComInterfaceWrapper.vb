Imports System.Runtime.InteropServices

''' <summary>
''' COM オブジェクトの CCW を保持するためのクラスです。
''' </summary>
Public Class ComInterfaceWrapper
    Inherits Runtime.ConstrainedExecution.CriticalFinalizerObject
    Implements IDisposable

    ''' <summary>
    ''' A normal GCHandle keeps the COM object's wrapper reachable until Free is called, even when
    ''' no other reference remains.
    ''' </summary>
    Private _handle As GCHandle

    ' サブクラスから呼び出されるコンストラクタ
    ''' <summary>
    ''' オブジェクトのインスタンス化を行います。
    ''' </summary>
    ''' <param name="comObj">COM オブジェクト。</param>
    Public Sub New(ByVal comObj As Object)
        If comObj Is Nothing Then
            Throw New ArgumentNullException("comObj", _
                "null 参照からインスタンスを作ることはできません。")
        End If
        ' Both checks run before Alloc, so a rejected argument never leaves a handle allocated.
        If Not Marshal.IsComObject(comObj) Then
            Throw New ArgumentException("COM オブジェクトではありません。", "comObj")
        End If

        _handle = GCHandle.Alloc(comObj)
    End Sub

    ' COM 呼び出しのエラーを検出するために使用。
    ''' <summary>
    ''' IDispatch :: Invoke の結果をチェックし、エラーがあれば Exception を throw します。
    ''' </summary>
    ''' <param name="hResult">IDispatch::Invoke の結果を指定します。</param>
    Public Sub CheckHR(ByVal hResult As Int32)
        ' Positive success codes such as S_FALSE also pass this test, but ThrowExceptionForHR
        ' throws only for failure codes, so they return normally.
        If hResult <> 0 Then
            Marshal.ThrowExceptionForHR(hResult)
        End If
    End Sub

    ''' <summary>
    ''' <see cref="System.IDisposable">IDisposable</see> の実装です。
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' アンマネージ リソースの解放
        Dispose(True)
        ' ファイナライザは不要
        ' ( GCのリストから除外します )
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' COM オブジェクトにアクセスするための変数です
    ''' </summary>
    Public ReadOnly Property Instance() As Object
        Get
            ' IsAllocated is tested first because reading Target on a freed handle throws
            ' InvalidOperationException.
            If Not _handle.IsAllocated OrElse _handle.Target Is Nothing Then
                Throw New ObjectDisposedException("", _
                    "既にこのオブジェクトは破棄されています。")
            End If
            Return _handle.Target
        End Get
    End Property

    ''' <summary>
    ''' このコントロールが使用している適切なすべてのリソースを解放します
    ''' </summary>
    ''' <param name="disposing">マネージ リソースを破棄する場合は true。</param>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Free clears IsAllocated, so a second Dispose call does nothing.
        If _handle.IsAllocated AndAlso Not _handle.Target Is Nothing Then
            ' IDispose を実装している場合、フレームワークの支援により、
            ' RCW へのポイントは Dispose により削除されるので
            ' その処理にまかせるのがベターです。
            ' ここでは、確実に参照カウントが減るように、RCW への
            ' ポインタを削除する呼び出しを追記しています。
            Marshal.ReleaseComObject(_handle.Target)

            ' マネージ リソースの解放
            ' unmanaged オブジェクトのFinalize で実行するときは
            ' マネージオブジェクトにアクセスできないので、
            ' disposing の桁についている true の時を判定条件とします。
            If disposing Then
                _handle.Target = Nothing
            End If
            ' Free runs whether or not disposing is true, so the finalizer path also releases the
            ' handle.
            _handle.Free()
        End If

    End Sub

    ' 固有の Finalize に PInvoke する場合、SafeHandle を継承した
    ' アンマネージ リソース のラッパー クラスを作成することが可能です。
    ' でも、SafeHandle なら GCHandle も要らないかな・・。

End Class
