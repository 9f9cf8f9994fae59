' Holds the main window's shared state: readiness and busy flags, culture settings, search text,
' display colors, a module catalog and a cached item list. Field initializers set all of this
' before the constructor calls InitializeComponent, and IsReady comes from calling
' CheckRequiredFiles during construction. Dispose releases the component container only on an
' explicit dispose, then passes on to the base form.
Partial Friend NotInheritable Class MainForm
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具的必要項
    Private _components As System.ComponentModel.IContainer

    Friend IsReady As Boolean = CheckRequiredFiles()
    Private _cacheStore As ItemList = New ItemList

    '參數定義
    Friend IsBusy As Boolean = False
    ''' <summary>
    ''' Passing False ignores the user's regional overrides, so this culture formats the same way on
    ''' every machine.
    ''' </summary>
    Public FixedCulture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(StringResources.LookupString(1014492191), False)
    Friend SearchText As String = String.Empty
    Friend PendingText As String = String.Empty
    Friend CurrentCultureName As String = System.Threading.Thread.CurrentThread.CurrentCulture.ToString()
    ''' <summary>
    ''' Relies on CurrentCultureName being initialized first, since VB runs field initializers in
    ''' declaration order; False again drops the user's overrides.
    ''' </summary>
    Friend CurrentCulture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo(CurrentCultureName, False)
    Friend DefaultPath As String = StringResources.LookupString(1014481644)
    Public Display As ItemBatch = New ItemBatch

    Public HighlightColor As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 100, 0)
    Public DownColor As System.Drawing.Color = System.Drawing.Color.FromArgb(68, 88, 124)
    Public NeutralColor As System.Drawing.Color = System.Drawing.Color.FromArgb(131, 152, 173)
    Public AccentColor As System.Drawing.Color = System.Drawing.Color.FromArgb(188, 199, 216)

    Friend Catalog As ModuleList = New ModuleList
    Friend PendingSelectPath As String = String.Empty


    Friend HasChanges As Boolean = False
    Friend IsInitialized As Boolean = False
    Friend IsClosing As Boolean = False
    Friend IsLocked As Boolean = False

    Friend Title As String = StringResources.LookupString(1014491631)
    Friend FooterText As String = StringResources.LookupString(1014483309)
    Friend RetryCount As Integer = 0
    Friend State As Object = False

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        ' The container is released only when disposing explicitly, and only if the form ever
        ' created one.
        If e AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(e)
    End Sub

End Class
