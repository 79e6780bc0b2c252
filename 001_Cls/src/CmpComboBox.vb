' Extends the standard combo box so that, once its window handle exists, a NativeWindow subclass
' is attached to the native child window: the edit box for editable styles, or the list box for
' DropDownList. While that child window handles any key or mouse message, the _userEditing flag is
' true, and it is cleared as soon as the base processing returns. Key presses on the combo itself
' are handed to the shared library routine, and exceptions from it are logged rather than raised.
' IncrementalSearch and Modified only store the values assigned to them.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.ComboBox
Imports System.ComponentModel
Imports System.Drawing
<ToolboxItem(True)>
<ToolboxBitmap(GetType(ComboBox))>
Public Class CmpComboBox
    Inherits System.Windows.Forms.ComboBox

    'コンポーネントデザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャはコンポーネント デザイナで必要です。
    'コンポーネント デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    ''' <summary>
    ''' Adding the control to the container ties its disposal to that container, for example a
    ''' form's components collection.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        MyClass.New()

        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'この呼び出しは、コンポーネント デザイナで必要です。
        InitializeComponent()

    End Sub

    'コンポーネントをクリーンアップする時に使うオーバーライドは dispose です。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base control releases its window even if disposing the component
        ' container throws.
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Private incrementalSearchString As String
    Private incrementalSearchStartTime As Date
    ''' <summary>
    ''' Set only for the duration of one key or mouse message in the hooked child window, so code
    ''' that runs synchronously during that message can tell the change came from the user; Friend
    ''' lets other code in the assembly read it.
    ''' </summary>
    Friend _userEditing As Boolean = False
    Private _dorpDownFlag As Boolean = False
    ''' <summary>
    ''' Win32 message ranges: 0x100 to 0x10F cover the keyboard messages and 0x200 to 0x20D cover
    ''' the mouse messages tested in EditBoxWindow.WndProc.
    ''' </summary>
    Private Const WM_KEYFIRST As Int32 = &H100
    Private Const WM_KEYLAST As Int32 = &H10F
    Private Const WM_MOUSEFIRST As Int32 = &H200
    Private Const WM_MOUSELAST As Int32 = &H20D

    Private _incrementalSearch As Boolean = True
    <System.ComponentModel.Description("インクリメンタルサーチを行うかどうかを取得または設定します。")> _
    <DefaultValueAttribute(True)> _
    <CategoryAttribute("CmpComboBox"), _
     Browsable(True)> _
    Public Property IncrementalSearch() As Boolean
        Get
            Return _incrementalSearch
        End Get
        Set(ByVal value As Boolean)
            _incrementalSearch = value
        End Set
    End Property

    Private _modified As Boolean = False
    <CategoryAttribute("CmpComboBox"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    <Description("コントロールが作成されてから、またはコントロールが最後に設定されてから、ユーザがコントロールを変更したかどうかを示す値を取得または設定します。")> _
    <DefaultValue(False)> _
    Public Property Modified() As Boolean
        Get
            Return _modified
        End Get
        Set(ByVal Value As Boolean)
            _modified = Value
        End Set
    End Property
    <DllImport("USER32.DLL", EntryPoint:="GetComboBoxInfo")> _
    Private Shared Function GetComboBoxInfo( _
        ByVal comboBoxHandle As IntPtr, _
        ByRef pComboBoxInfo As ComboBoxInfo _
        ) As Boolean
    End Function

    ''' <summary>
    ''' Passed by reference to GetComboBoxInfo, so the field order and sizes must match the native
    ''' structure it fills.
    ''' </summary>
    Private Structure ComboBoxInfo
        Public Size As Integer
        Public RectItem As Rectangle
        Public RectButton As Rectangle
        Public ButtonState As Integer
        Public ComboBoxHandle As IntPtr
        Public EditBoxHandle As IntPtr
        Public ListBoxHandle As IntPtr
    End Structure

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)

        Dim comboBoxInfo As ComboBoxInfo = New ComboBoxInfo()
        ' The API reads the caller-supplied size before filling the structure, so it has to be set
        ' to the marshaled size first.
        comboBoxInfo.Size = Marshal.SizeOf(comboBoxInfo)
        If (Not GetComboBoxInfo(Me.Handle, comboBoxInfo)) Then
            Return
        End If

        ' If the child window needed for the current style does not exist, the control simply runs
        ' without the hook and _userEditing stays false.
        If (Me.DropDownStyle <> ComboBoxStyle.DropDownList AndAlso _
            comboBoxInfo.EditBoxHandle.Equals(IntPtr.Zero)) Then
            Return
        End If

        If (Me.DropDownStyle = ComboBoxStyle.DropDownList AndAlso _
            comboBoxInfo.ListBoxHandle.Equals(IntPtr.Zero)) Then
            Return
        End If

        Dim targetHandle As IntPtr
        If (Me.DropDownStyle = ComboBoxStyle.DropDownList) Then
            targetHandle = comboBoxInfo.ListBoxHandle
        Else
            targetHandle = comboBoxInfo.EditBoxHandle
        End If

        ' No field keeps this object; its HandleDestroyed subscription keeps it reachable until
        ' the combo's handle is destroyed.
        Dim editBoxWindow As EditBoxWindow = New EditBoxWindow(Me)

        editBoxWindow.AssignHandle(targetHandle)
    End Sub

    Private Class EditBoxWindow

        Inherits NativeWindow

        Private _parentComboBox As CmpComboBox

        Public Sub New(ByVal parentComboBox As CmpComboBox)
            AddHandler parentComboBox.HandleDestroyed, AddressOf Me.OnHandleDestroyed

            Me._parentComboBox = parentComboBox
        End Sub

        Private Sub OnHandleDestroyed(ByVal sender As Object, ByVal args As EventArgs)
            ' Unsubscribing and releasing the handle detach the subclass, so messages stop routing
            ' here and the object can be collected.
            RemoveHandler Me._parentComboBox.HandleDestroyed, AddressOf Me.OnHandleDestroyed
            Me.ReleaseHandle()
        End Sub

        <Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand)> _
        Protected Overrides Sub WndProc(ByRef m As Message)
            ' Example: WM_KEYDOWN (0x100) sets the flag, the base procedure processes the key, and
            ' the flag is cleared afterward; a message outside both ranges leaves the flag
            ' untouched.
            If ((m.Msg >= WM_KEYFIRST AndAlso m.Msg <= WM_KEYLAST) OrElse _
                (m.Msg >= WM_MOUSEFIRST AndAlso m.Msg <= WM_MOUSELAST)) Then
                Me._parentComboBox._userEditing = True
            End If
            MyBase.WndProc(m)
            If ((m.Msg >= WM_KEYFIRST AndAlso m.Msg <= WM_KEYLAST) OrElse _
                (m.Msg >= WM_MOUSEFIRST AndAlso m.Msg <= WM_MOUSELAST)) Then
                Me._parentComboBox._userEditing = False
            End If
        End Sub
    End Class

    Private Sub CmpComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' A new library instance is created for each key press; any exception is logged, and the
        ' key press continues unchanged.
        Dim clsLib_Base As New Lib_Base
        Try
            clsLib_Base.Sub_LB_Txt_KeyPress(e)
        Catch ex As Exception
            Call clsLib_Base.Sub_LF_LogOutPut(ex)

        End Try

    End Sub
End Class
